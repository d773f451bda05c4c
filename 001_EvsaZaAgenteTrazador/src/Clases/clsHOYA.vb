' Parses one framed message from a tracer into reading records and builds the acknowledgement text
' to send back. The frame arrives as text, with control characters written as tags such as
' <START>, <CR> and <STOP>. getDatos_TRAZADOR walks the fields in order and keeps two reading
' accumulators. The side letter of the last TRCFMT or ZFMT header picks which accumulator a field
' goes to, and each series is closed into the caller's list when a new header, A, ZA, DBL or
' checksum field arrives. The received CRC is then compared with one computed over the raw bytes,
' giving either an <ACK> reply carrying its own CRC or <NAK> with this call's readings removed.
' id_DEF and the caller's list outlive a single call, and saveDatos_TRAZADOR validates and stores
' the gathered readings.
Namespace Clases
    Public Class clsHOYA
        Implements Interfaces.ITrazador

        Public Const MODELO As String = "HOYA"
        ''' <summary>
        ''' Supplies the protocol constants the parser and the reply use: the checksum label, the
        ''' description carried by ExcepcionProtocol, the tag set in DATOS that data fields are
        ''' checked against, the code and end-of-data tag passed to FormatoASCII, and VERSION for
        ''' the OMAV line.
        ''' </summary>
        Public ReadOnly PROTOCOLO As New AgenteTrazador.Utilidades.Protocolos.OMA_303
        Public ReadOnly COMUNICACION As New AgenteTrazador.Utilidades.ParametrosComunicacion.RS232
        ''' <summary>
        ''' Field separator as it appears in the tag text; it is swapped for '*' before splitting,
        ''' so each field must end with this exact tag to be seen as a separate field.
        ''' </summary>
        Public Const FINAL_CAMPO As String = "<CR>"

        ''' <summary>
        ''' Sequence number sent in the DEF line of each reply to ANS=INI; it starts at 1 and grows
        ''' by one per such reply for the life of this instance, not per call or per job.
        ''' </summary>
        Private id_DEF As Integer = 1

        Private _PrefiereCRC3D As Boolean
        ''' <summary>
        ''' Decides how CIRC3D is treated: when True a CIRC3D value overwrites the circumference
        ''' whether it comes before or after CIRC, because CIRC only fills a still empty value; when
        ''' False CIRC3D is read but ignored.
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
        ''' Returns the reply text for one received frame. DatosProtocolo is the tag text that gets
        ''' parsed, BytesLeidos holds the raw bytes and is used only for the CRC, and
        ''' LecturasTrazador is the caller's list: finished readings are appended to it and removed
        ''' again on &lt;NAK&gt;. Any failure inside gives "&lt;NAK&gt;" as the result instead of an
        ''' exception.
        ''' </summary>
        Public Function getDatos_TRAZADOR(DatosProtocolo As String, BytesLeidos As ArrayList, ByRef LecturasTrazador As System.Collections.ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements Interfaces.ITrazador.getDatos_TRAZADOR
            ' Count on entry marks where this call's readings start; both rollback loops remove
            ' only from this index upward, so readings gathered by earlier calls survive a <NAK>.
            Dim iPosIni As Integer = LecturasTrazador.Count
            ' Set only by ANS=INI; it selects the reply that announces DEF, TRCFMT and ZFMT
            ' instead of the JOB or auto-initialization reply.
            Dim nuevaLectura As Boolean = False
            Dim Nombre_Job As String = ""
            ' First TRCFMT value seen in an INI frame, kept verbatim to echo back in the TRCFMT
            ' line of the reply; formatos_ZFMT works the same way for the optional ZFMT line.
            Dim formatos_TRCFMT As String = ""
            Dim formatos_ZFMT As String = ""
            Dim CRC_Leido As UShort = 0
            Dim sDatos As String = ""
            ' Side letter taken from the last TRCFMT or ZFMT header of a non-INI frame. It decides
            ' which accumulator R, A, Z, ZA, DBL and the checksum field act on: "R" means
            ' LecturaOjo; anything else, including the empty start value, means LecturaOjoZ.
            Dim valor As String = ""
            ' Value of DBL; while it stays empty the checksum field closes the open series itself,
            ' and whatever it holds is copied into PUENTE of every reading in the list.
            Dim bDatosPuente As String = ""
            ' Accumulator for readings whose side letter is "R". The same object is reset after
            ' being added, getting a new TIPO_PUNTOS and an empty PUNTOS_ORIGINALES for the next
            ' series.
            Dim LecturaOjo As New ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador
            ' Accumulator for readings of any other side letter, handled the same way as
            ' LecturaOjo.
            Dim LecturaOjoZ As New ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador
            ' Raw bytes the received CRC is checked against, filled from BytesLeidos by the loop
            ' below.
            Dim bufferCRC16() As Byte = Nothing

            ' Line end appended after each reply field, despite its name; the reply is also closed
            ' with it just before <STOP>.
            Dim TAG_START As String = "<CR><LF>"


            ' True when the frame text begins with control tags instead of REQ or ANS; the reply
            ' then gets <START> right after <ACK>.
            Dim internalAgentMode As Boolean

            Dim preSerialNumber As String = ""

            Try

                ' A frame without the checksum label is refused before any parsing; the throw
                ' lands in the Catch and gives <NAK>.
                If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)

                ' 20150129 - Nuevos carácteres de control para evitar reenvío de datos cuando
                ' todavía no se he procesado la petición anterior de reenvio

                Dim DatosProtocoloSinAck As String
                If DatosProtocolo.StartsWith("<ACK>") Then
                    DatosProtocoloSinAck = Mid(DatosProtocolo, "<ACK>".Length + 1)
                    ' START se envía después de cada ACK, hay que eludirlo
                    If DatosProtocoloSinAck.StartsWith("<START>") Then
                        DatosProtocoloSinAck = Mid(DatosProtocoloSinAck, "<START>".Length + 1)
                    End If
                ElseIf DatosProtocolo.StartsWith("<START>") Then
                    DatosProtocoloSinAck = Mid(DatosProtocolo, "<START>".Length + 1)
                Else
                    DatosProtocoloSinAck = Mid(DatosProtocolo, 1)
                End If

                If DatosProtocolo.Contains(PROTOCOLO.CHECKSUM_ETIQUETA) Then
                    DatosProtocoloSinAck = Mid(DatosProtocoloSinAck, 1, DatosProtocoloSinAck.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
                Else
                    DatosProtocoloSinAck = Mid(DatosProtocoloSinAck, 1, DatosProtocoloSinAck.IndexOf("<STOP>"))
                End If


                ' 20150126 - Correción de error de la falta de espacio en el buffer de bytes
                DatosProtocoloSinAck = AgenteTrazador.Utilidades.UtilidadesTrazador.FormatoASCII(DatosProtocoloSinAck, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)
                ' Copies BytesLeidos into bufferCRC16, skipping bytes 6 and 28 and stopping after
                ' the first byte 30, which is kept. The array starts with one slot and grows by
                ' one after each kept byte, so the next kept byte fills the newest slot: bytes 6,
                ' 65, 66, 30, 67 give 65, 66, 30. Without a byte 30 the array ends with one
                ' unfilled zero slot; if no byte is kept it stays Nothing.
                For Each b As Byte In BytesLeidos
                    If Chr(b) <> Chr(6) And Chr(b) <> Chr(28) Then
                        If bufferCRC16 Is Nothing Then ReDim bufferCRC16(0)
                        bufferCRC16(bufferCRC16.Length - 1) = b
                        If Chr(b) = Chr(30) Then
                            Exit For
                        Else
                            ReDim Preserve bufferCRC16(bufferCRC16.Length)
                        End If
                    End If
                Next

                ' Proceso mediante el que limpiamnos el comando de cualquier <START> hasta <CR>
                ' Va a ser interpretado como un puente para todos los datos que siguen
                ' Estó haciendo que no se puedan recuperar todos los datos

                If Not (DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS")) Then
                    internalAgentMode = True
                    ' IndexOf is zero-based and Mid one-based, hence the + 1: for
                    ' "<ACK><START>REQ=..." IndexOf gives 5, so Mid starts at 5 + 7 + 1 = 13, the
                    ' R of REQ. With no <START> at all IndexOf gives -1 and only the first six
                    ' characters are dropped.
                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                Else
                    internalAgentMode = False
                End If


                ' Per-frame holders for CIRC, HBOX, VBOX and FCRV. The first value of each field
                ' goes to the first holder and is given to readings whose LENTE is "R"; the second
                ' value goes to the second holder and is given to all other readings.
                Dim circunferencia_ojo_izquierdo As New AgenteTrazador.Utilidades.UtilidadesTrazador.OjoPatron
                Dim circunferencia_ojo_derecho As New AgenteTrazador.Utilidades.UtilidadesTrazador.OjoPatron

                ' Keeps only the text before <STOP>. A frame without <STOP> makes IndexOf return
                ' -1, so Mid gets a negative length and throws, which ends in <NAK>.
                DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))

                ' After the swap each field is one '*'-separated item: "REQ=INI<CR>CRC=123<CR>"
                ' gives "REQ=INI", "CRC=123" and a trailing empty item, which the loop skips.
                DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")

                For Each p As String In DatosProtocolo.Split("*")
                    If p = "" Then
                        Continue For
                    End If
                    ' The tag is the text before the first '=', trimmed and upper-cased, so
                    ' matching ignores case. Values are always read as the second piece of the
                    ' split, so a value that itself contains '=' is cut at that point.
                    Dim comando As String = p.Split("=")(0).ToString.Trim.ToUpper
                    Select Case comando
                        Case "REQ"
                            ' REQ and ANS both set sDatos, which is echoed as ANS= in the reply
                            ' and, when it is INI, makes the later data fields of the frame be
                            ' skipped. Only ANS raises nuevaLectura, so REQ=INI gets the JOB or
                            ' auto-initialization reply.
                            sDatos = p.Split("=")(1).ToString.Trim
                        Case "ANS"
                            sDatos = p.Split("=")(1).ToString.Trim
                            nuevaLectura = (sDatos = "INI")
                        Case "JOB"
                            ' JOB="PrimerJob"
                            Nombre_Job = Mid(p.Split("=")(1).ToString.Trim, 2)
                            Nombre_Job = Mid(Nombre_Job, 1, Nombre_Job.Length - 1)
                        Case "SN"
                            ' SN="SNDelTrazador"
                            Dim sn As String = p.Split("=")(1).ToString
                            ' All double quotes are removed, not only the outer ones, and the
                            ' result is stored on UtilidadesTrazador.SerialNumTZ, outside this
                            ' instance, where each later SN field overwrites it.
                            preSerialNumber = Replace(sn, Chr(34), "")
                            AgenteTrazador.Utilidades.UtilidadesTrazador.SerialNumTZ = preSerialNumber

                        Case "TRCFMT"
                            ' Each data tag must also be listed in PROTOCOLO.DATOS; a tag missing
                            ' from that list aborts the whole frame with <NAK>.
                            If PROTOCOLO.DATOS.Contains(p.Split("=")(0).ToString.Trim.ToUpper) = False Then
                                Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            Dim aRecepcion() As String
                            If sDatos = "INI" Then
                                aRecepcion = p.Split("=")(1).ToString.Trim.Split(";")
                                ' Only the first TRCFMT of the call is kept for the reply.
                                If String.IsNullOrEmpty(formatos_TRCFMT) Then
                                    formatos_TRCFMT = p.Split("=")(1).ToString.Trim
                                End If
                            Else
                                ' A non-INI header opens a new series. Its second field is the
                                ' point count, and the side letter is the fourth field when there
                                ' are five fields and the third otherwise: "1;400;X;R;Y" gives R,
                                ' "1;400;L" gives L. Fewer than three fields throws and gives
                                ' <NAK>.
                                aRecepcion = p.Split("=")(1).ToString.Trim.Split(";")
                                ' Solo se puede grabar información cuando los datos están en barras
                                ' no siendo en la loectura inicial
                                If aRecepcion.Length = 5 Then
                                    valor = aRecepcion(3).ToString.Trim.ToUpper
                                Else
                                    valor = aRecepcion(2).ToString.Trim.ToUpper
                                End If
                                ' For side R only the header values are set; a series still
                                ' pending in LecturaOjoZ is not closed by this branch.
                                If valor = "R" Then
                                    LecturaOjo.NUMERO_PUNTOS = aRecepcion(1)
                                    LecturaOjo.LONGITUD = aRecepcion(1)
                                    LecturaOjo.LENTE = valor
                                    LecturaOjo.TIPO_PUNTOS = "R"
                                Else
                                    ' For any other side a pending R series is closed first: its
                                    ' trailing ';' is cut, it is added to the list and passed to
                                    ' DuplicacionRegistro, then emptied before LecturaOjoZ is
                                    ' prepared with the new count.
                                    If String.IsNullOrEmpty(LecturaOjo.PUNTOS_ORIGINALES) = False Then
                                        ' Quitar el punto y coma del final de la serie de puntos - TRAZADOR
                                        LecturaOjo.PUNTOS_ORIGINALES = Mid(LecturaOjo.PUNTOS_ORIGINALES, 1, LecturaOjo.PUNTOS_ORIGINALES.Length - 1)
                                        ' Almacenamiento del Barrido o Movimiento Machon
                                        LecturasTrazador.Add(LecturaOjo)
                                        Utilidades.UtilidadesTrazador.DuplicacionRegistro(LecturaOjo)
                                        LecturaOjo.PUNTOS_ORIGINALES = ""
                                    End If
                                    ' Caso de Radio Inicio
                                    LecturaOjoZ.NUMERO_PUNTOS = aRecepcion(1)
                                    LecturaOjoZ.LONGITUD = aRecepcion(1)
                                    LecturaOjoZ.LENTE = valor
                                    LecturaOjoZ.TIPO_PUNTOS = "R"
                                    LecturaOjoZ.PUNTOS_ORIGINALES = ""
                                End If
                            End If
                        Case "R"

                            If PROTOCOLO.DATOS.Contains((p.Split("=")(0)).ToString.Trim.ToUpper) = False Then
                                ' Si no existe valor asignado en el Protocolo no se trata lectura
                                Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            Else
                                ' In an INI frame data values are skipped, so only headers,
                                ' formats and the checksum are read.
                                If sDatos = "INI" Then
                                    Continue For
                                End If
                                ' Solo se puede grabar información cuando los datos están en barras
                                If valor = "R" Then
                                    ' Each R value is appended followed by ';', so fields 2500,
                                    ' 2510 and 2520 build "2500;2510;2520;"; the closing step cuts
                                    ' the last character to leave "2500;2510;2520".
                                    LecturaOjo.PUNTOS_ORIGINALES = LecturaOjo.PUNTOS_ORIGINALES + p.Split("=")(1).ToString.Trim & ";"
                                Else
                                    LecturaOjoZ.PUNTOS_ORIGINALES = LecturaOjoZ.PUNTOS_ORIGINALES + p.Split("=")(1).ToString.Trim & ";"
                                End If
                            End If

                        ' A closes the radius series of the current side and the same accumulator
                        ' then starts an angle series, marked G, with this field's value as its
                        ' first entry. If no R value came before, the cut runs on an empty string
                        ' with length -1 and the frame ends in <NAK>.
                        Case "A"


                            If PROTOCOLO.DATOS.Contains(p.Split("=")(0).ToString.Trim.ToUpper) = False Then
                                Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            Else
                                If sDatos = "INI" Then
                                    Continue For
                                End If
                                ' Solo se puede grabar información cuando los datos están en barras
                                If valor = "R" Then
                                    ' Se trata del último valor para el punto y coma del final
                                    LecturaOjo.PUNTOS_ORIGINALES = Mid(LecturaOjo.PUNTOS_ORIGINALES, 1, LecturaOjo.PUNTOS_ORIGINALES.Length - 1)
                                    ' Almacenamiento del Barrido o Movimiento Machon
                                    LecturasTrazador.Add(LecturaOjo)
                                    Utilidades.UtilidadesTrazador.DuplicacionRegistro(LecturaOjo)
                                    LecturaOjo.TIPO_PUNTOS = "G"
                                    LecturaOjo.PUNTOS_ORIGINALES = ""

                                    LecturaOjo.PUNTOS_ORIGINALES = LecturaOjo.PUNTOS_ORIGINALES + p.Split("=")(1).ToString.Trim & ";"
                                Else
                                    ' Quitar el punto y coma del final de la serie de puntos - TRAZADOR
                                    LecturaOjoZ.PUNTOS_ORIGINALES = Mid(LecturaOjoZ.PUNTOS_ORIGINALES, 1, LecturaOjoZ.PUNTOS_ORIGINALES.Length - 1)
                                    ' Almacenamiento del Barrido o Movimiento Machon
                                    LecturasTrazador.Add(LecturaOjoZ)
                                    Utilidades.UtilidadesTrazador.DuplicacionRegistro(LecturaOjoZ)
                                    LecturaOjoZ.TIPO_PUNTOS = "G"
                                    LecturaOjoZ.PUNTOS_ORIGINALES = ""

                                    LecturaOjoZ.PUNTOS_ORIGINALES = LecturaOjoZ.PUNTOS_ORIGINALES + p.Split("=")(1).ToString.Trim & ";"
                                End If
                            End If


                        Case "ZFMT"

                            If PROTOCOLO.DATOS.Contains(p.Split("=")(0).ToString.Trim.ToUpper) = False Then
                                Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            Else
                                ' Solo tenemos los datos necesarios en la recepcion de datos [INI]
                                ' El resto de datos no tienen la definición de columnas

                                If sDatos = "INI" Then

                                    Dim aRecepcion() As String
                                    aRecepcion = p.Split("=")(1).ToString.Trim.Split(";")
                                    If String.IsNullOrEmpty(formatos_ZFMT) Then
                                        formatos_ZFMT = p.Split("=")(1).ToString.Trim
                                    End If

                                Else
                                    Dim aRecepcion() As String = p.Split("=")(1).ToString.Trim.Split(";")
                                    ' The count is converted to Integer here, so a non-numeric
                                    ' count throws and gives <NAK>; TRCFMT instead assigns the
                                    ' text directly.
                                    Dim _NumPuntos As Integer = aRecepcion(1)

                                    ' Solo se puede grabar información cuando los datos están en barras
                                    ' no siendo en la loectura inicial
                                    If aRecepcion.Length = 5 Then
                                        valor = aRecepcion(3).ToString.Trim.ToUpper
                                    Else
                                        valor = aRecepcion(2).ToString.Trim.ToUpper
                                    End If

                                    ' When neither accumulator holds points, only the side named
                                    ' in the header is prepared, with TIPO_PUNTOS A and an empty
                                    ' series.
                                    If String.IsNullOrEmpty(LecturaOjo.PUNTOS_ORIGINALES) And String.IsNullOrEmpty(LecturaOjoZ.PUNTOS_ORIGINALES) Then
                                        If valor = "R" Then
                                            LecturaOjo.NUMERO_PUNTOS = _NumPuntos
                                            LecturaOjo.LONGITUD = _NumPuntos
                                            LecturaOjo.TIPO_PUNTOS = "A"
                                            LecturaOjo.LENTE = valor
                                            LecturaOjo.PUNTOS_ORIGINALES = ""
                                        Else
                                            ' Caso de Radio Inicio
                                            LecturaOjoZ.NUMERO_PUNTOS = _NumPuntos
                                            LecturaOjoZ.LONGITUD = _NumPuntos
                                            LecturaOjoZ.TIPO_PUNTOS = "A"
                                            LecturaOjoZ.LENTE = valor
                                            LecturaOjoZ.PUNTOS_ORIGINALES = ""
                                        End If
                                    Else
                                        ' Otherwise the other side's pending series, if any, is
                                        ' added to the list first and this side's accumulator is
                                        ' then reset with the new count and TIPO_PUNTOS A. Unlike
                                        ' the TRCFMT path, the closed accumulator's points are not
                                        ' emptied here.
                                        If valor = "R" Then
                                            If String.IsNullOrEmpty(LecturaOjoZ.PUNTOS_ORIGINALES) = False Then
                                                ' Quitar el punto y coma del final de la serie de puntos - TRAZADOR
                                                LecturaOjoZ.PUNTOS_ORIGINALES = Mid(LecturaOjoZ.PUNTOS_ORIGINALES, 1, LecturaOjoZ.PUNTOS_ORIGINALES.Length - 1)
                                                ' Almacenamiento del Barrido o Movimiento Machon
                                                LecturasTrazador.Add(LecturaOjoZ)
                                                Utilidades.UtilidadesTrazador.DuplicacionRegistro(LecturaOjoZ)
                                            End If
                                            ' Caso de Radio Inicio
                                            LecturaOjo.NUMERO_PUNTOS = _NumPuntos
                                            LecturaOjo.LONGITUD = _NumPuntos
                                            LecturaOjo.TIPO_PUNTOS = "A"
                                            LecturaOjo.LENTE = valor
                                            LecturaOjo.PUNTOS_ORIGINALES = ""
                                        Else
                                            ' Caso de Radio Inicio
                                            If String.IsNullOrEmpty(LecturaOjo.PUNTOS_ORIGINALES) = False Then
                                                ' Quitar el punto y coma del final de la serie de puntos - TRAZADOR
                                                LecturaOjo.PUNTOS_ORIGINALES = Mid(LecturaOjo.PUNTOS_ORIGINALES, 1, LecturaOjo.PUNTOS_ORIGINALES.Length - 1)
                                                ' Almacenamiento del Barrido o Movimiento Machon
                                                LecturasTrazador.Add(LecturaOjo)
                                                Utilidades.UtilidadesTrazador.DuplicacionRegistro(LecturaOjo)
                                            End If
                                            LecturaOjoZ.NUMERO_PUNTOS = _NumPuntos
                                            LecturaOjoZ.LONGITUD = _NumPuntos
                                            LecturaOjoZ.TIPO_PUNTOS = "A"
                                            LecturaOjoZ.LENTE = valor
                                            LecturaOjoZ.PUNTOS_ORIGINALES = ""
                                        End If
                                    End If
                                End If
                            End If

                        Case "Z"

                            If PROTOCOLO.DATOS.Contains(p.Split("=")(0).ToString.Trim.ToUpper) = False Then
                                Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            Else
                                If sDatos = "INI" Then
                                    Continue For
                                End If
                                ' Solo se puede grabar información cuando los datos están en barras
                                If valor = "R" Then
                                    ' Z values accumulate exactly like R values, on the side
                                    ' chosen by the last header.
                                    LecturaOjo.PUNTOS_ORIGINALES = LecturaOjo.PUNTOS_ORIGINALES + p.Split("=")(1).ToString.Trim & ";"
                                Else
                                    ' Caso de Radio Inicio
                                    LecturaOjoZ.PUNTOS_ORIGINALES = LecturaOjoZ.PUNTOS_ORIGINALES + p.Split("=")(1).ToString.Trim & ";"
                                End If
                            End If

                        ' ZA closes the current series the same way A does, then opens a new
                        ' series marked ZA whose first entry is this field's value.
                        Case "ZA"

                            If PROTOCOLO.DATOS.Contains(p.Split("=")(0).ToString.Trim.ToUpper) = False Then
                                Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            Else
                                If sDatos = "INI" Then
                                    Continue For
                                End If

                                ' Solo se puede grabar información cuando los datos están en barras
                                If valor = "R" Then
                                    ' Quitar el punto y coma del final de la serie de puntos - TRAZADOR
                                    LecturaOjo.PUNTOS_ORIGINALES = Mid(LecturaOjo.PUNTOS_ORIGINALES, 1, LecturaOjo.PUNTOS_ORIGINALES.Length - 1)
                                    ' Almacenamiento del Barrido o Movimiento Machon
                                    LecturasTrazador.Add(LecturaOjo)
                                    Utilidades.UtilidadesTrazador.DuplicacionRegistro(LecturaOjo)
                                    LecturaOjo.TIPO_PUNTOS = "ZA"
                                    LecturaOjo.PUNTOS_ORIGINALES = ""

                                    LecturaOjo.PUNTOS_ORIGINALES = LecturaOjo.PUNTOS_ORIGINALES + p.Split("=")(1).ToString.Trim & ";"
                                Else
                                    ' Caso de Radio Inicio
                                    ' Quitar el punto y coma del final de la serie de puntos - TRAZADOR
                                    LecturaOjoZ.PUNTOS_ORIGINALES = Mid(LecturaOjoZ.PUNTOS_ORIGINALES, 1, LecturaOjoZ.PUNTOS_ORIGINALES.Length - 1)
                                    ' Almacenamiento del Barrido o Movimiento Machon
                                    LecturasTrazador.Add(LecturaOjoZ)
                                    Utilidades.UtilidadesTrazador.DuplicacionRegistro(LecturaOjoZ)
                                    LecturaOjoZ.TIPO_PUNTOS = "ZA"
                                    LecturaOjoZ.PUNTOS_ORIGINALES = ""

                                    LecturaOjoZ.PUNTOS_ORIGINALES = LecturaOjoZ.PUNTOS_ORIGINALES + p.Split("=")(1).ToString.Trim & ";"
                                End If
                            End If

                        Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"

                            If PROTOCOLO.DATOS.Contains(p.Split("=")(0).ToString.Trim.ToUpper) = False Then
                                Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            Else
                                If sDatos = "INI" Then
                                    Continue For
                                End If

                                ' Box values come as first;second, and a single value is copied to
                                ' both sides: "145.2" becomes {"145.2", "145.2"}, and ";146.0"
                                ' fills the empty first value from the second.
                                Dim ob() As String = p.Split("=")(1).ToString.Trim.Split(";")
                                If ob.Length = 1 Then
                                    ReDim Preserve ob(1)
                                    ob(1) = ""
                                End If

                                If String.IsNullOrEmpty(ob(0)) Then ob(0) = "" & ob(1)
                                If String.IsNullOrEmpty(ob(1)) Then ob(1) = "" & ob(0)


                                Dim _etiqueta As String = (p.Split("=")(0)).ToString.Trim.ToUpper

                                Select Case _etiqueta

                                    Case "CIRC"
                                        ' CIRC is taken only while the holder is empty, so the
                                        ' first CIRC of the frame wins; HBOX, VBOX and FCRV have
                                        ' no such check and keep their last value.
                                        If String.IsNullOrEmpty(circunferencia_ojo_izquierdo.CIRCUNFERENCIA) Then
                                            circunferencia_ojo_izquierdo.CIRCUNFERENCIA = ob(0).ToString.Trim
                                        End If
                                        If ob.Length > 1 Then
                                            If String.IsNullOrEmpty(circunferencia_ojo_derecho.CIRCUNFERENCIA) Then
                                                circunferencia_ojo_derecho.CIRCUNFERENCIA = ob(1).ToString.Trim
                                            End If
                                        End If

                                    Case "CIRC3D"
                                        If PrefiereCRC3D Then
                                            circunferencia_ojo_izquierdo.CIRCUNFERENCIA = ob(0).ToString.Trim
                                            If ob.Length > 1 Then
                                                circunferencia_ojo_derecho.CIRCUNFERENCIA = ob(1).ToString.Trim
                                            End If
                                        End If

                                    Case "HBOX"

                                        circunferencia_ojo_izquierdo.ALTURA_BOX = ob(0).ToString.Trim
                                        If ob.Length > 1 Then
                                            circunferencia_ojo_derecho.ALTURA_BOX = ob(1).ToString.Trim
                                        End If

                                    Case "VBOX"

                                        circunferencia_ojo_izquierdo.ANCHURA_BOX = ob(0).ToString.Trim
                                        If ob.Length > 1 Then
                                            circunferencia_ojo_derecho.ANCHURA_BOX = ob(1).ToString.Trim
                                        End If

                                    Case "FCRV"

                                        circunferencia_ojo_izquierdo.BASEGAFA = ob(0).ToString.Trim
                                        If ob.Length > 1 Then
                                            circunferencia_ojo_derecho.BASEGAFA = ob(1).ToString.Trim
                                        End If

                                End Select
                            End If

                        ' DBL becomes PUENTE on every reading. It also closes the series of
                        ' the side in valor, which must already hold points or the cut throws.
                        Case "DBL"

                            If PROTOCOLO.DATOS.Contains(p.Split("=")(0).ToString.Trim.ToUpper) = False Then
                                ' Si no existe valor asignado en el Protocolo no se trata lectura
                                Throw New AgenteTrazador.Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            Else
                                ' Almacenamiento de la leida en los metadatos
                                bDatosPuente = p.Split("=")(1).ToString.Trim
                                ' Almacenamiento del Barrido o Movimiento Machon
                                If valor = "R" Then
                                    ' This close does not call DuplicacionRegistro, unlike the
                                    ' closes made by headers, A and ZA.
                                    LecturaOjo.PUNTOS_ORIGINALES = Mid(LecturaOjo.PUNTOS_ORIGINALES, 1, LecturaOjo.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(LecturaOjo)
                                Else
                                    LecturaOjoZ.PUNTOS_ORIGINALES = Mid(LecturaOjoZ.PUNTOS_ORIGINALES, 1, LecturaOjoZ.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(LecturaOjoZ)
                                End If
                            End If

                        ' Matches the checksum field whether or not PROTOCOLO's end-of-data tag
                        ' sits in front of the label in the same field.
                        Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                            ' Proceso de leido y cálculo
                            CRC_Leido = p.Split("=")(1)
                            ' This closes the series still open when no DBL was seen: the one
                            ' of the side in valor.
                            If LecturasTrazador.Count > 0 Then
                                If String.IsNullOrEmpty(bDatosPuente) Then
                                    ' Quitar el punto y coma del final de la serie de puntos - TRAZADOR
                                    If valor = "R" Then
                                        LecturaOjo.PUNTOS_ORIGINALES = Mid(LecturaOjo.PUNTOS_ORIGINALES, 1, LecturaOjo.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(LecturaOjo)
                                    Else
                                        LecturaOjoZ.PUNTOS_ORIGINALES = Mid(LecturaOjoZ.PUNTOS_ORIGINALES, 1, LecturaOjoZ.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(LecturaOjoZ)
                                    End If
                                End If

                                ' Readings whose LENTE is R take the first holder's values and all
                                ' others the second's; an empty JOB or DBL in this frame writes
                                ' empty text into those fields.
                                For Each Ojo As ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador In LecturasTrazador
                                    With Ojo
                                        .JOB = Nombre_Job
                                        .PUENTE = bDatosPuente
                                        If .LENTE = "R" Then
                                            ' Caso de Radio Final
                                            .CIRCUNFERENCIA = circunferencia_ojo_izquierdo.CIRCUNFERENCIA
                                            .ALTURA_BOX = circunferencia_ojo_izquierdo.ALTURA_BOX
                                            .ANCHURA_BOX = circunferencia_ojo_izquierdo.ANCHURA_BOX
                                            .BASEGAFA = circunferencia_ojo_izquierdo.BASEGAFA
                                        Else
                                            ' Caso de Radio Inicio
                                            .CIRCUNFERENCIA = circunferencia_ojo_derecho.CIRCUNFERENCIA
                                            .ALTURA_BOX = circunferencia_ojo_derecho.ALTURA_BOX
                                            .ANCHURA_BOX = circunferencia_ojo_derecho.ANCHURA_BOX
                                            .BASEGAFA = circunferencia_ojo_derecho.BASEGAFA
                                        End If
                                    End With
                                Next
                            End If

                    End Select
                Next

                ' Proceso de verificación del STATUS
                ' NAK - se recibió pero con algún tipo de error. Si el dispositivo usa el NAK en un diferente nivel, el sistema de anfitrión puede tomar el pedido de reemitir un paquete corruptado.
                ' CRC=0AE0
                Dim sComando As String = ""
                ' The CRC is computed over the raw bytes collected in bufferCRC16, not over the
                ' parsed text.
                Dim _CRC16 As UShort = AgenteTrazador.Utilidades.UtilidadesTrazador.CRC16_BigEndian(bufferCRC16)

                '7 - Calcular que el CRC sea correcto y no esté corrupto
                If CRC_Leido <> _CRC16 Then
                    ' Caso de indicar Error en Datos con coreccción
                    sComando = "<NAK>"
                    ' Walks down from the last index to iPosIni: with 3 readings on entry and 5
                    ' now, indexes 4 and then 3 are removed. Going downward keeps the remaining
                    ' indexes valid while removing.
                    For i As Integer = (LecturasTrazador.Count - 1) To iPosIni Step -1
                        LecturasTrazador.RemoveAt(i)
                    Next
                Else
                    ' Every reply repeats the received REQ or ANS value, so REQ=INI is answered
                    ' with ANS=INI.
                    sComando = "ANS=" & sDatos & TAG_START
                    If nuevaLectura = False Then
                        ' Without ANS=INI, a frame that named a JOB gets a plain STATUS=0; one
                        ' without a JOB gets the auto-initialization status followed by the OMAV
                        ' and TIMEOUT lines.
                        If Nombre_Job <> "" Then
                            sComando = sComando & "JOB=" & Chr(34) & Nombre_Job & Chr(34) & TAG_START
                            sComando = sComando & "STATUS=0" & TAG_START
                        Else
                            ' Confirmación de que se trata de una auto inicialización
                            sComando = sComando & "STATUS=0;" & Chr(34) & "PRESET AND AUTO INITIALIZATION SUPPORT IS CURRENTLY TURNED ON." & Chr(34) & TAG_START
                            sComando = sComando & "OMAV=" & PROTOCOLO.VERSION & TAG_START
                            ' Confirmación del tiempo de timeo
                            sComando = sComando & "TIMEOUT=6;12;5" & TAG_START
                        End If
                    Else
                        ' Caso de indicar que va a emitir datos
                        sComando = sComando & "STATUS=0" & TAG_START
                        ' The reply to ANS=INI carries an empty quoted name plus id_DEF, echoes
                        ' the stored TRCFMT value and, only if one came, the ZFMT value, then
                        ' INFO=0; id_DEF then advances for the next INI reply of this instance.
                        sComando = sComando & "DEF=" & Chr(34) & Chr(34) & ";" & id_DEF & TAG_START
                        sComando = sComando & "TRCFMT=" & formatos_TRCFMT & TAG_START
                        If String.IsNullOrEmpty(formatos_ZFMT) = False Then
                            sComando = sComando & "ZFMT=" & formatos_ZFMT & TAG_START
                        End If
                        sComando = sComando & "INFO=" & 0 & TAG_START
                        nuevaLectura = False
                        id_DEF = id_DEF + 1
                    End If

                    ' The CRC sent back is computed over the FormatoASCII form of the body only,
                    ' before <ACK> and <START> are put in front, and is written as a decimal
                    ' number followed by TAG_START and <STOP>.
                    sComando = "<ACK>" & IIf(internalAgentMode, "<START>", "") & sComando & "CRC=" & AgenteTrazador.Utilidades.UtilidadesTrazador.CRC16_BigEndian(AgenteTrazador.Utilidades.UtilidadesTrazador.FormatoASCII(sComando, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray) & TAG_START & "<STOP>"
                End If

                ' Assigning to the function name sets the value returned at the end; the Catch
                ' replaces it with <NAK>.
                getDatos_TRAZADOR = sComando

            Catch ex As Exception
                ' Any exception while parsing ends here: a missing <STOP>, a field without '=', a
                ' non-numeric count or CRC, or a tag not in PROTOCOLO.DATOS. As on a CRC mismatch,
                ' the readings this call added to LecturasTrazador are removed.
                getDatos_TRAZADOR = "<NAK>"
                For i As Integer = (LecturasTrazador.Count - 1) To iPosIni Step -1
                    LecturasTrazador.RemoveAt(i)
                Next
            Finally
                ' Only the local variables are cleared; readings already added to LecturasTrazador
                ' stay in the list.
                LecturaOjo = Nothing
                LecturaOjoZ = Nothing
            End Try
            Return getDatos_TRAZADOR
        End Function

        ''' <summary>
        ''' Checks the gathered readings with ElaboracionDatos_OK, using the first reading's
        ''' NUMERO_PUNTOS as the expected count. Only if that passes are they stored under MODELO
        ''' through GrabacionDatos_TRAZADOR, whose result is returned. An empty list makes the index
        ''' access throw.
        ''' </summary>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As System.Collections.ArrayList) As Boolean Implements Interfaces.ITrazador.saveDatos_TRAZADOR
            Dim bElaborarDatos As Boolean = False
            Try
                ' Para salvar datos ENT se deben eliminar los STARTs internos al estar en el mismo campo. Sólo dejar uno
                ' de los iniciales
                bElaborarDatos = Utilidades.UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)
                If bElaborarDatos = False Then Return False

                Return Utilidades.UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, MODELO, LecturasTrazador)

            Catch ex As Exception
                saveDatos_TRAZADOR = False
                ' Exceptions are written to the event log under this method's label and then
                ' thrown again, so the caller receives them instead of a False result.
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "TrazadorHOYA.saveDatos_TRAZADOR")
                Throw ex
            End Try
        End Function

    End Class
End Namespace
