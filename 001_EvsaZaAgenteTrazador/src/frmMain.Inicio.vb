' Builds and drives the main tracer-agent window. InicializacionPantalla fills the serial,
' tracer-model and language lists from the ports found, the app settings and the loaded values.
' InicioServicioAgente opens the database, reads the stored configuration, applies its culture,
' opens the serial port and the host, and shows the connection details. InicioConfiguracion and
' InicioCalibracion copy those shared values back into the settings and web-service controls. The
' start button sends each protocol's opening sequence, clears the shared read-state fields and
' arms Timer2 as a five-second watchdog.
Imports System.Globalization
Imports System.Threading
Imports System.IO.Ports
Imports EvsaZa.ClassLibraryAlroza
Imports EvsaZa.wsClient
Imports System.Reflection
Imports System.IO
Imports System.Net.Mail
Imports System.Text
Imports System.ServiceModel
Imports System.Web.HttpUtility
Imports System.Data.SQLite
Imports System.Configuration
Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Fills every selection control from the current configuration fields, so those fields must be
    ''' loaded before this runs; it ends by reading the saved file data through
    ''' LeerDatosGuardarFichero.
    ''' </summary>
    Private Sub InicializacionPantalla()

        ' Only ports present on this machine are listed, sorted by name; if NombrePuerto is not
        ' among them, setting SelectedItem below leaves the list with no selection.
        Dim PuertosCOM As String() = SerialPort.GetPortNames()
        Dim PuertoCOM As String
        cbxPuente.Visible = False

        Array.Sort(PuertosCOM)
        For Each PuertoCOM In PuertosCOM
            cmbPuertoSerie.Items.Add(PuertoCOM)
        Next


        cmbPuertoSerie.SelectedItem = (NombrePuerto)

        cmbVelocidad.SelectedItem = (Velocidad.ToString).Trim

        cmbDatabits.SelectedItem = (BitsDeDatos.ToString).Trim


        cmbParidad.Items.Add(Parity.None)
        cmbParidad.Items.Add(Parity.Odd)
        cmbParidad.Items.Add(Parity.Even)
        cmbParidad.Items.Add(Parity.Mark)
        cmbParidad.Items.Add(Parity.Space)
        cmbParidad.SelectedItem = (Paridad)


        Dim dtDesplegable As DataTable

        dtDesplegable = UtilidadesTrazador.SetDataTableParaDesplegable()

        ' Stop-bit rows pair the enum number, as text, with a numeric value. OnePointFive is enum
        ' value 3, so its row carries "3" and 3 / 2 = 1.5; the other rows carry the same number
        ' twice.
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, CDbl(StopBits.None).ToString.Trim, 0)
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, CDbl(StopBits.One).ToString.Trim, CDbl(StopBits.One))
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, CDbl(StopBits.OnePointFive).ToString.Trim, CDbl(StopBits.OnePointFive) / 2)
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, CDbl(StopBits.Two).ToString.Trim, CDbl(StopBits.Two))

        UtilidadesTrazador.SetDesplegable(cmbStopbits, dtDesplegable)
        ' Val turns the stored stop-bit text into a number so it can match one of the numeric
        ' values in the table.
        cmbStopbits.SelectedValue = Val(BitsDeStop)

        ' The Trazador app setting is a semicolon-separated list of tracer models; an empty entry
        ' would become an extra item in the list.
        Dim PartesTraza As Array = System.Configuration.ConfigurationManager.AppSettings("Trazador").Split(";")
        Try
            ' When the marker file PruebaGT-3000.txt sits in the agent folder, "Hoya GT-3000" is
            ' added to the model list unless it is already there; any error is logged and the list
            ' built so far is kept.
            If File.Exists(UtilidadesTrazador.FolderAgenteTrazador() & "\PruebaGT-3000.txt") Then


                Dim Esta As Boolean = False
                For Each Modelo As Object In PartesTraza
                    ' This comparison is exact, so an entry in another case or with spaces does
                    ' not count as present and the model is added a second time.
                    If Modelo = "Hoya GT-3000" Then
                        Esta = True
                        Exit For
                    End If
                Next

                If Not Esta Then

                    Dim NuevaListaparser As String
                    NuevaListaparser = System.Configuration.ConfigurationManager.AppSettings("Trazador")
                    NuevaListaparser = NuevaListaparser & ";Hoya GT-3000"
                    PartesTraza = NuevaListaparser.Split(";")
                End If


            End If


        Catch exPF As Exception
            LogAgenteTrazador.EscribirEventLog(exPF.Message, "Modificar lista trazadores (añadir HOYA)")
        End Try


        ' The list is sorted before the rows are built, so a model added from the marker file
        ' lands in alphabetical order rather than at the end.
        Array.Sort(PartesTraza)

        dtDesplegable = UtilidadesTrazador.SetDataTableParaDesplegable()

        ' Each model name is trimmed and upper-cased before matching, then paired with its
        ' protocol name; InicioConfiguracion later finds a model through the Texto column and
        ' passes SelectedValue to CambioProtocolo. Any name not listed, such as "OMA Generico",
        ' falls to OMAStd, the same protocol used for Hoya GT-3000.
        For Each PartAux As String In PartesTraza
            Select Case PartAux.Trim.ToUpper
                Case "NIDEK", "NIDEK_910_STD"
                    UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "NIDEKStd", PartAux.Trim)
                Case "NIDEK", "NIDEK_900_STD"
                    UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "NIDEKStd_900", PartAux.Trim)
                Case "NIDEK_STD_BASICO"
                    UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "NIDEKSTDBasico", PartAux.Trim)
                Case "NIDEK_NAVIS"
                    UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "NIDEK_NAVIS", PartAux.Trim)
                Case "HOYA GT-3000"
                    UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "OMAStd", PartAux.Trim)
                Case "HOYA PROTOCOL"
                    UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "ProtocoloHOYA", PartAux.Trim)
                Case "FD80 TAKUBO"
                    UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "FD80 TAKUBO", PartAux.Trim)
                Case Else
                    UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "OMAStd", PartAux.Trim)
            End Select
        Next

        UtilidadesTrazador.SetDesplegable(cmbTrazador, dtDesplegable)
        ' The first model is selected here, but CambioProtocolo receives the stored Protocolo, so
        ' the protocol settings follow the saved value rather than this selection.
        cmbTrazador.SelectedIndex = 0

        CambioProtocolo(Protocolo)

        updDiasBorrar.Value = DiasBorrar


        'ahora idiomas.
        dtDesplegable = UtilidadesTrazador.SetDataTableParaDesplegable()


        ' Each language row pairs a culture name with its resource-string label, so selecting by
        ' IdiomaDefecto only works when that field holds one of these six culture names.
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "en-GB", My.Resources.Strings.ingles)
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "es-ES", My.Resources.Strings.espanol)
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "fr-FR", My.Resources.Strings.frances)
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "pt-PT", My.Resources.Strings.portugues)
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "ru-RU", My.Resources.Strings.ruso)
        UtilidadesTrazador.NuevaFilaParaDesplegable(dtDesplegable, "de-DE", My.Resources.Strings.aleman)
        UtilidadesTrazador.SetDesplegable(cmbIdioma, dtDesplegable)
        cmbIdioma.SelectedValue = (IdiomaDefecto)


        dtDesplegable = Nothing


        txtCodigoClienteWS.Text = ""
        TipCodigoCliente.SetToolTip(txtCodigoClienteWS, My.Resources.Strings.tooltip_codigo_cliente)
        TipCodigoCliente.ToolTipTitle = My.Resources.Strings.tooltip_titulo_atencion


        txtPasswordWS.Text = ""

        txtPersonaContactoWS.Text = ""

        txtTelefonoWS.Text = ""


        ' The database tab is taken out of the tab control at start-up.
        Me.TabControl1.TabPages.Remove(Me.tbpBBDD)

        ' True enables the configuration buttons and language menus and hides the host-status
        ' label; InicioServicioAgente calls this with False when the database cannot be opened.
        EstadoControles(True)
        Me.ActiveControl = btnBorrar

        ' The tray icon reuses the form icon and context menu; InicioServicioAgente swaps in the
        ' disabled icon when the database or the host fails.
        With NotifyIcon1
            .Icon = Icon
            .ContextMenuStrip = mncMain

            .Text = System.Windows.Forms.Application.ProductName
            .Visible = True
        End With

        LeerDatosGuardarFichero()

    End Sub

    ''' <summary>
    ''' Toggles the controls that need a working agent, and shows the host-status label only when
    ''' they are disabled.
    ''' </summary>
    Private Sub EstadoControles(ByVal valor As Boolean)
        Me.mnuIdioma.Enabled = valor
        Me.mncIdioma.Enabled = valor
        Me.lblEstadoHost.Visible = Not valor
        lblServicio.Visible = valor
        lblIP.Visible = valor
        lblPuerto.Visible = valor
        lblNumeroLecturas.Visible = valor
        ' The configured database name is added to whatever the label already holds, so each call
        ' adds it once more.
        lblDB.Text = lblDB.Text & " " & ConfigurationManager.AppSettings("NombreBD")

        btnGuardarConfiguracion.Enabled = valor
        btnCerrarYBorrar.Enabled = valor
        btnGuardarCalibracion.Enabled = valor
        btnEnvioCalibracion.Enabled = valor

    End Sub

    ''' <summary>
    ''' Start-up sequence: database, stored configuration, culture, list columns, tracer agent,
    ''' serial port, host, then the labels. Each later step depends on the fields filled by
    ''' SetConfiguracion.
    ''' </summary>
    Private Sub InicioServicioAgente()

        Try
            Try
                ' If the database cannot be opened, the agent is shown as inactive with the
                ' disabled icon and the method returns without rethrowing, so no port or host is
                ' opened.
                UtilidadesTrazador.BBDD = UtilidadesTrazador.IniciarBaseDeDatos()
            Catch ex As Exception
                UtilidadesTrazador.ControlesAgente(mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper, False, False)
                EstadoControles(False)
                NotifyIcon1.Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("EvsaZa.AgenteTrazador.alroza9_disabled.ico"))
                Exit Sub
            End Try

            Dim PuertoActivar As String
            Dim PuertoActivarCopia As String
            Dim AbrirPuerto As String
            Dim ModoAgente As String

            ' These defaults are what the port code below acts on unless SetConfiguracion changes
            ' them: "X" opens the port and "N" is the agent mode.
            PuertoActivar = ""
            PuertoActivarCopia = ""
            AbrirPuerto = "X"
            ModoAgente = "N"

            UtilidadesTrazador.SetConfiguracion(UtilidadesTrazador.BBDD _
                                                , IdiomaDefecto _
                                                , NombrePuerto _
                                                , Trazador _
                                                , descripcion _
                                                , activardescripcion _
                                                , Protocolo _
                                                , Velocidad _
                                                , Paridad _
                                                , BitsDeDatos _
                                                , BitsDeStop _
                                                , DiasBorrar _
                                                , UsuarioWS _
                                                , PasswordWS _
                                                , ClienteWS _
                                                , TelefonoWS _
                                                , Dif_Perimetro _
                                                , Ruta_Importacion _
                                                , Activar_Importacion _
                                                , Periodo_Importacion _
                                                , Fichero_Importacion _
                                                , Dif_Radio _
                                                , Dif_Espejo _
                                                , PuertoActivar _
                                                , PuertoActivarCopia _
                                                , AbrirPuerto _
                                                , ModoAgente _
                                                )

            ' The culture is applied to the form, the thread and the resource strings before the
            ' list columns are added, so the column headers come out in the configured language.
            CambioIdiomaForm(ResourceManager, IdiomaDefecto)
            'Cambio en el mainmenu.
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(IdiomaDefecto)

            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(IdiomaDefecto)
            My.Resources.Strings.Culture = New CultureInfo(IdiomaDefecto)
            RefrescoDesplegableIdiomas(IdiomaDefecto)

            With lvwRegistros.Columns
                .Add(My.Resources.Strings.hora, 70, HorizontalAlignment.Center)
                ' The data column takes 99% of the width left after the 70 pixel time column. For
                ' example, a 500 pixel list gives (500 - 70) * 99 \ 100 = 425.
                .Add(My.Resources.Strings.datos, ((lvwRegistros.Width - lvwRegistros.Columns(0).Width) * 99) \ 100, HorizontalAlignment.Left)
            End With

            ' The agent object is created before the port opens because its MODELO decides whether
            ' the two extra port names are passed; for any model other than "OMA GENERICO" they
            ' are sent as empty strings.
            Agente_TRAZADOR = UtilidadesTrazador.IniciarAgenteTrazador(Trazador, ModoAgente)
            If AbrirPuerto = "X" Then
                UtilidadesTrazador.IniciarPuertoSerie(PuertoSerie, cmbPuertoSerie,
                         NombrePuerto,
                         Velocidad,
                         Paridad,
                         BitsDeDatos,
                         BitsDeStop,
                         Agente_TRAZADOR.MODELO,
                         IIf(Agente_TRAZADOR.MODELO = "OMA GENERICO", PuertoActivar, ""), IIf(Agente_TRAZADOR.MODELO = "OMA GENERICO", PuertoActivarCopia, ""))

                ' Button3 and btnCerrarPuerto are kept opposite, so only the action that fits the
                ' port state can be clicked.
                Button3.Enabled = False
                btnCerrarPuerto.Enabled = True
            Else
                Button3.Enabled = True
                btnCerrarPuerto.Enabled = False
                UtilidadesTrazador.AvisoPuerto("EstadoMenu", My.Resources.Strings.puerto_cerrado.ToUpper, True, True)
            End If

            ' A host failure is not fatal: the host is closed, the icon turns to the disabled one,
            ' and start-up continues with the serial side working.
            Try
                UtilidadesTrazador.AbrirHost(mncEstado.Text.Trim, _
                                          My.Resources.Strings.agente_activo.ToUpper, _
                                          NombrePC, _
                                          IP, _
                                          NumeroPuerto)
            Catch ex As Exception
                'conexion HOST.
                UtilidadesTrazador.CerrarHost(mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper)
                NotifyIcon1.Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("EvsaZa.AgenteTrazador.alroza9_disabled.ico"))
            End Try

            Try
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Me.lblServicio.Text = Me.lblServicio.Text & " " & NombrePC
            ' The IP label is filled from obtenerIP after the host has been opened with the
            ' earlier IP value.
            IP = obtenerIP()
            Me.lblIP.Text = Me.lblIP.Text & " " & IP
            Me.lblPuerto.Text = Me.lblPuerto.Text & " " & NumeroPuerto

            Me.lblDB.Text = Me.lblDB.Text & " " & ConfigurationManager.AppSettings("NombreBD")

            ActualizarNumeroLecturas()
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "INICIO SERVICIO AGENTE")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Shows the stored reading count with a plural ending: the {0} in the resource string becomes
    ''' "s" for any count but 1, so 0 and 2 get "s" and 1 gets nothing.
    ''' </summary>
    Private Sub ActualizarNumeroLecturas()
        Dim iNumLecturas As Integer = UtilidadesTrazador.BBDD.NumeroLecturas
        lblNumeroLecturas.Text = "- " & CStr(iNumLecturas) & " " & IIf(iNumLecturas <> 1, My.Resources.Strings.lecturas.Replace("{0}", "s"), My.Resources.Strings.lecturas.Replace("{0}", "")) & " -"

    End Sub

    ''' <summary>
    ''' Copies the configuration fields back into the settings controls; an error is logged under
    ''' this caption and rethrown.
    ''' </summary>
    Private Sub InicioConfiguracion()

        'Declaracion de variables
        Dim counter As Integer


        Try
            cmbPuertoSerie.SelectedItem = NombrePuerto


            cmbVelocidad.SelectedItem = Velocidad.ToString.Trim
            cmbDatabits.SelectedItem = BitsDeDatos.ToString.Trim
            cmbParidad.SelectedItem = Paridad

            cmbStopbits.SelectedValue = CDbl(BitsDeStop)
            ' Tracer models are matched on the Texto column, ignoring case and surrounding spaces;
            ' if none matches, the selection stays where it was and CambioProtocolo uses that
            ' row's protocol.
            For counter = 0 To cmbTrazador.Items.Count - 1
                If cmbTrazador.Items(counter)("Texto").ToString.Trim.ToUpper = Trazador.Trim.ToUpper Then
                    cmbTrazador.SelectedIndex = counter
                    Exit For
                End If
            Next
            CambioProtocolo(cmbTrazador.SelectedValue.ToString.Trim)

            updDiasBorrar.Value = CDec(DiasBorrar)
            cmbIdioma.SelectedValue = IdiomaDefecto
            tbDescripcionTrz.Text = "" & descripcion

            ' Only the exact values "YES" and "NO" change the checkbox; any other value leaves it
            ' as it was.
            If activardescripcion = "YES" Then

                chkDescripcion.Checked = True

            ElseIf activardescripcion = "NO" Then

                chkDescripcion.Checked = False

            End If

            ' Periodo_Importacion is in seconds and the timer works in milliseconds, so 30 gives
            ' 30000.
            Timer1.Interval = (CDbl(Periodo_Importacion) * 1000)

            ' Both "Y" and "S" turn the import timer on; any other value leaves Timer1 in its
            ' current state.
            If Activar_Importacion = "Y" Or Activar_Importacion = "S" Then
                cbxTimerImportacion.CheckState = CheckState.Checked
                Timer1.Enabled = True
            End If
            Me.txtRutaImportacion.Text = Ruta_Importacion.Trim
            Me.txtRutaImportacion.Enabled = False
            Me.nudFrecuencia.Value = CDec(Periodo_Importacion)

            ' The extra protocol options are loaded only for the generic OMA model, the same model
            ' that gets the extra port names when the port opens.
            If Trazador.Trim.ToUpper = "OMA GENERICO" Then
                cargaOpcionesProtocolo()
            End If


        Catch ex As Exception
            Call LogAgenteTrazador.EscribirEventLog(ex.ToString, "INICIO CONFIGURACIÓN")
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Fills the calibration tab from the web-service fields; ClienteWS is shown in the
    ''' contact-person box. An error is logged under this caption and rethrown.
    ''' </summary>
    Private Sub InicioCalibracion()

        Try

            txtCodigoClienteWS.Text = UsuarioWS
            txtPasswordWS.Text = PasswordWS
            txtPersonaContactoWS.Text = ClienteWS
            txtTelefonoWS.Text = TelefonoWS

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "INICIO CALIBRACIÓN")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Starts a reading by sending the opening sequence of the active protocol, shows what was sent
    ''' through Respuesta, clears the read-state fields and arms Timer2.
    ''' </summary>
    Private Sub btnEmpezarComunicacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmpezarComunicacion.Click


        Dim inicial As String

        ' The read structures are reset before anything is sent, so a reply arriving at once is
        ' not mixed with an earlier reading.
        ReinicioEstructurasParaLectura()

        If Protocolo = "NIDEK_NAVIS" Then

            ' NIDEK_NAVIS gets the ENQ control character with no line ending; the log shows it as
            ' "<ENQ>" because the raw character cannot be displayed.
            PuertoSerie.Write(Chr(5))
            ' BeginInvoke queues the echo on the UI thread and returns at once, so the log line is
            ' written after this handler has finished.
            Me.BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), New Object() {"<ENQ>"})

        ElseIf Protocolo = "FD80 TAKUBO" Then

            ' TAKUBO reopens the port and sends a fixed frame; the array has 18 elements but only
            ' the first 17 bytes are written.
            ReiniciaPuerto()
            Dim binByte(17) As Byte
            binByte(0) = CByte(2)
            binByte(1) = CByte(13)
            binByte(2) = CByte(48)
            binByte(3) = CByte(55)
            binByte(4) = CByte(48)
            binByte(5) = CByte(54)
            binByte(6) = CByte(48)
            binByte(7) = CByte(48)
            binByte(8) = CByte(48)
            binByte(9) = CByte(49)
            binByte(10) = CByte(48)
            binByte(11) = CByte(54)
            binByte(12) = CByte(13)
            binByte(13) = CByte(49)
            binByte(14) = CByte(48)
            binByte(15) = CByte(13)
            binByte(16) = CByte(3)

            'inicializo las variables para que lea un lote nuevo
            DatosCabecera = 0
            OtroOJO = False
            sOTrosDatos1 = ""
            sOTrosDatos2 = ""
            iNumBytesLeidos = 0
            TotalBytes = Nothing
            sCadenaEnMedio = ""
            sCadenaInicial = ""
            iCuentaComunicaciones = 0
            bNuevaTransmision = True

            'inicio timer para controlar el envio inicial porque el trazador no responde

            'Set initial interval to 5000 ms (5 seconds)
            Timer2.Interval = 5000

            'This ensures that the timer is stopped before [Re]starting it
            Timer2.Stop()

            Timer2.Enabled = True

            'Now start the timer
            Timer2.Start()

            byteTemporal = New Byte(0) {}

            'Indicamos que el time out sea a partir de ahora el estandar
            'variable para controlar que ejecutar en el timeout
            'la primera vez que salta es antes de enviar el 06.
            bTimeOutSTD = False

            PuertoSerie.Write(binByte, 0, 17)
            ' The same bytes are turned into ASCII text so the frame can be echoed in the response
            ' log.
            inicial = System.Text.Encoding.ASCII.GetString(binByte)
            Me.BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), New Object() {inicial})

        ElseIf Protocolo = "ProtocoloHOYA" Then
            ' The Hoya protocol opens with the text "65" followed by the port's NewLine string.
            PuertoSerie.WriteLine("65")
            Me.BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), New Object() {"65"})

        Else

            ' Every other protocol gets ENQ through WriteLine, so the port's NewLine string
            ' follows it.
            PuertoSerie.WriteLine(Chr(5))
            Me.BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), New Object() {"<ENQ>"})

        End If


        'inicializo las variables para que lea un lote nuevo
        DatosCabecera = 0
        OtroOJO = False
        sOTrosDatos1 = ""
        sOTrosDatos2 = ""
        iNumBytesLeidos = 0
        TotalBytes = Nothing
        sCadenaEnMedio = ""
        sCadenaInicial = ""
        iCuentaComunicaciones = 0
        bNuevaTransmision = True

        'inicio timer para controlar el envio inicial porque el trazador no responde

        'Set initial interval to 5000 ms (5 seconds)
        Timer2.Interval = 5000

        'This ensures that the timer is stopped before [Re]starting it
        Timer2.Stop()

        ' Stopping Timer2 before starting it makes a repeated click restart the five-second
        ' countdown instead of keeping the old one.
        Timer2.Enabled = True

        'Now start the timer
        Timer2.Start()

        ' A one-element buffer is set up for the receive side of the exchange.
        byteTemporal = New Byte(0) {}

        'Indicamos que el time out sea a partir de ahora el estandar
        'variable para controlar que ejecutar en el timeout
        'la primera vez que salta es antes de enviar el 06.
        bTimeOutSTD = False

        ' Only NIDEK_STD_BASICO keeps the five-second watchdog; for every other model the timer
        ' armed above is stopped again at once.
        If Agente_TRAZADOR.modelo <> "NIDEK_STD_BASICO" Then
            Timer2.Stop()
            Timer2.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Closes the shared serial port for callers outside this form.
    ''' </summary>
    Public Sub CierraPuerto()
        PuertoSerie.Close()
    End Sub

End Class
