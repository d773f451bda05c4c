Imports System.Data.SQLite
Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Opciones del protocolo (OMA GENERICO)"

    ''' <summary>
    ''' True while the running tracer is the generic OMA model. The form raises some of these
    ''' events before the tracer object exists, so Nothing counts as another model.
    ''' </summary>
    Private Function TrazadorOMAGenerico() As Boolean
        ' AndAlso stops before MODELO is read when the tracer is Nothing, so this check cannot
        ' throw and every handler below can call it at any point in the form's life.
        Return Agente_TRAZADOR IsNot Nothing AndAlso Agente_TRAZADOR.MODELO = "OMA GENERICO"
    End Function

    ''' <summary>
    ''' Pasa al trazador en marcha los valores de la pestaña de opciones
    ''' </summary>
    Private Sub PasarOpcionesAlTrazador()
        ' protocolo_defi is updated for every model, and even before the tracer exists, so it
        ' always follows the text box; only the tracer properties depend on the generic OMA check.
        protocolo_defi = tbDEFI.Text
        If TrazadorOMAGenerico() Then
            With Agente_TRAZADOR
                ' Check boxes reach the tracer as "S"/"N" strings, the same encoding the save
                ' handler writes to CONFIG, so values taken from the tab and from the database
                ' look alike.
                .ENVIAR_CRC = IIf(cbxCRC.Checked, "S", "N")
                .FINAL_CAMPO = cmbTerminacion.Text
                .TIPO_CODIFICACION_PUNTOS = cmbTiposCodificacionPuntos.Text
                .PROTOCOLO.FINAL_DATOS_TAG = cmbTagFinalDatos.Text
                .FINAL_CAMPO_RESPUESTA = cmbFinalCampoRespuesta.Text
                .VERSION_OMA = txtVERSIONOMA.Text
                ' The OMA version goes both to the tracer and to its PROTOCOLO object, so the two
                ' always hold the same text after this call.
                .PROTOCOLO.VERSION = txtVERSIONOMA.Text
                ' Point counts are passed as raw text and not checked as numbers here.
                .NUM_PUNTOS_RADIOS = txtNumRadios.Text
                .NUM_PUNTOS_ALTURAS = txtNumAlturas.Text
                .MODELO_TRAZADOR = txtMODELO.Text
                .ESCRIBIR_WRITE = IIf(rbWrite.Checked, "S", "N")
                .DTR_STATE = cmbDTR.Text
                .RTS_STATE = cmbRTS.Text
                .DEF = tbDEFI.Text
            End With
        End If
    End Sub

    Private Sub cbxVerOpciones_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxVerOpciones.CheckedChanged
        Try
            ' Checking the box adds the tab and unchecking removes it. The IndexOf tests make a
            ' repeated event harmless: the tab is added only when absent and removed only when
            ' present.
            If cbxVerOpciones.Checked Then
                If TabControl1.TabPages.IndexOf(tbpOpcionesProtocolo) < 0 Then
                    TabControl1.TabPages.Add(tbpOpcionesProtocolo)
                    ' The saved options are reloaded each time the tab is shown again, so edits
                    ' left unsaved before hiding it are replaced by the CONFIG values.
                    cargaOpcionesProtocolo()
                End If
            ElseIf TabControl1.TabPages.IndexOf(tbpOpcionesProtocolo) >= 0 Then
                TabControl1.TabPages.Remove(tbpOpcionesProtocolo)
            End If
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        End Try
    End Sub

    ''' <summary>
    ''' Guarda en CONFIG las columnas que lee leeOpcionesProtocolo y las pasa al trazador
    ''' </summary>
    Private Sub btnGuardarOpcionesProtocolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarOpcionesProtocolo.Click
        Dim Comando As SQLiteCommand
        Try
            ' The connection must be open before the command is built on BBDD.Conexion. The inner
            ' Finally closes it whether the update succeeds or throws, and the outer Catch then
            ' reports the error.
            UtilidadesTrazador.BBDD.Conectar()
            Try
                ' The UPDATE has no WHERE clause, so every CONFIG row receives the same values.
                Comando = New SQLiteCommand("UPDATE CONFIG SET ENVIARCRC=@ENVIARCRC, TERMINACION=@TERMINACION, MODELO=@MODELO, DESCRIPCION=@DESCRIPCION, " &
                                            "ACTIVARDESCRIPCION=@ACTIVARDESCRIPCION, TIPO_CODIFICACION_PUNTOS=@TIPO_CODIFICACION_PUNTOS, TAG_FINAL_DATOS=@TAG_FINAL_DATOS, " &
                                            "FINAL_DE_CAMPO_RESPUESTA=@FINAL_DE_CAMPO_RESPUESTA, VERSION_OMA=@VERSION_OMA, NUM_PUNTOS_RADIOS=@NUM_PUNTOS_RADIOS, " &
                                            "NUM_PUNTOS_ALTURAS=@NUM_PUNTOS_ALTURAS, ESCRIBIR_WRITE=@ESCRIBIR_WRITE, DTR_STATE=@DTR_STATE, RTS_STATE=@RTS_STATE, " &
                                            "DEF=@DEF, ACTIVAR_OMA_TCPIP=@ACTIVAR_OMA_TCPIP", UtilidadesTrazador.BBDD.Conexion)
                With Comando.Parameters
                    .Add(New SQLiteParameter("@ENVIARCRC", IIf(cbxCRC.Checked, "S", "N")))
                    .Add(New SQLiteParameter("@TERMINACION", cmbTerminacion.Text))
                    .Add(New SQLiteParameter("@MODELO", txtMODELO.Text))
                    .Add(New SQLiteParameter("@DESCRIPCION", tbDescripcionTrz.Text))
                    ' This flag uses "YES"/"NO" rather than "S"/"N", matching the
                    ' activardescripcion field set in chkDescripcion_CheckedChanged.
                    .Add(New SQLiteParameter("@ACTIVARDESCRIPCION", IIf(chkDescripcion.Checked, "YES", "NO")))
                    .Add(New SQLiteParameter("@TIPO_CODIFICACION_PUNTOS", cmbTiposCodificacionPuntos.Text))
                    .Add(New SQLiteParameter("@TAG_FINAL_DATOS", cmbTagFinalDatos.Text))
                    .Add(New SQLiteParameter("@FINAL_DE_CAMPO_RESPUESTA", cmbFinalCampoRespuesta.Text))
                    .Add(New SQLiteParameter("@VERSION_OMA", txtVERSIONOMA.Text))
                    .Add(New SQLiteParameter("@NUM_PUNTOS_RADIOS", txtNumRadios.Text))
                    .Add(New SQLiteParameter("@NUM_PUNTOS_ALTURAS", txtNumAlturas.Text))
                    .Add(New SQLiteParameter("@ESCRIBIR_WRITE", IIf(rbWrite.Checked, "S", "N")))
                    .Add(New SQLiteParameter("@DTR_STATE", cmbDTR.Text))
                    .Add(New SQLiteParameter("@RTS_STATE", cmbRTS.Text))
                    .Add(New SQLiteParameter("@DEF", tbDEFI.Text))
                    ' ACTIVAR_OMA_TCPIP is stored here but is not among the values
                    ' PasarOpcionesAlTrazador copies to the tracer.
                    .Add(New SQLiteParameter("@ACTIVAR_OMA_TCPIP", IIf(cbxActivarOMATCPIP.Checked, "S", "N")))
                End With
                Comando.ExecuteNonQuery()
            Finally
                UtilidadesTrazador.BBDD.Cerrar()
            End Try

            ' The tracer is updated only after the update has run and the connection has closed.
            ' If ExecuteNonQuery throws, control jumps to the Catch and the tracer keeps its
            ' previous values.
            PasarOpcionesAlTrazador()
            MsgBox(My.Resources.Strings.aviso_guardado_correctamente, MsgBoxStyle.Information, Me.Text.Trim)

        Catch ex As Exception
            ' The full exception text goes to the event log, while the user sees only the trimmed
            ' message.
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "GUARDAR OPCIONES PROTOCOLO")
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        End Try
    End Sub

    ''' <summary>
    ''' Vuelve a cargar las opciones guardadas en CONFIG
    ''' </summary>
    Private Sub btnCancelarOpcionesProtocolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelarOpcionesProtocolo.Click
        Try
            cargaOpcionesProtocolo()
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        End Try
    End Sub

    ''' <summary>
    ''' Escribe los controles con Tag de la pestaña en el fichero INI que elija el usuario
    ''' </summary>
    Private Sub btnExportarIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportarIni.Click
        ' The dialog is created outside the Try so the Finally can dispose it on every path,
        ' including a cancelled dialog.
        Dim Dialogo As New SaveFileDialog
        Try
            Dialogo.Filter = "INI (*.ini)|*.ini"
            ' Any result other than OK leaves the file untouched and shows no message.
            If Dialogo.ShowDialog(Me) = DialogResult.OK Then
                Dim Fichero As New IniFile(Dialogo.FileName)
                Fichero.GuardarConfig(tbpOpcionesProtocolo)
                MsgBox(My.Resources.Strings.aviso_guardado_correctamente, MsgBoxStyle.Information, Me.Text.Trim)
            End If
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "EXPORTAR INI")
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        Finally
            Dialogo.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Carga en la pestaña un fichero INI y pasa los valores al trazador
    ''' </summary>
    Private Sub btnImportarIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportarIni.Click
        Dim Dialogo As New OpenFileDialog
        Try
            Dialogo.Filter = "INI (*.ini)|*.ini"
            If Dialogo.ShowDialog(Me) = DialogResult.OK Then
                Dim Fichero As New IniFile(Dialogo.FileName)
                ' The loaded values land in the tab's controls. This handler writes nothing to
                ' CONFIG, so a later Cancel restores the saved options unless the user saves
                ' first.
                Fichero.CargarConfig(tbpOpcionesProtocolo, New DataSet)
                ' The copy to the tracer must follow the load into the controls; in the reverse
                ' order the tracer would receive the old values.
                PasarOpcionesAlTrazador()
            End If
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "IMPORTAR INI")
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        Finally
            Dialogo.Dispose()
        End Try
    End Sub

    Private Sub cmbDTR_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDTR.SelectedValueChanged
        If TrazadorOMAGenerico() Then
            ' Only the generic OMA tracer receives the change; for any other model the combo keeps
            ' the value and PasarOpcionesAlTrazador sends it on the next save or import.
            Agente_TRAZADOR.DTR_STATE = cmbDTR.SelectedItem
        End If
    End Sub

    Private Sub cmbRTS_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRTS.SelectedValueChanged
        If TrazadorOMAGenerico() Then
            Agente_TRAZADOR.RTS_STATE = cmbRTS.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' The combo also takes typed text, which raises no SelectedValueChanged.
    ''' </summary>
    Private Sub cmbTiposCodificacionPuntos_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTiposCodificacionPuntos.Validated
        If TrazadorOMAGenerico() Then
            ' Validated fires after focus leaves the combo and validation passes, so typed text
            ' reaches the tracer once the user moves on, not on each keystroke.
            Agente_TRAZADOR.TIPO_CODIFICACION_PUNTOS = cmbTiposCodificacionPuntos.Text
        End If
    End Sub

    ''' <summary>
    ''' Write and WriteLine are the two answers: an INI import sets only rbWrite, so its pair
    ''' follows it here.
    ''' </summary>
    Private Sub rbWrite_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbWrite.CheckedChanged
        ' Writing the opposite value keeps exactly one of the pair checked. For example, rbWrite
        ' going False checks rbWriteLine and sends "N" as ESCRIBIR_WRITE.
        rbWriteLine.Checked = Not rbWrite.Checked
        If TrazadorOMAGenerico() Then
            Agente_TRAZADOR.ESCRIBIR_WRITE = IIf(rbWrite.Checked, "S", "N")
        End If
    End Sub

    ''' <summary>
    ''' protocolo_defi is what the generic OMA class answers as DEF.
    ''' </summary>
    Private Sub tbDEFI_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDEFI.TextChanged
        ' protocolo_defi follows every edit, whatever the model.
        protocolo_defi = tbDEFI.Text
        If TrazadorOMAGenerico() Then
            Agente_TRAZADOR.DEF = tbDEFI.Text
        End If
    End Sub

    Private Sub txtNumRadios_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumRadios.TextChanged
        If TrazadorOMAGenerico() Then
            ' This runs on every keystroke, so intermediate text such as "1" on the way to "100"
            ' reaches the tracer before the final value.
            Agente_TRAZADOR.NUM_PUNTOS_RADIOS = txtNumRadios.Text
        End If
    End Sub

    Private Sub txtNumAlturas_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumAlturas.TextChanged
        If TrazadorOMAGenerico() Then
            Agente_TRAZADOR.NUM_PUNTOS_ALTURAS = txtNumAlturas.Text
        End If
    End Sub

    Private Sub chkDescripcion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDescripcion.CheckedChanged
        ' The description box is editable only while the description is switched on.
        tbDescripcionTrz.Enabled = chkDescripcion.Checked
        ' activardescripcion stores the same "YES"/"NO" strings that are saved to
        ' ACTIVARDESCRIPCION.
        activardescripcion = IIf(chkDescripcion.Checked, "YES", "NO")
        MontarDescripcionTrazador()
    End Sub

    Private Sub tbDescripcionTrz_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDescripcionTrz.TextChanged
        ' descripcion keeps the typed text even while the box is disabled;
        ' MontarDescripcionTrazador leaves it out when the check box is cleared.
        descripcion = tbDescripcionTrz.Text
        MontarDescripcionTrazador()
    End Sub

    ''' <summary>
    ''' Monta la descripcion del trazador (texto, modelo y numero de serie) y la muestra en el
    ''' icono de la bandeja
    ''' </summary>
    Private Sub MontarDescripcionTrazador()
        If TrazadorOMAGenerico() Then
            ' Concatenating with "" turns Nothing into an empty string, so the combiner never
            ' receives a null model or serial.
            modelo = "" & Agente_TRAZADOR.MODELO_TRAZADOR
            serial = "" & UtilidadesTrazador.SerialNumTZ
            stringcompuesta = clsDescripcionTrazador.combinar_tb_modelo_sn_trazador(IIf(chkDescripcion.Checked, "" & descripcion, ""), modelo, serial)
            ' When the combined string is empty the tray tip is just the product name; otherwise "
            ' - " joins the two.
            NotifyIcon1.Text = System.Windows.Forms.Application.ProductName & IIf(stringcompuesta = "", "", " - " & stringcompuesta)
        End If
    End Sub

#End Region

#Region "Ventana y puerto"

    ''' <summary>
    ''' Minimizada, la ventana se oculta y queda sólo el icono de la bandeja (Restaurar_Click la
    ''' vuelve a mostrar)
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Hide also removes the taskbar button, so while minimized the window is reachable only
        ' through the tray icon.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Cierra el puerto serie: lo contrario de Button3_Click_1
    ''' </summary>
    Private Sub btnCerrarPuerto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrarPuerto.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The close runs only when the port is open, so pressing the button on a closed port
            ' still resets the buttons and stores the state.
            If PuertoSerie.IsOpen Then
                PuertoSerie.Close()
            End If

            ' Swapping the two buttons leaves only the valid action available. If Close throws,
            ' these steps and the saved state are skipped.
            Button3.Enabled = True
            btnCerrarPuerto.Enabled = False
            GuardaEstadoPuertoEnBD()

            UtilidadesTrazador.AvisoPuerto("EstadoMenu", My.Resources.Strings.puerto_cerrado.ToUpper, True, True)

        Catch ex As Exception
            ' Failures are only logged, with no message to the user, and the Finally still
            ' restores the cursor.
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "CERRAR PUERTO")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
