Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Utilidades.ParametrosComunicacion
Imports EvsaZa.AgenteTrazador.Utilidades.UtilidadesTrazador
Imports EvsaZa.AgenteTrazador.Excepciones
Imports System.IO.Ports
Namespace Clases

#Region "Fichero de metodos sobre el trazador"
''' <summary>
''' Clase que implementa el protocolo del trazador TELEFORM_NOU en el Agente Trazador
''' </summary>
''' <remarks></remarks>
Public Class clsTELEFORM_NOU
    Implements ITrazador
    Public Const MODELO As String = "TELEFORM_NOU"
    Public ReadOnly PROTOCOLO As New Protocolos.OMA_Standard
    Public ReadOnly COMUNICACION As New RS232
    Public Const FINAL_CAMPO As String = "<CR>"
    Public TIPO_CODIFICACION_PUNTOS As String = "1"

    ''' <summary>
    ''' When True, CIRC3D values replace the CIRC circumference for both eyes.
    ''' </summary>
    Public Property PrefiereCRC3D As Boolean Implements ITrazador.PrefiereCRC3D

#Region "Operaciones de la INTERFACE ITrazador Agente Trazador"

    ''' <summary>
    ''' Tratamiento de datos leidos por puerto serie
    ''' </summary>
    ''' <param name="DatosProtocolo">
    ''' Cadena de datos del trazador
    ''' </param>
    ''' <param name="BytesLeidos">
    ''' Array de bytes recepcionados por puerto serie
    ''' </param>
    ''' <param name="LecturasTrazador">
    ''' Objeto que se carga con los datos leídos del trazador
    ''' </param>
    ''' <returns>
    ''' ACK - En caso de correcta lectura
    ''' NAK - Error
    ''' </returns>
    ''' <remarks></remarks>
    Public Function getDatos_TRAZADOR(ByVal DatosProtocolo As String, ByVal BytesLeidos As System.Collections.ArrayList, ByRef LecturasTrazador As System.Collections.ArrayList, Optional ByVal bTotalBytes() As Byte = Nothing) As String Implements ITrazador.getDatos_TRAZADOR
        ' Each call handles one message and appends its readings to LecturasTrazador, which may
        ' already hold earlier readings.
        Dim FORMA_TELEFORMNOU As New clsLecturasTrazador, REQ_ANS As String = "", JOB As String = ""
        Dim nLecturasIniciales As Integer = LecturasTrazador.Count
        Dim strSerialNum As String = ""
        Try
            ' Without the checksum tag no CRC can be checked, so the message is rejected with
            ' <NAK> by the Catch below.
            If DatosProtocolo.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA) < 0 Then
                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
            End If
            'Calculo el CRC apartir de los bytes leidos
            Dim DATOS As String
            'Si llegan precedidos de <ACK>
            If DatosProtocolo.StartsWith("<ACK>") Then
                DATOS = Mid(DatosProtocolo, "<ACK>".Length + 1)
                'Si tambien llega el <START>
                If DATOS.StartsWith("<START>") Then DATOS = Mid(DATOS, "<START>".Length + 1)
            Else
                'Si solo llega el <START>
                If DatosProtocolo.StartsWith("<START>") Then
                    DATOS = Mid(DatosProtocolo, "<START>".Length + 1)
                Else
                    DATOS = Mid(DatosProtocolo, 1)
                End If
            End If
            'obtengo el texto desde el inicio hasta que aparezca <CK=
            DATOS = Mid(DATOS, 1, DATOS.IndexOf(PROTOCOLO.CHECKSUM_ETIQUETA))
            'Calculo el CRC
            Dim CRC_LEIDO As UInt16
            DATOS = FormatoASCII(DATOS, PROTOCOLO.CODIGO, PROTOCOLO.FINAL_DATOS_TAG)
            Dim LecturaConMacro As Boolean
            If Not (DatosProtocolo.StartsWith("REQ") Or DatosProtocolo.StartsWith("ANS")) Then
                LecturaConMacro = DatosProtocolo.IndexOf("<START>") >= 0
                If LecturaConMacro Then
                    DatosProtocolo = Mid(DatosProtocolo, DatosProtocolo.IndexOf("<START>") + "<START>".Length + 1)
                ElseIf DatosProtocolo.StartsWith("<ACK>") Then
                    DatosProtocolo = Mid(DatosProtocolo, "<ACK>".Length + 1)
                End If
            Else
                LecturaConMacro = False
            End If
            Dim OjoIzquierdo As New OjoPatron, OjoDerecho As New OjoPatron
            'Obtengo la cadena desde el inicio hasta <STOP>
            DatosProtocolo = Mid(DatosProtocolo, 1, DatosProtocolo.IndexOf("<STOP>"))
            ' The literal text "<CR>" separates fields and is turned into "*" before splitting, so
            ' a "*" inside a value would also split that field.
            DatosProtocolo = DatosProtocolo.Replace(FINAL_CAMPO, "*")
            Dim COLECCION_CAMPOS As Array
            COLECCION_CAMPOS = DatosProtocolo.Split("*")
            'Recorro los elementos del array de campos separados por *
            For Each SubCadena As String In COLECCION_CAMPOS
                'Si es nulo el elemento
                If SubCadena = "" Then
                    Continue For
                Else
                    ' Fields without "=" throw on CAMPOS(1) only in the cases that read it, and an
                    ' unknown label is skipped.
                    Dim CAMPOS As Array = SubCadena.Split("=")
                    Select Case CAMPOS(0).ToString.Trim.ToUpper
                        Case "REQ", "ANS"
                            REQ_ANS = CAMPOS(1).ToString.Trim
                        Case "JOB"
                            ' This drops the first and last characters, which are the quotes.
                            ' Example: "123" in quotes becomes 123.
                            JOB = Mid(CAMPOS(1).ToString.Trim, 2)
                            JOB = Mid(JOB, 1, JOB.Length - 1)
                            FORMA_TELEFORMNOU.JOB = JOB
                        Case "SN"
                            Dim SN_LEIDO As String = CAMPOS(1).ToString
                            strSerialNum = Replace(SN_LEIDO, """", "")
                            SerialNumTZ = strSerialNum
                        Case "CIRC", "HBOX", "VBOX", "FCRV", "CIRC3D"
                            ' Only fields listed in PROTOCOLO.DATOS are accepted. Any other listed
                            ' case field rejects the whole message.
                            If Not PROTOCOLO.DATOS.Contains(CAMPOS(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            ' In an INI exchange the shape and measurement fields are read but
                            ' ignored. Only REQ/ANS, JOB and SN take effect.
                            If REQ_ANS = "INI" Then
                                Continue For
                            End If
                            'Obtengo los valores de lectura del ojo derecho e izquierdo (CIRC=38.25;38.65)
                            Dim CAMPOS_AUX As Array = CAMPOS(1).ToString.Trim.Split(";")
                            'Si solo existe un punto en el array
                            If CAMPOS_AUX.Length = 1 Then
                                Array.Resize(Of String)(CAMPOS_AUX, 2)
                                CAMPOS_AUX(1) = ""
                            End If
                            'Si el primer punto es nulo y el segundo tuviese un numero relleno el primer elemento
                            If String.IsNullOrEmpty(CAMPOS_AUX(0)) Then CAMPOS_AUX(0) = "" & CAMPOS_AUX(1)
                            If String.IsNullOrEmpty(CAMPOS_AUX(1)) Then CAMPOS_AUX(1) = "" & CAMPOS_AUX(0)
                            Select Case CAMPOS(0).ToString.Trim.ToUpper
                                Case "CIRC"
                                    ' CIRC fills only an empty value while CIRC3D overwrites, so
                                    ' with PrefiereCRC3D the CIRC3D value wins whichever field
                                    ' arrives first.
                                    If String.IsNullOrEmpty(OjoIzquierdo.CIRCUNFERENCIA) Then
                                        OjoIzquierdo.CIRCUNFERENCIA = CAMPOS_AUX(0).ToString.Trim
                                    End If
                                    If CAMPOS_AUX.Length > 1 Then
                                        If String.IsNullOrEmpty(OjoDerecho.CIRCUNFERENCIA) Then
                                            OjoDerecho.CIRCUNFERENCIA = CAMPOS_AUX(1).ToString.Trim
                                        End If
                                    End If
                                Case "CIRC3D"
                                    If PrefiereCRC3D Then
                                        'OK El trazador indica q vienen puntos de 3er orden solo si el usuario quiere los puntos 3D
                                        OjoIzquierdo.CIRCUNFERENCIA = CAMPOS_AUX(0).ToString.Trim
                                        If CAMPOS_AUX.Length > 1 Then
                                            OjoDerecho.CIRCUNFERENCIA = CAMPOS_AUX(1).ToString.Trim
                                        End If
                                    End If
                                Case "HBOX"
                                    OjoIzquierdo.ALTURA_BOX = CAMPOS_AUX(0).ToString.Trim
                                    If CAMPOS_AUX.Length > 1 Then
                                        OjoDerecho.ALTURA_BOX = CAMPOS_AUX(1).ToString.Trim
                                    End If
                                Case "VBOX"
                                    OjoIzquierdo.ANCHURA_BOX = CAMPOS_AUX(0).ToString.Trim
                                    If CAMPOS_AUX.Length > 1 Then
                                        OjoDerecho.ANCHURA_BOX = CAMPOS_AUX(1).ToString.Trim
                                    End If
                                Case "FCRV"
                                    OjoIzquierdo.BASEGAFA = CAMPOS_AUX(0).ToString.Trim
                                    If CAMPOS_AUX.Length > 1 Then
                                        OjoDerecho.BASEGAFA = CAMPOS_AUX(1).ToString.Trim
                                    End If
                            End Select
                            Continue For
                        Case "DBL"
                            If Not PROTOCOLO.DATOS.Contains(CAMPOS(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            'Obtengo el puente
                            FORMA_TELEFORMNOU.PUENTE = CAMPOS(1).ToString.Trim
                            Continue For
                        Case "TRCFMT"
                            If Not PROTOCOLO.DATOS.Contains(CAMPOS(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If REQ_ANS = "INI" Then
                                Continue For
                            End If
                            'CUENTA DE PUNTOS: 500,LONGITUD DE PATRON: 5,TIPO POLINOMIO: 1,TIPO LECTURA: R
                            'CUENTA DE PUNTOS: 500,LONGITUD DE PATRON: 5,TIPO POLINOMIO: 1,TIPO LECTURA: S,1
                            Dim TIPO_LENTE As String, FORMATO_PUNTOS As Array
                            FORMATO_PUNTOS = CAMPOS(1).ToString.Trim.Split(";")
                            ' CInt throws on a non-numeric count, which makes the reply <NAK>.
                            FORMA_TELEFORMNOU.NUMERO_PUNTOS = CInt(FORMATO_PUNTOS(1))
                            FORMA_TELEFORMNOU.LONGITUD = CInt(FORMATO_PUNTOS(1))
                            ' CUENTA DE PUNTOS: 500,TIPO POLINOMIO: 1,TIPO LECTURA: R
                            'CUENTA DE PUNTOS: 500,TIPO POLINOMIO: 1,TIPO LECTURA: S,1
                            If FORMATO_PUNTOS.Length = 5 Then
                                TIPO_LENTE = FORMATO_PUNTOS(3).ToString.Trim.ToUpper
                            Else
                                ' CUENTA DE PUNTOS: 500,TIPO POLINOMIO: 1,TIPO LECTURA: R
                                'CUENTA DE PUNTOS: 500,TIPO POLINOMIO: 1,TIPO LECTURA: S,1
                                TIPO_LENTE = FORMATO_PUNTOS(2).ToString.Trim.ToUpper
                            End If
                            ' Side "R" takes the values at index 0 of each measurement field; any
                            ' other side takes index 1.
                            If Not String.IsNullOrEmpty(FORMA_TELEFORMNOU.PUNTOS_ORIGINALES) Then
                                ' Each point is stored with a trailing ";", and this drops the
                                ' last one. Example: "1;2;3;" becomes "1;2;3".
                                FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = Mid(FORMA_TELEFORMNOU.PUNTOS_ORIGINALES, 1, FORMA_TELEFORMNOU.PUNTOS_ORIGINALES.Length - 1)
                                ' A reading for either side closes the points collected so
                                ' far before this side's box values replace them.
                                ' DuplicacionRegistro must run after Add and before the fields
                                ' are reset, as in every other flush.
                                LecturasTrazador.Add(FORMA_TELEFORMNOU)
                                DuplicacionRegistro(FORMA_TELEFORMNOU)
                            End If
                            If TIPO_LENTE = "R" Then
                                FORMA_TELEFORMNOU.CIRCUNFERENCIA = OjoIzquierdo.CIRCUNFERENCIA
                                FORMA_TELEFORMNOU.ALTURA_BOX = OjoIzquierdo.ALTURA_BOX
                                FORMA_TELEFORMNOU.ANCHURA_BOX = OjoIzquierdo.ANCHURA_BOX
                                FORMA_TELEFORMNOU.BASEGAFA = OjoIzquierdo.BASEGAFA
                            Else
                                FORMA_TELEFORMNOU.CIRCUNFERENCIA = OjoDerecho.CIRCUNFERENCIA
                                FORMA_TELEFORMNOU.ALTURA_BOX = OjoDerecho.ALTURA_BOX
                                FORMA_TELEFORMNOU.ANCHURA_BOX = OjoDerecho.ANCHURA_BOX
                                FORMA_TELEFORMNOU.BASEGAFA = OjoDerecho.BASEGAFA
                            End If
                            ' Setting TIPO_PUNTOS marks that a shape is open, so a later "A"
                            ' record or the checksum field closes and stores it.
                            FORMA_TELEFORMNOU.TIPO_PUNTOS = "R"
                            FORMA_TELEFORMNOU.LENTE = TIPO_LENTE
                            FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = ""
                        Case "R"
                            If Not PROTOCOLO.DATOS.Contains(CAMPOS(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If REQ_ANS <> "INI" Then FORMA_TELEFORMNOU.PUNTOS_ORIGINALES += CAMPOS(1).ToString.Trim & ";"
                        Case "A"
                            If Not PROTOCOLO.DATOS.Contains(CAMPOS(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If REQ_ANS <> "INI" Then
                                If FORMA_TELEFORMNOU.TIPO_PUNTOS <> "A" AndAlso FORMA_TELEFORMNOU.TIPO_PUNTOS <> "G" Then
                                    ' If no points were collected, Length - 1 is -1, Mid throws
                                    ' and the reply is <NAK>.
                                    FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = Mid(FORMA_TELEFORMNOU.PUNTOS_ORIGINALES, 1, FORMA_TELEFORMNOU.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(FORMA_TELEFORMNOU)
                                    DuplicacionRegistro(FORMA_TELEFORMNOU)
                                    FORMA_TELEFORMNOU.TIPO_PUNTOS = "G" 'g= "TEMPORAL"
                                    FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = ""
                                End If
                                FORMA_TELEFORMNOU.PUNTOS_ORIGINALES += CAMPOS(1).ToString.Trim & ";"
                            End If
                        Case "ZFMT"
                            If Not PROTOCOLO.DATOS.Contains(CAMPOS(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If REQ_ANS <> "INI" Then
                                FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = Mid(FORMA_TELEFORMNOU.PUNTOS_ORIGINALES, 1, FORMA_TELEFORMNOU.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(FORMA_TELEFORMNOU)
                                Dim ZCoord As Double = 0, ZHeight As Double = 0, ZInt As Double = 0
                                '7.CALCULO DE BOXING
                                CalculaBoxing(ZCoord, ZHeight, ZInt, FORMA_TELEFORMNOU.PUNTOS_ORIGINALES, FORMA_TELEFORMNOU.NUMERO_PUNTOS)
                                DuplicacionRegistro(FORMA_TELEFORMNOU)
                                FORMA_TELEFORMNOU.TIPO_PUNTOS = "A" 'A="PROG"
                                FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = ""
                            End If
                        Case "Z"
                            If Not PROTOCOLO.DATOS.Contains(CAMPOS(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If REQ_ANS <> "INI" Then FORMA_TELEFORMNOU.PUNTOS_ORIGINALES += CAMPOS(1).ToString.Trim & ";"
                        Case "ZA"
                            If Not PROTOCOLO.DATOS.Contains(CAMPOS(0).ToString.Trim.ToUpper) Then
                                Throw New ExcepcionProtocol(PROTOCOLO.DESCRICION)
                            End If
                            If REQ_ANS <> "INI" Then
                                If FORMA_TELEFORMNOU.TIPO_PUNTOS <> "ZA" Then
                                    FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = Mid(FORMA_TELEFORMNOU.PUNTOS_ORIGINALES, 1, FORMA_TELEFORMNOU.PUNTOS_ORIGINALES.Length - 1)
                                    LecturasTrazador.Add(FORMA_TELEFORMNOU)
                                    DuplicacionRegistro(FORMA_TELEFORMNOU)
                                    FORMA_TELEFORMNOU.TIPO_PUNTOS = "ZA"
                                    FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = ""
                                End If
                                FORMA_TELEFORMNOU.PUNTOS_ORIGINALES += CAMPOS(1).ToString.Trim & ";"
                            End If
                        Case PROTOCOLO.FINAL_DATOS_TAG & PROTOCOLO.CHECKSUM_ETIQUETA, PROTOCOLO.CHECKSUM_ETIQUETA
                            'Obtengo el CRC de la forma,formado por el CHECKSUM_ETIQUETA
                            CRC_LEIDO = CType(CAMPOS(1), UInt16)
                            ' The last open shape is stored only when a TRCFMT was seen. Otherwise
                            ' TIPO_PUNTOS is still empty and nothing is added.
                            If Not String.IsNullOrEmpty(FORMA_TELEFORMNOU.TIPO_PUNTOS) Then
                                FORMA_TELEFORMNOU.PUNTOS_ORIGINALES = Mid(FORMA_TELEFORMNOU.PUNTOS_ORIGINALES, 1, FORMA_TELEFORMNOU.PUNTOS_ORIGINALES.Length - 1)
                                LecturasTrazador.Add(FORMA_TELEFORMNOU)
                            End If
                    End Select
                End If
            Next
            Dim RESPUESTA As String = ""
            ' The CRC covers only the text after any leading <ACK> and <START> and before the
            ' checksum tag, in the form FormatoASCII returns. If no checksum field is matched in
            ' the loop, CRC_LEIDO stays 0.
            Dim CRCcalculado As UInt16 = CRC16_BigEndian(DATOS.ToCharArray)
            If CRC_LEIDO <> CRCcalculado Then
                RESPUESTA = "<NAK>"
                ' A bad checksum removes only the readings this call added, walking back from the
                ' end to the count taken on entry, so earlier readings in the shared list survive.
                ' Example: 2 entries on entry and 3 added removes indices 4, 3 and 2.
                For i As Integer = LecturasTrazador.Count - 1 To nLecturasIniciales Step -1
                    LecturasTrazador.RemoveAt(i)
                Next
            Else
                ' <START> is echoed only when the request came with it. JOB is sent back with its
                ' quotes restored. Example: JOB 123 without <START> gives
                ' <ACK>ANS=...<CR>JOB="123"<CR>STATUS=0<CR><STOP>.
                RESPUESTA = "<ACK>" & IIf(LecturaConMacro, "<START>", "") & "ANS=" & REQ_ANS & FINAL_CAMPO & IIf(JOB <> "", "JOB=""" & JOB & """" & FINAL_CAMPO, "") & "STATUS=0<CR>" & "<STOP>"
            End If
            Return RESPUESTA
        Catch ex As Exception
            ' Any exception, including a missing "=" value or a bad number, is answered with <NAK>
            ' and not rethrown.
            For i As Integer = LecturasTrazador.Count - 1 To nLecturasIniciales Step -1
                LecturasTrazador.RemoveAt(i)
            Next
            Return "<NAK>"
        Finally
            FORMA_TELEFORMNOU = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Graba los datos descargados del trazador desde el PDA, o cargados desde fichero Dat del Trazador
    ''' </summary>
    ''' <param name="BBDD">
    ''' Referencia a la clase de la que se accede a base de datos
    ''' </param>
    ''' <param name="LecturasTrazador">
    ''' Array de array de objetos entre el que se encuentran las lecturas de los trazadores
    ''' </param>
    ''' <returns>
    ''' True/False
    ''' </returns>
    ''' <remarks></remarks>
    Public Function saveDatos_TRAZADOR(ByRef BBDD As Object, ByRef LecturasTrazador As System.Collections.ArrayList) As Boolean Implements ITrazador.saveDatos_TRAZADOR
        Dim grabadoOK As Boolean = False
        Try
            'Obtengo de la primera posicion del array(Program_Prog_Tracer) el numero de puntos para calcular el limite mecanizado
            grabadoOK = ElaboracionForma_OK(LecturasTrazador, LecturasTrazador(0).NUMERO_PUNTOS)
            ' Readings that fail validation are not saved, and False is returned.
            If Not grabadoOK Then Return grabadoOK
            grabadoOK = GrabacionDatos_TRAZADOR(BBDD, MODELO, LecturasTrazador)
        Catch ex As Exception
            grabadoOK = False
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "TrazadorTELEFORM_NOU.saveDatos_TRAZADOR")
            'Si hubiese error se cancela
            Throw ex
        End Try
        Return grabadoOK
    End Function

#End Region
End Class

#End Region
End Namespace
