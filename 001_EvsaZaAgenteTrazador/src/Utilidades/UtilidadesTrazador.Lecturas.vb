Imports System.IO
Imports System.Data.SQLite
Imports System.Globalization
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.AgenteTrazador.Clases
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.AgenteTrazador.Excepciones

Namespace Utilidades

    Partial Public Module UtilidadesTrazador

#Region "Lecturas del trazador"

        ''' <summary>
        ''' Número de serie (SN=) del último trazador que lo ha enviado; se graba con sus lecturas.
        ''' </summary>
        Public SerialNumTZ As String = ""

        ''' <summary>
        ''' Medidas de un ojo (una columna de CIRC, HBOX, VBOX y FCRV) hasta copiarlas a sus lecturas.
        ''' </summary>
        Public Class OjoPatron
            Public CIRCUNFERENCIA As String
            Public ALTURA_BOX As String
            Public ANCHURA_BOX As String
            Public BASEGAFA As String
        End Class

        ''' <summary>
        ''' Crea la clase del modelo de trazador elegido (los nombres de cmbTrazador). Los modelos
        ''' sin clase propia no se ofrecen.
        ''' </summary>
        ''' <param name="Nombre">Modelo de trazador</param>
        ''' <param name="ModoCirc3D">"S" si la circunferencia ha de tomarse de CIRC3D</param>
        Public Function IniciarAgenteTrazador(ByVal Nombre As String, ByVal ModoCirc3D As String) As Object
            Dim Agente As ITrazador
            Select Case Nombre.Trim.ToUpper
                Case "OMA GENERICO" : Agente = New clsOMA_Generic
                Case "TELEFORM" : Agente = New clsTELEFORM
                Case "TELEFORM_NOU" : Agente = New clsTELEFORM_NOU
                Case "BRIOT" : Agente = New clsBRIOT
                Case "PHI" : Agente = New clsPHI
                Case "TESS" : Agente = New clsTESS
                Case "HOYA" : Agente = New clsHOYA
                Case "HOYA GT-5000" : Agente = New clsHoyaGT5000
                Case "NIDEK_OMA" : Agente = New clsNIDEKOma
                Case "NIDEK 980" : Agente = New clsNIDEK_980
                Case "NIDEK ICE1200" : Agente = New clsNidek_ICE_1200
                Case "S-TRACER" : Agente = New clsSTRACER
                Case "WECO TRACE II HC" : Agente = New clsWECO_TRACEII_HC
                Case "FD-80" : Agente = New clsFD_80
                Case "VISLO ST88" : Agente = New clsVisloST88
                Case "TOPCON FR-50" : Agente = New clsTOPCON_FR50
                Case Else
                    Throw New ExcepcionTrazador(eTipoErrorTrazador.trzIstancia)
            End Select
            Agente.PrefiereCRC3D = (ModoCirc3D = "S")
            Return Agente
        End Function

        ''' <summary>
        ''' Deja en Lectura una copia nueva de sí misma, para seguir llenándola sin tocar la que ya
        ''' está en la lista de lecturas.
        ''' </summary>
        Public Sub DuplicacionRegistro(ByRef Lectura As clsLecturasTrazador)
            Dim Copia As New clsLecturasTrazador
            For Each Propiedad As Reflection.PropertyInfo In GetType(clsLecturasTrazador).GetProperties()
                If Propiedad.CanWrite Then Propiedad.SetValue(Copia, Propiedad.GetValue(Lectura, Nothing), Nothing)
            Next
            Lectura = Copia
        End Sub

        ''' <summary>
        ''' CRC de OMA: CRC-16 CCITT (polinomio 1021h, valor inicial 0, bit de más peso primero), sobre
        ''' los bytes desde tras el inicio de trama hasta el fin de datos (RS) incluido.
        ''' "123456789" da 12739 (31C3h).
        ''' </summary>
        Public Function CRC16_BigEndian(ByVal Datos() As Byte) As UShort
            Dim Crc As Integer = 0
            For Each Dato As Byte In Datos
                Crc = Crc Xor (CInt(Dato) << 8)
                For i As Integer = 1 To 8
                    Crc = If((Crc And &H8000) <> 0, (Crc << 1) Xor &H1021, Crc << 1) And &HFFFF
                Next
            Next
            Return CUShort(Crc)
        End Function

        Public Function CRC16_BigEndian(ByVal Datos() As Char) As UShort
            Return CRC16_BigEndian(Array.ConvertAll(Datos, Function(c) CByte(AscW(c) And &HFF)))
        End Function

        ''' <summary>
        ''' Etiquetas de texto de los caracteres de control de cada protocolo, en el orden en que se
        ''' cambian. OMA abre la trama con FS y la cierra con GS; los demás con STX y ETX. La
        ''' etiqueta de fin de datos es RS en OMA y LF + CR en los demás.
        ''' </summary>
        Private Function EtiquetasControl(ByVal Codigo As String, ByVal FinalTag As String) As String(,)
            Dim OMA As Boolean = (Codigo = "OMAStd")
            Return New String(,) {{FinalTag, If(OMA, Chr(30), vbLf & vbCr)}, {"<START>", If(OMA, Chr(28), Chr(2))}, {"<STOP>", If(OMA, Chr(29), Chr(3))},
                                  {"<ACK>", Chr(6)}, {"<NAK>", Chr(21)}, {"<ENQ>", Chr(5)}, {"<CR>", vbCr}, {"<LF>", vbLf}}
        End Function

        ''' <summary>
        ''' Pasa las etiquetas de control del texto (&lt;ACK&gt;, &lt;START&gt;, &lt;CR&gt;...) a
        ''' los caracteres que viajan por la línea.
        ''' </summary>
        Public Function FormatoASCII(ByVal Datos As String, ByVal Codigo As String, ByVal FinalTag As String) As String
            Dim Etiquetas As String(,) = EtiquetasControl(Codigo, FinalTag)
            For i As Integer = 0 To Etiquetas.GetUpperBound(0)
                If Not String.IsNullOrEmpty(Etiquetas(i, 0)) Then Datos = Datos.Replace(Etiquetas(i, 0), Etiquetas(i, 1))
            Next
            Return Datos
        End Function

        ''' <summary>
        ''' Lo contrario de FormatoASCII: escribe los caracteres de control recibidos como etiquetas.
        ''' </summary>
        Public Function FormatoProtocolo(ByVal Datos As String, ByVal Codigo As String, ByVal FinalTag As String) As String
            Dim Etiquetas As String(,) = EtiquetasControl(Codigo, FinalTag)
            For i As Integer = 0 To Etiquetas.GetUpperBound(0)
                If Not String.IsNullOrEmpty(Etiquetas(i, 0)) Then Datos = Datos.Replace(Etiquetas(i, 1), Etiquetas(i, 0))
            Next
            Return Datos
        End Function

        ''' <summary>
        ''' Prepara una lectura para verla en detalle: un registro por línea y el CRC en la suya.
        ''' </summary>
        Public Sub FormatoDetalle(ByRef Datos As String, ByVal FinalTag As String, ByVal ChecksumTag As String, ByVal FinalCampo As String)
            Datos = Datos.Replace(FinalCampo, FinalCampo & vbCrLf).Replace(FinalTag & ChecksumTag, FinalTag & vbCrLf & ChecksumTag)
        End Sub

        ''' <summary>
        ''' Comprueba que la lectura está completa: cada registro trae tantos puntos como anuncia.
        ''' </summary>
        Public Function LecturaTrazador_OK(ByVal LecturasTrazador As ArrayList) As Boolean
            If LecturasTrazador.Count = 0 Then Return False
            For Each Lectura As clsLecturasTrazador In LecturasTrazador
                If Lectura.NUMERO_PUNTOS <= 0 OrElse Lectura.PUNTOS_ORIGINALES.Split(";"c).Length <> Lectura.NUMERO_PUNTOS Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Comprueba que todas las lecturas traen NumPuntos puntos (los de la primera) y pasa sus
        ''' puntos de centésimas a milímetros (o grados) en PUNTOS_CALCULADOS. Sin puntos no hay
        ''' nada que grabar.
        ''' </summary>
        Public Function ElaboracionDatos_OK(ByRef LecturasTrazador As ArrayList, ByVal NumPuntos As Integer) As Boolean
            If NumPuntos <= 0 Then Return False
            For Each Lectura As clsLecturasTrazador In LecturasTrazador
                Dim Puntos() As String = Lectura.PUNTOS_ORIGINALES.Split(";"c)
                If Puntos.Length <> NumPuntos Then Return False
                Lectura.PUNTOS_CALCULADOS = String.Join(";", Array.ConvertAll(Puntos, Function(p) (Val(p) / 100).ToString(CultureInfo.InvariantCulture)))
            Next
            Return True
        End Function

        ''' <summary>
        ''' Rehace la forma con clsGestorForma: deja en PUNTOS_CALCULADOS los puntos de la forma
        ''' llevados de los NumPuntos recibidos a los 600 de la forma.
        ''' </summary>
        Public Function ElaboracionForma_OK(ByRef LecturasTrazador As ArrayList, ByVal NumPuntos As Integer) As Boolean
            If NumPuntos <= 0 Then Return False
            Try
                Dim Forma As New clsGestorForma(LecturasTrazador, NumPuntos, 600)
                Forma.TransformarDatos()
                Return True
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "UtilidadesTrazador.ElaboracionForma_OK")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Graba las lecturas en LECTURAS como un trabajo: un mismo ID_JOB (que, con la fecha, el
        ''' trazador y su número de serie, queda también en cada lectura).
        ''' </summary>
        Public Function GrabacionDatos_TRAZADOR(ByRef BBDD As Object, ByVal Modelo As String, ByRef LecturasTrazador As ArrayList) As Boolean
            Dim Ahora As Date = Now
            BBDD.Conectar()
            Dim Conexion As SQLiteConnection = BBDD.Conexion
            Dim Transaccion As SQLiteTransaction = Conexion.BeginTransaction()
            Try
                For Each Lectura As clsLecturasTrazador In LecturasTrazador
                    With Lectura
                        .ID_JOB = Ahora.ToString("yyyyMMddHHmmssfff")
                        .FECHA = Ahora.ToString("yyyyMMddHHmmss")
                        .TRAZADOR = Modelo
                        If String.IsNullOrEmpty(.SN) Then .SN = SerialNumTZ
                        Dim Valores() As Object = {.ID_JOB, .JOB, .FECHA, .TRAZADOR, .LENTE, .TIPO_PUNTOS, .PUENTE, .ALTURA_BOX, .ANCHURA_BOX, .NUMERO_PUNTOS, .LONGITUD,
                                                   .PUNTOS_ORIGINALES, .PUNTOS_CALCULADOS, .PUNTOS_HEX, .CIRCUNFERENCIA, Modelo, .SN, .BASEGAFA}
                        Dim Insercion As New SQLiteCommand("INSERT INTO LECTURAS (ID_JOB, JOB, FECHA, TRAZADOR, LENTE, TIPOPUNTOS, PUENTE, ALTURABOX, ANCHURABOX, NUMPUNTOS, LONGITUD, " &
                                                           "PUNTOS_ORIGINALES, PUNTOS_CALCULADOS, PUNTOS_HEX, PERIMETRO, MODELO, NSERIE, BASEGAFA) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, " &
                                                           "@p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17)", Conexion, Transaccion)
                        For i As Integer = 0 To Valores.Length - 1
                            Insercion.Parameters.Add(New SQLiteParameter("@p" & i, If(Valores(i), "")))
                        Next
                        Insercion.ExecuteNonQuery()
                    End With
                Next
                Transaccion.Commit()
                Return True
            Catch ex As Exception
                Transaccion.Rollback()
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "UtilidadesTrazador.GrabacionDatos_TRAZADOR")
                Return False
            Finally
                BBDD.Cerrar()
            End Try
        End Function

        ''' <summary>
        ''' Indica si dos radios seguidos de la forma (cerrada: el último con el primero) se
        ''' diferencian en más de Diferencia (centésimas de mm, como los radios).
        ''' </summary>
        Public Function bMiraDiferenciaRadios(ByVal Puntos As String, ByVal Diferencia As Double) As Boolean
            Dim Radios() As Double = Array.ConvertAll(Puntos.Split(";"c), Function(p) Val(p))
            For i As Integer = 0 To Radios.Length - 1
                If Math.Abs(Radios(i) - Radios((i + 1) Mod Radios.Length)) > Diferencia Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Caja (alto y ancho, en mm) y perímetro (en centésimas de mm, como los radios) de una
        ''' forma dada por NumPuntos radios en centésimas de mm, repartidos por igual desde 0°.
        ''' </summary>
        Public Sub CalculaBoxing(ByRef Alto As Double, ByRef Ancho As Double, ByRef Perimetro As Double, ByVal Puntos As String, ByVal NumPuntos As Integer)
            Dim Radios() As String = Puntos.Split(";"c)
            Dim X(NumPuntos - 1) As Double
            Dim Y(NumPuntos - 1) As Double
            Perimetro = 0
            For i As Integer = 0 To NumPuntos - 1
                X(i) = Val(Radios(i)) * Math.Cos(2 * Math.PI * i / NumPuntos)
                Y(i) = Val(Radios(i)) * Math.Sin(2 * Math.PI * i / NumPuntos)
                If i > 0 Then Perimetro += Math.Sqrt((X(i) - X(i - 1)) ^ 2 + (Y(i) - Y(i - 1)) ^ 2)
            Next
            Perimetro += Math.Sqrt((X(0) - X(NumPuntos - 1)) ^ 2 + (Y(0) - Y(NumPuntos - 1)) ^ 2)
            Ancho = (X.Max - X.Min) / 100
            Alto = (Y.Max - Y.Min) / 100
        End Sub

        ''' <summary>
        ''' Desempaqueta un bloque de puntos comprimidos (todo lo que sigue a R=, A=, Z= o ZA= hasta
        ''' el CR), como la lectura byte a byte: dos bytes de valor absoluto (primero el bajo),
        ''' luego pasos de un byte con signo; 80h anuncia otro valor absoluto y 1Bh hace que el
        ''' byte siguiente valga 128 menos. Con N = 1 el bloque empieza por 80h y lo anterior a esa
        ''' marca (el relleno que se le pone delante) no son puntos.
        ''' </summary>
        Public Sub Desempaqueta(ByVal Bytes() As Byte, ByRef Valores() As Integer, ByVal N As Integer)
            Dim Puntos As New List(Of Integer)
            Dim Valor As Integer = 0
            Dim BytesAbsoluto As Integer = 2
            Dim Restar As Boolean = False
            For Each Dato As Byte In Bytes
                If Dato = &H1B Then
                    Restar = True
                ElseIf BytesAbsoluto = 0 And Dato = &H80 Then
                    If N = 1 Then Puntos.Clear() : N = 0
                    BytesAbsoluto = 2
                Else
                    Dim Paso As Integer = If(Restar, Dato - 128, If(BytesAbsoluto > 0 Or Dato < 128, Dato, Dato - 256))
                    Restar = False
                    If BytesAbsoluto = 2 Then
                        Valor = Paso
                        BytesAbsoluto = 1
                        Continue For
                    End If
                    Valor += If(BytesAbsoluto = 1, Paso * 256, Paso)
                    BytesAbsoluto = 0
                    Puntos.Add(Valor)
                End If
            Next
            Valores = Puntos.ToArray
        End Sub

#End Region

#Region "Importación de ficheros OMA"

        ''' <summary>
        ''' Importa una lectura OMA (el texto OMA, o si viene vacío el fichero Carpeta\Fichero) y la
        ''' graba como una lectura del trazador OMA genérico. Devuelve "" o el motivo del fallo.
        ''' </summary>
        ''' <param name="Lecturas">Si no es Nothing, recibe las lecturas grabadas</param>
        ''' <param name="FicherosOMA">Si no es Nothing, recibe las lecturas grabadas</param>
        Public Function ImportaFichero(ByVal Fichero As String, ByVal Carpeta As String, ByRef Lecturas As List(Of clsLecturasTrazador), ByVal OMA As String,
                                      Optional ByVal MostrarMensajes As Boolean = False, Optional ByVal FicherosOMA As ArrayList = Nothing) As String
            Dim Mensaje As String = ""
            Try
                Dim Datos As String = If(String.IsNullOrEmpty(OMA), File.ReadAllText(Carpeta.TrimEnd("\"c, "/"c) & "\" & Fichero), OMA)
                Dim Agente As New clsOMA_Generic
                Agente.FINAL_CAMPO = "<CR><LF>"
                Agente.TIPO_CODIFICACION_PUNTOS = "1"

                ' El fichero guarda los registros sin la trama de la línea serie: se enmarcan como
                ' los enviaría el trazador (inicio, fin de datos, CRC, fin) y los lee su clase.
                Dim Cuerpo As String = ""
                For Each Registro As String In Datos.Split(New String() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    If Not Registro.Trim.ToUpper.StartsWith(Agente.PROTOCOLO.CHECKSUM_ETIQUETA) Then Cuerpo &= Registro.Trim & Agente.FINAL_CAMPO
                Next
                Cuerpo &= Agente.PROTOCOLO.FINAL_DATOS_TAG
                Dim Crc As UShort = CRC16_BigEndian(FormatoASCII(Cuerpo, Agente.PROTOCOLO.CODIGO, Agente.PROTOCOLO.FINAL_DATOS_TAG).ToCharArray)

                Dim LecturasFichero As New ArrayList
                If Agente.getDatos_TRAZADOR("<START>" & Cuerpo & Agente.PROTOCOLO.CHECKSUM_ETIQUETA & "=" & Crc & Agente.FINAL_CAMPO & "<STOP>", New ArrayList, LecturasFichero) = "<NAK>" Then
                    Mensaje = Fichero & ": " & Agente.PROTOCOLO.DESCRICION
                ElseIf Not LecturaTrazador_OK(LecturasFichero) OrElse Not Agente.saveDatos_TRAZADOR(IniciarBaseDeDatos(), LecturasFichero) Then
                    Mensaje = Fichero & ": no trae una lectura completa que grabar."
                Else
                    For Each Lectura As clsLecturasTrazador In LecturasFichero
                        If Lecturas IsNot Nothing Then Lecturas.Add(Lectura)
                        If FicherosOMA IsNot Nothing Then FicherosOMA.Add(Lectura)
                    Next
                End If
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "UtilidadesTrazador.ImportaFichero")
                Mensaje = "Error importando fichero: " & Fichero & " (" & ex.Message & ")"
            End Try

            If MostrarMensajes And Mensaje <> "" Then MsgBox(Mensaje, MsgBoxStyle.Critical, "Importación Ficheros")
            Return Mensaje
        End Function

        ''' <summary>
        ''' Importa las lecturas OMA que el trazador deja en la carpeta de importación. Cada fichero
        ''' importado pasa a su subcarpeta Importados (sustituyendo al del mismo nombre); los que no
        ''' se pueden importar se quedan y se anotan en el log.
        ''' </summary>
        Public Sub CapturaLecturesEssilor(ByVal Ruta As String)
            Try
                Dim Importados As String = Ruta.TrimEnd("\"c, "/"c) & "\Importados"
                For Each Fichero As String In Directory.GetFiles(Ruta)
                    Dim Mensaje As String = ImportaFichero(Path.GetFileName(Fichero), Ruta, Nothing, "")
                    If Mensaje <> "" Then
                        LogAgenteTrazador.EscribirEventLog(Mensaje, "Utilidades.CapturaLecturesEssilor")
                    Else
                        Directory.CreateDirectory(Importados)
                        File.Delete(Importados & "\" & Path.GetFileName(Fichero))
                        File.Move(Fichero, Importados & "\" & Path.GetFileName(Fichero))
                    End If
                Next
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "Utilidades.CapturaLecturesEssilor")
            End Try
        End Sub

#End Region

    End Module

End Namespace
