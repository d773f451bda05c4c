' Handles the main form's user actions: starting the agent host, sending a calibration order to a
' web service, switching the interface language, clearing the readings list and saving settings.
' Starting the service closes any earlier host, optionally starts OMA TCP/IP listening, opens the
' host, and then updates the status labels and tray icon. Sending a calibration first validates
' the client code and password fields. It then reads stored readings through the shared BBDD
' connection, calls the web service, and deletes that job's readings once a numeric order number
' comes back. A language change reapplies form resources recursively, switches the thread and
' string-resource cultures, and then rebuilds the texts built from them.
Imports EvsaZa.ClassLibraryIndonet

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Atributos"

#End Region

#Region "Eventos formularios"
    ''' <summary>
    ''' Starts the agent host. A failure while opening the host closes it again, shows the disabled
    ''' tray icon and leaves the form open. Any other failure sets SalidaAplicacion to
    ''' eNOConfirmacion and closes the form.
    ''' </summary>
    Private Sub IniciarServicio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        mncIniciarServicio.Click
        Try
            '--Cerrar anteriores conexiones
            Utilidades.UtilidadesTrazador.CerrarHost(mncEstado.Text.Trim(), My.Resources.Strings.agente_inactivo.ToUpper)
            ' Listening starts only when its checkbox is ticked, and it starts before the host is
            ' opened.
            If cbxActivarOMATCPIP.Checked Then IniciarEscuchaOMATCPIP()

            ' This inner Try keeps a host-opening error from reaching the outer handler, so that
            ' error leaves the form open instead of closing it.
            Try
                Utilidades.UtilidadesTrazador.AbrirHost(mncEstado.Text.Trim(), My.Resources.Strings.agente_activo.ToUpper, NombrePC, IP, NumeroPuerto)
            Catch exHost As Exception
                Utilidades.UtilidadesTrazador.CerrarHost(mncEstado.Text.Trim(), My.Resources.Strings.agente_inactivo.ToUpper)
                NotifyIcon1.Icon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("EvsaZa.AgenteTrazador.indonet9_disabled.ico"))
                MsgBox(exHost.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
                Exit Sub
            End Try

            '--
            lblServicio.Text = Mid(lblServicio.Text.Trim, 1, lblServicio.Text.Trim.IndexOf(":") + 1) & " " & NombrePC
            ' Unlike the other two labels, no prefix is kept here; the text is replaced by a space
            ' and the IP.
            lblIP.Text = " " & IP.Trim
            lblPuerto.Text = Mid(lblPuerto.Text.Trim, 1, lblPuerto.Text.Trim.IndexOf(":") + 1) & " " & NumeroPuerto
            NotifyIcon1.Icon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("EvsaZa.AgenteTrazador.indonet9.ico"))
        Catch ex As Exception
            SalidaAplicacion = eSalidaAplicacion.eNOConfirmacion
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the context-menu item and the button. The message box on validation failure
    ''' appears only for the menu item. From the button, the error-provider icons beside the fields
    ''' are the only feedback.
    ''' </summary>
    Private Sub EnvioCalibracion(ByVal sender As Object, ByVal e As System.EventArgs) Handles mncEnvioCalibracion.Click, btnEnvioCalibracion.Click
        Dim MensajeError As String

        Try
            MensajeError = ""
            ' The wait cursor is reset both in the early-exit branch and in Finally, so every path
            ' returns to the default cursor.
            Me.Cursor = Cursors.WaitCursor

            '--Comprobaciones datos webservice calibración
            If Not ValidacionDatosCalibracion_OK(MensajeError) Then
                Me.Cursor = Cursors.Default
                If sender.Name.Trim.ToUpper = mncEnvioCalibracion.Name.Trim.ToUpper Then
                    MsgBox(MensajeError, MsgBoxStyle.Critical, Me.Text.Trim)
                End If

                Exit Sub
            End If

            '--Si todo OK , envio
            EnviarCalibracion()

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns False at the first failed check, after selecting the calibration tab and setting
    ''' both the ByRef message and the field's error icon. Both icons are cleared first, so only the
    ''' current failure is marked. Unexpected errors are logged and rethrown to EnvioCalibracion,
    ''' which shows them.
    ''' </summary>
    Private Function ValidacionDatosCalibracion_OK(ByRef mensaje As String) As Boolean
        Dim result As Boolean
        Try
            result = False

            Me.ErroresCalibracion.SetError(Me.txtCodigoClienteWS, "")
            Me.ErroresCalibracion.SetError(Me.txtPasswordWS, "")

            '--Codigo Cliente 
            If Me.txtCodigoClienteWS.Text.Trim = "" Then
                TabControl1.SelectedTab = tbpCalibracion
                mensaje = My.Resources.Strings.error_calibracion_usuario_indefinido
                Me.ErroresCalibracion.SetError(Me.txtCodigoClienteWS, mensaje)
                Exit Function
            Else
                Try
                    Dim cliente As Long

                    ' The parsed value is discarded; the conversion serves only as a numeric
                    ' check. For example, "abc" throws and gives the "mal puesto" message.
                    cliente = CLng(Me.txtCodigoClienteWS.Text.Trim)
                Catch ex As Exception
                    TabControl1.SelectedTab = tbpCalibracion
                    mensaje = My.Resources.Strings.error_calibracion_usuario_mal_puesto
                    Me.ErroresCalibracion.SetError(Me.txtCodigoClienteWS, mensaje)
                    Exit Function
                End Try
            End If

            '--Password
            If Me.txtPasswordWS.Text.Trim = "" Then
                TabControl1.SelectedTab = tbpCalibracion
                mensaje = My.Resources.Strings.error_calibracion_password_indefinida
                Me.ErroresCalibracion.SetError(Me.txtPasswordWS, mensaje)
                Exit Function
            End If

            result = True

        Catch ex As Exception
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "VALIDACIÓN DATOS CALIBRACIÓN")
            Throw ex
        End Try

        Return result
    End Function

    ''' <summary>
    ''' The conectada flag lets Finally close the connection on every exit, including the early Exit
    ''' Sub paths. It is cleared after the normal close so the connection is not closed a second
    ''' time.
    ''' </summary>
    Private Sub EnviarCalibracion()
        Dim respuesta As String
        Dim mensajeVuelta As String
        Dim WS As WSCalibracion.Indonet
        Dim Lecturas As Generic.List(Of EvsaZa.ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador)
        Dim numOrdenCalibracion As Long
        Dim conectada As Boolean = False

        Try
            Lecturas = New Generic.List(Of EvsaZa.ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador)

            '--** Conexión base de datos  ***
            Utilidades.UtilidadesTrazador.BBDD.Conectar()
            conectada = True
            ' The order sends the computed points of the first two readings returned here
            ' (Item(0) and Item(1)). A list with fewer than two readings is stopped before the call.
            Utilidades.UtilidadesTrazador.BBDD.RecuperarLecturas(Lecturas, True, "")
            ' Readings are only inspected here; nothing is deleted on this path.
            If Lecturas.Count <= 1 Then
                MsgBox(My.Resources.Strings.ninguna_lectura_orden_calibracion, MsgBoxStyle.Information, Me.Text.Trim)
                Exit Sub
            End If

            '--WebService envio calibración
            WS = New WSCalibracion.Indonet
            ' The endpoint comes from the URLWebService app setting, not from the proxy's built-in
            ' address.
            WS.Url = Configuration.ConfigurationManager.AppSettings("URLWebService")

            respuesta = WS.InsertarOrdenCalibracion(CLng(UsuarioWS), PasswordWS, ClienteWS, TelefonoWS, Lecturas.Item(0).PUNTOS_CALCULADOS, Lecturas.Item(1).PUNTOS_CALCULADOS)

            '--Controlamos respuesta
            Try
                ' A numeric reply is taken as an order number. Any non-numeric reply is treated as
                ' error text: it is logged, shown to the user, and the readings are kept.
                numOrdenCalibracion = CLng(respuesta)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString(), "ENVIO DATOS CALIBRACIÓN : " & respuesta)
                MsgBox(respuesta, MsgBoxStyle.Critical, My.Resources.Strings.error_envio_calibracion)
                Exit Sub
            End Try

            '--Respuesta .... OK
            If Not String.IsNullOrEmpty(respuesta) Then
                ' The order number replaces the {0} placeholder of the localized message.
                mensajeVuelta = My.Resources.Strings.orden_calibracion_numero
                mensajeVuelta = mensajeVuelta.Replace("{0}", respuesta)
            Else
                mensajeVuelta = My.Resources.Strings.orden_calibracion
            End If

            ' Builds the confirmation from the first reading's tracer and job, with the
            ' placeholder of the lecturas resource replaced by a space.
            mensajeVuelta = mensajeVuelta & "(" & My.Resources.Strings.trazador & " " & Lecturas.Item(0).TRAZADOR & " : " &
                (My.Resources.Strings.lecturas.Replace("{0}", " ")) & Lecturas.Item(0).ID_JOB & ")"
            MsgBox(mensajeVuelta, MsgBoxStyle.Information, Me.Text.Trim)
            Utilidades.LogAgenteTrazador.EscribirEventLog(mensajeVuelta, "ENVIO DATOS CALIBRACIÓN")

            '--Borramos lecturas ya enviadas
            Utilidades.UtilidadesTrazador.BBDD.EjecutarComando("DELETE FROM LECTURAS  WHERE ID_JOB='" & Replace(Lecturas.Item(0).ID_JOB, "'", "''") & "'")
            Utilidades.UtilidadesTrazador.BBDD.Cerrar()
            conectada = False

            ' Refreshes the displayed reading count after the deletion.
            ActualizarNumeroLecturas()
        Catch ex As Exception
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "ENVIO DATOS CALIBRACIÓN")
            Throw ex
        Finally
            If conectada Then
                Utilidades.UtilidadesTrazador.BBDD.Cerrar()
            End If
        End Try
    End Sub

#End Region

#Region "Menus cambio de idiomas"

    ''' <summary>
    ''' Each language handler passes its sender's upper-cased name with a culture name.
    ''' CambioIdiomaGlobal stores that pair through SaveParametroConfiguracionAgente.
    ''' </summary>
    Private Sub Ingles(ByVal sender As Object, ByVal e As System.EventArgs) Handles mncIngles.Click, mnuIngles.Click
        CambioIdiomaGlobal(sender.Name.Trim.ToUpper, "en-GB")
    End Sub

    Private Sub Espanol(ByVal sender As Object, ByVal e As System.EventArgs) Handles mncEspanol.Click, mnuEspanol.Click
        CambioIdiomaGlobal(sender.Name.Trim.ToUpper, "es-ES")
    End Sub

    Private Sub mncFrances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncFrances.Click, mnuFrances.Click
        CambioIdiomaGlobal(sender.Name.Trim.ToUpper, "fr-FR")
    End Sub

    Private Sub mnuPortugues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncPortugues.Click, mnuPortuguese.Click
        CambioIdiomaGlobal(sender.Name.Trim.ToUpper, "pt-PT")
    End Sub

    Private Sub mnuRuso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncRuso.Click, mnuRuso.Click
        CambioIdiomaGlobal(sender.Name.Trim.ToUpper, "ru-RU")
    End Sub

    Private Sub mncAleman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncAleman.Click
        CambioIdiomaGlobal(sender.Name.Trim.ToUpper, "de-DE")
    End Sub

    Private Sub mnuAleman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAleman.Click
        CambioIdiomaGlobal(sender.Name.Trim.ToUpper, "de-DE")
    End Sub

    Private Sub cmbIdioma_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIdioma.SelectionChangeCommitted
        ' The combo's SelectedValue holds the culture name set by RefrescoDesplegableIdiomas.
        CambioIdiomaGlobal(sender.Name.Trim.ToUpper, cmbIdioma.SelectedValue)
    End Sub

    ''' <summary>
    ''' Form resources are applied first, then the thread and string-resource cultures are switched.
    ''' Texts read from My.Resources.Strings are only rebuilt after that switch. An invalid culture
    ''' name throws from CultureInfo and ends in the message box at the bottom.
    ''' </summary>
    Private Sub CambioIdiomaGlobal(ByVal NombreControl As String, ByVal Idioma As String)
        Try
            CambioIdiomaForm(ResourceManager, Idioma)

            ' Setting the cultures after CambioIdiomaForm means the agent status set there used
            ' the previous culture's status text. That is why ControlesAgente is called again
            ' further down.
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(Idioma)
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(Idioma)
            My.Resources.Strings.Culture = New Globalization.CultureInfo(Idioma)

            'Cabeceras lestura
            Me.lvwRegistros.Columns.Item(0).Text = My.Resources.Strings.hora
            Me.lvwRegistros.Columns.Item(1).Text = My.Resources.Strings.datos

            RefrescoDesplegableIdiomas(Idioma)
            TipCodigoCliente.SetToolTip(txtCodigoClienteWS, My.Resources.Strings.tooltip_codigo_cliente)
            TipCodigoCliente.ToolTipTitle = My.Resources.Strings.tooltip_titulo_atencion

            '--Mensajes valiadación calibración
            If Me.ErroresCalibracion.GetError(Me.txtCodigoClienteWS) <> "" Then
                If txtCodigoClienteWS.Text.Trim = "" Then
                    Me.ErroresCalibracion.SetError(Me.txtCodigoClienteWS, My.Resources.Strings.error_calibracion_usuario_indefinido)
                Else
                    Me.ErroresCalibracion.SetError(Me.txtCodigoClienteWS, My.Resources.Strings.error_calibracion_usuario_mal_puesto)
                End If
            End If

            If Me.ErroresCalibracion.GetError(Me.txtPasswordWS) <> "" Then
                Me.ErroresCalibracion.SetError(Me.txtPasswordWS, My.Resources.Strings.error_calibracion_password_indefinida)
            End If

            '--STATUS
            If mncEstado.Checked Then
                Utilidades.UtilidadesTrazador.ControlesAgente(mncEstado.Text.Trim, My.Resources.Strings.agente_activo.ToUpper, mncEstado.Checked, mncEstado.Checked)
            Else
                Utilidades.UtilidadesTrazador.ControlesAgente(mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper, mncEstado.Checked, mncEstado.Checked)
            End If

            Utilidades.UtilidadesTrazador.SaveParametroConfiguracionAgente(Utilidades.UtilidadesTrazador.BBDD, NombreControl, Idioma)

            '--Datos status
            lblServicio.Text &= " " & NombrePC
            lblIP.Text &= " " & IP
            lblPuerto.Text &= " " & NumeroPuerto
            lblDB.Text &= " " & Configuration.ConfigurationManager.AppSettings("NombreBD")

            ActualizarNumeroLecturas()

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the culture's resources to the form, to every control tree under it, and to the
    ''' context menu, then re-sets the agent status text.
    ''' </summary>
    Private Sub CambioIdiomaForm(ByRef Resources As ComponentModel.ComponentResourceManager, ByVal Idioma As String)
        Dim infoCultura As Globalization.CultureInfo

        infoCultura = New Globalization.CultureInfo(Idioma)

        Resources.ApplyResources(Me, Me.Name, infoCultura)

        For Each c As Control In Me.Controls
            CambioIdiomaControles(c, Resources, infoCultura)
        Next

        CambioIdiomaMenuContextual(Resources, infoCultura)
        If Me.mncEstado.Checked Then
            Utilidades.UtilidadesTrazador.ControlesAgente(Me.mncEstado.Text.Trim, My.Resources.Strings.agente_activo.ToUpper, Me.mncEstado.Checked, Me.mncEstado.Checked)
        Else
            Utilidades.UtilidadesTrazador.ControlesAgente(Me.mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper, Me.mncEstado.Checked, Me.mncEstado.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Recurses through child controls. A MenuStrip is handled through its menu items rather than
    ''' its Controls collection.
    ''' </summary>
    Private Sub CambioIdiomaControles(ByVal miControl As Control, _
                                      ByRef Resources As ComponentModel.ComponentResourceManager, _
                                      ByVal infoCultura As Globalization.CultureInfo)

        Resources.ApplyResources(miControl, miControl.Name, infoCultura)

        If TypeOf miControl Is MenuStrip Then
            Dim BarraMenu As MenuStrip

            BarraMenu = DirectCast(miControl, MenuStrip)
            For Each SubItem As ToolStripMenuItem In BarraMenu.Items
                CambioIdiomaToolStripMenuItem(SubItem, Resources, infoCultura)
            Next
        Else
            For Each c As Control In miControl.Controls
                'Except lblProtocolo
                If c.Name.Trim.ToUpper <> lblProtocolo.Name.Trim.ToUpper Then
                    CambioIdiomaControles(c, Resources, infoCultura)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies resources to the item and then recursively to every drop-down item under it, at any
    ''' depth.
    ''' </summary>
    Private Sub CambioIdiomaToolStripMenuItem(ByVal item As ToolStripItem, _
                                              ByRef Resources As ComponentModel.ComponentResourceManager, _
                                              ByVal infoCultura As Globalization.CultureInfo)
        Dim ItemMenu As ToolStripMenuItem

        Resources.ApplyResources(item, item.Name, infoCultura)

        If TypeOf item Is ToolStripMenuItem Then
            ItemMenu = DirectCast(item, ToolStripMenuItem)
            For Each SubItem As ToolStripItem In ItemMenu.DropDownItems
                CambioIdiomaToolStripMenuItem(SubItem, Resources, infoCultura)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only ToolStripMenuItem entries of the context menu are processed, so other items such as
    ''' separators are left untouched. Sub-items are handled before the entry itself.
    ''' </summary>
    Private Sub CambioIdiomaMenuContextual(ByRef Resources As ComponentModel.ComponentResourceManager, _
                                           ByVal infoCultura As Globalization.CultureInfo)
        For Each item As Object In mncMain.Items
            If TypeOf item Is ToolStripMenuItem Then
                ' item is typed as Object, so DropDownItems and Name are resolved late-bound at
                ' run time.
                For Each SubItem As ToolStripItem In item.DropDownItems
                    CambioIdiomaToolStripMenuItem(SubItem, Resources, infoCultura)
                Next

                Resources.ApplyResources(item, item.Name, infoCultura)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Indexes 0 to 5 follow the fixed order English, Spanish, French, Portuguese, Russian, German,
    ''' and each entry's "Texto" column is relabeled in the new culture. Setting SelectedValue
    ''' afterwards keeps the chosen language selected.
    ''' </summary>
    Private Sub RefrescoDesplegableIdiomas(ByVal Idioma As String)
        cmbIdioma.Items.Item(0).Item("Texto") = My.Resources.Strings.ingles
        cmbIdioma.Items.Item(1).Item("Texto") = My.Resources.Strings.espanol
        cmbIdioma.Items.Item(2).Item("Texto") = My.Resources.Strings.frances
        cmbIdioma.Items.Item(3).Item("Texto") = My.Resources.Strings.portugues
        cmbIdioma.Items.Item(4).Item("Texto") = My.Resources.Strings.ruso
        cmbIdioma.Items.Item(5).Item("Texto") = My.Resources.Strings.aleman

        cmbIdioma.SelectedValue = Idioma
    End Sub

#End Region

#Region "Eventos globales"

    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        lvwRegistros.Items.Clear()
        lvwRegistros.Columns(0).Width = 70
        ' Column 1 takes 99% of the width left after the fixed 70-pixel first column. For example,
        ' a list 570 wide gives (570 - 70) * 99 / 100 = 495.
        lvwRegistros.Columns(1).Width = (lvwRegistros.Width - lvwRegistros.Columns(0).Width) * 99 / 100

        ' Besides clearing the visible rows, this resets the reading structures and clears the
        ' progress text, so the next reading starts empty.
        ReinicioEstructurasParaLectura()
        LimpiaProgresoTexto("")
    End Sub

    Private Sub btnGuardarConfiguracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarConfiguracion.Click
        Try
            ' Any error while saving is shown to the user and leaves the form open.
            GuardarConfiguracion()

        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        End Try
    End Sub

#End Region

End Class
