' Manages the serial link to a lens tracer: it reopens the port, receives incoming data and
' chooses a decoding path for each tracer model. ReiniciaPuerto reopens and drains the port.
' PuertoSerie_DataReceived is the event entry point; it picks a representation format from
' Agente_TRAZADOR.MODELO and calls RecepcionDeDatos. RecepcionDeDatos builds up text in
' sTemporal/DatosTrazador or bytes in byteTemporal, and bNuevaTransmision marks where the next
' frame starts. Complete frames go to the decoders and then to TrataDatos. UI updates from the
' receive thread go through the Invoke-based helpers.
Imports System.Threading
Imports System.IO.Ports
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Utilidades.Enumeraciones
Imports System.Data.SQLite
Imports System.Net.Sockets
Imports System.Windows.Forms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Puerto serie
    'datos recibidos
    'array de lecturas del trazador

    Private Sub ReiniciaPuerto()
        ' Reopens the port with the configured parameters and drains whatever was pending, so a
        ' stale partial trace is not read as the start of a new one.
        Try
            Cursor = Cursors.WaitCursor
            If PuertoSerie.IsOpen Then
                PuertoSerie.Close()
            End If

            ' DTR and RTS states are passed only for "OMA GENERICO"; every other model gets empty
            ' strings and keeps the defaults of IniciarPuertoSerie.
            Dim sDTRTemporal As String = ""
            If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then
                sDTRTemporal = Agente_TRAZADOR.DTR_STATE
            End If

            Dim sRTSTemporal As String = ""
            If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then
                sRTSTemporal = Agente_TRAZADOR.RTS_STATE
            End If

            UtilidadesTrazador.IniciarPuertoSerie(PuertoSerie, cmbPuertoSerie, NombrePuerto, Velocidad, Paridad, BitsDeDatos, BitsDeStop, Agente_TRAZADOR.MODELO, sDTRTemporal, sRTSTemporal)

            Thread.Sleep(100)

            ReinicioEstructurasParaLectura()
            ' Keeps resetting the read structures and discarding both buffers until a read returns
            ' nothing, so data still arriving from the tracer is flushed too.
            While PuertoSerie.ReadExisting() <> ""
                ReinicioEstructurasParaLectura()
                PuertoSerie.DiscardInBuffer()
                PuertoSerie.DiscardOutBuffer()
                Thread.Sleep(100)
            End While

            Dim iContador As Integer = 0

            ' Two more reset-and-wait rounds of 100 ms each, giving the line about 200 ms of
            ' silence before reception is armed.
            Do
                ReinicioEstructurasParaLectura()
                Thread.Sleep(100)
                iContador = iContador + 1
            Loop Until iContador = 2

            DatosTrazador = ""
            PuertoSerie.DiscardInBuffer()
            PuertoSerie.DiscardOutBuffer()

            Button3.Enabled = False
            btnCerrarPuerto.Enabled = True

            GuardaEstadoPuertoEnBD()
            UtilidadesTrazador.AvisoPuerto("EstadoMenu", "", True, False)

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "Exception: REINICIO DEL PUERTO")
            ' After a failure the buttons follow the port's actual state instead of assuming it is
            ' closed.
            Button3.Enabled = Not PuertoSerie.IsOpen
            btnCerrarPuerto.Enabled = PuertoSerie.IsOpen
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Text.Trim)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub PuertoSerie_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles PuertoSerie.DataReceived
        Try
            ' A threshold this high keeps further DataReceived events from firing while this
            ' handler reads the port directly; Finally puts it back to 1.
            PuertoSerie.ReceivedBytesThreshold = 500000
            Select Case Agente_TRAZADOR.MODELO
                Case "TELEFORM"
                    ' A one-element zero array makes the byte checks at the end of
                    ' RecepcionDeDatos do nothing on the ASCII path: its length is below 3 and its
                    ' last byte is 0, not 6.
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                Case "HOYA GT-5000"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                Case "VISLO ST88"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                Case "HUVITZ EXCELON"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                    ' para el NIDEK ICE1200 la escritura del binario debe ser completa
                Case "NIDEK ICE1200"
                    RecepcionDeDatos(eFormatoRepresentacionDatos.BinaryDifferential)
                Case "TELEFORM_NOU"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                Case "BRIOT"
                    ' Counts each receive event for this model; the binary path keeps appending to
                    ' byteTemporal between events until a terminator arrives.
                    iCuentaComunicaciones = iCuentaComunicaciones + 1
                    RecepcionDeDatos(eFormatoRepresentacionDatos.BinaryDifferential)
                Case "PHI", "TESS"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                Case "NIDEK_910_STD"
                    ' Called without a format argument, unlike the format-driven cases.
                    RecepcionDeDatos()
                Case "NIDEK_NAVIS"
                    RecepcionDeDatos_nidek_NAVIS()
                Case "NIDEK_STD_BASICO"
                    RecepcionDeDatos_NIDEKSTD()
                Case "NIDEK_900_STD"
                    RecepcionDeDatos_nidek_900()
                Case "NIDEK_OMA"
                    RecepcionDeDatos(eFormatoRepresentacionDatos.BinaryDifferential)
                Case "HOYA"
                    iCuentaComunicaciones = iCuentaComunicaciones + 1
                    RecepcionDeDatos(eFormatoRepresentacionDatos.BinaryDifferential)
                Case "HOYA GT-3000"
                    RecepcionDeDatos(eFormatoRepresentacionDatos.BinaryDifferential)
                Case "OMA GENERICO"
                    ' TIPO_CODIFICACION_PUNTOS chooses the path: 3 for binary differential, 1 for
                    ' ASCII absolute, 4 for packed binary. Any other value receives nothing, but
                    ' the model text is still updated.
                    If Agente_TRAZADOR.TIPO_CODIFICACION_PUNTOS = 3 Then
                        RecepcionDeDatos(eFormatoRepresentacionDatos.BinaryDifferential)
                    ElseIf Agente_TRAZADOR.TIPO_CODIFICACION_PUNTOS = 1 Then
                        byteTemporal = New Byte(0) {}
                        RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                    ElseIf Agente_TRAZADOR.TIPO_CODIFICACION_PUNTOS = 4 Then
                        RecepcionDeDatos(eFormatoRepresentacionDatos.PackedBinary)
                    End If

                    SetText(Agente_TRAZADOR.MODELO_TRAZADOR)
                Case "S-TRACER"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                Case "NIDEK 980"
                    RecepcionDeDatos(eFormatoRepresentacionDatos.BinaryDifferential)
                Case "WECO TRACE II HC"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                Case "HOYA PROTOCOL"
                    RecepcionDeDatos()
                Case "FD-80"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
                Case "FD80 TAKUBO"
                    RecepcionDeDatos()
                Case "TOPCON FR-50"
                    byteTemporal = New Byte(0) {}
                    RecepcionDeDatos(eFormatoRepresentacionDatos.ASCIIAbsolute)
            End Select
        Catch oExp As Exception
            ' Exceptions rethrown by RecepcionDeDatos end up here and are shown to the user.
            MsgBox(oExp.Message.Trim, MsgBoxStyle.Critical, Text.Trim)
        Finally
            ' Adds one progress mark per receive event, whether or not it succeeded.
            ProgresoTexto("*")
            PuertoSerie.ReceivedBytesThreshold = 1
        End Try
    End Sub
    Private Delegate Sub SetTextCallback(ByVal [text] As String)
    Private Sub SetText(ByVal [text] As String)
        ' DataReceived runs on a worker thread, so the call is marshalled to the UI thread and
        ' this method runs again there.
        If (txtMODELO.InvokeRequired) Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {(text)})
        Else

            txtMODELO.Text = [text]
        End If
    End Sub
    Private Sub ProgresoTexto(ByVal [text] As String)
        If (lblprogreso.InvokeRequired) Then
            Dim d As New SetTextCallback(AddressOf ProgresoTexto)
            Me.Invoke(d, New Object() {(text)})
        Else
            ' The label is cleared once it passes 35 characters, so with "*" marks the 37th event
            ' starts a fresh single mark.
            If lblprogreso.Text.Length > 35 Then
                lblprogreso.Text = ""
            End If
            lblprogreso.Text = lblprogreso.Text & [text]
        End If
    End Sub
    ''' <summary>
    ''' The argument is not used; it exists only to match SetTextCallback.
    ''' </summary>
    Private Sub LimpiaProgresoTexto(ByVal [text] As String)
        If (lblprogreso.InvokeRequired) Then
            Dim d As New SetTextCallback(AddressOf LimpiaProgresoTexto)
            Me.Invoke(d, New Object() {(text)})
        Else
            lblprogreso.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads what is available for the chosen format, detects the end of a frame, decodes it and
    ''' answers an ACK byte, keeping partial data between events in fields.
    ''' </summary>
    Private Sub RecepcionDeDatos(ByVal FormatoRepresentacionDatos As eFormatoRepresentacionDatos)
        Try
            If LecturasTrazador Is Nothing Then
                LecturasTrazador = New ArrayList()
            End If
            Select Case FormatoRepresentacionDatos
                Case eFormatoRepresentacionDatos.ASCIIAbsolute

                    ' A short pause lets more of the line arrive before ReadExisting.
                    Thread.Sleep(20)

                    ' Text is added to what was received before, so a trace split across events is
                    ' passed to TrataDatos whole each time.
                    sTemporal = sTemporal & PuertoSerie.ReadExisting

                    DatosTrazador = sTemporal

                    If cbxSaveTracesComm.Checked Then
                        GuardaLecturaBufferPortSerie("LecturaBytes_NIDEK.Recibe", Nothing, DatosTrazador)
                    End If

                    ' A lone NUL character is treated as noise and thrown away instead of being
                    ' processed.
                    If Not (sTemporal.Length = 1 AndAlso Asc(sTemporal.Substring(0, 1)) = 0) Then
                        TrataDatos(FormatoRepresentacionDatos, Nothing)
                        Thread.Sleep(50)
                    Else
                        sTemporal = ""
                    End If
                Case eFormatoRepresentacionDatos.BinaryDifferential
                    Thread.Sleep(10)
                    ' Reads one byte at a time. A new transmission starts a one-byte array;
                    ' otherwise ReDim Preserve grows the array by one element, for example from
                    ' length 5 to 6, and the byte goes in the last slot.
                    While PuertoSerie.BytesToRead > 0
                        If bNuevaTransmision Then
                            ReDim byteTemporal(0)
                            bNuevaTransmision = False
                            byteTemporal(0) = PuertoSerie.ReadByte
                        Else
                            ReDim Preserve byteTemporal(byteTemporal.Length)
                            byteTemporal(byteTemporal.Length - 1) = PuertoSerie.ReadByte
                        End If
                    End While

                    ' Model-specific wait after draining, for the rest of the frame to arrive
                    ' before the terminator check below.
                    Select Case Agente_TRAZADOR.MODELO
                        Case "BRIOT"
                            Thread.Sleep(10)
                        Case "NIDEK_910_STD"
                            Thread.Sleep(1200)
                        Case "NIDEK_OMA"
                            Thread.Sleep(1)
                        Case "HOYA"
                            Thread.Sleep(1)
                        Case "OMA GENERICO"
                            Thread.Sleep(100)
                        Case Else
                            Thread.Sleep(1200)
                    End Select
                ' Reads the same way as the differential path; the format only matters once a
                ' frame is complete.
                Case eFormatoRepresentacionDatos.PackedBinary
                    Thread.Sleep(10)
                    While PuertoSerie.BytesToRead > 0
                        If bNuevaTransmision Then
                            ReDim byteTemporal(0)
                            bNuevaTransmision = False
                            byteTemporal(0) = PuertoSerie.ReadByte
                        Else
                            ReDim Preserve byteTemporal(byteTemporal.Length)
                            byteTemporal(byteTemporal.Length - 1) = PuertoSerie.ReadByte
                        End If
                    End While

                    Select Case Agente_TRAZADOR.MODELO
                        Case "BRIOT"
                            Thread.Sleep(10)
                        Case "NIDEK_910_STD"
                            Thread.Sleep(1200)
                        Case "NIDEK_OMA"
                            Thread.Sleep(1)
                        Case "HOYA"
                            Thread.Sleep(1)
                        Case "OMA GENERICO"
                            Thread.Sleep(100)
                        Case Else
                            Thread.Sleep(1200)

                    End Select

                Case Else

                    ' Text in this fallback is added only to DatosTrazador and is not decoded
                    ' here.
                    DatosTrazador = DatosTrazador & PuertoSerie.ReadExisting

                    If cbxSaveTracesComm.Checked Then
                        GuardaLecturaBufferPortSerie("LecturaBytes_NIDEK", Nothing, DatosTrazador)
                    End If

            End Select

            If Not byteTemporal Is Nothing Then

                ' A frame is complete when it ends in bytes 13, 10, 29 or in 13, 29. The length of
                ' at least 3 keeps every index in range; for example, [..., 65, 13, 29] matches
                ' the second form.
                If byteTemporal.Length >= 3 AndAlso ((Chr(byteTemporal(byteTemporal.Length - 3)) = Chr(13) And
                    Chr(byteTemporal(byteTemporal.Length - 2)) = Chr(10) And
                    Chr(byteTemporal(byteTemporal.Length - 1)) = Chr(29)) Or
                        (Chr(byteTemporal(byteTemporal.Length - 2)) = Chr(13) And
                    Chr(byteTemporal(byteTemporal.Length - 1)) = Chr(29))) Then
                    Select Case FormatoRepresentacionDatos
                        Case eFormatoRepresentacionDatos.PackedBinary
                            ' A leading byte 21 is removed before packed decoding: [21, 65, 13,
                            ' 29] becomes [65, 13, 29].
                            If Chr(byteTemporal(0)) = Chr(21) Then
                                Dim byteTemp(byteTemporal.Length - 2) As Byte
                                For Index As Integer = 1 To byteTemporal.Length - 1
                                    byteTemp(Index - 1) = byteTemporal(Index)
                                Next
                                ReDim byteTemporal(byteTemp.Length - 1)
                                byteTemporal = byteTemp
                            End If

                            LecturaBytes_OMA_Modo_4(byteTemporal)
                        Case Else
                            ' Every other format that reaches here, in practice binary
                            ' differential, uses the standard OMA decoder.
                            LecturaBytes_OMA_nuevo(byteTemporal)
                    End Select
                    TrataDatos(FormatoRepresentacionDatos, Nothing)
                    ' The next byte received starts a new array instead of being appended to the
                    ' decoded frame.
                    bNuevaTransmision = True
                End If

                Dim sRespuestaADevolver As String

                ' A final byte 6 gets an "<ACK>" reply formatted with the protocol's end-of-data
                ' tag, and the buffer restarts on the next byte.
                If (byteTemporal.Length >= 1 AndAlso Chr(byteTemporal(byteTemporal.Length - 1)) = Chr(6)) Then

                    sRespuestaADevolver = ""
                    sRespuestaADevolver = "<ACK>"

                    PuertoSerie.Write(UtilidadesTrazador.FormatoASCII(sRespuestaADevolver, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG))
                    bNuevaTransmision = True
                End If

                If byteTemporal.Length = 1 Then

                End If

            End If

        Catch ex As ThreadStartException
            ' A thread start failure is only logged; any other exception is logged and rethrown to
            ' the DataReceived handler.
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "ThreadStartException:RECEPCIÓN DE DATOS (OMA Std.)")
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "Exception: RECEPCIÓN DE DATOS (OMA Std.)")
            Throw ex
        Finally
        End Try
    End Sub

End Class
