' Parses the frames a lens tracer sends, collects the traced point lists into the caller's
' LecturasTrazador list, and answers each frame with an acknowledgement text or "<NAK>".
' getDatos_TRAZADOR is called once per received frame. It strips the framing and splits the body
' into KEY=value records. It gathers point records per eye in two working readings, attaches the
' frame and eye measurements, checks the CRC and builds the reply. The list, the DEF counter, the
' status and forced-preset flags and the reported model persist between calls, and
' saveDatos_TRAZADOR then validates the collected readings and stores them under MODELO_TRAZADOR.
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.AgenteTrazador.Utilidades.UtilidadesTrazador
Imports EvsaZa.AgenteTrazador.Utilidades.ParametrosComunicacion
Imports EvsaZa.AgenteTrazador.Utilidades.Protocolos

Imports System.IO.Ports


Namespace Clases
    ''' <summary>
    ''' An instance keeps protocol state between frames (DEF numbering, status, one-time forced
    ''' preset, model), so every frame of one session has to reach the same instance for that state
    ''' to hold.
    ''' </summary>
    Public Class clsWECO_TRACEII_HC
        Implements ITrazador

        ''' <summary>
        ''' Inside getDatos_TRAZADOR a local named MODELO hides this field, so the only use of this
        ''' field shown here is the log source name in saveDatos_TRAZADOR.
        ''' </summary>
        Public MODELO = "WECO TRACE II HC"
        ''' <summary>
        ''' Supplies the checksum label, the end-of-data tag, the text conversion code, the list of
        ''' accepted record keys (DATOS), the exception message and the version echoed back as OMAV.
        ''' </summary>
        Public ReadOnly PROTOCOLO As New OMA_Standard
        ''' <summary>
        ''' Serial settings for the tracer line: 9600 baud, no parity, 8 data bits, one stop bit.
        ''' </summary>
        Public ReadOnly COMUNICACION As New RS232(9600, Parity.None, 8, StopBits.One)
        ''' <summary>
        ''' Field separator as it appears in the incoming text; it is replaced by "*" before
        ''' splitting, so a literal "*" inside a value would also split that record.
        ''' </summary>
        Public FINAL_CAMPO As String = "<CR><LF>"
        Public FINAL_CAMPO_RESPUESTA As String = "<CR><LF>"
        ''' <summary>
        ''' Chooses what the incoming CRC is computed over: "3" uses the raw received bytes and "1"
        ''' uses the converted text block. The same value is sent back in the TRCFMT and ZFMT lines
        ''' of the INI reply. Any other value leaves the computed CRC at zero.
        ''' </summary>
        Public TIPO_CODIFICACION_PUNTOS As String = "1"
        ''' <summary>
        ''' With "S" the reply gets a CRC line over its own body before "&lt;STOP&gt;".
        ''' </summary>
        Public ENVIAR_CRC As String = "S"
        ''' <summary>
        ''' Number sent in the DEF line of each INI reply. It starts at 1 and grows by one per INI
        ''' answered on this instance.
        ''' </summary>
        Dim id_DEF As Integer = 1
        Public VERSION_OMA As String = "3.03"
        ''' <summary>
        ''' Point counts requested from the tracer in the TRCFMT and ZFMT lines of the INI reply.
        ''' </summary>
        Public NUM_PUNTOS_RADIOS As String = "512"
        Public NUM_PUNTOS_ALTURAS As String = "512"
        ''' <summary>
        ''' Overwritten by a MODEL record. The value "OMA GENERICO" triggers the forced-preset
        ''' reply, and the final value is handed to storage in saveDatos_TRAZADOR.
        ''' </summary>
        Public MODELO_TRAZADOR As String = "WECO TRACE II HC"
        Public ESCRIBIR_WRITE As String = "S"
        Public DTR_STATE As String = "ON"
        Public RTS_STATE As String = "ON"
        ''' <summary>
        ''' Status number for the STATUS line when no job is being answered. It is reset to 0 after
        ''' that line is written.
        ''' </summary>
        Dim iStatus As Integer = 0
        ''' <summary>
        ''' Once true, the "PRESET only" reply is never sent again by this instance unless a caller
        ''' sets the field back to False.
        ''' </summary>
        Public bPrimerForzarInicializacion As Boolean = False
        ''' <summary>
        ''' Set by a non-INI frame from a tracer reporting "OMA GENERICO". It asks for the one-time
        ''' "PRESET only" reply.
        ''' </summary>
        Dim bForzarReinicio As Boolean = False
        ''' <summary>
        ''' Last serial number read from an SN record, without quotes.
        ''' </summary>
        Dim SerialNumber As String = ""

        Public Sub New()
            ' This version string is what the reply's OMAV line sends. The VERSION_OMA field is
            ' not read here.
            Me.PROTOCOLO.VERSION = "3.03"
        End Sub
        Private _PrefiereCRC3D As Boolean
        ''' <summary>
        ''' When true, a CIRC3D record overrides the circumference taken from CIRC. When false,
        ''' CIRC3D values are ignored.
        ''' </summary>
        Public Property PrefiereCRC3D() As Boolean Implements Interfaces.ITrazador.PrefiereCRC3D
            Get
                Return _PrefiereCRC3D
            End Get
            Set(ByVal value As Boolean)
                _PrefiereCRC3D = value
            End Set
        End Property
        ''' <summary>
        ''' Handles one received frame. DatosProtocolo is its text form and BytesLeidos its raw
        ''' bytes. Readings completed in the frame are appended to LecturasTrazador, which the
        ''' caller keeps across frames. The return value is the full reply to send back: an
        ''' "&lt;ACK&gt;"-framed answer, or "&lt;NAK&gt;" when the CRC does not match or any step
        ''' throws.
        ''' </summary>
        Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As ArrayList, ByRef LecturasTrazador As ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements ITrazador.getDatos_TRAZADOR
            Dim BloqueDatos As String
            ' Snapshot of the list size, so that on a CRC mismatch or an error only the readings
            ' added by this call are removed.
            Dim iNumLecturasAnteriores As Integer = LecturasTrazador.Count
            ' Becomes true only for an ANS=INI record. A REQ=INI record leaves it false, so such a
            ' frame is answered without the DEF/TRCFMT/ZFMT block.
            Dim bPrimerJob As Boolean = False
            Dim ANS As String = ""
            Dim JOB As String = ""
            Dim LENTE As String = ""
            Dim MODELO As String = ""
            Dim NUMPUNTOS As String = ""
            Dim Puente As String = ""
            Dim BytesDatos As Byte()
            Dim CRC_Calculado, CRC_Leido As UShort
            Dim Lectura_Trazador As New clsLecturasTrazador
            Dim LecturaIzquierda As New clsLecturasTrazador
            Dim LecturaDerecha As New clsLecturasTrazador
            ' Records whether the incoming frame had a "<START>" tag, so the reply mirrors that
            ' framing.
            Dim bIniciarConSTART As Boolean
            ' Stays true throughout this method, so the OMAV and TIMEOUT lines are added whenever
            ' the status line is sent without a job.
            Dim bProcesarCRC As Boolean = True

            Dim OjoDerecho As New OjoPatron
            Dim OjoIzquierdo As New OjoPatron

            BytesDatos = Nothing

            Try

                ' Mid is 1-based, so "<ACK>".Length + 1 = 6 is the first character after the tag.
                ' "<START>" is stripped too when it follows "<ACK>" or opens the frame.
                If DatosProtocolo.StartsWith("<ACK>") Then
                    BloqueDatos = Mid(DatosProtocolo, "<ACK>".Length + 1)
                    If BloqueDatos.StartsWith("<START>") Then
                        BloqueDatos = Mid(BloqueDatos, "<START>".Length + 1)
                    End If
                Else
                    If DatosProtocolo.StartsWith("<START>") Then
                        BloqueDatos = Mid(DatosProtocolo, "<START>".Length + 1)
                    Else
                        BloqueDatos = DatosProtocolo.Substring(0)
                    End If
                End If

                ' The block used for the CRC ends just before the checksum label, or before
                ' "<STOP>" if there is no label. With neither tag, IndexOf gives -1, Substring
                ' throws and the frame is answered with "<NAK>".
                If DatosProtocolo.Contains(Me.PROTOCOLO.CHECKSUM_ETIQUETA) Then
                    BloqueDatos = BloqueDatos.Substring(0, BloqueDatos.IndexOf(Me.PROTOCOLO.CHECKSUM_ETIQUETA))
                Else
                    BloqueDatos = BloqueDatos.Substring(0, BloqueDatos.IndexOf("<STOP>"))
                End If

                ' For encoding "1" the CRC is computed over this converted block, so the
                ' conversion must match the one the tracer applied when it computed its CRC.
                BloqueDatos = FormatoASCII(BloqueDatos, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)

                ' A frame without a checksum label is always rejected, even though the block above
                ' was already cut at "<STOP>" for that case.
                If DatosProtocolo.IndexOf(Me.PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then
                    Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                End If

                ' Copies the raw bytes for the encoding "3" CRC. Bytes with codes 6 and 28 are
                ' skipped, and copying ends right after a byte with code 30 has been stored. The
                ' array grows one slot at a time.
                For Each ByteLeido As Byte In BytesLeidos
                    If Chr(ByteLeido) = ChrW(6) Or Chr(ByteLeido) = ChrW(28) Then

                    Else
                        If BytesDatos Is Nothing Then ReDim BytesDatos(0)
                        BytesDatos(BytesDatos.Length - 1) = ByteLeido

                        If Chr(ByteLeido) = ChrW(30) Then Exit For
                        ReDim Preserve BytesDatos(BytesDatos.Length)
                    End If
                Next

                ' Frames that do not begin with a bare REQ or ANS record are taken to be framed.
                ' For "<START>REQ=INI..." IndexOf is 0, so Mid starts at 0 + 7 + 1 = 8, the first
                ' character after the tag.
                If Not (DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS")) Then
                    bIniciarConSTART = True

                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                Else
                    bIniciarConSTART = False
                End If

                Dim objDatos As Object()
                Dim aux As String
                Dim objDato As Object()

                ' A missing "<STOP>" makes Substring throw. That exception is swallowed here, so
                ' parsing continues over the rest of the text.
                Try
                    DatosProtocolo = DatosProtocolo.Substring(0, DatosProtocolo.IndexOf("<STOP>"))
                Catch ex As Exception

                End Try

                DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")

                Dim Registro As String
                ' Each record is KEY=value. Only the text up to a second "=" is read as the value.
                ' A record without "=" throws when its value is read, and that ends the frame in
                ' "<NAK>".
                For Each Registro In DatosProtocolo.Split("*")
                    If Registro = "" Then Continue For
                    objDatos = Registro.Split("=")
                    aux = objDatos(0).ToString.Trim.ToUpper

                    ' The request word (for example INI) is stored in ANS so that the reply can
                    ' echo it in its ANS line.
                    If aux = "REQ" Then
                        ANS = objDatos(1).ToString.Trim
                    ElseIf aux = "ANS" Then
                        ANS = objDatos(1).ToString.Trim
                        bPrimerJob = (ANS = "INI")
                    ElseIf aux = "JOB" Then
                        ' Quotes are removed here and added back when the job is echoed in the
                        ' reply.
                        JOB = objDatos(1).ToString.Trim.Replace("""", "")
                    ElseIf aux = "SN" Then
                        Dim strSerialGen As String
                        'Buscamos el número de serie del instrumento
                        strSerialGen = objDatos(1).ToString
                        SerialNumber = Replace(strSerialGen, """", "")
                        ' Published to the shared utilities, so other code can read the serial of
                        ' the last tracer heard.
                        UtilidadesTrazador.SerialNumTZ = SerialNumber
                    ElseIf aux = "TRCFMT" Then
                        ' Keys not listed in the protocol's DATOS set make the frame fail with the
                        ' protocol exception, which becomes "<NAK>".
                        If Not PROTOCOLO.DATOS.Contains(objDatos(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        If ANS = "INI" Then
                            ' In an INI exchange the format record only describes capabilities, so
                            ' no reading is started.
                            If String.IsNullOrEmpty(MODELO) Then MODELO = objDatos(1).ToString.Trim
                        Else

                            ' Example: "1;400;E;R;F" splits into five fields. The eye is the
                            ' fourth field, "R", and the second field, 400, becomes NUMERO_PUNTOS
                            ' and LONGITUD. With only three fields, as in "1;400;L", the eye is
                            ' the third field.
                            objDato = objDatos(1).ToString.Trim.Split(";")
                            If objDato.Length >= 4 Then
                                LENTE = objDato(3).ToString.Trim.ToUpper
                            Else
                                LENTE = objDato(2).ToString.Trim.ToUpper
                            End If

                            ' Eye "R" and eye "B" are both gathered in LecturaIzquierda and all
                            ' other eyes in LecturaDerecha. Later records pick the working reading
                            ' through LENTE.
                            If LENTE = "R" Or LENTE = "B" Then
                                LENTE = "R"
                                ' A new format record for an eye first closes that eye's pending
                                ' points: the trailing ";" is dropped and the reading is appended
                                ' to the list before the points text is cleared.
                                If Not String.IsNullOrEmpty(LecturaIzquierda.PUNTOS_ORIGINALES) Then
                                    LecturaIzquierda.PUNTOS_ORIGINALES = Mid(LecturaIzquierda.PUNTOS_ORIGINALES, 1, LecturaIzquierda.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                                    LecturasTrazador.Add(LecturaIzquierda)
                                    UtilidadesTrazador.DuplicacionRegistro(LecturaIzquierda)
                                    LecturaIzquierda.PUNTOS_ORIGINALES = ""
                                End If
                                LecturaIzquierda.NUMERO_PUNTOS = objDato(1)
                                LecturaIzquierda.LONGITUD = objDato(1)
                                LecturaIzquierda.LENTE = LENTE
                                LecturaIzquierda.TIPO_PUNTOS = "R"
                            Else
                                If Not String.IsNullOrEmpty(LecturaDerecha.PUNTOS_ORIGINALES) Then
                                    LecturaDerecha.PUNTOS_ORIGINALES = Mid(LecturaDerecha.PUNTOS_ORIGINALES, 1, LecturaDerecha.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                                    LecturasTrazador.Add(LecturaDerecha)
                                    UtilidadesTrazador.DuplicacionRegistro(LecturaDerecha)
                                    LecturaDerecha.PUNTOS_ORIGINALES = ""
                                End If

                                LecturaDerecha.NUMERO_PUNTOS = objDato(1)
                                LecturaDerecha.LONGITUD = objDato(1)
                                LecturaDerecha.LENTE = LENTE
                                LecturaDerecha.TIPO_PUNTOS = "R"
                                LecturaDerecha.PUNTOS_ORIGINALES = ""
                            End If
                        End If
                    ElseIf aux = "R" Then
                        ' Radius points are appended as "value;" to the working reading of the
                        ' current eye, so the text always ends with one ";" until the reading is
                        ' closed.
                        If Not PROTOCOLO.DATOS.Contains(objDatos(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        If Not ANS = "INI" Then
                            If LENTE = "R" Then
                                Dim obLecturaTrazador As clsLecturasTrazador
                                obLecturaTrazador = LecturaIzquierda
                                obLecturaTrazador.PUNTOS_ORIGINALES += objDatos(1).ToString.Trim & ";"
                            Else
                                Dim obLecturaTrazador As clsLecturasTrazador
                                obLecturaTrazador = LecturaDerecha
                                obLecturaTrazador.PUNTOS_ORIGINALES += objDatos(1).ToString.Trim & ";"
                            End If
                        End If
                    ElseIf aux = "A" Then
                        ' An A record closes the radius segment of the current eye and starts a
                        ' "G" segment whose first point is this record's value. If no points are
                        ' pending for that eye, trimming the last character fails and the frame
                        ' gets "<NAK>".
                        If Not PROTOCOLO.DATOS.Contains(objDatos(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        If Not ANS = "INI" Then
                            If LENTE = "R" Then
                                LecturaIzquierda.PUNTOS_ORIGINALES = Mid(LecturaIzquierda.PUNTOS_ORIGINALES, 1, LecturaIzquierda.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                                LecturasTrazador.Add(LecturaIzquierda)
                                UtilidadesTrazador.DuplicacionRegistro(LecturaIzquierda)
                                LecturaIzquierda.TIPO_PUNTOS = "G"
                                LecturaIzquierda.PUNTOS_ORIGINALES = ""

                                Dim obLecturaTrazador As clsLecturasTrazador
                                obLecturaTrazador = LecturaIzquierda
                                obLecturaTrazador.PUNTOS_ORIGINALES += objDatos(1).ToString.Trim & ";"
                            Else
                                LecturaDerecha.PUNTOS_ORIGINALES = Mid(LecturaDerecha.PUNTOS_ORIGINALES, 1, LecturaDerecha.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                                LecturasTrazador.Add(LecturaDerecha)
                                UtilidadesTrazador.DuplicacionRegistro(LecturaDerecha)
                                LecturaDerecha.TIPO_PUNTOS = "G"
                                LecturaDerecha.PUNTOS_ORIGINALES = ""

                                Dim obLecturaTrazador As clsLecturasTrazador
                                obLecturaTrazador = LecturaDerecha
                                obLecturaTrazador.PUNTOS_ORIGINALES += objDatos(1).ToString.Trim & ";"
                            End If
                        End If
                    ElseIf aux = "ZFMT" Then
                        ' ZFMT starts a height ("A") reading for its eye. It parses the second
                        ' field as the point count and picks the eye as TRCFMT does.
                        If Not PROTOCOLO.DATOS.Contains(objDatos(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        If ANS = "INI" Then
                            If String.IsNullOrEmpty(NUMPUNTOS) Then NUMPUNTOS = objDatos(1).ToString.Trim
                        Else
                            Dim NumeroPuntos As Integer
                            objDato = objDatos(1).ToString.Trim.Split(";")
                            ' The point count is converted implicitly to Integer. A non-numeric
                            ' count throws, and the frame gets "<NAK>".
                            NumeroPuntos = objDato(1)
                            ' As in TRCFMT, the eye is the fourth field when there are at least
                            ' four, otherwise the third, and "B" is taken as "R".
                            If objDato.Length >= 4 Then
                                LENTE = objDato(3).ToString.Trim.ToUpper
                            Else
                                LENTE = objDato(2).ToString.Trim.ToUpper
                            End If
                            If LENTE = "B" Then LENTE = "R"
                            ' If neither eye has pending points, only the chosen eye's reading is
                            ' re-labelled. Otherwise that eye's pending points are first closed
                            ' and appended, as TRCFMT does.
                            If String.IsNullOrEmpty(LecturaIzquierda.PUNTOS_ORIGINALES) And String.IsNullOrEmpty(LecturaDerecha.PUNTOS_ORIGINALES) Then
                                If LENTE = "R" Then
                                    LecturaIzquierda.NUMERO_PUNTOS = NumeroPuntos
                                    LecturaIzquierda.LONGITUD = NumeroPuntos
                                    LecturaIzquierda.TIPO_PUNTOS = "A"
                                    LecturaIzquierda.LENTE = LENTE
                                    LecturaIzquierda.PUNTOS_ORIGINALES = ""
                                Else
                                    LecturaDerecha.NUMERO_PUNTOS = NumeroPuntos
                                    LecturaDerecha.LONGITUD = NumeroPuntos
                                    LecturaDerecha.TIPO_PUNTOS = "A"
                                    LecturaDerecha.LENTE = LENTE
                                    LecturaDerecha.PUNTOS_ORIGINALES = ""
                                End If
                            Else
                                If LENTE = "R" Then
                                    If Not String.IsNullOrEmpty(LecturaIzquierda.PUNTOS_ORIGINALES) Then
                                        LecturaIzquierda.PUNTOS_ORIGINALES = Mid(LecturaIzquierda.PUNTOS_ORIGINALES, 1, LecturaIzquierda.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                                        LecturasTrazador.Add(LecturaIzquierda)
                                        UtilidadesTrazador.DuplicacionRegistro(LecturaIzquierda)
                                    End If
                                    LecturaIzquierda.NUMERO_PUNTOS = NumeroPuntos
                                    LecturaIzquierda.LONGITUD = NumeroPuntos
                                    LecturaIzquierda.TIPO_PUNTOS = "A"
                                    LecturaIzquierda.LENTE = LENTE
                                    LecturaIzquierda.PUNTOS_ORIGINALES = ""

                                Else
                                    If Not String.IsNullOrEmpty(LecturaDerecha.PUNTOS_ORIGINALES) Then
                                        LecturaDerecha.PUNTOS_ORIGINALES = Mid(LecturaDerecha.PUNTOS_ORIGINALES, 1, LecturaDerecha.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                                        LecturasTrazador.Add(LecturaDerecha)
                                        UtilidadesTrazador.DuplicacionRegistro(LecturaDerecha)
                                    End If
                                    LecturaDerecha.NUMERO_PUNTOS = NumeroPuntos
                                    LecturaDerecha.LONGITUD = NumeroPuntos
                                    LecturaDerecha.TIPO_PUNTOS = "A"
                                    LecturaDerecha.LENTE = LENTE
                                    LecturaDerecha.PUNTOS_ORIGINALES = ""

                                End If
                            End If
                        End If
                    ElseIf aux = "Z" Then
                        ' Height points go to the same working reading as radius points. Only the
                        ' current LENTE chooses the eye.
                        If Not PROTOCOLO.DATOS.Contains(objDatos(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        If Not ANS = "INI" Then
                            If LENTE = "R" Then
                                Dim obLecturaTrazador As clsLecturasTrazador
                                obLecturaTrazador = LecturaIzquierda
                                obLecturaTrazador.PUNTOS_ORIGINALES += objDatos(1).ToString.Trim & ";"
                            Else
                                Dim obLecturaTrazador As clsLecturasTrazador
                                obLecturaTrazador = LecturaDerecha
                                obLecturaTrazador.PUNTOS_ORIGINALES += objDatos(1).ToString.Trim & ";"
                            End If
                        End If
                    ElseIf aux = "ZA" Then
                        ' Like an A record, but the new segment is labelled "ZA". It has the same
                        ' requirement that points are already pending for that eye.
                        If Not PROTOCOLO.DATOS.Contains(objDatos(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        If Not ANS = "INI" Then
                            If LENTE = "R" Then
                                LecturaIzquierda.PUNTOS_ORIGINALES = Mid(LecturaIzquierda.PUNTOS_ORIGINALES, 1, LecturaIzquierda.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                                LecturasTrazador.Add(LecturaIzquierda)
                                UtilidadesTrazador.DuplicacionRegistro(LecturaIzquierda)
                                LecturaIzquierda.TIPO_PUNTOS = "ZA"
                                LecturaIzquierda.PUNTOS_ORIGINALES = ""
                                Dim obLecturaTrazador As clsLecturasTrazador
                                obLecturaTrazador = LecturaIzquierda
                                obLecturaTrazador.PUNTOS_ORIGINALES += objDatos(1).ToString.Trim & ";"
                            Else
                                LecturaDerecha.PUNTOS_ORIGINALES = Mid(LecturaDerecha.PUNTOS_ORIGINALES, 1, LecturaDerecha.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                                LecturasTrazador.Add(LecturaDerecha)
                                UtilidadesTrazador.DuplicacionRegistro(LecturaDerecha)
                                LecturaDerecha.TIPO_PUNTOS = "ZA"
                                LecturaDerecha.PUNTOS_ORIGINALES = ""
                                Dim obLecturaTrazador As clsLecturasTrazador
                                obLecturaTrazador = LecturaDerecha
                                obLecturaTrazador.PUNTOS_ORIGINALES += objDatos(1).ToString.Trim & ";"
                            End If
                        End If
                    ElseIf aux = "CIRC" Or
                       aux = "HBOX" Or
                       aux = "VBOX" Or
                       aux = "FCRV" Or
                       aux = "CIRC3D" Then
                        ' Measurement values come as "first;second": the first goes to OjoDerecho
                        ' (eye "R" readings) and the second to OjoIzquierdo (all other readings).
                        If Not PROTOCOLO.DATOS.Contains(objDatos(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        If Not ANS = "INI" Then

                            Dim ValoresOjo As String() = objDatos(1).ToString.Trim.Split(";")
                            ' A single value is copied to both eyes. "CIRC=150.2" becomes
                            ' {"150.2","150.2"}, and "CIRC=;148.0" fills the empty first value
                            ' from the second. After these lines the array always has at least two
                            ' entries.
                            If ValoresOjo.Length = 1 Then
                                Array.Resize(ValoresOjo, 2)
                                ValoresOjo(1) = ""
                            End If

                            If String.IsNullOrEmpty(ValoresOjo(0)) Then ValoresOjo(0) = "" & ValoresOjo(1)
                            If String.IsNullOrEmpty(ValoresOjo(1)) Then ValoresOjo(1) = "" & ValoresOjo(0)

                            Select Case objDatos(0).ToString.Trim.ToUpper

                                Case "CIRC"
                                    ' CIRC keeps the first value seen for each eye, so a repeated
                                    ' CIRC record does not replace it.
                                    If String.IsNullOrEmpty(OjoDerecho.CIRCUNFERENCIA) Then OjoDerecho.CIRCUNFERENCIA = ValoresOjo(0).ToString.Trim
                                    If ValoresOjo.Length > 1 Then
                                        If String.IsNullOrEmpty(OjoIzquierdo.CIRCUNFERENCIA) Then OjoIzquierdo.CIRCUNFERENCIA = ValoresOjo(1).ToString.Trim
                                    End If

                                Case "CIRC3D"
                                    ' CIRC3D overwrites unconditionally when preferred. If it
                                    ' arrives before CIRC, the later CIRC is skipped because a
                                    ' value is already present.
                                    If Me.PrefiereCRC3D Then
                                        OjoDerecho.CIRCUNFERENCIA = ValoresOjo(0).ToString.Trim
                                        If ValoresOjo.Length > 1 Then
                                            OjoIzquierdo.CIRCUNFERENCIA = ValoresOjo(1).ToString.Trim
                                        End If
                                    End If

                                Case "HBOX"
                                    ' HBOX, VBOX and FCRV overwrite on every record, so the last
                                    ' occurrence in the frame wins.
                                    OjoDerecho.ALTURA_BOX = ValoresOjo(0).ToString.Trim
                                    If ValoresOjo.Length > 1 Then OjoIzquierdo.ALTURA_BOX = ValoresOjo(1).ToString.Trim

                                Case "VBOX"
                                    OjoDerecho.ANCHURA_BOX = ValoresOjo(0).ToString.Trim
                                    If ValoresOjo.Length > 1 Then OjoIzquierdo.ANCHURA_BOX = ValoresOjo(1).ToString.Trim

                                Case "FCRV" 'BASE DE LA GAFA --> FCRV Dioptrías=8.00
                                    OjoDerecho.BASEGAFA = ValoresOjo(0).ToString.Trim
                                    If ValoresOjo.Length > 1 Then OjoIzquierdo.BASEGAFA = ValoresOjo(1).ToString.Trim

                            End Select


                        End If

                    ElseIf aux = "DBL" Then
                        ' The bridge value is kept as text and copied to every reading when the
                        ' CRC record is reached.
                        If Not PROTOCOLO.DATOS.Contains(objDatos(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        Puente = objDatos(1).ToString.Trim

                    ElseIf aux = PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA OrElse aux = PROTOCOLO.CHECKSUM_ETIQUETA Then '<STOP>CRC
                        ' Converted implicitly to UShort, so a non-numeric or out-of-range
                        ' checksum throws and the frame gets "<NAK>".
                        CRC_Leido = objDatos(1)

                        ' Whatever points are still pending for each eye are closed and appended
                        ' here. Unlike the closings above, DuplicacionRegistro is not called.
                        If Not String.IsNullOrEmpty(LecturaIzquierda.PUNTOS_ORIGINALES) Then
                            LecturaIzquierda.PUNTOS_ORIGINALES = Mid(LecturaIzquierda.PUNTOS_ORIGINALES, 1, LecturaIzquierda.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                            LecturasTrazador.Add(LecturaIzquierda)
                        End If

                        If Not String.IsNullOrEmpty(LecturaDerecha.PUNTOS_ORIGINALES) Then
                            LecturaDerecha.PUNTOS_ORIGINALES = Mid(LecturaDerecha.PUNTOS_ORIGINALES, 1, LecturaDerecha.PUNTOS_ORIGINALES.Length - 1)   'se le quita el último ";"
                            LecturasTrazador.Add(LecturaDerecha)
                        End If


                        ' The loop walks the whole list, so readings kept from earlier frames also
                        ' take this frame's JOB, bridge and eye measurements.
                        For Each LecturaActual As clsLecturasTrazador In LecturasTrazador

                            With LecturaActual
                                .JOB = JOB
                                .PUENTE = Puente

                                If .LENTE = "R" Then
                                    .CIRCUNFERENCIA = OjoDerecho.CIRCUNFERENCIA
                                    .ALTURA_BOX = OjoDerecho.ALTURA_BOX
                                    .ANCHURA_BOX = OjoDerecho.ANCHURA_BOX
                                    .BASEGAFA = OjoDerecho.BASEGAFA

                                Else
                                    .CIRCUNFERENCIA = OjoIzquierdo.CIRCUNFERENCIA
                                    .ALTURA_BOX = OjoIzquierdo.ALTURA_BOX
                                    .ANCHURA_BOX = OjoIzquierdo.ANCHURA_BOX
                                    .BASEGAFA = OjoIzquierdo.BASEGAFA
                                End If

                            End With

                        Next

                    ElseIf aux = "MODEL" Then
                        ' Persists on the instance and decides the "OMA GENERICO" branch below,
                        ' for this frame and for later ones.
                        Me.MODELO_TRAZADOR = objDatos(1).ToString.Trim
                        Me.MODELO_TRAZADOR = Me.MODELO_TRAZADOR.Replace("""", "")
                    End If

                Next


                'no procesamos la trama (NAK)
                Dim RespuestaSTOP As String = ""

                ' TIPO_CODIFICACION_PUNTOS is a String compared with a number, and Visual Basic
                ' converts it. Encoding 3 checks the raw bytes and encoding 1 checks the converted
                ' text.
                If Me.TIPO_CODIFICACION_PUNTOS = 3 Then
                    CRC_Calculado = CRC16_BigEndian(BytesDatos)
                ElseIf Me.TIPO_CODIFICACION_PUNTOS = 1 Then
                    CRC_Calculado = CRC16_BigEndian(BloqueDatos.ToCharArray())
                End If

                ' On mismatch the readings from this frame are dropped in reverse order. Example:
                ' two readings held before and three added gives Count 5, so indexes 4, 3 and 2
                ' are removed.
                If CRC_Leido <> CRC_Calculado Then
                    'contrastar CRC
                    RespuestaSTOP = "<NAK>"
                    For i As Integer = LecturasTrazador.Count - 1 To iNumLecturasAnteriores Step -1
                        LecturasTrazador.RemoveAt(i)
                    Next i
                Else

                    ' Outside an INI exchange, a tracer reporting "OMA GENERICO" gets its job
                    ' cleared. The first time, status 5 is prepared and the forced-preset reply is
                    ' requested.
                    If Me.MODELO_TRAZADOR = "OMA GENERICO" And Not ANS = "INI" Then
                        bPrimerJob = False
                        JOB = ""

                        If Me.bPrimerForzarInicializacion = False Then
                            iStatus = 5
                        Else
                            iStatus = 0
                        End If

                        bForzarReinicio = True

                    Else
                        iStatus = 0
                    End If

                    '**********************************************************
                    'OJOOOOOOOOOOO, Si no ponemos <START> -> el trazador se bloquea, hay que ponerlo ¡¡¡sin impotar que sea la 2º REQ=INI
                    RespuestaSTOP = "ANS=" & ANS & FINAL_CAMPO_RESPUESTA
                    'Inicializar habilitac funciones
                    If bPrimerJob = False Then
                        ' When a job was received, the reply echoes it with a fixed STATUS=0.
                        ' Otherwise the pending iStatus is sent with the preset notice, then
                        ' cleared.
                        If JOB <> "" Then
                            RespuestaSTOP &= "JOB=""" & JOB & """" & FINAL_CAMPO_RESPUESTA
                            RespuestaSTOP &= "STATUS=0" & FINAL_CAMPO_RESPUESTA 'No sirve el comando STATUS en respuesta al job
                        Else
                            RespuestaSTOP &= "STATUS=" & iStatus & ";""" & "PRESET AND AUTO INITIALIZATION SUPPORT IS CURRENTLY TURNED ON." & """" & FINAL_CAMPO_RESPUESTA
                            If bProcesarCRC = True Then
                                RespuestaSTOP &= "OMAV=" & Me.PROTOCOLO.VERSION & FINAL_CAMPO_RESPUESTA & "TIMEOUT=6" & ";12" & ";5" & FINAL_CAMPO_RESPUESTA
                            End If
                            iStatus = 0
                        End If
                    Else
                        ' INI reply with the defaults: "STATUS=0", "DEF=;1", "TRCFMT=1;512;E;B"
                        ' and "ZFMT=1;512;E;B", each followed by the field end. The next INI gets
                        ' "DEF=;2".
                        RespuestaSTOP &= "STATUS=0" & FINAL_CAMPO_RESPUESTA & "DEF=;" & id_DEF & FINAL_CAMPO_RESPUESTA & "TRCFMT=" & Me.TIPO_CODIFICACION_PUNTOS & ";" & Me.NUM_PUNTOS_RADIOS & ";E;B" & FINAL_CAMPO_RESPUESTA
                        RespuestaSTOP &= "ZFMT=" & Me.TIPO_CODIFICACION_PUNTOS & ";" & Me.NUM_PUNTOS_ALTURAS & ";E;B" & FINAL_CAMPO_RESPUESTA
                        bPrimerJob = False
                        id_DEF += 1
                    End If

                    'Forzar inicialización
                    If bForzarReinicio And Not bPrimerForzarInicializacion Then
                        ' The body built above is thrown away and replaced by the "PRESET only"
                        ' answer. The flags make this happen once per instance, while
                        ' bForzarReinicio stays set on later generic frames.
                        RespuestaSTOP = "ANS=" & ANS & FINAL_CAMPO_RESPUESTA
                        If JOB <> "" Then
                            RespuestaSTOP &= "JOB=""" & JOB & """" & FINAL_CAMPO_RESPUESTA
                        End If
                        RespuestaSTOP &= "STATUS=5;""" & "PRESET only" & """" & FINAL_CAMPO_RESPUESTA
                        bForzarReinicio = False
                        Me.bPrimerForzarInicializacion = True
                    End If

                    ' The outgoing CRC covers the body plus the end-of-data tag, converted the
                    ' same way as an incoming encoding "1" block. "<START>" is added only if the
                    ' request carried it.
                    RespuestaSTOP = "<ACK>" & IIf(bIniciarConSTART, "<START>", "") & IIf(ENVIAR_CRC = "S", RespuestaSTOP & Me.PROTOCOLO.FINAL_DATOS_TAG & "CRC=" & UtilidadesTrazador.CRC16_BigEndian(UtilidadesTrazador.FormatoASCII(RespuestaSTOP & Me.PROTOCOLO.FINAL_DATOS_TAG, Me.PROTOCOLO.CODIGO, Me.PROTOCOLO.FINAL_DATOS_TAG).ToCharArray), RespuestaSTOP)
                    RespuestaSTOP &= FINAL_CAMPO_RESPUESTA & "<STOP>"
                End If
                ' Assigning to the function name sets the return value, so the Catch below can
                ' still replace it with "<NAK>".
                Getdatos_TRAZADOR = RespuestaSTOP


            Catch ex As Exception

                ' Any parsing or conversion error ends in a bare "<NAK>" with no <START> or <STOP>
                ' framing, and the readings added in this call are removed.
                For i As Integer = LecturasTrazador.Count - 1 To iNumLecturasAnteriores Step -1
                    LecturasTrazador.RemoveAt(i)
                Next
                Getdatos_TRAZADOR = "<NAK>"

            Finally
                ' Only the local variables are cleared. Readings already appended stay in the
                ' caller's list.
                Lectura_Trazador = Nothing
                LecturaIzquierda = Nothing
                LecturaDerecha = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Call after the frames of a job have filled the list. It returns False when the utilities
        ''' reject the readings and otherwise returns the result of the store call.
        ''' </summary>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR
            Dim LecturasOK As Boolean = False
            Try
                ' The first reading's point count is the reference passed for validation. An empty
                ' list throws here, and the error is logged and rethrown.
                LecturasOK = UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)

                If Not LecturasOK Then Return False
                ' MODELO_TRAZADOR may hold the name from the last MODEL record rather than the
                ' initial one.
                Return UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, MODELO_TRAZADOR, LecturasTrazador)
            Catch ex As Exception
                ' The source name joins "Trazador" and the MODELO field, giving "TrazadorWECO
                ' TRACE II HC" with the initial value.
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "Trazador" & Me.MODELO & ".saveDatos_TRAZADOR")
                Throw ex
            End Try
        End Function

    End Class

End Namespace
