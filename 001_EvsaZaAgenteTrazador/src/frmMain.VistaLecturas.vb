' Handles the main form's readings view, its import and configuration tabs, and their timers. It
' opens the detail of a received reading, lists stored readings grouped by job, starts the agent
' host, and imports files either on a timer over a folder or from a file the user picks. It also
' checks the perimeter difference between the two eyes against a configured threshold, inspects
' SQLite tables and columns, and saves file-saving and TCP/IP options to CONFIG. Shared form
' fields link the import handlers: the checkbox and the folder picker decide whether Timer1 runs,
' and the frequency control sets its interval. The database helpers open BBDD themselves and close
' it in Finally, so callers need not hold a connection.
Imports EvsaZa.ClassLibraryAlroza
Imports EvsaZa.ClassLibraryAlroza.EntidadesAlroza
Imports EvsaZa.ClassLibraryAlroza.Enumeradores


Imports EvsaZa.AgenteTrazador.Utilidades
Imports System.ServiceModel
Imports System.Configuration
Imports System.Globalization
Imports System.IO.Ports


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declaration variables"

#End Region

#Region "Funciones"

    ''' <summary>
    ''' Opens the detail dialog for the first selected row of lvwRegistros, using its second column
    ''' as the raw reading. A selection is required: with none, SelectedItems(0) throws, and the
    ''' error is logged and rethrown.
    ''' </summary>
    Private Sub SelecionDetalleLectura()
        Try
            'comprobamos que sea elemento v?lido
            Dim sDatos As String
            Dim item As ListViewItem

            'cogemos e item seleccionado del listview
            item = lvwRegistros.SelectedItems(0)

            sDatos = item.SubItems(1).Text.Trim()

            ' Only the "OMAStd" tracer type passes the raw text to FormatoDetalle, along with the
            ' protocol's end-of-data tag, checksum label and field terminator.
            If cmbTrazador.SelectedValue.ToString().Trim() = "OMAStd" Then
                UtilidadesTrazador.FormatoDetalle(sDatos, Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG, Agente_TRAZADOR.PROTOCOLO.CHECKSUM_ETIQUETA, Agente_TRAZADOR.FINAL_CAMPO)
            End If

            Dim frmDatosTrazador As frmDetalle
            frmDatosTrazador = New frmDetalle(sDatos)
            frmDatosTrazador.ShowDialog(Me)
            frmDatosTrazador = Nothing

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString(), "SELECI?N DETALLE LECTURA")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the four web-service fields: it highlights the focused box and selects its text so
    ''' typing replaces it.
    ''' </summary>
    Private Sub EnterTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPasswordWS.Enter, txtCodigoClienteWS.Enter, txtTelefonoWS.Enter, txtPersonaContactoWS.Enter

        Dim txtBox As TextBox = CType(sender, TextBox)
        txtBox.BackColor = SystemColors.InactiveCaptionText
        txtBox.SelectAll()
    End Sub

    Private Sub LeaveTextBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPasswordWS.Leave, txtCodigoClienteWS.Leave, txtTelefonoWS.Leave, txtPersonaContactoWS.Leave

        Dim txtBox As TextBox

        txtBox = CType(sender, TextBox)

        ' Leaving the client-code box copies its trimmed value into the contact box only when that
        ' box is blank, so an existing contact is never overwritten.
        If txtBox.Name.Trim().ToUpper() = txtCodigoClienteWS.Name.Trim().ToUpper() Then
            If String.IsNullOrEmpty(txtPersonaContactoWS.Text.Trim()) Then
                txtPersonaContactoWS.Text = txtBox.Text.Trim()
            End If
        End If

        txtBox.BackColor = SystemColors.Window

    End Sub

    ''' <summary>
    ''' Runs on the delete, save and close-and-delete buttons. It clears the error marks on client
    ''' code and password and resets the communications counter.
    ''' </summary>
    Private Sub AnularAvisosError(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBorrar.Click, btnGuardarConfiguracion.Click, btnCerrarYBorrar.Click

        ErroresCalibracion.SetError(txtCodigoClienteWS, "")
        ErroresCalibracion.SetError(txtPasswordWS, "")

        'inicializamos varibles contadores
        iCuentaComunicaciones = 0
    End Sub

    Private Sub lvwRegistros_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwRegistros.MouseUp

    End Sub

    ''' <summary>
    ''' Rebuilds the ten lvwBBDD columns. Clear comes first so that repeated calls do not duplicate
    ''' headers. The column order must match the SubItems order in CargaBBDD.
    ''' </summary>
    Private Sub SetColumnasVistaBBDD()
        Dim colCabeceras As ListView.ColumnHeaderCollection

        colCabeceras = Me.lvwBBDD.Columns()

        colCabeceras.Clear()

        colCabeceras.Add("ID", 100, HorizontalAlignment.Center)
        colCabeceras.Add("Job", 50, HorizontalAlignment.Center)
        colCabeceras.Add("Fecha", 70, HorizontalAlignment.Center)
        colCabeceras.Add("Trz", 70, HorizontalAlignment.Left)
        colCabeceras.Add("Puente", 70, HorizontalAlignment.Left)
        colCabeceras.Add("Alt.", 70, HorizontalAlignment.Left)
        colCabeceras.Add("Anch.", 70, HorizontalAlignment.Left)
        colCabeceras.Add("Ojo", 50, HorizontalAlignment.Center)
        colCabeceras.Add("Tipo", 50, HorizontalAlignment.Center)
        colCabeceras.Add("N.pts", 50, HorizontalAlignment.Center)

        colCabeceras = Nothing
    End Sub

    ''' <summary>
    ''' Appends every stored reading to lvwBBDD without clearing existing rows. Any error, including
    ''' an unrecognised database setting, is shown in a message box rather than thrown.
    ''' </summary>
    Private Sub CargaBBDD()
        Try

            Dim oLecturas As List(Of clsLecturasTrazador)
            ' Declared without a type, so the calls below are resolved late, at run time.
            Dim oBBDD

            oLecturas = New List(Of clsLecturasTrazador)

            Dim sBaseDatos As String = ConfigurationManager.AppSettings("BaseDatosLocal")
            ' Only the value "SQLite" is accepted; any other value, or a missing setting, raises a
            ' database exception.
            Select Case sBaseDatos
                Case "SQLite"
                    oBBDD = New Clases.clsSQLiteTrazador()

                Case Else
                    Throw New Excepciones.ExcepcionBaseDatos([Enum].eTipoErrorBaseDatos.NO_IDENTIFICADA, "")
            End Select


            ' If the connection cannot be verified, the method returns silently and no message is
            ' shown.
            Try
                oBBDD.ConectarParaVerifica()
            Catch ex As Exception
                Exit Sub
            End Try

            oBBDD.RecuperarLecturas(oLecturas, False, "")
            oBBDD.Cerrar()

            If oLecturas.Count <= 0 Then
                Exit Sub
            End If

            Dim jobActual As String = ""
            Dim item As ListViewItem
            For Each objLectura As clsLecturasTrazador In oLecturas

                ' Groups rows by runs of equal ID_JOB. Only the first row of a run fills ID, job,
                ' date, tracer and bridge. For example, IDs A, A, B give a full row, a row with
                ' blank identity columns, and then another full row. A job that comes back later,
                ' after a different one, gets a full row again.
                If jobActual <> objLectura.ID_JOB Then

                    jobActual = objLectura.ID_JOB

                    item = New ListViewItem(objLectura.ID_JOB)

                    item.SubItems.Add(objLectura.JOB)
                    item.SubItems.Add(Utilidades.UtilidadesTrazador.GetFecha(objLectura.FECHA))
                    item.SubItems.Add(objLectura.TRAZADOR)
                    item.SubItems.Add(objLectura.PUENTE)

                Else
                    ' The empty constructor leaves the first column blank, and the four empty
                    ' subitems keep the later values aligned under their headers.
                    item = New ListViewItem()

                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If
                item.SubItems.Add(objLectura.ALTURA_BOX)
                item.SubItems.Add(objLectura.ANCHURA_BOX)
                item.SubItems.Add(objLectura.LENTE)
                item.SubItems.Add(objLectura.TIPO_PUNTOS)
                item.SubItems.Add(CStr(objLectura.NUMERO_PUNTOS))

                ' Keeps the reading object on the row so ItemActivate can open it without querying
                ' again.
                item.Tag = objLectura

                lvwBBDD.Items.Add(item)

            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text.Trim())
        End Try

    End Sub

    ''' <summary>
    ''' Opens the stored reading behind the first selected row in a modal dialog.
    ''' </summary>
    Private Sub lvwBBDD_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwBBDD.ItemActivate
        Dim item As ListViewItem = Me.lvwBBDD.SelectedItems(0)

        Dim frmDatos As frmDatosBD = New frmDatosBD(CType(item.Tag, clsLecturasTrazador))

        frmDatos.ShowDialog(Me)

        frmDatos = Nothing

    End Sub

#End Region

#Region "Agente TRAZADOR"

    ''' <summary>
    ''' If opening the host throws, it is closed with the inactive status, and the tray icon
    ''' switches to the disabled icon loaded from the assembly's embedded resources. The exception
    ''' is not shown to the user.
    ''' </summary>
    Private Sub btnStartAgente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartAgente.Click

        Try
            UtilidadesTrazador.AbrirHost(mncEstado.Text.Trim, My.Resources.Strings.agente_activo.ToUpper(), NombrePC, IP, NumeroPuerto)
        Catch ex As Exception
            UtilidadesTrazador.CerrarHost(mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper())
            NotifyIcon1.Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("EvsaZa.AgenteTrazador.alroza9_disabled.ico"))
        End Try
    End Sub

#End Region

#Region "Importaci?n de datos"

    ''' <summary>
    ''' The timer is stopped while a folder import runs so that no tick starts another import during
    ''' a slow one. An exception from either call leaves the timer stopped.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Enabled = False

        UtilidadesTrazador.CapturaLecturesEssilor(Ruta_Importacion)
        ActualizarNumeroLecturas()

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Besides switching the timer, it records "S" or "N" in Activar_Importacion, which
    ''' Button1_Click reads to decide whether to restart the timer.
    ''' </summary>
    Private Sub cbxTimerImportacion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxTimerImportacion.CheckedChanged
        If cbxTimerImportacion.Checked Then
            Timer1.Enabled = True
            Activar_Importacion = "S"
        Else
            Timer1.Enabled = False
            Activar_Importacion = "N"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim fldrBrowser As FolderBrowserDialog = New FolderBrowserDialog()

        ' The timer and its checkbox are disabled while the folder dialog is open, so no import
        ' starts against the path being changed.
        Timer1.Enabled = False
        cbxTimerImportacion.Enabled = False

        ' The dialog starts at the current path only if that folder still exists.
        If My.Computer.FileSystem.DirectoryExists(Ruta_Importacion) Then
            fldrBrowser.SelectedPath = Ruta_Importacion
        End If

        fldrBrowser.ShowNewFolderButton = False
        fldrBrowser.ShowDialog()
        ' SelectedPath is taken whatever the dialog result, and it is shown in the text box.
        Ruta_Importacion = fldrBrowser.SelectedPath
        txtRutaImportacion.Text = Ruta_Importacion

        ' Restarts the timer when the flag holds either "S" or "Y".
        If ((Activar_Importacion = "Y") Or (Activar_Importacion = "S")) Then
            Timer1.Enabled = True
        End If

        cbxTimerImportacion.Enabled = True

    End Sub

    Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportar.Click
        Dim ofd As New OpenFileDialog
        Dim dlgOFD As DialogResult

        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        ofd.InitialDirectory = Fichero_Importacion
        dlgOFD = ofd.ShowDialog

        ' Stored whatever the dialog result, and it becomes the next InitialDirectory.
        Fichero_Importacion = ofd.FileName

        If dlgOFD = System.Windows.Forms.DialogResult.OK Or dlgOFD = System.Windows.Forms.DialogResult.Yes Then
            Dim sRutaAImportar As String
            ' Splits the chosen path into folder and name by removing the safe file name. For
            ' example, C:\imp\lect.txt gives "C:\imp\" and "lect.txt".
            sRutaAImportar = Fichero_Importacion.Replace(ofd.SafeFileName, "")
            Dim sNombreInicial As String = ofd.FileName.Replace(sRutaAImportar, "")

            Try

                Dim resp As String
                Dim ficherosOMA As ArrayList = New ArrayList()

                resp = UtilidadesTrazador.ImportaFichero(sNombreInicial, sRutaAImportar, Nothing, "", False, ficherosOMA)

                ' A non-empty reply from ImportaFichero is shown as a warning. It stops the import
                ' before the count refresh and the OMA save.
                If resp.Trim() <> "" Then
                    MsgBox(resp, vbOKOnly, "ATENCIÓN")
                    Exit Sub
                End If

                ActualizarNumeroLecturas()

                GuardarLecturaEnFicheroOMAyAceptar(ficherosOMA)

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "Utilidades.CapturaLecturesEssilor")
                LogAgenteTrazador.EscribirEventLog(Fichero_Importacion, "Fichero->")

                MsgBox("Error importando fichero: " & Fichero_Importacion, vbOKOnly, "Atención")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Converts the seconds in the control to milliseconds for Timer1. For example, 2.5 becomes
    ''' 2500; the seconds are also kept as a string in Periodo_Importacion.
    ''' </summary>
    Private Sub nudFrecuencia_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudFrecuencia.ValueChanged
        Periodo_Importacion = CStr(nudFrecuencia.Value)
        Timer1.Interval = CInt(CDbl(Periodo_Importacion) * 1000)
    End Sub

    ''' <summary>
    ''' Returns Yes unless the right and left perimeters differ by more than Dif_Perimetro divided
    ''' by 100; in that case the user's Yes/No answer is returned. For example, a setting of "150"
    ''' gives a threshold of 1.5, and 152.3 against 150.1 differs by 2.2, so the user is asked.
    ''' </summary>
    Private Function oMiraSiDifPerimetro(ByVal sPerOD As String, ByVal sPerOI As String) As MsgBoxResult
        Dim iResp As MsgBoxResult

        iResp = MsgBoxResult.Yes

        ' Val reads only '.' as the decimal point. When the culture uses '.', commas in both
        ' perimeters are turned into dots, and the shared Dif_Perimetro field is also rewritten in
        ' place.
        If System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = "," Then
            'para que funcione el VAL un punto se convierte en sequeixcal d resultat
        ElseIf System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = "." Then
            Dif_Perimetro = Dif_Perimetro.Replace(",", ".")
            sPerOD = sPerOD.Replace(",", ".")
            sPerOI = sPerOI.Replace(",", ".")
        End If


        ' If either perimeter is blank, no check is made and Yes is returned.
        If sPerOD.Trim() <> "" And sPerOI.Trim() <> "" Then
            Dim dbl_result As Double
            Dim sMsg As String

            dbl_result = Math.Abs(Val(sPerOD.Trim()) - Val(sPerOI.Trim()))
            sMsg = ""
            sMsg = "Dif_Perimetro:" & (Val(Dif_Perimetro.Trim()) / 100.0).ToString() & "  Diferencia per?metros:" & dbl_result.ToString() & "  PerOD:" & sPerOD.Trim() & "  PerOI:" & sPerOI.Trim()
            Utilidades.LogAgenteTrazador.EscribirEventLog(sMsg, "RECEPCIÓN DE DATOS. Mira diferencias perímetro")

            If dbl_result > (Val(Dif_Perimetro.Trim()) / 100.0) Then
                ' In the resource text, {0} is replaced by the difference formatted as
                ' millimetres, such as "2.2 mm", and {1} by a line break.
                sMsg = My.Resources.Strings.error_Diferencia_Perimetro.Replace("{0}", Format(dbl_result, "0.## mm"))
                sMsg = sMsg.Replace("{1}", vbCrLf)
                iResp = MsgBox(sMsg, MsgBoxStyle.YesNo, "Atenci?n")
            End If
        End If

        Return iResp

    End Function

    ''' <summary>
    ''' Selects from the table and compares each column name from the reader against the trimmed
    ''' field name, case-insensitively. The table name is wrapped in double quotes with inner quotes
    ''' doubled, so it is read as a single identifier. Errors are logged and rethrown.
    ''' </summary>
    Public Function MirarSiExisteCampo(ByVal sTabla As String, ByVal sCampo As String) As Boolean
        MirarSiExisteCampo = False

        Try
            Dim DbComand As SQLite.SQLiteCommand
            Dim dbDataReader As SQLite.SQLiteDataReader

            BBDD.conectar()
            DbComand = New SQLite.SQLiteCommand
            DbComand.Connection = BBDD.conexion
            'le pasamos el comando
            DbComand.CommandText = "SELECT * FROM """ & sTabla.Replace("""", """""") & """"
            dbDataReader = DbComand.ExecuteReader

            For ifields As Integer = 0 To dbDataReader.FieldCount - 1
                If dbDataReader.GetName(ifields).ToUpper() = sCampo.Trim().ToUpper() Then
                    MirarSiExisteCampo = True
                    Exit For
                End If
            Next
            dbDataReader.Close()

        Catch ex As Exception
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.MirarSiExisteCampo")
            Throw ex
        Finally
            BBDD.cerrar()
        End Try

    End Function

    ''' <summary>
    ''' Looks for a table row with the given name in sqlite_master, passing the name as a parameter.
    ''' Any returned row means the table exists.
    ''' </summary>
    Public Function MirarSiExisteTabla(ByVal sTabla As String) As Boolean
        MirarSiExisteTabla = False

        Try
            Dim DbComand As SQLite.SQLiteCommand
            Dim dbDataReader As SQLite.SQLiteDataReader

            BBDD.conectar()
            DbComand = New SQLite.SQLiteCommand
            DbComand.Connection = BBDD.conexion
            'le pasamos el comando
            DbComand.CommandText = "select * from sqlite_master where type='table' and name=@nombreTabla"
            DbComand.Parameters.AddWithValue("@nombreTabla", sTabla)
            dbDataReader = DbComand.ExecuteReader

            If dbDataReader.HasRows = True Then
                MirarSiExisteTabla = True
            End If
            dbDataReader.Close()

        Catch ex As Exception
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.MirarSiExisteTabla")
            Throw ex
        Finally
            BBDD.cerrar()
        End Try

    End Function

    'guarda en log las entradas del buffer
    Private Sub GuardaLecturaBufferPortSerie(sNombreFuncion As String, Optional ByVal BCadBytes() As Byte = Nothing, Optional ByVal sCadenaLeida As String = "")
        ' Builds the log text. When bytes are given, each byte becomes its character in angle
        ' brackets, so 65 and 66 give "<A><B>". The byte array is used in preference to the string
        ' when both are passed.
        Dim sCadena As String = "Lectura Buffer: "
        Dim binValor As Byte

        If BCadBytes IsNot Nothing Then
            For Each binValor In BCadBytes
                sCadena = sCadena & "<" & Chr(binValor) & ">"
            Next
        ElseIf sCadenaLeida <> "" Then
            sCadena = sCadena & sCadenaLeida
        End If

        Utilidades.LogAgenteTrazador.EscribirEventLog(sCadena, sNombreFuncion)

    End Sub

#End Region

    ''' <summary>
    ''' Calls ObtenerUltimaLectura on a new service instance and shows how many readings came back.
    ''' Any failure is shown in a message box.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim oServicio As ServicioAgenteTrazador
            Dim oLecturas As List(Of clsLecturasTrazador)

            oServicio = New ServicioAgenteTrazador()

            oLecturas = oServicio.ObtenerUltimaLectura()

            MsgBox("Ha respost amb " & oLecturas.Count & " registres")

        Catch ex As Exception
            MsgBox("Error en la lectura: " & ex.Message)
        End Try
    End Sub

#Region " Timer manipulaci?n cadena control "

    ''' <summary>
    ''' Works as a one-shot timer: it sets bTimeOutSTD and stops itself. Then, only when Protocolo
    ''' equals the basic protocol value checked here, it runs that protocol's reception routine,
    ''' showing and rethrowing any error.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        bTimeOutSTD = True

        Timer2.Stop()
        Timer2.Enabled = False

        If Protocolo = "NIDEKSTDBasico" Then

            Try
                'ahora recibe de forma permanente, sin intervenci?n del operario

                RecepcionDeDatos_NIDEKSTD()

            Catch ex As Exception
                MsgBox(ex.Message)
                Throw ex
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Removes the file-saving tab from the tab control; nothing in this code adds it back.
    ''' </summary>
    Private Sub btnEsconder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsconder.Click
        TabControl1.TabPages.Remove(tbpGuardaFicheros)
    End Sub

    ''' <summary>
    ''' Discards whatever sCadenaControl has collected at each tick. Stopping and starting again
    ''' restarts the count for the next interval.
    ''' </summary>
    Private Sub tTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tTimer.Tick
        tTimer.Stop()
        sCadenaControl = ""
        tTimer.Start()
    End Sub
#End Region


    ''' <summary>
    ''' A failure to connect is reported, but the updates are still attempted. Checkbox states are
    ''' saved as "1"/"0" in XTRA1 and XTRA4 and as "S"/"N" in ACTIVAR_OMA_TCPIP. Single quotes in
    ''' the text fields are doubled. With no WHERE clause, every CONFIG row is updated.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click

        Try
            BBDD.conectar()
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.btnGuardar_Click, Abrir BBDD")
            MsgBox(ex.Message)
        End Try

        Try
            Dim sGuardar As String

            sGuardar = "0"
            If cbxGuardarFicheros.Checked = True Then
                sGuardar = "1"
            End If
            'guardamos estado guardar ficheros
            BBDD.ejecutarcomando("UPDATE CONFIG SET XTRA1='" & sGuardar & "'")
            BBDD.ejecutarcomando("UPDATE CONFIG SET XTRA2='" & txtRutaGuardarFicheros.Text.Replace("'", "''") & "'")
            BBDD.ejecutarcomando("UPDATE CONFIG SET XTRA3='" & txtNombreFicheroGuardar.Text.Replace("'", "''") & "'")
            sGuardar = "0"
            If cbxSiempreMismoFichero.Checked = True Then
                sGuardar = "1"
            End If
            'si se salva siempre en el mismo fichero
            BBDD.ejecutarcomando("UPDATE CONFIG SET XTRA4='" & sGuardar & "'")
            sGuardar = "N"
            If cbxActivarOMATCPIP.Checked = True Then
                sGuardar = "S"
            End If
            'guardamos estado activar OMA TCPIP
            BBDD.ejecutarcomando("UPDATE CONFIG SET ACTIVAR_OMA_TCPIP='" & sGuardar & "'")
            MsgBox(My.Resources.Strings.aviso_guardado_correctamente)

        Catch ex As Exception
            ' Save errors are logged and rethrown, and the connection is closed in Finally either
            ' way.
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.btnGuardar_Click, Guardar datos BDD")
            Throw ex
        Finally
            BBDD.cerrar()
        End Try

    End Sub

End Class
