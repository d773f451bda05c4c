' Parses one message received from a tracer over a serial link, collects its per-eye point
' readings into the caller's list, checks the message checksum and builds the reply string to send
' back. A second method checks the collected readings and stores them. Inside getDatos_TRAZADOR,
' the framing tags are stripped, the raw bytes for the checksum are gathered, and the body is
' split into LABEL=value records that a Select Case dispatches on. When the checksum record is
' reached, pending readings are flushed and the job and frame values are written onto every
' reading in the list. id_DEF, iStatus, bForzarReinicio, bPrimerForzarInicializacion and
' MODELO_TRAZADOR live on the instance, so each reply depends on earlier messages handled by the
' same object.
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Utilidades.UtilidadesTrazador
Imports EvsaZa.AgenteTrazador.Utilidades.Protocolos
Imports EvsaZa.AgenteTrazador.Utilidades.ParametrosComunicacion
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.ClassLibraryAlroza.EntidadesAlroza

Namespace Clases

    ''' <summary>
    ''' Clase que define el modelo S-TRACER.
    ''' </summary>
    Public Class clsSTRACER
        Implements ITrazador


#Region "Atributos"
        ''' <summary>
        ''' Untyped field that is read in the shown code only to build the event-log source name in
        ''' saveDatos_TRAZADOR.
        ''' </summary>
        Public MODELO = "S-TRACER"
        Public ReadOnly PROTOCOLO As OMA_Standard
        Public ReadOnly COMUNICACION As RS232

        ''' <summary>
        ''' Incoming records are separated by this literal tag text, not by control characters,
        ''' because the message arrives with textual tokens such as "&lt;ACK&gt;", "&lt;START&gt;"
        ''' and "&lt;STOP&gt;".
        ''' </summary>
        Public FINAL_CAMPO As String = "<CR><LF>"
        ''' <summary>
        ''' Separator placed after each record of the reply, and once more before "&lt;STOP&gt;".
        ''' </summary>
        Public FINAL_CAMPO_RESPUESTA As String = "<CR>"
        ''' <summary>
        ''' Chooses how the checksum is computed: "3" uses the raw byte buffer and "1" uses the
        ''' stripped ASCII text. With any other value the computed CRC stays 0. The same value is
        ''' announced in the TRCFMT and ZFMT records of the initialization reply.
        ''' </summary>
        Public TIPO_CODIFICACION_PUNTOS As String = "1"
        ''' <summary>
        ''' The reply carries its own CRC record only when this is "S".
        ''' </summary>
        Public ENVIAR_CRC As String = "N"
        ''' <summary>
        ''' Sent as DEF=;n in each initialization reply and then incremented, so successive INI
        ''' handshakes get 1, 2, 3 and so on.
        ''' </summary>
        Dim id_DEF As Integer = 1
        Public VERSION_OMA As String = "3.03"
        ''' <summary>
        ''' Point counts announced to the tracer in the TRCFMT and ZFMT records of the
        ''' initialization reply.
        ''' </summary>
        Public NUM_PUNTOS_RADIOS As String = "512"
        Public NUM_PUNTOS_ALTURAS As String = "512"

        ''' <summary>
        ''' Overwritten by any MODEL record. The value "OMA GENERICO" switches on the forced-preset
        ''' reply, and the value is also passed on when the readings are saved.
        ''' </summary>
        Public MODELO_TRAZADOR As String = "S-TRACER"
        Public ESCRIBIR_WRITE As String = "N"
        Public DTR_STATE As String = "ON"
        Public RTS_STATE As String = "ON"

        ''' <summary>
        ''' STATUS value sent when a reply has no job. It is 5 only on the first forced preset of
        ''' the generic model, and it is reset to 0 as soon as it has been sent.
        ''' </summary>
        Dim iStatus As Integer = 0

        ''' <summary>
        ''' Becomes True once the "PRESET only" reply has gone out. After that, non-INI messages
        ''' from the generic model get status 0 and the normal reply. It is public, so a caller can
        ''' reset it.
        ''' </summary>
        Public bPrimerForzarInicializacion As Boolean = False

#End Region


        ''' <summary>
        ''' Sets the serial line to 9600 baud, no parity, 8 data bits and 1 stop bit. The protocol
        ''' version set here is the one echoed back in the OMAV record.
        ''' </summary>
        Public Sub New()

            PROTOCOLO = New OMA_Standard
            COMUNICACION = New RS232(9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)


            ' Ajuste de la version del Protocolo al Trazador actual.
            PROTOCOLO.VERSION = "3.03"

        End Sub

        ''' <summary>
        ''' Set while a non-INI message from the generic model is handled. When no preset has been
        ''' forced yet, it makes the same call replace its reply with the "PRESET only" one.
        ''' </summary>
        Private bForzarReinicio As Boolean = False
        ''' <summary>
        ''' Stored both here and in the shared UtilidadesTrazador.SerialNumTZ whenever an SN record
        ''' arrives.
        ''' </summary>
        Dim SerialNumber As String = ""

        ''' <summary>
        ''' When True, a CIRC3D record overwrites the circumference values even if a CIRC record
        ''' already set them. When False, CIRC3D records are ignored.
        ''' </summary>
        Public Property PrefiereCRC3D As Boolean Implements ITrazador.PrefiereCRC3D

        ''' <summary>
        ''' Returns the reply to send. It is "&lt;NAK&gt;" on a checksum mismatch or on any
        ''' exception. Otherwise it is "&lt;ACK&gt;", then "&lt;START&gt;" if the message was
        ''' framed, then the records, then "&lt;CR&gt;&lt;STOP&gt;". Readings found in the message
        ''' are appended to LecturasTrazador. BytesLeidos must hold the raw received bytes, because
        ''' the binary checksum is computed from them.
        ''' </summary>
        Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As ArrayList, ByRef LecturasTrazador As ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements ITrazador.getDatos_TRAZADOR
            Dim Ojo As String = ""
            Dim Resultado As String

#Region "Atributos"

            ' Count of readings at entry, used as the rollback boundary. Example: with 2 readings
            ' at entry and 3 added by this call, a failure removes indices 4, 3 and 2, so the
            ' earlier readings are kept.
            Dim iNumPuntos As Integer = LecturasTrazador.Count

            ' Becomes True only for an ANS=INI record, which selects the initialization reply with
            ' DEF, TRCFMT and ZFMT. A REQ=INI record sets Estado but not this flag.
            Dim bCrearCab As Boolean = False
            Dim CRC_Calculado As UShort
            Dim CRC_Recibido As UShort

            Dim Lectura As clsLecturasTrazador
            Dim LecturaCirc As clsLecturasTrazador
            Dim LecturaBox As clsLecturasTrazador

            Dim Estado As String = ""
            Dim Jobs As String = ""
            Dim Lentes As String = ""
            Dim IniZFMT As String = ""
            Dim Puente As String = ""

#End Region


            Lectura = New clsLecturasTrazador
            LecturaCirc = New clsLecturasTrazador
            LecturaBox = New clsLecturasTrazador

            Dim bufferCRC() As Byte = Nothing
            Dim DatosCRC As String

            Dim bNuevoDEF As Boolean
            Dim bEnviarOMAV As Boolean = True

            Try

                ' Controlar si toda la secuencia de datos comienza con el chat de fin de lectura.
                If DatosProtocolo.StartsWith("<ACK>") Then

                    ' Mid counts from 1, so Length + 1 starts right after the tag. Example:
                    ' "<ACK><START>REQ=..." becomes "REQ=..." once both tags are removed.
                    DatosCRC = Mid(DatosProtocolo, "<ACK>".Length + 1)

                    ' Controlar si toda la secuencia de datos finaliza, quitando el indicato de inicio.
                    If DatosCRC.StartsWith("<START>") Then DatosCRC = Mid(DatosCRC, "<START>".Length + 1)

                ElseIf DatosProtocolo.StartsWith("<START>") Then 'Controlar si toda la secuencia de datos finaliza, quitando el indicato de inicio.

                    DatosCRC = Mid(DatosProtocolo, "<START>".Length + 1)

                Else

                    DatosCRC = Mid(DatosProtocolo, 1)

                End If

                If DatosProtocolo.Contains(PROTOCOLO.CHECKSUM_ETIQUETA) Then
                    ' IndexOf is zero-based, so it equals the number of characters before the
                    ' label, and Mid keeps exactly the payload before the checksum record. The
                    ' checksum therefore covers nothing from that record onward.
                    DatosCRC = Mid(DatosCRC, 1, DatosCRC.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
                Else
                    DatosCRC = Mid(DatosCRC, 1, DatosCRC.IndexOf("<STOP>"))
                End If

                ' In ASCII mode the checksum is computed over this converted text, so any change
                ' to the stripping above changes the computed CRC.
                DatosCRC = FormatoASCII(DatosCRC, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)

                ' A message with no checksum label is rejected. The Catch turns this into "<NAK>"
                ' and undoes this call's readings.
                If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)

                'RETENCIÓN DE TOTAL DE BYTES - CRC
                ' Secuencia de Bytes para calcular el CRC - Inicio.
                For Each bCRC As Byte In BytesLeidos

                    ' Keeps every byte except 6 and 28, up to and including the first byte 30. The
                    ' array grows one slot at a time and stops before enlarging on byte 30.
                    ' Example: bytes 6, 65, 66, 30, 67 give the buffer {65, 66, 30}.
                    If Not Chr(bCRC) = Chr(6) And Not Chr(bCRC) = Chr(28) Then 'Quita caracteres reservados ascii 6 y 28

                        If bufferCRC Is Nothing Then ReDim bufferCRC(0)
                        bufferCRC(bufferCRC.Length - 1) = bCRC

                        If Chr(bCRC) = Chr(30) Then Exit For

                        ReDim Preserve bufferCRC(bufferCRC.Length)

                    End If

                Next


                ' A message that starts directly with REQ or ANS is unframed, so its reply gets no
                ' "<START>". Otherwise everything through "<START>" is dropped. For
                ' "<ACK><START>ANS=..." IndexOf gives 5, and 5 + 7 + 1 = 13 is the first character
                ' after those 12 tag characters.
                If Not (DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS")) Then

                    bNuevoDEF = True

                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)

                Else
                    bNuevoDEF = False
                End If

                Dim CircCAL As New UtilidadesTrazador.OjoPatron
                Dim CircMED As New UtilidadesTrazador.OjoPatron

                Try

                    ' When "<STOP>" is absent, IndexOf gives -1 and Mid throws on the negative
                    ' length. The empty Catch then leaves the text unchanged.
                    DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))

                Catch ex As Exception

                End Try

                ' Records are turned into "*"-separated pieces before splitting, so a value that
                ' itself holds "*" would be split in two.
                DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")

                Dim arraLineas As Array = DatosProtocolo.Split("*")
                Dim arraDato As Array

                For Each sDato As String In arraLineas

                    If sDato = "" Then Continue For

                    ' Element 1 is the text between the first and second "=". A record with no "="
                    ' has no element 1, and reading it throws, which ends in "<NAK>".
                    arraDato = sDato.Split("=")

                    Select Case arraDato(0).ToString.Trim.ToUpper

                        ' Estado controls every data record below. While it is "INI", point
                        ' records are ignored and format records are only recorded.
                        Case "REQ"
                            Estado = arraDato(1).ToString.Trim
                        Case "ANS"
                            Estado = arraDato(1).ToString.Trim
                            ' Control de inicializacion del trazador.
                            bCrearCab = (Estado = "INI")

                        Case "JOB"
                            Jobs = arraDato(1).ToString.Trim.Replace("""", "")

                        Case "SN"
                            Dim sSerialNumberLoc As String = arraDato(1).ToString
                            SerialNumber = Replace(sSerialNumberLoc, """", "")
                            UtilidadesTrazador.SerialNumTZ = SerialNumber

                        Case "TRCFMT"
                            ' Any label missing from PROTOCOLO.DATOS raises a protocol exception,
                            ' which leads to "<NAK>". The same check guards each data label below.
                            If Not PROTOCOLO.DATOS.Contains(arraDato(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)

                            ' Tipo de datos de puntos, el cual solo se actualiza utilizando el comando. TRCFMT y si no hay guardado un punto.
                            If Estado = "INI" Then
                                ' Only the first TRCFMT of an initialization message is kept.
                                If String.IsNullOrEmpty(Lentes) Then Lentes = arraDato(1).ToString.Trim
                            Else


                                ' Field 1 is the point count. The eye letter is field 4 when there
                                ' are four or more fields, otherwise field 3. Example: "1;512;E;R"
                                ' gives "R" and "1;512;L" gives "L". With fewer than three fields
                                ' the read throws.
                                Dim arrayOjo As Array = arraDato(1).ToString.Trim.Split(";"c)

                                If arrayOjo.Length >= 4 Then

                                    Ojo = arrayOjo(3).ToString.Trim.ToUpper

                                Else

                                    Ojo = arrayOjo(2).ToString.Trim.ToUpper

                                End If


                                ' "B" is stored on LecturaCirc as "R". Every other eye letter goes
                                ' to LecturaBox.
                                If Ojo = "R" Or Ojo = "B" Then
                                    ' Control de cambio de lente derecha a izquierda.
                                    Ojo = "R"
                                    If Not String.IsNullOrEmpty(LecturaCirc.PUNTOS_ORIGINALES) Then

                                        ' Each point is appended with a trailing ";", so this
                                        ' removes only the separator after the last point. The
                                        ' reading is then added and passed to DuplicacionRegistro
                                        ' before its points are cleared, so both see the completed
                                        ' text.
                                        LecturaCirc.PUNTOS_ORIGINALES = Mid(LecturaCirc.PUNTOS_ORIGINALES, 1, LecturaCirc.PUNTOS_ORIGINALES.Length - 1) ' Primer punto erroneo
                                        LecturasTrazador.Add(LecturaCirc)

                                        DuplicacionRegistro(LecturaCirc)
                                        LecturaCirc.PUNTOS_ORIGINALES = ""
                                    End If
                                    ' NUMERO_PUNTOS and LONGITUD both come from field 1.
                                    ' TIPO_PUNTOS "R" marks radius data.
                                    LecturaCirc.NUMERO_PUNTOS = arrayOjo(1) : LecturaCirc.LONGITUD = arrayOjo(1) : LecturaCirc.LENTE = Ojo : LecturaCirc.TIPO_PUNTOS = "R"
                                Else
                                    ' Control de cambio de lente izquierda a derecha.
                                    If Not String.IsNullOrEmpty(LecturaBox.PUNTOS_ORIGINALES) Then

                                        LecturaBox.PUNTOS_ORIGINALES = Mid(LecturaBox.PUNTOS_ORIGINALES, 1, LecturaBox.PUNTOS_ORIGINALES.Length - 1)
                                        LecturasTrazador.Add(LecturaBox)

                                        DuplicacionRegistro(LecturaBox)
                                        LecturaBox.PUNTOS_ORIGINALES = ""

                                    End If
                                    ' Same as the right-eye branch, except that the pending points
                                    ' are also cleared here.
                                    LecturaBox.NUMERO_PUNTOS = arrayOjo(1) : LecturaBox.LONGITUD = arrayOjo(1) : LecturaBox.LENTE = Ojo : LecturaBox.TIPO_PUNTOS = "R" : LecturaBox.PUNTOS_ORIGINALES = ""

                                End If

                            End If


                        Case "R"
                            If Not PROTOCOLO.DATOS.Contains(arraDato(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            ' Datos de radios en formato ordenado.
                            If Not Estado = "INI" Then

                                ' Points go to the eye chosen by the most recent TRCFMT or ZFMT.
                                ' Before any format record, Ojo is "", so points go to LecturaBox.
                                If Ojo = "R" Then
                                    LecturaCirc.PUNTOS_ORIGINALES &= arraDato(1).ToString.Trim & ";"
                                Else
                                    LecturaBox.PUNTOS_ORIGINALES &= arraDato(1).ToString.Trim & ";"
                                End If

                            End If


                        Case "A"
                            If Not PROTOCOLO.DATOS.Contains(arraDato(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            ' Datos de radios en formato no ordenado.
                            If Not Estado = "INI" Then

                                If Ojo = "R" Then

                                    ' An "A" record always closes the current reading of that eye.
                                    ' It then starts a new one typed "G" whose first point is this
                                    ' value, keeping the point count of the last format record.
                                    LecturaCirc.PUNTOS_ORIGINALES = Mid(LecturaCirc.PUNTOS_ORIGINALES, 1, LecturaCirc.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(LecturaCirc)

                                    DuplicacionRegistro(LecturaCirc)
                                    LecturaCirc.TIPO_PUNTOS = "G"
                                    LecturaCirc.PUNTOS_ORIGINALES = ""

                                    LecturaCirc.PUNTOS_ORIGINALES &= arraDato(1).ToString.Trim & ";"

                                Else
                                    LecturaBox.PUNTOS_ORIGINALES = Mid(LecturaBox.PUNTOS_ORIGINALES, 1, LecturaBox.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(LecturaBox)

                                    DuplicacionRegistro(LecturaBox)
                                    LecturaBox.TIPO_PUNTOS = "G"
                                    LecturaBox.PUNTOS_ORIGINALES = ""

                                    LecturaBox.PUNTOS_ORIGINALES &= arraDato(1).ToString.Trim & ";"


                                End If

                            End If

                        Case "ZFMT"
                            If Not PROTOCOLO.DATOS.Contains(arraDato(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            ' Tipo de datos de puntos, el cual solo se actualiza utilizando el comando. ZFMT y si no hay guardado un punto.
                            If Estado = "INI" Then
                                If String.IsNullOrEmpty(IniZFMT) Then IniZFMT = arraDato(1).ToString.Trim
                            Else

                                Dim Z_FMT As String = arraDato(1).ToString.Trim
                                Dim arrayOjo As Array = Z_FMT.Split(";"c)
                                ' The point count is converted to Integer here, so a non-numeric
                                ' count throws and the message is answered with "<NAK>".
                                Dim NumPuntosFMT As Integer = arrayOjo(1)

                                ' Sección para controlar cuando solo se hace una lectura de ZFMT.
                                If arrayOjo.Length >= 4 Then

                                    ' As in TRCFMT, the fourth field is used when there are four
                                    ' or more fields.
                                    Ojo = arrayOjo(3).ToString.Trim.ToUpper

                                Else

                                    Ojo = arrayOjo(2).ToString.Trim.ToUpper

                                End If
                                If Ojo = "B" Then Ojo = "R"

                                ' As in TRCFMT, "B" is folded into "R". When neither eye has
                                ' pending points, nothing is stored. Otherwise only this eye's
                                ' pending reading is closed, and the other keeps accumulating.
                                If String.IsNullOrEmpty(LecturaCirc.PUNTOS_ORIGINALES) And String.IsNullOrEmpty(LecturaBox.PUNTOS_ORIGINALES) Then
                                    ' Control de primero de altura si no hay radios.
                                    If Ojo = "R" Then

                                        ' Height readings are typed "A". Since nothing is pending,
                                        ' only this eye's fields are reset.
                                        LecturaCirc.NUMERO_PUNTOS = NumPuntosFMT : LecturaCirc.LONGITUD = NumPuntosFMT : LecturaCirc.TIPO_PUNTOS = "A" : LecturaCirc.LENTE = Ojo : LecturaCirc.PUNTOS_ORIGINALES = ""

                                    Else

                                        LecturaBox.NUMERO_PUNTOS = NumPuntosFMT : LecturaBox.LONGITUD = NumPuntosFMT : LecturaBox.TIPO_PUNTOS = "A" : LecturaBox.LENTE = Ojo : LecturaBox.PUNTOS_ORIGINALES = ""

                                    End If

                                Else


                                    ' Control de primero de altura si hay radios.
                                    If Ojo = "R" Then

                                        If Not String.IsNullOrEmpty(LecturaCirc.PUNTOS_ORIGINALES) Then

                                            LecturaCirc.PUNTOS_ORIGINALES = Mid(LecturaCirc.PUNTOS_ORIGINALES, 1, LecturaCirc.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(LecturaCirc)
                                            DuplicacionRegistro(LecturaCirc)
                                        End If

                                        ' The new height reading replaces this eye's radius
                                        ' reading, which was stored just above if it had points.
                                        LecturaCirc.NUMERO_PUNTOS = NumPuntosFMT : LecturaCirc.LONGITUD = NumPuntosFMT : LecturaCirc.TIPO_PUNTOS = "A" : LecturaCirc.LENTE = Ojo : LecturaCirc.PUNTOS_ORIGINALES = ""

                                    Else

                                        ' Control de primero de altura si hay radios.
                                        If Not String.IsNullOrEmpty(LecturaBox.PUNTOS_ORIGINALES) Then

                                            LecturaBox.PUNTOS_ORIGINALES = Mid(LecturaBox.PUNTOS_ORIGINALES, 1, LecturaBox.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(LecturaBox)
                                            DuplicacionRegistro(LecturaBox)
                                        End If

                                        LecturaBox.NUMERO_PUNTOS = NumPuntosFMT : LecturaBox.LONGITUD = NumPuntosFMT : LecturaBox.TIPO_PUNTOS = "A" : LecturaBox.LENTE = Ojo : LecturaBox.PUNTOS_ORIGINALES = ""

                                    End If

                                End If


                            End If

                        Case "Z"
                            If Not PROTOCOLO.DATOS.Contains(arraDato(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            ' Datos de altura radios en formato ordenados acumulados.
                            If Not Estado = "INI" Then
                                ' Height points accumulate exactly like radius points, on the eye
                                ' picked by the last format record.
                                If Ojo = "R" Then
                                    LecturaCirc.PUNTOS_ORIGINALES &= arraDato(1).ToString.Trim & ";"
                                Else
                                    LecturaBox.PUNTOS_ORIGINALES &= arraDato(1).ToString.Trim & ";"
                                End If


                            End If

                        Case "ZA"
                            If Not PROTOCOLO.DATOS.Contains(arraDato(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            ' Datos de altura radios en formato ordenados por lentes.

                            If Not Estado = "INI" Then
                                If Ojo = "R" Then
                                    ' Like an "A" record, a "ZA" record closes the eye's pending
                                    ' reading and starts a new one typed "ZA" with this value as
                                    ' its first point.
                                    LecturaCirc.PUNTOS_ORIGINALES = Mid(LecturaCirc.PUNTOS_ORIGINALES, 1, LecturaCirc.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(LecturaCirc)
                                    DuplicacionRegistro(LecturaCirc)
                                    LecturaCirc.TIPO_PUNTOS = "ZA"
                                    LecturaCirc.PUNTOS_ORIGINALES = ""
                                    LecturaCirc.PUNTOS_ORIGINALES &= arraDato(1).ToString.Trim & ";"
                                Else
                                    LecturaBox.PUNTOS_ORIGINALES = Mid(LecturaBox.PUNTOS_ORIGINALES, 1, LecturaBox.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(LecturaBox)
                                    DuplicacionRegistro(LecturaBox)
                                    LecturaBox.TIPO_PUNTOS = "ZA"
                                    LecturaBox.PUNTOS_ORIGINALES = ""
                                    LecturaBox.PUNTOS_ORIGINALES &= arraDato(1).ToString.Trim & ";"
                                End If

                            End If

                        Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                            If Not PROTOCOLO.DATOS.Contains(arraDato(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            ' Datos calculados de construcción de la lente.
                            If Estado = "INI" Then Continue For

                            ' Field 0 is the value for the "R" reading (CircCAL) and field 1 is
                            ' for the other eye (CircMED), as applied when the checksum record is
                            ' reached.
                            Dim arraCAMPO_CIRC As Array = arraDato(1).ToString.Trim.Split(";"c)

                            ' Comprobación de datos al solo haber un valor para el CIRC - Puente-cejas.
                            If arraCAMPO_CIRC.Length = 1 Then
                                ' A single value is padded, and each empty side is then filled
                                ' from the other. Example: "150.2" gives both eyes 150.2, and
                                ' ";148.0" gives both 148.0.
                                Array.Resize(Of String)(arraCAMPO_CIRC, 2)
                                arraCAMPO_CIRC(1) = ""
                            End If

                            If String.IsNullOrEmpty(arraCAMPO_CIRC(0)) Then arraCAMPO_CIRC(0) = "" & arraCAMPO_CIRC(1)
                            If String.IsNullOrEmpty(arraCAMPO_CIRC(1)) Then arraCAMPO_CIRC(1) = "" & arraCAMPO_CIRC(0)

                            Select Case arraDato(0).ToString.Trim.ToUpper

                                Case "CIRC"
                                    ' A CIRC record fills the circumference only while it is still
                                    ' empty, so the first CIRC wins. HBOX, VBOX and FCRV simply
                                    ' overwrite, so the last one wins.
                                    If String.IsNullOrEmpty(CircCAL.CIRCUNFERENCIA) Then CircCAL.CIRCUNFERENCIA = arraCAMPO_CIRC(0).ToString.Trim

                                    If arraCAMPO_CIRC.Length > 1 Then
                                        If String.IsNullOrEmpty(CircMED.CIRCUNFERENCIA) Then CircMED.CIRCUNFERENCIA = arraCAMPO_CIRC(1).ToString.Trim
                                    End If

                                Case "CIRC3D"
                                    If PrefiereCRC3D Then
                                        CircCAL.CIRCUNFERENCIA = arraCAMPO_CIRC(0).ToString.Trim
                                        If arraCAMPO_CIRC.Length > 1 Then CircMED.CIRCUNFERENCIA = arraCAMPO_CIRC(1).ToString.Trim
                                    End If

                                Case "HBOX"
                                    CircCAL.ALTURA_BOX = arraCAMPO_CIRC(0).ToString.Trim
                                    If arraCAMPO_CIRC.Length > 1 Then CircMED.ALTURA_BOX = arraCAMPO_CIRC(1).ToString.Trim

                                Case "VBOX"
                                    CircCAL.ANCHURA_BOX = arraCAMPO_CIRC(0).ToString.Trim
                                    If arraCAMPO_CIRC.Length > 1 Then CircMED.ANCHURA_BOX = arraCAMPO_CIRC(1).ToString.Trim

                                Case "FCRV"
                                    CircCAL.BASEGAFA = arraCAMPO_CIRC(0).ToString.Trim
                                    If arraCAMPO_CIRC.Length > 1 Then CircMED.BASEGAFA = arraCAMPO_CIRC(1).ToString.Trim

                            End Select


                        ' The bridge value from the last DBL record is written onto every reading
                        ' when the checksum record is processed.
                        Case "DBL"
                            If Not PROTOCOLO.DATOS.Contains(arraDato(0).ToString.Trim.ToUpper) Then Throw New Excepciones.ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            ' Dato calculado y suguerido de DBL - Puente-cejas.
                            Puente = arraDato(1).ToString.Trim

                        ' The label is matched both with and without the final-data tag in front
                        ' of it. The received CRC is converted from text to UShort, so a
                        ' non-numeric value throws.
                        Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                            CRC_Recibido = arraDato(1)

                            'CONCATENAR TODOS LOS PUNTOS DE LAS DOS LENTES ------------------

                            If Not String.IsNullOrEmpty(LecturaCirc.PUNTOS_ORIGINALES) Then

                                ' Readings still pending for either eye are flushed here.
                                ' DuplicacionRegistro is not called for these.
                                LecturaCirc.PUNTOS_ORIGINALES = Mid(LecturaCirc.PUNTOS_ORIGINALES, 1, LecturaCirc.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(LecturaCirc)

                            End If


                            If Not String.IsNullOrEmpty(LecturaBox.PUNTOS_ORIGINALES) Then

                                LecturaBox.PUNTOS_ORIGINALES = Mid(LecturaBox.PUNTOS_ORIGINALES, 1, LecturaBox.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(LecturaBox)

                            End If

                            'ESCRITURA DATOS EN OBJETO LECTURA

                            For Each LecturaTrazador As clsLecturasTrazador In LecturasTrazador

                                ' Every reading in the list gets these values, including readings
                                ' that were already present before this call.
                                With LecturaTrazador

                                    .JOB = Jobs
                                    .PUENTE = Puente

                                    ' "R" readings get the first-field values and all other eyes
                                    ' get the second-field values.
                                    If .LENTE = "R" Then
                                        .CIRCUNFERENCIA = CircCAL.CIRCUNFERENCIA
                                        .ALTURA_BOX = CircCAL.ALTURA_BOX
                                        .ANCHURA_BOX = CircCAL.ANCHURA_BOX
                                        .BASEGAFA = CircCAL.BASEGAFA
                                    Else
                                        .CIRCUNFERENCIA = CircMED.CIRCUNFERENCIA
                                        .ALTURA_BOX = CircMED.ALTURA_BOX
                                        .ANCHURA_BOX = CircMED.ANCHURA_BOX
                                        .BASEGAFA = CircMED.BASEGAFA
                                    End If

                                End With

                            Next

                        ' The model name persists on the instance and affects the replies to later
                        ' messages.
                        Case "MODEL"
                            MODELO_TRAZADOR = arraDato(1).ToString.Trim
                            MODELO_TRAZADOR = MODELO_TRAZADOR.Replace("""", "")


                    End Select

                Next

                Dim sCRC As String = ""

                ' Calculo del CRC del trazador - Inicio - Correlación respuesta raya
                If TIPO_CODIFICACION_PUNTOS = 3 Then 'BINARIA

                    ' Binary mode uses the filtered raw bytes, while ASCII mode uses the stripped
                    ' payload text.
                    CRC_Calculado = CRC16_BigEndian(bufferCRC)

                ElseIf TIPO_CODIFICACION_PUNTOS = 1 Then 'ASCII

                    CRC_Calculado = CRC16_BigEndian(DatosCRC.ToCharArray)

                End If

                ' Control de funsionamiento de CRC.
                If Not CRC_Recibido = CRC_Calculado Then

                    ' The "<NAK>" reply has no framing tags, and the readings added by this call
                    ' are removed.
                    sCRC = "<NAK>"

                    For i As Integer = (LecturasTrazador.Count - 1) To iNumPuntos Step -1
                        LecturasTrazador.RemoveAt(i)
                    Next

                Else

                    ' Respuesta correcta al CRC.

                    ' Control especifico para el Trazador OMA GENERICO
                    If MODELO_TRAZADOR = "OMA GENERICO" And Not Estado = "INI" Then

                        bCrearCab = False
                        Jobs = ""

                        If Not bPrimerForzarInicializacion Then
                            iStatus = 5
                        Else
                            iStatus = 0
                        End If

                        bForzarReinicio = True

                    Else
                        iStatus = 0
                    End If

                    ' The reply echoes the received state. Example with job 123: "ANS=" & Estado,
                    ' then "JOB=""123""" and "STATUS=0", each record followed by "<CR>".
                    sCRC = "ANS=" & Estado & FINAL_CAMPO_RESPUESTA

                    If Not bCrearCab Then

                        If Not Jobs = "" Then
                            sCRC &= "JOB=""" & Jobs & """" & FINAL_CAMPO_RESPUESTA & "STATUS=0" & FINAL_CAMPO_RESPUESTA
                        Else
                            ' Without a job, the reply carries the pending status, then the
                            ' protocol version and the TIMEOUT record. After that the status goes
                            ' back to 0.
                            sCRC &= "STATUS=" & iStatus & ";""PRESET AND AUTO INITIALIZATION SUPPORT IS CURRENTLY TURNED ON.""" & FINAL_CAMPO_RESPUESTA
                            If bEnviarOMAV Then
                                sCRC &= "OMAV=" & PROTOCOLO.VERSION & FINAL_CAMPO_RESPUESTA & "TIMEOUT=6;12;5" & FINAL_CAMPO_RESPUESTA
                            End If

                            iStatus = 0

                        End If

                    Else

                        ' Initialization reply. With the defaults, the first one is STATUS=0,
                        ' DEF=;1, TRCFMT=1;512;E;B and ZFMT=1;512;E;B, after which id_DEF becomes
                        ' 2.
                        sCRC &= "STATUS=0" & FINAL_CAMPO_RESPUESTA &
                            "DEF=;" & id_DEF & FINAL_CAMPO_RESPUESTA &
                            "TRCFMT=" & TIPO_CODIFICACION_PUNTOS &
                            ";" & NUM_PUNTOS_RADIOS & ";E;B" & FINAL_CAMPO_RESPUESTA
                        sCRC &= "ZFMT=" & TIPO_CODIFICACION_PUNTOS &
                            ";" & NUM_PUNTOS_ALTURAS & ";E;B" & FINAL_CAMPO_RESPUESTA
                        bCrearCab = False
                        id_DEF += 1

                    End If

                    ' Discards the reply built above and sends "PRESET only" with status 5. This
                    ' happens once, because the first-forced flag is then set.
                    If bForzarReinicio And Not bPrimerForzarInicializacion Then

                        sCRC = "ANS=" & Estado & FINAL_CAMPO_RESPUESTA

                        If Not Jobs = "" Then
                            sCRC &= "JOB=""" & Jobs & """" & FINAL_CAMPO_RESPUESTA
                        End If

                        sCRC &= "STATUS=5;""PRESET only""" & FINAL_CAMPO_RESPUESTA

                        bForzarReinicio = False
                        bPrimerForzarInicializacion = True

                    End If

                    ' Calculo del CRC
                    sCRC = "<ACK>" & IIf(bNuevoDEF, "<START>", "") &
                        IIf(ENVIAR_CRC = "S", sCRC & PROTOCOLO.FINAL_DATOS_TAG & "CRC=" &
                        CRC16_BigEndian(FormatoASCII(sCRC & PROTOCOLO.FINAL_DATOS_TAG, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray), sCRC)


                    sCRC &= FINAL_CAMPO_RESPUESTA & "<STOP>"

                End If
                ' On a checksum mismatch this is "<NAK>". Otherwise it is the framed reply.
                Resultado = sCRC

            Catch ex As Exception

                ' As on a CRC mismatch, the readings appended in this call are removed.
                Resultado = "<NAK>"
                For i As Integer = (LecturasTrazador.Count - 1) To iNumPuntos Step -1
                    LecturasTrazador.RemoveAt(i)
                Next

            Finally

                Lectura = Nothing
                LecturaCirc = Nothing
                LecturaBox = Nothing

            End Try

            Return Resultado

        End Function

        ''' <summary>
        ''' Validates the collected readings using the point count of the first reading, then stores
        ''' them under MODELO_TRAZADOR. An empty list throws when index 0 is read. Every exception
        ''' is logged under a source such as "TrazadorS-TRACER.saveDatos_TRAZADOR" and thrown again,
        ''' so False only means that validation failed or that storing returned False.
        ''' </summary>
        Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR


            Dim bError As Boolean = False
            Dim b As Boolean

            Try

                ' Despite its name, a True result means the readings are valid and storing
                ' proceeds.
                bError = ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)

                If Not bError Then
                    b = False
                    Exit Try
                End If

                ' Se va a grabar una lectura que elimina la anterior y deja solo una Lectura.
                b = GrabacionDatos_TRAZADOR(BBDD, MODELO_TRAZADOR, LecturasTrazador)

            Catch exV As Exception
                b = False
                LogAgenteTrazador.EscribirEventLog(exV.ToString, "Trazador" & Me.MODELO & ".saveDatos_TRAZADOR")

                Throw exV

            End Try


            Return b

        End Function
    End Class


End Namespace
