' Receives tracer transmissions from the serial port, turns their packed point blocks into numbers
' separated by ";" and hands the result to the agent, which answers the device and supplies the
' readings to check and save. The receive routine gathers waiting bytes into byteTemporal across
' calls. When bTimeOutSTD is set, or when the gathered buffer is a lone byte 6, it runs
' LecturaBytes_NIDEK_Nuevo and then TrataDatosNidekSTDBasico. The byte readers keep their decoder
' state in form fields (Decompresion, EsValorAbsoluto, RestarSiguiente, ByteAbsoluto,
' ByteDecomprimido). They append raw bytes to BytesLeidos and decoded text to DatosTrazador.
' TrataDatosNidekSTDBasico consumes and clears both, and the Finally blocks of both entry points
' reset the decoder flags.
Imports EvsaZa.ClassLibraryIndonet
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports System.IO.Ports
Imports EvsaZa.AgenteTrazador.Excepciones
Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Lectura del puerto serie para el NIDEK Std (Ambos Modos)"

    ''' <summary>
    ''' Decodes a buffer already in hand. Plain bytes are copied as characters into Datos1 until a
    ''' CR or LF followed by R=, A=, Z= or ZA= turns Decompresion on. The bytes after the tag, up to
    ''' the next CR, are then unpacked in one go by UtilidadesTrazador.Desempaqueta and appended as
    ''' values joined by ";". Decompresion is a form field, so a block not closed by CR in this
    ''' buffer leaves it True, and the next call treats its leading bytes as packed data.
    ''' </summary>
    Private Sub LecturaBytes_OMA_Modo_4(ByVal byteCadena As Byte())
        'Lee los bytes del Sniffer
        Dim i As Integer
        Dim j As Integer
        Dim bytesRecibidos As Byte()
        Dim Datos1 As String = ""
        Dim intContadorAux As Integer
        Dim byteAuxiliar As Byte()
        Dim TotalADevolver As String
        Dim bytesact As Integer
        Dim bytesres() As Integer

        Dim byteArray() As Byte



        Try

            ReDim bytesRecibidos(byteCadena.Length - 1)
            bytesRecibidos = byteCadena

            If cbxSaveTracesComm.Checked = True Then
                GuardaLecturaBufferPortSerie("LecturaBytes_NIDEK", bytesRecibidos, "")
            End If

            intContadorAux = 0
            For i = 0 To bytesRecibidos.Length - 1

                If Decompresion = False Then
                    BytesLeidos.Add(bytesRecibidos(i))
                    Datos1 = Datos1 & Chr(bytesRecibidos(i))
                    ' The tag characters stay in Datos1, so the decoded values follow straight
                    ' after text such as "R=".
                    If Datos1.EndsWith(Chr(10) & "R=") Or Datos1.EndsWith(Chr(13) & "R=") Or Datos1.EndsWith(Chr(10) & "A=") Or Datos1.EndsWith(Chr(13) & "A=") Or Datos1.EndsWith(Chr(10) & "Z=") Or Datos1.EndsWith(Chr(13) & "Z=") Or Datos1.EndsWith(Chr(10) & "ZA=") Or Datos1.EndsWith(Chr(13) & "ZA=") Then
                        Decompresion = True

                    End If
                Else

                    '----------------------------------
                    'Compresi?n. SINIFER.de CARL ZEISS
                    '----------------------------------
                    intContadorAux = 0
                    ReDim byteAuxiliar(0)

                    '-----------------------------------------------------------------------------------
                    'Recorremos el buffer de bytes
                    '-----------------------------------------------------------------------------------
                    For j = i To bytesRecibidos.Length - 1

                        BytesLeidos.Add(bytesRecibidos(j))

                        If Chr(bytesRecibidos(j)) = Chr(13) Then

                            Decompresion = False
                            Exit For
                        Else

                            '-----------------------------------------------------------------------------------
                            'Trabajamos con todos los bytes
                            '-----------------------------------------------------------------------------------
                            byteAuxiliar(intContadorAux) = bytesRecibidos(j)
                            intContadorAux = intContadorAux + 1
                            ReDim Preserve byteAuxiliar(0 To intContadorAux)
                        End If


                    Next
                    '--------------------------------------------------------
                    'Quito el ?ltimo elemento del array que tiene un valor 0 
                    '--------------------------------------------------------
                    ReDim Preserve byteAuxiliar(0 To intContadorAux - 1)



                    ' With a CR straight after the tag, intContadorAux is 0 and the trim leaves an
                    ' empty array, so the length check below is skipped.
                    ReDim bytesres(0)
                    bytesact = 0
                    ' A block starting 00 80 gets two zero bytes in front and bytesact 1 before
                    ' unpacking, e.g. 00 80 12 34 becomes 00 00 00 80 12 34. ReDim
                    ' byteArray(Length + 1) gives Length + 2 slots, exactly the block plus the two
                    ' added bytes.
                    If byteAuxiliar.Length > 3 Then
                        'Comprobar unidad 2?
                        If byteAuxiliar(0) = &H0 And byteAuxiliar(1) = &H80 Then
                            bytesact = 1
                            ReDim byteArray(byteAuxiliar.Length + 1)
                            byteArray(0) = &H0
                            byteArray(1) = &H0
                            For k As Integer = 0 To byteAuxiliar.Length - 1
                                byteArray(k + 2) = byteAuxiliar(k)
                            Next
                            ReDim byteAuxiliar(byteArray.Length)
                            byteAuxiliar = byteArray

                        End If


                    End If

                    Call UtilidadesTrazador.Desempaqueta(byteAuxiliar, bytesres, bytesact)

                    ' The values are read from bytesres after the call and joined as "v1;v2;...",
                    ' and the trailing ";" is then cut off.
                    TotalADevolver = ""
                    For Each bytesres1 As Integer In bytesres

                        TotalADevolver = TotalADevolver & CStr(bytesres1) & ";"
                    Next

                    'Elimino la ?ltima coma
                    TotalADevolver = TotalADevolver.Substring(0, TotalADevolver.Length - 1)
                    ' i takes j, which is the index of the CR or one past the end of the buffer,
                    ' so the outer Next resumes after the CR; the CR itself never reaches Datos1.
                    i = j
                    Datos1 = Datos1 & TotalADevolver

                End If


            Next

            ' Text is appended, not assigned, so DatosTrazador accumulates over calls until
            ' TrataDatosNidekSTDBasico processes and clears it.
            DatosTrazador = DatosTrazador & Datos1

        Catch ex As Exception
            Call LogAgenteTrazador.EscribirEventLog(ex.ToString, "LECTURA DEL PUERTO (OMA Std.)")
            Throw ex

        Finally
            bytesRecibidos = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Reads every byte waiting on PuertoSerie and decodes it byte by byte, with all decoder state
    ''' in form fields so a packed block may span several reads. Inside a block each value is either
    ''' a two-byte absolute value or a one-byte signed delta added to the running value
    ''' ByteDecomprimido. An absolute value comes first after the tag and again after each 0x80.
    ''' Every value is written as text followed by ";", and the block ends at CR.
    ''' </summary>
    Private Sub LecturaBytes_OMA()

        'Lee los bytes del Sniffer
        Dim i As Integer
        Dim j As Integer
        Dim bytesRecibidos As Byte()
        Dim Datos1 As String = ""
        ' Three characters are enough to catch a tag split between reads, e.g. the previous read
        ' ending in LF, "Z", "A" and this one starting with "=".
        Dim Previo As String = Strings.Right(DatosTrazador, 3)

        Try

            ' The buffer is sized once from BytesToRead; bytes arriving later are left for the
            ' next call.
            ReDim bytesRecibidos(PuertoSerie.BytesToRead - 1)
            PuertoSerie.Read(bytesRecibidos, 0, bytesRecibidos.Length)

            If cbxSaveTracesComm.Checked = True Then GuardaLecturaBufferPortSerie("LecturaBytes_NIDEK", bytesRecibidos, "")

            For i = 0 To bytesRecibidos.Length - 1

                If Decompresion = False Then
                    BytesLeidos.Add(bytesRecibidos(i))
                    Datos1 = Datos1 & Chr(bytesRecibidos(i))
                    ' A CR or LF followed by "R=", "A=", "Z=" or "ZA=" opens a compressed block.
                    ' Its first two bytes are an absolute value. The tag may begin in the
                    ' previous read, whose text ends DatosTrazador.
                    Dim Cola As String = Previo & Datos1
                    If Cola.EndsWith(Chr(10) & "R=") Or Cola.EndsWith(Chr(13) & "R=") Or Cola.EndsWith(Chr(10) & "A=") Or Cola.EndsWith(Chr(13) & "A=") Or Cola.EndsWith(Chr(10) & "Z=") Or Cola.EndsWith(Chr(13) & "Z=") Or Cola.EndsWith(Chr(10) & "ZA=") Or Cola.EndsWith(Chr(13) & "ZA=") Then
                        Decompresion = True
                        EsValorAbsoluto = True
                        ByteAbsoluto = 1
                        ByteDecomprimido = 0
                    End If
                Else

                    '----------------------------------
                    'Compresi?n. SINIFER.de CARL ZEISS
                    '----------------------------------
                    If EsValorAbsoluto Then

                        BytesLeidos.Add(bytesRecibidos(i))

                        ' Byte 27 is an escape: it writes nothing and makes the next byte count as
                        ' its value minus 128.
                        If (bytesRecibidos(i) = 27) Then
                            RestarSiguiente = True
                        Else
                            ValorAbsoluto = bytesRecibidos(i)


                            If RestarSiguiente Then
                                RestarSiguiente = False
                                ValorAbsoluto = ValorAbsoluto - 128
                            End If

                            ' The first absolute byte is the low part and the second the high
                            ' part, e.g. 0x10 then 0x02 gives 16 + 2 * 256 = 528, written as
                            ' "528;". Only after the second byte does delta mode resume.
                            If ByteAbsoluto = 1 Then
                                ByteAbsoluto = 2
                                ByteDecomprimido = ValorAbsoluto
                            ElseIf (ByteAbsoluto = 2) Then
                                EsValorAbsoluto = False
                                ByteAbsoluto = 0
                                ValorAbsoluto = ValorAbsoluto * 256
                                ByteDecomprimido = ByteDecomprimido + ValorAbsoluto
                                Datos1 = Datos1 & ByteDecomprimido.ToString & ";"
                            End If
                        End If

                    Else

                        ' Delta mode consumes bytes until a CR, a 0x80 marker or the end of the
                        ' buffer. The i = j below makes the outer loop resume after the byte that
                        ' stopped it.
                        For j = i To bytesRecibidos.Length - 1

                            BytesLeidos.Add(bytesRecibidos(j))

                            ' At CR the trailing ";" of the last value is replaced by the CR. If
                            ' nothing was written in this read, that ";" sits at the end of
                            ' DatosTrazador from an earlier read, so it is stripped there instead.
                            If Chr(bytesRecibidos(j)) = Chr(13) Then
                                If Datos1.Length > 0 Then
                                    Datos1 = Mid(Datos1, 1, Datos1.Length - 1) & Chr(bytesRecibidos(j))
                                Else
                                    If DatosTrazador IsNot Nothing AndAlso DatosTrazador.EndsWith(";") Then DatosTrazador = DatosTrazador.Substring(0, DatosTrazador.Length - 1)
                                    Datos1 = Chr(bytesRecibidos(j))
                                End If
                                Decompresion = False
                                Exit For
                            Else
                                If (bytesRecibidos(j) = 27) Then
                                    RestarSiguiente = True
                                Else
                                    ' 0x80 starts a two-byte absolute value. Exiting here lets the
                                    ' outer loop feed the next bytes to the absolute branch, which
                                    ' overwrites the running value.
                                    If (bytesRecibidos(j) = &H80) Then
                                        EsValorAbsoluto = True
                                        ByteAbsoluto = 1
                                        Exit For
                                    Else
                                        ' Deltas are signed bytes: 0xFE adds 254 - 256 = -2, so
                                        ' 528 becomes 526. After an escape, the byte minus 128 is
                                        ' added instead, e.g. 27 then 0x8D adds 13. This lets a
                                        ' delta of 13 arrive without a raw CR byte ending the
                                        ' block.
                                        If RestarSiguiente Then
                                            RestarSiguiente = False
                                            ByteDecomprimido = ByteDecomprimido + (bytesRecibidos(j) - 128)
                                        Else
                                            If bytesRecibidos(j) > 127 Then
                                                ByteDecomprimido = ByteDecomprimido + (bytesRecibidos(j) - 256)
                                            Else
                                                ByteDecomprimido = ByteDecomprimido + bytesRecibidos(j)
                                            End If
                                        End If

                                        Datos1 = Datos1 & ByteDecomprimido.ToString & ";"
                                    End If
                                End If
                            End If
                        Next
                        ' When the buffer runs out first, j equals its length, so the outer loop
                        ' ends and the decoder fields carry the open block into the next read.
                        i = j
                    End If

                End If

            Next

            DatosTrazador = DatosTrazador & Datos1

        Catch ex As Exception
            Call LogAgenteTrazador.EscribirEventLog(ex.ToString, "LECTURA DEL PUERTO (OMA Std.)")
            Throw ex

        Finally
            bytesRecibidos = Nothing

        End Try

    End Sub


    ''' <summary>
    ''' Collects every byte waiting on PuertoSerie into byteTemporal, which grows across calls until
    ''' a transmission is over; bNuevaTransmision makes the first byte start a new array. A
    ''' transmission ends when bTimeOutSTD is set or when the whole gathered buffer is the single
    ''' byte 6. The bytes are then decoded and processed, and the flags are set so the next byte
    ''' opens a new array.
    ''' </summary>
    Private Sub RecepcionDeDatos_NIDEKSTD()
        Try

            ' The short pause lets more of the frame reach the port buffer before the loop drains
            ' it.
            System.Threading.Thread.Sleep(10)
            'LLeemos todos los bytes disponibles, agrup?ndolos en un Array.
            While PuertoSerie.BytesToRead > 0
                If bNuevaTransmision Then
                    'Delcaramos el nuevo byte que va a contener todas las lecturas que le pasemos
                    ReDim byteTemporal(0)
                    bNuevaTransmision = False
                    byteTemporal(0) = CByte(PuertoSerie.ReadByte)
                Else
                    'Se lee el siguiente byte agregandolo en la primera posici?n libre del array                    
                    ReDim Preserve byteTemporal(byteTemporal.Length)
                    ' ReDim Preserve grows the array by one slot per byte, and the byte is stored
                    ' in that new last slot.
                    byteTemporal(byteTemporal.Length - 1) = CByte(PuertoSerie.ReadByte)
                End If

            End While

            ' This only assigns ThreadLecturaPuerto for the protocol; no thread is started in this
            ' method, and the basic protocol case leaves the earlier value.
            Select Case Protocolo
                Case "NIDEKStd"
                    ThreadLecturaPuerto = New Threading.Thread(AddressOf LecturaBytes_NIDEK)
                Case "NIDEKStd_900"
                    ThreadLecturaPuerto = New Threading.Thread(AddressOf LecturaBytes_NIDEK_900)
                Case "NIDEKSTDBasico"

                Case "NIDEK_NAVIS"
                    ThreadLecturaPuerto = New Threading.Thread(AddressOf LecturaBytes_NIDEK_900)
                Case Else
                    ThreadLecturaPuerto = New Threading.Thread(AddressOf LecturaBytes_OMA)
            End Select

            'Esperamos 10 milisegundos a que terminen de llegarnos todos los datos en relaci?n con la transmisi?n en curso
            System.Threading.Thread.Sleep(10)

            'Hay ocasiones que se queda la INDONET colgada procesando los datos o interpretando el 'byte cero', cuando debe de fijarse en la presencia de varios 'ceros' comprobamos que:
            '  -- el procesador NO est? procesando datos.
            '  -- que NO vamos a recibr m?s datos

            If bTimeOutSTD Then
                ' The accumulated bytes are decoded first and then processed. Both flags are reset
                ' so the next call opens a new array, and the Return still passes through Finally.
                Call LecturaBytes_NIDEK_Nuevo(byteTemporal)
                Call TrataDatosNidekSTDBasico()
                bNuevaTransmision = True
                bTimeOutSTD = False
                Return
            End If


            ' Without a time-out, only a transmission made of just byte 6 is processed here;
            ' anything else keeps accumulating for later calls.
            If Not bNuevaTransmision AndAlso byteTemporal.Length = 1 And Chr(byteTemporal(0)) = Chr(6) Then

                Call LecturaBytes_NIDEK_Nuevo(byteTemporal)
                Call TrataDatosNidekSTDBasico()
                bNuevaTransmision = True
                bTimeOutSTD = False
            End If
        Catch ex As Threading.ThreadStartException
            Call LogAgenteTrazador.EscribirEventLog(ex.ToString, "RECEPCI?N DE DATOS (Nidek)")
            Return
        Catch ex As Exception
            Call LogAgenteTrazador.EscribirEventLog(ex.ToString, "RECEPCI?N DE DATOS (Nidek)")
            Throw ex
        Finally

            ' This runs on every exit, including the early Return, so the next call starts with an
            ' empty BytesLeidos and the decoder flags off. ByteAbsoluto and ByteDecomprimido are
            ' not reset here; the byte reader sets them again when it sees a tag.
            BytesLeidos = New ArrayList
            Decompresion = False
            EsValorAbsoluto = False
            RestarSiguiente = False

        End Try
    End Sub


#End Region

#Region "Nidek Ambos Modos"
    ''' <summary>
    ''' Processes one finished transmission. The decoded text in DatosTrazador is formatted, shown
    ''' and passed with BytesLeidos to Agente_TRAZADOR, and the agent's answer is written back to
    ''' the port and shown. When LecturasTrazador holds at least two readings, they are validated
    ''' and checked for radius and perimeter differences, with the user confirming. They are then
    ''' saved to BBDD or discarded, and the screen structures are reset.
    ''' </summary>
    Private Sub TrataDatosNidekSTDBasico()
        Dim datosEnviar As String, datosRecibir As String
        Dim errExp As ExcepcionTrazador
        Dim bErrorDif As Boolean
        Dim rVA As MsgBoxResult

        Try

            'Traducimos el protocolo a ASCII
            datosEnviar = FormatoProtocolo(DatosTrazador, Protocolo, "<RS>")

            ' BeginInvoke posts the display to the UI thread without waiting, while the Invoke
            ' calls further down wait for the UI to run them.
            Me.BeginInvoke(New EscribeLectura(AddressOf Lectura), New Object() {datosEnviar})

            datosRecibir = Agente_TRAZADOR.getDatos_TRAZADOR(datosEnviar, BytesLeidos, LecturasTrazador, TotalBytes)

            BytesLeidos = Nothing
            BytesLeidos = New ArrayList

            'Enviamos la Respuesta a la maquina.   
            PuertoSerie.WriteLine(FormatoASCII(datosRecibir, Protocolo, "<RS>"))

            Me.BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), New Object() {FormatoProtocolo(datosRecibir, Protocolo, "<RS>")})


            ' DatosTrazador is cleared right after the answer is sent, so each transmission's text
            ' is handled once. With fewer than two readings nothing is validated or saved, and
            ' LecturasTrazador and TotalBytes are left as they are.
            DatosTrazador = ""
            If LecturasTrazador.Count >= 2 Then
                'Comprobamos que la lectura es correcta
                If Not LecturaTrazador_OK(LecturasTrazador) Then
                    errExp = New ExcepcionTrazador(eTipoErrorTrazador.trzLecturas)
                    Call LogAgenteTrazador.EscribirEventLog(errExp.ToString, "RECEPCI?N DE DATOS (Nidek)")
                    MsgBox(errExp.ToString, MsgBoxStyle.Critical, Text.Trim)
                    Exit Sub
                End If


                If Protocolo = "NIDEKStd" Then
                    Dim c As Integer

                    Dim byteB As Byte
                    Dim datos As String = "A"
                    For c = 0 To TotalBytes.Length() - 1
                        byteB = TotalBytes(c)
                        datos = datos & CStr(c - 4) & "<->" & byteB.ToString & ";"

                    Next

                End If

                Dim sCircunferenciaR As String = ""
                Dim sCircunferenciaL As String = ""
                bErrorDif = False
                ' rVA starts as Yes, so when no radius difference is found the perimeter check
                ' below decides.
                rVA = MsgBoxResult.Yes

                'Referente al control PACHIMETRO

                Dim rdRadioDif As String

                ' Each right (R) and left (L) reading whose TIPO_PUNTOS is R keeps its
                ' circumference for the perimeter check, and its original points are tested
                ' against Dif_Radio. The message shows Dif_Radio divided by 100 as millimetres, so
                ' 50 is shown as half a millimetre. Answering No stops the loop and leads to
                ' discarding, while Yes lets the loop continue.
                For Each lecturaAux As clsLecturasTrazador In LecturasTrazador
                    'Comprobamos el RADIO para el OJO DERECHO


                    If lecturaAux.LENTE = "R" And lecturaAux.TIPO_PUNTOS = "R" Then
                        sCircunferenciaR = lecturaAux.CIRCUNFERENCIA
                        bErrorDif = bMiraDiferenciaRadios(lecturaAux.PUNTOS_ORIGINALES, CDbl(Dif_Radio))

                        If bErrorDif = True Then
                            rdRadioDif = "Se ha detectado una diferencia de m?s de " & CDbl(Dif_Radio) / 100 & Chr(13) & "mm entre algun punto de la lectura." & Chr(13)
                            rdRadioDif = rdRadioDif & "?Desea guardar la lectura?"
                            rVA = MsgBox(rdRadioDif, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atenci?n")

                            If rVA = MsgBoxResult.No Then Exit For

                        End If

                    End If

                    '*************************************************************************************
                    'Referente al control PACHIMETRO
                    'Comprobamos el RADIO para el OJO IZQUIERDO
                    '*************************************************************************************

                    If lecturaAux.LENTE = "L" And lecturaAux.TIPO_PUNTOS = "R" Then
                        sCircunferenciaL = lecturaAux.CIRCUNFERENCIA
                        bErrorDif = bMiraDiferenciaRadios(lecturaAux.PUNTOS_ORIGINALES, CDbl(Dif_Radio))

                        If bErrorDif = True Then
                            rdRadioDif = "Se ha detectado una diferencia de m?s de " & CDbl(Dif_Radio) / 100 & Chr(13) & "mm entre algun punto de la lectura." & Chr(13)
                            rdRadioDif = rdRadioDif & "?Desea guardar la lectura?"
                            rVA = MsgBox(rdRadioDif, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atenci?n")

                            If rVA = MsgBoxResult.No Then Exit For

                        End If
                    End If

                Next

                ' The perimeter check runs only when every radius warning was accepted, and its
                ' answer decides between saving and discarding.
                If rVA = MsgBoxResult.Yes Then rVA = oMiraSiDifPerimetro(sCircunferenciaR, sCircunferenciaL)

                If rVA = MsgBoxResult.Yes Then

                    ' If saving fails, the closing line and screen reset are skipped, though the
                    ' references are still released below.
                    If Agente_TRAZADOR.saveDatos_TRAZADOR(BBDD, LecturasTrazador) Then
                        Invoke(New EscribeClausura(AddressOf Clausura), New Object() {(StrDup(30, "="))})

                        Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))
                        Invoke(New LimpiarPantalla(AddressOf Limpieza))
                    End If
                Else

                    ' Discarded readings get their closing line from EscribeGuionesFinales
                    ' instead, followed by the same reset calls.
                    Invoke(New EscribeClausura(AddressOf EscribeGuionesFinales), New Object() {(StrDup(30, "="))})

                    Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))
                    Invoke(New LimpiarPantalla(AddressOf Limpieza))
                End If


                ' The references are released only after a set of two or more readings has been
                ' handled.
                LecturasTrazador = Nothing
                TotalBytes = Nothing
            End If


        Catch ex As Threading.ThreadStartException
            Call LogAgenteTrazador.EscribirEventLog(ex.ToString, "RECEPCI?N DE DATOS (Nidek)")
            Return
        Catch ex As Exception
            Call LogAgenteTrazador.EscribirEventLog(ex.ToString, "RECEPCI?N DE DATOS (Nidek)")
            Throw ex
        Finally
            ' As in the receive routine, raw bytes and decoder flags are reset on every exit path,
            ' including Exit Sub.
            BytesLeidos = New ArrayList
            Decompresion = False
            EsValorAbsoluto = False
            RestarSiguiente = False


        End Try
    End Sub

#End Region

End Class
