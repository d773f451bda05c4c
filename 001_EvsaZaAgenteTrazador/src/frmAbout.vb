''' <summary>
''' Ventana Acerca de: nombre del programa y versión del ensamblado.
''' </summary>
Public Class frmAbout
    Inherits Form

    ''' <summary>
    ''' Builds the whole layout in code. Only the title comes from the caller, and the rest is read
    ''' from the assembly info.
    ''' </summary>
    Public Sub New(ByVal titulo As String)
        Dim lblPrograma As New Label
        Dim btnAceptar As New Button

        Me.Text = titulo
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(340, 130)

        lblPrograma.SetBounds(10, 10, 320, 70)
        lblPrograma.Text = My.Application.Info.ProductName & vbCrLf & _
                           "Versión " & My.Application.Info.Version.ToString & vbCrLf & _
                           My.Application.Info.Copyright

        btnAceptar.SetBounds(230, 90, 100, 28)
        btnAceptar.Text = "Aceptar"
        ' Under ShowDialog, a click on this button closes the dialog with OK, and AcceptButton
        ' lets Enter do the same.
        btnAceptar.DialogResult = DialogResult.OK

        Me.Controls.AddRange(New Control() {lblPrograma, btnAceptar})
        Me.AcceptButton = btnAceptar
    End Sub

End Class
