' Implements ITrazador for one tracer model that speaks a tag-delimited text protocol.
' getDatos_TRAZADOR parses one received frame, turns its point fields into clsLecturasTrazador
' records appended to the caller's list, and builds the reply frame to send back.
' saveDatos_TRAZADOR validates the accumulated list and stores it through UtilidadesTrazador.
' Parsing state lives in locals of a single call, so each frame is handled on its own, and the
' caller's list is what carries records across frames. Records a frame added are removed again if
' its CRC does not match or parsing throws. An INI exchange captures the trace formats numbered 1
' and echoes them back, and later frames carry the actual points.
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports System.IO.Ports
Imports EvsaZa.AgenteTrazador.Utilidades.ParametrosComunicacion

Namespace Clases
    ''' <summary>
    ''' The only instance state is the PrefiereCRC3D flag; all parsing state is local to
    ''' getDatos_TRAZADOR, so one instance can process successive frames without being reset.
    ''' </summary>
    Public Class clsPHI
        Implements ITrazador

        ''' <summary>
        ''' Model identifier passed to UtilidadesTrazador.GrabacionDatos_TRAZADOR when saving, so
        ''' stored readings are tagged with it.
        ''' </summary>
        Public Const MODELO As String = "PHI"

        ''' <summary>
        ''' Protocol definition used throughout parsing. DATOS holds the accepted field labels, and
        ''' a data field whose label is not in it throws ExcepcionProtocol. CHECKSUM_ETIQUETA and
        ''' FINAL_DATOS_TAG locate the checksum, CODIGO feeds FormatoASCII, and VERSION is echoed in
        ''' OMAV reply lines.
        ''' </summary>
        Public ReadOnly PROTOCOLO As Protocolos.OMA_Standard = New Protocolos.OMA_Standard()
        ''' <summary>
        ''' Serial settings for this model: 19200 baud, no parity, 8 data bits, one stop bit.
        ''' </summary>
        Public ReadOnly COMUNICACION As RS232 = New RS232(19200, Parity.None, 8, StopBits.One)

        ''' <summary>
        ''' Field separator as it appears in the received text; getDatos_TRAZADOR replaces it with
        ''' '*' and splits on that character.
        ''' </summary>
        Public Const FINAL_CAMPO As String = "<LF>"
        ''' <summary>
        ''' Number sent after the DEF label when replying to an INI exchange; nothing in this class
        ''' changes it.
        ''' </summary>
        Dim id_DEF As Integer = 1

        'Implementa el campo PrefiereCRC3D de ITrazador.
        Private _PrefiereCRC3D As Boolean
        ''' <summary>
        ''' When True, a CIRC3D field overwrites the circumference taken from CIRC. When False, the
        ''' Boolean default, CIRC3D values are ignored.
        ''' </summary>
        Public Property PrefiereCRC3D() As Boolean Implements ITrazador.PrefiereCRC3D
            Get
                Return _PrefiereCRC3D
            End Get
            Set(value As Boolean)
                _PrefiereCRC3D = value
            End Set
        End Property
        ''' <summary>
        ''' Función que tratará los datos leidos por el puerto, del trazador y extraerá por definición
        ''' los puntos leidos del ojo y lente especificada.
        ''' La gestión puede variar, dependiendo del trazador.
        ''' </summary>
        ''' <param name="DatosProtocolo">Cadena, que contiene los datos leidos por el puerto.</param>
        ''' <param name="BytesLeidos">Array de bytes que contiene los datos ORIGINALES leidos por el puerto.</param>
        ''' <param name="LecturasTrazador">Colleccion, en las que alimentará y generará los datos a importar.</param>
        ''' <returns>Cadena, correspondiente a la trama de respuesta para su envio al trazador.</returns>
        ''' <remarks></remarks>
        Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As ArrayList _
                                          , ByRef LecturasTrazador As ArrayList _
                                          , Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements ITrazador.getDatos_TRAZADOR
            ' Count taken before parsing. On a CRC mismatch or any exception, entries from this
            ' index upward are removed, so a rejected frame leaves the caller's list with the
            ' records it had on entry.
            Dim iTotalRegistros As Integer = LecturasTrazador.Count

            '----------------------------------------
            'Punteros para diferenciar la acción dentro del procedimiento.
            Dim TramaConInicio As Boolean
            ' Starts True, so a frame with no REQ field at all is answered as if its last request
            ' were INI, with OMAV and TIMEOUT lines included. Only a REQ field changes it; ANS
            ' does not.
            Dim UltimoComandoINI As Boolean = True
            ' True when the latest REQ or ANS identifier is INI. It selects the reply that echoes
            ' the stored trace formats and is cleared once that reply is built.
            Dim PunteroLecturas As Boolean = False
            '----------------------------------------

            '----------------------------------------
            'Identificador de la trama recibida.
            Dim ID_Trama As String = ""
            ' Job value with its first and last characters stripped, e.g. JOB="123" gives 123. It
            ' is echoed in replies and copied into every record.
            Dim strJob As String = ""

            'Formatos de trazado recibidos en la inicialización.
            Dim Trama_Patron As String = ""
            ' Together with Trama_Patron, holds the first TRCFMT or ZFMT value seen in an INI
            ' frame whose leading ';' field is 1; these values are sent back verbatim in the INI
            ' reply.
            Dim Z_Trama_Patron As String = ""

            'CRC enviado por el trazador.
            Dim CRC_Trazador As UShort = 0

            'Ojo de la lectura actual.
            Dim strOjo As String = ""

            'Puente.
            Dim strPuente As String = ""
            '----------------------------------------

            Dim CadenaMensajeDatos_CheckSum_Original As String
            ' Receives either the reply built in the inner Try or a bare "<NAK>" from its Catch,
            ' and becomes the function's return value.
            Dim BufferComando_Trazador As String

            '----------------------------------------
            'Variables, para la extración de datos en el Ojo Derecho e Izquierdo.
            Dim RegistroOjoDerecho As New clsLecturasTrazador
            ' One working record per eye. Each one collects points in PUNTOS_ORIGINALES as
            ' "value;" pieces. Whenever a block closes, the record is added to LecturasTrazador
            ' and DuplicacionRegistro is called with it. Its buffer is then cleared and the same
            ' object is reused for the eye's next block.
            Dim RegistroOjoIzquierdo As New clsLecturasTrazador
            '----------------------------------------

            '----------------------------------------
            Dim CRLF_STX_ETX As String
            ' Line terminator appended after every reply line, written in the same tag notation as
            ' the received text.
            CRLF_STX_ETX = "<CR><LF>"
            '----------------------------------------

            'Elemento Serial del trazador.
            Dim strSN As String = ""

            ' The outer Try exists for the Finally. Errors raised inside the inner Try are caught
            ' there, turned into a NAK with rollback, and not propagated to the caller.
            Try
                Try
                    Dim CamposTrama As Array
                    Dim ListaCampos As Array
                    Dim OJO_DERECHO As UtilidadesTrazador.OjoPatron
                    Dim OJO_IZQUIERDO As UtilidadesTrazador.OjoPatron
                    Dim BufferComando_Trazador_Aux As String
                    Dim Linea As String
                    Dim OJOO As Array
                    Dim OJOO_Z As Array
                    Dim arrArguments As Array
                    Dim SN As String
                    Dim Registro As clsLecturasTrazador
                    Dim CRC_Bueno As UShort
                    Dim I As Integer

                    '-----------------------------------------------------------------------------------------------------
                    'Cadena de datos sobre la que se calcula el "CheckSum".
                    If DatosProtocolo.StartsWith("<ACK>") Then
                        ' Skip a leading <ACK> and then an optional <START>, so the checksum text
                        ' begins at the first field.
                        CadenaMensajeDatos_CheckSum_Original = Mid(DatosProtocolo, "<ACK>".Length + 1)
                        If CadenaMensajeDatos_CheckSum_Original.StartsWith("<START>") Then
                            CadenaMensajeDatos_CheckSum_Original = Mid(CadenaMensajeDatos_CheckSum_Original, "<START>".Length + 1)
                        End If
                    ElseIf DatosProtocolo.StartsWith("<START>") Then
                        ' A frame with <START> but no <ACK> drops just that tag; anything else is
                        ' taken from its first character.
                        CadenaMensajeDatos_CheckSum_Original = Mid(DatosProtocolo, "<START>".Length + 1)
                    Else
                        CadenaMensajeDatos_CheckSum_Original = Mid(DatosProtocolo, 1)
                    End If

                    ' Cut the checksum text just before the checksum label, or before <STOP> when
                    ' no checksum is present. Mid with length IndexOf returns exactly the prefix,
                    ' because Mid is 1-based and IndexOf is 0-based. For example, with the label
                    ' at index 3 of "abc…", Mid(s, 1, 3) gives "abc".
                    If DatosProtocolo.Contains(PROTOCOLO.CHECKSUM_ETIQUETA) Then
                        CadenaMensajeDatos_CheckSum_Original = Mid(CadenaMensajeDatos_CheckSum_Original, 1, CadenaMensajeDatos_CheckSum_Original.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
                    Else
                        CadenaMensajeDatos_CheckSum_Original = Mid(CadenaMensajeDatos_CheckSum_Original, 1, CadenaMensajeDatos_CheckSum_Original.IndexOf("<STOP>"))
                    End If

                    'Conversión a formato ASCII.
                    CadenaMensajeDatos_CheckSum_Original = UtilidadesTrazador.FormatoASCII(CadenaMensajeDatos_CheckSum_Original, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)

                    '-----------------------------------------------------------------------------
                    'Si la trama no empieza por REQ o ANS, se elimina el inicio del protocolo.
                    If Not (DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS")) Then
                        ' A frame that does not begin directly with REQ or ANS is taken to carry a
                        ' <START>. TramaConInicio makes the reply include <START> as well.
                        TramaConInicio = True
                        ' Start is IndexOf + length + 1 because Mid is 1-based. For
                        ' "<ACK><START>REQ=…", IndexOf gives 5, the start is 5 + 7 + 1 = 13, and
                        ' the result begins at the R of REQ.
                        DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                    Else
                        TramaConInicio = False
                    End If

                    'Definiremos los puntos para cada ojo Derecho e Izquierdo.
                    OJO_DERECHO = New UtilidadesTrazador.OjoPatron
                    ' Per-eye frame measurements (circumference, box height and width, frame base)
                    ' gathered during the loop. They are copied onto the records when the checksum
                    ' field is reached.
                    OJO_IZQUIERDO = New UtilidadesTrazador.OjoPatron

                    'Eliminamos el final del Protocolo.
                    DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))
                    ' Everything from <STOP> onward has been dropped; turning each <LF> into '*'
                    ' makes Split yield one "LABEL=value" entry per field. Empty entries from
                    ' doubled or trailing separators are skipped.
                    DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")

                    '-----------------------------------------------------------------------------
                    CamposTrama = DatosProtocolo.Split("*"c)
                    ' Fields are handled strictly in order. Each point field goes to the eye set
                    ' by the most recent TRCFMT. A block is closed by A, ZFMT, ZA, DBL, a left-eye
                    ' TRCFMT or the checksum field, and each close relies on the buffers earlier
                    ' fields filled. Labels are compared trimmed and upper-cased, and labels with
                    ' no Case are ignored.
                    For Each Linea In CamposTrama
                        '-------------------------------------------------
                        'Por si concatena una "*" al trazador.
                        If Linea = "" Then Continue For
                        '-------------------------------------------------
                        ListaCampos = Linea.Split("="c)
                        '-----------------------------------------------------------------------------------------------------
                        Select Case ListaCampos(0).ToString.Trim.ToUpper
                            'Identificador de la petición.
                            Case "REQ"
                                ' A REQ sets the frame identifier and both INI flags; a later REQ
                                ' or ANS in the same frame overwrites them.
                                ID_Trama = ListaCampos(1).ToString.Trim
                                UltimoComandoINI = (ID_Trama = "INI")
                                PunteroLecturas = (ID_Trama = "INI")

                            Case "ANS"
                                ' An ANS updates the identifier and PunteroLecturas but leaves
                                ' UltimoComandoINI as it was.
                                ID_Trama = ListaCampos(1).ToString.Trim
                                PunteroLecturas = (ID_Trama = "INI")

                            Case "JOB"
                                ' Drop one leading and one trailing character, the quotes around
                                ' the job value, so "A12" in quotes becomes A12.
                                strJob = Mid(ListaCampos(1).ToString.Trim, 2)
                                strJob = Mid(strJob, 1, strJob.Length - 1)

                            Case "TRCFMT"
                                ' Any label missing from PROTOCOLO.DATOS raises ExcepcionProtocol.
                                ' The Catch at the end of the method answers it with a NAK and
                                ' rolls back this frame's records. The same check guards every
                                ' data field below.
                                If PROTOCOLO.DATOS.Contains(ListaCampos(0).ToString.Trim.ToUpper) = False Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)

                                ' In an INI frame only the format is recorded, with no points. The
                                ' first TRCFMT whose first ';' field is 1 is kept. A non-numeric
                                ' first field makes CInt throw, which ends in a NAK.
                                If ID_Trama = "INI" Then
                                    OJOO = ListaCampos(1).ToString.Trim.Split(";"c)
                                    If String.IsNullOrEmpty(Trama_Patron) Then
                                        If CInt(OJOO(0)) = 1 Then Trama_Patron = ListaCampos(1).ToString.Trim
                                    End If
                                Else
                                    '--------------------------------------------------
                                    'El ojo viene en la posición 3 o en la 2.
                                    OJOO = ListaCampos(1).ToString.Trim.Split(";"c)
                                    ' The eye letter's position depends on the field count: index
                                    ' 3 with five fields, otherwise index 2. For example,
                                    ' "1;400;E;R;F" gives eye R and "1;400;L" gives L. Index 1 is
                                    ' stored as both point count and length.
                                    If OJOO.Length = 5 Then
                                        strOjo = OJOO(3).ToString.Trim.ToUpper
                                    Else
                                        strOjo = OJOO(2).ToString.Trim.ToUpper
                                    End If

                                    ' R starts the right-eye record with type "R"; any other
                                    ' letter is treated as the left eye.
                                    If strOjo = "R" Then
                                        RegistroOjoDerecho.NUMERO_PUNTOS = OJOO(1)
                                        RegistroOjoDerecho.LONGITUD = OJOO(1)
                                        RegistroOjoDerecho.LENTE = strOjo
                                        RegistroOjoDerecho.TIPO_PUNTOS = "R"
                                    Else
                                        ' Before the left eye starts, a pending right-eye buffer
                                        ' is closed. Its trailing ';' is removed, the record is
                                        ' added, DuplicacionRegistro is called with it, and the
                                        ' buffer is cleared.
                                        If Not String.IsNullOrEmpty(RegistroOjoDerecho.PUNTOS_ORIGINALES) Then
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES = Mid(RegistroOjoDerecho.PUNTOS_ORIGINALES, 1, RegistroOjoDerecho.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(RegistroOjoDerecho)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoDerecho)
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES = ""
                                        End If
                                        ' The left-eye record restarts with type "R" and an empty
                                        ' buffer.
                                        RegistroOjoIzquierdo.NUMERO_PUNTOS = OJOO(1)
                                        RegistroOjoIzquierdo.LONGITUD = OJOO(1)
                                        RegistroOjoIzquierdo.LENTE = strOjo
                                        RegistroOjoIzquierdo.TIPO_PUNTOS = "R"
                                        RegistroOjoIzquierdo.PUNTOS_ORIGINALES = ""
                                    End If
                                End If

                            '---------------------------------------------------
                            'Lectura del punto.
                            Case "R"
                                If PROTOCOLO.DATOS.Contains(ListaCampos(0).ToString.Trim.ToUpper) = False Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                ' Radius values are ignored during INI. Otherwise each is appended
                                ' with a ';' terminator to the current eye's buffer, so "2450"
                                ' then "2461" gives "2450;2461;".
                                If ID_Trama <> "INI" Then
                                    If strOjo = "R" Then
                                        RegistroOjoDerecho.PUNTOS_ORIGINALES &= ListaCampos(1).ToString.Trim() & ";"
                                    Else
                                        RegistroOjoIzquierdo.PUNTOS_ORIGINALES &= ListaCampos(1).ToString.Trim() & ";"
                                    End If
                                End If

                            Case "A"
                                If PROTOCOLO.DATOS.Contains(ListaCampos(0).ToString.Trim.ToUpper) = False Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                ' An A field closes the current eye's open block and opens a block
                                ' of type "G", seeded with this field's value. Following R fields
                                ' keep appending to it until the next block closes.
                                If ID_Trama <> "INI" Then
                                    If strOjo = "R" Then
                                        ' The trailing ';' is removed before the record is added,
                                        ' so stored points read like "2450;2461".
                                        RegistroOjoDerecho.PUNTOS_ORIGINALES = Mid(RegistroOjoDerecho.PUNTOS_ORIGINALES, 1, RegistroOjoDerecho.PUNTOS_ORIGINALES.Length - 1)
                                        If Not String.IsNullOrEmpty(RegistroOjoDerecho.PUNTOS_ORIGINALES) Then
                                            LecturasTrazador.Add(RegistroOjoDerecho)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoDerecho)
                                            ' After being added and passed to DuplicacionRegistro,
                                            ' the same object is retyped and its buffer reset for
                                            ' the new block.
                                            RegistroOjoDerecho.TIPO_PUNTOS = "G"
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES = ""
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES &= ListaCampos(1).ToString.Trim() & ";"
                                        End If
                                    Else
                                        ' Same closing sequence as above, for the left-eye record.
                                        RegistroOjoIzquierdo.PUNTOS_ORIGINALES = Mid(RegistroOjoIzquierdo.PUNTOS_ORIGINALES, 1, RegistroOjoIzquierdo.PUNTOS_ORIGINALES.Length - 1)
                                        If Not String.IsNullOrEmpty(RegistroOjoIzquierdo.PUNTOS_ORIGINALES) Then
                                            LecturasTrazador.Add(RegistroOjoIzquierdo)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoIzquierdo)
                                            RegistroOjoIzquierdo.TIPO_PUNTOS = "G"
                                            RegistroOjoIzquierdo.PUNTOS_ORIGINALES = ""
                                            RegistroOjoIzquierdo.PUNTOS_ORIGINALES &= ListaCampos(1).ToString.Trim() & ";"
                                        End If
                                    End If
                                End If

                            '-----------------------------------------------------------------------------------------------------
                            'Formato Z.
                            Case "ZFMT"
                                If PROTOCOLO.DATOS.Contains(ListaCampos(0).ToString.Trim.ToUpper) = False Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                ' In an INI frame, the first ZFMT whose leading field is 1 is
                                ' kept. The CRC-checked INI reply includes a ZFMT line only when
                                ' one was captured.
                                If ID_Trama = "INI" Then
                                    OJOO_Z = ListaCampos(1).ToString.Trim.Split(";"c)
                                    If String.IsNullOrEmpty(Z_Trama_Patron) Then
                                        If CInt(OJOO_Z(0)) = 1 Then Z_Trama_Patron = ListaCampos(1).ToString.Trim
                                    End If
                                Else
                                    ' Outside INI, ZFMT closes the current eye's block and
                                    ' switches the record to type "A". The point count and length
                                    ' come from index 1 of the format, and the buffer starts empty
                                    ' for the Z fields that follow.
                                    OJOO_Z = ListaCampos(1).ToString.Trim.Split(";"c)
                                    If strOjo = "R" Then
                                        RegistroOjoDerecho.PUNTOS_ORIGINALES = Mid(RegistroOjoDerecho.PUNTOS_ORIGINALES, 1, RegistroOjoDerecho.PUNTOS_ORIGINALES.Length - 1)
                                        If Not String.IsNullOrEmpty(RegistroOjoDerecho.PUNTOS_ORIGINALES) Then
                                            LecturasTrazador.Add(RegistroOjoDerecho)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoDerecho)
                                            ' Index 1 of the Z format replaces the count and
                                            ' length taken from TRCFMT for every later block of
                                            ' this eye.
                                            RegistroOjoDerecho.NUMERO_PUNTOS = OJOO_Z(1)
                                            RegistroOjoDerecho.LONGITUD = OJOO_Z(1)
                                            RegistroOjoDerecho.TIPO_PUNTOS = "A"
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES = ""
                                        End If
                                    Else
                                        RegistroOjoIzquierdo.PUNTOS_ORIGINALES = Mid(RegistroOjoIzquierdo.PUNTOS_ORIGINALES, 1, RegistroOjoIzquierdo.PUNTOS_ORIGINALES.Length - 1)
                                        If Not String.IsNullOrEmpty(RegistroOjoIzquierdo.PUNTOS_ORIGINALES) Then
                                            LecturasTrazador.Add(RegistroOjoIzquierdo)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoIzquierdo)
                                            RegistroOjoIzquierdo.NUMERO_PUNTOS = OJOO_Z(1)
                                            RegistroOjoIzquierdo.LONGITUD = OJOO_Z(1)
                                            RegistroOjoIzquierdo.TIPO_PUNTOS = "A"
                                            RegistroOjoIzquierdo.PUNTOS_ORIGINALES = ""
                                        End If
                                    End If
                                End If

                            Case "Z"
                                If PROTOCOLO.DATOS.Contains(ListaCampos(0).ToString.Trim.ToUpper) = False Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                ' Z values are appended to the current eye's buffer just like R
                                ' values, and are ignored during INI.
                                If ID_Trama <> "INI" Then
                                    If strOjo = "R" Then
                                        RegistroOjoDerecho.PUNTOS_ORIGINALES &= ListaCampos(1).ToString.Trim() & ";"
                                    Else
                                        RegistroOjoIzquierdo.PUNTOS_ORIGINALES &= ListaCampos(1).ToString.Trim() & ";"
                                    End If
                                End If

                            Case "ZA"
                                If PROTOCOLO.DATOS.Contains(ListaCampos(0).ToString.Trim.ToUpper) = False Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                ' ZA closes the open Z block and opens a block of type "ZA",
                                ' seeded with this field's value.
                                If ID_Trama <> "INI" Then
                                    If strOjo = "R" Then
                                        RegistroOjoDerecho.PUNTOS_ORIGINALES = Mid(RegistroOjoDerecho.PUNTOS_ORIGINALES, 1, RegistroOjoDerecho.PUNTOS_ORIGINALES.Length - 1)
                                        If Not String.IsNullOrEmpty(RegistroOjoDerecho.PUNTOS_ORIGINALES) Then
                                            LecturasTrazador.Add(RegistroOjoDerecho)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoDerecho)
                                            RegistroOjoDerecho.TIPO_PUNTOS = "ZA"
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES = ""
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES &= ListaCampos(1).ToString.Trim() & ";"
                                        End If
                                    Else
                                        ' Same sequence as above, for the left-eye record.
                                        RegistroOjoIzquierdo.PUNTOS_ORIGINALES = Mid(RegistroOjoIzquierdo.PUNTOS_ORIGINALES, 1, RegistroOjoIzquierdo.PUNTOS_ORIGINALES.Length - 1)
                                        If Not String.IsNullOrEmpty(RegistroOjoIzquierdo.PUNTOS_ORIGINALES) Then
                                            LecturasTrazador.Add(RegistroOjoIzquierdo)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoIzquierdo)
                                            RegistroOjoIzquierdo.TIPO_PUNTOS = "ZA"
                                            RegistroOjoIzquierdo.PUNTOS_ORIGINALES = ""
                                            RegistroOjoIzquierdo.PUNTOS_ORIGINALES &= ListaCampos(1).ToString.Trim() & ";"
                                        End If
                                    End If
                                End If

                            '---------------------------------------------------------------
                            'Circunferencia, medidas de la caja y base de la gafa.
                            Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                                ' These measurements are skipped entirely in INI frames.
                                If PROTOCOLO.DATOS.Contains(ListaCampos(0).ToString.Trim.ToUpper) = False Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                '-----------------------------------------------------------------------
                                If ID_Trama = "INI" Then Continue For

                                ' A value of "150.2;148.9" splits into the right-eye value at
                                ' index 0 and the left-eye value at index 1.
                                arrArguments = ListaCampos(1).ToString.Trim.Split(";"c)

                                ' A single value is widened to two slots so that both eyes can be
                                ' filled: "150.2" becomes {"150.2", ""}.
                                If arrArguments.Length = 1 Then
                                    'Sólo viene un valor, se generan los dos.
                                    Array.Resize(Of String)(arrArguments, 2)
                                    arrArguments(1) = ""
                                End If

                                'Si falta el valor de un ojo, se toma el del otro.
                                If String.IsNullOrEmpty(arrArguments(0)) Then
                                    ' An empty side copies the other, so "150.2;" and ";150.2"
                                    ' both give 150.2 for each eye. Prefixing "" keeps the result
                                    ' a String even if the source slot is Nothing.
                                    arrArguments(0) = "" & arrArguments(1)
                                End If
                                If String.IsNullOrEmpty(arrArguments(1)) Then
                                    arrArguments(1) = "" & arrArguments(0)
                                End If

                                Select Case ListaCampos(0).ToString.Trim.ToUpper
                                    Case "CIRC"
                                        ' CIRC fills each eye only while it is still empty, so the
                                        ' first CIRC in the frame wins. When PrefiereCRC3D is set,
                                        ' CIRC3D overwrites regardless of order: it replaces an
                                        ' earlier CIRC, and a later CIRC finds the slot filled.
                                        If String.IsNullOrEmpty(OJO_DERECHO.CIRCUNFERENCIA) Then
                                            OJO_DERECHO.CIRCUNFERENCIA = arrArguments(0).ToString.Trim
                                        End If
                                        If arrArguments.Length > 1 Then
                                            If String.IsNullOrEmpty(OJO_IZQUIERDO.CIRCUNFERENCIA) Then
                                                OJO_IZQUIERDO.CIRCUNFERENCIA = arrArguments(1).ToString.Trim
                                            End If
                                        End If

                                    Case "CIRC3D"
                                        'CIRC3D prevalece sobre CIRC si así se prefiere.
                                        If PrefiereCRC3D Then
                                            OJO_DERECHO.CIRCUNFERENCIA = arrArguments(0).ToString.Trim
                                            If arrArguments.Length > 1 Then
                                                OJO_IZQUIERDO.CIRCUNFERENCIA = arrArguments(1).ToString.Trim
                                            End If
                                        End If

                                    ' Box height, box width and frame base are overwritten on each
                                    ' occurrence, so the last one in the frame wins.
                                    Case "HBOX"
                                        OJO_DERECHO.ALTURA_BOX = arrArguments(0).ToString.Trim
                                        If arrArguments.Length > 1 Then
                                            OJO_IZQUIERDO.ALTURA_BOX = arrArguments(1).ToString.Trim
                                        End If

                                    Case "VBOX"
                                        OJO_DERECHO.ANCHURA_BOX = arrArguments(0).ToString.Trim
                                        If arrArguments.Length > 1 Then
                                            OJO_IZQUIERDO.ANCHURA_BOX = arrArguments(1).ToString.Trim
                                        End If

                                    Case "FCRV"
                                        OJO_DERECHO.BASEGAFA = arrArguments(0).ToString.Trim
                                        If arrArguments.Length > 1 Then
                                            OJO_IZQUIERDO.BASEGAFA = arrArguments(1).ToString.Trim
                                        End If
                                End Select

                            '---------------------------------------------------------------
                            'Puente.
                            Case "DBL"
                                If PROTOCOLO.DATOS.Contains(ListaCampos(0).ToString.Trim.ToUpper) = False Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                                ' The bridge value is kept for every record. A non-empty strPuente
                                ' later stops the checksum field from closing a buffer a second
                                ' time.
                                strPuente = ListaCampos(1).ToString.Trim
                                ' DBL closes the pending left-eye buffer using the same trim, add,
                                ' DuplicacionRegistro and clear sequence.
                                RegistroOjoIzquierdo.PUNTOS_ORIGINALES = Mid(RegistroOjoIzquierdo.PUNTOS_ORIGINALES, 1, RegistroOjoIzquierdo.PUNTOS_ORIGINALES.Length - 1)
                                If Not String.IsNullOrEmpty(RegistroOjoIzquierdo.PUNTOS_ORIGINALES) Then
                                    LecturasTrazador.Add(RegistroOjoIzquierdo)
                                    UtilidadesTrazador.DuplicacionRegistro(RegistroOjoIzquierdo)
                                    RegistroOjoIzquierdo.PUNTOS_ORIGINALES = ""
                                End If

                            Case "SN"
                                'SN - Serial_Number. Dato que recuperamos para identificar al trazador.
                                SN = ListaCampos(1).ToString
                                ' All double quotes are removed from the serial number. It is
                                ' published to UtilidadesTrazador.SerialNumTZ and copied to every
                                ' record.
                                strSN = Replace(SN, """", "", 1, -1)
                                UtilidadesTrazador.SerialNumTZ = strSN

                            ' The checksum may share a segment with the end-of-data tag, so both
                            ' label forms match. The value converts implicitly to UShort, and text
                            ' outside 0–65535 or non-numeric throws and leads to a NAK.
                            Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, _
                                    PROTOCOLO.CHECKSUM_ETIQUETA
                                'CRC, que envia el trazador.
                                CRC_Trazador = ListaCampos(1)
                                '-------------------------------------------------------
                                If LecturasTrazador.Count > 0 Then
                                    ' With records already added and no DBL field, the eye still
                                    ' open is closed. That is the left eye if its record has a
                                    ' TIPO_PUNTOS, otherwise the right eye.
                                    If String.IsNullOrEmpty(strPuente) Then
                                        If String.IsNullOrEmpty(RegistroOjoIzquierdo.TIPO_PUNTOS) Then
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES = Mid(RegistroOjoDerecho.PUNTOS_ORIGINALES, 1, RegistroOjoDerecho.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(RegistroOjoDerecho)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoDerecho)
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES = ""
                                        Else
                                            RegistroOjoIzquierdo.PUNTOS_ORIGINALES = Mid(RegistroOjoIzquierdo.PUNTOS_ORIGINALES, 1, RegistroOjoIzquierdo.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(RegistroOjoIzquierdo)
                                            UtilidadesTrazador.DuplicacionRegistro(RegistroOjoIzquierdo)
                                            RegistroOjoIzquierdo.PUNTOS_ORIGINALES = ""
                                        End If
                                    End If
                                End If

                                ' If nothing has been added at all, both buffers are flushed, left
                                ' first. The trailing ';' is trimmed only when present.
                                If LecturasTrazador.Count = 0 Then
                                    If Not String.IsNullOrEmpty(RegistroOjoIzquierdo.PUNTOS_ORIGINALES) Then
                                        If Right(RegistroOjoIzquierdo.PUNTOS_ORIGINALES, 1) = ";" Then
                                            RegistroOjoIzquierdo.PUNTOS_ORIGINALES = Mid(RegistroOjoIzquierdo.PUNTOS_ORIGINALES, 1, RegistroOjoIzquierdo.PUNTOS_ORIGINALES.Length - 1)
                                        End If
                                        LecturasTrazador.Add(RegistroOjoIzquierdo)
                                        UtilidadesTrazador.DuplicacionRegistro(RegistroOjoIzquierdo)
                                        RegistroOjoIzquierdo.PUNTOS_ORIGINALES = ""
                                    End If
                                    If Not String.IsNullOrEmpty(RegistroOjoDerecho.PUNTOS_ORIGINALES) Then
                                        If Right(RegistroOjoDerecho.PUNTOS_ORIGINALES, 1) = ";" Then
                                            RegistroOjoDerecho.PUNTOS_ORIGINALES = Mid(RegistroOjoDerecho.PUNTOS_ORIGINALES, 1, RegistroOjoDerecho.PUNTOS_ORIGINALES.Length - 1)
                                        End If
                                        LecturasTrazador.Add(RegistroOjoDerecho)
                                        UtilidadesTrazador.DuplicacionRegistro(RegistroOjoDerecho)
                                        RegistroOjoDerecho.PUNTOS_ORIGINALES = ""
                                    End If
                                End If

                                'Completamos los datos comunes de cada lectura.
                                For Each Registro In LecturasTrazador
                                    ' Common values are written to every record in
                                    ' LecturasTrazador, including ones added by earlier calls.
                                    ' LENTE selects the eye's measurements, and any value other
                                    ' than R takes the left eye's.
                                    With Registro
                                        .JOB = strJob
                                        .PUENTE = strPuente
                                        .SN = strSN
                                        If .LENTE = "R" Then
                                            .CIRCUNFERENCIA = OJO_DERECHO.CIRCUNFERENCIA
                                            .ALTURA_BOX = OJO_DERECHO.ALTURA_BOX
                                            .ANCHURA_BOX = OJO_DERECHO.ANCHURA_BOX
                                            .BASEGAFA = OJO_DERECHO.BASEGAFA
                                        Else
                                            .CIRCUNFERENCIA = OJO_IZQUIERDO.CIRCUNFERENCIA
                                            .ALTURA_BOX = OJO_IZQUIERDO.ALTURA_BOX
                                            .ANCHURA_BOX = OJO_IZQUIERDO.ANCHURA_BOX
                                            .BASEGAFA = OJO_IZQUIERDO.BASEGAFA
                                        End If
                                    End With
                                Next

                            ' MNAME and MODEL are accepted and ignored.
                            Case "MNAME"

                            Case "MODEL"

                        End Select
                    Next

                    '-------------------------------------------------------
                    'Analizamos si la trama tiene errores y generamos la respuesta.
                    '-------------------------------------------------------
                    BufferComando_Trazador_Aux = ""

                    ' A CRC of 0, meaning none was received or a literal 0 was sent, skips
                    ' validation and uses the shorter reply in the Else branch.
                    If CRC_Trazador <> 0 Then
                        '-------------------------------------------------------
                        'Si el Cheksum no coincide, tenemos error en la lectura actual.
                        CRC_Bueno = UtilidadesTrazador.CRC16_BigEndian(CadenaMensajeDatos_CheckSum_Original.ToCharArray)
                        ' The CRC is recomputed over the text prepared before the loop, running
                        ' from after <START> up to the checksum label. Any difference rejects the
                        ' whole frame.
                        If CRC_Trazador <> CRC_Bueno Then
                            ' The NAK is sent bare, without <ACK>, <START>, CRC or <STOP>, and the
                            ' records this frame added are dropped.
                            BufferComando_Trazador_Aux = "<NAK>"

                            '-------------------------------------------------------
                            'Se eliminan las lecturas añadidas en esta trama.
                            For I = LecturasTrazador.Count - 1 To iTotalRegistros Step -1
                                ' Removal runs from the end down to iTotalRegistros, so indexes of
                                ' entries still to be removed do not shift.
                                LecturasTrazador.RemoveAt(I)
                            Next I
                        Else
                            ' A valid frame gets a reply starting with ANS that echoes the frame
                            ' identifier. The reply is then closed with FINAL_DATOS_TAG and
                            ' wrapped as <ACK>, optional <START>, body, CRC=value, <CR><LF>,
                            ' <STOP>. The CRC covers FormatoASCII of the body including the end
                            ' tag.
                            BufferComando_Trazador_Aux = "ANS=" & ID_Trama & CRLF_STX_ETX
                            If Not PunteroLecturas Then
                                ' Outside an INI exchange, a known job gets STATUS=5;INITIALIZE
                                ' and the job echoed back. Without a job, the reply is STATUS=0
                                ' with a fixed message, plus OMAV and TIMEOUT when the last
                                ' request was INI or no REQ appeared.
                                If strJob <> "" Then
                                    BufferComando_Trazador_Aux = BufferComando_Trazador_Aux & _
                                    "STATUS=5;INITIALIZE" & CRLF_STX_ETX & "JOB=""" & strJob & """" & CRLF_STX_ETX
                                Else
                                    BufferComando_Trazador_Aux = BufferComando_Trazador_Aux & _
                                    "STATUS=0;""PRESET AND AUTO INITIALIZATION SUPPORT IS CURRENTLY TURNED ON.""" & CRLF_STX_ETX
                                    If UltimoComandoINI Then
                                        BufferComando_Trazador_Aux = BufferComando_Trazador_Aux & _
                                        "OMAV=" & PROTOCOLO.VERSION & CRLF_STX_ETX & "TIMEOUT=6;12;5" & CRLF_STX_ETX
                                    End If
                                End If
                            Else
                                ' INI exchange: the reply carries the DEF line and the stored
                                ' trace format, then the Z format if one was captured, then
                                ' INFO=1. An empty Trama_Patron is still sent as "TRCFMT=".
                                BufferComando_Trazador_Aux = BufferComando_Trazador_Aux & _
                                "STATUS=0" & CRLF_STX_ETX & _
                                "DEF=""REQUEST"";" & id_DEF & CRLF_STX_ETX & _
                                "TRCFMT=" & Trama_Patron & CRLF_STX_ETX
                                If Not String.IsNullOrEmpty(Z_Trama_Patron) Then
                                    BufferComando_Trazador_Aux = BufferComando_Trazador_Aux & "ZFMT=" & Z_Trama_Patron & CRLF_STX_ETX
                                End If
                                BufferComando_Trazador_Aux = BufferComando_Trazador_Aux & "INFO=1" & CRLF_STX_ETX
                                PunteroLecturas = False
                            End If
                            '-------------------------------------------------------
                            'Es el final de la trama de respuesta.
                            BufferComando_Trazador_Aux &= PROTOCOLO.FINAL_DATOS_TAG
                            '-------------------------------------------------------
                            'Finalización de la trama.
                            BufferComando_Trazador_Aux = "<ACK>" & _
                                                    IIf(TramaConInicio, "<START>", "") & _
                                                    BufferComando_Trazador_Aux & _
                                                    "CRC=" & _
                                                    UtilidadesTrazador.CRC16_BigEndian(UtilidadesTrazador.FormatoASCII(BufferComando_Trazador_Aux, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray) & _
                                                    CRLF_STX_ETX & _
                                                    "<STOP>"
                        End If
                    Else
                        ' No CRC received: the reply has the same ANS opening without validation.
                        ' Here JOB comes before STATUS=0, and no INITIALIZE status is sent.
                        BufferComando_Trazador_Aux = "ANS=" & ID_Trama & CRLF_STX_ETX
                        If Not PunteroLecturas Then
                            BufferComando_Trazador_Aux &= IIf(strJob <> "", "JOB=""" & strJob & """" & CRLF_STX_ETX, "") & _
                                                          "STATUS=0" & CRLF_STX_ETX & _
                                                          IIf(UltimoComandoINI, "OMAV=" & PROTOCOLO.VERSION & CRLF_STX_ETX & "TIMEOUT=6;12;5" & CRLF_STX_ETX, "")
                        Else
                            ' The INI reply in this branch always sends ZFMT, empty if none was
                            ' captured, and sends DEF without the REQUEST text.
                            BufferComando_Trazador_Aux = BufferComando_Trazador_Aux & _
                            "STATUS=0" & CRLF_STX_ETX & _
                            "DEF=;" & id_DEF & CRLF_STX_ETX & _
                            "TRCFMT=" & Trama_Patron & CRLF_STX_ETX & _
                            "ZFMT=" & Z_Trama_Patron & CRLF_STX_ETX
                            PunteroLecturas = False
                        End If
                        BufferComando_Trazador_Aux &= PROTOCOLO.FINAL_DATOS_TAG
                        ' Same wrapping as in the validated branch. <START> is included only when
                        ' the incoming frame had one, and the CRC is taken over FormatoASCII of
                        ' the body ending in FINAL_DATOS_TAG.
                        BufferComando_Trazador_Aux = "<ACK>" & _
                                                IIf(TramaConInicio, "<START>", "") & _
                                                BufferComando_Trazador_Aux & _
                                                "CRC=" & _
                                                UtilidadesTrazador.CRC16_BigEndian(UtilidadesTrazador.FormatoASCII(BufferComando_Trazador_Aux, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray) & _
                                                CRLF_STX_ETX & _
                                                "<STOP>"
                    End If
                    BufferComando_Trazador = BufferComando_Trazador_Aux

                    '-----------------------------------------------------------------------------------------------------
                    'Tratamos de capturar, la desconexión del puerto COM.
                Catch ex As Exception
                    ' Any failure in the inner Try, such as an unknown label, a bad number or a
                    ' missing index, yields a bare NAK and removes the records this call added
                    ' from iTotalRegistros upward.
                    BufferComando_Trazador = "<NAK>"
                    'Se eliminan las lecturas añadidas en esta trama.
                    For iLectura As Integer = LecturasTrazador.Count - 1 To iTotalRegistros Step -1
                        LecturasTrazador.RemoveAt(iLectura)
                    Next iLectura
                End Try
            Finally
                ' Clears the local references; records already in LecturasTrazador stay as they
                ' are.
                RegistroOjoDerecho = Nothing
                RegistroOjoIzquierdo = Nothing
            End Try
            getDatos_TRAZADOR = BufferComando_Trazador
        End Function


        ''' <summary>
        ''' Función que salva los datos del trazador general para TODOS los modelos
        ''' Lo que cambien, será la captura del puertoCOM y la discriminación de los datos leidos y comandos acordados
        ''' Se pasan por argumentos, la colección ya rellena, los datos en el formado especificado del trazador general.
        ''' </summary>
        ''' <param name="BBDD">Parámetro especificado por referencia, la BBDD, donde salva los datos del trazador.</param>
        ''' <param name="LecturasTrazador">Colección, que contiene los puntos del trazador.</param>
        ''' <returns>Valor lógico que indica el éxito o fallo de la salva.</returns>
        ''' <remarks>Cualquier error se escribe en el "WindowsEventLog".</remarks>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR
            ' Validation comes first. ElaboracionDatos_OK receives the whole list and the first
            ' record's point count, and if it fails nothing is saved and False is returned without
            ' logging.
            Dim bFichero_Datos_OK As Boolean = False
            Dim bResultado_Salva As Boolean

            ' LecturasTrazador(0) needs at least one record. An empty list makes the indexer
            ' throw, and that exception is logged and rethrown like any other error.
            Try
                'Debe de asegurarse, que la colección de datos, tienen datos.
                bFichero_Datos_OK = UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)
                '-----------------------------------------------------------------------------------------------------------------
                If Not bFichero_Datos_OK Then
                    Return False
                End If

                '-------------------------------------------------------------------
                'Grabación de los datos del trazador.
                '-------------------------------------------------------------------
                bResultado_Salva = UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, MODELO, LecturasTrazador)

            Catch ex As Exception
                bResultado_Salva = False
                ' Errors are written to the event log under this method's name and then rethrown,
                ' so the caller gets the exception rather than a False result.
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "TrazadorPHI.saveDatos_TRAZADOR")
                Throw ex
            End Try
            ' Without an exception, the result is whatever GrabacionDatos_TRAZADOR reported for
            ' the save.
            Return bResultado_Salva
        End Function

    End Class


End Namespace
