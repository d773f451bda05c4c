' Parses one text frame from a BRIOT tracer using the OMA-style tags of PROTOCOLO, turns its shape
' fields and point lists into clsLecturasTrazador records appended to a caller-owned list, and
' builds the text reply to send back. getDatos_TRAZADOR walks the frame's fields in order, keeping
' one working record whose TIPO_PUNTOS and PUNTOS_ORIGINALES change as point blocks begin and end.
' The frame's checksum is checked against a CRC16 of the raw bytes, and any records added during
' the call are removed again on mismatch or error. saveDatos_TRAZADOR later validates the gathered
' list and stores it under MODELO. PrefiereCRC3D and the per-instance id_DEF counter are the only
' state kept between calls.
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Excepciones
Imports EvsaZa.AgenteTrazador.Interfaces

Imports EvsaZa.ClassLibraryAlroza.EntidadesAlroza

Namespace Clases

    Public Class clsBRIOT
        Implements ITrazador

        ''' <summary>
        ''' Model name passed to GrabacionDatos_TRAZADOR when the readings are stored.
        ''' </summary>
        Public Const MODELO As String = "BRIOT"
        ''' <summary>
        ''' Supplies the checksum label, the error description, the list of accepted field names
        ''' (DATOS) and the end-of-data tag used to parse each frame.
        ''' </summary>
        Public ReadOnly PROTOCOLO As New EvsaZa.AgenteTrazador.Utilidades.Protocolos.OMA_Standard
        Public ReadOnly COMUNICACION As New EvsaZa.AgenteTrazador.Utilidades.ParametrosComunicacion.RS232

        ''' <summary>
        ''' Field separator written as literal tag text; incoming frames are split on it, and
        ''' replies are built with the same text.
        ''' </summary>
        Public Const FINAL_CAMPO As String = "<CR><LF>"

        ''' <summary>
        ''' Number sent in the DEF field of each INI reply; it starts at 1 and goes up by one after
        ''' every successful INI exchange handled by this instance.
        ''' </summary>
        Private id_DEF As Integer = 1

        ''' <summary>
        ''' Parses DatosProtocolo field by field, appends finished records to LecturasTrazador, and
        ''' returns "&lt;NAK&gt;" or an "&lt;ACK&gt;...&lt;STOP&gt;" reply; BytesLeidos supplies the
        ''' raw bytes for the checksum.
        ''' </summary>
        Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As System.Collections.ArrayList, ByRef LecturasTrazador As System.Collections.ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements Interfaces.ITrazador.getDatos_TRAZADOR
            Dim checksum_Recibido_en_Trama As UShort
            ' Count before parsing, so that a failed frame can drop only the records this call
            ' added.
            Dim Lecturas_Anterior As Integer = LecturasTrazador.Count
            Dim NUEVA_SESION As Boolean = False

            Dim ProtocoloANSREQ As String = ""
            Dim JOB As String = ""
            Dim TRCFMT As String = ""
            Dim ZFMT As String = ""
            ' A single working record is reused for every side and point block; closing a block
            ' appends it to the list and then resets its point fields.
            Dim LecturasTrazador_Obj As New clsLecturasTrazador

            Dim BytesCRC() As Byte = Nothing

            Dim frmRecibida As Boolean

            Dim strLoteProduccion As String = ""

            Try
                ' A frame without the checksum label is rejected through the exception path, which
                ' returns "<NAK>".
                If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then
                    Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                Else
                    ' Builds the checksum input from the raw bytes, skipping bytes 6 and 28 and
                    ' stopping after byte 30, which is kept; for example 6,65,66,30,67 gives
                    ' 65,66,30.
                    For Each bLeido As Byte In BytesLeidos
                        If Chr(bLeido) <> Chr(6) And Chr(bLeido) <> Chr(28) Then

                            If BytesCRC Is Nothing Then ReDim BytesCRC(0)
                            BytesCRC(BytesCRC.Length - 1) = bLeido
                            If Chr(bLeido) = Chr(30) Then
                                Exit For
                            Else
                                ' ReDim with the current length as upper bound grows the array by
                                ' one slot for the next byte.
                                ReDim Preserve BytesCRC(BytesCRC.Length)
                            End If
                        End If
                    Next

                    ' REQ/ANS frames begin directly with data; any other frame carries a prefix
                    ' that is cut off just after "<START>".
                    If DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS") Then
                        frmRecibida = False
                    Else
                        frmRecibida = True
                        ' Mid is 1-based, so IndexOf + length + 1 points just past the tag; for
                        ' "<ACK><START>REQ=..." IndexOf is 5, giving start 13, the "R" of REQ.
                        DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                    End If

                    ' Holds the first value of each shape field (Puente) and the second one
                    ' (Corneal); they are copied onto the record when a TRCFMT names its side.
                    Dim Puente As New UtilidadesTrazador.OjoPatron
                    Dim Corneal As New UtilidadesTrazador.OjoPatron

                    ' Keeps only the text before "<STOP>"; without that tag IndexOf is -1, Mid
                    ' raises an exception and the frame is answered with "<NAK>".
                    DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))
                    DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")

                    ' Each piece is one KEY=VALUE field; empty pieces from consecutive separators
                    ' are skipped below.
                    Dim Lecturas_Trama() As String = DatosProtocolo.Split("*")

                    Dim Lectura_Param() As String

                    For Each lec_local As String In Lecturas_Trama
                        If lec_local = "" Then
                            Continue For
                        Else
                            Lectura_Param = lec_local.Split("=")

                            Select Case Lectura_Param.GetValue(0).ToString.Trim.ToUpper
                                Case "REQ"
                                    ProtocoloANSREQ = Lectura_Param.GetValue(1).ToString.Trim
                                Case "ANS"
                                    ProtocoloANSREQ = Lectura_Param.GetValue(1).ToString.Trim
                                    ' Only an ANS of INI starts a new session, which changes the
                                    ' reply built at the end.
                                    NUEVA_SESION = (ProtocoloANSREQ = "INI")
                                Case "JOB"
                                    ' Drops the first and last characters of the value, so
                                    ' JOB="123" leaves 123.
                                    JOB = Mid(Lectura_Param.GetValue(1).ToString().Trim(), 2)
                                    JOB = (Mid(JOB, 1, JOB.Length - 1))
                                    LecturasTrazador_Obj.JOB = JOB
                                Case "SN"
                                    Dim Cadena_TXT_Recibido As String
                                    Cadena_TXT_Recibido = Lectura_Param.GetValue(1).ToString

                                    ' Removes every double quote from the serial number before
                                    ' storing it in the shared SerialNumTZ.
                                    strLoteProduccion = Replace(Cadena_TXT_Recibido, """", "", 1, -1, CompareMethod.Binary)
                                    UtilidadesTrazador.SerialNumTZ = strLoteProduccion

                                Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                                    ' A field name that PROTOCOLO.DATOS does not list aborts the
                                    ' whole frame; the same check guards each data field below.
                                    If PROTOCOLO.DATOS.Contains(Lectura_Param.GetValue(0).ToString.Trim.ToUpper) = False Then
                                        Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                    End If

                                    ' During the INI handshake shape values are ignored.
                                    If ProtocoloANSREQ = "INI" Then
                                        Continue For
                                    End If

                                    Dim Lecturas_Reg As String = Lectura_Param.GetValue(1).ToString.Trim

                                    Dim Data() As String = Lecturas_Reg.Split(";")

                                    ' Pads a single value and copies whichever half is present
                                    ' into the empty one, so "150.2" becomes 150.2;150.2 and ";45"
                                    ' becomes 45;45.
                                    If Data.Length = 1 Then
                                        Array.Resize(Data, 2)
                                        Data(1) = ""
                                    End If

                                    If String.IsNullOrEmpty(Data(0)) Then Data(0) = "" & Data(1)

                                    If String.IsNullOrEmpty(Data(1)) Then Data(1) = "" & Data(0)

                                    Select Case Lectura_Param.GetValue(0).ToString.Trim.ToUpper
                                        Case "CIRC"
                                            ' CIRC fills the circumference only while it is still
                                            ' empty, so the first CIRC wins and a preferred CIRC3D
                                            ' overwrites it whichever comes first.
                                            If String.IsNullOrEmpty(Puente.CIRCUNFERENCIA) Then
                                                Puente.CIRCUNFERENCIA = Data.GetValue(0).ToString.Trim
                                            End If
                                            If Data.Length > 1 Then
                                                If String.IsNullOrEmpty(Corneal.CIRCUNFERENCIA) Then
                                                    Corneal.CIRCUNFERENCIA = Data.GetValue(1).ToString.Trim
                                                End If
                                            End If
                                        Case "CIRC3D"
                                            If PrefiereCRC3D Then
                                                Puente.CIRCUNFERENCIA = Data.GetValue(0).ToString.Trim
                                                If Data.Length > 1 Then
                                                    Corneal.CIRCUNFERENCIA = Data.GetValue(1).ToString.Trim
                                                End If
                                            End If
                                        Case "HBOX"
                                            Puente.ALTURA_BOX = Data.GetValue(0).ToString.Trim
                                            If Data.Length > 1 Then
                                                Corneal.ALTURA_BOX = Data.GetValue(1).ToString.Trim
                                            End If
                                        Case "VBOX"
                                            Puente.ANCHURA_BOX = Data.GetValue(0).ToString.Trim
                                            If Data.Length > 1 Then
                                                Corneal.ANCHURA_BOX = Data.GetValue(1).ToString.Trim
                                            End If
                                        Case "FCRV"
                                            Puente.BASEGAFA = Data.GetValue(0).ToString.Trim
                                            If Data.Length > 1 Then
                                                Corneal.BASEGAFA = Data.GetValue(1).ToString.Trim
                                            End If
                                    End Select

                                Case "DBL"
                                    If PROTOCOLO.DATOS.Contains(Lectura_Param.GetValue(0).ToString.Trim.ToUpper) = False Then
                                        Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                    End If

                                    ' The bridge value goes straight onto the working record, not
                                    ' onto Puente or Corneal.
                                    LecturasTrazador_Obj.PUENTE = Lectura_Param.GetValue(1).ToString.Trim

                                Case "TRCFMT"
                                    'Carga del formato
                                    If PROTOCOLO.DATOS.Contains(Lectura_Param.GetValue(0).ToString.Trim.ToUpper) = False Then
                                        Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                    End If

                                    ' In the INI handshake only the first TRCFMT is kept so it can
                                    ' be echoed in the reply; outside it a TRCFMT opens a new
                                    ' side.
                                    If ProtocoloANSREQ = "INI" Then
                                        If String.IsNullOrEmpty(TRCFMT) Then
                                            TRCFMT = Lectura_Param.GetValue(1).ToString.Trim
                                        End If
                                    Else
                                        'OBTENEMOS EL FORMATO DE LECTURA DE AGUJA
                                        Dim TrcFmt_Vbles() As String = Lectura_Param.GetValue(1).ToString.Trim.Split(";")

                                        ' The second format field sets both the point count and
                                        ' the length of the record.
                                        LecturasTrazador_Obj.NUMERO_PUNTOS = TrcFmt_Vbles(1)
                                        LecturasTrazador_Obj.LONGITUD = TrcFmt_Vbles(1)
                                        'OBTENCIÓN DE LA LENTE 

                                        Dim LenteTrama As String

                                        ' The side letter sits at index 3 when the format has five
                                        ' fields and at index 2 otherwise; "1;400;E;R;F" and
                                        ' "1;400;R;F" both give R.
                                        If TrcFmt_Vbles.Length = 5 Then
                                            LenteTrama = TrcFmt_Vbles(3).ToString.Trim.ToUpper
                                        Else
                                            LenteTrama = TrcFmt_Vbles(2).ToString.Trim.ToUpper
                                        End If

                                        ' Each side first closes the points still pending from the
                                        ' previous side. Side R takes the Puente values, any other
                                        ' side the Corneal values.
                                        If Not String.IsNullOrEmpty(LecturasTrazador_Obj.PUNTOS_ORIGINALES) Then

                                            ' Removes the trailing ";" left by the last appended
                                            ' point before the record is stored.
                                            LecturasTrazador_Obj.PUNTOS_ORIGINALES = Mid(LecturasTrazador_Obj.PUNTOS_ORIGINALES, 1, LecturasTrazador_Obj.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(LecturasTrazador_Obj)

                                            UtilidadesTrazador.DuplicacionRegistro(LecturasTrazador_Obj)
                                        End If
                                        If LenteTrama = "R" Then
                                            LecturasTrazador_Obj.CIRCUNFERENCIA = Puente.CIRCUNFERENCIA
                                            LecturasTrazador_Obj.ALTURA_BOX = Puente.ALTURA_BOX
                                            LecturasTrazador_Obj.ANCHURA_BOX = Puente.ANCHURA_BOX
                                            LecturasTrazador_Obj.BASEGAFA = Puente.BASEGAFA
                                        Else
                                            LecturasTrazador_Obj.CIRCUNFERENCIA = Corneal.CIRCUNFERENCIA
                                            LecturasTrazador_Obj.ALTURA_BOX = Corneal.ALTURA_BOX
                                            LecturasTrazador_Obj.ANCHURA_BOX = Corneal.ANCHURA_BOX
                                            LecturasTrazador_Obj.BASEGAFA = Corneal.BASEGAFA
                                        End If
                                        ' Points following a TRCFMT are radius points ("R"),
                                        ' collected from an empty list.
                                        LecturasTrazador_Obj.TIPO_PUNTOS = "R"
                                        LecturasTrazador_Obj.LENTE = LenteTrama
                                        LecturasTrazador_Obj.PUNTOS_ORIGINALES = ""

                                    End If
                                Case "R"
                                    'Comprobamos que la cadena existe
                                    If PROTOCOLO.DATOS.Contains(Lectura_Param.GetValue(0).ToString.Trim.ToUpper) = False Then
                                        Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                    End If

                                    If ProtocoloANSREQ <> "INI" Then
                                        ' Each radius value is appended with a trailing ";", which
                                        ' is trimmed when the block is closed.
                                        LecturasTrazador_Obj.PUNTOS_ORIGINALES += Lectura_Param.GetValue(1).ToString.Trim + ";"
                                    End If

                                Case "A"
                                    'Comprobamos que la cadena existe
                                    If PROTOCOLO.DATOS.Contains(Lectura_Param.GetValue(0).ToString.Trim.ToUpper) = False Then
                                        Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                    End If

                                    If ProtocoloANSREQ <> "INI" Then
                                        ' After a ZFMT TIPO_PUNTOS is already "A", so A points
                                        ' join that block; directly after R points the R block is
                                        ' closed first and the new one is marked "G".
                                        If LecturasTrazador_Obj.TIPO_PUNTOS <> "A" AndAlso LecturasTrazador_Obj.TIPO_PUNTOS <> "G" Then
                                            LecturasTrazador_Obj.PUNTOS_ORIGINALES = Mid(LecturasTrazador_Obj.PUNTOS_ORIGINALES, 1, LecturasTrazador_Obj.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(LecturasTrazador_Obj)

                                            UtilidadesTrazador.DuplicacionRegistro(LecturasTrazador_Obj)

                                            LecturasTrazador_Obj.TIPO_PUNTOS = "G"
                                            LecturasTrazador_Obj.PUNTOS_ORIGINALES = ""
                                        End If
                                        LecturasTrazador_Obj.PUNTOS_ORIGINALES += Lectura_Param.GetValue(1).ToString.Trim + ";"
                                    End If
                                Case "ZFMT"
                                    If PROTOCOLO.DATOS.Contains(Lectura_Param.GetValue(0).ToString.Trim.ToUpper) = False Then
                                        Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                    End If


                                    ' As with TRCFMT, an INI frame only keeps the first ZFMT for
                                    ' the reply.
                                    If ProtocoloANSREQ = "INI" Then
                                        If String.IsNullOrEmpty(ZFMT) Then
                                            ZFMT = Lectura_Param.GetValue(1).ToString.Trim
                                        End If
                                    Else
                                        ' Closes the pending block; if no points are pending the
                                        ' length is 0, Mid gets -1 and the frame ends in "<NAK>".
                                        LecturasTrazador_Obj.PUNTOS_ORIGINALES = Mid(LecturasTrazador_Obj.PUNTOS_ORIGINALES, 1, LecturasTrazador_Obj.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(LecturasTrazador_Obj)

                                        UtilidadesTrazador.DuplicacionRegistro(LecturasTrazador_Obj)

                                        ' Marks the new block "A" so the A fields that follow are
                                        ' added without closing it again.
                                        LecturasTrazador_Obj.TIPO_PUNTOS = "A"
                                        LecturasTrazador_Obj.PUNTOS_ORIGINALES = ""

                                    End If
                                Case "Z"
                                    'Comprobamos que la cadena existe
                                    If PROTOCOLO.DATOS.Contains(Lectura_Param.GetValue(0).ToString.Trim.ToUpper) = False Then
                                        Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                    End If

                                    If ProtocoloANSREQ <> "INI" Then
                                        LecturasTrazador_Obj.PUNTOS_ORIGINALES += Lectura_Param.GetValue(1).ToString.Trim + ";"
                                    End If
                                Case "ZA"
                                    If PROTOCOLO.DATOS.Contains(Lectura_Param.GetValue(0).ToString.Trim.ToUpper) = False Then
                                        Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                    End If
                                    If ProtocoloANSREQ <> "INI" Then
                                        ' The first ZA value closes whatever block is open and
                                        ' starts a "ZA" block; later ZA values only append.
                                        If LecturasTrazador_Obj.TIPO_PUNTOS <> "ZA" Then
                                            LecturasTrazador_Obj.PUNTOS_ORIGINALES = Mid(LecturasTrazador_Obj.PUNTOS_ORIGINALES, 1, LecturasTrazador_Obj.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(LecturasTrazador_Obj)

                                            UtilidadesTrazador.DuplicacionRegistro(LecturasTrazador_Obj)

                                            LecturasTrazador_Obj.TIPO_PUNTOS = "ZA"
                                            LecturasTrazador_Obj.PUNTOS_ORIGINALES = ""
                                        End If
                                        LecturasTrazador_Obj.PUNTOS_ORIGINALES += Lectura_Param.GetValue(1).ToString.Trim + ";"
                                    End If
                                ' Matches the checksum field with or without the end-of-data
                                ' prefix; it is also where the last open block gets closed.
                                Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                                    ' The text value is converted implicitly to UShort, so a value
                                    ' outside that range raises an exception and produces "<NAK>".
                                    checksum_Recibido_en_Trama = Lectura_Param.GetValue(1)
                                    'Miramos si tenemos o no datos
                                    If String.IsNullOrEmpty(LecturasTrazador_Obj.TIPO_PUNTOS) = False Then
                                        LecturasTrazador_Obj.PUNTOS_ORIGINALES = Mid(LecturasTrazador_Obj.PUNTOS_ORIGINALES, 1, LecturasTrazador_Obj.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(LecturasTrazador_Obj)
                                    End If
                            End Select
                        End If
                    Next

                    Dim strRespuesta As String = ""
                    ' The CRC covers the bytes gathered before parsing, up to and including byte
                    ' 30.
                    Dim checksum_Calculado As UShort = UtilidadesTrazador.CRC16_BigEndian(BytesCRC)

                    If checksum_Recibido_en_Trama <> checksum_Calculado Then
                        strRespuesta = "<NAK>"
                        ' On mismatch removes from the end back to the saved count; with 2 entries
                        ' before and 5 now, indices 4, 3 and 2 are removed.
                        For x As Integer = LecturasTrazador.Count - 1 To Lecturas_Anterior Step -1
                            LecturasTrazador.RemoveAt(x)
                        Next
                    Else
                        ' The reply repeats "<START>" only when the incoming frame had a prefix
                        ' and echoes the REQ or ANS value.
                        strRespuesta = "<ACK>" & IIf(frmRecibida, "<START>", "") & "ANS=" & ProtocoloANSREQ & FINAL_CAMPO
                        If NUEVA_SESION = False Then
                            ' In a normal exchange the JOB line is sent only when a JOB field was
                            ' received.
                            strRespuesta &= IIf(JOB <> "", "JOB=""" & JOB & """" & "<CR><LF>", "") & "STATUS=0" & FINAL_CAMPO
                        Else

                            ' The INI reply announces the next DEF number and echoes the stored
                            ' TRCFMT, and ZFMT when one was received.
                            strRespuesta = strRespuesta & "STATUS=0" & FINAL_CAMPO & "DEF=;" & id_DEF & FINAL_CAMPO & "TRCFMT=" & TRCFMT & FINAL_CAMPO

                            If String.IsNullOrEmpty(ZFMT) = False Then
                                strRespuesta &= "ZFMT=" & ZFMT & FINAL_CAMPO
                            End If
                            NUEVA_SESION = False

                            ' Advancing id_DEF only after a valid INI frame means rejected frames
                            ' never use up a number.
                            id_DEF += 1
                        End If
                        strRespuesta = strRespuesta & "<STOP>"

                    End If
                    Return strRespuesta
                End If
            Catch ex As Exception
                ' Any exception, including unknown field names and malformed values, removes this
                ' call's records so the list keeps only fully accepted frames.
                For x As Integer = LecturasTrazador.Count - 1 To Lecturas_Anterior Step -1
                    LecturasTrazador.RemoveAt(x)
                Next
                Return "<NAK>"
            Finally
                LecturasTrazador_Obj = Nothing
            End Try


        End Function

        ''' <summary>
        ''' Validates the gathered readings against the point count of the first record and then
        ''' stores them; returns False if validation fails.
        ''' </summary>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As System.Collections.ArrayList) As Boolean Implements Interfaces.ITrazador.saveDatos_TRAZADOR
            Dim ElaboracionOK As Boolean = False

            Try
                'ojo derecho debe existir... por lo tanto lecturas_trazador.item(0) es OJO DCHO.
                ElaboracionOK = UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)
                ' Nothing is stored when validation fails.
                If ElaboracionOK = False Then Return False
                Return UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, MODELO, LecturasTrazador)
            Catch ex As Exception
                saveDatos_TRAZADOR = False
                ' ESCRIBE EN EL EVENTLOG EL ERROR que salta
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "TrazadorBRIOT.saveDatos_TRAZADOR")
                ' The error is logged with this method's name and then thrown on, so callers see
                ' the exception instead of a False result.
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' When True, CIRC3D values replace the CIRC circumferences for both sides.
        ''' </summary>
        Public Property PrefiereCRC3D As Boolean Implements Interfaces.ITrazador.PrefiereCRC3D

    End Class

End Namespace
