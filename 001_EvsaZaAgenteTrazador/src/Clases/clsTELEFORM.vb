' Parses TELEFORM tracer messages framed by the OMA_Standard protocol into clsLecturasTrazador
' records, then passes finished readings on for processing and storage. getDatos_TRAZADOR splits
' one received message into KEY=value fields and keeps per-eye box values in two OjoPatron slots.
' Each time the point type changes, it closes the current record into the caller's list. It then
' checks the message with a CRC16 over its data and returns either the acknowledgement to send
' back or "<NAK>", and on failure it removes only the records it added itself. saveDatos_TRAZADOR
' works on a list filled this way: it reads NUMERO_PUNTOS from the first record, converts the
' readings through UtilidadesTrazador and writes them to the database under the TELEFORM model
' name.
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Utilidades.Protocolos
Imports EvsaZa.AgenteTrazador.Utilidades.ParametrosComunicacion
Imports EvsaZa.AgenteTrazador.Excepciones
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

Namespace Clases

    ''' <summary>
    ''' Per-call parsing state lives in locals of getDatos_TRAZADOR. The serial number is not stored
    ''' on the records; it is published through the shared UtilidadesTrazador.SerialNumTZ.
    ''' </summary>
    Public Class clsTELEFORM
        Implements ITrazador

#Region "Atributos"

        ''' <summary>
        ''' Descripcion del modelo de trazador
        ''' </summary>
        Public Const MODELO As String = "TELEFORM"

        ''' <summary>
        ''' Protocolo de comunicación del trazador
        ''' </summary>
        Public ReadOnly PROTOCOLO As New OMA_Standard

        ''' <summary>
        ''' Parametros de la comunicación con el trazador
        ''' </summary>
        Public ReadOnly COMUNICACION As New RS232

        ''' <summary>
        ''' Final de campo de protocolo para este modelo de trazador
        ''' </summary>
        Public Const FINAL_CAMPO As String = "<CR>"

        ''' <summary>
        ''' Tipo de codificación de generación de puntos de la lectura del trazador (1.dpg)
        ''' </summary>
        Public TIPO_CODIFICACION_PUNTOS As String = "1"

        ''' <summary>
        ''' Variable para parametrizar que la circunferencia siga el CIRC3D
        ''' </summary>
        Private _PrefiereCRC3D As Boolean
#End Region

#Region "Propiedades"

        ''' <summary>
        ''' When True, a CIRC3D field overwrites the circumference of both eyes. When False, CIRC3D
        ''' fields are ignored and only the first CIRC value per eye is kept.
        ''' </summary>
        Public Property PrefiereCRC3D() As Boolean Implements ITrazador.PrefiereCRC3D
            Get
                Return Me._PrefiereCRC3D
            End Get
            Set(ByVal value As Boolean)
                Me._PrefiereCRC3D = value
            End Set
        End Property

#End Region

#Region "Funciones"

        ''' <summary>
        ''' Lectura de los datos del trazador
        ''' </summary>
        ''' <param name="DatosProtocolo">Tramas del protocolo leidas</param>
        ''' <param name="BytesLeidos">Array de bytes del protocolo leido</param>
        ''' <param name="LecturasTrazador">Coleccion de lecturas del trazador</param>
        ''' <returns>Cadena de estado del proceso de lectura</returns>
        Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As ArrayList, ByRef LecturasTrazador As ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements ITrazador.getDatos_TRAZADOR
            Dim CONTPTS As UShort
            Dim MensajeContinuacion As String
            Dim RegistroTrazador As clsLecturasTrazador

            ' The count on entry marks where this call's records start. The rollback loops delete
            ' from the end down to this index, so earlier readings in the caller's list survive a
            ' NAK.
            Dim iRegistroInicio As Integer = LecturasTrazador.Count
            Dim TipoMsg As String = ""
            Dim NumeroJOB As String = ""
            ' One record object is reused across fields. Point lines accumulate into
            ' PUNTOS_ORIGINALES, and the object is added to the list whenever a new block or the
            ' checksum closes the current one.
            RegistroTrazador = New clsLecturasTrazador
            ' True unless the raw message begins with REQ or ANS. It decides both the <START>
            ' stripping below and whether the reply echoes <START>.
            Dim bAlInicio As Boolean
            Dim vSerial As String = ""
            Dim vTemp As String
            Try
                ' Without the checksum label there is nothing to validate against, so the message
                ' is rejected. The throw is caught below and turns into "<NAK>".
                If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)

                '<ACK> y larga longitud de datos
                If DatosProtocolo.StartsWith("<ACK>") Then
                    ' vTemp is a separate copy used only for the CRC. A leading <ACK> and then
                    ' <START> are dropped, so "<ACK><START>REQ=..." keeps only from "REQ=...".
                    vTemp = Mid(DatosProtocolo, "<ACK>".Length + 1)
                    If vTemp.StartsWith("<START>") Then vTemp = Mid(vTemp, "<START>".Length + 1)
                ElseIf DatosProtocolo.StartsWith("<START>") Then
                    vTemp = Mid(DatosProtocolo, "<START>".Length + 1)
                Else
                    vTemp = Mid(DatosProtocolo, 1)
                End If

                ' Everything before the checksum label is the data the CRC16 covers. FormatoASCII
                ' converts it using the protocol's code and end-of-data tag before it is hashed.
                vTemp = Mid(vTemp, 1, vTemp.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA)) 'CheckSum, realmente es CRC16
                vTemp = UtilidadesTrazador.FormatoASCII(vTemp, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)
                'comportamiento normal, según protocolo
                bAlInicio = Not (DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS"))

                'Hay veces que el "START" se repite 3 veces. Viene un primer paquete, con diferentes "STARTS", pero
                'sólo el primero lleva datos. Vamos a tomar el funcionamiento inverso, ignorando los STARTs si así
                'están todos.
                If bAlInicio Then
                    ' Drops everything up to and including the first <START>, so the field loop
                    ' begins at the data fields.
                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                End If

                'Separamos por objetos
                Dim bOjos(1) As UtilidadesTrazador.OjoPatron
                ' Slot 0 holds the box values for the eye marked "R" in TRCFMT and slot 1 those
                ' for the other eye. They fill as fields arrive and are copied into the record
                ' when a TRCFMT names its eye.
                bOjos(0) = New UtilidadesTrazador.OjoPatron
                bOjos(1) = New UtilidadesTrazador.OjoPatron

                ' Cutting at <STOP> removes the trailer. If <STOP> is missing, IndexOf gives -1
                ' and Mid raises on the negative length, which ends in "<NAK>".
                DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))
                ' Each <CR> becomes a "*" separator, so JOB="12"<CR>R=1.5<CR> splits into
                ' JOB="12", R=1.5 and an empty tail that is skipped below.
                DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")

                'Partimos del uso correcto <FINAL_CAMPO> en los protocolos anterios "<CHECKSUM>"
                For Each CadenaLectura In DatosProtocolo.Split("*")
                    If CadenaLectura = "" Then Continue For

                    ' Fields have the form KEY=value. A field without "=" raises only in the cases
                    ' that read DatosPuntos(1), and keys matched by no case are ignored.
                    Dim DatosPuntos() As String = CadenaLectura.Split("=")

                    Select Case DatosPuntos(0).ToString.Trim.ToUpper
                        Case "REQ", "ANS"
                            ' TipoMsg must arrive before the data fields, since each data case
                            ' checks it. An INI message makes them skip their values, but the
                            ' reply still echoes the type.
                            TipoMsg = DatosPuntos(1).ToString.Trim ' REQ o ACK

                        Case "JOB"
                            ' Removes the first and last characters, the quotes, so JOB="A7" gives
                            ' A7. A value shorter than two characters reaches a negative Mid
                            ' length and raises.
                            NumeroJOB = Mid(DatosPuntos(1).ToString.Trim, 2) : NumeroJOB = Mid(NumeroJOB, 1, NumeroJOB.Length - 1)
                            RegistroTrazador.JOB = NumeroJOB

                        Case "SN"
                            Dim serial As String = DatosPuntos(1).ToString
                            ' Quotes are removed, and the serial goes to shared state in
                            ' UtilidadesTrazador, not to the record.
                            vSerial = Replace(serial, """", "")
                            UtilidadesTrazador.SerialNumTZ = vSerial

                        Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                            ' The key must also be listed in the protocol's DATOS set; otherwise
                            ' the whole message is answered with "<NAK>".
                            If Not PROTOCOLO.DATOS.Contains(DatosPuntos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If TipoMsg = "INI" Then Continue For

                            ' Values come as right;left. A single value or an empty side is copied
                            ' to the other eye: CIRC=150 yields 150 for both, and CIRC=;148 yields
                            ' 148 for both.
                            Dim ArrayOjos() As String = DatosPuntos(1).ToString.Trim.Split(";")

                            If ArrayOjos.Length = 1 Then
                                Array.Resize(ArrayOjos, 2) : ArrayOjos(1) = ""
                            End If

                            If String.IsNullOrEmpty(ArrayOjos(0)) Then ArrayOjos(0) &= ArrayOjos(1)

                            If String.IsNullOrEmpty(ArrayOjos(1)) Then ArrayOjos(1) &= ArrayOjos(0)

                            Select Case DatosPuntos(0).ToString.Trim.ToUpper
                                Case "CIRC"
                                    ' Only the first CIRC per eye is kept, so a repeated CIRC in
                                    ' the same message does not replace it.
                                    If String.IsNullOrEmpty(bOjos(0).CIRCUNFERENCIA) Then bOjos(0).CIRCUNFERENCIA = ArrayOjos(0).ToString.Trim
                                    If ArrayOjos.Length > 1 Then
                                        If String.IsNullOrEmpty(bOjos(1).CIRCUNFERENCIA) Then bOjos(1).CIRCUNFERENCIA = ArrayOjos(1).ToString.Trim
                                    End If

                                Case "CIRC3D"
                                    ' CIRC3D overwrites unconditionally, so with PrefiereCRC3D it
                                    ' wins whether it comes before or after CIRC. A later CIRC
                                    ' finds the slot already filled.
                                    If PrefiereCRC3D Then
                                        bOjos(0).CIRCUNFERENCIA = ArrayOjos(0).ToString.Trim
                                        If ArrayOjos.Length > 1 Then
                                            bOjos(1).CIRCUNFERENCIA = ArrayOjos(1).ToString.Trim
                                        End If
                                    End If

                                Case "HBOX"
                                    bOjos(0).ALTURA_BOX = ArrayOjos(0).ToString.Trim
                                    If ArrayOjos.Length > 1 Then
                                        bOjos(1).ALTURA_BOX = ArrayOjos(1).ToString.Trim
                                    End If

                                Case "VBOX"
                                    bOjos(0).ANCHURA_BOX = ArrayOjos(0).ToString.Trim
                                    If ArrayOjos.Length > 1 Then
                                        bOjos(1).ANCHURA_BOX = ArrayOjos(1).ToString.Trim
                                    End If

                                Case "FCRV"
                                    bOjos(0).BASEGAFA = ArrayOjos(0).ToString.Trim
                                    If ArrayOjos.Length > 1 Then
                                        bOjos(1).BASEGAFA = ArrayOjos(1).ToString.Trim
                                    End If
                            End Select

                        Case "DBL"
                            If Not PROTOCOLO.DATOS.Contains(DatosPuntos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            RegistroTrazador.PUENTE = DatosPuntos(1).ToString.Trim

                        Case "TRCFMT"
                            If Not PROTOCOLO.DATOS.Contains(DatosPuntos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If TipoMsg = "INI" Then Continue For

                            Dim ArrayLectura() As String = DatosPuntos(1).ToString.Trim.Split(";")
                            ' Element 1 supplies both the point count and the length. For
                            ' a;400;b;R;c this gives 400, and the eye is taken from element 3
                            ' because there are five elements; with any other length the eye is
                            ' element 2.
                            RegistroTrazador.NUMERO_PUNTOS = CInt(ArrayLectura(1))
                            RegistroTrazador.LONGITUD = CInt(ArrayLectura(1))

                            Dim vOjo As String
                            If ArrayLectura.Length = 5 Then
                                vOjo = ArrayLectura(3).ToString.Trim.ToUpper
                            Else
                                vOjo = ArrayLectura(2).ToString.Trim.ToUpper
                            End If

                            ' A TRCFMT opens a new trace block. Points still pending from the
                            ' previous block are closed into the list first, with the trailing ";"
                            ' removed, and then the named eye's box values are attached. Any
                            ' letter other than R takes slot 1.
                            If vOjo = "R" Then
                                If Not String.IsNullOrEmpty(RegistroTrazador.PUNTOS_ORIGINALES) Then
                                    RegistroTrazador.PUNTOS_ORIGINALES = Mid(RegistroTrazador.PUNTOS_ORIGINALES, 1, RegistroTrazador.PUNTOS_ORIGINALES.Length - 1) 'anulamos el último caracter ";"
                                    LecturasTrazador.Add(RegistroTrazador)

                                    UtilidadesTrazador.DuplicacionRegistro(RegistroTrazador)
                                End If

                                RegistroTrazador.CIRCUNFERENCIA = bOjos(0).CIRCUNFERENCIA
                                RegistroTrazador.ALTURA_BOX = bOjos(0).ALTURA_BOX
                                RegistroTrazador.ANCHURA_BOX = bOjos(0).ANCHURA_BOX
                                RegistroTrazador.BASEGAFA = bOjos(0).BASEGAFA

                            Else
                                If Not String.IsNullOrEmpty(RegistroTrazador.PUNTOS_ORIGINALES) Then
                                    RegistroTrazador.PUNTOS_ORIGINALES = Mid(RegistroTrazador.PUNTOS_ORIGINALES, 1, RegistroTrazador.PUNTOS_ORIGINALES.Length - 1) 'anulamos el último caracter ";"
                                    LecturasTrazador.Add(RegistroTrazador)

                                    UtilidadesTrazador.DuplicacionRegistro(RegistroTrazador)
                                End If

                                RegistroTrazador.CIRCUNFERENCIA = bOjos(1).CIRCUNFERENCIA
                                RegistroTrazador.ALTURA_BOX = bOjos(1).ALTURA_BOX
                                RegistroTrazador.ANCHURA_BOX = bOjos(1).ANCHURA_BOX
                                RegistroTrazador.BASEGAFA = bOjos(1).BASEGAFA
                            End If

                            ' A new block starts typed as "R" with an empty point buffer and
                            ' records its eye letter in LENTE.
                            RegistroTrazador.TIPO_PUNTOS = "R"
                            RegistroTrazador.LENTE = vOjo
                            RegistroTrazador.PUNTOS_ORIGINALES = ""

                        Case "R"
                            If Not PROTOCOLO.DATOS.Contains(DatosPuntos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If TipoMsg = "INI" Then Continue For

                            ' Points accumulate as a ;-separated string; the trailing ";" is
                            ' trimmed when the record is closed.
                            RegistroTrazador.PUNTOS_ORIGINALES &= DatosPuntos(1).ToString.Trim & ";"

                        Case "A"
                            If Not PROTOCOLO.DATOS.Contains(DatosPuntos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If TipoMsg = "INI" Then Continue For

                            ' The first A after a block of another type closes that block and
                            ' starts one typed "G". After ZFMT the type is already "A", so points
                            ' append directly.
                            If RegistroTrazador.TIPO_PUNTOS <> "A" AndAlso RegistroTrazador.TIPO_PUNTOS <> "G" Then
                                RegistroTrazador.PUNTOS_ORIGINALES = Mid(RegistroTrazador.PUNTOS_ORIGINALES, 1, RegistroTrazador.PUNTOS_ORIGINALES.Length - 1) 'anulamos el último caracter ";"
                                LecturasTrazador.Add(RegistroTrazador)

                                UtilidadesTrazador.DuplicacionRegistro(RegistroTrazador)
                                RegistroTrazador.TIPO_PUNTOS = "G"
                                RegistroTrazador.PUNTOS_ORIGINALES = ""
                            End If

                            RegistroTrazador.PUNTOS_ORIGINALES &= DatosPuntos(1).ToString.Trim & ";"

                        Case "ZA"
                            If Not PROTOCOLO.DATOS.Contains(DatosPuntos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If TipoMsg = "INI" Then Continue For

                            ' Consecutive ZA fields share one record; only the first of them
                            ' closes the block that was open.
                            If RegistroTrazador.TIPO_PUNTOS <> "ZA" Then
                                RegistroTrazador.PUNTOS_ORIGINALES = Mid(RegistroTrazador.PUNTOS_ORIGINALES, 1, RegistroTrazador.PUNTOS_ORIGINALES.Length - 1) 'anulamos el último caracter ";"
                                LecturasTrazador.Add(RegistroTrazador)

                                UtilidadesTrazador.DuplicacionRegistro(RegistroTrazador)
                                RegistroTrazador.TIPO_PUNTOS = "ZA"
                                RegistroTrazador.PUNTOS_ORIGINALES = ""
                            End If

                            RegistroTrazador.PUNTOS_ORIGINALES &= DatosPuntos(1).ToString.Trim & ";"


                        Case "ZFMT"
                            If Not PROTOCOLO.DATOS.Contains(DatosPuntos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If TipoMsg = "INI" Then Continue For

                            ' ZFMT always closes the current block and runs CalculaBoxing on its
                            ' points and NUMERO_PUNTOS. It then switches the record to type "A"
                            ' for the A fields that follow.
                            RegistroTrazador.PUNTOS_ORIGINALES = Mid(RegistroTrazador.PUNTOS_ORIGINALES, 1, RegistroTrazador.PUNTOS_ORIGINALES.Length - 1) 'anulamos el último caracter ";"
                            LecturasTrazador.Add(RegistroTrazador)

                            Dim dDIV_ANG As Double = 0, dANG_ZERO As Double = 0, dNUM_PTS As Double = 0
                            UtilidadesTrazador.CalculaBoxing(dDIV_ANG, dANG_ZERO, dNUM_PTS, RegistroTrazador.PUNTOS_ORIGINALES, RegistroTrazador.NUMERO_PUNTOS)

                            UtilidadesTrazador.DuplicacionRegistro(RegistroTrazador)
                            RegistroTrazador.TIPO_PUNTOS = "A"
                            RegistroTrazador.PUNTOS_ORIGINALES = ""

                        Case "Z"
                            If Not PROTOCOLO.DATOS.Contains(DatosPuntos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If TipoMsg = "INI" Then Continue For

                            RegistroTrazador.PUNTOS_ORIGINALES &= DatosPuntos(1).ToString.Trim & ";"

                        Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                            ' The checksum value is converted to UShort, so text that does not
                            ' convert or that exceeds 65535 raises and ends in "<NAK>". The last
                            ' open block is closed here only if it has a type, so a message
                            ' without trace data adds nothing.
                            CONTPTS = CUShort(DatosPuntos(1))
                            If Not String.IsNullOrEmpty(RegistroTrazador.TIPO_PUNTOS) Then
                                RegistroTrazador.PUNTOS_ORIGINALES = Mid(RegistroTrazador.PUNTOS_ORIGINALES, 1, RegistroTrazador.PUNTOS_ORIGINALES.Length - 1) 'anulamos el último caracter ";"
                                LecturasTrazador.Add(RegistroTrazador)
                            End If
                    End Select
                Next

                Dim ACK_TZ As String = ""
                ' The CRC is computed over vTemp, the data before the checksum label, and not over
                ' the fields parsed above. If no checksum field was parsed, CONTPTS stays 0.
                Dim vCRC16_PC As UShort = UtilidadesTrazador.CRC16_BigEndian(vTemp.ToCharArray)
                If CONTPTS <> vCRC16_PC Then
                    ACK_TZ = "<NAK>"
                    ' Deleting backwards keeps indices valid while removing only this call's
                    ' records.
                    For iBorrar As Integer = LecturasTrazador.Count - 1 To iRegistroInicio Step -1
                        LecturasTrazador.RemoveAt(iBorrar)
                    Next
                Else
                    ' The reply mirrors the request. With TipoMsg X, job 12 and <START> framing it
                    ' is <ACK><START>ANS=X<CR>JOB="12"<CR>STATUS=0;JOB OK<CR><STOP>, and the JOB
                    ' part is left out when no job was read.
                    ACK_TZ = "<ACK>" & IIf(bAlInicio, "<START>", "") & "ANS=" & TipoMsg & FINAL_CAMPO _
                        & IIf(NumeroJOB <> "", "JOB=""" & NumeroJOB & """<CR>", "") & "STATUS=0;JOB OK<CR>" & "<STOP>"
                End If

                MensajeContinuacion = ACK_TZ
            Catch ex As Exception
                ' Any parse or conversion error is answered like a CRC mismatch, with the same
                ' rollback of this call's records.
                MensajeContinuacion = "<NAK>"
                For iBorrar As Integer = LecturasTrazador.Count - 1 To iRegistroInicio Step -1
                    LecturasTrazador.RemoveAt(iBorrar)
                Next
            Finally
                RegistroTrazador = Nothing
            End Try

            Return MensajeContinuacion
        End Function

        ''' <summary>
        ''' Almacenar los datos de la leidos del trazador
        ''' </summary>
        ''' <param name="BBDD">Motor de BBDD SQLITE</param>
        ''' <param name="LecturasTrazador">Registros leidos de Trazador</param>
        ''' <returns>Resultado de la grabacion o actualizacion en BBDD</returns>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR
            Dim boolProcesado As Boolean = False

            Try
                'Elaboramos los datos para pasar a milimetros, calculamos radios y demás variables
                boolProcesado = UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador.Item(0).NUMERO_PUNTOS)
                ' A False from the conversion step stops here, before anything is written.
                If Not boolProcesado Then Return False

                Return UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, MODELO, LecturasTrazador)

            Catch ex As Exception
                ' The error is logged and then rethrown, so the caller still sees the failure.
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "TrazadorTELEFORM.saveDatos_TRAZADOR")
                Throw ex
            End Try
        End Function

#End Region

    End Class

End Namespace
