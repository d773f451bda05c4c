Imports EvsaZa.ClassLibraryAlroza.EntidadesAlroza
Imports EvsaZa.AgenteTrazador.Utilidades
Imports System.IO.Ports
Imports System.Threading

Partial Public Class frmMain
    Inherits Form

    'TRAZADOR
    'Puerto serie que leera los datos del trazador
    'varible que guardara el protocolo de comunicaciones
    'variable que guarda el servicio web TRAZADOR
    'variable que contendra los datos que se leeran en el puerto
    'tabla de datos del trazador
    'si el numero de bytes a leer es DERECHO e IZQUIERDO
    'iNumBytesLeidos es el numero de bytes leidos en total
    'total de bytes que envian las lectras del trazador
    'Para el nidek 900 controlar el numero de bytes leidos en cada lectura
    'hilos para la recepcion de datos
    'ARRAY PARA LEER LOS BYTES DEL PUERTO
    'Indica si el valor leido en las longitudes es absoluto
    'Para la rutina de recuperacion de la diferencia de decodificacion
    'para controlar los radios


    '=========================================================================
    ' RUTINA: RecepcionDeDatos
    '=========================================================================
    Private Sub RecepcionDeDatos()
        Try
            Dim sDatosQueLleganDelTrazador As String
            Dim sInstruccion As String


            'cada vez que se lea un byte se activa el evento
            Do While PuertoSerie.BytesToRead > 0
                ' The protocol string picks the reader, and a new thread is started on every pass
                ' while bytes remain on the port.
                If Protocolo = "NIDEKStd" Then
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_NIDEK)
                ElseIf Protocolo = "NIDEKStd_900" Then
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_NIDEK_900)
                ElseIf Protocolo = "NIDEKSTDBasico" Then
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_NIDEK)
                ElseIf Protocolo = "NIDEK_NAVIS" Then
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_NIDEK_900)
                ElseIf Protocolo = "ProtocoloHOYA" Then
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_HOYA)
                ElseIf Protocolo = "FD80 TAKUBO" Then
                    If PuertoSerie.BytesToRead = 0 Then
                        Exit Sub
                    End If
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_TAKUBO)
                Else
                    'protocolo TRAZADOR ES=OMA
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_OMA)
                End If

                'definimos el comportamiento
                '1- El thread sera el de mas priridad de la aplicacion
                ThreadLecturaPuerto.Priority = ThreadPriority.Highest
                ' SetApartmentState must be called before Start, or the thread throws instead of
                ' running.
                ThreadLecturaPuerto.SetApartmentState(ApartmentState.STA)
                ' As a background thread it does not keep the process alive when the form closes.
                ThreadLecturaPuerto.IsBackground = True
                ThreadLecturaPuerto.Start()

                If Protocolo = "FD80 TAKUBO" Then
                    ' The sleep gives the reader thread time to drain the port before BytesToRead
                    ' is checked again: 50 ms for TAKUBO, 900 ms for the rest.
                    Thread.Sleep(50)
                Else
                    'Si no Esperamos para leer el puerto serie 0.9 seg
                    Thread.Sleep(900)
                End If
            Loop


            'al salir del while hemos leido todos los datos 
            'hay que decodificarlos
            If BytesLeidos.Count = 0 Then
                ' With nothing read, nothing is decoded or sent, and the Finally block still
                ' resets the decoding flags.
                Exit Sub
            End If


            'Escribirmos en el panel de lectura y respuesta
            sDatosQueLleganDelTrazador = UtilidadesTrazador.FormatoProtocolo(DatosTrazador, Protocolo, "<RS>")
            ' This runs off the UI thread, so panel writes go through BeginInvoke and do not wait
            ' for the form.
            Me.BeginInvoke(New EscribeLectura(AddressOf Lectura), sDatosQueLleganDelTrazador)

            'ahora que tenemos el array de datos
            'los decodificamos con el agente lo cual nos devuelve
            'en sInstruccion el string con los datos leidos del trazador
            sInstruccion = "" & Agente_TRAZADOR.getDatos_TRAZADOR(sDatosQueLleganDelTrazador, BytesLeidos, LecturasTrazador, TotalBytes)

            ' A new list means bytes from the next reading are not added to this one.
            BytesLeidos = Nothing
            BytesLeidos = New ArrayList


            'Enviamos la instruccion al trazador
            If Protocolo = "FD80 TAKUBO" Then
                ' The fixed frame is sent only when the service answers PETICION_DATOS; any other
                ' instruction under this protocol sends nothing back to the device.
                If ("" & sInstruccion) = "PETICION_DATOS" Then
                    Dim cmd(17) As Byte
                    cmd(0) = &H2
                    cmd(1) = &HD
                    cmd(2) = &H30
                    cmd(3) = &H37
                    cmd(4) = &H30
                    cmd(5) = &H38
                    cmd(6) = &H30
                    cmd(7) = &H30
                    cmd(8) = &H30
                    cmd(9) = &H33
                    cmd(10) = &H30
                    cmd(11) = &H36
                    cmd(12) = &HD
                    cmd(13) = &H31
                    cmd(14) = &H34
                    cmd(15) = &HD
                    cmd(16) = &H3

                    ' The array has 18 elements (indexes 0 to 17) but only the first 17 bytes are
                    ' written, so cmd(17) stays zero and never reaches the device.
                    PuertoSerie.Write(cmd, 0, 17)
                End If
            ElseIf Protocolo = "ProtocoloHOYA" Then
                ' HOYA gets no line terminator, while the other protocols use WriteLine, which
                ' appends the port's NewLine.
                PuertoSerie.Write(UtilidadesTrazador.FormatoASCII(sInstruccion, Protocolo, "<RS>"))
            Else
                'linea con fin de linea
                PuertoSerie.WriteLine(UtilidadesTrazador.FormatoASCII(sInstruccion, Protocolo, "<RS>"))
            End If


            'Formatear la respuesta (<RS>-> 10 + 13)
            Me.BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), UtilidadesTrazador.FormatoProtocolo(sInstruccion, Protocolo, "<RS>"))

            ' Clearing the text makes the next reading start from an empty buffer.
            DatosTrazador = ""

            'si hemos recibido una lectura valida del trazador
            'segun el switch de arriba tendremos en la tabla de
            'LecturasTrazador 2 registros si el protocolo es nidek
            'y uno si el numero es OMA
            'tengo que tener un lecturastrazador valido
            'para poder saber la variable lectura efectuada
            If LecturasTrazador Is Nothing Then LecturasTrazador = New ArrayList
            ' With fewer than two readings nothing is validated or saved, and the list is kept
            ' until more data arrives.
            If LecturasTrazador.Count >= 2 Then

                'Insercion de lectura en BBDD
                'Comprobamos que los datos sean validos
                If Not UtilidadesTrazador.LecturaTrazador_OK(LecturasTrazador) Then
                    Dim oExcepcionTrazador As New EvsaZa.AgenteTrazador.Excepciones.ExcepcionTrazador(eTipoErrorTrazador.trzLecturas)
                    LogAgenteTrazador.EscribirEventLog(oExcepcionTrazador.ToString, "RECEPCI?N DE DATOS (Nidek)")
                    MsgBox(oExcepcionTrazador.ToString, MsgBoxStyle.Critical, Me.Text.Trim)
                    Exit Sub
                End If

                If Protocolo = "NIDEKStd" Then 'Protocolo NIDEK
                    Dim bytPunto As Byte
                    Dim strPuntos As String
                    Dim k As Integer

                    'Version radios
                    strPuntos = "A"
                    For k = 0 To TotalBytes.Length - 1
                        bytPunto = TotalBytes(k)
                        strPuntos &= CStr(k - 4) & "<->" & bytPunto.ToString & ";"
                    Next k
                End If

                Dim strCircunOD As String = ""
                Dim strCircunOI As String = ""
                Dim bDif As Boolean = False
                ' WResp starts as Yes, so a reading with no radius warning goes straight on to the
                ' perimeter check.
                Dim WResp As MsgBoxResult = MsgBoxResult.Yes
                Dim WdifLeidos As String

                For Each lect As clsLecturasTrazador In LecturasTrazador
                    ' Only radius-type points are checked; LENTE "R" feeds strCircunOD and "L"
                    ' feeds strCircunOI.
                    If lect.LENTE = "R" And lect.TIPO_PUNTOS = "R" Then
                        'cargamos en variables temporales las circunferencias
                        strCircunOD = lect.CIRCUNFERENCIA
                        bDif = UtilidadesTrazador.bMiraDiferenciaRadios(lect.PUNTOS_ORIGINALES, Dif_Radio)
                        If bDif = True Then
                            ' Dif_Radio is shown divided by 100, so "50" shows 0.5. CDbl throws if
                            ' Dif_Radio is not numeric.
                            WdifLeidos = "Se ha detectado una diferencia de m?s de " & CDbl(Dif_Radio) / 100 & vbCr & "mm entre algun punto de la lectura." & vbCr

                            WdifLeidos = WdifLeidos & "?Desea guardar la lectura?"
                            WResp = MsgBox(WdifLeidos, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atenci?n")
                            ' Answering No stops the loop, so the other lens is not checked and
                            ' the perimeter check is skipped.
                            If WResp = MsgBoxResult.No Then Exit For
                        End If
                    End If
                    If lect.LENTE = "L" And lect.TIPO_PUNTOS = "R" Then
                        strCircunOI = lect.CIRCUNFERENCIA
                        bDif = UtilidadesTrazador.bMiraDiferenciaRadios(lect.PUNTOS_ORIGINALES, Dif_Radio)
                        If bDif = True Then
                            WdifLeidos = "Se ha detectado una diferencia de m?s de " & CDbl(Dif_Radio) / 100 & vbCr & "mm entre algun punto de la lectura." & vbCr

                            WdifLeidos = WdifLeidos & "?Desea guardar la lectura?"
                            WResp = MsgBox(WdifLeidos, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atenci?n")
                            If WResp = MsgBoxResult.No Then Exit For
                        End If
                    End If
                Next

                'MIRAR DIFERENCIAS DE PERIMETRO
                If WResp = MsgBoxResult.Yes Then
                    ' A lens missing from the readings passes an empty circumference to the
                    ' perimeter check.
                    WResp = oMiraSiDifPerimetro(strCircunOD, strCircunOI)
                End If

                If WResp = MsgBoxResult.Yes Then

                    ' The screen is closed and cleared only when the save returns True. On False,
                    ' only the references and counters below are reset.
                    If CBool(Agente_TRAZADOR.saveDatos_TRAZADOR(UtilidadesTrazador.BBDD, LecturasTrazador)) = True Then
                        'Escribir final de lectura
                        Me.Invoke(New EscribeClausura(AddressOf Clausura), StrDup(30, "="))

                        'Reinicializar estructuras
                        Me.Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))

                        'Borrar datos recibidos del panel
                        Me.Invoke(New LimpiarPantalla(AddressOf Limpieza))
                    End If
                Else
                    'Escribir final de lectura
                    Me.Invoke(New EscribeClausura(AddressOf EscribeGuionesFinales), StrDup(30, "="))

                    'Reinicializar estructuras
                    Me.Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))

                    'Borrar datos recibidos del panel
                    Me.Invoke(New LimpiarPantalla(AddressOf Limpieza))

                End If

                ' Readings and raw bytes are dropped once the save decision is made, whether the
                ' reading was saved or not.
                LecturasTrazador = Nothing
                TotalBytes = Nothing 'Datos totales

                'Inicializamos los controles que nos indican 
                'el numero de bytes totales y leidos para un experto
                iNumBytesLeidos = 0
                iNumTotalBytesLeidos = 0

            End If

        Catch exThreads As System.Threading.ThreadStartException
            LogAgenteTrazador.EscribirEventLog(exThreads.ToString, "RECEPCI?N DE DATOS (Nidek)")
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "RECEPCI?N DE DATOS (Nidek)")
            ' Any other exception is logged and then passed up to the caller.
            Throw ex

        Finally
            ' This block runs on every exit, Exit Sub included, so each reception starts with an
            ' empty byte list and cleared flags.
            BytesLeidos = New ArrayList
            Decompresion = False

            EsValorAbsoluto = False
            RestarSiguiente = False

        End Try
    End Sub

    Private Sub RecepcionDeDatos_nidek_900()
        Try
            Dim sDatosQueLleganDelTrazador As String
            Dim sInstruccion As String
            Dim iByte As Byte
            Dim sRespuesta As String
            Dim sByteGrabado As String
            Dim iI As Integer


            'Si hemos entrado en el thread para obtener
            'la cabecera de los datos es porque 
            'al menos podemos obtener la cabecera de la lectura
            If LecturasTrazador Is Nothing Then
                LecturasTrazador = New ArrayList
            End If

            Do While PuertoSerie.BytesToRead > 0
                If Protocolo = "NIDEKStd" Then
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_NIDEK)
                ElseIf Protocolo = "NIDEKStd_900" Or Protocolo = "NIDEK_NAVIS" Then
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_NIDEK_900)
                Else
                    'protocolo TRAZADOR ES=OMA
                    ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_OMA)
                End If

                'definimos el comportamiento
                '1- El thread sera el de mas priridad de la aplicacion
                ThreadLecturaPuerto.Priority = ThreadPriority.Highest
                ThreadLecturaPuerto.SetApartmentState(ApartmentState.STA)
                ThreadLecturaPuerto.IsBackground = True
                ThreadLecturaPuerto.Start()

                ' This path waits 1500 ms between reads, longer than any protocol in
                ' RecepcionDeDatos.
                Thread.Sleep(1500)
            Loop


            'Formatear lo que se piensa escribir
            sDatosQueLleganDelTrazador = UtilidadesTrazador.FormatoProtocolo(DatosTrazador, Protocolo, "<RS>")

            'Escribirmos en el panel de lectura y respuesta
            Me.BeginInvoke(New EscribeLectura(AddressOf Lectura), sDatosQueLleganDelTrazador)

            'ahora que tenemos el array de datos
            'los decodificamos con el agente lo cual nos devuelve
            'en sInstruccion el string con los datos leidos del trazador
            sInstruccion = Agente_TRAZADOR.getDatos_TRAZADOR(sDatosQueLleganDelTrazador, BytesLeidos, LecturasTrazador)

            BytesLeidos = Nothing
            BytesLeidos = New ArrayList

            'Enviamos la instruccion al trazador
            PuertoSerie.WriteLine(UtilidadesTrazador.FormatoASCII(sInstruccion, Protocolo, "<RS>"))

            'Formatear la respuesta (<RS>-> 10 + 13)
            Me.BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), UtilidadesTrazador.FormatoProtocolo(sInstruccion, Protocolo, "<RS>"))

            DatosTrazador = ""

            'Por ultimo nos queda comprobar que no queden datos en el puerto
            iCuentaComunicaciones += 1
            ' When the count reaches 16, all of TotalBytes is decoded in one call, with
            ' bFinalTransmision raised only for the length of that call.
            If iCuentaComunicaciones = 16 Then
                sByteGrabado = "A"
                For iI = 0 To TotalBytes.Length - 1
                    iByte = TotalBytes(iI)
                    'formateamos las longitudes
                    sByteGrabado &= Format(iI - 4, "0000") & "<->" & iByte.ToString & ";"
                Next iI

                'tengo que tener un lecturastrazador valido
                'para poder saber la variable lectura efectuada
                bFinalTransmision = True
                'ahora que tenemos el array de datos
                'los decodificamos con el agente
                sRespuesta = Agente_TRAZADOR.getDatos_TRAZADOR(TotalBytes, LecturasTrazador)
                bFinalTransmision = False
            End If

            'si hemos recibido una lectura valida del trazador
            'segun el switch de arriba tendremos en la tabla de
            'LecturasTrazador 2 registros si el protocolo es nidek
            'y uno si el numero es OMA
            'tengo que tener un lecturastrazador valido
            'para poder saber la variable lectura efectuada
            If (LecturasTrazador.Count >= 2) Or (LecturasTrazador.Count = 1 And (Protocolo = "NIDEKStd_900" Or Protocolo = "NIDEK_NAVIS")) Then

                'Insercion de lectura en BBDD
                'Comprobamos que los datos sean validos
                If Not UtilidadesTrazador.LecturaTrazador_OK(LecturasTrazador) Then
                    Dim oExcepcionTrazador As New EvsaZa.AgenteTrazador.Excepciones.ExcepcionTrazador(eTipoErrorTrazador.trzLecturas)
                    LogAgenteTrazador.EscribirEventLog(oExcepcionTrazador.ToString, "RECEPCI?N DE DATOS (Nidek)")
                    MsgBox(oExcepcionTrazador.ToString, MsgBoxStyle.Critical, Me.Text.Trim)
                    Exit Sub
                End If

                Dim strCircunOD As String = ""
                Dim strCircunOI As String = ""
                Dim bDif As Boolean = False
                Dim WResp As MsgBoxResult = MsgBoxResult.Yes
                Dim WdifLeidos As String

                For Each lect As clsLecturasTrazador In LecturasTrazador
                    If lect.LENTE = "R" And lect.TIPO_PUNTOS = "R" Then
                        'cargamos en variables temporales las circunferencias
                        strCircunOD = lect.CIRCUNFERENCIA
                        bDif = UtilidadesTrazador.bMiraDiferenciaRadios(lect.PUNTOS_ORIGINALES, Dif_Radio)
                        If bDif = True Then
                            WdifLeidos = "Se ha detectado una diferencia de m?s de " & CDbl(Dif_Radio) / 100 & vbCr & "mm entre algun punto de la lectura." & vbCr

                            WdifLeidos = WdifLeidos & "?Desea guardar la lectura?"
                            WResp = MsgBox(WdifLeidos, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atenci?n")
                            If WResp = MsgBoxResult.No Then Exit For
                        End If
                    End If
                    If lect.LENTE = "L" And lect.TIPO_PUNTOS = "R" Then
                        strCircunOI = lect.CIRCUNFERENCIA
                        bDif = UtilidadesTrazador.bMiraDiferenciaRadios(lect.PUNTOS_ORIGINALES, Dif_Radio)
                        If bDif = True Then
                            WdifLeidos = "Se ha detectado una diferencia de m?s de " & CDbl(Dif_Radio) / 100 & vbCr & "mm entre algun punto de la lectura." & vbCr

                            WdifLeidos = WdifLeidos & "?Desea guardar la lectura?"
                            WResp = MsgBox(WdifLeidos, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Atenci?n")
                            If WResp = MsgBoxResult.No Then Exit For
                        End If
                    End If
                Next

                'MIRAR DIFERENCIAS DE PERIMETRO
                If WResp = MsgBoxResult.Yes Then
                    WResp = oMiraSiDifPerimetro(strCircunOD, strCircunOI)
                End If

                If WResp = MsgBoxResult.Yes Then

                    If CBool(Agente_TRAZADOR.saveDatos_TRAZADOR(UtilidadesTrazador.BBDD, LecturasTrazador)) = True Then
                        'Escribir final de lectura
                        Me.Invoke(New EscribeClausura(AddressOf Clausura), StrDup(30, "="))

                        'Reinicializar estructuras
                        Me.Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))

                        'Borrar datos recibidos del panel
                        Me.Invoke(New LimpiarPantalla(AddressOf Limpieza))
                    End If
                Else
                    'Escribir final de lectura
                    Me.Invoke(New EscribeClausura(AddressOf EscribeGuionesFinales), StrDup(30, "="))

                    'Reinicializar estructuras
                    Me.Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))

                    'Borrar datos recibidos del panel
                    Me.Invoke(New LimpiarPantalla(AddressOf Limpieza))

                End If

                ' Only the readings are cleared here; TotalBytes and the communication counter
                ' keep their values.
                LecturasTrazador = Nothing
            End If

        Catch exThreads As System.Threading.ThreadStartException
            LogAgenteTrazador.EscribirEventLog(exThreads.ToString, "RECEPCI?N DE DATOS (Nidek)")
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "RECEPCI?N DE DATOS (Nidek)")
            Throw ex
        Finally

            BytesLeidos = New ArrayList
            Decompresion = False

            EsValorAbsoluto = False
            RestarSiguiente = False


        End Try

    End Sub

End Class
