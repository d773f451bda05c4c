Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbTiposCodificacionPuntos As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbFinalCampoRespuesta As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtVERSIONOMA As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNumAlturas As System.Windows.Forms.TextBox
    Friend WithEvents txtNumRadios As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnExportarIni As System.Windows.Forms.Button
    Friend WithEvents btnImportarIni As System.Windows.Forms.Button
    Friend WithEvents grpEscribirPuerto As System.Windows.Forms.GroupBox
    Friend WithEvents rbWriteLine As System.Windows.Forms.RadioButton
    Friend WithEvents rbWrite As System.Windows.Forms.RadioButton
    Friend WithEvents lblprogreso As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents btnCerrarPuerto As System.Windows.Forms.Button
    Friend WithEvents cmbRTS As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDTR As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cbxVerOpciones As System.Windows.Forms.CheckBox
    Friend WithEvents mnuAleman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mncAleman As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDescripcionTrz As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label

End Class
