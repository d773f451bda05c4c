' Turns framed text messages from a tracer device into reading records, builds the reply text the
' device expects, and later hands the collected readings to shared helpers for storage.
' getDatos_TRAZADOR cuts the frame down to its KEY=value fields. It routes point data into one of
' two reading objects according to the lens code, pushes finished readings into the caller's list,
' and checks a CRC computed over the raw bytes against the one carried in the message. Format
' strings, lens code and point count are Static locals, so they carry over between calls on the
' same instance, and a later message can rely on an earlier format definition. saveDatos_TRAZADOR
' is meant to run after readings have accumulated in that same list.
Imports EvsaZa.ClassLibraryIndonet
Imports System.IO.Ports
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Excepciones
Imports EvsaZa.AgenteTrazador.Interfaces

Namespace Clases

#Region "Trazador"

    ''' <summary>
    ''' Clase controladora del trazador [NIDEK_OMA]
    ''' </summary>
    Public Class clsNIDEKOma
        Implements ITrazador

        'Identificador del modelo estático de trazador
        Public Const MODELO As String = "NIDEK_OMA"

        ''' <summary>
        ''' Supplies the checksum label, the end-of-data tag, the set of accepted field names
        ''' (DATOS), the encoding code passed to FormatoASCII and the version echoed in replies. Its
        ''' description is the message of every protocol exception thrown while parsing.
        ''' </summary>
        Public ReadOnly PROTOCOLO As New Utilidades.Protocolos.OMA_Standard
        ''' <summary>
        ''' Protocolo de comunicación
        ''' </summary>
        Public ReadOnly COMUNICACION As New Utilidades.ParametrosComunicacion.RS232

        ''' <summary>
        ''' Field terminator inside incoming messages; it is turned into "*" before splitting.
        ''' Replies use "&lt;CR&gt;&lt;LF&gt;" instead.
        ''' </summary>
        Public Const FINAL_CAMPO As String = "<CR>"

        ''' <summary>
        ''' DEF number announced to the device in the init reply. A later REQ or ANS whose command
        ''' equals its text ("1") is then treated as a format definition for TRCFMT or ZFMT.
        ''' </summary>
        Dim id_DEF As Integer = 1

        ''' <summary>
        ''' Indica si los datos de circunferencia se toman de la etiqueta CIRC3D
        ''' </summary>
        Private _PrefiereCRC3D As Boolean
        ''' <summary>
        ''' When true, CIRC3D values overwrite whatever CIRC set for both eyes; when false, CIRC3D
        ''' fields are read but ignored.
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
        ''' Formatear mensajes recibidos de datos del trazador
        ''' </summary>
        ''' <param name="DatosProtocolo">Datos recibidos desde la lectora</param>
        ''' <param name="BytesLeidos">Array de bytes recibidos para el calculo del CRC16</param>
        ''' <param name="LecturasTrazador">Objeto pasado por referencia para el envio de las lecturas a grabar</param>
        ''' <remarks>Devuelve el objeto de la clase clsLecturasTrazador con los datos del trazador a grabar</remarks>
        Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As ArrayList, ByRef LecturasTrazador As ArrayList, Optional ByVal bTotalBytes As Byte() = Nothing) As String Implements ITrazador.getDatos_TRAZADOR

            ' Count at entry, so that on a CRC mismatch or an exception only the readings appended
            ' during this call are removed, leaving readings from earlier calls in place.
            Dim len_LecturasTrazador As Integer = LecturasTrazador.Count
            Dim bEsInit As Boolean = False
            Dim CmdLast As String = ""
            Dim sTrama As String
            Dim Job As String = ""
            ' Static: the format strings survive between calls, and the IsNullOrEmpty guards below
            ' mean an INI exchange sets each one only the first time; they are echoed back in
            ' every init reply.
            Static TRCFMT As String = ""
            Static ZFMT As String = ""
            Dim crc16 As UShort = 0
            ' Also Static, so point fields in a message without its own TRCFMT or ZFMT still go to
            ' the reading chosen by the last known lens code, with the last known point count.
            Static Lente As String = ""
            Static NumPuntos As Integer = 0
            Dim Puente As String = ""

            ' UltimaLectura collects data while the lens code is "R", PenultimaLectura for any
            ' other code. Both are new on every call, so a reading in progress never spans two
            ' messages.
            Dim UltimaLectura As New clsLecturasTrazador()
            Dim PenultimaLectura As New clsLecturasTrazador()

            ' Receives the bytes the CRC is computed over; stays Nothing if no byte is kept.
            Dim tmpBytes As Byte() = Nothing

            ' Line terminator used when building the reply.
            Dim FINAL_DATOS_INI As String = "<CR><LF>"

            Dim bEsTRC3D As Boolean = False
            Dim bConSTART As Boolean
            Dim sNumeroSerie As String = ""
            Try

                ' Precondition: a message without the checksum label is rejected before any
                ' parsing; the Catch turns the exception into "<NAK>".
                If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then
                    Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                End If

                If DatosProtocolo.StartsWith("<ACK>") Then
                    sTrama = Mid(DatosProtocolo, "<ACK>".Length + 1)
                    If sTrama.StartsWith("<START>") Then
                        sTrama = Mid(sTrama, "<START>".Length + 1)
                    End If
                Else
                    If DatosProtocolo.StartsWith("<START>") Then
                        sTrama = Mid(DatosProtocolo, "<START>".Length + 1)
                    Else
                        sTrama = Mid(DatosProtocolo, 1)
                    End If
                End If
                If DatosProtocolo.Contains(PROTOCOLO.CHECKSUM_ETIQUETA) Then
                    sTrama = Mid(sTrama, 1, sTrama.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
                Else
                    sTrama = Mid(sTrama, 1, sTrama.IndexOf("<STOP>"))
                End If

                sTrama = UtilidadesTrazador.FormatoASCII(sTrama, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)

                ' Copies the raw bytes, dropping codes 6 and 28 and stopping right after the first
                ' byte with code 30, which is kept. The array is grown by one slot after each kept
                ' byte. Example: 6, 65, 66, 30, 67 gives 65, 66, 30.
                For Each b As Byte In BytesLeidos
                    If (Chr(b) <> Chr(6)) And (Chr(b) <> Chr(28)) Then
                        If tmpBytes Is Nothing Then ReDim tmpBytes(0)
                        tmpBytes(tmpBytes.Length - 1) = b
                        If Chr(b) = Chr(30) Then Exit For
                        ReDim Preserve tmpBytes(tmpBytes.Length)
                    End If
                Next

                ' Messages that do not begin with REQ or ANS are taken to carry "<START>". Only
                ' the text after it is kept, and the reply then repeats "<START>". Example:
                ' "<ACK><START>REQ=TRC..." sets bConSTART and keeps "REQ=TRC...".
                If Not ((DatosProtocolo.StartsWith("REQ")) Or (DatosProtocolo.StartsWith("ANS"))) Then
                    bConSTART = True
                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                Else
                    bConSTART = False
                End If
                Dim OjoCircPatron As New UtilidadesTrazador.OjoPatron
                Dim OjoCircCompSon As New UtilidadesTrazador.OjoPatron

                ' Keeps only the text before "<STOP>". If it is missing, IndexOf gives -1 and Mid
                ' rejects the negative length, so the message ends as "<NAK>".
                DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))

                'trazador NIDEK-OMA
                DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")
                ' Both markers become "*", so each "<CR><LF>" pair yields an empty block between
                ' them, which the loop skips.
                DatosProtocolo = DatosProtocolo.Replace("<LF>", "*")

                bEsTRC3D = False

                Dim sBloques As Array = DatosProtocolo.Split("*")

                For Each sDato As String In sBloques
                    If sDato = "" Then Continue For
                    ' Aux(0) is the key and Aux(1) the value. Unknown keys fall through the Select
                    ' untouched. A known key with no "=" fails on Aux(1) and the whole message is
                    ' answered "<NAK>".
                    Dim Aux As Array = sDato.Split("=")

                    Select Case Aux(0).ToString.Trim.ToUpper
                        ' A device-initiated command. bEsTRC3D lets a TRCFMT that follows REQ=TRC
                        ' set the format only once instead of redefining the reading.
                        Case "REQ" 'INSTRUCCIONES Y PETICIONES DEL DISPOSITIVO
                            CmdLast = Aux(1).ToString.Trim
                            bEsTRC3D = True

                        Case "ANS"
                            CmdLast = Aux(1).ToString.Trim
                            ' ANS=INI makes the reply carry the DEF, TRCFMT and ZFMT lines.
                            bEsInit = (CmdLast = "INI")
                            bEsTRC3D = False

                        Case "JOB" 'NUMERO DE JOB RELACIONADO CON EL TRAZADO ACTIVO
                            ' Drops the first and last characters, the surrounding quotes:
                            ' "\"J123\"" becomes "J123". An empty value makes the second Mid get
                            ' length -1, which throws and leads to "<NAK>".
                            Job = Mid(Aux(1).ToString.Trim, 2)
                            Job = Mid(Job, 1, Job.Length - 1)

                        Case "SN" 'NUMERO DE SERIE DEL DISPOSITIVO
                            Dim sData As String = Aux(1).ToString
                            ' Quotes are removed, and the serial is published through the shared
                            ' UtilidadesTrazador.SerialNumTZ for other code to read.
                            sNumeroSerie = Replace(sData, Chr(34), "")
                            UtilidadesTrazador.SerialNumTZ = sNumeroSerie

                        Case "TRCFMT" 'DEFINICION DEL FORMATO DE LOS DATOS DE TRAZADO
                            ' Accepts the field only if the protocol lists it; otherwise the whole
                            ' message is rejected.
                            If Not PROTOCOLO.DATOS.Contains(Aux(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            ' Under REQ=TRC the format is stored once, without its last character.
                            If bEsTRC3D And (CmdLast = "TRC") Then
                                If String.IsNullOrEmpty(TRCFMT) Then
                                    TRCFMT = Mid(Aux(1).ToString.Trim, 1, Aux(1).ToString.Trim.Length - 1)
                                End If
                            Else
                                ' During INI the format is stored as-is, and only if none is known
                                ' yet.
                                If CmdLast = "INI" Then
                                    If String.IsNullOrEmpty(TRCFMT) Then
                                        TRCFMT = Aux(1).ToString.Trim
                                    End If
                                Else

                                    ' A definition (command "1" or "TRC") always replaces the
                                    ' format and restarts a reading. Field 1 after splitting on
                                    ' ";" is the point count; the lens code is field 3 when there
                                    ' are five fields, else field 2. Example: "A;400;B;R;C" gives
                                    ' NumPuntos 400 and Lente "R", and "A;400;R" gives the same. A
                                    ' non-numeric count makes CInt throw, leading to "<NAK>".
                                    If CmdLast = id_DEF.ToString Or CmdLast = "TRC" Then
                                        bEsInit = True
                                        TRCFMT = Mid(Aux(1).ToString.Trim, 1, Aux(1).ToString.Trim.Length - 1)

                                        Dim aDatosTRCFMT As Array = Aux(1).ToString.Trim.Split(";")
                                        NumPuntos = CInt(aDatosTRCFMT(1))
                                        If aDatosTRCFMT.Length = 5 Then
                                            Lente = aDatosTRCFMT(3).ToString.Trim.ToUpper
                                        Else
                                            Lente = aDatosTRCFMT(2).ToString.Trim.ToUpper
                                        End If

                                        ' If neither reading has points yet, only the target
                                        ' reading is set up. Otherwise the reading for the other
                                        ' lens is closed first when it holds points.
                                        If String.IsNullOrEmpty(UltimaLectura.PUNTOS_ORIGINALES) And String.IsNullOrEmpty(PenultimaLectura.PUNTOS_ORIGINALES) Then
                                            If Lente = "R" Then
                                                UltimaLectura.NUMERO_PUNTOS = NumPuntos
                                                UltimaLectura.LONGITUD = NumPuntos
                                                UltimaLectura.TIPO_PUNTOS = "R"
                                                UltimaLectura.LENTE = Lente
                                                UltimaLectura.PUNTOS_ORIGINALES = ""
                                            Else
                                                PenultimaLectura.NUMERO_PUNTOS = NumPuntos
                                                PenultimaLectura.LONGITUD = NumPuntos
                                                PenultimaLectura.TIPO_PUNTOS = "R"
                                                PenultimaLectura.LENTE = Lente
                                                PenultimaLectura.PUNTOS_ORIGINALES = ""
                                            End If
                                        Else
                                            If Lente = "R" Then
                                                If Not String.IsNullOrEmpty(PenultimaLectura.PUNTOS_ORIGINALES) Then
                                                    ' Drops the trailing ";" left by the point appends:
                                                    ' "10;20;30;" becomes "10;20;30".
                                                    PenultimaLectura.PUNTOS_ORIGINALES = Mid(PenultimaLectura.PUNTOS_ORIGINALES, 1, PenultimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                                    LecturasTrazador.Add(PenultimaLectura)
                                                    UtilidadesTrazador.DuplicacionRegistro(UltimaLectura)
                                                End If

                                                ' The target reading restarts empty, with type "R"
                                                ' and the new count; the same count fills both
                                                ' NUMERO_PUNTOS and LONGITUD.
                                                UltimaLectura.NUMERO_PUNTOS = NumPuntos
                                                UltimaLectura.LONGITUD = NumPuntos
                                                UltimaLectura.TIPO_PUNTOS = "R"
                                                UltimaLectura.LENTE = Lente
                                                UltimaLectura.PUNTOS_ORIGINALES = ""
                                            Else
                                                If Not String.IsNullOrEmpty(UltimaLectura.PUNTOS_ORIGINALES) Then
                                                    UltimaLectura.PUNTOS_ORIGINALES = Mid(UltimaLectura.PUNTOS_ORIGINALES, 1, UltimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                                    LecturasTrazador.Add(UltimaLectura)
                                                    UtilidadesTrazador.DuplicacionRegistro(PenultimaLectura)
                                                End If

                                                PenultimaLectura.NUMERO_PUNTOS = NumPuntos
                                                PenultimaLectura.LONGITUD = NumPuntos
                                                PenultimaLectura.TIPO_PUNTOS = "R"
                                                PenultimaLectura.LENTE = Lente
                                                PenultimaLectura.PUNTOS_ORIGINALES = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        ' Each R value is appended with a trailing ";" to the reading for the
                        ' current lens. Values arriving during INI are ignored.
                        Case "R" 'COORDENADAS DE PUNTO DEL TRAZADO
                            If Not PROTOCOLO.DATOS.Contains(Aux(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If Not CmdLast = "INI" Then
                                If Lente = "R" Then
                                    UltimaLectura.PUNTOS_ORIGINALES &= Aux(1).ToString.Trim & ";"
                                Else
                                    PenultimaLectura.PUNTOS_ORIGINALES &= Aux(1).ToString.Trim & ";"
                                End If
                            End If

                        ' An A value closes the current reading (trailing ";" removed, added to
                        ' the list, DuplicacionRegistro called). It then starts a type "G" run
                        ' whose first point is this value. Precondition: points must already have
                        ' been collected, or Mid gets length -1, throws, and the message is
                        ' answered "<NAK>".
                        Case "A" 'COORDENADAS DE PUNTO DE UN TRAZADO ARC
                            If Not PROTOCOLO.DATOS.Contains(Aux(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If Not CmdLast = "INI" Then
                                If Lente = "R" Then
                                    UltimaLectura.PUNTOS_ORIGINALES = Mid(UltimaLectura.PUNTOS_ORIGINALES, 1, UltimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(UltimaLectura)
                                    UtilidadesTrazador.DuplicacionRegistro(UltimaLectura)
                                    UltimaLectura.TIPO_PUNTOS = "G"
                                    UltimaLectura.PUNTOS_ORIGINALES = ""
                                    UltimaLectura.PUNTOS_ORIGINALES &= Aux(1).ToString.Trim & ";"
                                Else
                                    PenultimaLectura.PUNTOS_ORIGINALES = Mid(PenultimaLectura.PUNTOS_ORIGINALES, 1, PenultimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(PenultimaLectura)
                                    UtilidadesTrazador.DuplicacionRegistro(PenultimaLectura)
                                    PenultimaLectura.TIPO_PUNTOS = "G"
                                    PenultimaLectura.PUNTOS_ORIGINALES = ""
                                    PenultimaLectura.PUNTOS_ORIGINALES &= Aux(1).ToString.Trim & ";"
                                End If
                            End If

                        ' Same scheme as TRCFMT, but a definition is accepted only when the
                        ' command equals the DEF number, and readings are typed "A".
                        Case "ZFMT"
                            If Not PROTOCOLO.DATOS.Contains(Aux(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If CmdLast = "INI" Then

                                If String.IsNullOrEmpty(ZFMT) Then
                                    ZFMT = Aux(1).ToString.Trim
                                End If

                            Else
                                If CmdLast = id_DEF.ToString Then
                                    bEsInit = True
                                    ZFMT = Mid(Aux(1).ToString.Trim, 1, Aux(1).ToString.Trim.Length - 1)

                                    Dim aDatosZFMT As Array = Aux(1).ToString.Trim.Split(";")
                                    NumPuntos = CInt(aDatosZFMT(1))
                                    If aDatosZFMT.Length = 5 Then
                                        Lente = aDatosZFMT(3).ToString.Trim.ToUpper
                                    Else
                                        Lente = aDatosZFMT(2).ToString.Trim.ToUpper
                                    End If

                                    If String.IsNullOrEmpty(UltimaLectura.PUNTOS_ORIGINALES) And String.IsNullOrEmpty(PenultimaLectura.PUNTOS_ORIGINALES) Then
                                        If Lente = "R" Then
                                            UltimaLectura.NUMERO_PUNTOS = NumPuntos
                                            UltimaLectura.LONGITUD = NumPuntos
                                            UltimaLectura.TIPO_PUNTOS = "A"
                                            UltimaLectura.LENTE = Lente
                                            UltimaLectura.PUNTOS_ORIGINALES = ""
                                        Else
                                            PenultimaLectura.NUMERO_PUNTOS = NumPuntos
                                            PenultimaLectura.LONGITUD = NumPuntos
                                            PenultimaLectura.TIPO_PUNTOS = "A"
                                            PenultimaLectura.LENTE = Lente
                                            PenultimaLectura.PUNTOS_ORIGINALES = ""
                                        End If
                                    Else
                                        If Lente = "R" Then
                                            If Not String.IsNullOrEmpty(PenultimaLectura.PUNTOS_ORIGINALES) Then
                                                PenultimaLectura.PUNTOS_ORIGINALES = Mid(PenultimaLectura.PUNTOS_ORIGINALES, 1, PenultimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                                LecturasTrazador.Add(PenultimaLectura)
                                                UtilidadesTrazador.DuplicacionRegistro(UltimaLectura)
                                            End If

                                            UltimaLectura.NUMERO_PUNTOS = NumPuntos
                                            UltimaLectura.LONGITUD = NumPuntos
                                            UltimaLectura.TIPO_PUNTOS = "A"
                                            UltimaLectura.LENTE = Lente
                                            UltimaLectura.PUNTOS_ORIGINALES = ""
                                        Else
                                            If Not String.IsNullOrEmpty(UltimaLectura.PUNTOS_ORIGINALES) Then
                                                UltimaLectura.PUNTOS_ORIGINALES = Mid(UltimaLectura.PUNTOS_ORIGINALES, 1, UltimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                                LecturasTrazador.Add(UltimaLectura)
                                                UtilidadesTrazador.DuplicacionRegistro(PenultimaLectura)
                                            End If

                                            PenultimaLectura.NUMERO_PUNTOS = NumPuntos
                                            PenultimaLectura.LONGITUD = NumPuntos
                                            PenultimaLectura.TIPO_PUNTOS = "A"
                                            PenultimaLectura.LENTE = Lente
                                            PenultimaLectura.PUNTOS_ORIGINALES = ""
                                        End If
                                    End If
                                End If
                            End If

                        ' Z values are appended to the current lens reading exactly like R values.
                        Case "Z"
                            If Not PROTOCOLO.DATOS.Contains(Aux(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If Not CmdLast = "INI" Then
                                If Lente = "R" Then
                                    UltimaLectura.PUNTOS_ORIGINALES &= Aux(1).ToString.Trim & ";"
                                Else
                                    PenultimaLectura.PUNTOS_ORIGINALES &= Aux(1).ToString.Trim & ";"
                                End If
                            End If

                        ' Closes the current reading like an A value does and starts a run typed
                        ' "ZA". It has the same precondition that points must already be present.
                        Case "ZA"
                            If Not PROTOCOLO.DATOS.Contains(Aux(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If Not CmdLast = "INI" Then
                                If Lente = "R" Then
                                    UltimaLectura.PUNTOS_ORIGINALES = Mid(UltimaLectura.PUNTOS_ORIGINALES, 1, UltimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(UltimaLectura)
                                    UtilidadesTrazador.DuplicacionRegistro(UltimaLectura)
                                    UltimaLectura.TIPO_PUNTOS = "ZA"
                                    UltimaLectura.PUNTOS_ORIGINALES = ""
                                    UltimaLectura.PUNTOS_ORIGINALES &= Aux(1).ToString.Trim & ";"
                                Else

                                    PenultimaLectura.PUNTOS_ORIGINALES = Mid(PenultimaLectura.PUNTOS_ORIGINALES, 1, PenultimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(PenultimaLectura)
                                    UtilidadesTrazador.DuplicacionRegistro(PenultimaLectura)
                                    PenultimaLectura.TIPO_PUNTOS = "ZA"
                                    PenultimaLectura.PUNTOS_ORIGINALES = ""
                                    PenultimaLectura.PUNTOS_ORIGINALES &= Aux(1).ToString.Trim & ";"
                                End If
                            End If

                        ' These fields carry two values, "first;second". The first goes to
                        ' OjoCircPatron (lens "R" readings) and the second to OjoCircCompSon (all
                        ' other lens codes).
                        Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                            If Not PROTOCOLO.DATOS.Contains(Aux(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If

                            If Not CmdLast = "INI" Then

                                ' Normalises the pair so each side has a value: "52.1" becomes
                                ' "52.1;52.1", and ";49.8" becomes "49.8;49.8".
                                Dim Circunferencias As Array = Aux(1).ToString.Trim.Split(";")

                                If Circunferencias.Length = 1 Then
                                    Array.Resize(Of String)(Circunferencias, 2)
                                    Circunferencias(1) = ""
                                End If

                                If String.IsNullOrEmpty(Circunferencias(0)) Then
                                    Circunferencias(0) = "" & Circunferencias(1)
                                End If

                                If String.IsNullOrEmpty(Circunferencias(1)) Then
                                    Circunferencias(1) = "" & Circunferencias(0)
                                End If


                                Select Case Aux(0).ToString.Trim.ToUpper
                                    Case "CIRC"
                                        ' CIRC fills a value only while it is still empty, so the
                                        ' first CIRC in the message wins unless CIRC3D overrides
                                        ' it when PrefiereCRC3D is set.
                                        If String.IsNullOrEmpty(OjoCircPatron.CIRCUNFERENCIA) Then
                                            OjoCircPatron.CIRCUNFERENCIA = Circunferencias(0).ToString.Trim
                                        End If
                                        If Circunferencias.Length > 1 Then
                                            If String.IsNullOrEmpty(OjoCircCompSon.CIRCUNFERENCIA) Then
                                                OjoCircCompSon.CIRCUNFERENCIA = Circunferencias(1).ToString.Trim
                                            End If
                                        End If
                                    Case "CIRC3D"
                                        If PrefiereCRC3D Then
                                            OjoCircPatron.CIRCUNFERENCIA = Circunferencias(0).ToString.Trim
                                            If Circunferencias.Length > 1 Then
                                                OjoCircCompSon.CIRCUNFERENCIA = Circunferencias(1).ToString.Trim
                                            End If
                                        End If
                                    Case "HBOX"
                                        OjoCircPatron.ALTURA_BOX = Circunferencias(0).ToString.Trim
                                        If Circunferencias.Length > 1 Then
                                            OjoCircCompSon.ALTURA_BOX = Circunferencias(1).ToString.Trim
                                        End If
                                    Case "VBOX"
                                        OjoCircPatron.ANCHURA_BOX = Circunferencias(0).ToString.Trim
                                        If Circunferencias.Length > 1 Then
                                            OjoCircCompSon.ANCHURA_BOX = Circunferencias(1).ToString.Trim
                                        End If
                                    Case "FCRV"
                                        OjoCircPatron.BASEGAFA = Circunferencias(0).ToString.Trim
                                        If Circunferencias.Length > 1 Then
                                            OjoCircCompSon.BASEGAFA = Circunferencias(1).ToString.Trim
                                        End If
                                End Select
                            End If
                        Case "DBL" 'PUENTE
                            If Not PROTOCOLO.DATOS.Contains(Aux(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            ' Bridge value; anything Val reads as zero ("0", "0.0", "abc", empty)
                            ' is stored as "?".
                            Puente = Aux(1).ToString.Trim
                            If Val(Puente) = 0 Then
                                Puente = "?"
                            End If

                        ' The checksum may appear alone or prefixed by the end-of-data tag. A
                        ' value CUShort cannot convert throws and leads to "<NAK>". If the field
                        ' never appears, crc16 stays 0 for the comparison below.
                        Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                            'Empaquetando datos para grabacion
                            crc16 = CUShort(Aux(1))

                            ' The open reading is added only when it holds points. UltimaLectura
                            ' is chosen for lens "R", otherwise PenultimaLectura.
                            If (Lente = "R" AndAlso Not String.IsNullOrEmpty(UltimaLectura.PUNTOS_ORIGINALES)) OrElse (Lente <> "R" AndAlso Not String.IsNullOrEmpty(PenultimaLectura.PUNTOS_ORIGINALES)) Then
                                If Lente = "R" Then
                                    UltimaLectura.PUNTOS_ORIGINALES = Mid(UltimaLectura.PUNTOS_ORIGINALES, 1, UltimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(UltimaLectura)
                                Else
                                    PenultimaLectura.PUNTOS_ORIGINALES = Mid(PenultimaLectura.PUNTOS_ORIGINALES, 1, PenultimaLectura.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(PenultimaLectura)
                                End If
                            End If
                            ' Stamps job, bridge and eye measurements on every reading in the
                            ' list, including readings kept from earlier calls, not just the ones
                            ' added by this message.
                            For Each Lectura As clsLecturasTrazador In LecturasTrazador
                                With Lectura
                                    .JOB = Job
                                    .PUENTE = Puente
                                    ' "R" readings take the first value of each pair and all other
                                    ' lens codes take the second.
                                    If .LENTE = "R" Then
                                        .CIRCUNFERENCIA = OjoCircPatron.CIRCUNFERENCIA
                                        .ALTURA_BOX = OjoCircPatron.ALTURA_BOX
                                        .ANCHURA_BOX = OjoCircPatron.ANCHURA_BOX
                                        .BASEGAFA = OjoCircPatron.BASEGAFA
                                    Else
                                        .CIRCUNFERENCIA = OjoCircCompSon.CIRCUNFERENCIA
                                        .ALTURA_BOX = OjoCircCompSon.ALTURA_BOX
                                        .ANCHURA_BOX = OjoCircCompSon.ANCHURA_BOX
                                        .BASEGAFA = OjoCircCompSon.BASEGAFA
                                    End If
                                End With
                            Next
                    End Select
                Next

                Dim sTextoAnsRDT As String = ""
                ' CRC over the kept raw bytes, compared with the value the device sent.
                Dim crc_calculado As UShort = UtilidadesTrazador.CRC16_BigEndian(tmpBytes)

                If Not crc16 = crc_calculado Then
                    sTextoAnsRDT = "<NAK>"
                    ' Walks down from the last index to the entry count, so RemoveAt never shifts
                    ' an index still to be visited. Example: 2 readings at entry and 5 now removes
                    ' indices 4, 3 and 2.
                    For i As Integer = (LecturasTrazador.Count - 1) To len_LecturasTrazador Step -1
                        LecturasTrazador.RemoveAt(i)
                    Next
                Else

                    ' The reply always starts by echoing the last command received.
                    sTextoAnsRDT = "ANS=" & CmdLast & FINAL_DATOS_INI

                    ' Outside init, a known job is acknowledged with its quoted number. Without a
                    ' job, the reply gives a status text, the protocol version and the timeout
                    ' line.
                    If Not bEsInit Then
                        If Not Job = "" Then
                            sTextoAnsRDT &= "JOB=" & Chr(34) & Job & Chr(34) & FINAL_DATOS_INI & "STATUS=0" & FINAL_DATOS_INI
                        Else
                            sTextoAnsRDT &= "STATUS=0;" & Chr(34) & "PRESET AND AUTO INITIALIZATION SUPPORT IS CURRENTLY TURNED ON." & Chr(34) _
                                & FINAL_DATOS_INI & _
                                "OMAV=" & PROTOCOLO.VERSION & FINAL_DATOS_INI & _
                                "TIMEOUT=6;12;5" & FINAL_DATOS_INI
                        End If
                    Else
                        ' Init reply: announces the DEF number and echoes the stored formats; ZFMT
                        ' is sent only once one is known, and TRCFMT is sent even if empty.
                        sTextoAnsRDT &= "STATUS=0" & FINAL_DATOS_INI & "DEF=;" & id_DEF.ToString & FINAL_DATOS_INI & "TRCFMT=" & TRCFMT & FINAL_DATOS_INI
                        If Not String.IsNullOrEmpty(ZFMT) Then
                            sTextoAnsRDT &= "ZFMT=" & ZFMT & FINAL_DATOS_INI
                        End If
                        bEsInit = False
                    End If
                    sTextoAnsRDT &= PROTOCOLO.FINAL_DATOS_TAG
                    ' Frames the reply as "<ACK>", optional "<START>", body, "CRC=" and "<STOP>".
                    ' The CRC argument is the body alone (ending in the end-of-data tag) in ASCII
                    ' form, since it is evaluated before the prefix is joined in.
                    sTextoAnsRDT = "<ACK>" & (IIf(bConSTART, "<START>", "")) & sTextoAnsRDT & "CRC=" & UtilidadesTrazador.CRC16_BigEndian(UtilidadesTrazador.FormatoASCII(sTextoAnsRDT, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray) & FINAL_DATOS_INI & "<STOP>"
                End If

                Return sTextoAnsRDT

            Catch ex As Exception
                ' Any exception, including a protocol error, becomes "<NAK>". Readings already
                ' added in this call are removed from the list.
                For i As Integer = (LecturasTrazador.Count - 1) To len_LecturasTrazador Step -1
                    LecturasTrazador.RemoveAt(i)
                Next
                Return "<NAK>"
            Finally
                ' Only the local references are cleared; readings already added stay reachable
                ' through the caller's list.
                UltimaLectura = Nothing
                PenultimaLectura = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Grabar información de trazado en Base de datos
        ''' </summary>
        ''' <param name="BBDD">Referencia a la base de datos donde se van a guardar los datos</param>
        ''' <param name="LecturasTrazador">Datos de medidas a guardar</param>
        ''' <returns>[TRUE]: Proceso de grabación ejecutado, [FALSE]: Error en el proceso de grabación</returns>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR
            ' Returns False without storing when the shape check fails. Any exception, including
            ' the one an empty list raises at index 0, is written to the event log under this
            ' method's name and thrown again to the caller.
            Dim bGrabadoDatos As Boolean
            Dim bFormato_OK As Boolean = False
            Try
                ' The first reading's point count is used as the expected count for checking the
                ' whole list.
                bFormato_OK = UtilidadesTrazador.ElaboracionForma_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)
                If Not bFormato_OK Then
                    Return False
                End If
                ' MODELO tags the stored data with this tracer model.
                bGrabadoDatos = UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, MODELO, LecturasTrazador)
            Catch ex As Exception
                bGrabadoDatos = False
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "TrazadorNIDEK_OMA.saveDatos_TRAZADOR")
                Throw ex
            End Try
            Return bGrabadoDatos

        End Function


    End Class

#End Region

End Namespace
