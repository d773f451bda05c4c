' Turns the text frames of a tracer into reading objects and builds the text answered to each
' frame. getDatos_TRAZADOR is called once per received frame. It strips the framing tags and walks
' the fields in order, collecting radius, height and box values into two working readings.
' Finished readings are appended to the caller's list, then the frame CRC is checked, and the
' method returns either <NAK> or an <ACK> reply that may ask the tracer for a new trace format.
' saveDatos_TRAZADOR is called afterwards with the accumulated list to validate and store it.
' id_DEF, MODELO_TRAZADOR and the restart flags persist between calls and shape later replies.
Imports System.IO.Ports
Imports EvsaZa.ClassLibraryAlroza.EntidadesAlroza
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.AgenteTrazador.Excepciones
Imports EvsaZa.AgenteTrazador.Utilidades.ParametrosComunicacion
Imports EvsaZa.AgenteTrazador.Utilidades.Protocolos
Imports EvsaZa.AgenteTrazador.Utilidades

Namespace Clases

    ''' <summary>
    ''' One instance keeps the conversation state for one tracer, so the frames of a session have to
    ''' reach the same object in arrival order; the counters and flags held in fields are not reset
    ''' by getDatos_TRAZADOR.
    ''' </summary>
    Public Class clsFD_80
        Implements ITrazador

#Region "Variables"

        ''' <summary>
        ''' Declared without a type, so it holds an Object; only the event log source name in
        ''' saveDatos_TRAZADOR reads it, which gives "TrazadorFD-80.saveDatos_TRAZADOR" with this
        ''' value.
        ''' </summary>
        Public MODELO = "FD-80"

        ''' <summary>
        ''' Supplies the tag texts and the tag list the parser checks against: CHECKSUM_ETIQUETA,
        ''' FINAL_DATOS_TAG, CODIGO, DATOS and DESCRICION, the last being the message of every
        ''' ExcepcionProtocol thrown in this class.
        ''' </summary>
        Public ReadOnly PROTOCOLO As OMA_Standard
        ''' <summary>
        ''' The serial settings are fixed in the constructor: 9600 baud, no parity, 8 data bits, one
        ''' stop bit.
        ''' </summary>
        Public ReadOnly COMUNICACION As RS232

        ''' <summary>
        ''' Incoming field separator, written as tag text; every occurrence is turned into "*"
        ''' before the frame is split into fields, so a "*" inside a field value would split it as
        ''' well.
        ''' </summary>
        Public FINAL_CAMPO As String = "<CR><LF>"
        ''' <summary>
        ''' Terminator appended after every field of the reply, and once more just before
        ''' &lt;STOP&gt;.
        ''' </summary>
        Public FINAL_CAMPO_RESPUESTA As String = "<CR>"
        ''' <summary>
        ''' Chooses the CRC check after parsing ("3" over the filtered raw bytes, "1" over the
        ''' formatted header text) and is sent as the first value of TRCFMT and ZFMT in replies; a
        ''' numeric value other than 1 or 3 leaves the calculated CRC at 0.
        ''' </summary>
        Public TIPO_CODIFICACION_PUNTOS As String = "1"
        ''' <summary>
        ''' When "S", the reply carries a CRC field computed over its own formatted text; with "N"
        ''' no CRC is sent.
        ''' </summary>
        Public ENVIAR_CRC As String = "N"
        ''' <summary>
        ''' Number sent in each DEF=; line of a reply; it starts at 1, persists between calls and
        ''' grows by one only after a reply to an ANS=INI frame.
        ''' </summary>
        Private id_DEF As Integer = 1

        ''' <summary>
        ''' The constructor writes its own "3.03" literal into PROTOCOLO.VERSION, so changing this
        ''' field alone does not change the protocol object.
        ''' </summary>
        Public VERSION_OMA As String = "3.03"
        ''' <summary>
        ''' Point counts requested from the tracer in the TRCFMT and ZFMT reply lines; with the
        ''' defaults a reply asks for 400 values in each.
        ''' </summary>
        Public NUM_PUNTOS_RADIOS As String = "400"
        Public NUM_PUNTOS_ALTURAS As String = "400"
        ''' <summary>
        ''' Starts as "FD-80" and is overwritten by any MODEL field with its quotes removed. A frame
        ''' that passes the CRC check, is not INI and arrives while this is "FD-80" clears the job
        ''' name and arms the forced restart. The value is also the model name used when readings
        ''' are stored.
        ''' </summary>
        Public MODELO_TRAZADOR As String = "FD-80"
        Public ESCRIBIR_WRITE As String = "N"
        Public DTR_STATE As String = "ON"
        Public RTS_STATE As String = "ON"
        Private iStatus As Integer = 0
        ''' <summary>
        ''' Public. It is set to True by the first forced initialisation reply. While it is False
        ''' and bForzarReinicio is True, a frame that passes the CRC check is answered with the
        ''' initialisation block instead of the normal reply; setting it back to False from outside
        ''' allows that once more.
        ''' </summary>
        Public bPrimerForzarInicializacion As Boolean = False

        ' Cuando este a true se enviara la secuencia de inicializacion en la siguiente medicion.
        ' En caso que cancelan las mediciones, sera necesario reinicializar otra vez
        Private bForzarReinicio As Boolean = False

#End Region

        Private SerialNumber As String = ""

        ''' <summary>
        ''' When True, a CIRC3D field overwrites the circumference of both eyes even if a CIRC field
        ''' already set it; when False, CIRC3D values are ignored.
        ''' </summary>
        Public Property PrefiereCRC3D As Boolean Implements ITrazador.PrefiereCRC3D

        ''' <summary>
        ''' Read-only fields can only be assigned here, so a different protocol object or serial
        ''' setting needs a change in this constructor.
        ''' </summary>
        Public Sub New()
            Me.PROTOCOLO = New OMA_Standard
            Me.COMUNICACION = New RS232(9600, Parity.None, 8, StopBits.One)


            Me.PROTOCOLO.VERSION = "3.03"

        End Sub

        ''' <summary>
        ''' Parses one frame and returns the text to send back. DatosProtocolo is the frame as tag
        ''' text, BytesLeidos the raw bytes used only by the mode-3 CRC, and finished readings are
        ''' appended to LecturasTrazador. Fields are handled in arrival order, and a REQ or ANS
        ''' field has to come before the format and point fields, because sRespuestaProtocolo
        ''' decides how those are treated. Any exception, and any CRC mismatch, removes the readings
        ''' added by this call and returns &lt;NAK&gt;.
        ''' </summary>
        Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As System.Collections.ArrayList, ByRef LecturasTrazador As ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements ITrazador.getDatos_TRAZADOR

            ' Count taken before parsing; on any rejection the list is cut back to this length, so
            ' readings from earlier calls survive a bad frame.
            Dim NumRegistrosLeidosAntes As Integer = LecturasTrazador.Count
            Dim bEsBorrador As Boolean = False
            Dim sRespuestaProtocolo As String = ""
            Dim sBufferOjo As String = ""
            Dim sTRCFMT As String = ""
            Dim sZfmt As String = ""
            Dim sLENTE As String = ""
            Dim NumPuentes As String = ""
            Dim clsLecturasTrazador_SL As clsLecturasTrazador = New clsLecturasTrazador
            ' The _0 reading collects every vector whose side is "R" ("B" is mapped to "R") and
            ' the _90 reading every other side. Each is flushed to the list when a new vector for
            ' the same side starts, or at the CRC field.
            Dim clsLecturasTrazador_0 As clsLecturasTrazador = New clsLecturasTrazador
            Dim clsLecturasTrazador_90 As clsLecturasTrazador = New clsLecturasTrazador
            Dim BYTE_POR_BYTE() As Byte = Nothing

            Dim aDatosProtocolo As Array
            Dim aDatosProtocolo_Line As Array
            Dim aDatosTRCFMT As Array
            Dim aDatosZFMT As Array
            Dim aDatosCIRC As Array
            Dim sDatosProtocolo_Line As String
            Dim sCampoProtocolo As String
            Dim sMID As String
            Dim B As Byte
            Dim sDatosPorProtocolo As String
            Dim iIndex As Integer
            Dim oLectura As clsLecturasTrazador
            Dim iCRCRecibido As UShort
            Dim iCRCCalculado As UShort

            Dim bNormal As Boolean
            ' Frame-wide eye data: the first value of CIRC, HBOX, VBOX and FCRV goes to IL_OJO and
            ' the second to DR_OJO. At the CRC field they are copied into readings whose LENTE is
            ' "R" and into all others, respectively.
            Dim IL_OJO As UtilidadesTrazador.OjoPatron
            Dim DR_OJO As UtilidadesTrazador.OjoPatron

            Dim sSerialNumber As String = ""

            Try

                ' Builds sDatosProtocolo_Line, the header text used for the mode-1 CRC. A leading
                ' <ACK> and then a <START> are removed, or just a leading <START>;
                ' "<ACK><START>ANS=INI..." and "<START>ANS=INI..." both leave "ANS=INI...".
                If DatosProtocolo.StartsWith("<ACK>") Then
                    sDatosProtocolo_Line = Mid(DatosProtocolo, "<ACK>".Length + 1)
                    ' Si aun empieza por START, lo toma como borrador
                    If sDatosProtocolo_Line.StartsWith("<START>") Then
                        sDatosProtocolo_Line = Mid(sDatosProtocolo_Line, "<START>".Length + 1)
                    End If
                Else
                    If DatosProtocolo.StartsWith("<START>") Then
                        sDatosProtocolo_Line = Mid(DatosProtocolo, "<START>".Length + 1)
                    Else
                        sDatosProtocolo_Line = Mid(DatosProtocolo, 1)
                    End If
                End If

                ' The header is cut just before the checksum tag when the frame has one, otherwise
                ' before <STOP>. If neither is present, IndexOf gives -1, Mid rejects the negative
                ' length and the outer Catch answers <NAK>.
                If DatosProtocolo.Contains(PROTOCOLO.CHECKSUM_ETIQUETA) Then
                    sDatosProtocolo_Line = Mid(sDatosProtocolo_Line, 1, sDatosProtocolo_Line.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
                Else
                    sDatosProtocolo_Line = Mid(sDatosProtocolo_Line, 1, sDatosProtocolo_Line.IndexOf("<STOP>"))
                End If

                ' The FormatoASCII result, built with the protocol's CODIGO and FINAL_DATOS_TAG,
                ' is exactly the text the mode-1 CRC is computed over further down.
                sDatosProtocolo_Line = UtilidadesTrazador.FormatoASCII(sDatosProtocolo_Line, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)

                If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then
                    ' Se da por incompleta la linea porque ha llegado sin tag de CRC
                    Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                End If

                ' ***********************************
                ' BYTE POR BYTE UNICAMENTE PARA EL CRC
                ' ***********************************
                ' Se filtra la linea original (extraida del archivo de datos leidos directamente) para eliminar los 
                ' caracteres de control que deben quedar fuera de la secuencia de codigo de comprobacion.
                ' BUG (Não faz isso no equipamento na hora que ele CALCULA)

                For Each B In BytesLeidos

                    ' Each element of BytesLeidos is converted to Byte. Bytes 6 and 28 are left
                    ' out; every other byte is appended, and the copy stops right after byte 30,
                    ' which is kept. Example: 6, 65, 66, 30, 67 gives 65, 66, 30. When BytesLeidos
                    ' is empty, BYTE_POR_BYTE stays Nothing.
                    If (Not Chr(B) = Chr(6) And Not Chr(B) = Chr(28)) Then

                        ' The first kept byte creates a one-element array; each later byte fills
                        ' the slot opened by the previous ReDim Preserve.
                        If BYTE_POR_BYTE Is Nothing Then ReDim BYTE_POR_BYTE(0)
                        BYTE_POR_BYTE(BYTE_POR_BYTE.Length - 1) = B

                        If Chr(B) = Chr(30) Then

                            Exit For
                        Else
                            ReDim Preserve BYTE_POR_BYTE(BYTE_POR_BYTE.Length)
                        End If

                    End If

                Next B


                ' Frames starting with REQ or ANS get a reply without <START>. Any other frame is
                ' answered with <ACK><START> and is cut to the text after its first <START>.
                If DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS") Then
                    bNormal = False
                Else
                    bNormal = True
                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                End If

                ' Fresh eye objects per call, so box and circumference values never carry over
                ' from one frame to the next.
                IL_OJO = New UtilidadesTrazador.OjoPatron()
                DR_OJO = New UtilidadesTrazador.OjoPatron()

                Try
                    ' Cutting at <STOP> keeps the checksum field in the text, which the loop needs
                    ' in order to read the received CRC. Without <STOP>, Mid gets a negative
                    ' length, the inner Catch ignores it and the text is used whole.
                    DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))
                Catch ex As Exception
                    ' Si no encuentra el Stop no pasa nada.
                End Try

                ' Algunos modelos como Huvitz usan <LF> como final de campo para las siguientes instrucciones,
                ' por lo que en este punto el final de campo se cambia por asterisco y no por espacio.
                DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")

                ' Example: "ANS=MEDC<CR><LF>R=1;2<CR><LF>" becomes the fields "ANS=MEDC", "R=1;2"
                ' and an empty one, and empty fields are skipped.
                aDatosProtocolo = DatosProtocolo.Split("*")

                For Each sCampoProtocolo In aDatosProtocolo

                    If sCampoProtocolo = "" Then
                        'PASO
                    Else

                        ' Only the text before a second "=" is kept as the value. Tag names are
                        ' trimmed and upper-cased, so "r", "a" and "z" reach the R, A and Z cases.
                        ' Unknown tags are ignored, while a known tag without "=" that reads
                        ' aDatosProtocolo_Line(1) throws and ends in <NAK>.
                        aDatosProtocolo_Line = sCampoProtocolo.Split("=")

                        Select Case aDatosProtocolo_Line(0).ToString.Trim.ToUpper()

                            'aDatosProtocolo(0) = "REQ"
                            'aDatosProtocolo(1) = Protocolo
                            Case "REQ"
                                ' REQ and ANS both set sRespuestaProtocolo. It is echoed in the
                                ' reply as ANS=, and when it is "INI" the format and point cases
                                ' leave the readings untouched.
                                sRespuestaProtocolo = aDatosProtocolo_Line(1).ToString.Trim

                            'aDatosProtocolo(0) = "ANS"
                            'aDatosProtocolo(1) = "INI"/"RSET"/"MEDC"
                            Case "ANS"
                                sRespuestaProtocolo = aDatosProtocolo_Line(1).ToString.Trim

                                ' Only ANS=INI makes bEsBorrador True. A REQ=INI frame changes
                                ' sRespuestaProtocolo but not bEsBorrador, which selects a
                                ' different reply after the CRC check.
                                bEsBorrador = sRespuestaProtocolo = "INI"

                            Case "JOB"
                                'Nombre del JOB
                                sBufferOjo = aDatosProtocolo_Line(1).ToString.Trim
                                ' The job name without double quotes; it is echoed as JOB= in the
                                ' reply and written into every reading at the CRC field.
                                sBufferOjo = sBufferOjo.Replace("""", "")

                            Case "MID"
                                'JOB ID (Serial number)
                                sMID = aDatosProtocolo_Line(1).ToString()
                                ' The quote-free value is also stored in
                                ' UtilidadesTrazador.SerialNumTZ, a shared member outside this
                                ' instance, and a later MID in the same frame replaces it.
                                sSerialNumber = Replace(sMID, """", "")
                                UtilidadesTrazador.SerialNumTZ = sSerialNumber

                            ' A tag missing from PROTOCOLO.DATOS throws ExcepcionProtocol and so
                            ' ends in <NAK>; the same check guards R, A, ZFMT, Z, ZA, the box tags
                            ' and DBL.
                            Case "TRCFMT"
                                If Not PROTOCOLO.DATOS.Contains(aDatosProtocolo_Line(0).ToString.Trim.ToUpper) Then Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)

                                ' In an INI frame only the first TRCFMT value is kept, in sTRCFMT,
                                ' and no reading is touched.
                                If sRespuestaProtocolo = "INI" Then

                                    'VECTOR: Frecuencia
                                    If String.IsNullOrEmpty(sTRCFMT) Then sTRCFMT = aDatosProtocolo_Line(1).ToString.Trim

                                Else

                                    aDatosTRCFMT = aDatosProtocolo_Line(1).ToString.Trim.Split(";")

                                    ' The side is the fourth value when there are four or more,
                                    ' else the third, and fewer than three values throws and ends
                                    ' in <NAK>. Example: "1;360;E;B" gives side "B", mapped to
                                    ' "R", so the _0 reading gets 360 points; "1;360;E" gives side
                                    ' "E" and goes to _90.
                                    If aDatosTRCFMT.Length >= 4 Then
                                        sLENTE = aDatosTRCFMT(3).ToString.Trim.ToUpper
                                    Else
                                        sLENTE = aDatosTRCFMT(2).ToString.Trim.ToUpper
                                    End If

                                    If sLENTE = "R" Or sLENTE = "B" Then

                                        sLENTE = "R"

                                        ' A new TRCFMT for a side that still holds points closes
                                        ' the previous vector first. Its trailing ";" is removed,
                                        ' it is appended to LecturasTrazador and passed to
                                        ' DuplicacionRegistro, and only then are its points
                                        ' cleared.
                                        If Not String.IsNullOrEmpty(clsLecturasTrazador_0.PUNTOS_ORIGINALES) Then
                                            clsLecturasTrazador_0.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_0.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_0.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(clsLecturasTrazador_0)
                                            UtilidadesTrazador.DuplicacionRegistro(clsLecturasTrazador_0)

                                            ' Hay un salto de inicializacion de nuevo vector
                                            clsLecturasTrazador_0.PUNTOS_ORIGINALES = ""
                                        End If

                                        ' CInt throws on a non-numeric point count, which ends in
                                        ' <NAK>; the count is also used as LONGITUD, and
                                        ' TIPO_PUNTOS stays "R" until an A record switches it to
                                        ' "G".
                                        clsLecturasTrazador_0.NUMERO_PUNTOS = CInt(aDatosTRCFMT(1))
                                        clsLecturasTrazador_0.LONGITUD = CInt(aDatosTRCFMT(1))
                                        clsLecturasTrazador_0.LENTE = sLENTE
                                        clsLecturasTrazador_0.TIPO_PUNTOS = "R"

                                    Else
                                        If Not String.IsNullOrEmpty(clsLecturasTrazador_90.PUNTOS_ORIGINALES) Then
                                            clsLecturasTrazador_90.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_90.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_90.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(clsLecturasTrazador_90)
                                            UtilidadesTrazador.DuplicacionRegistro(clsLecturasTrazador_90)

                                            ' Hay un salto de inicializacion de nuevo vector
                                            clsLecturasTrazador_90.PUNTOS_ORIGINALES = ""
                                        End If

                                        clsLecturasTrazador_90.NUMERO_PUNTOS = CInt(aDatosTRCFMT(1))
                                        clsLecturasTrazador_90.LONGITUD = CInt(aDatosTRCFMT(1))
                                        clsLecturasTrazador_90.LENTE = sLENTE
                                        clsLecturasTrazador_90.TIPO_PUNTOS = "R"
                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES = ""
                                    End If

                                End If

                            Case "R"
                                ' Vectores R,r
                                ' TRCFMT=1;360;E;B
                                ' R=edad;lente;número de puente;ojo;
                                ' R=60;R;1;D;"SN Trazador
                                ' R=60;;;D;

                                If Not PROTOCOLO.DATOS.Contains(aDatosProtocolo_Line(0).ToString.Trim.ToUpper) Then Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)

                                If sRespuestaProtocolo = "INI" Then
                                    ' dos campos vacios
                                Else
                                    ' sLENTE is the side chosen by the latest TRCFMT or ZFMT; with
                                    ' none before it, sLENTE is empty and the values go to _90.
                                    ' Each value gets a trailing ";" that is removed when the
                                    ' vector is closed, so two R fields "1;2" and "3" build
                                    ' "1;2;3;" and are stored as "1;2;3".
                                    If sLENTE = "R" Then

                                        'R=60;;;D;""SN
                                        clsLecturasTrazador_0.PUNTOS_ORIGINALES += aDatosProtocolo_Line(1).ToString.Trim + ";"

                                    Else

                                        'r=60;;;I;

                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES += aDatosProtocolo_Line(1).ToString.Trim + ";"

                                    End If
                                End If

                            Case "A"

                                'A=edad;lente;número de puente;ojo;continuación
                                'A=60;R;1;D;""SN
                                'a=60;r;1;I;
                                If Not PROTOCOLO.DATOS.Contains(aDatosProtocolo_Line(0).ToString.Trim.ToUpper) Then Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)

                                If sRespuestaProtocolo = "INI" Then
                                    'dos campos vacios
                                Else

                                    ' An A record ends the current vector of its side and starts a
                                    ' new one of type "G" holding the A values. The trim assumes
                                    ' that side already holds points: with an empty or Nothing
                                    ' point string it throws and the frame gets <NAK>.
                                    If sLENTE = "R" Then

                                        ' Es necesario eliminar le ultimo punto y coma porque, se va a volver a crear un nuevo vector
                                        clsLecturasTrazador_0.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_0.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_0.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(clsLecturasTrazador_0)
                                        UtilidadesTrazador.DuplicacionRegistro(clsLecturasTrazador_0)

                                        clsLecturasTrazador_0.TIPO_PUNTOS = "G"
                                        clsLecturasTrazador_0.PUNTOS_ORIGINALES = ""
                                        clsLecturasTrazador_0.PUNTOS_ORIGINALES += aDatosProtocolo_Line(1).ToString.Trim + ";"
                                    Else
                                        ' Es necesario eliminar el ultimo punto y coma porque, se va a volver a crear un nuevo vector
                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_90.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_90.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(clsLecturasTrazador_90)
                                        UtilidadesTrazador.DuplicacionRegistro(clsLecturasTrazador_90)

                                        clsLecturasTrazador_90.TIPO_PUNTOS = "G"
                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES = ""
                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES += aDatosProtocolo_Line(1).ToString.Trim + ";"

                                    End If
                                End If


                            Case "ZFMT"
                                ' ZFMT=1;400;E;B
                                If Not PROTOCOLO.DATOS.Contains(aDatosProtocolo_Line(0).ToString.Trim.ToUpper) Then Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)

                                If sRespuestaProtocolo = "INI" Then
                                    'VECTOR: Altura
                                    If String.IsNullOrEmpty(sZfmt) Then sZfmt = aDatosProtocolo_Line(1).ToString.Trim
                                Else

                                    aDatosZFMT = aDatosProtocolo_Line(1).ToString.Trim.Split(";")
                                    ' iIndex takes the second value through implicit conversion,
                                    ' so a non-numeric point count throws and ends in <NAK>.
                                    iIndex = aDatosZFMT(1)

                                    ' The side is the fourth field when there are four or more
                                    ' fields, otherwise the third. As in TRCFMT, "B" is taken as
                                    ' "R" and selects the _0 reading.
                                    If aDatosZFMT.Length >= 4 Then
                                        sLENTE = aDatosZFMT(3).ToString.Trim.ToUpper
                                    Else
                                        'Cuando el marco va rotado rediseño el derecho existente i creo uno izquierdo
                                        sLENTE = aDatosZFMT(2).ToString.Trim.ToUpper
                                    End If
                                    If sLENTE = "B" Then sLENTE = "R"

                                    ' When neither reading holds points, the reading for this side
                                    ' is only set up as a vector of type "A". Otherwise a pending
                                    ' vector on the same side is closed first, as in TRCFMT, so
                                    ' both branches give the same result when that side is empty.
                                    If String.IsNullOrEmpty(clsLecturasTrazador_0.PUNTOS_ORIGINALES) And String.IsNullOrEmpty(clsLecturasTrazador_90.PUNTOS_ORIGINALES) Then
                                        'lado IZQ
                                        If sLENTE = "R" Then
                                            clsLecturasTrazador_0.NUMERO_PUNTOS = CInt(iIndex)
                                            clsLecturasTrazador_0.LONGITUD = CInt(iIndex)
                                            clsLecturasTrazador_0.TIPO_PUNTOS = "A"
                                            clsLecturasTrazador_0.LENTE = sLENTE
                                            clsLecturasTrazador_0.PUNTOS_ORIGINALES = ""
                                        Else
                                            'lado DERECHO
                                            clsLecturasTrazador_90.NUMERO_PUNTOS = CInt(iIndex)
                                            clsLecturasTrazador_90.LONGITUD = CInt(iIndex)
                                            clsLecturasTrazador_90.TIPO_PUNTOS = "A"
                                            clsLecturasTrazador_90.LENTE = sLENTE
                                            clsLecturasTrazador_90.PUNTOS_ORIGINALES = ""
                                        End If

                                    Else


                                        If sLENTE = "R" Then
                                            'lado IZQ
                                            'Guarda la T-List de la lectura anterior ya ejecutando la siguiente
                                            If Not String.IsNullOrEmpty(clsLecturasTrazador_0.PUNTOS_ORIGINALES) Then
                                                clsLecturasTrazador_0.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_0.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_0.PUNTOS_ORIGINALES.Length - 1)
                                                LecturasTrazador.Add(clsLecturasTrazador_0)
                                                UtilidadesTrazador.DuplicacionRegistro(clsLecturasTrazador_0)
                                            End If

                                            clsLecturasTrazador_0.NUMERO_PUNTOS = CInt(iIndex)
                                            clsLecturasTrazador_0.LONGITUD = CInt(iIndex)
                                            clsLecturasTrazador_0.TIPO_PUNTOS = "A"
                                            clsLecturasTrazador_0.LENTE = sLENTE
                                            clsLecturasTrazador_0.PUNTOS_ORIGINALES = ""

                                        Else
                                            'lado DERECHO
                                            If Not String.IsNullOrEmpty(clsLecturasTrazador_90.PUNTOS_ORIGINALES) Then
                                                clsLecturasTrazador_90.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_90.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_90.PUNTOS_ORIGINALES.Length - 1)
                                                LecturasTrazador.Add(clsLecturasTrazador_90)
                                                UtilidadesTrazador.DuplicacionRegistro(clsLecturasTrazador_90)
                                            End If

                                            clsLecturasTrazador_90.NUMERO_PUNTOS = CInt(iIndex)
                                            clsLecturasTrazador_90.LONGITUD = CInt(iIndex)
                                            clsLecturasTrazador_90.TIPO_PUNTOS = "A"
                                            clsLecturasTrazador_90.LENTE = sLENTE
                                            clsLecturasTrazador_90.PUNTOS_ORIGINALES = ""
                                        End If

                                    End If

                                End If

                            Case "Z"

                                ' Vectores Z
                                ' TRCFMT=1;360;E;B
                                ' ZFMT=1;400;E;B
                                ' R=40;R;1;D;"SN Trazador
                                ' R=40;;;D;
                                ' Z=150;150;150;150;150,150;150;150;150

                                If Not PROTOCOLO.DATOS.Contains(aDatosProtocolo_Line(0).ToString.Trim.ToUpper) Then Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)

                                ' Z values are appended to the reading of the side set by the
                                ' latest TRCFMT or ZFMT, with the same trailing ";" rule as R
                                ' values; nothing is kept in INI frames.
                                If sRespuestaProtocolo = "INI" Then

                                Else
                                    'Si es una borrador entonces no tiene sentido acumular los valores de Z
                                    If sLENTE = "R" Then
                                        clsLecturasTrazador_0.PUNTOS_ORIGINALES += aDatosProtocolo_Line(1).ToString.Trim + ";"
                                    Else
                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES += aDatosProtocolo_Line(1).ToString.Trim + ";"
                                    End If

                                End If

                            Case "ZA"
                                'Z=150;150;150;150,150;150;150
                                'ZA=150;150;150,150;150;150,150;150;150
                                If Not PROTOCOLO.DATOS.Contains(aDatosProtocolo_Line(0).ToString.Trim.ToUpper) Then Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)

                                If sRespuestaProtocolo = "INI" Then
                                Else
                                    ' ZA closes whatever vector its side holds and starts one of
                                    ' type "ZA" with the ZA values. As with A, an empty or Nothing
                                    ' point string on that side makes the trim throw and ends in
                                    ' <NAK>.
                                    If sLENTE = "R" Then

                                        clsLecturasTrazador_0.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_0.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_0.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(clsLecturasTrazador_0)
                                        UtilidadesTrazador.DuplicacionRegistro(clsLecturasTrazador_0)
                                        clsLecturasTrazador_0.TIPO_PUNTOS = "ZA"
                                        clsLecturasTrazador_0.PUNTOS_ORIGINALES = ""
                                        clsLecturasTrazador_0.PUNTOS_ORIGINALES += aDatosProtocolo_Line(1).ToString.Trim + ";"

                                    Else
                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_90.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_90.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(clsLecturasTrazador_90)
                                        UtilidadesTrazador.DuplicacionRegistro(clsLecturasTrazador_90)
                                        clsLecturasTrazador_90.TIPO_PUNTOS = "ZA"
                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES = ""
                                        clsLecturasTrazador_90.PUNTOS_ORIGINALES += aDatosProtocolo_Line(1).ToString.Trim + ";"
                                    End If
                                End If

                            Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"

                                ' CIRC=50H;48.5T,46.5T;B
                                ' CIRC3D=50H;48.5T,46.5T;B
                                ' HBOX=34.39;33.65;18.09;I
                                ' VBOX=24.39;24.65;29.09;I
                                If Not PROTOCOLO.DATOS.Contains(aDatosProtocolo_Line(0).ToString.Trim.ToUpper) Then
                                    Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                Else

                                    If sRespuestaProtocolo = "INI" Then

                                    Else
                                        ' CIRC=50H;48.5T,46.5T;B;OD1(milímetros);OD2;
                                        ' CIRC=50H;48.5T,46.5T;B;;;OD1(milímetros);OD2;
                                        '   Data,        On Base,    Region,
                                        '   Center#1, Center#2,    Center#3, Center#4     -- relative to Center#5, 5mm upward from recognized center
                                        '   Diameter#1, Diameter#2                      -- diameter of all directions, when CNTR5 specified
                                        '   Optical Diameter#1, Diameter#2              -- diameter of all directions, when CNTR5 specified
                                        '   Geometric Diameter#1, Diameter#2            -- diameter of all directions, when CNTR5 specified

                                        aDatosCIRC = aDatosProtocolo_Line(1).ToString.Trim.Split(";")

                                        ' After these three steps the array always has at least
                                        ' two entries, and a single value is used for both eyes.
                                        ' "34.39" becomes "34.39","34.39", and ";48.5T" becomes
                                        ' "48.5T","48.5T".
                                        If aDatosCIRC.Length = 1 Then
                                            Array.Resize(Of String)(aDatosCIRC, 2)
                                            aDatosCIRC(1) = ""
                                        End If

                                        If String.IsNullOrEmpty(aDatosCIRC(0)) Then
                                            aDatosCIRC(0) = "" & aDatosCIRC(1)
                                        End If

                                        If String.IsNullOrEmpty(aDatosCIRC(1)) Then
                                            aDatosCIRC(1) = "" & aDatosCIRC(0)
                                        End If

                                        Select Case aDatosProtocolo_Line(0).ToString.Trim.ToUpper

                                            ' CIRC only fills an eye whose circumference is still
                                            ' empty, so the first CIRC wins; a CIRC3D handled
                                            ' earlier with PrefiereCRC3D on also keeps CIRC from
                                            ' writing.
                                            Case "CIRC"
                                                'CIRC no tiene diferencia entre GEO y OPT, y el resto del codigo ya esta preparado para separarlo
                                                'Apunta datos del OJO IZQUIERDO
                                                If String.IsNullOrEmpty(IL_OJO.CIRCUNFERENCIA) Then
                                                    IL_OJO.CIRCUNFERENCIA = aDatosCIRC(0).ToString.Trim
                                                End If

                                                If aDatosCIRC.Length > 1 Then

                                                    'Apunta datos del OJO DERECHO
                                                    If String.IsNullOrEmpty(DR_OJO.CIRCUNFERENCIA) Then
                                                        DR_OJO.CIRCUNFERENCIA = aDatosCIRC(1).ToString.Trim
                                                    End If

                                                End If

                                            Case "CIRC3D"
                                                'CIRC3D si tiene diferencia entre GEO y OPT, y esta preparado en todo el codigo para trabajar asi
                                                If PrefiereCRC3D Then
                                                    'Apunta datos del OJO IZQUIERDO. (CIRC3D)
                                                    IL_OJO.CIRCUNFERENCIA = aDatosCIRC(0).ToString.Trim
                                                    If aDatosCIRC.Length > 1 Then
                                                        'Apunta datos del OJO DERECHO. (CIRC3D)
                                                        DR_OJO.CIRCUNFERENCIA = aDatosCIRC(1).ToString.Trim
                                                    End If
                                                End If

                                            ' HBOX=34.39;33.65;18.09;I
                                            Case "HBOX"

                                                'Apunta datos del OJO IZQUIERDO
                                                IL_OJO.ALTURA_BOX = aDatosCIRC(0).ToString.Trim

                                                ' HBOX=17.51;17.23;1.03;D
                                                If aDatosCIRC.Length > 1 Then
                                                    'Apunta datos del OJO DERECHO
                                                    DR_OJO.ALTURA_BOX = aDatosCIRC(1).ToString.Trim
                                                End If

                                            ' Like HBOX above, VBOX and FCRV overwrite on every
                                            ' occurrence, so the last one in the frame wins; value
                                            ' 0 goes to IL_OJO and value 1 to DR_OJO.
                                            Case "VBOX"

                                                'Apunta datos del OJO IZQUIERDO
                                                IL_OJO.ANCHURA_BOX = aDatosCIRC(0).ToString.Trim

                                                If aDatosCIRC.Length > 1 Then
                                                    'Apunta datos del OJO DERECHO
                                                    DR_OJO.ANCHURA_BOX = aDatosCIRC(1).ToString.Trim
                                                End If

                                            Case "FCRV"
                                                'Apunta datos del OJO IZQUIERDO
                                                IL_OJO.BASEGAFA = aDatosCIRC(0).ToString.Trim

                                                If aDatosCIRC.Length > 1 Then
                                                    'Apunta datos del OJO DERECHO
                                                    DR_OJO.BASEGAFA = aDatosCIRC(1).ToString.Trim
                                                End If

                                        End Select

                                    End If

                                End If

                            'En la comunicación FD-81-ANS el Puente llega a continuación de estos dos datos, en otro tipo de campo:
                            '(?:\=)DBL=(?<puente>([\d]+))(?:\;\>\s\<R/r)
                            '\s+?DBL=[0-9]<R/r

                            Case "DBL"
                                ' The last DBL in the frame is the bridge value written into the
                                ' readings at the CRC field; a DBL that comes after the CRC field
                                ' reaches no reading.
                                If Not PROTOCOLO.DATOS.Contains(aDatosProtocolo_Line(0).ToString.Trim.ToUpper) Then Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)

                                ' El número de puente para el caso de descentrados por los clientes de huvitz. Asume el valor del último valor
                                ' definido
                                NumPuentes = aDatosProtocolo_Line(1).ToString.Trim

                            ' Matches the checksum field with or without the data-end tag in
                            ' front. CUShort throws on a non-numeric value or one outside 0 to
                            ' 65535, which ends in <NAK>. If no field matches here, iCRCRecibido
                            ' stays 0.
                            Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                                ' Se guarda el CRC recibido y se cierran los vectores pendientes
                                iCRCRecibido = CUShort(aDatosProtocolo_Line(1))

                                ' Both working readings are flushed here without
                                ' DuplicacionRegistro, unlike the flushes inside the loop. Point
                                ' fields arriving after the CRC field are never appended to the
                                ' list.
                                If Not String.IsNullOrEmpty(clsLecturasTrazador_0.PUNTOS_ORIGINALES) Then
                                    clsLecturasTrazador_0.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_0.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_0.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(clsLecturasTrazador_0)
                                End If

                                If Not String.IsNullOrEmpty(clsLecturasTrazador_90.PUNTOS_ORIGINALES) Then
                                    clsLecturasTrazador_90.PUNTOS_ORIGINALES = Mid(clsLecturasTrazador_90.PUNTOS_ORIGINALES, 1, clsLecturasTrazador_90.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(clsLecturasTrazador_90)
                                End If

                                ' Se completan las lecturas con los datos del JOB, puente y de cada ojo
                                For Each oLectura In LecturasTrazador
                                    ' The loop covers every reading in LecturasTrazador, including
                                    ' those added by earlier calls, so all of them take this
                                    ' frame's job name, bridge and eye data. LENTE "R" takes the
                                    ' IL_OJO values and any other side the DR_OJO values.
                                    With oLectura
                                        .JOB = sBufferOjo
                                        .PUENTE = NumPuentes
                                        If .LENTE = "R" Then
                                            .CIRCUNFERENCIA = IL_OJO.CIRCUNFERENCIA
                                            .ALTURA_BOX = IL_OJO.ALTURA_BOX
                                            .ANCHURA_BOX = IL_OJO.ANCHURA_BOX
                                            .BASEGAFA = IL_OJO.BASEGAFA
                                        Else
                                            .CIRCUNFERENCIA = DR_OJO.CIRCUNFERENCIA
                                            .ALTURA_BOX = DR_OJO.ALTURA_BOX
                                            .ANCHURA_BOX = DR_OJO.ANCHURA_BOX
                                            .BASEGAFA = DR_OJO.BASEGAFA
                                        End If
                                    End With
                                Next

                            ' MODEL replaces MODELO_TRAZADOR for this and all later calls, so once
                            ' a tracer reports a name other than "FD-80" the restart branch after
                            ' the CRC check is no longer taken.
                            Case "MODEL"
                                'MODEL="FDM-81"
                                '<STX>moDEL="FDM-81"*
                                MODELO_TRAZADOR = aDatosProtocolo_Line(1).ToString.Trim
                                MODELO_TRAZADOR = MODELO_TRAZADOR.Replace("""", "")

                        End Select
                    End If

                Next

                ' Formato ASCII por prefijo, sufijo y lineas por registro
                sDatosPorProtocolo = ""

                ' La lista de etiquetas, no esta formateada

                ' Sólo el formato CSV y Binario tiene CRC

                Select Case TIPO_CODIFICACION_PUNTOS
                    ' TIPO_CODIFICACION_PUNTOS is a string compared with numeric cases, so "3" and
                    ' "1" match through conversion. Mode 3 checks the filtered raw bytes and mode
                    ' 1 the formatted header; with any other numeric value iCRCCalculado keeps its
                    ' initial 0.
                    Case 3
                        ' CRC Enviado por el trazador. El que se calcula en el databridge es sobre el codigo byte_por_byte
                        iCRCCalculado = UtilidadesTrazador.CRC16_BigEndian(BYTE_POR_BYTE)

                    Case 1
                        ' CRC Calculado lectura formato ASCII de la cabecera separado al final del código
                        iCRCCalculado = UtilidadesTrazador.CRC16_BigEndian(sDatosProtocolo_Line.ToCharArray())

                End Select

                ' 12/2011: Eliminado el QUIT y mantenimiento FLUSH
                If iCRCRecibido <> iCRCCalculado Then ' no abortamos, simplemente no lo incluimos en las lecturas

                    ' A mismatch answers a bare <NAK>, without <ACK>, <START> or <STOP>, and drops
                    ' the readings added in this call. MODELO_TRAZADOR and SerialNumTZ keep
                    ' whatever the loop set.
                    sDatosPorProtocolo = "<NAK>"

                    ' Eliminar las ultimas lecturas de la BBDD
                    For i = LecturasTrazador.Count - 1 To NumRegistrosLeidosAntes Step -1
                        LecturasTrazador.RemoveAt(i)
                    Next

                Else
                    ' No borrador o FD-81-ANS o primer ANS, si no QUIT
                    If MODELO_TRAZADOR = "FD-80" And sRespuestaProtocolo <> "INI" Then
                        ' For an "FD-80" frame that is not INI, the job name is dropped so the
                        ' reply falls into the block with DEF, TRCFMT and ZFMT, and
                        ' bForzarReinicio is armed for the check further down.
                        bEsBorrador = False
                        'hay que hacer un Q y quitarnos el array jobs
                        sBufferOjo = ""
                        If bPrimerForzarInicializacion = False Then
                            iStatus = 5
                        Else
                            iStatus = 0
                        End If
                        bForzarReinicio = True
                    Else
                        iStatus = 0
                    End If

                    ' Worked example with the defaults: a non-INI "FD-80" frame with ANS=MEDC and
                    ' id_DEF 1 gives
                    ' "ANS=MEDC<CR>STATUS=0<CR>DEF=;1<CR>TRCFMT=1;400;E;B<CR>ZFMT=1;400;E;B<CR>".
                    ' The forced restart block below builds the same text here, because the job
                    ' name was just cleared.
                    sDatosPorProtocolo = "ANS=" & sRespuestaProtocolo + FINAL_CAMPO_RESPUESTA

                    If Not bEsBorrador Then

                        ' A job name that is still set is confirmed with JOB= and STATUS=0 only;
                        ' without one, the tracer is sent the full format request.
                        If Not sBufferOjo = "" Then

                            sDatosPorProtocolo += "JOB=" & Chr(34) & sBufferOjo & Chr(34) & FINAL_CAMPO_RESPUESTA & _
                                                    "STATUS=0" & FINAL_CAMPO_RESPUESTA

                        Else
                            'TRcPATTERN=BA;30.02mm;1.0mm;true;true <CR>
                            'ZOcPATTERN=BA;30.02mm;1.0mm;true;true <CR>/k
                            sDatosPorProtocolo += "STATUS=0" & FINAL_CAMPO_RESPUESTA & _
                                                   "DEF=;" & CStr(id_DEF) & FINAL_CAMPO_RESPUESTA & _
                                                   "TRCFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_RADIOS & ";E;B" & FINAL_CAMPO_RESPUESTA & _
                                                   "ZFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_ALTURAS & ";E;B" & FINAL_CAMPO_RESPUESTA
                            iStatus = 0
                        End If
                    Else
                        'TRcPATTERN=BA;30.02mm;1.0mm;true;true <CR>
                        'ZOcPATTERN=BA;30.02mm;1.0mm;true;true <CR>/k
                        sDatosPorProtocolo += "STATUS=0" & FINAL_CAMPO_RESPUESTA & _
                                                "DEF=;" & CStr(id_DEF) & FINAL_CAMPO_RESPUESTA & _
                                                "TRCFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_RADIOS & ";E;B" & FINAL_CAMPO_RESPUESTA & _
                                                "ZFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_ALTURAS & ";E;B" & FINAL_CAMPO_RESPUESTA
                        ' Only this INI path advances id_DEF, so consecutive ANS=INI frames are
                        ' answered with DEF=;1, DEF=;2 and so on.
                        bEsBorrador = False
                        id_DEF += 1
                    End If

                    ' Replaces whatever reply was built above with ANS, an optional JOB and the
                    ' full format request; because it sets bPrimerForzarInicializacion, it runs
                    ' once unless that public field is set back to False.
                    If bForzarReinicio And Not bPrimerForzarInicializacion Then

                        sDatosPorProtocolo = "ANS=" & sRespuestaProtocolo + FINAL_CAMPO_RESPUESTA

                        If Not sBufferOjo = "" Then
                            sDatosPorProtocolo += "JOB=" & Chr(34) & sBufferOjo & Chr(34) & FINAL_CAMPO_RESPUESTA
                        End If

                        sDatosPorProtocolo += "STATUS=0" & FINAL_CAMPO_RESPUESTA & _
                                                "DEF=;" & CStr(id_DEF) & FINAL_CAMPO_RESPUESTA & _
                                                "TRCFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_RADIOS & ";E;B" & FINAL_CAMPO_RESPUESTA & _
                                                "ZFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_ALTURAS & ";E;B" & FINAL_CAMPO_RESPUESTA
                        ' Later "FD-80" frames arm bForzarReinicio again, but with
                        ' bPrimerForzarInicializacion True this block is skipped and they get the
                        ' normal reply.
                        bForzarReinicio = False
                        bPrimerForzarInicializacion = True

                    End If

                    ' 1.- Evitar que el ACK se envie junto con la primera lectura
                    ' 2.- Evitar que el checksum aqui calculado, sea el 2o. byte (caracter) del comando. En caso que se active, aparecera delante del ST
                    ' 3.- Evitar que el START solo haya que mandarlo una sola vez

                    ' Se le añade el CheckSum del propio comando cuando esta activado el envio del CRC

                    sDatosPorProtocolo = ("<ACK>" & IIf(bNormal, "<START>", "")) &
                                            IIf(ENVIAR_CRC = "S",
                                                sDatosPorProtocolo & PROTOCOLO.FINAL_DATOS_TAG & "CRC=" & UtilidadesTrazador.CRC16_BigEndian(UtilidadesTrazador.FormatoASCII(sDatosPorProtocolo & PROTOCOLO.FINAL_DATOS_TAG, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray()),
                                                sDatosPorProtocolo)

                    ' The sent frame is <ACK>, then <START> for frames that did not begin with REQ
                    ' or ANS, the reply fields, an optional CRC field, and a closing <CR><STOP>.
                    ' The optional CRC covers the formatted reply plus FINAL_DATOS_TAG, without
                    ' <ACK> or <START>. With ENVIAR_CRC "N", the example above is sent as
                    ' "<ACK><START>ANS=MEDC<CR>...ZFMT=1;400;E;B<CR><CR><STOP>".
                    sDatosPorProtocolo += FINAL_CAMPO_RESPUESTA & "<STOP>"

                End If

                ' Either "<NAK>" after a CRC mismatch or the wrapped reply after a match.
                Return sDatosPorProtocolo


            Catch exCRC As Exception

                ' Any exception answers <NAK>. This covers a missing CRC tag, a tag not in
                ' PROTOCOLO.DATOS, a non-numeric field or a short TRCFMT. As on a CRC mismatch,
                ' the readings added to LecturasTrazador in this call are removed.
                For i = LecturasTrazador.Count - 1 To NumRegistrosLeidosAntes Step -1
                    LecturasTrazador.RemoveAt(i)
                Next
                Return "<NAK>"

            Finally

                ' Clearing the local references does not remove readings already appended, since
                ' LecturasTrazador still refers to them; working readings never appended are
                ' simply dropped.
                clsLecturasTrazador_SL = Nothing
                clsLecturasTrazador_0 = Nothing
                clsLecturasTrazador_90 = Nothing

            End Try

        End Function
        ''' <summary>
        ''' Validates and stores the readings collected by getDatos_TRAZADOR. The first reading's
        ''' NUMERO_PUNTOS is passed as the point count, so an empty list throws on
        ''' LecturasTrazador(0), and that exception is logged and rethrown. A failed check returns
        ''' False without storing anything.
        ''' </summary>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR

            Dim ElaboracionDatos_OK As Boolean = False

            Try

                ElaboracionDatos_OK = UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)

                If Not ElaboracionDatos_OK Then Return False
                ' MODELO_TRAZADOR is passed as the model name, so a MODEL field received earlier
                ' decides the name the readings are stored under.
                Return UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, Me.MODELO_TRAZADOR, LecturasTrazador)

            Catch ex As Exception
                ' Every exception is written to the event log under the source "Trazador" plus
                ' MODELO plus ".saveDatos_TRAZADOR" and then rethrown, so the caller sees the
                ' exception rather than a False result.
                saveDatos_TRAZADOR = False
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "Trazador" & Me.MODELO & ".saveDatos_TRAZADOR")

                Throw ex
            End Try

        End Function

    End Class

End Namespace
