Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.PuertoSerie = New System.IO.Ports.SerialPort(Me.components)
        Me.mncMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mncEstado = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mncAbrirAgente = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mncDetenerServicio = New System.Windows.Forms.ToolStripMenuItem
        Me.mncIniciarServicio = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mncEnvioCalibracion = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.mncIdioma = New System.Windows.Forms.ToolStripMenuItem
        Me.mncIngles = New System.Windows.Forms.ToolStripMenuItem
        Me.mncEspanol = New System.Windows.Forms.ToolStripMenuItem
        Me.mncFrances = New System.Windows.Forms.ToolStripMenuItem
        Me.mncPortugues = New System.Windows.Forms.ToolStripMenuItem
        Me.mncRuso = New System.Windows.Forms.ToolStripMenuItem
        Me.mncAleman = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mncAcercaDe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mncSalir = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tbpLecturas = New System.Windows.Forms.TabPage
        Me.Button5 = New System.Windows.Forms.Button
        Me.lblprogreso = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.btnEmpezarComunicacion = New System.Windows.Forms.Button
        Me.lvwRegistros = New System.Windows.Forms.ListView
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.tbpConfiguracion = New System.Windows.Forms.TabPage
        Me.cbxPreferirCIRC3D = New System.Windows.Forms.CheckBox
        Me.txtCircTolerance = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cbxActivarOMATCPIP = New System.Windows.Forms.CheckBox
        Me.chkDescripcion = New System.Windows.Forms.CheckBox
        Me.tbDescripcionTrz = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cbxVerOpciones = New System.Windows.Forms.CheckBox
        Me.btnCerrarPuerto = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.cbxSaveTracesComm = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblUnidades = New System.Windows.Forms.Label
        Me.lblFrecuencia = New System.Windows.Forms.Label
        Me.nudFrecuencia = New System.Windows.Forms.NumericUpDown
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtRutaImportacion = New System.Windows.Forms.TextBox
        Me.cbxTimerImportacion = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnImportar = New System.Windows.Forms.Button
        Me.cbxPuente = New System.Windows.Forms.CheckBox
        Me.btnCerrarYBorrar = New System.Windows.Forms.Button
        Me.grpInfo = New System.Windows.Forms.GroupBox
        Me.lblNumeroLecturas = New System.Windows.Forms.Label
        Me.lblPuerto = New System.Windows.Forms.Label
        Me.lblIP = New System.Windows.Forms.Label
        Me.lblServicio = New System.Windows.Forms.Label
        Me.lblDB = New System.Windows.Forms.Label
        Me.lblEstadoHost = New System.Windows.Forms.Label
        Me.lblProtocolo = New System.Windows.Forms.Label
        Me.cmbIdioma = New System.Windows.Forms.ComboBox
        Me.lblIdioma = New System.Windows.Forms.Label
        Me.cmbTrazador = New System.Windows.Forms.ComboBox
        Me.lblTrazador = New System.Windows.Forms.Label
        Me.btnGuardarConfiguracion = New System.Windows.Forms.Button
        Me.lblDias = New System.Windows.Forms.Label
        Me.updDiasBorrar = New System.Windows.Forms.NumericUpDown
        Me.cmbStopbits = New System.Windows.Forms.ComboBox
        Me.cmbParidad = New System.Windows.Forms.ComboBox
        Me.cmbDatabits = New System.Windows.Forms.ComboBox
        Me.cmbVelocidad = New System.Windows.Forms.ComboBox
        Me.cmbPuertoSerie = New System.Windows.Forms.ComboBox
        Me.lblDiasBorrar = New System.Windows.Forms.Label
        Me.lblStopbits = New System.Windows.Forms.Label
        Me.lblParidad = New System.Windows.Forms.Label
        Me.lblDatabits = New System.Windows.Forms.Label
        Me.lblVelocidad = New System.Windows.Forms.Label
        Me.lblPuertoSerie = New System.Windows.Forms.Label
        Me.tbpCalibracion = New System.Windows.Forms.TabPage
        Me.grpReferencias = New System.Windows.Forms.GroupBox
        Me.lblTelefono = New System.Windows.Forms.Label
        Me.txtTelefonoWS = New System.Windows.Forms.TextBox
        Me.lblPersonaContacto = New System.Windows.Forms.Label
        Me.txtPersonaContactoWS = New System.Windows.Forms.TextBox
        Me.grpAutenticacion = New System.Windows.Forms.GroupBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtPasswordWS = New System.Windows.Forms.TextBox
        Me.lblCodigoCliente = New System.Windows.Forms.Label
        Me.txtCodigoClienteWS = New System.Windows.Forms.TextBox
        Me.btnEnvioCalibracion = New System.Windows.Forms.Button
        Me.btnGuardarCalibracion = New System.Windows.Forms.Button
        Me.tbpBBDD = New System.Windows.Forms.TabPage
        Me.btnStartAgente = New System.Windows.Forms.Button
        Me.lvwBBDD = New System.Windows.Forms.ListView
        Me.tbpGuardaFicheros = New System.Windows.Forms.TabPage
        Me.cbxSiempreMismoFichero = New System.Windows.Forms.CheckBox
        Me.btnBuscarRuta = New System.Windows.Forms.Button
        Me.btnGuardar = New System.Windows.Forms.Button
        Me.cbxGuardarFicheros = New System.Windows.Forms.CheckBox
        Me.txtNombreFicheroGuardar = New System.Windows.Forms.TextBox
        Me.txtRutaGuardarFicheros = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnEsconder = New System.Windows.Forms.Button
        Me.tbpOpcionesProtocolo = New System.Windows.Forms.TabPage
        Me.Label14 = New System.Windows.Forms.Label
        Me.tbDEFI = New System.Windows.Forms.TextBox
        Me.cmbRTS = New System.Windows.Forms.ComboBox
        Me.cmbDTR = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.grpEscribirPuerto = New System.Windows.Forms.GroupBox
        Me.rbWriteLine = New System.Windows.Forms.RadioButton
        Me.rbWrite = New System.Windows.Forms.RadioButton
        Me.btnExportarIni = New System.Windows.Forms.Button
        Me.btnImportarIni = New System.Windows.Forms.Button
        Me.txtNumAlturas = New System.Windows.Forms.TextBox
        Me.txtNumRadios = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtVERSIONOMA = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbFinalCampoRespuesta = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbTiposCodificacionPuntos = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbTagFinalDatos = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMODELO = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnCancelarOpcionesProtocolo = New System.Windows.Forms.Button
        Me.btnGuardarOpcionesProtocolo = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbTerminacion = New System.Windows.Forms.ComboBox
        Me.cbxCRC = New System.Windows.Forms.CheckBox
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuFicheros = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIdioma = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIngles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEspanol = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFrances = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPortuguese = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRuso = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAleman = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAcercaDe = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSalir = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ErroresCalibracion = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TipCodigoCliente = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog
        Me.mncMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tbpLecturas.SuspendLayout()
        Me.tbpConfiguracion.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudFrecuencia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.grpInfo.SuspendLayout()
        CType(Me.updDiasBorrar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpCalibracion.SuspendLayout()
        Me.grpReferencias.SuspendLayout()
        Me.grpAutenticacion.SuspendLayout()
        Me.tbpBBDD.SuspendLayout()
        Me.tbpGuardaFicheros.SuspendLayout()
        Me.tbpOpcionesProtocolo.SuspendLayout()
        Me.grpEscribirPuerto.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.ErroresCalibracion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        resources.ApplyResources(Me.NotifyIcon1, "NotifyIcon1")
        '
        'PuertoSerie
        '
        Me.PuertoSerie.RtsEnable = True
        '
        'mncMain
        '
        Me.mncMain.AccessibleDescription = Nothing
        Me.mncMain.AccessibleName = Nothing
        resources.ApplyResources(Me.mncMain, "mncMain")
        Me.mncMain.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.mncMain, resources.GetString("mncMain.Error"))
        Me.mncMain.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.mncMain, CType(resources.GetObject("mncMain.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.mncMain, CType(resources.GetObject("mncMain.IconPadding"), Integer))
        Me.mncMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mncEstado, Me.ToolStripSeparator3, Me.mncAbrirAgente, Me.ToolStripSeparator4, Me.mncDetenerServicio, Me.mncIniciarServicio, Me.ToolStripSeparator5, Me.mncEnvioCalibracion, Me.ToolStripSeparator8, Me.mncIdioma, Me.ToolStripSeparator6, Me.mncAcercaDe, Me.ToolStripSeparator7, Me.mncSalir})
        Me.mncMain.Name = "mncMain"
        Me.TipCodigoCliente.SetToolTip(Me.mncMain, resources.GetString("mncMain.ToolTip"))
        '
        'mncEstado
        '
        Me.mncEstado.AccessibleDescription = Nothing
        Me.mncEstado.AccessibleName = Nothing
        resources.ApplyResources(Me.mncEstado, "mncEstado")
        Me.mncEstado.BackgroundImage = Nothing
        Me.mncEstado.Name = "mncEstado"
        Me.mncEstado.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AccessibleDescription = Nothing
        Me.ToolStripSeparator3.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'mncAbrirAgente
        '
        Me.mncAbrirAgente.AccessibleDescription = Nothing
        Me.mncAbrirAgente.AccessibleName = Nothing
        resources.ApplyResources(Me.mncAbrirAgente, "mncAbrirAgente")
        Me.mncAbrirAgente.BackgroundImage = Nothing
        Me.mncAbrirAgente.Name = "mncAbrirAgente"
        Me.mncAbrirAgente.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AccessibleDescription = Nothing
        Me.ToolStripSeparator4.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'mncDetenerServicio
        '
        Me.mncDetenerServicio.AccessibleDescription = Nothing
        Me.mncDetenerServicio.AccessibleName = Nothing
        resources.ApplyResources(Me.mncDetenerServicio, "mncDetenerServicio")
        Me.mncDetenerServicio.BackgroundImage = Nothing
        Me.mncDetenerServicio.Name = "mncDetenerServicio"
        Me.mncDetenerServicio.ShortcutKeyDisplayString = Nothing
        '
        'mncIniciarServicio
        '
        Me.mncIniciarServicio.AccessibleDescription = Nothing
        Me.mncIniciarServicio.AccessibleName = Nothing
        resources.ApplyResources(Me.mncIniciarServicio, "mncIniciarServicio")
        Me.mncIniciarServicio.BackgroundImage = Nothing
        Me.mncIniciarServicio.Name = "mncIniciarServicio"
        Me.mncIniciarServicio.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.AccessibleDescription = Nothing
        Me.ToolStripSeparator5.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'mncEnvioCalibracion
        '
        Me.mncEnvioCalibracion.AccessibleDescription = Nothing
        Me.mncEnvioCalibracion.AccessibleName = Nothing
        resources.ApplyResources(Me.mncEnvioCalibracion, "mncEnvioCalibracion")
        Me.mncEnvioCalibracion.BackgroundImage = Nothing
        Me.mncEnvioCalibracion.Name = "mncEnvioCalibracion"
        Me.mncEnvioCalibracion.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.AccessibleDescription = Nothing
        Me.ToolStripSeparator8.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'mncIdioma
        '
        Me.mncIdioma.AccessibleDescription = Nothing
        Me.mncIdioma.AccessibleName = Nothing
        resources.ApplyResources(Me.mncIdioma, "mncIdioma")
        Me.mncIdioma.BackgroundImage = Nothing
        Me.mncIdioma.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mncIngles, Me.mncEspanol, Me.mncFrances, Me.mncPortugues, Me.mncRuso, Me.mncAleman})
        Me.mncIdioma.Name = "mncIdioma"
        Me.mncIdioma.ShortcutKeyDisplayString = Nothing
        '
        'mncIngles
        '
        Me.mncIngles.AccessibleDescription = Nothing
        Me.mncIngles.AccessibleName = Nothing
        resources.ApplyResources(Me.mncIngles, "mncIngles")
        Me.mncIngles.BackgroundImage = Nothing
        Me.mncIngles.Name = "mncIngles"
        Me.mncIngles.ShortcutKeyDisplayString = Nothing
        '
        'mncEspanol
        '
        Me.mncEspanol.AccessibleDescription = Nothing
        Me.mncEspanol.AccessibleName = Nothing
        resources.ApplyResources(Me.mncEspanol, "mncEspanol")
        Me.mncEspanol.BackgroundImage = Nothing
        Me.mncEspanol.Name = "mncEspanol"
        Me.mncEspanol.ShortcutKeyDisplayString = Nothing
        '
        'mncFrances
        '
        Me.mncFrances.AccessibleDescription = Nothing
        Me.mncFrances.AccessibleName = Nothing
        resources.ApplyResources(Me.mncFrances, "mncFrances")
        Me.mncFrances.BackgroundImage = Nothing
        Me.mncFrances.Name = "mncFrances"
        Me.mncFrances.ShortcutKeyDisplayString = Nothing
        '
        'mncPortugues
        '
        Me.mncPortugues.AccessibleDescription = Nothing
        Me.mncPortugues.AccessibleName = Nothing
        resources.ApplyResources(Me.mncPortugues, "mncPortugues")
        Me.mncPortugues.BackgroundImage = Nothing
        Me.mncPortugues.Name = "mncPortugues"
        Me.mncPortugues.ShortcutKeyDisplayString = Nothing
        '
        'mncRuso
        '
        Me.mncRuso.AccessibleDescription = Nothing
        Me.mncRuso.AccessibleName = Nothing
        resources.ApplyResources(Me.mncRuso, "mncRuso")
        Me.mncRuso.BackgroundImage = Nothing
        Me.mncRuso.Name = "mncRuso"
        Me.mncRuso.ShortcutKeyDisplayString = Nothing
        '
        'mncAleman
        '
        Me.mncAleman.AccessibleDescription = Nothing
        Me.mncAleman.AccessibleName = Nothing
        resources.ApplyResources(Me.mncAleman, "mncAleman")
        Me.mncAleman.BackgroundImage = Nothing
        Me.mncAleman.Name = "mncAleman"
        Me.mncAleman.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.AccessibleDescription = Nothing
        Me.ToolStripSeparator6.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'mncAcercaDe
        '
        Me.mncAcercaDe.AccessibleDescription = Nothing
        Me.mncAcercaDe.AccessibleName = Nothing
        resources.ApplyResources(Me.mncAcercaDe, "mncAcercaDe")
        Me.mncAcercaDe.BackgroundImage = Nothing
        Me.mncAcercaDe.Name = "mncAcercaDe"
        Me.mncAcercaDe.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.AccessibleDescription = Nothing
        Me.ToolStripSeparator7.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'mncSalir
        '
        Me.mncSalir.AccessibleDescription = Nothing
        Me.mncSalir.AccessibleName = Nothing
        resources.ApplyResources(Me.mncSalir, "mncSalir")
        Me.mncSalir.BackgroundImage = Nothing
        Me.mncSalir.Name = "mncSalir"
        Me.mncSalir.ShortcutKeyDisplayString = Nothing
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.tbpLecturas)
        Me.TabControl1.Controls.Add(Me.tbpConfiguracion)
        Me.TabControl1.Controls.Add(Me.tbpCalibracion)
        Me.TabControl1.Controls.Add(Me.tbpBBDD)
        Me.TabControl1.Controls.Add(Me.tbpGuardaFicheros)
        Me.TabControl1.Controls.Add(Me.tbpOpcionesProtocolo)
        Me.ErroresCalibracion.SetError(Me.TabControl1, resources.GetString("TabControl1.Error"))
        Me.TabControl1.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.TabControl1, CType(resources.GetObject("TabControl1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.TabControl1, CType(resources.GetObject("TabControl1.IconPadding"), Integer))
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TipCodigoCliente.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'tbpLecturas
        '
        Me.tbpLecturas.AccessibleDescription = Nothing
        Me.tbpLecturas.AccessibleName = Nothing
        resources.ApplyResources(Me.tbpLecturas, "tbpLecturas")
        Me.tbpLecturas.BackColor = System.Drawing.Color.Transparent
        Me.tbpLecturas.BackgroundImage = Nothing
        Me.tbpLecturas.Controls.Add(Me.Button5)
        Me.tbpLecturas.Controls.Add(Me.lblprogreso)
        Me.tbpLecturas.Controls.Add(Me.Button2)
        Me.tbpLecturas.Controls.Add(Me.btnEmpezarComunicacion)
        Me.tbpLecturas.Controls.Add(Me.lvwRegistros)
        Me.tbpLecturas.Controls.Add(Me.btnBorrar)
        Me.tbpLecturas.Font = Nothing
        Me.tbpLecturas.Name = "tbpLecturas"
        Me.TipCodigoCliente.SetToolTip(Me.tbpLecturas, resources.GetString("tbpLecturas.ToolTip"))
        Me.tbpLecturas.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.AccessibleDescription = Nothing
        Me.Button5.AccessibleName = Nothing
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.Button5, resources.GetString("Button5.Error"))
        Me.Button5.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Button5, CType(resources.GetObject("Button5.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Button5, CType(resources.GetObject("Button5.IconPadding"), Integer))
        Me.Button5.Name = "Button5"
        Me.TipCodigoCliente.SetToolTip(Me.Button5, resources.GetString("Button5.ToolTip"))
        Me.Button5.UseVisualStyleBackColor = True
        '
        'lblprogreso
        '
        Me.lblprogreso.AccessibleDescription = Nothing
        Me.lblprogreso.AccessibleName = Nothing
        resources.ApplyResources(Me.lblprogreso, "lblprogreso")
        Me.ErroresCalibracion.SetError(Me.lblprogreso, resources.GetString("lblprogreso.Error"))
        Me.lblprogreso.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblprogreso, CType(resources.GetObject("lblprogreso.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblprogreso, CType(resources.GetObject("lblprogreso.IconPadding"), Integer))
        Me.lblprogreso.Name = "lblprogreso"
        Me.TipCodigoCliente.SetToolTip(Me.lblprogreso, resources.GetString("lblprogreso.ToolTip"))
        '
        'Button2
        '
        Me.Button2.AccessibleDescription = Nothing
        Me.Button2.AccessibleName = Nothing
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.Button2, resources.GetString("Button2.Error"))
        Me.Button2.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Button2, CType(resources.GetObject("Button2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Button2, CType(resources.GetObject("Button2.IconPadding"), Integer))
        Me.Button2.Name = "Button2"
        Me.TipCodigoCliente.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnEmpezarComunicacion
        '
        Me.btnEmpezarComunicacion.AccessibleDescription = Nothing
        Me.btnEmpezarComunicacion.AccessibleName = Nothing
        resources.ApplyResources(Me.btnEmpezarComunicacion, "btnEmpezarComunicacion")
        Me.btnEmpezarComunicacion.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnEmpezarComunicacion, resources.GetString("btnEmpezarComunicacion.Error"))
        Me.btnEmpezarComunicacion.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnEmpezarComunicacion, CType(resources.GetObject("btnEmpezarComunicacion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnEmpezarComunicacion, CType(resources.GetObject("btnEmpezarComunicacion.IconPadding"), Integer))
        Me.btnEmpezarComunicacion.Name = "btnEmpezarComunicacion"
        Me.TipCodigoCliente.SetToolTip(Me.btnEmpezarComunicacion, resources.GetString("btnEmpezarComunicacion.ToolTip"))
        Me.btnEmpezarComunicacion.UseVisualStyleBackColor = True
        '
        'lvwRegistros
        '
        Me.lvwRegistros.AccessibleDescription = Nothing
        Me.lvwRegistros.AccessibleName = Nothing
        resources.ApplyResources(Me.lvwRegistros, "lvwRegistros")
        Me.lvwRegistros.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.lvwRegistros, resources.GetString("lvwRegistros.Error"))
        Me.lvwRegistros.Font = Nothing
        Me.lvwRegistros.FullRowSelect = True
        Me.lvwRegistros.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwRegistros.HideSelection = False
        Me.ErroresCalibracion.SetIconAlignment(Me.lvwRegistros, CType(resources.GetObject("lvwRegistros.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lvwRegistros, CType(resources.GetObject("lvwRegistros.IconPadding"), Integer))
        Me.lvwRegistros.MultiSelect = False
        Me.lvwRegistros.Name = "lvwRegistros"
        Me.TipCodigoCliente.SetToolTip(Me.lvwRegistros, resources.GetString("lvwRegistros.ToolTip"))
        Me.lvwRegistros.UseCompatibleStateImageBehavior = False
        Me.lvwRegistros.View = System.Windows.Forms.View.Details
        '
        'btnBorrar
        '
        Me.btnBorrar.AccessibleDescription = Nothing
        Me.btnBorrar.AccessibleName = Nothing
        resources.ApplyResources(Me.btnBorrar, "btnBorrar")
        Me.btnBorrar.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnBorrar, resources.GetString("btnBorrar.Error"))
        Me.btnBorrar.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnBorrar, CType(resources.GetObject("btnBorrar.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnBorrar, CType(resources.GetObject("btnBorrar.IconPadding"), Integer))
        Me.btnBorrar.Name = "btnBorrar"
        Me.TipCodigoCliente.SetToolTip(Me.btnBorrar, resources.GetString("btnBorrar.ToolTip"))
        Me.btnBorrar.UseVisualStyleBackColor = True
        '
        'tbpConfiguracion
        '
        Me.tbpConfiguracion.AccessibleDescription = Nothing
        Me.tbpConfiguracion.AccessibleName = Nothing
        resources.ApplyResources(Me.tbpConfiguracion, "tbpConfiguracion")
        Me.tbpConfiguracion.BackColor = System.Drawing.Color.Transparent
        Me.tbpConfiguracion.BackgroundImage = Nothing
        Me.tbpConfiguracion.Controls.Add(Me.cbxPreferirCIRC3D)
        Me.tbpConfiguracion.Controls.Add(Me.txtCircTolerance)
        Me.tbpConfiguracion.Controls.Add(Me.Label15)
        Me.tbpConfiguracion.Controls.Add(Me.cbxActivarOMATCPIP)
        Me.tbpConfiguracion.Controls.Add(Me.chkDescripcion)
        Me.tbpConfiguracion.Controls.Add(Me.tbDescripcionTrz)
        Me.tbpConfiguracion.Controls.Add(Me.Label13)
        Me.tbpConfiguracion.Controls.Add(Me.cbxVerOpciones)
        Me.tbpConfiguracion.Controls.Add(Me.btnCerrarPuerto)
        Me.tbpConfiguracion.Controls.Add(Me.Button3)
        Me.tbpConfiguracion.Controls.Add(Me.cbxSaveTracesComm)
        Me.tbpConfiguracion.Controls.Add(Me.GroupBox1)
        Me.tbpConfiguracion.Controls.Add(Me.cbxPuente)
        Me.tbpConfiguracion.Controls.Add(Me.btnCerrarYBorrar)
        Me.tbpConfiguracion.Controls.Add(Me.grpInfo)
        Me.tbpConfiguracion.Controls.Add(Me.lblProtocolo)
        Me.tbpConfiguracion.Controls.Add(Me.cmbIdioma)
        Me.tbpConfiguracion.Controls.Add(Me.lblIdioma)
        Me.tbpConfiguracion.Controls.Add(Me.cmbTrazador)
        Me.tbpConfiguracion.Controls.Add(Me.lblTrazador)
        Me.tbpConfiguracion.Controls.Add(Me.btnGuardarConfiguracion)
        Me.tbpConfiguracion.Controls.Add(Me.lblDias)
        Me.tbpConfiguracion.Controls.Add(Me.updDiasBorrar)
        Me.tbpConfiguracion.Controls.Add(Me.cmbStopbits)
        Me.tbpConfiguracion.Controls.Add(Me.cmbParidad)
        Me.tbpConfiguracion.Controls.Add(Me.cmbDatabits)
        Me.tbpConfiguracion.Controls.Add(Me.cmbVelocidad)
        Me.tbpConfiguracion.Controls.Add(Me.cmbPuertoSerie)
        Me.tbpConfiguracion.Controls.Add(Me.lblDiasBorrar)
        Me.tbpConfiguracion.Controls.Add(Me.lblStopbits)
        Me.tbpConfiguracion.Controls.Add(Me.lblParidad)
        Me.tbpConfiguracion.Controls.Add(Me.lblDatabits)
        Me.tbpConfiguracion.Controls.Add(Me.lblVelocidad)
        Me.tbpConfiguracion.Controls.Add(Me.lblPuertoSerie)
        Me.tbpConfiguracion.Font = Nothing
        Me.tbpConfiguracion.Name = "tbpConfiguracion"
        Me.TipCodigoCliente.SetToolTip(Me.tbpConfiguracion, resources.GetString("tbpConfiguracion.ToolTip"))
        Me.tbpConfiguracion.UseVisualStyleBackColor = True
        '
        'cbxPreferirCIRC3D
        '
        Me.cbxPreferirCIRC3D.AccessibleDescription = Nothing
        Me.cbxPreferirCIRC3D.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxPreferirCIRC3D, "cbxPreferirCIRC3D")
        Me.cbxPreferirCIRC3D.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxPreferirCIRC3D, resources.GetString("cbxPreferirCIRC3D.Error"))
        Me.cbxPreferirCIRC3D.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxPreferirCIRC3D, CType(resources.GetObject("cbxPreferirCIRC3D.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxPreferirCIRC3D, CType(resources.GetObject("cbxPreferirCIRC3D.IconPadding"), Integer))
        Me.cbxPreferirCIRC3D.Name = "cbxPreferirCIRC3D"
        Me.TipCodigoCliente.SetToolTip(Me.cbxPreferirCIRC3D, resources.GetString("cbxPreferirCIRC3D.ToolTip"))
        Me.cbxPreferirCIRC3D.UseVisualStyleBackColor = True
        '
        'txtCircTolerance
        '
        Me.txtCircTolerance.AccessibleDescription = Nothing
        Me.txtCircTolerance.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCircTolerance, "txtCircTolerance")
        Me.txtCircTolerance.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtCircTolerance, resources.GetString("txtCircTolerance.Error"))
        Me.txtCircTolerance.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.txtCircTolerance, CType(resources.GetObject("txtCircTolerance.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtCircTolerance, CType(resources.GetObject("txtCircTolerance.IconPadding"), Integer))
        Me.txtCircTolerance.Name = "txtCircTolerance"
        Me.TipCodigoCliente.SetToolTip(Me.txtCircTolerance, resources.GetString("txtCircTolerance.ToolTip"))
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.ErroresCalibracion.SetError(Me.Label15, resources.GetString("Label15.Error"))
        Me.Label15.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label15, CType(resources.GetObject("Label15.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label15, CType(resources.GetObject("Label15.IconPadding"), Integer))
        Me.Label15.Name = "Label15"
        Me.TipCodigoCliente.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'cbxActivarOMATCPIP
        '
        Me.cbxActivarOMATCPIP.AccessibleDescription = Nothing
        Me.cbxActivarOMATCPIP.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxActivarOMATCPIP, "cbxActivarOMATCPIP")
        Me.cbxActivarOMATCPIP.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxActivarOMATCPIP, resources.GetString("cbxActivarOMATCPIP.Error"))
        Me.cbxActivarOMATCPIP.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxActivarOMATCPIP, CType(resources.GetObject("cbxActivarOMATCPIP.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxActivarOMATCPIP, CType(resources.GetObject("cbxActivarOMATCPIP.IconPadding"), Integer))
        Me.cbxActivarOMATCPIP.Name = "cbxActivarOMATCPIP"
        Me.TipCodigoCliente.SetToolTip(Me.cbxActivarOMATCPIP, resources.GetString("cbxActivarOMATCPIP.ToolTip"))
        Me.cbxActivarOMATCPIP.UseVisualStyleBackColor = True
        '
        'chkDescripcion
        '
        Me.chkDescripcion.AccessibleDescription = Nothing
        Me.chkDescripcion.AccessibleName = Nothing
        resources.ApplyResources(Me.chkDescripcion, "chkDescripcion")
        Me.chkDescripcion.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.chkDescripcion, resources.GetString("chkDescripcion.Error"))
        Me.chkDescripcion.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.chkDescripcion, CType(resources.GetObject("chkDescripcion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.chkDescripcion, CType(resources.GetObject("chkDescripcion.IconPadding"), Integer))
        Me.chkDescripcion.Name = "chkDescripcion"
        Me.TipCodigoCliente.SetToolTip(Me.chkDescripcion, resources.GetString("chkDescripcion.ToolTip"))
        Me.chkDescripcion.UseVisualStyleBackColor = True
        '
        'tbDescripcionTrz
        '
        Me.tbDescripcionTrz.AccessibleDescription = Nothing
        Me.tbDescripcionTrz.AccessibleName = Nothing
        resources.ApplyResources(Me.tbDescripcionTrz, "tbDescripcionTrz")
        Me.tbDescripcionTrz.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.tbDescripcionTrz, resources.GetString("tbDescripcionTrz.Error"))
        Me.tbDescripcionTrz.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.tbDescripcionTrz, CType(resources.GetObject("tbDescripcionTrz.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.tbDescripcionTrz, CType(resources.GetObject("tbDescripcionTrz.IconPadding"), Integer))
        Me.tbDescripcionTrz.Name = "tbDescripcionTrz"
        Me.TipCodigoCliente.SetToolTip(Me.tbDescripcionTrz, resources.GetString("tbDescripcionTrz.ToolTip"))
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.ErroresCalibracion.SetError(Me.Label13, resources.GetString("Label13.Error"))
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label13, CType(resources.GetObject("Label13.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label13, CType(resources.GetObject("Label13.IconPadding"), Integer))
        Me.Label13.Name = "Label13"
        Me.TipCodigoCliente.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'cbxVerOpciones
        '
        Me.cbxVerOpciones.AccessibleDescription = Nothing
        Me.cbxVerOpciones.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxVerOpciones, "cbxVerOpciones")
        Me.cbxVerOpciones.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxVerOpciones, resources.GetString("cbxVerOpciones.Error"))
        Me.cbxVerOpciones.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxVerOpciones, CType(resources.GetObject("cbxVerOpciones.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxVerOpciones, CType(resources.GetObject("cbxVerOpciones.IconPadding"), Integer))
        Me.cbxVerOpciones.Name = "cbxVerOpciones"
        Me.TipCodigoCliente.SetToolTip(Me.cbxVerOpciones, resources.GetString("cbxVerOpciones.ToolTip"))
        Me.cbxVerOpciones.UseVisualStyleBackColor = True
        '
        'btnCerrarPuerto
        '
        Me.btnCerrarPuerto.AccessibleDescription = Nothing
        Me.btnCerrarPuerto.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCerrarPuerto, "btnCerrarPuerto")
        Me.btnCerrarPuerto.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnCerrarPuerto, resources.GetString("btnCerrarPuerto.Error"))
        Me.btnCerrarPuerto.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnCerrarPuerto, CType(resources.GetObject("btnCerrarPuerto.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnCerrarPuerto, CType(resources.GetObject("btnCerrarPuerto.IconPadding"), Integer))
        Me.btnCerrarPuerto.Name = "btnCerrarPuerto"
        Me.TipCodigoCliente.SetToolTip(Me.btnCerrarPuerto, resources.GetString("btnCerrarPuerto.ToolTip"))
        Me.btnCerrarPuerto.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.AccessibleDescription = Nothing
        Me.Button3.AccessibleName = Nothing
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.Button3, resources.GetString("Button3.Error"))
        Me.Button3.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Button3, CType(resources.GetObject("Button3.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Button3, CType(resources.GetObject("Button3.IconPadding"), Integer))
        Me.Button3.Name = "Button3"
        Me.TipCodigoCliente.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cbxSaveTracesComm
        '
        Me.cbxSaveTracesComm.AccessibleDescription = Nothing
        Me.cbxSaveTracesComm.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxSaveTracesComm, "cbxSaveTracesComm")
        Me.cbxSaveTracesComm.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxSaveTracesComm, resources.GetString("cbxSaveTracesComm.Error"))
        Me.cbxSaveTracesComm.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxSaveTracesComm, CType(resources.GetObject("cbxSaveTracesComm.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxSaveTracesComm, CType(resources.GetObject("cbxSaveTracesComm.IconPadding"), Integer))
        Me.cbxSaveTracesComm.Name = "cbxSaveTracesComm"
        Me.cbxSaveTracesComm.ThreeState = True
        Me.TipCodigoCliente.SetToolTip(Me.cbxSaveTracesComm, resources.GetString("cbxSaveTracesComm.ToolTip"))
        Me.cbxSaveTracesComm.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.ErroresCalibracion.SetError(Me.GroupBox1, resources.GetString("GroupBox1.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.GroupBox1, CType(resources.GetObject("GroupBox1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.GroupBox1, CType(resources.GetObject("GroupBox1.IconPadding"), Integer))
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.TipCodigoCliente.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'GroupBox3
        '
        Me.GroupBox3.AccessibleDescription = Nothing
        Me.GroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackgroundImage = Nothing
        Me.GroupBox3.Controls.Add(Me.lblUnidades)
        Me.GroupBox3.Controls.Add(Me.lblFrecuencia)
        Me.GroupBox3.Controls.Add(Me.nudFrecuencia)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.txtRutaImportacion)
        Me.GroupBox3.Controls.Add(Me.cbxTimerImportacion)
        Me.ErroresCalibracion.SetError(Me.GroupBox3, resources.GetString("GroupBox3.Error"))
        Me.GroupBox3.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.GroupBox3, CType(resources.GetObject("GroupBox3.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.GroupBox3, CType(resources.GetObject("GroupBox3.IconPadding"), Integer))
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        Me.TipCodigoCliente.SetToolTip(Me.GroupBox3, resources.GetString("GroupBox3.ToolTip"))
        '
        'lblUnidades
        '
        Me.lblUnidades.AccessibleDescription = Nothing
        Me.lblUnidades.AccessibleName = Nothing
        resources.ApplyResources(Me.lblUnidades, "lblUnidades")
        Me.ErroresCalibracion.SetError(Me.lblUnidades, resources.GetString("lblUnidades.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.lblUnidades, CType(resources.GetObject("lblUnidades.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblUnidades, CType(resources.GetObject("lblUnidades.IconPadding"), Integer))
        Me.lblUnidades.Name = "lblUnidades"
        Me.TipCodigoCliente.SetToolTip(Me.lblUnidades, resources.GetString("lblUnidades.ToolTip"))
        '
        'lblFrecuencia
        '
        Me.lblFrecuencia.AccessibleDescription = Nothing
        Me.lblFrecuencia.AccessibleName = Nothing
        resources.ApplyResources(Me.lblFrecuencia, "lblFrecuencia")
        Me.ErroresCalibracion.SetError(Me.lblFrecuencia, resources.GetString("lblFrecuencia.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.lblFrecuencia, CType(resources.GetObject("lblFrecuencia.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblFrecuencia, CType(resources.GetObject("lblFrecuencia.IconPadding"), Integer))
        Me.lblFrecuencia.Name = "lblFrecuencia"
        Me.TipCodigoCliente.SetToolTip(Me.lblFrecuencia, resources.GetString("lblFrecuencia.ToolTip"))
        '
        'nudFrecuencia
        '
        Me.nudFrecuencia.AccessibleDescription = Nothing
        Me.nudFrecuencia.AccessibleName = Nothing
        resources.ApplyResources(Me.nudFrecuencia, "nudFrecuencia")
        Me.ErroresCalibracion.SetError(Me.nudFrecuencia, resources.GetString("nudFrecuencia.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.nudFrecuencia, CType(resources.GetObject("nudFrecuencia.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.nudFrecuencia, CType(resources.GetObject("nudFrecuencia.IconPadding"), Integer))
        Me.nudFrecuencia.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudFrecuencia.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudFrecuencia.Name = "nudFrecuencia"
        Me.TipCodigoCliente.SetToolTip(Me.nudFrecuencia, resources.GetString("nudFrecuencia.ToolTip"))
        Me.nudFrecuencia.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Button1
        '
        Me.Button1.AccessibleDescription = Nothing
        Me.Button1.AccessibleName = Nothing
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.Button1, resources.GetString("Button1.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.Button1, CType(resources.GetObject("Button1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Button1, CType(resources.GetObject("Button1.IconPadding"), Integer))
        Me.Button1.Name = "Button1"
        Me.TipCodigoCliente.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtRutaImportacion
        '
        Me.txtRutaImportacion.AccessibleDescription = Nothing
        Me.txtRutaImportacion.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRutaImportacion, "txtRutaImportacion")
        Me.txtRutaImportacion.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtRutaImportacion, resources.GetString("txtRutaImportacion.Error"))
        Me.txtRutaImportacion.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.txtRutaImportacion, CType(resources.GetObject("txtRutaImportacion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtRutaImportacion, CType(resources.GetObject("txtRutaImportacion.IconPadding"), Integer))
        Me.txtRutaImportacion.Name = "txtRutaImportacion"
        Me.TipCodigoCliente.SetToolTip(Me.txtRutaImportacion, resources.GetString("txtRutaImportacion.ToolTip"))
        '
        'cbxTimerImportacion
        '
        Me.cbxTimerImportacion.AccessibleDescription = Nothing
        Me.cbxTimerImportacion.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxTimerImportacion, "cbxTimerImportacion")
        Me.cbxTimerImportacion.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxTimerImportacion, resources.GetString("cbxTimerImportacion.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxTimerImportacion, CType(resources.GetObject("cbxTimerImportacion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxTimerImportacion, CType(resources.GetObject("cbxTimerImportacion.IconPadding"), Integer))
        Me.cbxTimerImportacion.Name = "cbxTimerImportacion"
        Me.TipCodigoCliente.SetToolTip(Me.cbxTimerImportacion, resources.GetString("cbxTimerImportacion.ToolTip"))
        Me.cbxTimerImportacion.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Me.btnImportar)
        Me.ErroresCalibracion.SetError(Me.GroupBox2, resources.GetString("GroupBox2.Error"))
        Me.GroupBox2.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.GroupBox2, CType(resources.GetObject("GroupBox2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.GroupBox2, CType(resources.GetObject("GroupBox2.IconPadding"), Integer))
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.TipCodigoCliente.SetToolTip(Me.GroupBox2, resources.GetString("GroupBox2.ToolTip"))
        '
        'btnImportar
        '
        Me.btnImportar.AccessibleDescription = Nothing
        Me.btnImportar.AccessibleName = Nothing
        resources.ApplyResources(Me.btnImportar, "btnImportar")
        Me.btnImportar.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnImportar, resources.GetString("btnImportar.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.btnImportar, CType(resources.GetObject("btnImportar.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnImportar, CType(resources.GetObject("btnImportar.IconPadding"), Integer))
        Me.btnImportar.Name = "btnImportar"
        Me.TipCodigoCliente.SetToolTip(Me.btnImportar, resources.GetString("btnImportar.ToolTip"))
        Me.btnImportar.UseVisualStyleBackColor = True
        '
        'cbxPuente
        '
        Me.cbxPuente.AccessibleDescription = Nothing
        Me.cbxPuente.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxPuente, "cbxPuente")
        Me.cbxPuente.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxPuente, resources.GetString("cbxPuente.Error"))
        Me.cbxPuente.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxPuente, CType(resources.GetObject("cbxPuente.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxPuente, CType(resources.GetObject("cbxPuente.IconPadding"), Integer))
        Me.cbxPuente.Name = "cbxPuente"
        Me.TipCodigoCliente.SetToolTip(Me.cbxPuente, resources.GetString("cbxPuente.ToolTip"))
        Me.cbxPuente.UseVisualStyleBackColor = True
        '
        'btnCerrarYBorrar
        '
        Me.btnCerrarYBorrar.AccessibleDescription = Nothing
        Me.btnCerrarYBorrar.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCerrarYBorrar, "btnCerrarYBorrar")
        Me.btnCerrarYBorrar.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnCerrarYBorrar, resources.GetString("btnCerrarYBorrar.Error"))
        Me.btnCerrarYBorrar.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnCerrarYBorrar, CType(resources.GetObject("btnCerrarYBorrar.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnCerrarYBorrar, CType(resources.GetObject("btnCerrarYBorrar.IconPadding"), Integer))
        Me.btnCerrarYBorrar.Name = "btnCerrarYBorrar"
        Me.TipCodigoCliente.SetToolTip(Me.btnCerrarYBorrar, resources.GetString("btnCerrarYBorrar.ToolTip"))
        Me.btnCerrarYBorrar.UseVisualStyleBackColor = True
        '
        'grpInfo
        '
        Me.grpInfo.AccessibleDescription = Nothing
        Me.grpInfo.AccessibleName = Nothing
        resources.ApplyResources(Me.grpInfo, "grpInfo")
        Me.grpInfo.BackgroundImage = Nothing
        Me.grpInfo.Controls.Add(Me.lblNumeroLecturas)
        Me.grpInfo.Controls.Add(Me.lblPuerto)
        Me.grpInfo.Controls.Add(Me.lblIP)
        Me.grpInfo.Controls.Add(Me.lblServicio)
        Me.grpInfo.Controls.Add(Me.lblDB)
        Me.grpInfo.Controls.Add(Me.lblEstadoHost)
        Me.ErroresCalibracion.SetError(Me.grpInfo, resources.GetString("grpInfo.Error"))
        Me.grpInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.grpInfo, CType(resources.GetObject("grpInfo.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.grpInfo, CType(resources.GetObject("grpInfo.IconPadding"), Integer))
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.TabStop = False
        Me.TipCodigoCliente.SetToolTip(Me.grpInfo, resources.GetString("grpInfo.ToolTip"))
        '
        'lblNumeroLecturas
        '
        Me.lblNumeroLecturas.AccessibleDescription = Nothing
        Me.lblNumeroLecturas.AccessibleName = Nothing
        resources.ApplyResources(Me.lblNumeroLecturas, "lblNumeroLecturas")
        Me.ErroresCalibracion.SetError(Me.lblNumeroLecturas, resources.GetString("lblNumeroLecturas.Error"))
        Me.lblNumeroLecturas.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblNumeroLecturas, CType(resources.GetObject("lblNumeroLecturas.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblNumeroLecturas, CType(resources.GetObject("lblNumeroLecturas.IconPadding"), Integer))
        Me.lblNumeroLecturas.Name = "lblNumeroLecturas"
        Me.TipCodigoCliente.SetToolTip(Me.lblNumeroLecturas, resources.GetString("lblNumeroLecturas.ToolTip"))
        '
        'lblPuerto
        '
        Me.lblPuerto.AccessibleDescription = Nothing
        Me.lblPuerto.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPuerto, "lblPuerto")
        Me.ErroresCalibracion.SetError(Me.lblPuerto, resources.GetString("lblPuerto.Error"))
        Me.lblPuerto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblPuerto, CType(resources.GetObject("lblPuerto.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblPuerto, CType(resources.GetObject("lblPuerto.IconPadding"), Integer))
        Me.lblPuerto.Name = "lblPuerto"
        Me.TipCodigoCliente.SetToolTip(Me.lblPuerto, resources.GetString("lblPuerto.ToolTip"))
        '
        'lblIP
        '
        Me.lblIP.AccessibleDescription = Nothing
        Me.lblIP.AccessibleName = Nothing
        resources.ApplyResources(Me.lblIP, "lblIP")
        Me.ErroresCalibracion.SetError(Me.lblIP, resources.GetString("lblIP.Error"))
        Me.lblIP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblIP, CType(resources.GetObject("lblIP.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblIP, CType(resources.GetObject("lblIP.IconPadding"), Integer))
        Me.lblIP.Name = "lblIP"
        Me.TipCodigoCliente.SetToolTip(Me.lblIP, resources.GetString("lblIP.ToolTip"))
        '
        'lblServicio
        '
        Me.lblServicio.AccessibleDescription = Nothing
        Me.lblServicio.AccessibleName = Nothing
        resources.ApplyResources(Me.lblServicio, "lblServicio")
        Me.ErroresCalibracion.SetError(Me.lblServicio, resources.GetString("lblServicio.Error"))
        Me.lblServicio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblServicio, CType(resources.GetObject("lblServicio.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblServicio, CType(resources.GetObject("lblServicio.IconPadding"), Integer))
        Me.lblServicio.Name = "lblServicio"
        Me.TipCodigoCliente.SetToolTip(Me.lblServicio, resources.GetString("lblServicio.ToolTip"))
        '
        'lblDB
        '
        Me.lblDB.AccessibleDescription = Nothing
        Me.lblDB.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDB, "lblDB")
        Me.ErroresCalibracion.SetError(Me.lblDB, resources.GetString("lblDB.Error"))
        Me.lblDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblDB, CType(resources.GetObject("lblDB.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblDB, CType(resources.GetObject("lblDB.IconPadding"), Integer))
        Me.lblDB.Name = "lblDB"
        Me.TipCodigoCliente.SetToolTip(Me.lblDB, resources.GetString("lblDB.ToolTip"))
        '
        'lblEstadoHost
        '
        Me.lblEstadoHost.AccessibleDescription = Nothing
        Me.lblEstadoHost.AccessibleName = Nothing
        resources.ApplyResources(Me.lblEstadoHost, "lblEstadoHost")
        Me.ErroresCalibracion.SetError(Me.lblEstadoHost, resources.GetString("lblEstadoHost.Error"))
        Me.lblEstadoHost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEstadoHost.ForeColor = System.Drawing.Color.Red
        Me.ErroresCalibracion.SetIconAlignment(Me.lblEstadoHost, CType(resources.GetObject("lblEstadoHost.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblEstadoHost, CType(resources.GetObject("lblEstadoHost.IconPadding"), Integer))
        Me.lblEstadoHost.Name = "lblEstadoHost"
        Me.TipCodigoCliente.SetToolTip(Me.lblEstadoHost, resources.GetString("lblEstadoHost.ToolTip"))
        '
        'lblProtocolo
        '
        Me.lblProtocolo.AccessibleDescription = Nothing
        Me.lblProtocolo.AccessibleName = Nothing
        resources.ApplyResources(Me.lblProtocolo, "lblProtocolo")
        Me.ErroresCalibracion.SetError(Me.lblProtocolo, resources.GetString("lblProtocolo.Error"))
        Me.lblProtocolo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblProtocolo, CType(resources.GetObject("lblProtocolo.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblProtocolo, CType(resources.GetObject("lblProtocolo.IconPadding"), Integer))
        Me.lblProtocolo.Name = "lblProtocolo"
        Me.TipCodigoCliente.SetToolTip(Me.lblProtocolo, resources.GetString("lblProtocolo.ToolTip"))
        '
        'cmbIdioma
        '
        Me.cmbIdioma.AccessibleDescription = Nothing
        Me.cmbIdioma.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbIdioma, "cmbIdioma")
        Me.cmbIdioma.BackgroundImage = Nothing
        Me.cmbIdioma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbIdioma, resources.GetString("cmbIdioma.Error"))
        Me.cmbIdioma.Font = Nothing
        Me.cmbIdioma.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbIdioma, CType(resources.GetObject("cmbIdioma.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbIdioma, CType(resources.GetObject("cmbIdioma.IconPadding"), Integer))
        Me.cmbIdioma.Items.AddRange(New Object() {resources.GetString("cmbIdioma.Items"), resources.GetString("cmbIdioma.Items1")})
        Me.cmbIdioma.Name = "cmbIdioma"
        Me.TipCodigoCliente.SetToolTip(Me.cmbIdioma, resources.GetString("cmbIdioma.ToolTip"))
        '
        'lblIdioma
        '
        Me.lblIdioma.AccessibleDescription = Nothing
        Me.lblIdioma.AccessibleName = Nothing
        resources.ApplyResources(Me.lblIdioma, "lblIdioma")
        Me.ErroresCalibracion.SetError(Me.lblIdioma, resources.GetString("lblIdioma.Error"))
        Me.lblIdioma.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIdioma.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblIdioma, CType(resources.GetObject("lblIdioma.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblIdioma, CType(resources.GetObject("lblIdioma.IconPadding"), Integer))
        Me.lblIdioma.Name = "lblIdioma"
        Me.TipCodigoCliente.SetToolTip(Me.lblIdioma, resources.GetString("lblIdioma.ToolTip"))
        '
        'cmbTrazador
        '
        Me.cmbTrazador.AccessibleDescription = Nothing
        Me.cmbTrazador.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTrazador, "cmbTrazador")
        Me.cmbTrazador.BackgroundImage = Nothing
        Me.cmbTrazador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbTrazador, resources.GetString("cmbTrazador.Error"))
        Me.cmbTrazador.Font = Nothing
        Me.cmbTrazador.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbTrazador, CType(resources.GetObject("cmbTrazador.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbTrazador, CType(resources.GetObject("cmbTrazador.IconPadding"), Integer))
        Me.cmbTrazador.Name = "cmbTrazador"
        Me.TipCodigoCliente.SetToolTip(Me.cmbTrazador, resources.GetString("cmbTrazador.ToolTip"))
        '
        'lblTrazador
        '
        Me.lblTrazador.AccessibleDescription = Nothing
        Me.lblTrazador.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTrazador, "lblTrazador")
        Me.ErroresCalibracion.SetError(Me.lblTrazador, resources.GetString("lblTrazador.Error"))
        Me.lblTrazador.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTrazador.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblTrazador, CType(resources.GetObject("lblTrazador.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblTrazador, CType(resources.GetObject("lblTrazador.IconPadding"), Integer))
        Me.lblTrazador.Name = "lblTrazador"
        Me.TipCodigoCliente.SetToolTip(Me.lblTrazador, resources.GetString("lblTrazador.ToolTip"))
        '
        'btnGuardarConfiguracion
        '
        Me.btnGuardarConfiguracion.AccessibleDescription = Nothing
        Me.btnGuardarConfiguracion.AccessibleName = Nothing
        resources.ApplyResources(Me.btnGuardarConfiguracion, "btnGuardarConfiguracion")
        Me.btnGuardarConfiguracion.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnGuardarConfiguracion, resources.GetString("btnGuardarConfiguracion.Error"))
        Me.btnGuardarConfiguracion.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnGuardarConfiguracion, CType(resources.GetObject("btnGuardarConfiguracion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnGuardarConfiguracion, CType(resources.GetObject("btnGuardarConfiguracion.IconPadding"), Integer))
        Me.btnGuardarConfiguracion.Name = "btnGuardarConfiguracion"
        Me.TipCodigoCliente.SetToolTip(Me.btnGuardarConfiguracion, resources.GetString("btnGuardarConfiguracion.ToolTip"))
        Me.btnGuardarConfiguracion.UseVisualStyleBackColor = True
        '
        'lblDias
        '
        Me.lblDias.AccessibleDescription = Nothing
        Me.lblDias.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDias, "lblDias")
        Me.ErroresCalibracion.SetError(Me.lblDias, resources.GetString("lblDias.Error"))
        Me.lblDias.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDias.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblDias, CType(resources.GetObject("lblDias.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblDias, CType(resources.GetObject("lblDias.IconPadding"), Integer))
        Me.lblDias.Name = "lblDias"
        Me.TipCodigoCliente.SetToolTip(Me.lblDias, resources.GetString("lblDias.ToolTip"))
        '
        'updDiasBorrar
        '
        Me.updDiasBorrar.AccessibleDescription = Nothing
        Me.updDiasBorrar.AccessibleName = Nothing
        resources.ApplyResources(Me.updDiasBorrar, "updDiasBorrar")
        Me.ErroresCalibracion.SetError(Me.updDiasBorrar, resources.GetString("updDiasBorrar.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.updDiasBorrar, CType(resources.GetObject("updDiasBorrar.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.updDiasBorrar, CType(resources.GetObject("updDiasBorrar.IconPadding"), Integer))
        Me.updDiasBorrar.Name = "updDiasBorrar"
        Me.updDiasBorrar.ReadOnly = True
        Me.TipCodigoCliente.SetToolTip(Me.updDiasBorrar, resources.GetString("updDiasBorrar.ToolTip"))
        '
        'cmbStopbits
        '
        Me.cmbStopbits.AccessibleDescription = Nothing
        Me.cmbStopbits.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbStopbits, "cmbStopbits")
        Me.cmbStopbits.BackgroundImage = Nothing
        Me.cmbStopbits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbStopbits, resources.GetString("cmbStopbits.Error"))
        Me.cmbStopbits.Font = Nothing
        Me.cmbStopbits.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbStopbits, CType(resources.GetObject("cmbStopbits.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbStopbits, CType(resources.GetObject("cmbStopbits.IconPadding"), Integer))
        Me.cmbStopbits.Name = "cmbStopbits"
        Me.TipCodigoCliente.SetToolTip(Me.cmbStopbits, resources.GetString("cmbStopbits.ToolTip"))
        '
        'cmbParidad
        '
        Me.cmbParidad.AccessibleDescription = Nothing
        Me.cmbParidad.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbParidad, "cmbParidad")
        Me.cmbParidad.BackgroundImage = Nothing
        Me.cmbParidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbParidad, resources.GetString("cmbParidad.Error"))
        Me.cmbParidad.Font = Nothing
        Me.cmbParidad.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbParidad, CType(resources.GetObject("cmbParidad.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbParidad, CType(resources.GetObject("cmbParidad.IconPadding"), Integer))
        Me.cmbParidad.Name = "cmbParidad"
        Me.TipCodigoCliente.SetToolTip(Me.cmbParidad, resources.GetString("cmbParidad.ToolTip"))
        '
        'cmbDatabits
        '
        Me.cmbDatabits.AccessibleDescription = Nothing
        Me.cmbDatabits.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbDatabits, "cmbDatabits")
        Me.cmbDatabits.BackgroundImage = Nothing
        Me.cmbDatabits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbDatabits, resources.GetString("cmbDatabits.Error"))
        Me.cmbDatabits.Font = Nothing
        Me.cmbDatabits.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbDatabits, CType(resources.GetObject("cmbDatabits.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbDatabits, CType(resources.GetObject("cmbDatabits.IconPadding"), Integer))
        Me.cmbDatabits.Items.AddRange(New Object() {resources.GetString("cmbDatabits.Items"), resources.GetString("cmbDatabits.Items1"), resources.GetString("cmbDatabits.Items2"), resources.GetString("cmbDatabits.Items3"), resources.GetString("cmbDatabits.Items4")})
        Me.cmbDatabits.Name = "cmbDatabits"
        Me.TipCodigoCliente.SetToolTip(Me.cmbDatabits, resources.GetString("cmbDatabits.ToolTip"))
        '
        'cmbVelocidad
        '
        Me.cmbVelocidad.AccessibleDescription = Nothing
        Me.cmbVelocidad.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbVelocidad, "cmbVelocidad")
        Me.cmbVelocidad.BackgroundImage = Nothing
        Me.cmbVelocidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbVelocidad, resources.GetString("cmbVelocidad.Error"))
        Me.cmbVelocidad.Font = Nothing
        Me.cmbVelocidad.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbVelocidad, CType(resources.GetObject("cmbVelocidad.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbVelocidad, CType(resources.GetObject("cmbVelocidad.IconPadding"), Integer))
        Me.cmbVelocidad.Items.AddRange(New Object() {resources.GetString("cmbVelocidad.Items"), resources.GetString("cmbVelocidad.Items1"), resources.GetString("cmbVelocidad.Items2"), resources.GetString("cmbVelocidad.Items3"), resources.GetString("cmbVelocidad.Items4"), resources.GetString("cmbVelocidad.Items5"), resources.GetString("cmbVelocidad.Items6"), resources.GetString("cmbVelocidad.Items7"), resources.GetString("cmbVelocidad.Items8"), resources.GetString("cmbVelocidad.Items9"), resources.GetString("cmbVelocidad.Items10"), resources.GetString("cmbVelocidad.Items11"), resources.GetString("cmbVelocidad.Items12"), resources.GetString("cmbVelocidad.Items13"), resources.GetString("cmbVelocidad.Items14"), resources.GetString("cmbVelocidad.Items15"), resources.GetString("cmbVelocidad.Items16"), resources.GetString("cmbVelocidad.Items17")})
        Me.cmbVelocidad.Name = "cmbVelocidad"
        Me.TipCodigoCliente.SetToolTip(Me.cmbVelocidad, resources.GetString("cmbVelocidad.ToolTip"))
        '
        'cmbPuertoSerie
        '
        Me.cmbPuertoSerie.AccessibleDescription = Nothing
        Me.cmbPuertoSerie.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbPuertoSerie, "cmbPuertoSerie")
        Me.cmbPuertoSerie.BackgroundImage = Nothing
        Me.cmbPuertoSerie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbPuertoSerie, resources.GetString("cmbPuertoSerie.Error"))
        Me.cmbPuertoSerie.Font = Nothing
        Me.cmbPuertoSerie.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbPuertoSerie, CType(resources.GetObject("cmbPuertoSerie.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbPuertoSerie, CType(resources.GetObject("cmbPuertoSerie.IconPadding"), Integer))
        Me.cmbPuertoSerie.Name = "cmbPuertoSerie"
        Me.TipCodigoCliente.SetToolTip(Me.cmbPuertoSerie, resources.GetString("cmbPuertoSerie.ToolTip"))
        '
        'lblDiasBorrar
        '
        Me.lblDiasBorrar.AccessibleDescription = Nothing
        Me.lblDiasBorrar.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDiasBorrar, "lblDiasBorrar")
        Me.ErroresCalibracion.SetError(Me.lblDiasBorrar, resources.GetString("lblDiasBorrar.Error"))
        Me.lblDiasBorrar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDiasBorrar.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblDiasBorrar, CType(resources.GetObject("lblDiasBorrar.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblDiasBorrar, CType(resources.GetObject("lblDiasBorrar.IconPadding"), Integer))
        Me.lblDiasBorrar.Name = "lblDiasBorrar"
        Me.TipCodigoCliente.SetToolTip(Me.lblDiasBorrar, resources.GetString("lblDiasBorrar.ToolTip"))
        '
        'lblStopbits
        '
        Me.lblStopbits.AccessibleDescription = Nothing
        Me.lblStopbits.AccessibleName = Nothing
        resources.ApplyResources(Me.lblStopbits, "lblStopbits")
        Me.ErroresCalibracion.SetError(Me.lblStopbits, resources.GetString("lblStopbits.Error"))
        Me.lblStopbits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStopbits.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblStopbits, CType(resources.GetObject("lblStopbits.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblStopbits, CType(resources.GetObject("lblStopbits.IconPadding"), Integer))
        Me.lblStopbits.Name = "lblStopbits"
        Me.TipCodigoCliente.SetToolTip(Me.lblStopbits, resources.GetString("lblStopbits.ToolTip"))
        '
        'lblParidad
        '
        Me.lblParidad.AccessibleDescription = Nothing
        Me.lblParidad.AccessibleName = Nothing
        resources.ApplyResources(Me.lblParidad, "lblParidad")
        Me.ErroresCalibracion.SetError(Me.lblParidad, resources.GetString("lblParidad.Error"))
        Me.lblParidad.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblParidad.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblParidad, CType(resources.GetObject("lblParidad.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblParidad, CType(resources.GetObject("lblParidad.IconPadding"), Integer))
        Me.lblParidad.Name = "lblParidad"
        Me.TipCodigoCliente.SetToolTip(Me.lblParidad, resources.GetString("lblParidad.ToolTip"))
        '
        'lblDatabits
        '
        Me.lblDatabits.AccessibleDescription = Nothing
        Me.lblDatabits.AccessibleName = Nothing
        resources.ApplyResources(Me.lblDatabits, "lblDatabits")
        Me.ErroresCalibracion.SetError(Me.lblDatabits, resources.GetString("lblDatabits.Error"))
        Me.lblDatabits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDatabits.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblDatabits, CType(resources.GetObject("lblDatabits.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblDatabits, CType(resources.GetObject("lblDatabits.IconPadding"), Integer))
        Me.lblDatabits.Name = "lblDatabits"
        Me.TipCodigoCliente.SetToolTip(Me.lblDatabits, resources.GetString("lblDatabits.ToolTip"))
        '
        'lblVelocidad
        '
        Me.lblVelocidad.AccessibleDescription = Nothing
        Me.lblVelocidad.AccessibleName = Nothing
        resources.ApplyResources(Me.lblVelocidad, "lblVelocidad")
        Me.ErroresCalibracion.SetError(Me.lblVelocidad, resources.GetString("lblVelocidad.Error"))
        Me.lblVelocidad.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVelocidad.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblVelocidad, CType(resources.GetObject("lblVelocidad.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblVelocidad, CType(resources.GetObject("lblVelocidad.IconPadding"), Integer))
        Me.lblVelocidad.Name = "lblVelocidad"
        Me.TipCodigoCliente.SetToolTip(Me.lblVelocidad, resources.GetString("lblVelocidad.ToolTip"))
        '
        'lblPuertoSerie
        '
        Me.lblPuertoSerie.AccessibleDescription = Nothing
        Me.lblPuertoSerie.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPuertoSerie, "lblPuertoSerie")
        Me.ErroresCalibracion.SetError(Me.lblPuertoSerie, resources.GetString("lblPuertoSerie.Error"))
        Me.lblPuertoSerie.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPuertoSerie.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.lblPuertoSerie, CType(resources.GetObject("lblPuertoSerie.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblPuertoSerie, CType(resources.GetObject("lblPuertoSerie.IconPadding"), Integer))
        Me.lblPuertoSerie.Name = "lblPuertoSerie"
        Me.TipCodigoCliente.SetToolTip(Me.lblPuertoSerie, resources.GetString("lblPuertoSerie.ToolTip"))
        '
        'tbpCalibracion
        '
        Me.tbpCalibracion.AccessibleDescription = Nothing
        Me.tbpCalibracion.AccessibleName = Nothing
        resources.ApplyResources(Me.tbpCalibracion, "tbpCalibracion")
        Me.tbpCalibracion.BackColor = System.Drawing.Color.Transparent
        Me.tbpCalibracion.BackgroundImage = Nothing
        Me.tbpCalibracion.Controls.Add(Me.grpReferencias)
        Me.tbpCalibracion.Controls.Add(Me.grpAutenticacion)
        Me.tbpCalibracion.Controls.Add(Me.btnEnvioCalibracion)
        Me.tbpCalibracion.Controls.Add(Me.btnGuardarCalibracion)
        Me.tbpCalibracion.Font = Nothing
        Me.tbpCalibracion.Name = "tbpCalibracion"
        Me.TipCodigoCliente.SetToolTip(Me.tbpCalibracion, resources.GetString("tbpCalibracion.ToolTip"))
        Me.tbpCalibracion.UseVisualStyleBackColor = True
        '
        'grpReferencias
        '
        Me.grpReferencias.AccessibleDescription = Nothing
        Me.grpReferencias.AccessibleName = Nothing
        resources.ApplyResources(Me.grpReferencias, "grpReferencias")
        Me.grpReferencias.BackgroundImage = Nothing
        Me.grpReferencias.Controls.Add(Me.lblTelefono)
        Me.grpReferencias.Controls.Add(Me.txtTelefonoWS)
        Me.grpReferencias.Controls.Add(Me.lblPersonaContacto)
        Me.grpReferencias.Controls.Add(Me.txtPersonaContactoWS)
        Me.ErroresCalibracion.SetError(Me.grpReferencias, resources.GetString("grpReferencias.Error"))
        Me.grpReferencias.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.grpReferencias, CType(resources.GetObject("grpReferencias.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.grpReferencias, CType(resources.GetObject("grpReferencias.IconPadding"), Integer))
        Me.grpReferencias.Name = "grpReferencias"
        Me.grpReferencias.TabStop = False
        Me.TipCodigoCliente.SetToolTip(Me.grpReferencias, resources.GetString("grpReferencias.ToolTip"))
        '
        'lblTelefono
        '
        Me.lblTelefono.AccessibleDescription = Nothing
        Me.lblTelefono.AccessibleName = Nothing
        resources.ApplyResources(Me.lblTelefono, "lblTelefono")
        Me.ErroresCalibracion.SetError(Me.lblTelefono, resources.GetString("lblTelefono.Error"))
        Me.lblTelefono.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblTelefono, CType(resources.GetObject("lblTelefono.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblTelefono, CType(resources.GetObject("lblTelefono.IconPadding"), Integer))
        Me.lblTelefono.Name = "lblTelefono"
        Me.TipCodigoCliente.SetToolTip(Me.lblTelefono, resources.GetString("lblTelefono.ToolTip"))
        '
        'txtTelefonoWS
        '
        Me.txtTelefonoWS.AccessibleDescription = Nothing
        Me.txtTelefonoWS.AccessibleName = Nothing
        resources.ApplyResources(Me.txtTelefonoWS, "txtTelefonoWS")
        Me.txtTelefonoWS.BackColor = System.Drawing.SystemColors.Window
        Me.txtTelefonoWS.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtTelefonoWS, resources.GetString("txtTelefonoWS.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.txtTelefonoWS, CType(resources.GetObject("txtTelefonoWS.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtTelefonoWS, CType(resources.GetObject("txtTelefonoWS.IconPadding"), Integer))
        Me.txtTelefonoWS.Name = "txtTelefonoWS"
        Me.TipCodigoCliente.SetToolTip(Me.txtTelefonoWS, resources.GetString("txtTelefonoWS.ToolTip"))
        '
        'lblPersonaContacto
        '
        Me.lblPersonaContacto.AccessibleDescription = Nothing
        Me.lblPersonaContacto.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPersonaContacto, "lblPersonaContacto")
        Me.ErroresCalibracion.SetError(Me.lblPersonaContacto, resources.GetString("lblPersonaContacto.Error"))
        Me.lblPersonaContacto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblPersonaContacto, CType(resources.GetObject("lblPersonaContacto.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblPersonaContacto, CType(resources.GetObject("lblPersonaContacto.IconPadding"), Integer))
        Me.lblPersonaContacto.Name = "lblPersonaContacto"
        Me.TipCodigoCliente.SetToolTip(Me.lblPersonaContacto, resources.GetString("lblPersonaContacto.ToolTip"))
        '
        'txtPersonaContactoWS
        '
        Me.txtPersonaContactoWS.AccessibleDescription = Nothing
        Me.txtPersonaContactoWS.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPersonaContactoWS, "txtPersonaContactoWS")
        Me.txtPersonaContactoWS.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtPersonaContactoWS, resources.GetString("txtPersonaContactoWS.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.txtPersonaContactoWS, CType(resources.GetObject("txtPersonaContactoWS.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtPersonaContactoWS, CType(resources.GetObject("txtPersonaContactoWS.IconPadding"), Integer))
        Me.txtPersonaContactoWS.Name = "txtPersonaContactoWS"
        Me.TipCodigoCliente.SetToolTip(Me.txtPersonaContactoWS, resources.GetString("txtPersonaContactoWS.ToolTip"))
        '
        'grpAutenticacion
        '
        Me.grpAutenticacion.AccessibleDescription = Nothing
        Me.grpAutenticacion.AccessibleName = Nothing
        resources.ApplyResources(Me.grpAutenticacion, "grpAutenticacion")
        Me.grpAutenticacion.BackgroundImage = Nothing
        Me.grpAutenticacion.Controls.Add(Me.lblPassword)
        Me.grpAutenticacion.Controls.Add(Me.txtPasswordWS)
        Me.grpAutenticacion.Controls.Add(Me.lblCodigoCliente)
        Me.grpAutenticacion.Controls.Add(Me.txtCodigoClienteWS)
        Me.ErroresCalibracion.SetError(Me.grpAutenticacion, resources.GetString("grpAutenticacion.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.grpAutenticacion, CType(resources.GetObject("grpAutenticacion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.grpAutenticacion, CType(resources.GetObject("grpAutenticacion.IconPadding"), Integer))
        Me.grpAutenticacion.Name = "grpAutenticacion"
        Me.grpAutenticacion.TabStop = False
        Me.TipCodigoCliente.SetToolTip(Me.grpAutenticacion, resources.GetString("grpAutenticacion.ToolTip"))
        '
        'lblPassword
        '
        Me.lblPassword.AccessibleDescription = Nothing
        Me.lblPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.ErroresCalibracion.SetError(Me.lblPassword, resources.GetString("lblPassword.Error"))
        Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblPassword, CType(resources.GetObject("lblPassword.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblPassword, CType(resources.GetObject("lblPassword.IconPadding"), Integer))
        Me.lblPassword.Name = "lblPassword"
        Me.TipCodigoCliente.SetToolTip(Me.lblPassword, resources.GetString("lblPassword.ToolTip"))
        '
        'txtPasswordWS
        '
        Me.txtPasswordWS.AccessibleDescription = Nothing
        Me.txtPasswordWS.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPasswordWS, "txtPasswordWS")
        Me.txtPasswordWS.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtPasswordWS, resources.GetString("txtPasswordWS.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.txtPasswordWS, CType(resources.GetObject("txtPasswordWS.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtPasswordWS, CType(resources.GetObject("txtPasswordWS.IconPadding"), Integer))
        Me.txtPasswordWS.Name = "txtPasswordWS"
        Me.TipCodigoCliente.SetToolTip(Me.txtPasswordWS, resources.GetString("txtPasswordWS.ToolTip"))
        '
        'lblCodigoCliente
        '
        Me.lblCodigoCliente.AccessibleDescription = Nothing
        Me.lblCodigoCliente.AccessibleName = Nothing
        resources.ApplyResources(Me.lblCodigoCliente, "lblCodigoCliente")
        Me.ErroresCalibracion.SetError(Me.lblCodigoCliente, resources.GetString("lblCodigoCliente.Error"))
        Me.lblCodigoCliente.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ErroresCalibracion.SetIconAlignment(Me.lblCodigoCliente, CType(resources.GetObject("lblCodigoCliente.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lblCodigoCliente, CType(resources.GetObject("lblCodigoCliente.IconPadding"), Integer))
        Me.lblCodigoCliente.Name = "lblCodigoCliente"
        Me.TipCodigoCliente.SetToolTip(Me.lblCodigoCliente, resources.GetString("lblCodigoCliente.ToolTip"))
        '
        'txtCodigoClienteWS
        '
        Me.txtCodigoClienteWS.AccessibleDescription = Nothing
        Me.txtCodigoClienteWS.AccessibleName = Nothing
        resources.ApplyResources(Me.txtCodigoClienteWS, "txtCodigoClienteWS")
        Me.txtCodigoClienteWS.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtCodigoClienteWS, resources.GetString("txtCodigoClienteWS.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.txtCodigoClienteWS, CType(resources.GetObject("txtCodigoClienteWS.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtCodigoClienteWS, CType(resources.GetObject("txtCodigoClienteWS.IconPadding"), Integer))
        Me.txtCodigoClienteWS.Name = "txtCodigoClienteWS"
        Me.TipCodigoCliente.SetToolTip(Me.txtCodigoClienteWS, resources.GetString("txtCodigoClienteWS.ToolTip"))
        '
        'btnEnvioCalibracion
        '
        Me.btnEnvioCalibracion.AccessibleDescription = Nothing
        Me.btnEnvioCalibracion.AccessibleName = Nothing
        resources.ApplyResources(Me.btnEnvioCalibracion, "btnEnvioCalibracion")
        Me.btnEnvioCalibracion.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnEnvioCalibracion, resources.GetString("btnEnvioCalibracion.Error"))
        Me.btnEnvioCalibracion.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnEnvioCalibracion, CType(resources.GetObject("btnEnvioCalibracion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnEnvioCalibracion, CType(resources.GetObject("btnEnvioCalibracion.IconPadding"), Integer))
        Me.btnEnvioCalibracion.Name = "btnEnvioCalibracion"
        Me.TipCodigoCliente.SetToolTip(Me.btnEnvioCalibracion, resources.GetString("btnEnvioCalibracion.ToolTip"))
        Me.btnEnvioCalibracion.UseVisualStyleBackColor = True
        '
        'btnGuardarCalibracion
        '
        Me.btnGuardarCalibracion.AccessibleDescription = Nothing
        Me.btnGuardarCalibracion.AccessibleName = Nothing
        resources.ApplyResources(Me.btnGuardarCalibracion, "btnGuardarCalibracion")
        Me.btnGuardarCalibracion.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnGuardarCalibracion, resources.GetString("btnGuardarCalibracion.Error"))
        Me.btnGuardarCalibracion.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnGuardarCalibracion, CType(resources.GetObject("btnGuardarCalibracion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnGuardarCalibracion, CType(resources.GetObject("btnGuardarCalibracion.IconPadding"), Integer))
        Me.btnGuardarCalibracion.Name = "btnGuardarCalibracion"
        Me.TipCodigoCliente.SetToolTip(Me.btnGuardarCalibracion, resources.GetString("btnGuardarCalibracion.ToolTip"))
        Me.btnGuardarCalibracion.UseVisualStyleBackColor = True
        '
        'tbpBBDD
        '
        Me.tbpBBDD.AccessibleDescription = Nothing
        Me.tbpBBDD.AccessibleName = Nothing
        resources.ApplyResources(Me.tbpBBDD, "tbpBBDD")
        Me.tbpBBDD.BackColor = System.Drawing.Color.Transparent
        Me.tbpBBDD.BackgroundImage = Nothing
        Me.tbpBBDD.Controls.Add(Me.btnStartAgente)
        Me.tbpBBDD.Controls.Add(Me.lvwBBDD)
        Me.tbpBBDD.Font = Nothing
        Me.tbpBBDD.Name = "tbpBBDD"
        Me.TipCodigoCliente.SetToolTip(Me.tbpBBDD, resources.GetString("tbpBBDD.ToolTip"))
        Me.tbpBBDD.UseVisualStyleBackColor = True
        '
        'btnStartAgente
        '
        Me.btnStartAgente.AccessibleDescription = Nothing
        Me.btnStartAgente.AccessibleName = Nothing
        resources.ApplyResources(Me.btnStartAgente, "btnStartAgente")
        Me.btnStartAgente.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnStartAgente, resources.GetString("btnStartAgente.Error"))
        Me.btnStartAgente.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnStartAgente, CType(resources.GetObject("btnStartAgente.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnStartAgente, CType(resources.GetObject("btnStartAgente.IconPadding"), Integer))
        Me.btnStartAgente.Name = "btnStartAgente"
        Me.TipCodigoCliente.SetToolTip(Me.btnStartAgente, resources.GetString("btnStartAgente.ToolTip"))
        Me.btnStartAgente.UseVisualStyleBackColor = True
        '
        'lvwBBDD
        '
        Me.lvwBBDD.AccessibleDescription = Nothing
        Me.lvwBBDD.AccessibleName = Nothing
        resources.ApplyResources(Me.lvwBBDD, "lvwBBDD")
        Me.lvwBBDD.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.lvwBBDD, resources.GetString("lvwBBDD.Error"))
        Me.lvwBBDD.Font = Nothing
        Me.lvwBBDD.FullRowSelect = True
        Me.lvwBBDD.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwBBDD.HideSelection = False
        Me.ErroresCalibracion.SetIconAlignment(Me.lvwBBDD, CType(resources.GetObject("lvwBBDD.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.lvwBBDD, CType(resources.GetObject("lvwBBDD.IconPadding"), Integer))
        Me.lvwBBDD.MultiSelect = False
        Me.lvwBBDD.Name = "lvwBBDD"
        Me.TipCodigoCliente.SetToolTip(Me.lvwBBDD, resources.GetString("lvwBBDD.ToolTip"))
        Me.lvwBBDD.UseCompatibleStateImageBehavior = False
        Me.lvwBBDD.View = System.Windows.Forms.View.Details
        '
        'tbpGuardaFicheros
        '
        Me.tbpGuardaFicheros.AccessibleDescription = Nothing
        Me.tbpGuardaFicheros.AccessibleName = Nothing
        resources.ApplyResources(Me.tbpGuardaFicheros, "tbpGuardaFicheros")
        Me.tbpGuardaFicheros.BackgroundImage = Nothing
        Me.tbpGuardaFicheros.Controls.Add(Me.cbxSiempreMismoFichero)
        Me.tbpGuardaFicheros.Controls.Add(Me.btnBuscarRuta)
        Me.tbpGuardaFicheros.Controls.Add(Me.btnGuardar)
        Me.tbpGuardaFicheros.Controls.Add(Me.cbxGuardarFicheros)
        Me.tbpGuardaFicheros.Controls.Add(Me.txtNombreFicheroGuardar)
        Me.tbpGuardaFicheros.Controls.Add(Me.txtRutaGuardarFicheros)
        Me.tbpGuardaFicheros.Controls.Add(Me.Label2)
        Me.tbpGuardaFicheros.Controls.Add(Me.Label1)
        Me.tbpGuardaFicheros.Controls.Add(Me.btnEsconder)
        Me.tbpGuardaFicheros.Font = Nothing
        Me.tbpGuardaFicheros.Name = "tbpGuardaFicheros"
        Me.TipCodigoCliente.SetToolTip(Me.tbpGuardaFicheros, resources.GetString("tbpGuardaFicheros.ToolTip"))
        Me.tbpGuardaFicheros.UseVisualStyleBackColor = True
        '
        'cbxSiempreMismoFichero
        '
        Me.cbxSiempreMismoFichero.AccessibleDescription = Nothing
        Me.cbxSiempreMismoFichero.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxSiempreMismoFichero, "cbxSiempreMismoFichero")
        Me.cbxSiempreMismoFichero.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxSiempreMismoFichero, resources.GetString("cbxSiempreMismoFichero.Error"))
        Me.cbxSiempreMismoFichero.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxSiempreMismoFichero, CType(resources.GetObject("cbxSiempreMismoFichero.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxSiempreMismoFichero, CType(resources.GetObject("cbxSiempreMismoFichero.IconPadding"), Integer))
        Me.cbxSiempreMismoFichero.Name = "cbxSiempreMismoFichero"
        Me.TipCodigoCliente.SetToolTip(Me.cbxSiempreMismoFichero, resources.GetString("cbxSiempreMismoFichero.ToolTip"))
        Me.cbxSiempreMismoFichero.UseVisualStyleBackColor = True
        '
        'btnBuscarRuta
        '
        Me.btnBuscarRuta.AccessibleDescription = Nothing
        Me.btnBuscarRuta.AccessibleName = Nothing
        resources.ApplyResources(Me.btnBuscarRuta, "btnBuscarRuta")
        Me.btnBuscarRuta.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnBuscarRuta, resources.GetString("btnBuscarRuta.Error"))
        Me.ErroresCalibracion.SetIconAlignment(Me.btnBuscarRuta, CType(resources.GetObject("btnBuscarRuta.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnBuscarRuta, CType(resources.GetObject("btnBuscarRuta.IconPadding"), Integer))
        Me.btnBuscarRuta.Name = "btnBuscarRuta"
        Me.TipCodigoCliente.SetToolTip(Me.btnBuscarRuta, resources.GetString("btnBuscarRuta.ToolTip"))
        Me.btnBuscarRuta.UseVisualStyleBackColor = True
        '
        'btnGuardar
        '
        Me.btnGuardar.AccessibleDescription = Nothing
        Me.btnGuardar.AccessibleName = Nothing
        resources.ApplyResources(Me.btnGuardar, "btnGuardar")
        Me.btnGuardar.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnGuardar, resources.GetString("btnGuardar.Error"))
        Me.btnGuardar.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnGuardar, CType(resources.GetObject("btnGuardar.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnGuardar, CType(resources.GetObject("btnGuardar.IconPadding"), Integer))
        Me.btnGuardar.Name = "btnGuardar"
        Me.TipCodigoCliente.SetToolTip(Me.btnGuardar, resources.GetString("btnGuardar.ToolTip"))
        Me.btnGuardar.UseVisualStyleBackColor = True
        '
        'cbxGuardarFicheros
        '
        Me.cbxGuardarFicheros.AccessibleDescription = Nothing
        Me.cbxGuardarFicheros.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxGuardarFicheros, "cbxGuardarFicheros")
        Me.cbxGuardarFicheros.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxGuardarFicheros, resources.GetString("cbxGuardarFicheros.Error"))
        Me.cbxGuardarFicheros.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxGuardarFicheros, CType(resources.GetObject("cbxGuardarFicheros.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxGuardarFicheros, CType(resources.GetObject("cbxGuardarFicheros.IconPadding"), Integer))
        Me.cbxGuardarFicheros.Name = "cbxGuardarFicheros"
        Me.TipCodigoCliente.SetToolTip(Me.cbxGuardarFicheros, resources.GetString("cbxGuardarFicheros.ToolTip"))
        Me.cbxGuardarFicheros.UseVisualStyleBackColor = True
        '
        'txtNombreFicheroGuardar
        '
        Me.txtNombreFicheroGuardar.AccessibleDescription = Nothing
        Me.txtNombreFicheroGuardar.AccessibleName = Nothing
        resources.ApplyResources(Me.txtNombreFicheroGuardar, "txtNombreFicheroGuardar")
        Me.txtNombreFicheroGuardar.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtNombreFicheroGuardar, resources.GetString("txtNombreFicheroGuardar.Error"))
        Me.txtNombreFicheroGuardar.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.txtNombreFicheroGuardar, CType(resources.GetObject("txtNombreFicheroGuardar.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtNombreFicheroGuardar, CType(resources.GetObject("txtNombreFicheroGuardar.IconPadding"), Integer))
        Me.txtNombreFicheroGuardar.Name = "txtNombreFicheroGuardar"
        Me.TipCodigoCliente.SetToolTip(Me.txtNombreFicheroGuardar, resources.GetString("txtNombreFicheroGuardar.ToolTip"))
        '
        'txtRutaGuardarFicheros
        '
        Me.txtRutaGuardarFicheros.AccessibleDescription = Nothing
        Me.txtRutaGuardarFicheros.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRutaGuardarFicheros, "txtRutaGuardarFicheros")
        Me.txtRutaGuardarFicheros.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtRutaGuardarFicheros, resources.GetString("txtRutaGuardarFicheros.Error"))
        Me.txtRutaGuardarFicheros.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.txtRutaGuardarFicheros, CType(resources.GetObject("txtRutaGuardarFicheros.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtRutaGuardarFicheros, CType(resources.GetObject("txtRutaGuardarFicheros.IconPadding"), Integer))
        Me.txtRutaGuardarFicheros.Name = "txtRutaGuardarFicheros"
        Me.TipCodigoCliente.SetToolTip(Me.txtRutaGuardarFicheros, resources.GetString("txtRutaGuardarFicheros.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.ErroresCalibracion.SetError(Me.Label2, resources.GetString("Label2.Error"))
        Me.Label2.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label2, CType(resources.GetObject("Label2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label2, CType(resources.GetObject("Label2.IconPadding"), Integer))
        Me.Label2.Name = "Label2"
        Me.TipCodigoCliente.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.ErroresCalibracion.SetError(Me.Label1, resources.GetString("Label1.Error"))
        Me.Label1.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label1, CType(resources.GetObject("Label1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label1, CType(resources.GetObject("Label1.IconPadding"), Integer))
        Me.Label1.Name = "Label1"
        Me.TipCodigoCliente.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'btnEsconder
        '
        Me.btnEsconder.AccessibleDescription = Nothing
        Me.btnEsconder.AccessibleName = Nothing
        resources.ApplyResources(Me.btnEsconder, "btnEsconder")
        Me.btnEsconder.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnEsconder, resources.GetString("btnEsconder.Error"))
        Me.btnEsconder.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnEsconder, CType(resources.GetObject("btnEsconder.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnEsconder, CType(resources.GetObject("btnEsconder.IconPadding"), Integer))
        Me.btnEsconder.Name = "btnEsconder"
        Me.TipCodigoCliente.SetToolTip(Me.btnEsconder, resources.GetString("btnEsconder.ToolTip"))
        Me.btnEsconder.UseVisualStyleBackColor = True
        '
        'tbpOpcionesProtocolo
        '
        Me.tbpOpcionesProtocolo.AccessibleDescription = Nothing
        Me.tbpOpcionesProtocolo.AccessibleName = Nothing
        resources.ApplyResources(Me.tbpOpcionesProtocolo, "tbpOpcionesProtocolo")
        Me.tbpOpcionesProtocolo.BackgroundImage = Nothing
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label14)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.tbDEFI)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.cmbRTS)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.cmbDTR)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label12)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label11)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Button4)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.grpEscribirPuerto)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.btnExportarIni)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.btnImportarIni)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.txtNumAlturas)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.txtNumRadios)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label10)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label9)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.txtVERSIONOMA)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label8)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.cmbFinalCampoRespuesta)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label7)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.cmbTiposCodificacionPuntos)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label6)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.cmbTagFinalDatos)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label5)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.txtMODELO)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label4)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.btnCancelarOpcionesProtocolo)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.btnGuardarOpcionesProtocolo)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.Label3)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.cmbTerminacion)
        Me.tbpOpcionesProtocolo.Controls.Add(Me.cbxCRC)
        Me.tbpOpcionesProtocolo.Font = Nothing
        Me.tbpOpcionesProtocolo.Name = "tbpOpcionesProtocolo"
        Me.tbpOpcionesProtocolo.Tag = "OPCIONES PROTOCOLO"
        Me.TipCodigoCliente.SetToolTip(Me.tbpOpcionesProtocolo, resources.GetString("tbpOpcionesProtocolo.ToolTip"))
        Me.tbpOpcionesProtocolo.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.ErroresCalibracion.SetError(Me.Label14, resources.GetString("Label14.Error"))
        Me.Label14.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label14, CType(resources.GetObject("Label14.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label14, CType(resources.GetObject("Label14.IconPadding"), Integer))
        Me.Label14.Name = "Label14"
        Me.TipCodigoCliente.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'tbDEFI
        '
        Me.tbDEFI.AccessibleDescription = Nothing
        Me.tbDEFI.AccessibleName = Nothing
        resources.ApplyResources(Me.tbDEFI, "tbDEFI")
        Me.tbDEFI.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.tbDEFI, resources.GetString("tbDEFI.Error"))
        Me.tbDEFI.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.tbDEFI, CType(resources.GetObject("tbDEFI.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.tbDEFI, CType(resources.GetObject("tbDEFI.IconPadding"), Integer))
        Me.tbDEFI.Name = "tbDEFI"
        Me.tbDEFI.Tag = "DEF"
        Me.TipCodigoCliente.SetToolTip(Me.tbDEFI, resources.GetString("tbDEFI.ToolTip"))
        '
        'cmbRTS
        '
        Me.cmbRTS.AccessibleDescription = Nothing
        Me.cmbRTS.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbRTS, "cmbRTS")
        Me.cmbRTS.BackgroundImage = Nothing
        Me.cmbRTS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbRTS, resources.GetString("cmbRTS.Error"))
        Me.cmbRTS.Font = Nothing
        Me.cmbRTS.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbRTS, CType(resources.GetObject("cmbRTS.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbRTS, CType(resources.GetObject("cmbRTS.IconPadding"), Integer))
        Me.cmbRTS.Items.AddRange(New Object() {resources.GetString("cmbRTS.Items"), resources.GetString("cmbRTS.Items1")})
        Me.cmbRTS.Name = "cmbRTS"
        Me.cmbRTS.Tag = "RTS_State"
        Me.TipCodigoCliente.SetToolTip(Me.cmbRTS, resources.GetString("cmbRTS.ToolTip"))
        '
        'cmbDTR
        '
        Me.cmbDTR.AccessibleDescription = Nothing
        Me.cmbDTR.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbDTR, "cmbDTR")
        Me.cmbDTR.BackgroundImage = Nothing
        Me.cmbDTR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErroresCalibracion.SetError(Me.cmbDTR, resources.GetString("cmbDTR.Error"))
        Me.cmbDTR.Font = Nothing
        Me.cmbDTR.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbDTR, CType(resources.GetObject("cmbDTR.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbDTR, CType(resources.GetObject("cmbDTR.IconPadding"), Integer))
        Me.cmbDTR.Items.AddRange(New Object() {resources.GetString("cmbDTR.Items"), resources.GetString("cmbDTR.Items1")})
        Me.cmbDTR.Name = "cmbDTR"
        Me.cmbDTR.Tag = "DTR_State"
        Me.TipCodigoCliente.SetToolTip(Me.cmbDTR, resources.GetString("cmbDTR.ToolTip"))
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.ErroresCalibracion.SetError(Me.Label12, resources.GetString("Label12.Error"))
        Me.Label12.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label12, CType(resources.GetObject("Label12.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label12, CType(resources.GetObject("Label12.IconPadding"), Integer))
        Me.Label12.Name = "Label12"
        Me.TipCodigoCliente.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.ErroresCalibracion.SetError(Me.Label11, resources.GetString("Label11.Error"))
        Me.Label11.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label11, CType(resources.GetObject("Label11.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label11, CType(resources.GetObject("Label11.IconPadding"), Integer))
        Me.Label11.Name = "Label11"
        Me.TipCodigoCliente.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Button4
        '
        Me.Button4.AccessibleDescription = Nothing
        Me.Button4.AccessibleName = Nothing
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.Button4, resources.GetString("Button4.Error"))
        Me.Button4.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Button4, CType(resources.GetObject("Button4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Button4, CType(resources.GetObject("Button4.IconPadding"), Integer))
        Me.Button4.Name = "Button4"
        Me.TipCodigoCliente.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'grpEscribirPuerto
        '
        Me.grpEscribirPuerto.AccessibleDescription = Nothing
        Me.grpEscribirPuerto.AccessibleName = Nothing
        resources.ApplyResources(Me.grpEscribirPuerto, "grpEscribirPuerto")
        Me.grpEscribirPuerto.BackgroundImage = Nothing
        Me.grpEscribirPuerto.Controls.Add(Me.rbWriteLine)
        Me.grpEscribirPuerto.Controls.Add(Me.rbWrite)
        Me.ErroresCalibracion.SetError(Me.grpEscribirPuerto, resources.GetString("grpEscribirPuerto.Error"))
        Me.grpEscribirPuerto.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.grpEscribirPuerto, CType(resources.GetObject("grpEscribirPuerto.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.grpEscribirPuerto, CType(resources.GetObject("grpEscribirPuerto.IconPadding"), Integer))
        Me.grpEscribirPuerto.Name = "grpEscribirPuerto"
        Me.grpEscribirPuerto.TabStop = False
        Me.grpEscribirPuerto.Tag = "RESPUESTA"
        Me.TipCodigoCliente.SetToolTip(Me.grpEscribirPuerto, resources.GetString("grpEscribirPuerto.ToolTip"))
        '
        'rbWriteLine
        '
        Me.rbWriteLine.AccessibleDescription = Nothing
        Me.rbWriteLine.AccessibleName = Nothing
        resources.ApplyResources(Me.rbWriteLine, "rbWriteLine")
        Me.rbWriteLine.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.rbWriteLine, resources.GetString("rbWriteLine.Error"))
        Me.rbWriteLine.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.rbWriteLine, CType(resources.GetObject("rbWriteLine.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.rbWriteLine, CType(resources.GetObject("rbWriteLine.IconPadding"), Integer))
        Me.rbWriteLine.Name = "rbWriteLine"
        Me.rbWriteLine.TabStop = True
        Me.rbWriteLine.Tag = ""
        Me.TipCodigoCliente.SetToolTip(Me.rbWriteLine, resources.GetString("rbWriteLine.ToolTip"))
        Me.rbWriteLine.UseVisualStyleBackColor = True
        '
        'rbWrite
        '
        Me.rbWrite.AccessibleDescription = Nothing
        Me.rbWrite.AccessibleName = Nothing
        resources.ApplyResources(Me.rbWrite, "rbWrite")
        Me.rbWrite.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.rbWrite, resources.GetString("rbWrite.Error"))
        Me.rbWrite.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.rbWrite, CType(resources.GetObject("rbWrite.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.rbWrite, CType(resources.GetObject("rbWrite.IconPadding"), Integer))
        Me.rbWrite.Name = "rbWrite"
        Me.rbWrite.TabStop = True
        Me.rbWrite.Tag = "WRITE"
        Me.TipCodigoCliente.SetToolTip(Me.rbWrite, resources.GetString("rbWrite.ToolTip"))
        Me.rbWrite.UseVisualStyleBackColor = True
        '
        'btnExportarIni
        '
        Me.btnExportarIni.AccessibleDescription = Nothing
        Me.btnExportarIni.AccessibleName = Nothing
        resources.ApplyResources(Me.btnExportarIni, "btnExportarIni")
        Me.btnExportarIni.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnExportarIni, resources.GetString("btnExportarIni.Error"))
        Me.btnExportarIni.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnExportarIni, CType(resources.GetObject("btnExportarIni.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnExportarIni, CType(resources.GetObject("btnExportarIni.IconPadding"), Integer))
        Me.btnExportarIni.Name = "btnExportarIni"
        Me.TipCodigoCliente.SetToolTip(Me.btnExportarIni, resources.GetString("btnExportarIni.ToolTip"))
        Me.btnExportarIni.UseVisualStyleBackColor = True
        '
        'btnImportarIni
        '
        Me.btnImportarIni.AccessibleDescription = Nothing
        Me.btnImportarIni.AccessibleName = Nothing
        resources.ApplyResources(Me.btnImportarIni, "btnImportarIni")
        Me.btnImportarIni.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnImportarIni, resources.GetString("btnImportarIni.Error"))
        Me.btnImportarIni.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnImportarIni, CType(resources.GetObject("btnImportarIni.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnImportarIni, CType(resources.GetObject("btnImportarIni.IconPadding"), Integer))
        Me.btnImportarIni.Name = "btnImportarIni"
        Me.TipCodigoCliente.SetToolTip(Me.btnImportarIni, resources.GetString("btnImportarIni.ToolTip"))
        Me.btnImportarIni.UseVisualStyleBackColor = True
        '
        'txtNumAlturas
        '
        Me.txtNumAlturas.AccessibleDescription = Nothing
        Me.txtNumAlturas.AccessibleName = Nothing
        resources.ApplyResources(Me.txtNumAlturas, "txtNumAlturas")
        Me.txtNumAlturas.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtNumAlturas, resources.GetString("txtNumAlturas.Error"))
        Me.txtNumAlturas.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.txtNumAlturas, CType(resources.GetObject("txtNumAlturas.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtNumAlturas, CType(resources.GetObject("txtNumAlturas.IconPadding"), Integer))
        Me.txtNumAlturas.Name = "txtNumAlturas"
        Me.txtNumAlturas.Tag = "NUM_PUNTOS_ALTURAS"
        Me.TipCodigoCliente.SetToolTip(Me.txtNumAlturas, resources.GetString("txtNumAlturas.ToolTip"))
        '
        'txtNumRadios
        '
        Me.txtNumRadios.AccessibleDescription = Nothing
        Me.txtNumRadios.AccessibleName = Nothing
        resources.ApplyResources(Me.txtNumRadios, "txtNumRadios")
        Me.txtNumRadios.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtNumRadios, resources.GetString("txtNumRadios.Error"))
        Me.txtNumRadios.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.txtNumRadios, CType(resources.GetObject("txtNumRadios.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtNumRadios, CType(resources.GetObject("txtNumRadios.IconPadding"), Integer))
        Me.txtNumRadios.Name = "txtNumRadios"
        Me.txtNumRadios.Tag = "NUM_PUNTOS_RADIOS"
        Me.TipCodigoCliente.SetToolTip(Me.txtNumRadios, resources.GetString("txtNumRadios.ToolTip"))
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.ErroresCalibracion.SetError(Me.Label10, resources.GetString("Label10.Error"))
        Me.Label10.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label10, CType(resources.GetObject("Label10.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label10, CType(resources.GetObject("Label10.IconPadding"), Integer))
        Me.Label10.Name = "Label10"
        Me.TipCodigoCliente.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.ErroresCalibracion.SetError(Me.Label9, resources.GetString("Label9.Error"))
        Me.Label9.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label9, CType(resources.GetObject("Label9.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label9, CType(resources.GetObject("Label9.IconPadding"), Integer))
        Me.Label9.Name = "Label9"
        Me.TipCodigoCliente.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'txtVERSIONOMA
        '
        Me.txtVERSIONOMA.AccessibleDescription = Nothing
        Me.txtVERSIONOMA.AccessibleName = Nothing
        resources.ApplyResources(Me.txtVERSIONOMA, "txtVERSIONOMA")
        Me.txtVERSIONOMA.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtVERSIONOMA, resources.GetString("txtVERSIONOMA.Error"))
        Me.txtVERSIONOMA.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.txtVERSIONOMA, CType(resources.GetObject("txtVERSIONOMA.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtVERSIONOMA, CType(resources.GetObject("txtVERSIONOMA.IconPadding"), Integer))
        Me.txtVERSIONOMA.Name = "txtVERSIONOMA"
        Me.txtVERSIONOMA.Tag = "VERSION_OMA"
        Me.TipCodigoCliente.SetToolTip(Me.txtVERSIONOMA, resources.GetString("txtVERSIONOMA.ToolTip"))
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.ErroresCalibracion.SetError(Me.Label8, resources.GetString("Label8.Error"))
        Me.Label8.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label8, CType(resources.GetObject("Label8.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label8, CType(resources.GetObject("Label8.IconPadding"), Integer))
        Me.Label8.Name = "Label8"
        Me.TipCodigoCliente.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'cmbFinalCampoRespuesta
        '
        Me.cmbFinalCampoRespuesta.AccessibleDescription = Nothing
        Me.cmbFinalCampoRespuesta.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbFinalCampoRespuesta, "cmbFinalCampoRespuesta")
        Me.cmbFinalCampoRespuesta.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cmbFinalCampoRespuesta, resources.GetString("cmbFinalCampoRespuesta.Error"))
        Me.cmbFinalCampoRespuesta.Font = Nothing
        Me.cmbFinalCampoRespuesta.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbFinalCampoRespuesta, CType(resources.GetObject("cmbFinalCampoRespuesta.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbFinalCampoRespuesta, CType(resources.GetObject("cmbFinalCampoRespuesta.IconPadding"), Integer))
        Me.cmbFinalCampoRespuesta.Items.AddRange(New Object() {resources.GetString("cmbFinalCampoRespuesta.Items"), resources.GetString("cmbFinalCampoRespuesta.Items1"), resources.GetString("cmbFinalCampoRespuesta.Items2"), resources.GetString("cmbFinalCampoRespuesta.Items3")})
        Me.cmbFinalCampoRespuesta.Name = "cmbFinalCampoRespuesta"
        Me.cmbFinalCampoRespuesta.Tag = "FINAL_CAMPO_RESPUESTA"
        Me.TipCodigoCliente.SetToolTip(Me.cmbFinalCampoRespuesta, resources.GetString("cmbFinalCampoRespuesta.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.ErroresCalibracion.SetError(Me.Label7, resources.GetString("Label7.Error"))
        Me.Label7.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label7, CType(resources.GetObject("Label7.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label7, CType(resources.GetObject("Label7.IconPadding"), Integer))
        Me.Label7.Name = "Label7"
        Me.TipCodigoCliente.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'cmbTiposCodificacionPuntos
        '
        Me.cmbTiposCodificacionPuntos.AccessibleDescription = Nothing
        Me.cmbTiposCodificacionPuntos.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTiposCodificacionPuntos, "cmbTiposCodificacionPuntos")
        Me.cmbTiposCodificacionPuntos.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cmbTiposCodificacionPuntos, resources.GetString("cmbTiposCodificacionPuntos.Error"))
        Me.cmbTiposCodificacionPuntos.Font = Nothing
        Me.cmbTiposCodificacionPuntos.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbTiposCodificacionPuntos, CType(resources.GetObject("cmbTiposCodificacionPuntos.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbTiposCodificacionPuntos, CType(resources.GetObject("cmbTiposCodificacionPuntos.IconPadding"), Integer))
        Me.cmbTiposCodificacionPuntos.Items.AddRange(New Object() {resources.GetString("cmbTiposCodificacionPuntos.Items"), resources.GetString("cmbTiposCodificacionPuntos.Items1"), resources.GetString("cmbTiposCodificacionPuntos.Items2")})
        Me.cmbTiposCodificacionPuntos.Name = "cmbTiposCodificacionPuntos"
        Me.cmbTiposCodificacionPuntos.Tag = "TIPO_CODIFICACION_PUNTOS"
        Me.TipCodigoCliente.SetToolTip(Me.cmbTiposCodificacionPuntos, resources.GetString("cmbTiposCodificacionPuntos.ToolTip"))
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.ErroresCalibracion.SetError(Me.Label6, resources.GetString("Label6.Error"))
        Me.Label6.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label6, CType(resources.GetObject("Label6.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label6, CType(resources.GetObject("Label6.IconPadding"), Integer))
        Me.Label6.Name = "Label6"
        Me.TipCodigoCliente.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'cmbTagFinalDatos
        '
        Me.cmbTagFinalDatos.AccessibleDescription = Nothing
        Me.cmbTagFinalDatos.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTagFinalDatos, "cmbTagFinalDatos")
        Me.cmbTagFinalDatos.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cmbTagFinalDatos, resources.GetString("cmbTagFinalDatos.Error"))
        Me.cmbTagFinalDatos.Font = Nothing
        Me.cmbTagFinalDatos.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbTagFinalDatos, CType(resources.GetObject("cmbTagFinalDatos.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbTagFinalDatos, CType(resources.GetObject("cmbTagFinalDatos.IconPadding"), Integer))
        Me.cmbTagFinalDatos.Items.AddRange(New Object() {resources.GetString("cmbTagFinalDatos.Items")})
        Me.cmbTagFinalDatos.Name = "cmbTagFinalDatos"
        Me.cmbTagFinalDatos.Tag = "TAG_FINAL_DATOS"
        Me.TipCodigoCliente.SetToolTip(Me.cmbTagFinalDatos, resources.GetString("cmbTagFinalDatos.ToolTip"))
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.ErroresCalibracion.SetError(Me.Label5, resources.GetString("Label5.Error"))
        Me.Label5.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label5, CType(resources.GetObject("Label5.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label5, CType(resources.GetObject("Label5.IconPadding"), Integer))
        Me.Label5.Name = "Label5"
        Me.TipCodigoCliente.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'txtMODELO
        '
        Me.txtMODELO.AccessibleDescription = Nothing
        Me.txtMODELO.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMODELO, "txtMODELO")
        Me.txtMODELO.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.txtMODELO, resources.GetString("txtMODELO.Error"))
        Me.txtMODELO.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.txtMODELO, CType(resources.GetObject("txtMODELO.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.txtMODELO, CType(resources.GetObject("txtMODELO.IconPadding"), Integer))
        Me.txtMODELO.Name = "txtMODELO"
        Me.txtMODELO.Tag = "MODELO_TRAZADOR"
        Me.TipCodigoCliente.SetToolTip(Me.txtMODELO, resources.GetString("txtMODELO.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.ErroresCalibracion.SetError(Me.Label4, resources.GetString("Label4.Error"))
        Me.Label4.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label4, CType(resources.GetObject("Label4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label4, CType(resources.GetObject("Label4.IconPadding"), Integer))
        Me.Label4.Name = "Label4"
        Me.TipCodigoCliente.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'btnCancelarOpcionesProtocolo
        '
        Me.btnCancelarOpcionesProtocolo.AccessibleDescription = Nothing
        Me.btnCancelarOpcionesProtocolo.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCancelarOpcionesProtocolo, "btnCancelarOpcionesProtocolo")
        Me.btnCancelarOpcionesProtocolo.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnCancelarOpcionesProtocolo, resources.GetString("btnCancelarOpcionesProtocolo.Error"))
        Me.btnCancelarOpcionesProtocolo.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnCancelarOpcionesProtocolo, CType(resources.GetObject("btnCancelarOpcionesProtocolo.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnCancelarOpcionesProtocolo, CType(resources.GetObject("btnCancelarOpcionesProtocolo.IconPadding"), Integer))
        Me.btnCancelarOpcionesProtocolo.Name = "btnCancelarOpcionesProtocolo"
        Me.TipCodigoCliente.SetToolTip(Me.btnCancelarOpcionesProtocolo, resources.GetString("btnCancelarOpcionesProtocolo.ToolTip"))
        Me.btnCancelarOpcionesProtocolo.UseVisualStyleBackColor = True
        '
        'btnGuardarOpcionesProtocolo
        '
        Me.btnGuardarOpcionesProtocolo.AccessibleDescription = Nothing
        Me.btnGuardarOpcionesProtocolo.AccessibleName = Nothing
        resources.ApplyResources(Me.btnGuardarOpcionesProtocolo, "btnGuardarOpcionesProtocolo")
        Me.btnGuardarOpcionesProtocolo.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.btnGuardarOpcionesProtocolo, resources.GetString("btnGuardarOpcionesProtocolo.Error"))
        Me.btnGuardarOpcionesProtocolo.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.btnGuardarOpcionesProtocolo, CType(resources.GetObject("btnGuardarOpcionesProtocolo.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.btnGuardarOpcionesProtocolo, CType(resources.GetObject("btnGuardarOpcionesProtocolo.IconPadding"), Integer))
        Me.btnGuardarOpcionesProtocolo.Name = "btnGuardarOpcionesProtocolo"
        Me.TipCodigoCliente.SetToolTip(Me.btnGuardarOpcionesProtocolo, resources.GetString("btnGuardarOpcionesProtocolo.ToolTip"))
        Me.btnGuardarOpcionesProtocolo.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.ErroresCalibracion.SetError(Me.Label3, resources.GetString("Label3.Error"))
        Me.Label3.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.Label3, CType(resources.GetObject("Label3.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.Label3, CType(resources.GetObject("Label3.IconPadding"), Integer))
        Me.Label3.Name = "Label3"
        Me.TipCodigoCliente.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'cmbTerminacion
        '
        Me.cmbTerminacion.AccessibleDescription = Nothing
        Me.cmbTerminacion.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbTerminacion, "cmbTerminacion")
        Me.cmbTerminacion.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cmbTerminacion, resources.GetString("cmbTerminacion.Error"))
        Me.cmbTerminacion.Font = Nothing
        Me.cmbTerminacion.FormattingEnabled = True
        Me.ErroresCalibracion.SetIconAlignment(Me.cmbTerminacion, CType(resources.GetObject("cmbTerminacion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cmbTerminacion, CType(resources.GetObject("cmbTerminacion.IconPadding"), Integer))
        Me.cmbTerminacion.Items.AddRange(New Object() {resources.GetString("cmbTerminacion.Items"), resources.GetString("cmbTerminacion.Items1"), resources.GetString("cmbTerminacion.Items2"), resources.GetString("cmbTerminacion.Items3"), resources.GetString("cmbTerminacion.Items4"), resources.GetString("cmbTerminacion.Items5"), resources.GetString("cmbTerminacion.Items6"), resources.GetString("cmbTerminacion.Items7"), resources.GetString("cmbTerminacion.Items8"), resources.GetString("cmbTerminacion.Items9"), resources.GetString("cmbTerminacion.Items10"), resources.GetString("cmbTerminacion.Items11"), resources.GetString("cmbTerminacion.Items12"), resources.GetString("cmbTerminacion.Items13")})
        Me.cmbTerminacion.Name = "cmbTerminacion"
        Me.cmbTerminacion.Tag = "FINAL_CAMPO"
        Me.TipCodigoCliente.SetToolTip(Me.cmbTerminacion, resources.GetString("cmbTerminacion.ToolTip"))
        '
        'cbxCRC
        '
        Me.cbxCRC.AccessibleDescription = Nothing
        Me.cbxCRC.AccessibleName = Nothing
        resources.ApplyResources(Me.cbxCRC, "cbxCRC")
        Me.cbxCRC.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.cbxCRC, resources.GetString("cbxCRC.Error"))
        Me.cbxCRC.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.cbxCRC, CType(resources.GetObject("cbxCRC.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.cbxCRC, CType(resources.GetObject("cbxCRC.IconPadding"), Integer))
        Me.cbxCRC.Name = "cbxCRC"
        Me.cbxCRC.Tag = "ENVIAR_CRC"
        Me.TipCodigoCliente.SetToolTip(Me.cbxCRC, resources.GetString("cbxCRC.ToolTip"))
        Me.cbxCRC.UseVisualStyleBackColor = True
        '
        'mnuMain
        '
        Me.mnuMain.AccessibleDescription = Nothing
        Me.mnuMain.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuMain, "mnuMain")
        Me.mnuMain.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.mnuMain, resources.GetString("mnuMain.Error"))
        Me.mnuMain.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.mnuMain, CType(resources.GetObject("mnuMain.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.mnuMain, CType(resources.GetObject("mnuMain.IconPadding"), Integer))
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFicheros})
        Me.mnuMain.Name = "mnuMain"
        Me.TipCodigoCliente.SetToolTip(Me.mnuMain, resources.GetString("mnuMain.ToolTip"))
        '
        'mnuFicheros
        '
        Me.mnuFicheros.AccessibleDescription = Nothing
        Me.mnuFicheros.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuFicheros, "mnuFicheros")
        Me.mnuFicheros.BackgroundImage = Nothing
        Me.mnuFicheros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIdioma, Me.ToolStripSeparator1, Me.mnuAcercaDe, Me.ToolStripSeparator2, Me.mnuSalir})
        Me.mnuFicheros.Name = "mnuFicheros"
        Me.mnuFicheros.ShortcutKeyDisplayString = Nothing
        '
        'mnuIdioma
        '
        Me.mnuIdioma.AccessibleDescription = Nothing
        Me.mnuIdioma.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuIdioma, "mnuIdioma")
        Me.mnuIdioma.BackgroundImage = Nothing
        Me.mnuIdioma.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIngles, Me.mnuEspanol, Me.mnuFrances, Me.mnuPortuguese, Me.mnuRuso, Me.mnuAleman})
        Me.mnuIdioma.Name = "mnuIdioma"
        Me.mnuIdioma.ShortcutKeyDisplayString = Nothing
        '
        'mnuIngles
        '
        Me.mnuIngles.AccessibleDescription = Nothing
        Me.mnuIngles.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuIngles, "mnuIngles")
        Me.mnuIngles.BackgroundImage = Nothing
        Me.mnuIngles.Name = "mnuIngles"
        Me.mnuIngles.ShortcutKeyDisplayString = Nothing
        '
        'mnuEspanol
        '
        Me.mnuEspanol.AccessibleDescription = Nothing
        Me.mnuEspanol.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuEspanol, "mnuEspanol")
        Me.mnuEspanol.BackgroundImage = Nothing
        Me.mnuEspanol.Name = "mnuEspanol"
        Me.mnuEspanol.ShortcutKeyDisplayString = Nothing
        '
        'mnuFrances
        '
        Me.mnuFrances.AccessibleDescription = Nothing
        Me.mnuFrances.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuFrances, "mnuFrances")
        Me.mnuFrances.BackgroundImage = Nothing
        Me.mnuFrances.Name = "mnuFrances"
        Me.mnuFrances.ShortcutKeyDisplayString = Nothing
        '
        'mnuPortuguese
        '
        Me.mnuPortuguese.AccessibleDescription = Nothing
        Me.mnuPortuguese.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuPortuguese, "mnuPortuguese")
        Me.mnuPortuguese.BackgroundImage = Nothing
        Me.mnuPortuguese.Name = "mnuPortuguese"
        Me.mnuPortuguese.ShortcutKeyDisplayString = Nothing
        '
        'mnuRuso
        '
        Me.mnuRuso.AccessibleDescription = Nothing
        Me.mnuRuso.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuRuso, "mnuRuso")
        Me.mnuRuso.BackgroundImage = Nothing
        Me.mnuRuso.Name = "mnuRuso"
        Me.mnuRuso.ShortcutKeyDisplayString = Nothing
        '
        'mnuAleman
        '
        Me.mnuAleman.AccessibleDescription = Nothing
        Me.mnuAleman.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuAleman, "mnuAleman")
        Me.mnuAleman.BackgroundImage = Nothing
        Me.mnuAleman.Name = "mnuAleman"
        Me.mnuAleman.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AccessibleDescription = Nothing
        Me.ToolStripSeparator1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'mnuAcercaDe
        '
        Me.mnuAcercaDe.AccessibleDescription = Nothing
        Me.mnuAcercaDe.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuAcercaDe, "mnuAcercaDe")
        Me.mnuAcercaDe.BackgroundImage = Nothing
        Me.mnuAcercaDe.Name = "mnuAcercaDe"
        Me.mnuAcercaDe.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AccessibleDescription = Nothing
        Me.ToolStripSeparator2.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'mnuSalir
        '
        Me.mnuSalir.AccessibleDescription = Nothing
        Me.mnuSalir.AccessibleName = Nothing
        resources.ApplyResources(Me.mnuSalir, "mnuSalir")
        Me.mnuSalir.BackgroundImage = Nothing
        Me.mnuSalir.Name = "mnuSalir"
        Me.mnuSalir.ShortcutKeyDisplayString = Nothing
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AccessibleDescription = Nothing
        Me.StatusStrip1.AccessibleName = Nothing
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.BackgroundImage = Nothing
        Me.ErroresCalibracion.SetError(Me.StatusStrip1, resources.GetString("StatusStrip1.Error"))
        Me.StatusStrip1.Font = Nothing
        Me.ErroresCalibracion.SetIconAlignment(Me.StatusStrip1, CType(resources.GetObject("StatusStrip1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErroresCalibracion.SetIconPadding(Me.StatusStrip1, CType(resources.GetObject("StatusStrip1.IconPadding"), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.TipCodigoCliente.SetToolTip(Me.StatusStrip1, resources.GetString("StatusStrip1.ToolTip"))
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AccessibleDescription = Nothing
        Me.ToolStripStatusLabel1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.BackgroundImage = Nothing
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AccessibleDescription = Nothing
        Me.ToolStripStatusLabel2.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        Me.ToolStripStatusLabel2.BackgroundImage = Nothing
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'ErroresCalibracion
        '
        Me.ErroresCalibracion.ContainerControl = Me
        resources.ApplyResources(Me.ErroresCalibracion, "ErroresCalibracion")
        '
        'FolderBrowserDialog1
        '
        resources.ApplyResources(Me.FolderBrowserDialog1, "FolderBrowserDialog1")
        '
        'FolderBrowserDialog2
        '
        resources.ApplyResources(Me.FolderBrowserDialog2, "FolderBrowserDialog2")
        '
        'frmMain
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.TipCodigoCliente.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.mncMain.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tbpLecturas.ResumeLayout(False)
        Me.tbpLecturas.PerformLayout()
        Me.tbpConfiguracion.ResumeLayout(False)
        Me.tbpConfiguracion.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudFrecuencia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        CType(Me.updDiasBorrar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpCalibracion.ResumeLayout(False)
        Me.grpReferencias.ResumeLayout(False)
        Me.grpReferencias.PerformLayout()
        Me.grpAutenticacion.ResumeLayout(False)
        Me.grpAutenticacion.PerformLayout()
        Me.tbpBBDD.ResumeLayout(False)
        Me.tbpGuardaFicheros.ResumeLayout(False)
        Me.tbpGuardaFicheros.PerformLayout()
        Me.tbpOpcionesProtocolo.ResumeLayout(False)
        Me.tbpOpcionesProtocolo.PerformLayout()
        Me.grpEscribirPuerto.ResumeLayout(False)
        Me.grpEscribirPuerto.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.ErroresCalibracion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
