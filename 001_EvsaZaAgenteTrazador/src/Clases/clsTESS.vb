' Turns one OMA-style text frame from a TESS tracer into lens-trace records, builds the text reply
' sent back, and later stores the validated records. getDatos_TRAZADOR strips the frame envelope
' twice. One copy, cut before the checksum label and passed through FormatoASCII, is what the
' received CRC is checked against. The other copy is split into KEY=VALUE records that fill a
' right and a left clsLecturasTrazador, and each is flushed into the caller's list when a new
' point section starts. Frame-wide values (job, bridge, circumference, box sizes, base curve) are
' stamped onto the records when the checksum record is read, and any failure removes this call's
' records and answers "<NAK>". saveDatos_TRAZADOR is the later step that checks and persists the
' list getDatos_TRAZADOR filled.
Imports System.IO.Ports
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.AgenteTrazador.Utilidades.Protocolos
Imports System.Xml.Serialization
Imports EvsaZa.ClassLibraryAlroza.EntidadesAlroza
Imports EvsaZa.AgenteTrazador.Utilidades


Namespace Clases
''' <summary>
''' ITrazador implementation for the TESS model: one parsing call per received frame and one saving
''' call for the collected records; PROTOCOLO supplies the tags and accepted keys the parser relies
''' on.
''' </summary>
Public Class clsTESS
    Implements Interfaces.ITrazador
    ''' <summary>
    ''' Model name handed to GrabacionDatos_TRAZADOR when the records are saved.
    ''' </summary>
    Public Const MODELO As String = "TESS"
    ''' <summary>
    ''' Field terminator as it appears in the frame text; the parser splits records on it and every
    ''' reply line ends with it.
    ''' </summary>
    Public Const FINAL_CAMPO As String = "<CR><LF>"
    ''' <summary>
    ''' Number written after the DEF record in replies to an INI exchange; nothing in this class
    ''' changes it.
    ''' </summary>
    Dim id_DEF As Integer = 1

    ''' <summary>
    ''' Source of the checksum label, the final-data tag, the code passed to FormatoASCII, the list
    ''' of accepted data keys (DATOS) and the message used for ExcepcionProtocol.
    ''' </summary>
    Public ReadOnly PROTOCOLO As New OMA_Standard
    ''' <summary>
    ''' Serial settings for the tracer link, built from 19200, no parity, 8 data bits and one stop
    ''' bit.
    ''' </summary>
    Public ReadOnly COMUNICACION As New Utilidades.ParametrosComunicacion.RS232(19200, Parity.None, 8, StopBits.One)

    ''' <summary>
    ''' When True, CIRC3D values overwrite the CIRC circumference; when False, CIRC3D records are
    ''' ignored.
    ''' </summary>
    Public Property PrefiereCRC3D As Boolean Implements ITrazador.PrefiereCRC3D

    ''' <summary>
    ''' Parses one frame, appends any finished traces to LecturasTrazador and returns the reply:
    ''' "&lt;NAK&gt;" on a CRC mismatch or any exception, otherwise "&lt;ACK&gt;", an optional
    ''' "&lt;START&gt;", the ANS and status records, the final-data tag and "&lt;STOP&gt;".
    ''' </summary>
    Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, BytesLeidos As System.Collections.ArrayList, ByRef LecturasTrazador As System.Collections.ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements Interfaces.ITrazador.getDatos_TRAZADOR
        ' Count on entry; every rollback removes entries from the end down to this index, so
        ' records the caller already held are kept.
        Dim LecturasTrazador_original As Integer = LecturasTrazador.Count
        ' Starts True, so a frame with no REQ record still gets the OMAV and TIMEOUT lines in the
        ' unchecked reply; a REQ other than INI turns it off.
        Dim ack_ini As Boolean = True
        ' Marks an INI exchange (REQ=INI or ANS=INI) and selects which reply block is built.
        Dim encolar_ini As Boolean = False
        Dim respuesta As String = ""
        Dim job As String = ""
        Dim LensProfile As String = ""
        Dim zfmt As String = ""
        ' Zero means no checksum record was read; that selects the reply branch that computes and
        ' appends its own CRC.
        Dim totalChecksum As UShort = 0
        Dim lens As String = ""
        Dim puente As String = ""
        Dim datosProtocoloTotal As String

        ' One reusable record per lens; the one being filled is flushed into the list when A,
        ' ZFMT, ZA, a non-right TRCFMT, DBL or the checksum record ends its section.
        Dim lectura_R, lectura_L As New clsLecturasTrazador

        Dim FINAL_CAMPO As String = clsTESS.FINAL_CAMPO
        ' Set only by a REQ record; it tells a tracer request apart from an answer when the reply
        ' is built.
        Dim pedido_lectura As Boolean = False
        Dim serialnum_ As String = ""
        ' Circ_RL collects frame values for the right lens and Boxh_RL for the other lens, which
        ' is how the stamping loop in the checksum case reads them.
        Dim Circ_RL As UtilidadesTrazador.OjoPatron
        Dim Boxh_RL As UtilidadesTrazador.OjoPatron

        Try
            ' Builds the checksum input: one leading <ACK>, then one <START>, is stripped before
            ' the payload is cut.
            If DatosProtocolo.StartsWith("<ACK>") Then
                datosProtocoloTotal = Mid(DatosProtocolo, ("<ACK>".Length) + 1)
                If datosProtocoloTotal.StartsWith("<START>") Then datosProtocoloTotal = Mid(datosProtocoloTotal, ("<START>".Length) + 1)
            ElseIf DatosProtocolo.StartsWith("<START>") Then
                datosProtocoloTotal = Mid(DatosProtocolo, ("<START>".Length) + 1)
            Else
                datosProtocoloTotal = Mid(DatosProtocolo, 1)
            End If
            ' The label is looked for in the raw frame but the cut is made on the stripped copy;
            ' Mid(s, 1, IndexOf(tag)) is exactly the text before the tag, e.g. "AB<STOP>" gives
            ' "AB". If the chosen tag is absent, IndexOf is -1, Mid throws and the frame is
            ' answered with <NAK>.
            If DatosProtocolo.Contains(PROTOCOLO.CHECKSUM_ETIQUETA) Then
                datosProtocoloTotal = Mid(datosProtocoloTotal, 1, datosProtocoloTotal.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
            Else
                datosProtocoloTotal = Mid(datosProtocoloTotal, 1, datosProtocoloTotal.IndexOf("<STOP>"))
            End If
            ' This FormatoASCII result is what CRC16_BigEndian is compared against after the loop.
            datosProtocoloTotal = UtilidadesTrazador.FormatoASCII(datosProtocoloTotal, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)

            Dim abrir_conexcion As Boolean
            ' Frames that don't begin with REQ or ANS may carry <START>. Everything up to it is
            ' dropped, and the reply gets its own <START> after <ACK>. Without it, only a leading
            ' <ACK> is dropped.
            If Not (DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS")) Then
                abrir_conexcion = DatosProtocolo.Contains("<START>")
                If abrir_conexcion Then
                    ' IndexOf is 0-based and Mid is 1-based, so adding the tag length plus one
                    ' starts right after <START>: in "<ACK><START>X", IndexOf is 5 and Mid from 13
                    ' gives "X".
                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                ElseIf DatosProtocolo.StartsWith("<ACK>") Then
                    DatosProtocolo = Mid(DatosProtocolo, "<ACK>".Length + 1)
                End If
            Else
                abrir_conexcion = False
            End If

            Circ_RL = New UtilidadesTrazador.OjoPatron
            Boxh_RL = New UtilidadesTrazador.OjoPatron
            ' Cut at <STOP>, then turn each <CR><LF> into "*" so one Split yields one KEY=VALUE
            ' record per element; a missing <STOP> makes Mid throw and ends in <NAK>.
            DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))
            DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")
            Dim aux_array() = DatosProtocolo.Split("*")
            For Each aux As String In aux_array
                ' Empty pieces come from a terminator at the very end or from two terminators in a
                ' row.
                If aux = "" Then Continue For
                ' Keys are matched trimmed and upper-case, and the value is the text between the
                ' first "=" and any second one. A record without "=" throws on aux2_array(1) for
                ' keys that read a value, which ends in <NAK>.
                Dim aux2_array() = aux.Split("=")
                Select Case aux2_array(0).ToString.Trim.ToUpper
                    ' REQ=INI sets all three INI flags; any other REQ value marks a request
                    ' outside INI and switches ack_ini off.
                    Case "REQ"
                        respuesta = aux2_array(1).ToString.Trim
                        ack_ini = respuesta = "INI"
                        encolar_ini = respuesta = "INI"
                        pedido_lectura = True
                    ' An ANS record sets only the echoed value and the INI flag; pedido_lectura
                    ' stays False, so the reply follows the answer branches.
                    Case "ANS"
                        respuesta = aux2_array(1).ToString.Trim
                        encolar_ini = respuesta = "INI"
                    Case "JOB"
                        job = Mid(aux2_array(1).ToString.Trim, 1)
                        job = Mid(job, 1, job.Length)
                    Case "SN"
                        Dim sn_aux As String = aux2_array(1).ToString
                        ' Double quotes are removed, and the serial number is stored in
                        ' UtilidadesTrazador.SerialNumTZ, where it outlives this call.
                        serialnum_ = Replace(sn_aux, Chr(34), "")
                        Utilidades.UtilidadesTrazador.SerialNumTZ = serialnum_
                    Case "TRCFMT"
                        ' Each data key from here on must appear in PROTOCOLO.DATOS; otherwise
                        ' ExcepcionProtocol is thrown and the catch answers <NAK>.
                        If Not Me.PROTOCOLO.DATOS.Contains(aux2_array(0).ToString.Trim.ToUpper) Then
                            Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                        End If
                        ' During INI, the first TRCFMT whose first field is 1 is kept whole as
                        ' LensProfile and echoed in the reply; a non-numeric first field makes
                        ' CInt throw.
                        If respuesta = "INI" Then
                            Dim TraceForm() As String = aux2_array(1).ToString.Trim.Split(";")
                            If String.IsNullOrEmpty(LensProfile) Then
                                If CInt(TraceForm(0)) = 1 Then LensProfile = aux2_array(1).ToString.Trim
                            End If
                        Else
                            Dim TraceForm() As String = aux2_array(1).ToString.Trim.Split(";")
                            ' The lens side is field 3 of a five-field format and field 2
                            ' otherwise, and field 1 is the point count. Example: "1;400;E;R;F"
                            ' gives lens R with 400 points.
                            If TraceForm.Length = 5 Then
                                lens = TraceForm(3).ToString.Trim.ToUpper
                            Else
                                lens = TraceForm(2).ToString.Trim.ToUpper
                            End If

                            ' A right trace only prepares lectura_R. Any other side first flushes
                            ' the right points gathered so far, so a right-then-left frame yields
                            ' the right record before the left one starts.
                            If lens = "R" Then
                                lectura_R.NUMERO_PUNTOS = TraceForm(1)
                                lectura_R.LONGITUD = TraceForm(1)
                                lectura_R.LENTE = lens
                                lectura_R.TIPO_PUNTOS = "R"
                            Else
                                ' Flushes here and below keep the same order: drop the trailing
                                ' ";", add to the list, pass to DuplicacionRegistro, then clear
                                ' the points so the record can be reused.
                                If Not String.IsNullOrEmpty(lectura_R.PUNTOS_ORIGINALES) Then
                                    lectura_R.PUNTOS_ORIGINALES = Mid(lectura_R.PUNTOS_ORIGINALES, 1, lectura_R.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(lectura_R)
                                    UtilidadesTrazador.DuplicacionRegistro(lectura_R)
                                    lectura_R.PUNTOS_ORIGINALES = ""
                                End If
                                lectura_L.NUMERO_PUNTOS = TraceForm(1)
                                lectura_L.LONGITUD = TraceForm(1)
                                lectura_L.LENTE = lens
                                lectura_L.TIPO_PUNTOS = "R"
                                lectura_L.PUNTOS_ORIGINALES = ""
                            End If
                        End If
                    ' Radius values are appended with a ";" separator to the lens chosen by the
                    ' last TRCFMT; R=100 then R=101 gives "100;101;". INI frames skip them.
                    Case "R"
                        If Not Me.PROTOCOLO.DATOS.Contains(aux2_array(0).ToString.Trim.ToUpper) Then
                            Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                        End If
                        If respuesta = "INI" Then Continue For
                        If lens = "R" Then
                            With lectura_R
                                .PUNTOS_ORIGINALES += aux2_array(1).ToString.Trim + ";"
                            End With
                        Else
                            With lectura_L
                                .PUNTOS_ORIGINALES += aux2_array(1).ToString.Trim + ";"
                            End With
                        End If
                    ' An A record closes the pending points of the current lens, switches the
                    ' point type to "G" and starts the points with this value, so each later A
                    ' closes the previous one into its own record. With no pending points, Mid
                    ' gets a length of -1 and throws, which answers <NAK>.
                    Case "A" 'altura del ojo
                        If Not Me.PROTOCOLO.DATOS.Contains(aux2_array(0).ToString.Trim.ToUpper) Then
                            Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                        End If
                        If respuesta = "INI" Then Continue For
                        If lens = "R" Then
                            lectura_R.PUNTOS_ORIGINALES = Mid(lectura_R.PUNTOS_ORIGINALES, 1, lectura_R.PUNTOS_ORIGINALES.Length - 1)
                            If Not String.IsNullOrEmpty(lectura_R.PUNTOS_ORIGINALES) Then
                                LecturasTrazador.Add(lectura_R)
                                UtilidadesTrazador.DuplicacionRegistro(lectura_R)
                                lectura_R.TIPO_PUNTOS = "G"
                                lectura_R.PUNTOS_ORIGINALES = ""

                                With lectura_R
                                    .PUNTOS_ORIGINALES += aux2_array(1).ToString.Trim + ";"
                                End With
                            End If
                        Else
                            lectura_L.PUNTOS_ORIGINALES = Mid(lectura_L.PUNTOS_ORIGINALES, 1, lectura_L.PUNTOS_ORIGINALES.Length - 1)
                            If Not String.IsNullOrEmpty(lectura_L.PUNTOS_ORIGINALES) Then
                                LecturasTrazador.Add(lectura_L)
                                UtilidadesTrazador.DuplicacionRegistro(lectura_L)
                                lectura_L.TIPO_PUNTOS = "G"
                                lectura_L.PUNTOS_ORIGINALES = ""

                                With lectura_L
                                    .PUNTOS_ORIGINALES += aux2_array(1).ToString.Trim + ";"
                                End With
                            End If
                        End If
                    ' In INI, the first ZFMT whose first field is 1 is kept for the reply.
                    ' Otherwise it closes the pending points and sets the point count (field 1)
                    ' and type "A" for the Z values that follow; both are set only when points
                    ' were pending.
                    Case "ZFMT"
                        If Not Me.PROTOCOLO.DATOS.Contains(aux2_array(0).ToString.Trim.ToUpper) Then
                            Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                        End If
                        If respuesta = "INI" Then
                            Dim ZForm() As String = aux2_array(1).ToString.Trim.Split(";")
                            If String.IsNullOrEmpty(zfmt) Then
                                If CInt(ZForm(0)) = 1 Then zfmt = aux2_array(1).ToString.Trim
                            End If
                        Else
                            Dim ZForm() As String = aux2_array(1).ToString.Trim.Split(";")
                            If lens = "R" Then
                                lectura_R.PUNTOS_ORIGINALES = Mid(lectura_R.PUNTOS_ORIGINALES, 1, lectura_R.PUNTOS_ORIGINALES.Length - 1)
                                If Not String.IsNullOrEmpty(lectura_R.PUNTOS_ORIGINALES) Then
                                    LecturasTrazador.Add(lectura_R)
                                    UtilidadesTrazador.DuplicacionRegistro(lectura_R)

                                    lectura_R.NUMERO_PUNTOS = ZForm(1)
                                    lectura_R.LONGITUD = ZForm(1)
                                    lectura_R.TIPO_PUNTOS = "A"
                                    lectura_R.PUNTOS_ORIGINALES = ""
                                End If
                            Else
                                lectura_L.PUNTOS_ORIGINALES = Mid(lectura_L.PUNTOS_ORIGINALES, 1, lectura_L.PUNTOS_ORIGINALES.Length - 1)
                                If Not String.IsNullOrEmpty(lectura_L.PUNTOS_ORIGINALES) Then
                                    LecturasTrazador.Add(lectura_L)
                                    UtilidadesTrazador.DuplicacionRegistro(lectura_L)

                                    lectura_L.NUMERO_PUNTOS = ZForm(1)
                                    lectura_L.LONGITUD = ZForm(1)
                                    lectura_L.TIPO_PUNTOS = "A"
                                    lectura_L.PUNTOS_ORIGINALES = ""
                                End If
                            End If
                        End If
                    ' Z values accumulate like R values, into whichever lens the last TRCFMT
                    ' selected.
                    Case "Z"
                        If Not Me.PROTOCOLO.DATOS.Contains(aux2_array(0).ToString.Trim.ToUpper) Then
                            Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                        End If
                        If respuesta = "INI" Then Continue For
                        If lens = "R" Then
                            With lectura_R
                                .PUNTOS_ORIGINALES += aux2_array(1).ToString.Trim + ";"
                            End With
                        Else
                            With lectura_L
                                .PUNTOS_ORIGINALES += aux2_array(1).ToString.Trim + ";"
                            End With
                        End If
                    ' Same close-and-restart as A, with point type "ZA".
                    Case "ZA"
                        If Not Me.PROTOCOLO.DATOS.Contains(aux2_array(0).ToString.Trim.ToUpper) Then
                            Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                        End If
                        If respuesta = "INI" Then Continue For
                        If lens = "R" Then
                            lectura_R.PUNTOS_ORIGINALES = Mid(lectura_R.PUNTOS_ORIGINALES, 1, lectura_R.PUNTOS_ORIGINALES.Length - 1)
                            If Not String.IsNullOrEmpty(lectura_R.PUNTOS_ORIGINALES) Then
                                LecturasTrazador.Add(lectura_R)
                                UtilidadesTrazador.DuplicacionRegistro(lectura_R)
                                lectura_R.TIPO_PUNTOS = "ZA"
                                lectura_R.PUNTOS_ORIGINALES = ""

                                With lectura_R
                                    .PUNTOS_ORIGINALES += aux2_array(1).ToString.Trim + ";"
                                End With
                            End If
                        Else
                            lectura_L.PUNTOS_ORIGINALES = Mid(lectura_L.PUNTOS_ORIGINALES, 1, lectura_L.PUNTOS_ORIGINALES.Length - 1)
                            If Not String.IsNullOrEmpty(lectura_L.PUNTOS_ORIGINALES) Then
                                LecturasTrazador.Add(lectura_L)
                                UtilidadesTrazador.DuplicacionRegistro(lectura_L)
                                lectura_L.TIPO_PUNTOS = "ZA"
                                lectura_L.PUNTOS_ORIGINALES = ""

                                With lectura_L
                                    .PUNTOS_ORIGINALES += aux2_array(1).ToString.Trim + ";"
                                End With
                            End If
                        End If
                    Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                        If Not Me.PROTOCOLO.DATOS.Contains(aux2_array(0).ToString.Trim.ToUpper) Then
                            Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                        End If
                        If respuesta = "INI" Then Continue For
                        ' Values come as "right;left", and a missing side copies the other:
                        ' "CIRC=150.2" gives 150.2 for both lenses, and ";149.8" gives 149.8 for
                        ' both.
                        Dim aux3_array() = aux2_array(1).ToString.Trim.Split(";")
                        If aux3_array.Length = 1 Then
                            Array.Resize(aux3_array, 2)
                            aux3_array(1) = ""
                        End If
                        If String.IsNullOrEmpty(aux3_array(0)) Then
                            aux3_array(0) = "" & aux3_array(1)
                        End If
                        If String.IsNullOrEmpty(aux3_array(1)) Then
                            aux3_array(1) = "" & aux3_array(0)
                        End If

                        Select Case aux2_array(0).ToString.Trim.ToUpper
                            Case "CIRC"
                                ' The first CIRC per side is kept. CIRC3D, when preferred, always
                                ' overwrites, so it wins over CIRC in either order.
                                If String.IsNullOrEmpty(Circ_RL.CIRCUNFERENCIA) Then
                                    Circ_RL.CIRCUNFERENCIA = aux3_array(0).ToString.Trim
                                End If
                                If aux3_array.Length > 1 Then
                                    If String.IsNullOrEmpty(Boxh_RL.CIRCUNFERENCIA) Then
                                        Boxh_RL.CIRCUNFERENCIA = aux3_array(1).ToString.Trim
                                    End If
                                End If
                            Case "CIRC3D"
                                If PrefiereCRC3D Then
                                    Circ_RL.CIRCUNFERENCIA = aux3_array(0).ToString.Trim
                                    If aux3_array.Length > 1 Then Boxh_RL.CIRCUNFERENCIA = aux3_array(1).ToString.Trim
                                End If
                            ' HBOX fills ALTURA_BOX, VBOX fills ANCHURA_BOX and FCRV fills
                            ' BASEGAFA; a later record with the same key overwrites an earlier
                            ' one.
                            Case "HBOX"
                                Circ_RL.ALTURA_BOX = aux3_array(0).ToString.Trim
                                If aux3_array.Length > 1 Then Boxh_RL.ALTURA_BOX = aux3_array(1).ToString.Trim
                            Case "VBOX"
                                Circ_RL.ANCHURA_BOX = aux3_array(0).ToString.Trim
                                If aux3_array.Length > 1 Then Boxh_RL.ANCHURA_BOX = aux3_array(1).ToString.Trim
                            Case "FCRV"
                                Circ_RL.BASEGAFA = aux3_array(0).ToString.Trim
                                If aux3_array.Length > 1 Then Boxh_RL.BASEGAFA = aux3_array(1).ToString.Trim
                        End Select

                    Case "DBL"
                        If Not Me.PROTOCOLO.DATOS.Contains(aux2_array(0).ToString.Trim.ToUpper) Then
                            Throw New Excepciones.ExcepcionProtocol(Me.PROTOCOLO.DESCRICION)
                        End If
                        ' The bridge is kept for stamping, and any pending left points are closed
                        ' here, so a left trace followed by DBL is added at this point.
                        puente = aux2_array(1).ToString.Trim
                        If Not String.IsNullOrEmpty(lectura_L.PUNTOS_ORIGINALES) Then
                            lectura_L.PUNTOS_ORIGINALES = Mid(lectura_L.PUNTOS_ORIGINALES, 1, lectura_L.PUNTOS_ORIGINALES.Length - 1)
                            LecturasTrazador.Add(lectura_L)
                            UtilidadesTrazador.DuplicacionRegistro(lectura_L)
                            lectura_L.PUNTOS_ORIGINALES = ""
                        End If
                    Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                        ' The value is read as an unsigned 16-bit number for the check after the
                        ' loop; a non-numeric value or one outside 0 to 65535 makes CUShort throw,
                        ' giving <NAK>.
                        totalChecksum = CUShort(aux2_array(1))
                        ' When the list already holds records, including any the caller passed in,
                        ' only one lens is closed: the right one if no left section ever set
                        ' TIPO_PUNTOS, otherwise the left one.
                        If LecturasTrazador.Count > 0 Then
                            If String.IsNullOrEmpty(lectura_L.TIPO_PUNTOS) Then
                                If Not String.IsNullOrEmpty(lectura_R.PUNTOS_ORIGINALES) Then
                                    lectura_R.PUNTOS_ORIGINALES = Mid(lectura_R.PUNTOS_ORIGINALES, 1, lectura_R.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(lectura_R)
                                    UtilidadesTrazador.DuplicacionRegistro(lectura_R)
                                    lectura_R.PUNTOS_ORIGINALES = ""
                                End If
                            Else
                                If Not String.IsNullOrEmpty(lectura_L.PUNTOS_ORIGINALES) Then
                                    lectura_L.PUNTOS_ORIGINALES = Mid(lectura_L.PUNTOS_ORIGINALES, 1, lectura_L.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(lectura_L)
                                    UtilidadesTrazador.DuplicacionRegistro(lectura_L)
                                    lectura_L.PUNTOS_ORIGINALES = ""
                                End If
                            End If
                        End If
                        ' With an empty list, both lenses are closed, left first, and the trailing
                        ' ";" is dropped only when present.
                        If LecturasTrazador.Count = 0 Then
                            If Not String.IsNullOrEmpty(lectura_L.PUNTOS_ORIGINALES) Then
                                If Right(lectura_L.PUNTOS_ORIGINALES, 1) = ";" Then lectura_L.PUNTOS_ORIGINALES = Mid(lectura_L.PUNTOS_ORIGINALES, 1, lectura_L.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(lectura_L)
                                UtilidadesTrazador.DuplicacionRegistro(lectura_L)
                                lectura_L.PUNTOS_ORIGINALES = ""
                            End If
                            If Not String.IsNullOrEmpty(lectura_R.PUNTOS_ORIGINALES) Then
                                If Right(lectura_R.PUNTOS_ORIGINALES, 1) = ";" Then lectura_R.PUNTOS_ORIGINALES = Mid(lectura_R.PUNTOS_ORIGINALES, 1, lectura_R.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(lectura_R)
                                UtilidadesTrazador.DuplicacionRegistro(lectura_R)
                                lectura_R.PUNTOS_ORIGINALES = ""
                            End If
                        End If

                        ' Every record in the list, including any the caller already held, gets
                        ' this frame's job and bridge, plus the Circ_RL values when LENTE is "R"
                        ' and the Boxh_RL values otherwise.
                        For Each laux As clsLecturasTrazador In LecturasTrazador
                            With laux
                                .JOB = job
                                .PUENTE = puente
                                If .LENTE = "R" Then
                                    .CIRCUNFERENCIA = Circ_RL.CIRCUNFERENCIA
                                    .ALTURA_BOX = Circ_RL.ALTURA_BOX
                                    .ANCHURA_BOX = Circ_RL.ANCHURA_BOX
                                    .BASEGAFA = Circ_RL.BASEGAFA
                                Else
                                    .CIRCUNFERENCIA = Boxh_RL.CIRCUNFERENCIA
                                    .ALTURA_BOX = Boxh_RL.ALTURA_BOX
                                    .ANCHURA_BOX = Boxh_RL.ANCHURA_BOX
                                    .BASEGAFA = Boxh_RL.BASEGAFA
                                End If
                            End With
                        Next

                    ' MNAME and MODEL are accepted and ignored, and so is any key not listed here.
                    Case "MNAME"
                    Case "MODEL"
                        'se suprime el send del modelo del equipo
                End Select
            Next

            Dim str_Checksum As String = ""
            ' A non-zero received CRC is compared with CRC16_BigEndian of the prepared payload,
            ' and a mismatch answers <NAK> after removing what this call added. A missing or zero
            ' CRC skips the check, and that reply carries its own CRC.
            If totalChecksum <> 0 Then
                If totalChecksum <> Utilidades.UtilidadesTrazador.CRC16_BigEndian(datosProtocoloTotal.ToCharArray()) Then
                    str_Checksum = "<NAK>"
                    For i As Integer = LecturasTrazador.Count - 1 To LecturasTrazador_original Step -1
                        LecturasTrazador.RemoveAt(i)
                    Next
                Else
                    ' Every checked reply first echoes the REQ or ANS value; four cases follow:
                    ' REQ=INI, another REQ, ANS=INI, and anything else.
                    str_Checksum = "ANS=" & respuesta & FINAL_CAMPO
                    ' REQ=INI echoes the job in quotes. With no job, it sends the quoted status
                    ' text and, since ack_ini is True here, the OMAV and TIMEOUT lines.
                    If encolar_ini And pedido_lectura Then
                        If job <> "" Then
                            str_Checksum &= "JOB=" & """" & job & """" & FINAL_CAMPO
                        Else
                            str_Checksum &= "STATUS=0;" & """" & "PRESET AND AUTO INITIALIZATION SUPPORT IS CURRENTLY TURNED ON." & """" & FINAL_CAMPO
                            If ack_ini Then str_Checksum &= "OMAV=3.03" & FINAL_CAMPO & "TIMEOUT=6;12;5" & FINAL_CAMPO
                        End If

                    ElseIf pedido_lectura Then
                        ' A REQ other than INI echoes the job without quotes, then STATUS=0.
                        If job <> "" Then
                            str_Checksum &= "JOB=" & job & FINAL_CAMPO
                        End If
                        str_Checksum &= "STATUS=0" & FINAL_CAMPO
                        encolar_ini = False
                    ElseIf pedido_lectura = False And encolar_ini = True Then
                        ' ANS=INI sends status, DEF with empty quotes and id_DEF, the stored
                        ' TRCFMT, ZFMT only if one was stored, and INFO=1. With id_DEF 1 this
                        ' gives DEF="";1.
                        str_Checksum &= "STATUS=0" & FINAL_CAMPO & "DEF=" & """" & """" & ";" & id_DEF & FINAL_CAMPO & "TRCFMT=" & LensProfile & FINAL_CAMPO
                        If Not String.IsNullOrEmpty(zfmt) Then
                            str_Checksum &= "ZFMT=" & zfmt & FINAL_CAMPO
                        End If
                        str_Checksum &= "INFO=1" & FINAL_CAMPO
                        encolar_ini = False
                    Else
                        If job <> "" Then
                            str_Checksum &= "JOB=" & job & FINAL_CAMPO
                        End If
                        str_Checksum &= "STATUS=0" & FINAL_CAMPO
                    End If
                    ' The checked reply ends with the final-data tag, <CR><LF> and <STOP> and has
                    ' no CRC record of its own; <START> is added only when the incoming frame
                    ' carried it and did not begin with REQ or ANS.
                    str_Checksum &= Me.PROTOCOLO.FINAL_DATOS_TAG
                    str_Checksum = "<ACK>" & IIf(abrir_conexcion, "<START>", "") & str_Checksum & FINAL_CAMPO & "<STOP>"
                End If
            Else
                ' Unchecked reply: echo the value, then either the job, status and OMAV lines
                ' outside INI, or the INI block, where ZFMT is sent even when empty and DEF has no
                ' quotes.
                str_Checksum = "ANS=" & respuesta & FINAL_CAMPO
                If encolar_ini = False Then
                    str_Checksum &= IIf(job <> "", "JOB=" & job & FINAL_CAMPO, "") & "STATUS=0" & FINAL_CAMPO & IIf(ack_ini, "OMAV=3.03" & FINAL_CAMPO & "TIMEOUT=6;12;5" & FINAL_CAMPO, "")
                Else
                    str_Checksum &= "STATUS=0" & FINAL_CAMPO & "DEF=" & ";" & id_DEF & FINAL_CAMPO & "TRCFMT=" & LensProfile & FINAL_CAMPO & "ZFMT=" & zfmt & FINAL_CAMPO
                    encolar_ini = False
                End If
                str_Checksum &= Me.PROTOCOLO.FINAL_DATOS_TAG

                ' The CRC sent is computed over the reply body up to and including the final-data
                ' tag, after the same FormatoASCII step applied to incoming payloads, and sits
                ' just before <CR><LF><STOP>.
                str_Checksum = "<ACK>" & IIf(abrir_conexcion, "<START>", "") & str_Checksum & "CRC=" & Utilidades.UtilidadesTrazador.CRC16_BigEndian(Utilidades.UtilidadesTrazador.FormatoASCII(str_Checksum, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray()) & FINAL_CAMPO & "<STOP>"
            End If
            Return str_Checksum
        Catch ex As Exception
            ' Any exception (unknown key, missing field, bad number, absent tag) removes this
            ' call's additions, so the list goes back to its count on entry before <NAK> is
            ' returned.
            For i As Integer = LecturasTrazador.Count - 1 To LecturasTrazador_original Step -1
                LecturasTrazador.RemoveAt(i)
            Next
            Return "<NAK>"
        Finally
            lectura_R = Nothing
            lectura_L = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks the records with ElaboracionDatos_OK, passing the first record's NUMERO_PUNTOS, and
    ''' saves them under MODELO only if that check passes; otherwise it returns False without
    ''' saving. An empty list makes LecturasTrazador(0) throw ArgumentOutOfRangeException, which is
    ''' logged and rethrown like any other error.
    ''' </summary>
    Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As System.Collections.ArrayList) As Boolean Implements Interfaces.ITrazador.saveDatos_TRAZADOR
        Dim okData As Boolean = False
        Try
            okData = Utilidades.UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)
            If okData = False Then Return okData
            Return Utilidades.UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, clsTESS.MODELO, LecturasTrazador)
        Catch ex As Exception
            ' Every error is written to the event log under this method's tag before it reaches
            ' the caller.
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "TrazadorTESS.saveDatos_TRAZADOR")
            Throw ex
        End Try
    End Function

End Class
End Namespace
