' Loads the tracer agent's options from the first row of the SQLite CONFIG table and opens the
' serial port used to talk to the tracer. LeerDatosGuardarFichero fills the file-saving controls,
' while cargaOpcionesProtocolo calls leeOpcionesProtocolo to read the protocol settings into ByRef
' locals, then copies them into the form controls and into Agente_TRAZADOR. Each read opens the
' shared UtilidadesTrazador.BBDD connection and closes it in a Finally block, so these calls must
' not overlap. The change handlers at the end keep Agente_TRAZADOR in step with the controls, but
' only while its MODELO is "OMA GENERICO".
Imports System.ServiceModel
Imports System.IO.Ports
Imports System.Data.SQLite
Imports System.ServiceModel.Description
Imports System.Threading
Imports System.Net.Sockets
Imports Indonet9_9.Indonet.Comm

Imports EvsaZa.AgenteTrazador.Clases
Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Variables Globales"

    ''''''''''''''''''''''''''''''''''''''''''''''
    'Declaracion del objeto Trazador para trabajar


#End Region

    ''' <summary>
    ''' Este procedimiento Lee los datos de la tabla CONFIG, propiedades para guardar
    ''' las consultas en un fichero
    ''' </summary>
    Private Sub LeerDatosGuardarFichero()
        Try
            ' The connection is opened in its own Try, so a failure here is logged and shown, yet
            ' the query below is still attempted.
            UtilidadesTrazador.BBDD.Conectar()
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.LeerDatosGuardarFichero, Abrir BBDD")
            MsgBox(ex.Message)
        End Try

        Dim datareader As SQLiteDataReader


        Try
            ' Only the first row of CONFIG is used: XTRA1 drives the save-to-file box, XTRA2 the
            ' folder, XTRA3 the file name and XTRA4 the same-file box, with "1" meaning checked.
            datareader = UtilidadesTrazador.BBDD.ejecutarconsulta("SELECT * FROM CONFIG ")
            If (datareader.HasRows()) Then
                datareader.Read()

                ' Any value other than exactly "1" leaves the box unchecked.
                If datareader("XTRA1") = "1" Then
                    cbxGuardarFicheros.Checked = True
                Else
                    cbxGuardarFicheros.Checked = False
                End If
            End If

            txtRutaGuardarFicheros.Text = datareader("XTRA2")
            txtNombreFicheroGuardar.Text = datareader("XTRA3")

            tbDEFI.Text = datareader("DEF")

            If (datareader("XTRA4") = "1") Then
                cbxSiempreMismoFichero.Checked = True
            Else
                cbxSiempreMismoFichero.Checked = False
            End If

            ' The description is only loaded when chkDescripcion is already checked, so the result
            ' depends on that box having been set before this call; otherwise the text box is
            ' cleared and disabled.
            If chkDescripcion.Checked = True Then
                tbDescripcionTrz.Text = "" & datareader("DESCRIPCION")
            Else
                tbDescripcionTrz.Text = ""
                tbDescripcionTrz.Enabled = False
            End If

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.LeerDatosGuardarFichero, Leer datos BDD")
            MsgBox(ex.Message)
        Finally
            ' Closes the reader and the connection whether or not the reads succeeded.
            If datareader IsNot Nothing Then datareader.Close()
            UtilidadesTrazador.BBDD.Cerrar()
        End Try


    End Sub


    ''' <summary>
    ''' Abre un explorador de carpetas para darle a la persona la opcion
    ''' de ir eligiendo la ruta donde quieren guardar el fichero
    ''' </summary>
    ''' <param name="sender">Control</param>
    ''' <param name="e">Eventos</param>
    Private Sub btnBuscarRuta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscarRuta.Click


        Try

            FolderBrowserDialog1.ShowNewFolderButton = True
            FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
            ' The browser starts at the folder already typed, and the text box only changes when
            ' the user confirms with OK, so cancelling keeps the old path.
            FolderBrowserDialog1.SelectedPath = txtRutaGuardarFicheros.Text
            Dim dlgResult As DialogResult = FolderBrowserDialog1.ShowDialog()
            If dlgResult = DialogResult.OK Then
                txtRutaGuardarFicheros.Text = FolderBrowserDialog1.SelectedPath
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Abre el puerto y realiza las pruebas necesarias despues de
    ''' seleccionar una MARCA/MODELO
    ''' </summary>
    ''' <param name="sender">Control</param>
    ''' <param name="e">Eventos</param>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Reopens the port with the current settings, throws away whatever the tracer has pending,
        ' waits, and then switches the buttons to the open state; any exception is swallowed and
        ' only the cursor is restored.
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim aux As String
            Dim DTR_AUX As String = ""
            Dim RTS_AUX As String = ""

            'Cierra el puerto serie antes de volver a abrirlo
            If PuertoSerie.IsOpen Then
                PuertoSerie.Close()
            End If

            ' DTR and RTS states are passed only for the "OMA GENERICO" model; for any other model
            ' empty strings are passed instead.
            If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then
                DTR_AUX = Agente_TRAZADOR.DTR_STATE
            Else
                DTR_AUX = ""
            End If

            If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then
                RTS_AUX = Agente_TRAZADOR.RTS_STATE
            Else
                RTS_AUX = ""
            End If

            UtilidadesTrazador.IniciarPuertoSerie(PuertoSerie, cmbPuertoSerie, NombrePuerto, Velocidad, Paridad, BitsDeDatos, BitsDeStop, Agente_TRAZADOR.MODELO, DTR_AUX, RTS_AUX)

            Thread.Sleep(100)
            ReinicioEstructurasParaLectura()

            aux = ""
            ' Reads and discards incoming data in 100 ms rounds until a read returns nothing, so
            ' bytes already waiting are dropped rather than read as tracer data; the loop keeps
            ' going as long as data keeps arriving.
            While PuertoSerie.ReadExisting <> ""
                ReinicioEstructurasParaLectura()
                PuertoSerie.DiscardInBuffer()
                PuertoSerie.DiscardOutBuffer()
                Thread.Sleep(100)
            End While

            ' Six rounds of 2000 ms each add about 12 seconds on the UI thread, resetting the
            ' reading structures before every wait.
            For index As Integer = 0 To 5 Step 1
                ReinicioEstructurasParaLectura()
                Thread.Sleep(2000)
            Next


            ' After the wait, the buffered text and both port buffers are cleared again before the
            ' open button is disabled and the close button enabled.
            DatosTrazador = ""
            PuertoSerie.DiscardInBuffer()
            PuertoSerie.DiscardOutBuffer()
            Button3.Enabled = False
            btnCerrarPuerto.Enabled = True
            GuardaEstadoPuertoEnBD()

            UtilidadesTrazador.AvisoPuerto("EstadoMenu", "", True, False)

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Fills the protocol controls and Agente_TRAZADOR from CONFIG, and does nothing at all unless
    ''' MODELO is "OMA GENERICO".
    ''' </summary>
    Private Sub cargaOpcionesProtocolo()
        'sEnviarCRC, sTerminacion, sModelo, sDescripcion, sActivarDescripcion, iTipoCodigoPuntos, sTag_Final_Datos, sFinalCampoRespuesta, sVersionOMA,
        'sNumPuntosRadios, sNumPuntosAlturas, sEscribirWrite, sDTRState, sRTSState, sDEF

        'Modelo generico
        Dim auxEnviarCRC As String = ""
        Dim auxTerminacion As String = ""
        ' These defaults only matter when the read stops early: any argument leeOpcionesProtocolo
        ' does not reach keeps its value here, such as "2" for the model and "ON" for DTR and RTS.
        Dim auxModelo As String = "2"
        Dim auxDescripcion As String = ""
        Dim auxActivarDescripcion As String = ""
        Dim auxTipoCodigoPuntos As Integer
        Dim auxTag_Final_Datos As String = ""
        Dim auxFinalCampoRespuesta As String = ""
        Dim auxVersionOMA As String = ""
        Dim auxNumPuntosRadios As String = ""
        Dim auxNumPuntosAlturas As String = ""
        Dim auxEscribirWrite As String = ""
        Dim auxDTRState As String = "ON"
        Dim auxRTSState As String = "ON"
        Dim auxDEF As String = ""

        Dim auxACTIVAROMATCPIP As String = "N"

        If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then

            leeOpcionesProtocolo(auxEnviarCRC, auxTerminacion, auxModelo, auxDescripcion, auxActivarDescripcion, auxTipoCodigoPuntos, auxTag_Final_Datos, auxFinalCampoRespuesta, auxVersionOMA, auxNumPuntosRadios,
                                  auxNumPuntosAlturas, auxEscribirWrite, auxDTRState, auxRTSState, auxDEF, auxACTIVAROMATCPIP)

            ' CRC is on only for exactly "S"; cbxCRC_CheckedChanged writes back the same "S"/"N"
            ' codes.
            cbxCRC.Checked = IIf(auxEnviarCRC = "S", True, False)
            ' Setting these controls can raise the change handlers at the end of the file, which
            ' may write the same values into Agente_TRAZADOR before the explicit assignments below
            ' repeat them.
            cmbTerminacion.SelectedItem = auxTerminacion
            txtMODELO.Text = auxModelo
            tbDescripcionTrz.Text = auxDescripcion

            If auxActivarDescripcion = "YES" Then
                chkDescripcion.Checked = True
            Else
                chkDescripcion.Checked = False
            End If

            ' The integer code is turned back into text because the combo box items are compared
            ' as strings.
            cmbTiposCodificacionPuntos.SelectedItem = auxTipoCodigoPuntos.ToString
            cmbTagFinalDatos.SelectedItem = auxTag_Final_Datos
            cmbFinalCampoRespuesta.SelectedItem = auxFinalCampoRespuesta
            txtVERSIONOMA.Text = auxVersionOMA
            txtNumRadios.Text = auxNumPuntosRadios
            txtNumAlturas.Text = auxNumPuntosAlturas

            ' Write and WriteLine share one flag: "S" picks Write, "N" picks WriteLine, and any
            ' other value leaves both unchecked.
            rbWrite.Checked = (auxEscribirWrite = "S")
            rbWriteLine.Checked = (auxEscribirWrite = "N")

            cmbDTR.SelectedItem = auxDTRState
            cmbRTS.SelectedItem = auxRTSState
            tbDEFI.Text = auxDEF

            If auxACTIVAROMATCPIP = "S" Then
                Me.cbxActivarOMATCPIP.Checked = True
            Else
                Me.cbxActivarOMATCPIP.Checked = False
            End If

            ' Copies the protocol values into Agente_TRAZADOR directly, which also covers the
            ' point counts that have no change handler in this file.
            Agente_TRAZADOR.ENVIAR_CRC = auxEnviarCRC
            Agente_TRAZADOR.FINAL_CAMPO = auxTerminacion
            Agente_TRAZADOR.TIPO_CODIFICACION_PUNTOS = auxTipoCodigoPuntos
            Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG = auxTag_Final_Datos
            Agente_TRAZADOR.PROTOCOLO.VERSION = auxVersionOMA
            Agente_TRAZADOR.FINAL_CAMPO_RESPUESTA = auxFinalCampoRespuesta
            Agente_TRAZADOR.NUM_PUNTOS_ALTURAS = auxNumPuntosAlturas
            Agente_TRAZADOR.NUM_PUNTOS_RADIOS = auxNumPuntosRadios
            Agente_TRAZADOR.MODELO_TRAZADOR = auxModelo
            Agente_TRAZADOR.ESCRIBIR_WRITE = auxEscribirWrite
            Agente_TRAZADOR.DTR_STATE = auxDTRState
            Agente_TRAZADOR.RTS_STATE = auxRTSState
            Agente_TRAZADOR.DEF = auxDEF


        End If
    End Sub

    ''' <summary>
    ''' Reads the first CONFIG row into the ByRef arguments and returns True once the columns up to
    ''' DEF have been read. Arguments it does not reach keep the caller's values. It also writes
    ''' tbDescripcionTrz and tbDEFI itself, so it changes the form as well as its arguments.
    ''' </summary>
    Private Function leeOpcionesProtocolo(ByRef sEnviarCRC As String, ByRef sTerminacion As String, ByRef sModelo As String, ByRef sDescripcion As String, ByRef sActivarDescripcion As String,
                                          ByRef iTipoCodigoPuntos As Integer, ByRef sTag_Final_Datos As String, ByRef sFinalCampoRespuesta As String, ByRef sVersionOMA As String,
                                          ByRef sNumPuntosRadios As String, ByRef sNumPuntosAlturas As String, ByRef sEscribirWrite As String, ByRef sDTRState As String, ByRef sRTSState As String,
                                          ByRef sDEF As String, ByRef sACTIVAR_OMA_TCPIP As String) As Boolean

        Dim bRet As Boolean = False

        Dim datareader As SQLiteDataReader
        Dim sqlQuery As String = "SELECT * FROM CONFIG"
        datareader = Nothing

        UtilidadesTrazador.BBDD.Conectar()
        Try
            ' A failed query is ignored and leaves datareader as Nothing, so the Read below throws
            ' and is caught by the next Try.
            datareader = UtilidadesTrazador.BBDD.EjecutarConsulta(sqlQuery)

        Catch ex As Exception

        End Try
        Try


            If datareader.Read() Then
                sEnviarCRC = datareader("ENVIARCRC")
                sTerminacion = datareader("TERMINACION")
                sModelo = datareader("MODELO")
                sDescripcion = datareader("DESCRIPCION")
                sActivarDescripcion = datareader("ACTIVARDESCRIPCION")
                ' CInt converts the stored code, for example a text value "3" becomes 3; a value
                ' that cannot be converted throws and skips every read after it.
                iTipoCodigoPuntos = CInt(datareader("TIPO_CODIFICACION_PUNTOS"))
                sTag_Final_Datos = datareader("TAG_FINAL_DATOS")
                sFinalCampoRespuesta = datareader("FINAL_DE_CAMPO_RESPUESTA")
                sVersionOMA = datareader("VERSION_OMA")
                sNumPuntosRadios = datareader("NUM_PUNTOS_RADIOS")
                sNumPuntosAlturas = datareader("NUM_PUNTOS_ALTURAS")
                sEscribirWrite = datareader("ESCRIBIR_WRITE")
                sRTSState = datareader("RTS_STATE")
                sDTRState = datareader("DTR_STATE")
                sDEF = datareader("DEF")
                bRet = True
                ' This column is read after bRet is set, so a failure here still returns True
                ' while leaving sACTIVAR_OMA_TCPIP as passed in.
                sACTIVAR_OMA_TCPIP = datareader("ACTIVAR_OMA_TCPIP")
            End If
        Catch ex As Exception

        Finally
            If datareader IsNot Nothing Then
                datareader.Close()
            End If
            UtilidadesTrazador.BBDD.Cerrar()

        End Try

        ' Runs after the connection is closed, using whatever sActivarDescripcion and sDescripcion
        ' hold at that point, whether read here or passed in.
        If sActivarDescripcion = "YES" Then
            tbDescripcionTrz.Text = "" & sDescripcion
        Else
            tbDescripcionTrz.Text = ""
        End If

        tbDEFI.Text = sDEF.ToString

        Return bRet
    End Function

    ''' <summary>
    ''' Each handler below copies its control into Agente_TRAZADOR only for the generic model, so
    ''' changes made while another model is selected are not stored on the agent.
    ''' </summary>
    Private Sub cmbTerminacion_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerminacion.SelectedValueChanged
        If Agente_TRAZADOR.modelo = "OMA GENERICO" Then
            Agente_TRAZADOR.FINAL_CAMPO = cmbTerminacion.SelectedItem
        End If
    End Sub

    Private Sub cbxCRC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxCRC.CheckedChanged
        If Agente_TRAZADOR.modelo = "OMA GENERICO" Then
            ' Stores "S" or "N", the same codes read from the ENVIARCRC column.
            Agente_TRAZADOR.ENVIAR_CRC = IIf(cbxCRC.Checked, "S", "N")
        End If
    End Sub

    Private Sub cmbTagFinalDatos_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTagFinalDatos.SelectedValueChanged
        If Agente_TRAZADOR.modelo = "OMA GENERICO" Then
            Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG = cmbTagFinalDatos.SelectedItem
        End If
    End Sub

    Private Sub cmbTiposCodificacionPuntos_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTiposCodificacionPuntos.SelectedValueChanged
        If Agente_TRAZADOR.modelo = "OMA GENERICO" Then
            ' The selected item is the text form of the code that cargaOpcionesProtocolo put into
            ' the combo box.
            Agente_TRAZADOR.TIPO_CODIFICACION_PUNTOS = cmbTiposCodificacionPuntos.SelectedItem
        End If
    End Sub

    Private Sub cmbFinalCampoRespuesta_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFinalCampoRespuesta.SelectedValueChanged
        If Agente_TRAZADOR.modelo = "OMA GENERICO" Then
            Agente_TRAZADOR.FINAL_CAMPO_RESPUESTA = cmbFinalCampoRespuesta.SelectedItem
        End If
    End Sub

    Private Sub txtVERSIONOMA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVERSIONOMA.TextChanged
        If Agente_TRAZADOR.modelo = "OMA GENERICO" Then
            ' This writes VERSION_OMA on the agent, while cargaOpcionesProtocolo puts the version
            ' it reads into PROTOCOLO.VERSION.
            Agente_TRAZADOR.VERSION_OMA = txtVERSIONOMA.Text
        End If
    End Sub

    Private Sub txtMODELO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMODELO.TextChanged
        If Agente_TRAZADOR.modelo = "OMA GENERICO" Then
            ' Edits to the model text feed MODELO_TRAZADOR, which is a separate property from the
            ' MODELO value tested in the condition.
            Agente_TRAZADOR.MODELO_TRAZADOR = txtMODELO.Text
        End If
    End Sub
End Class
