Imports System.Net.Sockets
Imports System.Text

Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Excepciones

Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private"

    'Variables para el tratamiento de trazas con formato cadena de caracteres
    'tipo: <hora><fecha><dato>valor<dato>valor...final cadena

    'Variables para el tratamiento de trazas con formato cadena de caracteres
    'tipo: fin_cabecera<dato>valor<dato>valor...fin_cadena.
    'y para el caso de que sea una cadena de caracteres con trazas y cabecera
    'tipo: <hora><fecha>fin_cabecera<dato>valor<dato>valor...fin_cadena.
    '***

    'Variables utilizadas para la descompresión de bits

    '****

#End Region

    ''' <summary>
    ''' Handles the buffered DatosTrazador once it holds a whole reading. The reply goes to the
    ''' serial port when s is Nothing, otherwise to the socket. After the optician's checks, the
    ''' readings are saved to file and database.
    ''' </summary>
    Private Sub TrataDatos(ByVal FormatoRepresentacionDatos As Enumeraciones.eFormatoRepresentacionDatos, Optional ByRef s As Socket = Nothing)

        Dim sRespuesta As String
        Dim cadena As String
        Dim bufferEntrada() As Byte
        Dim RespuestaTrazador As String
        Dim ex As ExcepcionTrazador

        Try
            'el método FormatoProtocolo() lo que hace es adecuar el formato
            'de la cadena leída en función del trazador procedente
            'en el caso del trazador Goniómetro o un OMA estándar, lo que hace es
            'homogeneizar la cadena de caracteres recibida procedente del
            'trazador con un formato de campo válido. En el caso del NIDEK 6000,
            'lo que hace concretamente es transformar la cadena recibida con formato
            'byte-ASCII a un formato estándar, listo para ser escrito en el
            'buffer del puerto serie o bien para ser escrito en un socket y a su
            'vez para ser tratada para su guardado en BBDD.

            cadena = FormatoProtocolo(DatosTrazador, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG)

            ' Nothing is done until both the start and stop tags are present. DatosTrazador is
            ' cleared only after a reply, so partial data keeps building up until the reading is
            ' complete.
            If (cadena.StartsWith("<START>") Or cadena.StartsWith("<ACK><START>")) And _
            (cadena.EndsWith("<STOP>") Or cadena.EndsWith("<STOP><ACK>")) Then
                'si la longitud de la cadena de caracteres es menor que
                'la cadena de caracteres leída, entonces quiere decir que hay más
                'de una lectura en la cadena que se ha leído. Lo que se hace es
                'leer por parejas de <START>...<STOP> para tratar los datos de
                'cada lectura por separado.

                cadena = Mid(cadena, 1, cadena.IndexOf("<STOP>") + "<STOP>".Length)

                'limpiamos el control que contiene los datos de progreso
                'de tratamiento de las lecturas
                LimpiaProgresoTexto("")

                'MOSTRAMOS la lectura
                If Not cadena.Contains("ANS=EDG") And Not cadena.Contains("REQ=EDG") Then
                    ' BeginInvoke hands the display to the UI thread without waiting for it.
                    BeginInvoke(New EscribeLectura(AddressOf Lectura), New Object() {cadena})
                End If

                'A partir de un formato estándar, se procesan los datos y se genera una 
                'respuesta estándar en formato estándar.
                RespuestaTrazador = Agente_TRAZADOR.getDatos_TRAZADOR(cadena, BytesLeidos, LecturasTrazador)
                ' The list passed to getDatos_TRAZADOR is replaced with an empty one, so the next
                ' transmission does not mix in these bytes.
                BytesLeidos = Nothing
                BytesLeidos = New ArrayList()
                If RespuestaTrazador <> "" Then

                    If s Is Nothing Then
                        ' HOYA GT-3000 gets the reply with no line ending. OMA GENERICO chooses by
                        ' ESCRIBIR_WRITE. All others get WriteLine, which appends
                        ' PuertoSerie.NewLine.
                        If Trazador.ToUpper = "HOYA GT-3000" Then
                            PuertoSerie.Write(FormatoASCII(RespuestaTrazador, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG))
                        ElseIf Trazador.ToUpper = "OMA GENERICO" Then
                            If Agente_TRAZADOR.ESCRIBIR_WRITE = "S" Then
                                PuertoSerie.Write(FormatoASCII(RespuestaTrazador, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG))
                            Else
                                PuertoSerie.WriteLine(FormatoASCII(RespuestaTrazador, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG))
                            End If
                        Else
                            PuertoSerie.WriteLine(FormatoASCII(RespuestaTrazador, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG))
                        End If
                    Else
                        sRespuesta = FormatoASCII(RespuestaTrazador, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG)
                        ' The socket reply is sent as UTF-16 with two bytes per character, so the
                        ' peer must decode it the same way.
                        bufferEntrada = Encoding.Unicode.GetBytes(sRespuesta)
                        s.Send(bufferEntrada)
                    End If

                    If cbxSaveTracesComm.Checked Then
                        GuardaLecturaBufferPortSerie("TrataDatos.Envia", Nothing, FormatoASCII(RespuestaTrazador, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG))
                    End If

                    'MOSTRAMOS la respuesta estándarizada al trazador, pero en formato correcto
                    If Not RespuestaTrazador.Contains("ANS=EDG") Then
                        BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), New Object() {FormatoProtocolo(RespuestaTrazador, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG)})
                    End If

                    ' Buffers are cleared only when a reply was produced. If getDatos_TRAZADOR
                    ' returns "", the data stays and the next call retries with more bytes
                    ' appended.
                    DatosTrazador = ""
                    sTemporal = ""

                    'si hay lectura, la guardamos
                    If LecturasTrazador.Count > 0 Then
                        If Not LecturaTrazador_OK(LecturasTrazador) Then
                            If cadena.StartsWith("<ACK>") Or cadena.StartsWith("<START>") Then
                                ex = New ExcepcionTrazador(eTipoErrorTrazador.trzLecturas)
                                LogAgenteTrazador.EscribirEventLog(ex.ToString, "RECEPCIÓN DE DATOS (OMA Std.)")
                                ' MsgBox blocks this thread until the optician dismisses it.
                                MsgBox(ex.ToString, MsgBoxStyle.Critical, Text.Trim)
                            End If
                            ' This skips the file, the database and the screen cleanup. Finally
                            ' still resets the decoder.
                            Exit Sub
                        End If


                        '13-01-2012
                        'En los bits se guarda el total de bytes leidos del buffer del puerto serie.
                        If cbxGuardarFicheros.Checked Then 'MUESTRA DE CARACTERES LEÍDOS
                            ' Any failure while writing the text file is swallowed, so the reading
                            ' still goes on to the checks and the database.
                            Try
                                Dim FicheroDestino As String = ""
                                If cbxSiempreMismoFichero.Checked Then
                                    FicheroDestino = txtRutaGuardarFicheros.Text + "\" + txtNombreFicheroGuardar.Text
                                Else
                                    'Comprobamos si el fichero de destino es el mismo o lo creamos
                                    'Solo hacemos comprobación con la primera lectura
                                    Dim Lectura As clsLecturasTrazador = LecturasTrazador.Item(0)
                                    ' The file name comes from the JOB of the first reading only.
                                    FicheroDestino = txtRutaGuardarFicheros.Text + "\" + Lectura.JOB + ".txt"
                                    Dim CarpetaDestino As String = System.IO.Path.GetFullPath(txtRutaGuardarFicheros.Text + "\")
                                    ' When JOB resolves to a path outside the chosen folder, Exit
                                    ' Try skips writing the file.
                                    If Not System.IO.Path.GetFullPath(FicheroDestino).StartsWith(CarpetaDestino, StringComparison.OrdinalIgnoreCase) Then
                                        Exit Try
                                    End If
                                End If '13-01-2012

                                'Guardamos el resultado de las bytes leídas
                                Dim BufferPuertoSerie As String = ""
                                Dim str As String = cadena
                                LimpiaCaracteresComm(str, "OMAStd", Agente_TRAZADOR.PROTOCOLO.FINAL_DATOS_TAG) 'OMA Std

                                CreaFicheroTextoConUltimaCadena(FicheroDestino, str, Agente_TRAZADOR.final_campo, BufferPuertoSerie)

                            Catch ex2 As Exception

                            End Try
                        End If

                        If Trazador.ToUpper = "OMA GENERICO" Then
                            SetText(Agente_TRAZADOR.MODELO_TRAZADOR)
                        End If

                        'Mirar cuál es la lente y en función de ella obtener la ALTURA y ANCHURA
                        'de BOXING
                        'Que sólo se mire si el trazador sólo captura La altura y anchura y el perímetro
                        Dim Altura As String = ""
                        Dim Anchura As String = ""
                        Dim alturaL As String = ""
                        Dim anchuraL As String = ""
                        Dim PerimetroR As String = ""
                        Dim PerimetroL As String = ""
                        ' This fills in boxing only from radius ("R") points. With several
                        ' readings for one lens, the last one wins.
                        For Each Lectura As clsLecturasTrazador In LecturasTrazador
                            If Val(Lectura.ALTURA_BOX) = 0 Or Val(Lectura.ANCHURA_BOX) = 0 Or Val(Lectura.CIRCUNFERENCIA) = 0 Then
                                If Lectura.TIPO_PUNTOS = "R" Then
                                    Dim AlturaBox As Double = 0
                                    Dim AnchuraBox As Double = 0
                                    Dim Perimetro As Double = 0
                                    CalculaBoxing(AlturaBox, AnchuraBox, Perimetro, Lectura.PUNTOS_ORIGINALES, Lectura.NUMERO_PUNTOS)
                                    If Lectura.LENTE = "R" Then
                                        Anchura = FormatPunto(AnchuraBox, "##.##")
                                        Altura = FormatPunto(AlturaBox, "##.##")
                                        PerimetroR = FormatPunto(Perimetro, "###.##")

                                    Else 'Lente L (O.I.)
                                        anchuraL = FormatPunto(AnchuraBox, "##.##")
                                        alturaL = FormatPunto(AlturaBox, "##.##")
                                        PerimetroL = FormatPunto(Perimetro, "###.##")
                                    End If
                                End If
                            End If
                        Next
                        ' Only fields that are zero get filled. If a lens had no radius reading,
                        ' its strings stay empty, Val gives 0, and the field becomes a formatted
                        ' zero.
                        For Each Lectura As clsLecturasTrazador In LecturasTrazador
                            If Lectura.LENTE = "R" Then
                                If Val(Lectura.ALTURA_BOX) = 0 Or Val(Lectura.ANCHURA_BOX) = 0 Or Val(Lectura.CIRCUNFERENCIA) = 0 Then
                                    If Val(Lectura.ALTURA_BOX) = 0 Then
                                        Lectura.ALTURA_BOX = FormatPunto(Val(Altura), "##.##")
                                    End If
                                    If Val(Lectura.ANCHURA_BOX) = 0 Then
                                        Lectura.ANCHURA_BOX = FormatPunto(Val(Anchura), "##.##")
                                    End If
                                    If Val(Lectura.CIRCUNFERENCIA) = 0 Then
                                        ' The computed perimeter is divided by 100, so a Perimetro
                                        ' of 15234 gives 152.34.
                                        Lectura.CIRCUNFERENCIA = FormatPunto(Val(PerimetroR) / 100, "###.##")
                                    End If
                                End If
                            Else
                                If Val(Lectura.ALTURA_BOX) = 0 Or Val(Lectura.ANCHURA_BOX) = 0 Or Val(Lectura.CIRCUNFERENCIA) = 0 Then
                                    If Val(Lectura.ALTURA_BOX) = 0 Then
                                        Lectura.ALTURA_BOX = FormatPunto(Val(alturaL), "##.##")
                                    End If
                                    If Val(Lectura.ANCHURA_BOX) = 0 Then
                                        Lectura.ANCHURA_BOX = FormatPunto(Val(anchuraL), "##.##")
                                    End If
                                    If Val(Lectura.CIRCUNFERENCIA) = 0 Then
                                        Lectura.CIRCUNFERENCIA = FormatPunto(Val(PerimetroL) / 100, "###.##")
                                    End If
                                End If
                            End If
                        Next

                        'Verifica según el valor de la diferencia de radio en propiedades
                        'que las lecturas son correctas, no son espurias
                        'Guardar los perímetros a medir.
                        Dim PerimetroRight As String = ""
                        Dim PerimetroLeft As String = ""
                        Dim diff_radios As Boolean = False
                        ' This starts as Yes so that, with no radius discrepancy, the reading
                        ' moves on to the perimeter check.
                        Dim resultado As MsgBoxResult = MsgBoxResult.Yes
                        For Each Lectura As clsLecturasTrazador In LecturasTrazador
                            If Lectura.LENTE = "R" And Lectura.TIPO_PUNTOS = "R" Then
                                PerimetroRight = Lectura.CIRCUNFERENCIA
                                ' Dif_Radio is divided by 100 for the message, so "50" shows as
                                ' 0.5 mm. Because it is Shared, one threshold serves every form
                                ' instance.
                                diff_radios = bMiraDiferenciaRadios(Lectura.PUNTOS_ORIGINALES, Dif_Radio)
                                If diff_radios Then
                                    Dim mensaje_error As String = "Se ha detectado una diferencia de más de " & _
                                    CStr(Dif_Radio / 100) & vbCr & "mm entre algun punto de la lectura." & vbCr
                                    mensaje_error &= "¿Desea guardar la lectura?"
                                    resultado = MsgBox(mensaje_error, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atención")
                                    If resultado = MsgBoxResult.No Then
                                        ' Answering No stops the loop, so the other lens is not
                                        ' checked, and the No leads to no save.
                                        Exit For
                                    End If
                                End If 'Diff_radios
                            End If
                            If Lectura.LENTE = "L" And Lectura.TIPO_PUNTOS = "R" Then
                                PerimetroLeft = Lectura.CIRCUNFERENCIA
                                diff_radios = bMiraDiferenciaRadios(Lectura.PUNTOS_ORIGINALES, Dif_Radio)
                                If diff_radios Then
                                    Dim mensaje_error As String = "Se ha detectado una diferencia de más de " & _
                                    CStr(Dif_Radio / 100) & vbCr & "mm entre algun punto de la lectura." & vbCr
                                    mensaje_error &= "¿Desea guardar la lectura?"
                                    resultado = MsgBox(mensaje_error, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atención")
                                    If resultado = MsgBoxResult.No Then
                                        Exit For
                                    End If
                                End If 'Diff_radios
                            End If
                        Next
                        bNuevaTransmision = True

                        If s Is Nothing Then
                            ' On the serial port, DataReceived fires again from the first byte of
                            ' the next transmission.
                            Me.PuertoSerie.ReceivedBytesThreshold = 1
                        End If

                        If resultado = MsgBoxResult.Yes Then
                            ' The perimeter check runs only if the radius check was accepted, and
                            ' it may ask the optician again.
                            resultado = oMiraSiDifPerimetro(PerimetroRight, PerimetroLeft)
                        End If

                        If resultado = MsgBoxResult.Yes Then '********************* 30-12-2011
                            'guardamos la lectura en BBDD
                            If Agente_TRAZADOR.saveDatos_TRAZADOR(BBDD, LecturasTrazador) Then
                                System.Threading.Thread.Sleep(20)
                                ' Invoke waits for the UI, so the closing line, the structure
                                ' reset and the screen clearing happen in this order. Both
                                ' branches reset and clear.
                                Invoke(New EscribeClausura(AddressOf Clausura), New Object() {StrDup(30, "=")})
                            Else
                                System.Threading.Thread.Sleep(20)
                                Invoke(New EscribeClausura(AddressOf EscribeGuionesFinales), New Object() {StrDup(30, "=")})
                            End If

                            'invocamos el método que reinicia el array de lecturas
                            Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))

                            'invocamos el método que limpia la pantalla para empezar a
                            'leer otra prueba optométrica de OMA
                            Invoke(New LimpiarPantalla(AddressOf Limpieza))
                        Else 'resultado = No

                            'escribimos los guiones finales
                            Invoke(New EscribeClausura(AddressOf EscribeGuionesFinales), New Object() {StrDup(30, "=")})
                            'invocamos el método que reinicia el array de lecturas
                            Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))
                            'invocamos el método que limpia la pantalla para empezar a
                            'leer otra prueba optométrica de OMA
                            Invoke(New LimpiarPantalla(AddressOf Limpieza))
                        End If '**************************** hasta aquí

                        'vaciamos el array de lecturas
                        LecturasTrazador = Nothing
                    End If
                End If
            End If

        Catch e As Threading.ThreadStartException
            ' ThreadStartException is logged and swallowed. Every other exception is logged and
            ' raised again to the caller.
            LogAgenteTrazador.EscribirEventLog(e.ToString, "TrataDatos. ThreadStartException. RECEPCIÓN DE DATOS (OMA Std.)")
        Catch e As Exception
            LogAgenteTrazador.EscribirEventLog(e.ToString, "TrataDatos. Exception. RECEPCIÓN DE DATOS (OMA Std.)")
            Throw e
        Finally
            ' Finally runs on every exit, including Exit Sub and the rethrow. The binary decoder
            ' goes back to text mode so the next transmission starts fresh.
            If FormatoRepresentacionDatos = Enumeraciones.eFormatoRepresentacionDatos.BinaryDifferential Then
                'A la espera de la siguiente transmisión desde el trazador
                BytesLeidos = New ArrayList()
                Decompresion = False
                EsValorAbsoluto = False
                RestarSiguiente = False
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Turns one received buffer into text. Plain characters pass through, and each R=, A=, Z= or
    ''' ZA= block is decoded from absolute and differential bytes into ';'-separated numbers. The
    ''' result is appended to DatosTrazador.
    ''' </summary>
    Private Sub LecturaBytes_OMA_nuevo(ByVal byteCadena() As Byte)

        'NO SE USA SI NO ES NIDEK, HOYA, TOPCON, OMA Genérico u ORI
        Dim arBufferEntrada() As Byte = Nothing
        Dim StrEntrada As String = ""

        Try
            '***************************************************************************************

            Dim i As Integer
            Dim j As Integer

            'Tramamientos de tipo OMA Standard (CYLAREL, ORI, MARCO y ACO)
            ReDim arBufferEntrada(byteCadena.Length - 1)
            arBufferEntrada = byteCadena

            'GUARDAMOS los caracteres leídos en el búfer de entrada del puerto
            ''en el caso del Nidek, habría que guardar byte a byte...
            If cbxSaveTracesComm.Checked Then 'MUESTRA DE CARACTERES LEÍDOS
                GuardaLecturaBufferPortSerie("LecturaBytes_NIDEK", arBufferEntrada, "")
            End If

            'vamos leyendo los caracteres procedentes del trazador hasta que localicemos
            'alguno que esté en el rango 128 - 182 o Saltamos de página o Valor Absoluto
            For i = 0 To arBufferEntrada.Length - 1
                ' In text mode bytes are kept as characters until a point tag appears. After that
                ' they are decoded as binary.
                If Not Decompresion Then
                    BytesLeidos.Add(arBufferEntrada(i))
                    StrEntrada += Chr(arBufferEntrada(i))

                    ' The tag must follow a CR or LF, so only a tag at the start of a line
                    ' switches to binary. This keeps "ZA=" from also matching as "A=".
                    If StrEntrada.EndsWith(vbLf & "R=") Or _
                        StrEntrada.EndsWith(vbCr & "R=") Or _
                        StrEntrada.EndsWith(vbLf & "A=") Or _
                        StrEntrada.EndsWith(vbCr & "A=") Or _
                        StrEntrada.EndsWith(vbLf & "Z=") Or _
                        StrEntrada.EndsWith(vbCr & "Z=") Or _
                        StrEntrada.EndsWith(vbLf & "ZA=") Or _
                        StrEntrada.EndsWith(vbCr & "ZA=") Then

                        ' Right after a tag, the first two bytes are an absolute value, and after
                        ' that come differential steps.
                        Decompresion = True
                        EsValorAbsoluto = True
                        ByteAbsoluto = 1
                        ByteDecomprimido = 0
                    End If
                Else
                    If EsValorAbsoluto Then
                        BytesLeidos.Add(arBufferEntrada(i))

                        'si leemos un valor 27 o 1B lo que significa es que hay
                        'que coger el siguiente byte y restar como si estamos en
                        'diferencial
                        If arBufferEntrada(i) = &H1B Then
                            ' 0x1B is never a value itself. It marks that the next byte is taken
                            ' minus 128, so 0x1B 0x9B yields 27 both here and in differential
                            ' mode.
                            RestarSiguiente = True
                        Else
                            ValorAbsoluto = arBufferEntrada(i)
                            If RestarSiguiente Then
                                RestarSiguiente = False
                                ValorAbsoluto = ValorAbsoluto - 128
                            End If

                            ' The absolute value comes low byte first, then high byte. For
                            ' example, 0x2C then 0x01 gives 44 + 1 * 256 = 300.
                            If ByteAbsoluto = 1 Then
                                ByteAbsoluto = 2
                                ByteDecomprimido = ValorAbsoluto
                            ElseIf ByteAbsoluto = 2 Then
                                EsValorAbsoluto = False
                                ByteAbsoluto = 0
                                ValorAbsoluto = ValorAbsoluto * &H100
                                ByteDecomprimido = ByteDecomprimido + ValorAbsoluto
                                StrEntrada += ByteDecomprimido.ToString & ";"
                            End If
                        End If
                    Else 'BinDiff
                        'vamos leyendo las bytes leídas en el buffer del puerto serie
                        'del trazador
                        For j = i To arBufferEntrada.Length - 1
                            BytesLeidos.Add(arBufferEntrada(j))
                            If Chr(arBufferEntrada(j)) = ControlChars.Cr Then  'FIN DE LECTURA
                                ' Drops the last character (normally the ';' after the last value)
                                ' and ends the reading text with CR.
                                StrEntrada = Mid(StrEntrada, 1, StrEntrada.Length - 1) & Chr(arBufferEntrada(j))
                                Decompresion = False
                                Exit For
                            End If

                            If arBufferEntrada(j) = &H1B Then   'RESTAR SIGUIENTE
                                RestarSiguiente = True
                            ElseIf arBufferEntrada(j) = &H80 Then  'SALTO DE PÁGINA
                                ' 0x80 means the next two bytes are a new absolute value, not a
                                ' step.
                                EsValorAbsoluto = True
                                ByteAbsoluto = 1
                                Exit For
                            Else
                                'añadimos al byte decomprimido el valor de la lectura
                                'del trazador y sacamos el caracter extendido del byte
                                'decomprimido
                                If RestarSiguiente Then
                                    RestarSiguiente = False
                                    ' After the 0x1B escape, the next byte adds its value minus
                                    ' 128. An escaped 0x8D adds 13, which cannot be sent plainly
                                    ' because 0x0D ends the reading. An escaped 0x00 adds -128.
                                    ByteDecomprimido = ByteDecomprimido + (arBufferEntrada(j) - &H80)
                                Else
                                    ' A byte above 127 is a negative step in two's complement:
                                    ' 0xFE adds -2 and 0x7F adds +127. After an absolute 300, the
                                    ' bytes 0x05 0xFE give "305;303;".
                                    If arBufferEntrada(j) > 127 Then
                                        ByteDecomprimido += arBufferEntrada(j) - 256
                                    Else
                                        ByteDecomprimido += arBufferEntrada(j)
                                    End If
                                End If
                                ' Each decoded value is written as decimal text followed by ';',
                                ' so a reading becomes text such as "R=300;305;303;".
                                StrEntrada += ByteDecomprimido.ToString & ";"
                            End If
                        Next j
                        ' Next i adds one more, so the byte that stopped the inner loop (CR or
                        ' 0x80) is not read again. If the inner loop ran to the end of the buffer,
                        ' the outer loop ends too.
                        i = j
                    End If
                End If
            Next i

            'Pueden llegar 2 lecturas, la segunda <ACK> al Ping
            DatosTrazador += StrEntrada

            '***************************************************************************************

        Catch e As Exception
            LogAgenteTrazador.EscribirEventLog(e.ToString, "LECTURA DEL PUERTO (OMA Std.)")
            Throw e
        Finally
            arBufferEntrada = Nothing
        End Try

    End Sub

End Class
