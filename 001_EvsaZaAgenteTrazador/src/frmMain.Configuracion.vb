' Lets the user save and apply the tracer agent's settings from the main form. Saving restarts the
' host, stores the settings through SaveConfiguracionAgente_OK, copies the accepted values into
' the form's shared fields, rebuilds Agente_TRAZADOR, reopens the serial port and applies the
' chosen culture. If a save fails, the controls are first reset from those shared fields, so the
' fields and controls always end up matching. Other handlers test serial parameters on a throwaway
' port, switch tracer models (which may start a full save), save calibration credentials the same
' way, close the agent with a database-wipe request, and open reading details.
Imports System.ServiceModel
Imports EvsaZa.ClassLibraryIndonet
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Repositorio
Imports EvsaZa.AgenteTrazador.Clases
Imports System.Configuration
Imports System.Web

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Métodos"

#Region "AUXILIARES"

    ''' <summary>
    ''' The steps must run in order. Each later step reads values that an earlier step wrote into
    ''' the form fields. Any exception that reaches the outer Catch is logged and rethrown to the
    ''' caller.
    ''' </summary>
    Private Sub GuardarConfiguracion()
        Dim Descripcion As String
        Dim EstadoDTR As String
        Dim EstadoRTS As String
        Try

            'CERRAMOS HOST
            CerrarHost(mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper)
            'ABRIMOS HOST
            Try
                ' If the host fails to open, it is closed again and the tray icon changes to the
                ' disabled one. The exception is swallowed, so the settings are still saved and
                ' applied.
                AbrirHost(mncEstado.Text.Trim, My.Resources.Strings.agente_activo.ToUpper, NombrePC, IP, NumeroPuerto)
            Catch ex As Exception
                'EN CASO DE ERROR AL ABRIR EL HOST
                CerrarHost(mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper)
                ' The icon is read from an embedded manifest resource stream. The resource name is
                ' the default namespace followed by the file name.
                NotifyIcon1.Icon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("EvsaZa.AgenteTrazador.indonet9_disabled.ico"))
            End Try

            Descripcion = ""

            Try 'GUARDAMOS CONFIGURACIÓN PUERTO SERIA EN BASES DE DATOS

                'CONTROLAMOS DESCRIPCIÓN
                If chkDescripcion.Checked = True Then
                    Descripcion = "YES"
                Else
                    ' When the description box is unchecked, its text is also cleared, so the
                    ' saved description is empty and the "NO" flag is saved with it.
                    Descripcion = "NO"
                    tbDescripcionTrz.Text = ""
                End If

                'GUARDAMOS LOS DATOS
                If SaveConfiguracionAgente_OK(
                         BBDD,
                         cmbIdioma.SelectedValue.ToString.Trim,
                         cmbPuertoSerie.SelectedItem.ToString.Trim,
                         cmbTrazador.SelectedItem(1).ToString.Trim,
                         tbDescripcionTrz.Text,
                         Descripcion,
                         lblProtocolo.Tag.ToString.Trim,
                         cmbVelocidad.SelectedItem,
                         cmbParidad.SelectedItem,
                         cmbDatabits.SelectedItem,
                         cmbStopbits.SelectedValue,
                         updDiasBorrar.Value.ToString.Trim,
                         Ruta_Importacion,
                         Activar_Importacion,
                         Periodo_Importacion,
                         Fichero_Importacion,
                         tbDEFI.Text,
                         IIf(cbxActivarOMATCPIP.Checked = True, "S", "N"),
                         IIf(cbxPreferirCIRC3D.Checked = True, "S", "N")) Then

                    ' Each {0} in the resource text is replaced with two line breaks to make a
                    ' blank line inside the message.
                    MsgBox(My.Resources.Strings.configuracion_guardada_correctamente.Replace("{0}", vbNewLine & vbNewLine), MsgBoxStyle.Information, Me.Text.Trim)
                End If

            Catch ex As Exception
                ' If the save fails, the error is shown and every control is reset to the value
                ' last kept in the form fields. The copy-back below then writes those same values
                ' back unchanged.
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "GUARDAR CONFIGURACIÓN")
                MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)

                'CARGAMOS EL NOMBRE DEL PUERTO SERIE AL DESPLEGABLE
                cmbPuertoSerie.SelectedItem = NombrePuerto

                'RECUPERAMOS VELOCIDAD
                cmbVelocidad.SelectedItem = Velocidad.ToString.Trim

                'RECUPERAMOS BITS DE DATOS 
                cmbDatabits.SelectedItem = BitsDeDatos.ToString.Trim

                'RECUPERAMOS PARIDAD
                cmbParidad.SelectedItem = Paridad

                'RECUPERAMOS BITS DE STOP
                cmbStopbits.SelectedValue = Val(BitsDeStop)

                'BUSCAMOS MODELO DE TRAZADOR MANUALMENTE PORQUE YA NO ES LA PRIMERA FILA
                For i As Integer = 0 To cmbTrazador.Items.Count - 1
                    ' The trazador combo rows hold the model name in column 1 and the protocol as
                    ' the value. The model name is matched by hand here because the saved model is
                    ' no longer the first row. Setting SelectedIndex in code does not raise
                    ' SelectionChangeCommitted, so this does not start a new save.
                    If cmbTrazador.Items(i)(1).ToString.Trim = Trazador Then
                        cmbTrazador.SelectedIndex = i
                        Exit For
                    End If
                Next

                'BUSCAMOS PROTOCOLO
                CambioProtocolo(Protocolo)

                updDiasBorrar.Value = DiasBorrar

                cmbIdioma.SelectedValue = IdiomaDefecto

            End Try

            'LUEGO TRANSFERIMOS A LAS VARIABLES GLOBALES DEL FORMULARIO
            IdiomaDefecto = cmbIdioma.SelectedValue.ToString.Trim
            NombrePuerto = cmbPuertoSerie.SelectedItem.ToString.Trim
            Trazador = cmbTrazador.SelectedItem(1).ToString.Trim
            ' CambioProtocolo stores the protocol in lblProtocolo.Tag, and the next line reads
            ' Protocolo from that Tag. The two lines must stay in this order.
            CambioProtocolo(cmbTrazador.SelectedValue.ToString.Trim)
            Protocolo = lblProtocolo.Tag.Trim
            Velocidad = cmbVelocidad.SelectedItem
            Paridad = cmbParidad.SelectedItem
            BitsDeDatos = cmbDatabits.SelectedItem
            BitsDeStop = cmbStopbits.SelectedValue
            DiasBorrar = updDiasBorrar.Value.ToString.Trim

            '###################################################################

            'INICIAMOS AGENTE TRAZADOR
            Agente_TRAZADOR = Utilidades.UtilidadesTrazador.IniciarAgenteTrazador(Trazador, IIf(cbxPreferirCIRC3D.Checked = True, "S", "N"))
            '#############################################################
            'OPCIONES
            'VOY A PASAR LAS CARACTERISTICAS DEL FORMIULARO HACIA EL OBJETO (SI LO HUBIESE)
            If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then

                ' Only the OMA GENERICO model takes these extra options from the protocol-options
                ' tab. Other models keep the defaults that IniciarAgenteTrazador gave them.
                With Agente_TRAZADOR
                    .ENVIAR_CRC = IIf(cbxCRC.Checked, "S", "N")
                    .FINAL_CAMPO = cmbTerminacion.SelectedItem
                    .TIPO_CODIFICACION_PUNTOS = cmbTiposCodificacionPuntos.SelectedItem
                    .PROTOCOLO.FINAL_DATOS_TAG = cmbTagFinalDatos.SelectedItem
                    .FINAL_CAMPO_RESPUESTA = cmbFinalCampoRespuesta.SelectedItem
                    .VERSION_OMA = txtVERSIONOMA.Text
                    .NUM_PUNTOS_RADIOS = txtNumRadios.Text
                    .NUM_PUNTOS_ALTURAS = txtNumAlturas.Text
                    .ESCRIBIR_WRITE = IIf(rbWrite.Checked, "S", "N")
                    .DTR_STATE = cmbDTR.SelectedItem
                    .RTS_STATE = cmbRTS.SelectedItem
                    .DEF = "" & tbDEFI.Text
                End With
            End If

            'CERRAMOS PUERTO TRAZADOR
            PuertoSerie.Close()

            'ABRIMOS TRAZADOR SI ES OMA GENÉRICO
            If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then
                ' The DTR and RTS states are "ON" only for the OMA GENERICO model and empty for every
                ' other model.
                EstadoDTR = "ON"
            Else
                EstadoDTR = ""
            End If

            If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then
                EstadoRTS = "ON"
            Else
                EstadoRTS = ""
            End If

            'INICIAMOS PUERTO SERIE
            IniciarPuertoSerie(PuertoSerie, cmbPuertoSerie, NombrePuerto, Velocidad, Paridad, BitsDeDatos, BitsDeStop, Agente_TRAZADOR.MODELO, EstadoDTR, EstadoRTS)

            'CIERRA ABRE BOTON GUARDAR Y EMPEZAR COMUNICACION
            Button3.Enabled = False
            btnCerrarPuerto.Enabled = True

            'CARGAMOS IDIOMA
            CambioIdiomaForm(ResourceManager, IdiomaDefecto)
            ' IdiomaDefecto must be a valid culture name. If it is not, CultureInfo throws, and
            ' the outer Catch logs the error and rethrows it.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(IdiomaDefecto)
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(IdiomaDefecto)
            My.Resources.Strings.Culture = New System.Globalization.CultureInfo(IdiomaDefecto)

            'CARGAMOS LOS DATOS EN PANTALLA
            lblServicio.Text &= " " & NombrePC

            lblIP.Text &= " " & IP
            lblPuerto.Text &= " " & NumeroPuerto
            ' NombreBD is read from the appSettings section of the application configuration file.
            lblDB.Text &= " " & ConfigurationManager.AppSettings.Item("NombreBD")

            'PONER A CERO EL NUMERO DE LECTURAS DEL ULTIMO TRAZADOR EN MARCHA
            ActualizarNumeroLecturas()

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "GUARDAR CONFIGURACIÓN")
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Raised only when the user commits a choice in one of the five serial combos. The selected
    ''' values are tried on a temporary port before the agent's port name is changed. Only the port
    ''' name is copied here. The other values reach the agent's port through IniciarPuertoSerie when
    ''' GuardarConfiguracion runs.
    ''' </summary>
    Private Sub CombosParametrosPuertoSerie_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbStopbits.SelectionChangeCommitted, cmbParidad.SelectionChangeCommitted, cmbDatabits.SelectionChangeCommitted, cmbVelocidad.SelectionChangeCommitted, cmbPuertoSerie.SelectionChangeCommitted

        ' A default instance is created at first, so the Finally block can call IsOpen even if the
        ' constructor below throws on bad parameters.
        Dim TestPuertoSerie As New System.IO.Ports.SerialPort
        'CONTROLAMOS QUE PARÁMETROS SON CORRECTOS
        Try

            'PRIMERO CERRAMOS EL PUERTO SERIE
            PuertoSerie.Close()

            'DESPUÉS ABRIMOS UN TEST
            TestPuertoSerie = New System.IO.Ports.SerialPort(cmbPuertoSerie.SelectedItem.ToString.Trim, _
              cmbVelocidad.SelectedItem, _
              cmbParidad.SelectedItem, _
              cmbDatabits.SelectedItem, _
              cmbStopbits.SelectedValue)

            'AMPLIAMOS TAMAÑO DEL BUFFER
            TestPuertoSerie.ReadBufferSize = 51200
            ' Buffer sizes must be set before Open.
            TestPuertoSerie.WriteBufferSize = 51200

            'ABRIMOS EL PUERTO SERIE
            TestPuertoSerie.Open()

            'SI TODO ES CORRECTO ABRIMOS EL PUERTO SERIE DEL AGENTE
            PuertoSerie.PortName = TestPuertoSerie.PortName


        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)

        Finally
            If TestPuertoSerie.IsOpen Then
                TestPuertoSerie.Close()
            End If
            TestPuertoSerie = Nothing

            ' The agent's port is reopened whether or not the test passed. Any error from
            ' reopening it is ignored.
            Try
                'FINALMENTE ABRIMOS EL PUERTO DEL AGENTE
                PuertoSerie.Open()
            Catch ex As Exception

            End Try


        End Try

    End Sub

    ''' <summary>
    ''' Builds a temporary tracer object for the chosen model and asks whether to load that model's
    ''' default serial parameters. Answering Yes fills the combos and runs a full
    ''' GuardarConfiguracion. The protocol-options tab is then shown or hidden depending on the
    ''' model.
    ''' </summary>
    Private Sub cmbTrazador_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTrazador.SelectionChangeCommitted
        Dim NuevoTrz As Object
        Dim Mensaje As String
        Dim CargaValoresPorDefecto As Integer
        'RECUPERAMOS PROTOCOLO Y MODELO
        Try
            CambioProtocolo(cmbTrazador.SelectedValue.ToString.Trim)

            NuevoTrz = UtilidadesTrazador.IniciarAgenteTrazador(cmbTrazador.SelectedItem(1).ToString.Trim.ToUpper, IIf(cbxPreferirCIRC3D.Checked = True, "S", "N"))

            'ANALIZAMOS SI DEBEMOS CAMBIAR LOS PARAMETROS DEL PUERTO SERIE POR DEFECTO DEL NUEVO TRAZADOR
            Mensaje = UtilidadesTrazador.AvisoParametrosPorDefecto(NuevoTrz)

            'EXISTE UN AVISO QUE APLICAR ASÍ QUE PREGUNTAMOS AL USUARIO Y DEPENDIENDO DE LA RESPUESTA CARGAMOS LOS VALORES POR DEFECTO DEL TRAZADOR
            CargaValoresPorDefecto = MsgBox(Mensaje, MsgBoxStyle.Information Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Me.Text.Trim)

            ' MsgBox returns MsgBoxResult. It is compared with DialogResult.Yes, which has the
            ' same numeric value. DefaultButton2 makes No the default answer.
            If CargaValoresPorDefecto = DialogResult.Yes Then

                'AHORA YA CARGAMOS LOS PARÁMETROS DE COMUNICACÓN POR DEFECTO DE LA CLASE DEL TRAZADOR
                With NuevoTrz.COMUNICACION
                    ' NuevoTrz is typed as Object, so COMUNICACION and its members are resolved by
                    ' late binding at run time.
                    SetDesplegablesPorDefecto(.Velocidad, _
                        .Paridad, _
                        .BitsDatos, _
                        .BitsStop)
                End With
                ' After the Yes path, NuevoTrz is cleared. The model check below then uses
                ' Agente_TRAZADOR, which GuardarConfiguracion has just rebuilt from the same
                ' selection.
                NuevoTrz = Nothing

                'GUARDAMOS LOS NUEVOS PARÁMETROS POR DEFECTO
                GuardarConfiguracion()

            End If

            'OPCIONES
            'LLAMO A LA PRIMERA CARACTERISTICA (LA DE IDIOMA) Y ANIADO EL TAB DE OPCIONE NUEVAS SI LAS NECESITA
            If (If(NuevoTrz, Agente_TRAZADOR).modelo.ToUpper = "OMA GENERICO") Then
                cbxVerOpciones.Checked = True

                ' The options tab is added only if it is not already in TabControl1, and it is
                ' then filled by cargaOpcionesProtocolo.
                If TabControl1.TabPages.IndexOf(tbpOpcionesProtocolo) < 0 Then
                    TabControl1.TabPages.Add(tbpOpcionesProtocolo)
                    cargaOpcionesProtocolo()
                End If

            Else
                cbxVerOpciones.Checked = False

                If TabControl1.TabPages.IndexOf(tbpOpcionesProtocolo) > 0 Then
                    TabControl1.TabPages.Remove(tbpOpcionesProtocolo)
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)

        End Try


    End Sub

    ''' <summary>
    ''' Stores the raw protocol key in lblProtocolo.Tag and shows a readable name. It also shows or
    ''' hides the start-communication button. Matching ignores case, but Valor is not trimmed here,
    ''' so callers pass trimmed values. An unknown key, or ProtocoloHOYA, leaves the button's
    ''' visibility as it was. An unknown key also leaves the label text unchanged.
    ''' </summary>
    Private Sub CambioProtocolo(ByVal Valor As String)

        Try
            lblProtocolo.Tag = Valor

            ' Each case label is uppercased, so for example "nidekstd" and "NIDEKSTD" both match
            ' the NIDEKStd case.
            Select Case Valor.ToUpper

                Case "OMAStd".Trim.ToUpper
                    lblProtocolo.Text = "OMA Standard"
                    btnEmpezarComunicacion.Visible = False

                Case "NIDEKStd".Trim.ToUpper
                    lblProtocolo.Text = "NIDEK Standard"
                    btnEmpezarComunicacion.Visible = True

                Case "NIDEKStd_900".Trim.ToUpper
                    lblProtocolo.Text = "NIDEK Std 900"
                    btnEmpezarComunicacion.Visible = True
                Case "NIDEKSTDBasico".Trim.ToUpper
                    lblProtocolo.Text = "NIDEK Std BASICO"
                    btnEmpezarComunicacion.Visible = True

                Case "NIDEK_NAVIS".Trim.ToUpper
                    lblProtocolo.Text = "NIDEK Navis"
                    btnEmpezarComunicacion.Visible = True

                Case "FD80 TAKUBO".Trim.ToUpper
                    lblProtocolo.Text = "FD80 TAKUBO"
                    btnEmpezarComunicacion.Visible = True

                Case "ProtocoloHOYA".Trim.ToUpper
                    lblProtocolo.Text = "Protocolo HOYA"
            End Select

            lblProtocolo.Visible = True

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "CAMBIO PROTOCOLO")
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Loads a tracer's default line settings into the serial combos. Speed and data bits are
    ''' turned into strings to match the string items in their combos. Parity is selected by its
    ''' enum item. Stop bits are set through SelectedValue, the same way the failed-save path
    ''' restores them.
    ''' </summary>
    Private Sub SetDesplegablesPorDefecto(ByVal Velocidad As Integer, ByVal Paridad As IO.Ports.Parity, ByVal BitsDeDatos As Integer, ByVal BitsDeStop As IO.Ports.StopBits)

        Try
            'ASIGNAMOS LOS DATOS DESDE PARÁMETROS
            'RECUPERAMOS VELOCIDAD
            cmbVelocidad.SelectedItem = Velocidad.ToString.Trim

            'RECUPERAMOS PARIDAD
            cmbParidad.SelectedItem = Paridad

            'RECUPERAMOS BITS DE DATOS 
            cmbDatabits.SelectedItem = BitsDeDatos.ToString.Trim

            'RECUPERAMOS BITS DE STOP
            cmbStopbits.SelectedValue = Val(BitsDeStop)

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "IMPOSTACIONES DESPLEGABLES POR DEFECTO")
            Throw ex
        End Try

    End Sub

    Private Sub btnCerrarYBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCerrarYBorrar.Click
        Try
            If MsgBox(My.Resources.Strings.confirmacion_salida_y_borradura, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text.Trim) = MsgBoxResult.Yes Then CerrarAgente_Y_BorrarBBDD()
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        End Try
    End Sub

    ''' <summary>
    ''' The exit mode is recorded before Me.Close, so it is already set while the form closes.
    ''' </summary>
    Private Sub CerrarAgente_Y_BorrarBBDD()
        Try
            'CERRAMOS LA APLICACION SIN POR ELLO CANCELAR LA CONFIGURACION

            SalidaAplicacion = eSalidaAplicacion.eCerrarAgenteYBorrarBBDD
            Me.Close()

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "CERRAR AGENTE Y BORRAR BASE DE DATOS")
            Throw ex
        End Try
    End Sub

    Private Sub btnGuardarCalibracion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGuardarCalibracion.Click
        Try

            Cursor = Cursors.WaitCursor

            ' Exit Sub inside the Try still runs the Finally block, so the cursor is restored even
            ' when validation fails.
            If Not ValidacionDatosCalibracion_OK("") Then Exit Sub

            GuardarCalibracion()

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as GuardarConfiguracion. If the save fails, the text boxes are
    ''' reset to the stored web-service values. Those values are then read back, so the stored
    ''' values and the boxes always agree.
    ''' </summary>
    Private Sub GuardarCalibracion()

        Try

            Try

                If SaveCalibracionAgente_OK(BBDD, txtCodigoClienteWS.Text.Trim, txtPasswordWS.Text.Trim, txtPersonaContactoWS.Text.Trim, txtTelefonoWS.Text.Trim) Then
                    MsgBox(My.Resources.Strings.calibracion_guardada_correctamente, MsgBoxStyle.Information, Me.Text.Trim)
                End If

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "GUARDAR CALIBRACIÓN")
                MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
                txtCodigoClienteWS.Text = UsuarioWS
                txtPasswordWS.Text = PasswordWS
                txtPersonaContactoWS.Text = ClienteWS
                txtTelefonoWS.Text = TelefonoWS

            End Try

            'GUARDAMOS EN LAS VARIABLES LOCALES POR SI SE CAMBIA LA PESTAÑA DE CONFIGURACIÓN POR Calinración
            UsuarioWS = txtCodigoClienteWS.Text.Trim
            PasswordWS = txtPasswordWS.Text.Trim
            ClienteWS = txtPersonaContactoWS.Text.Trim
            TelefonoWS = txtTelefonoWS.Text.Trim

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "GUARDAR CALIBRACIÓN")
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' ItemActivate fires when an item in the list is activated according to the list view's
    ''' Activation setting. Any error from the detail view is shown to the user instead of being
    ''' rethrown.
    ''' </summary>
    Private Sub lvwRegistros_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRegistros.ItemActivate
        Try
            SelecionDetalleLectura()

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)

        End Try
    End Sub

#End Region

#End Region


End Class
