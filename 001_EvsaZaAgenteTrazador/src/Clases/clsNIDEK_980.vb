' Parses one tracer frame into readings and a reply, which saveDatos_TRAZADOR later checks and
' stores. getDatos_TRAZADOR removes the frame markers and splits the text into TAG=value fields.
' It collects radius and height point blocks for each lens side in two reused clsLecturasTrazador
' objects and adds each finished block to the caller's list. The received checksum must match a
' CRC16 computed over either the raw bytes or the formatted text. On a mismatch or any exception
' the answer is "<NAK>" and this call's readings are removed. The instance keeps the model name,
' the DEF counter and the one-time forced-restart flags between frames.
Imports System.IO.Ports
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.AgenteTrazador.Excepciones
Imports EvsaZa.AgenteTrazador.Interfaces

Namespace Clases
    ''' <summary>
    ''' Implements ITrazador. The public string fields act as settings that getDatos_TRAZADOR reads
    ''' while it parses a frame and builds the reply.
    ''' </summary>
    Public Class clsNIDEK_980
        Implements ITrazador

        ''' <summary>
        ''' Declared without a type, so it is Object. In the shown code it only forms the event-log
        ''' source name in saveDatos_TRAZADOR.
        ''' </summary>
        Public MODELO = "NIDEK 980"

        ''' <summary>
        ''' Supplies the tags and checks used in parsing: CHECKSUM_ETIQUETA, FINAL_DATOS_TAG,
        ''' CODIGO, the DATOS list of accepted tags, and DESCRICION for protocol errors.
        ''' </summary>
        Public ReadOnly PROTOCOLO As Protocolos.OMA_Standard
        ''' <summary>
        ''' Serial settings built in the constructor: 9600 baud, no parity, 8 data bits and one stop
        ''' bit.
        ''' </summary>
        Public ReadOnly COMUNICACION As ParametrosComunicacion.RS232

        ''' <summary>
        ''' getDatos_TRAZADOR replaces every occurrence with "*" and then splits on "*", which
        ''' leaves one TAG=value string per field.
        ''' </summary>
        Public FINAL_CAMPO As String = "<CR>" 'Final de cada campo de línea
        ''' <summary>
        ''' Appended after every field of the reply, as in "ANS=" plus the received value plus
        ''' "&lt;CR&gt;".
        ''' </summary>
        Public FINAL_CAMPO_RESPUESTA As String = "<CR>"
        ''' <summary>
        ''' Compared as a number. "3" makes the CRC cover the filtered raw bytes, "1" makes it cover
        ''' the formatted text, and any other value leaves the computed CRC at 0. It is also sent as
        ''' the first value of the TRCFMT and ZFMT lines in INI replies.
        ''' </summary>
        Public TIPO_CODIFICACION_PUNTOS As String = "3"
        ''' <summary>
        ''' Only "S" adds a CRC field to the outgoing reply. With the default "N" the reply carries
        ''' no CRC.
        ''' </summary>
        Public ENVIAR_CRC As String = "N"
        ''' <summary>
        ''' Sequence number sent in the DEF line of each INI reply. It starts at 1 and rises by one
        ''' per INI reply for the life of the instance.
        ''' </summary>
        Private id_DEF As Integer = 1

        Public VERSION_OMA As String = "3.03"
        ''' <summary>
        ''' This count and NUM_PUNTOS_ALTURAS are sent as the second value of the TRCFMT and ZFMT
        ''' lines in INI replies.
        ''' </summary>
        Public NUM_PUNTOS_RADIOS As String = "1000"
        Public NUM_PUNTOS_ALTURAS As String = "1000"

        ''' <summary>
        ''' Overwritten by any MODEL record, with its quotes removed. The value "OMA GENERICO"
        ''' selects the forced-restart branch, and the current value is passed to the save routine.
        ''' </summary>
        Public MODELO_TRAZADOR As String = "NIDEK 980"

        ''' <summary>
        ''' Builds the protocol and serial settings. The PROTOCOLO.VERSION set here is the value
        ''' that the OMAV reply line reports.
        ''' </summary>
        Public Sub New()
            PROTOCOLO = New Protocolos.OMA_Standard
            COMUNICACION = New ParametrosComunicacion.RS232(9600, Parity.None, 8, StopBits.One)
            PROTOCOLO.VERSION = "3.03"
        End Sub


        Public ESCRIBIR_WRITE As String = "S"
        Public DTR_STATE As String = "ON"
        Public RTS_STATE As String = "ON"

        Private iStatus As Integer = 0
        ''' <summary>
        ''' Becomes True once the "STATUS=5 PRESET only" reply has been sent, so that reply goes out
        ''' at most once per instance unless a caller resets this public flag.
        ''' </summary>
        Public bPrimerForzarInicializacion As Boolean = False
        ''' <summary>
        ''' Set when an "OMA GENERICO" frame that is not an INI answer passes the CRC check.
        ''' Together with bPrimerForzarInicializacion it decides whether the reply is replaced by
        ''' the STATUS=5 version.
        ''' </summary>
        Private bForzarReinicio As Boolean = False

        Private SerialNumber As String = ""

        ''' <summary>
        ''' When True, CIRC3D values set the circumference. When False, CIRC3D records are ignored.
        ''' </summary>
        Public Property PrefiereCRC3D As Boolean Implements ITrazador.PrefiereCRC3D

        ''' <summary>
        ''' Returns the text to transmit: "&lt;NAK&gt;" on any failure, otherwise "&lt;ACK&gt;", an
        ''' optional "&lt;START&gt;", the ANS reply and "&lt;STOP&gt;". Readings are added to
        ''' LecturasTrazador as each point block closes. The count saved on entry limits any
        ''' rollback to this call's additions. BytesLeidos supplies the raw bytes for the type-3
        ''' CRC.
        ''' </summary>
        Public Function getDatos_TRAZADOR(DatosProtocolo As String, BytesLeidos As ArrayList, ByRef LecturasTrazador As ArrayList, Optional bTotalBytes As Byte() = Nothing) As String Implements ITrazador.getDatos_TRAZADOR
            Dim Lecturas_Trazador As Integer = LecturasTrazador.Count 'Se almacena el número de elementos que existen, previos al tratamiento de los datos del trazador
            Dim bCreaIniAutoInit As Boolean = False
            Dim respuesta As String = ""
            Dim JOB As String = ""
            Dim LenteFormato As String = ""
            Dim LenteNumeroPuntos As String = ""
            Dim Lente As String = ""
            Dim Puente As String = ""
            Dim DatosCRC As String
            Dim NumeroPuntos As UInt16
            Dim Lectura_Trazador As New clsLecturasTrazador
            Dim Lectura_Trazador_R As New clsLecturasTrazador
            Dim Lectura_Trazador_Z As New clsLecturasTrazador
            Dim bytesDatos() As Byte = Nothing
            ' True when the incoming frame carried <START>, so that the reply is wrapped the same
            ' way.
            Dim bInicioLeerTrama As Boolean
            Dim bPrimeraTx As Boolean = True
            Dim sError As String = ""
            Try
                Dim arrDatos() As String, arrLectura() As String
                Dim arrDatosTotales As Object()

                ' DatosCRC is the text that the type-1 CRC covers. It starts after an optional
                ' leading <ACK> and <START> and runs up to, but not including, the checksum tag.
                ' For example, "<ACK><START>JOB=..." gives a DatosCRC that begins at "JOB".
                If DatosProtocolo.StartsWith("<ACK>") Then
                    DatosCRC = Mid(DatosProtocolo, "<ACK>".Length + 1)

                    If DatosCRC.StartsWith("<START>") Then
                        DatosCRC = Mid(DatosCRC, "<START>".Length + 1)
                    End If

                Else
                    If DatosProtocolo.StartsWith("<START>") Then
                        DatosCRC = Mid(DatosProtocolo, "<START>".Length + 1)
                    Else

                        DatosCRC = Mid(DatosProtocolo, 1)
                    End If

                End If


                If DatosProtocolo.Contains(PROTOCOLO.CHECKSUM_ETIQUETA) Then
                    ' Mid takes IndexOf characters, which is everything before the tag. If the tag
                    ' is not in DatosCRC, IndexOf returns -1, Mid rejects the negative length and
                    ' the catch answers "<NAK>".
                    DatosCRC = Mid(DatosCRC, 1, DatosCRC.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
                Else

                    ' Without a checksum tag the cut is made at <STOP>, and the check just below
                    ' rejects the frame anyway.
                    DatosCRC = Mid(DatosCRC, 1, DatosCRC.IndexOf("<STOP>"))
                End If

                ' Formatted by FormatoASCII with the protocol code and the end-of-data tag. The
                ' result is used only when TIPO_CODIFICACION_PUNTOS is 1.
                DatosCRC = UtilidadesTrazador.FormatoASCII(DatosCRC, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)

                ' A frame with no checksum tag is refused before any reading is built.
                If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then
                    Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                End If

                ' Copies the raw bytes for the type-3 CRC. Values 6 and 28 are skipped, and
                ' copying stops after the first 30, which is kept. Each kept byte fills the last
                ' slot before the array grows by one. Example: 6, 65, 66, 30, 67 gives {65, 66,
                ' 30}.
                For Each Lectura As Byte In BytesLeidos
                    If Not (Chr(Lectura) = Chr(6)) And Not (Chr(Lectura) = Chr(28)) Then
                        If bytesDatos Is Nothing Then
                            ReDim bytesDatos(0)
                        End If

                        bytesDatos(bytesDatos.Length - 1) = Lectura
                        If Chr(Lectura) = Chr(30) Then
                            Exit For
                        End If
                        ReDim Preserve bytesDatos(bytesDatos.Length)
                    End If
                Next

                ' Frames that begin with neither REQ nor ANS are treated as wrapped. Everything up
                ' to and including the first <START> is dropped, and the reply will also carry
                ' <START>.
                If Not (DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS")) Then
                    bInicioLeerTrama = True
                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                Else
                    bInicioLeerTrama = False
                End If

                ' Right-eye and left-eye measurements gathered from CIRC, CIRC3D, HBOX, VBOX and
                ' FCRV records. They are copied into the readings when the checksum record is
                ' reached.
                Dim ojoDrch As New UtilidadesTrazador.OjoPatron
                Dim ojoIzq As New UtilidadesTrazador.OjoPatron

                ' Keeps the text before <STOP>. When <STOP> is absent, Mid fails on the -1 length,
                ' the empty catch swallows the error and the whole text is parsed.
                Try
                    DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))
                Catch ex As Exception
                End Try

                DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")

                arrDatosTotales = DatosProtocolo.Split("*")

                For Each Dato As String In arrDatosTotales
                    ' Empty pieces, such as the one left after a trailing <CR>, are skipped.
                    If Dato = "" Then
                        Continue For
                    End If

                    ' Splits on every "=", so arrDatos(1) is the text between the first and second
                    ' "=". A tag that reads arrDatos(1) but has no "=" throws, and the reply
                    ' becomes "<NAK>".
                    arrDatos = Dato.Split("=")

                    ' Tags are trimmed and upper-cased, so "trcfmt" matches TRCFMT, and tags not
                    ' listed here are ignored. The point cases test respuesta when they are
                    ' reached, so only a REQ or ANS field earlier in the frame affects them.
                    Select Case arrDatos(0).ToString.Trim.ToUpper
                        Case "REQ"
                            respuesta = arrDatos(1).ToString.Trim
                        Case "ANS"
                            respuesta = arrDatos(1).ToString.Trim
                            ' Only an ANS of INI asks for the INI reply, which announces the DEF,
                            ' TRCFMT and ZFMT settings.
                            bCreaIniAutoInit = (respuesta = "INI")
                        Case "JOB"
                            JOB = arrDatos(1).ToString.Trim.Replace("""", "")
                        Case "SN"
                            Dim valor As String = arrDatos(1).ToString
                            sError = Replace(valor, Chr(34), "") 'Para quitar las comillas dobles permitidas en los nombres de fichero Windows.

                            ' Stored in UtilidadesTrazador.SerialNumTZ, so the value outlives this
                            ' call.
                            UtilidadesTrazador.SerialNumTZ = sError

                        Case "TRCFMT" 'PUNTOS RADIO
                            ' The tag must be listed in PROTOCOLO.DATOS or the whole frame is
                            ' refused with "<NAK>". The same check guards every point and
                            ' measurement tag below.
                            If Not PROTOCOLO.DATOS.Contains(arrDatos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            ' During an INI exchange only the first format value is recorded, and
                            ' no reading is built.
                            If respuesta = "INI" Then

                                If String.IsNullOrEmpty(LenteFormato) Then
                                    LenteFormato = arrDatos(1).ToString.Trim
                                End If

                            Else

                                ' The side is the fourth ";" part when there are at least four
                                ' parts, otherwise the third. Example: "1;1000;E;R" gives side "R"
                                ' and count "1000", while "1;1000;L" gives side "L".
                                Dim properties As String = arrDatos(1).ToString.Trim
                                arrLectura = properties.Split(";")

                                If arrLectura.Length >= 4 Then
                                    Lente = arrLectura(3).ToString.Trim.ToUpper
                                Else
                                    Lente = arrLectura(2).ToString.Trim.ToUpper
                                End If

                                ' Both "R" and "B" go to the R object. Any other side value,
                                ' including an empty one, goes to the Z object.
                                If Lente = "R" Or Lente = "B" Then
                                    Lente = "R"

                                    ' Closes a pending block: the trailing ";" is cut, the object
                                    ' is added to the list and passed to DuplicacionRegistro, then
                                    ' its points are cleared so it can collect the next block.
                                    If Not String.IsNullOrEmpty(Lectura_Trazador_R.PUNTOS_ORIGINALES) Then
                                        Lectura_Trazador_R.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_R.PUNTOS_ORIGINALES, 1, Lectura_Trazador_R.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(Lectura_Trazador_R)
                                        UtilidadesTrazador.DuplicacionRegistro(Lectura_Trazador_R)
                                        Lectura_Trazador_R.PUNTOS_ORIGINALES = ""
                                    End If

                                    ' NUMERO_PUNTOS and LONGITUD both take the declared count from
                                    ' the second part.
                                    Lectura_Trazador_R.NUMERO_PUNTOS = arrLectura(1)
                                    Lectura_Trazador_R.LONGITUD = arrLectura(1)
                                    Lectura_Trazador_R.LENTE = Lente
                                    Lectura_Trazador_R.TIPO_PUNTOS = "R"
                                Else

                                    If Not String.IsNullOrEmpty(Lectura_Trazador_Z.PUNTOS_ORIGINALES) Then
                                        Lectura_Trazador_Z.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_Z.PUNTOS_ORIGINALES, 1, Lectura_Trazador_Z.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(Lectura_Trazador_Z)
                                        UtilidadesTrazador.DuplicacionRegistro(Lectura_Trazador_Z)
                                        Lectura_Trazador_Z.PUNTOS_ORIGINALES = ""
                                    End If

                                    Lectura_Trazador_Z.NUMERO_PUNTOS = arrLectura(1)
                                    Lectura_Trazador_Z.LONGITUD = arrLectura(1)
                                    Lectura_Trazador_Z.LENTE = Lente
                                    Lectura_Trazador_Z.TIPO_PUNTOS = "R"
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES = ""
                                End If
                            End If
                        ' Each value is appended with ";", so a block builds up as "v1;v2;...;"
                        ' and loses its final ";" when it closes. The side comes from the last
                        ' TRCFMT or ZFMT read.
                        Case "R" 'PUNTOS RADIO
                            If Not PROTOCOLO.DATOS.Contains(arrDatos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If respuesta <> "INI" Then
                                If Lente = "R" Then
                                    Lectura_Trazador_R.PUNTOS_ORIGINALES &= arrDatos(1).ToString.Trim & ";"
                                Else
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES &= arrDatos(1).ToString.Trim & ";"
                                End If
                            End If

                        ' A closes the current radius block and starts a block of type "G" on the
                        ' same object, seeded with this value. An A record with no pending points
                        ' throws, and the frame is answered "<NAK>".
                        Case "A"
                            If Not PROTOCOLO.DATOS.Contains(arrDatos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If respuesta <> "INI" Then
                                If Lente = "R" Then

                                    Lectura_Trazador_R.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_R.PUNTOS_ORIGINALES, 1, Lectura_Trazador_R.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(Lectura_Trazador_R)
                                    UtilidadesTrazador.DuplicacionRegistro(Lectura_Trazador_R)
                                    Lectura_Trazador_R.TIPO_PUNTOS = "G"
                                    Lectura_Trazador_R.PUNTOS_ORIGINALES = ""

                                    Lectura_Trazador_R.PUNTOS_ORIGINALES &= arrDatos(1).ToString.Trim & ";"
                                Else
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_Z.PUNTOS_ORIGINALES, 1, Lectura_Trazador_Z.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(Lectura_Trazador_Z)
                                    UtilidadesTrazador.DuplicacionRegistro(Lectura_Trazador_Z)
                                    Lectura_Trazador_Z.TIPO_PUNTOS = "G"
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES = ""
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES &= arrDatos(1).ToString.Trim & ";"
                                End If
                            End If

                        Case "ZFMT"
                            If Not PROTOCOLO.DATOS.Contains(arrDatos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If respuesta = "INI" Then

                                If String.IsNullOrEmpty(LenteNumeroPuntos) Then
                                    LenteNumeroPuntos = arrDatos(1).ToString.Trim
                                End If

                            Else

                                Dim properties As String = arrDatos(1).ToString.Trim
                                arrLectura = properties.Split(";")
                                ' The point count must be an integer, or the conversion throws and
                                ' the reply becomes "<NAK>". As with TRCFMT, four or more parts
                                ' put the side at index 3, and "B" is taken as "R".
                                Dim z As Integer = CType((arrLectura(1)), Integer)

                                If arrLectura.Length >= 4 Then
                                    Lente = arrLectura(3).ToString.Trim.ToUpper
                                Else
                                    Lente = arrLectura(2).ToString.Trim.ToUpper
                                End If
                                If Lente = "B" Then Lente = "R"

                                ' If neither side has pending points, only this side's header is
                                ' reset to a height block of type "A". Otherwise this side's
                                ' pending points, if any, are closed first, while the other side's
                                ' points stay pending. Example: after R radius points,
                                ' "ZFMT=1;1000;E;R" closes the R block and reopens R for 1000
                                ' height points.
                                If String.IsNullOrEmpty(Lectura_Trazador_R.PUNTOS_ORIGINALES) And String.IsNullOrEmpty(Lectura_Trazador_Z.PUNTOS_ORIGINALES) Then
                                    If Lente = "R" Then
                                        Lectura_Trazador_R.NUMERO_PUNTOS = z
                                        Lectura_Trazador_R.LONGITUD = z
                                        Lectura_Trazador_R.TIPO_PUNTOS = "A"
                                        Lectura_Trazador_R.LENTE = Lente
                                        Lectura_Trazador_R.PUNTOS_ORIGINALES = ""
                                    Else
                                        Lectura_Trazador_Z.NUMERO_PUNTOS = z
                                        Lectura_Trazador_Z.LONGITUD = z
                                        Lectura_Trazador_Z.TIPO_PUNTOS = "A"
                                        Lectura_Trazador_Z.LENTE = Lente
                                        Lectura_Trazador_Z.PUNTOS_ORIGINALES = ""
                                    End If

                                Else
                                    If Lente = "R" Then
                                        If Not String.IsNullOrEmpty(Lectura_Trazador_R.PUNTOS_ORIGINALES) Then

                                            Lectura_Trazador_R.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_R.PUNTOS_ORIGINALES, 1, Lectura_Trazador_R.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(Lectura_Trazador_R)
                                            UtilidadesTrazador.DuplicacionRegistro(Lectura_Trazador_R)
                                        End If

                                        Lectura_Trazador_R.NUMERO_PUNTOS = z
                                        Lectura_Trazador_R.LONGITUD = z
                                        Lectura_Trazador_R.TIPO_PUNTOS = "A"
                                        Lectura_Trazador_R.LENTE = Lente
                                        Lectura_Trazador_R.PUNTOS_ORIGINALES = ""

                                    Else
                                        If Not String.IsNullOrEmpty(Lectura_Trazador_Z.PUNTOS_ORIGINALES) Then

                                            Lectura_Trazador_Z.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_Z.PUNTOS_ORIGINALES, 1, Lectura_Trazador_Z.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(Lectura_Trazador_Z)
                                            UtilidadesTrazador.DuplicacionRegistro(Lectura_Trazador_Z)
                                        End If

                                        Lectura_Trazador_Z.NUMERO_PUNTOS = z
                                        Lectura_Trazador_Z.LONGITUD = z
                                        Lectura_Trazador_Z.TIPO_PUNTOS = "A"
                                        Lectura_Trazador_Z.LENTE = Lente
                                        Lectura_Trazador_Z.PUNTOS_ORIGINALES = ""
                                    End If
                                End If
                            End If
                        ' Height values build up the same way as radius values, in the object
                        ' picked by the last side read.
                        Case "Z"
                            If Not PROTOCOLO.DATOS.Contains(arrDatos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If respuesta <> "INI" Then
                                If Lente = "R" Then
                                    Lectura_Trazador_R.PUNTOS_ORIGINALES &= arrDatos(1).ToString.Trim & ";"
                                Else
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES &= arrDatos(1).ToString.Trim & ";"
                                End If
                            End If
                        ' Works like A, but for heights: it closes the current block and starts a
                        ' block of type "ZA" on the same object.
                        Case "ZA"
                            If Not PROTOCOLO.DATOS.Contains(arrDatos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If respuesta <> "INI" Then
                                If Lente = "R" Then

                                    Lectura_Trazador_R.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_R.PUNTOS_ORIGINALES, 1, Lectura_Trazador_R.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(Lectura_Trazador_R)
                                    UtilidadesTrazador.DuplicacionRegistro(Lectura_Trazador_R)
                                    Lectura_Trazador_R.TIPO_PUNTOS = "ZA"
                                    Lectura_Trazador_R.PUNTOS_ORIGINALES = ""
                                    Lectura_Trazador_R.PUNTOS_ORIGINALES &= arrDatos(1).ToString.Trim & ";"
                                Else
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_Z.PUNTOS_ORIGINALES, 1, Lectura_Trazador_Z.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(Lectura_Trazador_Z)
                                    UtilidadesTrazador.DuplicacionRegistro(Lectura_Trazador_Z)
                                    Lectura_Trazador_Z.TIPO_PUNTOS = "ZA"
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES = ""
                                    Lectura_Trazador_Z.PUNTOS_ORIGINALES &= arrDatos(1).ToString.Trim & ";"
                                End If
                            End If

                        ' The first ";" part is the right eye and the second the left. A single
                        ' value is padded with an empty second part, and an empty side copies the
                        ' other. Example: "150.2" gives 150.2 to both eyes, and ";148" gives 148
                        ' to both.
                        Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                            If Not PROTOCOLO.DATOS.Contains(arrDatos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If respuesta <> "INI" Then
                                Dim properties As String = arrDatos(1).ToString.Trim
                                arrLectura = properties.Split(";")

                                If arrLectura.Length = 1 Then
                                    ReDim Preserve arrLectura(1)
                                    arrLectura(1) = ""
                                End If

                                If String.IsNullOrEmpty(arrLectura(0)) Then
                                    arrLectura(0) = "" & arrLectura(1)
                                End If
                                If String.IsNullOrEmpty(arrLectura(1)) Then
                                    arrLectura(1) = "" & arrLectura(0)
                                End If

                                Select Case arrDatos(0).ToString.Trim.ToUpper
                                    ' CIRC keeps only the first value received for each eye.
                                    Case "CIRC"
                                        If String.IsNullOrEmpty(ojoDrch.CIRCUNFERENCIA) Then
                                            ojoDrch.CIRCUNFERENCIA = arrLectura(0).ToString.Trim
                                        End If

                                        If arrLectura.Length > 1 Then
                                            If String.IsNullOrEmpty(ojoIzq.CIRCUNFERENCIA) Then
                                                ojoIzq.CIRCUNFERENCIA = arrLectura(1).ToString.Trim
                                            End If
                                        End If
                                    ' With PrefiereCRC3D set, the 3D value always overwrites. CIRC
                                    ' never replaces a filled value, so CIRC3D wins whichever
                                    ' record comes first.
                                    Case "CIRC3D"
                                        If PrefiereCRC3D Then
                                            ojoDrch.CIRCUNFERENCIA = arrLectura(0).ToString.Trim
                                            If arrLectura.Length > 1 Then
                                                ojoIzq.CIRCUNFERENCIA = arrLectura(1).ToString.Trim
                                            End If
                                        End If
                                    ' HBOX, VBOX and FCRV keep the last value received.
                                    Case "HBOX"
                                        ojoDrch.ALTURA_BOX = arrLectura(0).ToString.Trim
                                        If arrLectura.Length > 1 Then
                                            ojoIzq.ALTURA_BOX = arrLectura(1).ToString.Trim
                                        End If
                                    Case "VBOX"
                                        ojoDrch.ANCHURA_BOX = arrLectura(0).ToString.Trim
                                        If arrLectura.Length > 1 Then
                                            ojoIzq.ANCHURA_BOX = arrLectura(1).ToString.Trim
                                        End If
                                    Case "FCRV"
                                        ojoDrch.BASEGAFA = arrLectura(0).ToString.Trim
                                        If arrLectura.Length > 1 Then
                                            ojoIzq.BASEGAFA = arrLectura(1).ToString.Trim
                                        End If
                                End Select
                            End If

                        Case "DBL"
                            If Not PROTOCOLO.DATOS.Contains(arrDatos(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            ' The bridge value is copied into every reading when the checksum
                            ' record arrives.
                            Puente = arrDatos(1).ToString.Trim

                        ' The checksum record closes the data. Its value, held in NumeroPuntos, is
                        ' the received checksum converted to UInt16, so a non-numeric or
                        ' out-of-range value throws and gives "<NAK>". Both pending blocks are
                        ' closed here without DuplicacionRegistro.
                        Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                            NumeroPuntos = arrDatos(1)

                            If Not String.IsNullOrEmpty(Lectura_Trazador_R.PUNTOS_ORIGINALES) Then
                                Lectura_Trazador_R.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_R.PUNTOS_ORIGINALES, 1, Lectura_Trazador_R.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(Lectura_Trazador_R)
                            End If

                            If Not String.IsNullOrEmpty(Lectura_Trazador_Z.PUNTOS_ORIGINALES) Then
                                Lectura_Trazador_Z.PUNTOS_ORIGINALES = Mid(Lectura_Trazador_Z.PUNTOS_ORIGINALES, 1, Lectura_Trazador_Z.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(Lectura_Trazador_Z)
                            End If

                            ' JOB, bridge and eye values are copied into every reading in the
                            ' list, including readings present before this call. LENTE "R" takes
                            ' the right-eye values and every other side takes the left. Fields
                            ' that arrive after this record are not copied.
                            For Each Lectura_Guardada As clsLecturasTrazador In LecturasTrazador
                                With Lectura_Guardada
                                    .JOB = JOB
                                    .PUENTE = Puente

                                    If .LENTE = "R" Then
                                        .CIRCUNFERENCIA = ojoDrch.CIRCUNFERENCIA
                                        .ALTURA_BOX = ojoDrch.ALTURA_BOX
                                        .ANCHURA_BOX = ojoDrch.ANCHURA_BOX
                                        .BASEGAFA = ojoDrch.BASEGAFA
                                    Else
                                        .CIRCUNFERENCIA = ojoIzq.CIRCUNFERENCIA
                                        .ALTURA_BOX = ojoIzq.ALTURA_BOX
                                        .ANCHURA_BOX = ojoIzq.ANCHURA_BOX
                                        .BASEGAFA = ojoIzq.BASEGAFA
                                    End If

                                End With
                            Next
                        Case "MODEL"

                            ' Kept in the instance, so "OMA GENERICO" changes the reply logic for
                            ' this frame and for later ones.
                            MODELO_TRAZADOR = arrDatos(1).ToString.Trim
                            MODELO_TRAZADOR = MODELO_TRAZADOR.Replace(Chr(34), "")

                    End Select
                Next

                ' The reply starts by echoing the REQ or ANS value, for example "ANS=INI<CR>".
                Dim DatosREQ As String = "ANS=" & respuesta & FINAL_CAMPO_RESPUESTA

                Dim crcCalc As UInt16

                ' TIPO_CODIFICACION_PUNTOS is a string compared with numbers. "3" takes the CRC
                ' over the filtered bytes, "1" takes it over DatosCRC, and any other value leaves
                ' crcCalc at 0.
                If TIPO_CODIFICACION_PUNTOS = 3 Then
                    crcCalc = UtilidadesTrazador.CRC16_BigEndian(bytesDatos)
                Else
                    If TIPO_CODIFICACION_PUNTOS = 1 Then
                        crcCalc = UtilidadesTrazador.CRC16_BigEndian(DatosCRC.ToCharArray())
                    End If
                End If

                ' On a mismatch, readings are removed from the end down to the count saved on
                ' entry. Removing from the end keeps the remaining indexes valid. The reply is the
                ' bare "<NAK>" with no <STOP>.
                If NumeroPuntos <> crcCalc Then
                    DatosREQ = "<NAK>"
                    For cont As Integer = LecturasTrazador.Count - 1 To Lecturas_Trazador Step -1
                        LecturasTrazador.RemoveAt(cont)
                    Next


                Else

                    'Si se verifica el CRC y además es "MODELO_TRAZADOR = OMA Genérico" se inhabilita la creación del Ini porque se hace desde la petición de INI
                    If MODELO_TRAZADOR = "OMA GENERICO" And Not respuesta = "INI" Then
                        bCreaIniAutoInit = False
                        JOB = ""

                        If Not bPrimerForzarInicializacion Then
                            iStatus = 5
                        Else
                            iStatus = 0
                        End If
                        ' This flag makes the block further down replace the reply with STATUS=5,
                        ' but only on the first such frame.
                        bForzarReinicio = True
                    Else
                        iStatus = 0
                    End If

                    ' Normal reply: with a JOB it echoes the job in quotes plus STATUS=0. Without
                    ' a JOB it sends a STATUS=0 text and, when bPrimeraTx is set, the OMAV and
                    ' TIMEOUT lines.
                    If Not bCreaIniAutoInit Then
                        If JOB <> "" Then
                            DatosREQ = DatosREQ _
                            & "JOB=""" & JOB & """" & FINAL_CAMPO_RESPUESTA _
                            & "STATUS=0" & FINAL_CAMPO_RESPUESTA

                        Else
                            DatosREQ = DatosREQ & "STATUS=0;""PRESET AND AUTO INITIALIZATION SUPPORT IS CURRENTLY TURNED ON.""" & FINAL_CAMPO_RESPUESTA

                            If bPrimeraTx Then
                                DatosREQ = DatosREQ _
                                & "OMAV=" & PROTOCOLO.VERSION & FINAL_CAMPO_RESPUESTA _
                                & "TIMEOUT=6;12;5" & FINAL_CAMPO_RESPUESTA
                            End If

                            iStatus = 0
                        End If

                    Else
                        ' INI reply: it announces the DEF number and the point formats. The first
                        ' INI gets
                        ' "STATUS=0<CR>DEF=;1<CR>TRCFMT=3;1000;E;B<CR>ZFMT=3;1000;E;B<CR>".
                        DatosREQ = DatosREQ _
                        & "STATUS=0" & FINAL_CAMPO_RESPUESTA _
                        & "DEF=;" & id_DEF & FINAL_CAMPO_RESPUESTA _
                        & "TRCFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_RADIOS & ";E;B" & FINAL_CAMPO_RESPUESTA
                        DatosREQ = DatosREQ _
                        & "ZFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_ALTURAS & ";E;B" & FINAL_CAMPO_RESPUESTA

                        bCreaIniAutoInit = False
                        ' Incremented after use, so the next INI replies send 2, then 3.
                        id_DEF += 1
                    End If

                    ' Replaces the whole reply built above, once per instance. Afterwards
                    ' bPrimerForzarInicializacion stays True, and later "OMA GENERICO" frames get
                    ' the normal STATUS=0 reply.
                    If bForzarReinicio And Not bPrimerForzarInicializacion Then
                        DatosREQ = "ANS=" & respuesta & FINAL_CAMPO_RESPUESTA
                        If JOB <> "" Then
                            DatosREQ = DatosREQ & "JOB=""" & JOB & """" & FINAL_CAMPO_RESPUESTA
                        End If
                        DatosREQ = DatosREQ & "STATUS=5;""PRESET only""" & FINAL_CAMPO_RESPUESTA

                        bForzarReinicio = False
                        bPrimerForzarInicializacion = True
                    End If

                    ' Wraps the reply as "<ACK>", "<START>" if the frame had one, the reply text,
                    ' and an optional CRC field computed over the reply plus the end-of-data tag.
                    ' IIf evaluates both branches, so the CRC is computed even when ENVIAR_CRC is
                    ' not "S".
                    DatosREQ = "<ACK>" & IIf(bInicioLeerTrama, "<START>", "") _
                                & IIf(ENVIAR_CRC = "S", DatosREQ & PROTOCOLO.FINAL_DATOS_TAG & "CRC=" & UtilidadesTrazador.CRC16_BigEndian(UtilidadesTrazador.FormatoASCII(DatosREQ & PROTOCOLO.FINAL_DATOS_TAG, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray()), DatosREQ)
                    DatosREQ = DatosREQ & "<STOP>"

                End If

                Return DatosREQ

            Catch ex As Exception
                ' Any exception, including ExcepcionProtocol from an unknown tag or a missing
                ' checksum tag, becomes "<NAK>". As on a checksum mismatch, the readings added
                ' in this call are removed.
                For cont As Integer = LecturasTrazador.Count - 1 To Lecturas_Trazador Step -1
                    LecturasTrazador.RemoveAt(cont)
                Next
                Return "<NAK>"
            Finally
                ' Clearing these locals leaves the list untouched: readings already added are
                ' still referenced by LecturasTrazador.
                Lectura_Trazador = Nothing 'Forzamos a nothing la destrucción del objeto
                Lectura_Trazador_R = Nothing 'Forzamos a nothing la destrucción del objeto
                Lectura_Trazador_Z = Nothing 'Forzamos a nothing la destrucción del objeto
            End Try

        End Function

        ''' <summary>
        ''' Checks the readings with ElaboracionDatos_OK against the first reading's point count,
        ''' and only then stores them under the current MODELO_TRAZADOR. An empty list fails on
        ''' LecturasTrazador(0). That error, like any other, is logged under "Trazador" plus MODELO
        ''' and rethrown rather than returned as False.
        ''' </summary>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR

            Dim ok As Boolean = False
            Try

                ' The list holds Object items, so NUMERO_PUNTOS is resolved late-bound at run
                ' time.
                ok = UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)

                If Not ok Then
                    'SI HAN VENIDO 0 PUNTOS, PASADO YA EL TIMEOUT, NO SE DEBE GRABAR NADA DE NADA.
                    Return False
                End If

                ' The value of GrabacionDatos_TRAZADOR becomes the function's return value through
                ' the function-name variable.
                saveDatos_TRAZADOR = UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, MODELO_TRAZADOR, LecturasTrazador)

            Catch ex As Exception
                saveDatos_TRAZADOR = False
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "Trazador" & MODELO & ".saveDatos_TRAZADOR")
                Throw ex
            End Try

        End Function
    End Class
End Namespace
