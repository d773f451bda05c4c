Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.AgenteTrazador.Utilidades.ParametrosComunicacion
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Utilidades.Protocolos
Imports EvsaZa.AgenteTrazador.Interfaces
Imports System.IO.Ports
Imports EvsaZa.AgenteTrazador.Excepciones


Namespace Clases
''' <summary>
''' Parses one OMA frame per call, answers with ACK or NAK text, and keeps start-up state between
''' calls. Per-eye points are gathered in lectTR_3D for eye R and lectTR_def for any other code.
''' </summary>
Public Class clsOMA_Generic
    Implements ITrazador

    ''' <summary>
    ''' Kept between calls; a generic-model frame sets it to 5.
    ''' </summary>
    Private iStatus As Integer = 0


    'Cuando un trazador es de protocolo REQ ANS, en el momento de la inicialización sólamente, nos indica
    'mediante el método PRESET cuál es la primera inicialización que se hace. Asimismo, quiere que cada
    'vez que se reconecta un trazador nuevo se le asigne dicho PRESET de manera automática. Este flag sirve
    'para que cuando ya se ha producido la primera inicialización se deshabilita el PRESET y se vuelve al
    'AUTO_INIT.
    Public bPrimerForzarInicializacion As Boolean = False

    ''' <summary>
    ''' Set by a generic-model frame and cleared by the one-time STATUS=5 reply.
    ''' </summary>
    Dim bForzarReinicio As Boolean = False


    Public PROTOCOLO_DEFI As String = ""
    Public MODELO As Object = "OMA GENERICO"
    Public FINAL_CAMPO As String
    Public FINAL_CAMPO_RESPUESTA As String
    Public TIPO_CODIFICACION_PUNTOS As String
    Public ENVIAR_CRC As String = ""

    Private id_DEF As Integer = 1

    Public VERSION_OMA As String
    Public NUM_PUNTOS_RADIOS As String
    Public NUM_PUNTOS_ALTURAS As String
    Public MODELO_TRAZADOR As String


    Public ESCRIBIR_WRITE As String
    Public DTR_STATE As String
    Public RTS_STATE As String


    Public DEF As String
    Private SerialNumber As String = ""

    Private numOjos As String = ""

    ''' <summary>
    ''' Fixed at 9600 baud, no parity, 8 data bits, one stop bit.
    ''' </summary>
    Public ReadOnly COMUNICACION As New RS232(9600, Parity.None, 8, StopBits.One)

    Public ReadOnly PROTOCOLO As New OMA_Standard


    ''' <summary>
    ''' This version is what OMAV= reports in status replies.
    ''' </summary>
    Public Sub New()
        'Configuro protocolo
        PROTOCOLO.VERSION = "3.02"

    End Sub

    Private _PrefiereCRC3D As Boolean
    Public Property PrefiereCRC3D() As Boolean Implements ITrazador.PrefiereCRC3D
        Get
            Return _PrefiereCRC3D
        End Get
        Set(ByVal value As Boolean)
            _PrefiereCRC3D = value
        End Set
    End Property


#Region "Definicion de metodos Itrazador"

    ''' <summary>
    ''' Returns the full reply text to send. New readings are appended to LecturasTrazador.
    ''' </summary>
    Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As ArrayList, ByRef LecturasTrazador As ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements ITrazador.getDatos_TRAZADOR

        ' Count on entry. A checksum mismatch removes everything from this index on. The exception
        ' path below does the same, so readings added before an exception leave the list.
        Dim tamaño As Integer = LecturasTrazador.Count 'Para controlar si hemos parseado datos

        Dim cadena_datos_protocolo As String


        'Indica si el prot es REQ ANS, para gestionar las respuestas
        Dim bReqAns As Boolean = False

        'Indica si la trama recibida no empieza por REQ ni ANS
        Dim bConStart As Boolean


        ' Stays empty when the frame has no REQ or ANS line, giving a reply that starts "ANS=".
        Dim tipoRef As String = ""
        Dim job As String = ""
        Dim puente As String = ""

        Dim seg_ejecucion_ini As String = ""
        Dim seg_ejecucion_ini_z As String = ""

        ' Holds the eye code of the latest TRCFMT or ZFMT header, which routes the point lines
        ' that follow.
        Dim sSumaBytesValidacion As String = ""
        Dim iCRCRecibido As UShort
        Dim iCRCCalculado As UShort


        Dim bytes_leidos() As Byte = Nothing 'Datos que leo por puerto


        Dim lectTR As New clsLecturasTrazador
        Dim lectTR_def As New clsLecturasTrazador
        Dim lectTR_3D As New clsLecturasTrazador

        Dim bSoportaOMAV As Boolean = True
        Dim SerialNumber As String = ""


        Try

            'Este tipo de trazador no tienen prot REQ ANS, asi que lo eliminamos para que no lo interprete como si lo tuviera
            If DatosProtocolo.StartsWith("<ACK>") = True Then
                cadena_datos_protocolo = Mid(DatosProtocolo, "<ACK>".Length + 1)


                If cadena_datos_protocolo.StartsWith("<START>") = True Then
                    cadena_datos_protocolo = Mid(cadena_datos_protocolo, "<START>".Length + 1)
                End If

            ElseIf DatosProtocolo.StartsWith("<START>") = True Then
                cadena_datos_protocolo = Mid(DatosProtocolo, "<START>".Length + 1)

            Else
                cadena_datos_protocolo = Mid(DatosProtocolo, 1)

            End If


            'Anulada esta condición de CODIFICACION, ya que en algunos trazadores coincide que en un momento dado 
            'devuelva código HTML en medio de códigos ASCII
            If DatosProtocolo.Contains(PROTOCOLO.CHECKSUM_ETIQUETA) Then
                ' A frame without the checksum tag is always rejected. Either Mid throws because
                ' <STOP> is also missing, or the tag check below throws.
                cadena_datos_protocolo = Mid(cadena_datos_protocolo, 1, cadena_datos_protocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
            Else
                cadena_datos_protocolo = Mid(cadena_datos_protocolo, 1, cadena_datos_protocolo.IndexOf("<STOP>"))
            End If

            cadena_datos_protocolo = UtilidadesTrazador.FormatoASCII(cadena_datos_protocolo, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)


            If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then
                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
            End If

            'Aparte de ser un control debemos contemplarlo porque los datos ASCII nos llegan 
            'desplazados en un Byte respecto a los HTML. Y esto desplazamiento es el que nos 
            'permite calcular con precisión el CRC lógico de la línea de datos.
            For Each b As Byte In BytesLeidos
                If Chr(b) <> Chr(6) And Chr(b) <> Chr(28) Then

                    If bytes_leidos Is Nothing = True Then
                        ReDim bytes_leidos(0)

                    End If

                    bytes_leidos(bytes_leidos.Length - 1) = b

                    If Chr(b) = Chr(30) Then

                        Exit For
                    End If

                    ReDim Preserve bytes_leidos(bytes_leidos.Length)

                End If
            Next


            ' A frame that does not begin with REQ or ANS counts as START framed, which decides
            ' whether the reply carries <START>.
            bConStart = If(DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS"), False, True)

            'Formato que trabaja con ACK el protoolo
            'Eliminamos el STOP antes de buscar el checksum que se encuentra 
            If bConStart = True Then
                If DatosProtocolo.IndexOf("<START>") >= 0 Then
                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                ElseIf DatosProtocolo.StartsWith("<ACK>") = True Then
                    DatosProtocolo = Mid(DatosProtocolo, "<ACK>".Length + 1)
                End If

            End If


            Dim oConPrefPunt As New UtilidadesTrazador.OjoPatron
            Dim oSinPrefPunt As New UtilidadesTrazador.OjoPatron


            Try
                ' When <STOP> is missing, IndexOf gives -1 and Mid throws. The error is swallowed,
                ' leaving the text uncut.
                DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))
            Catch ex As Exception

            End Try


            ' FINAL_CAMPO and <LF> both become the "*" separator, so a "*" inside a value also
            ' splits it. FINAL_CAMPO must be set, since a Nothing value makes Replace throw.
            DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")
            DatosProtocolo = DatosProtocolo.Replace("<LF>", "*")

            For Each ln As String In DatosProtocolo.Split("*")

                If ln = "" Then
                    Continue For
                End If

                ' Only the text between the first and second "=" is read as the value. A line with
                ' no "=" throws when a case reads seg(1).
                Dim seg As Array = ln.Split("=")

                'Comandos que desarrolla el protocolo
                Select Case seg(0).ToString.Trim.ToUpper

                    Case "REQ"

                        ' Only a REQ of TRC, or an ANS of INI or TRC, selects the reply that asks
                        ' for TRCFMT and ZFMT.
                        tipoRef = seg(1).ToString.Trim

                        'Solo nos llegará a nosotros en protocolo REQ ACK el comando TRC
                        bReqAns = (tipoRef = "TRC")

                    Case "ANS"

                        tipoRef = seg(1).ToString.Trim
                        bReqAns = (tipoRef = "INI" Or tipoRef = "TRC")


                    Case "JOB"
                        job = seg(1).ToString.Trim.Replace("""", "")


                    Case "SN"
                        ' This writes the local declared at the top of the method, not the class
                        ' field of the same name. The value leaves only through
                        ' UtilidadesTrazador.SerialNumTZ.
                        SerialNumber = seg(1)
                        SerialNumber = Replace(SerialNumber, """", "")
                        UtilidadesTrazador.SerialNumTZ = SerialNumber

                    Case "TRCFMT"
                        'Cuando encontramos una etiqueta lo reconducimos al tratamiento de tal
                        'Y preparamos el control necesario para que en referencia a los siguientes
                        'bytes de datos sepamos a qué se refieren

                        If PROTOCOLO.DATOS.Contains((seg(0).ToString.Trim.ToUpper)) = False Then
                            Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        End If

                        ' On INI only the first TRCFMT value is kept and no points are gathered.
                        ' R, A, Z and ZA lines are ignored while tipoRef is INI.
                        If tipoRef = "INI" Then
                            'Debemos tomar el SNum de los datos de INI
                            'Modificado validacion. En el caso del Coral envia dos TRCFMT el primero es el Distancial
                            'y el segundo es de enfoque.
                            If String.IsNullOrEmpty(seg_ejecucion_ini) Then
                                seg_ejecucion_ini = seg(1).ToString.Trim

                            End If

                        Else
                            'Rompemos la cadena en 4 variables una, posicion 0, es la que define el sentido del dato
                            'si es de Rxxx o de Lxxx. Por tanto será el control que utilizaremos para dirigir el dato
                            'que a continuación llegue
                            Dim elem_split() As String = seg(1).ToString.Trim.Split(";")

                            ' The eye code is the fourth field when there are four or more, else
                            ' the third; fewer than three fields throws. Example: "1;400;E;R"
                            ' gives R, "1;400;L" gives L.
                            If elem_split.Length >= 4 Then
                                'Hay tazador que pone por debajo de R:código de ojo (-220)
                                sSumaBytesValidacion = elem_split(3).ToString.Trim.ToUpper
                            Else

                                sSumaBytesValidacion = elem_split(2).ToString.Trim.ToUpper

                            End If

                            'Control que sirve para definir si en los valores restantes tenemos puntos o tags
                            If sSumaBytesValidacion = "R" Or sSumaBytesValidacion = "B" Then 'Ojo derecho o bueno

                                'Cambio y para uniformizar protocolos seteamos el valor tipoOjo a R
                                sSumaBytesValidacion = "R"

                                ' 07/12/2009 Control agregado para tratar en dos bloques de datos el prot de coral
                                If String.IsNullOrEmpty(lectTR_3D.PUNTOS_ORIGINALES) = False Then
                                    ' A new header closes the block in progress. The trailing ";"
                                    ' is dropped before the reading is added and copied, e.g.
                                    ' "12;13;" becomes "12;13".
                                    lectTR_3D.PUNTOS_ORIGINALES = Mid(lectTR_3D.PUNTOS_ORIGINALES, 1, lectTR_3D.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(lectTR_3D)
                                    UtilidadesTrazador.DuplicacionRegistro(lectTR_3D)
                                    lectTR_3D.PUNTOS_ORIGINALES = ""
                                End If


                                lectTR_3D.NUMERO_PUNTOS = elem_split(1)
                                lectTR_3D.LONGITUD = elem_split(1)
                                lectTR_3D.LENTE = sSumaBytesValidacion
                                lectTR_3D.TIPO_PUNTOS = "R"

                            Else 'Ojo izquierdo o Malo

                                If Not String.IsNullOrEmpty(lectTR_def.PUNTOS_ORIGINALES) Then
                                    lectTR_def.PUNTOS_ORIGINALES = Mid(lectTR_def.PUNTOS_ORIGINALES, 1, lectTR_def.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(lectTR_def)
                                    ' --- Proceso para crear copia del registro
                                    UtilidadesTrazador.DuplicacionRegistro(lectTR_def)
                                    lectTR_def.PUNTOS_ORIGINALES = ""
                                End If

                                lectTR_def.NUMERO_PUNTOS = elem_split(1)
                                lectTR_def.LONGITUD = elem_split(1)
                                lectTR_def.LENTE = sSumaBytesValidacion
                                lectTR_def.TIPO_PUNTOS = "R"
                                lectTR_def.PUNTOS_ORIGINALES = ""
                            End If

                        End If


                    Case "R"
                        If PROTOCOLO.DATOS.Contains(seg(0).ToString.Trim.ToUpper) = False Then
                            Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        End If
                        'Primero nos aseguramos que no sea el comando de INI
                        If tipoRef <> "INI" Then

                            'Controlo por si me llegase algo diferente a un punto
                            If sSumaBytesValidacion = "R" Then
                                lectTR_3D.PUNTOS_ORIGINALES &= (seg(1).ToString.Trim & ";")

                            Else
                                lectTR_def.PUNTOS_ORIGINALES &= (seg(1).ToString.Trim & ";")


                            End If
                        End If

                    Case "A"
                        If PROTOCOLO.DATOS.Contains(seg(0).ToString.Trim.ToUpper) = False Then
                            Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        End If
                        'Primero nos aseguramos que no sea el comando de INI
                        If tipoRef <> "INI" Then

                            If sSumaBytesValidacion = "R" Then

                                ' An A line always closes the current block with no emptiness
                                ' check. If no points were gathered yet, Mid gets a negative
                                ' length and the frame is answered with <NAK>. Every A line starts
                                ' a fresh G block holding only its own values.
                                lectTR_3D.PUNTOS_ORIGINALES = Mid(lectTR_3D.PUNTOS_ORIGINALES, 1, lectTR_3D.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(lectTR_3D)
                                ' --- Proceso para crear copia del registro
                                UtilidadesTrazador.DuplicacionRegistro(lectTR_3D)

                                lectTR_3D.TIPO_PUNTOS = "G"
                                lectTR_3D.PUNTOS_ORIGINALES = "" 'Hacemos un reset de las variables para forzar al buen funcionamiento
                                lectTR_3D.PUNTOS_ORIGINALES &= (seg(1).ToString.Trim & ";")

                            Else

                                lectTR_def.PUNTOS_ORIGINALES = Mid(lectTR_def.PUNTOS_ORIGINALES, 1, lectTR_def.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(lectTR_def)
                                ' --- Proceso para crear copia del registro
                                UtilidadesTrazador.DuplicacionRegistro(lectTR_def)

                                lectTR_def.TIPO_PUNTOS = "G"
                                lectTR_def.PUNTOS_ORIGINALES = "" 'Hacemos un reset de las variables para forzar al buen funcionamiento
                                lectTR_def.PUNTOS_ORIGINALES &= (seg(1).ToString.Trim & ";")

                            End If
                        End If


                    Case "ZFMT"
                        ' A ZFMT of 0 is skipped before the tag check, so it is accepted even when
                        ' ZFMT is not in PROTOCOLO.DATOS.
                        If seg(1).ToString.Trim.ToUpper <> "0" Then


                            If PROTOCOLO.DATOS.Contains(seg(0).ToString.Trim.ToUpper) = False Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            'Debemos tomar el SNum de los datos de INI
                            If tipoRef = "INI" Then
                                If String.IsNullOrEmpty(seg_ejecucion_ini_z) Then
                                    seg_ejecucion_ini_z = seg(1).ToString.Trim
                                End If


                            Else
                                'Rompemos la cadena en 4 variables una, posicion 0, es la que define el sentido del dato
                                'si es de Rxxx o de Lxxx. Por tanto será el control que utilizaremos para dirigir el dato
                                'que a continuación llegue


                                Dim elem_split() As String = seg(1).ToString.Trim.Split(";")
                                ' A non-numeric count throws here and the frame gets <NAK>.
                                Dim num_Puntos As Integer = elem_split(1)

                                ' The eye code is at index 3 with four or more fields,
                                ' otherwise at index 2. B is not mapped to R here, so only a
                                ' literal R feeds lectTR_3D.
                                If elem_split.Length >= 4 Then
                                    sSumaBytesValidacion = elem_split(3).ToString.Trim.ToUpper
                                Else

                                    sSumaBytesValidacion = elem_split(2).ToString.Trim.ToUpper
                                End If


                                'Control donde si no tenemos lectura de z retorna o viceversa.
                                If (Not (String.IsNullOrEmpty(lectTR_3D.PUNTOS_ORIGINALES) And String.IsNullOrEmpty(lectTR_def.PUNTOS_ORIGINALES))) Then
                                    If (sSumaBytesValidacion = "R") Then  'Ojo derecho o bueno
                                        If Not String.IsNullOrEmpty(lectTR_3D.PUNTOS_ORIGINALES) Then
                                            lectTR_3D.PUNTOS_ORIGINALES = Mid(lectTR_3D.PUNTOS_ORIGINALES, 1, lectTR_3D.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(lectTR_3D)
                                            ' --- Proceso para crear copia del registro
                                            UtilidadesTrazador.DuplicacionRegistro(lectTR_3D)
                                        End If

                                        lectTR_3D.NUMERO_PUNTOS = num_Puntos
                                        lectTR_3D.LONGITUD = num_Puntos
                                        lectTR_3D.TIPO_PUNTOS = "A"
                                        lectTR_3D.LENTE = sSumaBytesValidacion
                                        lectTR_3D.PUNTOS_ORIGINALES = ""
                                    Else
                                        If Not String.IsNullOrEmpty(lectTR_def.PUNTOS_ORIGINALES) Then
                                            lectTR_def.PUNTOS_ORIGINALES = Mid(lectTR_def.PUNTOS_ORIGINALES, 1, lectTR_def.PUNTOS_ORIGINALES.Length - 1)
                                            LecturasTrazador.Add(lectTR_def)
                                            ' --- Proceso para crear copia del registro
                                            UtilidadesTrazador.DuplicacionRegistro(lectTR_def)
                                        End If

                                        lectTR_def.NUMERO_PUNTOS = num_Puntos
                                        lectTR_def.LONGITUD = num_Puntos
                                        lectTR_def.TIPO_PUNTOS = "A"
                                        lectTR_def.LENTE = sSumaBytesValidacion
                                        lectTR_def.PUNTOS_ORIGINALES = ""
                                    End If

                                    'Se puede generar dos globos añadiendo una condición que compruebe si el tipo de lectura
                                    'es Z o ZA, en cuyo caso se reinicia en 0 el contador
                                Else
                                    'Hacemos una calculo de distancias
                                    If sSumaBytesValidacion = "R" Then
                                        lectTR_3D.NUMERO_PUNTOS = num_Puntos
                                        lectTR_3D.LONGITUD = num_Puntos
                                        lectTR_3D.TIPO_PUNTOS = "A"
                                        lectTR_3D.LENTE = sSumaBytesValidacion
                                        lectTR_3D.PUNTOS_ORIGINALES = ""
                                    Else
                                        lectTR_def.NUMERO_PUNTOS = num_Puntos
                                        lectTR_def.LONGITUD = num_Puntos
                                        lectTR_def.TIPO_PUNTOS = "A"
                                        lectTR_def.LENTE = sSumaBytesValidacion
                                        lectTR_def.PUNTOS_ORIGINALES = ""
                                    End If
                                End If
                            End If

                        End If


                    Case "Z"
                        If PROTOCOLO.DATOS.Contains(seg(0).ToString.Trim.ToUpper) = False Then
                            Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        End If
                        'Primero nos aseguramos que no sea el comando de INI
                        If tipoRef <> "INI" Then
                            'Controlo por si me llegase algo diferente a un punto
                            If sSumaBytesValidacion = "R" Then
                                lectTR_3D.PUNTOS_ORIGINALES &= (seg(1).ToString.Trim & ";")

                            Else
                                lectTR_def.PUNTOS_ORIGINALES &= (seg(1).ToString.Trim & ";")

                            End If
                        End If

                    Case "ZA"
                        'En el momento que llegue un valor diferente al o significará que es un nuevo globo
                        'Se creará una nueva entrada de lectura que generará otro globo
                        If PROTOCOLO.DATOS.Contains(seg(0).ToString.Trim.ToUpper) = False Then
                            Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        End If
                        'Primero nos aseguramos que NO sea el comando de INI
                        If tipoRef <> "INI" Then

                            'Controlo por si me llegase algo diferente a un punto
                            If sSumaBytesValidacion = "R" Then
                                ' As with A lines, each ZA line closes the block in progress and
                                ' opens a new ZA block with only its own values. An empty block
                                ' makes Mid throw and the frame gets <NAK>.
                                lectTR_3D.PUNTOS_ORIGINALES = Mid(lectTR_3D.PUNTOS_ORIGINALES, 1, lectTR_3D.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(lectTR_3D)
                                ' --- Proceso para crear copia del registro
                                UtilidadesTrazador.DuplicacionRegistro(lectTR_3D)

                                lectTR_3D.TIPO_PUNTOS = "ZA"
                                lectTR_3D.PUNTOS_ORIGINALES = "" 'Hacemos un reset de las variables para forzar al buen funcionamiento
                                lectTR_3D.PUNTOS_ORIGINALES &= (seg(1).ToString.Trim & ";")
                            Else
                                lectTR_def.PUNTOS_ORIGINALES = Mid(lectTR_def.PUNTOS_ORIGINALES, 1, lectTR_def.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(lectTR_def)
                                ' --- Proceso para crear copia del registro
                                UtilidadesTrazador.DuplicacionRegistro(lectTR_def)

                                lectTR_def.TIPO_PUNTOS = "ZA"
                                lectTR_def.PUNTOS_ORIGINALES = "" 'Hacemos un reset de las variables para forzar al buen funcionamiento
                                lectTR_def.PUNTOS_ORIGINALES &= (seg(1).ToString.Trim & ";")
                            End If
                        End If
                    Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                        'Este protocolo al realizar una línea extra en el en TRCMTRY le requiere hacer un control diferente
                        'Para registrar en ese punto datos diferentes.
                        'Cuando llega el primer dato optamos con 3D pero creemos oportuno dejarlo con esta estructura 
                        'por si posteriormente tenemos que controlar bien el inicio del bloque

                        If PROTOCOLO.DATOS.Contains(seg(0).ToString.Trim.ToUpper) = False Then
                            Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        End If
                        'Debemos tomar el SNum de los datos de INI
                        If tipoRef <> "INI" Then
                            Dim elem_split() As String = seg(1).ToString.Trim.Split(";")

                            'Para evitar el pase de saltos de código cuando solamente nos llegue un dato
                            If elem_split.Length = 1 Then
                                ReDim Preserve elem_split(1)
                                elem_split(1) = ""

                            End If

                            If String.IsNullOrEmpty(elem_split.GetValue(0)) Then
                                elem_split(0) = "" & elem_split(1)

                            End If

                            If String.IsNullOrEmpty(elem_split.GetValue(1)) Then
                                elem_split(1) = "" & elem_split(0)

                            End If

                            Select Case seg(0).ToString.Trim.ToUpper
                                Case "CIRC"
                                    ' CIRC only fills a side that is still empty. With
                                    ' PrefiereCRC3D set, CIRC3D wins whatever order the two lines
                                    ' arrive in; without it, the first CIRC wins.
                                    If String.IsNullOrEmpty(oConPrefPunt.CIRCUNFERENCIA) Then
                                        oConPrefPunt.CIRCUNFERENCIA = elem_split.GetValue(0).ToString.Trim
                                    End If
                                    If elem_split.Length > 1 Then
                                        If String.IsNullOrEmpty(oSinPrefPunt.CIRCUNFERENCIA) Then
                                            oSinPrefPunt.CIRCUNFERENCIA = elem_split.GetValue(1).ToString.Trim
                                        End If
                                    End If

                                Case "CIRC3D"
                                    If Me.PrefiereCRC3D = True Then
                                        oConPrefPunt.CIRCUNFERENCIA = elem_split.GetValue(0).ToString.Trim
                                        If elem_split.Length > 1 Then
                                            oSinPrefPunt.CIRCUNFERENCIA = elem_split.GetValue(1).ToString.Trim
                                        End If
                                    End If


                                ' HBOX, VBOX and FCRV overwrite, so the last line of each kind
                                ' wins.
                                Case "HBOX"
                                    oConPrefPunt.ALTURA_BOX = elem_split.GetValue(0).ToString.Trim
                                    If elem_split.Length > 1 Then
                                        oSinPrefPunt.ALTURA_BOX = elem_split.GetValue(1).ToString.Trim
                                    End If

                                Case "VBOX"
                                    oConPrefPunt.ANCHURA_BOX = elem_split.GetValue(0).ToString.Trim
                                    If elem_split.Length > 1 Then
                                        oSinPrefPunt.ANCHURA_BOX = elem_split.GetValue(1).ToString.Trim
                                    End If

                                Case "FCRV"
                                    oConPrefPunt.BASEGAFA = elem_split.GetValue(0).ToString.Trim
                                    If elem_split.Length > 1 Then
                                        oSinPrefPunt.BASEGAFA = elem_split.GetValue(1).ToString.Trim
                                    End If

                            End Select

                        End If


                    Case "DBL"
                        If PROTOCOLO.DATOS.Contains(seg(0).ToString.Trim.ToUpper) = False Then
                            Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                        End If


                        puente = seg(1).ToString.Trim

                    ' A CRC that is not a whole number from 0 to 65535 throws on conversion and
                    ' the frame gets <NAK>. Tags on the same line are ignored, so this line must
                    ' come after all data lines.
                    Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA ';;;CRC=
                        'Tomamos el valor del CRC con el que vamos a cotejar el cálculo parcial de datos obtenidos
                        iCRCRecibido = seg(1)


                        ' Blocks still open are closed here without DuplicacionRegistro, unlike
                        ' blocks closed by a new header.
                        If Not String.IsNullOrEmpty(lectTR_3D.PUNTOS_ORIGINALES) Then
                            lectTR_3D.PUNTOS_ORIGINALES = Mid(lectTR_3D.PUNTOS_ORIGINALES, 1, lectTR_3D.PUNTOS_ORIGINALES.Length - 1)
                            LecturasTrazador.Add(lectTR_3D)
                        End If

                        If Not String.IsNullOrEmpty(lectTR_def.PUNTOS_ORIGINALES) Then
                            lectTR_def.PUNTOS_ORIGINALES = Mid(lectTR_def.PUNTOS_ORIGINALES, 1, lectTR_def.PUNTOS_ORIGINALES.Length - 1)
                            LecturasTrazador.Add(lectTR_def)
                        End If


                        ' This stamps every reading in the list, including those present before
                        ' this call. JOB, DBL and box lines that come after the checksum line
                        ' never reach the readings.
                        For Each linTr As clsLecturasTrazador In LecturasTrazador

                            With linTr
                                .JOB = job
                                .PUENTE = puente

                                ' Index 0 of each measurement goes to readings whose LENTE is R,
                                ' index 1 to all others. LENTE becomes R only for TRCFMT codes R
                                ' or B and ZFMT code R.
                                If .LENTE = "R" Then
                                    .CIRCUNFERENCIA = oConPrefPunt.CIRCUNFERENCIA
                                    .ALTURA_BOX = oConPrefPunt.ALTURA_BOX
                                    .ANCHURA_BOX = oConPrefPunt.ANCHURA_BOX
                                    .BASEGAFA = oConPrefPunt.BASEGAFA

                                Else
                                    .CIRCUNFERENCIA = oSinPrefPunt.CIRCUNFERENCIA
                                    .ALTURA_BOX = oSinPrefPunt.ALTURA_BOX
                                    .ANCHURA_BOX = oSinPrefPunt.ANCHURA_BOX
                                    .BASEGAFA = oSinPrefPunt.BASEGAFA
                                End If

                            End With
                        Next


                    Case "MODEL"
                        MODELO_TRAZADOR = seg(1).ToString.Trim
                        MODELO_TRAZADOR = MODELO_TRAZADOR.Replace("""", "")

                    Case "DO"
                        numOjos = seg(1).ToString.Trim

                End Select

            Next


            'Calculamos el CRC de la línea de datos que nos han mandado
            'Para conseguir ser más precisos creamos un array con los bytes leidos

            Dim mensaje_crc As String = ""
            'Cuando nos llega los puntos con tipo de codificación 3 se hace un cambio de array de bytes leidos
            'por directamente la línea a analizar pasada a un array de bytes. Con ello devolverá un crc correcto
            'pero cuando se trate de validar el CRC a nivel lógico veremos si tenemos o no que hacer algo con
            'lo que nos ha calculado
            If TIPO_CODIFICACION_PUNTOS = 3 Then
                iCRCCalculado = UtilidadesTrazador.CRC16_BigEndian(bytes_leidos)
            ElseIf TIPO_CODIFICACION_PUNTOS = 1 Then
                iCRCCalculado = UtilidadesTrazador.CRC16_BigEndian(cadena_datos_protocolo.ToCharArray)
            ElseIf TIPO_CODIFICACION_PUNTOS = 4 Then
                iCRCCalculado = UtilidadesTrazador.CRC16_BigEndian(bytes_leidos)
            End If

            If iCRCRecibido <> iCRCCalculado Then

                ' The rejection is bare, without <ACK>, <START> or <STOP>.
                mensaje_crc = "<NAK>"

                'Quitamos los datos de esta interrogación. Ya que le vamos a hacer un NAK
                For z As Integer = LecturasTrazador.Count - 1 To tamaño Step -1
                    LecturasTrazador.RemoveAt(z)
                Next


            Else 'Compruebo que CRC sea oK

                ' MODELO_TRAZADOR is set in this class only by a MODEL line, so a frame without
                ' one is judged by the model of an earlier frame.
                If MODELO_TRAZADOR = "OMA GENERICO" And tipoRef <> "INI" Then
                    bReqAns = False
                    job = ""

                    If bPrimerForzarInicializacion = False Then
                        iStatus = 5
                    Else
                        iStatus = 0
                    End If
                    bForzarReinicio = True

                Else
                    iStatus = 0
                End If


                'Elaboración del cuerpo de la respuesta
                mensaje_crc = "ANS" & "=" & tipoRef & FINAL_CAMPO_RESPUESTA

                'En caso de ser del REQ y ANS primero pedimos el modelo y
                If bReqAns = False Then
                    'Indicamos que nos mande los valores de inicio con el JOB
                    'asociado
                    'Y a todas los dispositivos que soporten prot Req/Ans les pedimos el Modelo


                    If job <> "" Then
                        mensaje_crc &= "JOB=""" & job & """" & FINAL_CAMPO_RESPUESTA & "STATUS=0" & FINAL_CAMPO_RESPUESTA
                    Else


                        'Respuesta de su propia inicialización
                        mensaje_crc &= "STATUS=" & iStatus & ";" & """" & "PRESET AND AUTO INITIALIZATION SUPPORT IS CURRENTLY TURNED ON." & """" & FINAL_CAMPO_RESPUESTA

                        ' bSoportaOMAV is never cleared in this method, so OMAV and TIMEOUT always
                        ' follow the status line. OMAV reports the version set in the constructor.
                        If bSoportaOMAV = True Then
                            'Control porotocolo Req Ans
                            mensaje_crc &= "OMAV=" & PROTOCOLO.VERSION & FINAL_CAMPO_RESPUESTA
                            mensaje_crc &= "TIMEOUT=12;12;12" & FINAL_CAMPO_RESPUESTA
                        End If


                        ' iStatus is a field, so resetting it keeps a 5 from one frame out of the
                        ' next reply.
                        iStatus = 0
                    End If

                Else
                    'Debería lanzar una consulta para vaciar posibles buffers de string a medio acumular
                    Dim defNew As String = ""

                    'Implementado control, porque según que modelo solicita en el arranque el valor de DEF=?
                    'Hay modelos que no lo soportan.
                    If String.IsNullOrEmpty(frmMain.protocolo_defi) = False Then
                        defNew = frmMain.protocolo_defi.Trim

                    End If

                    ' Example with coding 1 and NUM_PUNTOS_RADIOS "400": "TRCFMT=1;400;E;B". DEF
                    ' is sent empty when frmMain.protocolo_defi is empty.
                    mensaje_crc &= "STATUS=0" & FINAL_CAMPO_RESPUESTA & _
                                    "DEF=" & defNew & FINAL_CAMPO_RESPUESTA & _
                                    "TRCFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_RADIOS & ";E;B" & FINAL_CAMPO_RESPUESTA

                    mensaje_crc &= "ZFMT=" & TIPO_CODIFICACION_PUNTOS & ";" & NUM_PUNTOS_ALTURAS & ";E;B" & FINAL_CAMPO_RESPUESTA

                    'Dejamos el seteo a False, porque ya contestamos de forma satisfactoria
                    bReqAns = False

                    id_DEF += 1

                End If


                'bForzarReinicio controla que una vez después de restablecer el estado de presencia una única vez
                'cada vez que el trazador nos mande un STATUS operativo 
                If bForzarReinicio = True And bPrimerForzarInicializacion = False Then
                    mensaje_crc = "ANS" & "=" & tipoRef & FINAL_CAMPO_RESPUESTA
                    If job <> "" Then
                        mensaje_crc &= "JOB=""" & job & """" & FINAL_CAMPO_RESPUESTA
                    End If

                    mensaje_crc &= "STATUS=5;" & """" & "PRESET only" & """" & FINAL_CAMPO_RESPUESTA
                    bForzarReinicio = False
                    bPrimerForzarInicializacion = True

                End If

                ' The reply CRC is computed over the body plus FINAL_DATOS_TAG after the same
                ' FormatoASCII conversion used on incoming data, and is written in decimal. It is
                ' added only when ENVIAR_CRC is "S".
                mensaje_crc = "<ACK>" & IIf(bConStart = True, "<START>", "") & _
                             IIf(ENVIAR_CRC = "S", _
                                 (mensaje_crc & PROTOCOLO.FINAL_DATOS_TAG & "CRC=" & UtilidadesTrazador.CRC16_BigEndian(UtilidadesTrazador.FormatoASCII((mensaje_crc & PROTOCOLO.FINAL_DATOS_TAG), PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG).ToCharArray)), _
                                 mensaje_crc)


                mensaje_crc &= FINAL_CAMPO_RESPUESTA & "<STOP>"

            End If 'cierre CRC

            getDatos_TRAZADOR = mensaje_crc

        Catch ex As Exception
            ' Any exception ends here as a bare "<NAK>" with no <START> or <STOP>. Causes include
            ' a missing checksum tag, a line without "=", a non-numeric count or CRC, or an empty
            ' block closed by an A or ZA line. Readings added by this call are removed.
            For z As Integer = LecturasTrazador.Count - 1 To tamaño Step -1
                LecturasTrazador.RemoveAt(z)
            Next
            getDatos_TRAZADOR = "<NAK>"
        Finally
            lectTR = Nothing
            lectTR_3D = Nothing
            lectTR_def = Nothing
        End Try

    End Function

    Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR
        Dim tOK As Boolean = False
        Try
            ' An empty list makes LecturasTrazador(0) throw, which is logged and rethrown. The
            ' first reading's NUMERO_PUNTOS is passed for the whole list.
            tOK = UtilidadesTrazador.ElaboracionDatos_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)


            If tOK = False Then
                Return False
            End If

            Return UtilidadesTrazador.GrabacionDatos_TRAZADOR(BBDD, MODELO_TRAZADOR, LecturasTrazador)



        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "Trazador" & Me.MODELO & ".saveDatos_TRAZADOR")
            Throw ex
        End Try
    End Function

#End Region

End Class
End Namespace
