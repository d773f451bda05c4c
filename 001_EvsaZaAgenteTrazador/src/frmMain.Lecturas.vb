Imports System.IO
Imports System.Threading
Imports System.Globalization
Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Formato de las lecturas"

    ''' <summary>
    ''' Escribe un valor con el formato dado y punto decimal, sea cual sea el idioma del equipo.
    ''' </summary>
    Private Function FormatPunto(ByVal Valor As Double, ByVal Formato As String) As String
        Return Valor.ToString(Formato, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Deja la lectura como la escribe el trazador: sus registros con sus finales de línea, sin
    ''' los caracteres de control de la comunicación (ACK, inicio y fin de trama, fin de datos...).
    ''' </summary>
    Private Sub LimpiaCaracteresComm(ByRef Texto As String, ByVal Codigo As String, ByVal FinalTag As String)
        Texto = New String(FormatoASCII(Texto, Codigo, FinalTag).Where(Function(c) c = vbCr Or c = vbLf Or Not Char.IsControl(c)).ToArray)
    End Sub

    ''' <summary>
    ''' Guarda en el fichero (sustituyendo lo que tuviera) la última lectura, un registro por línea.
    ''' </summary>
    ''' <param name="FinalCampo">Final de campo del trazador, en etiquetas (&lt;CR&gt;&lt;LF&gt;...)</param>
    ''' <param name="Buffer">Recibe el texto escrito</param>
    Private Sub CreaFicheroTextoConUltimaCadena(ByVal Fichero As String, ByVal Texto As String, ByVal FinalCampo As String, ByRef Buffer As String)
        Buffer = Texto.Replace(FormatoASCII(FinalCampo, "OMAStd", ""), vbCrLf).Replace(vbCrLf & vbLf, vbCrLf)
        File.WriteAllText(Fichero, Buffer)
    End Sub

#End Region

#Region "Lectura del puerto serie NIDEK y TAKUBO"

    ''' <summary>
    ''' Lee lo que haya ahora en el puerto y lo descodifica con LecturaBytes_NIDEK_Nuevo.
    ''' </summary>
    Private Sub LecturaBytes_NIDEK()
        Dim byteCadenaRecibida As Byte() = Nothing

        Try
            byteCadenaRecibida = New Byte(PuertoSerie.BytesToRead - 1) {}
            PuertoSerie.Read(byteCadenaRecibida, 0, byteCadenaRecibida.Length)

            LecturaBytes_NIDEK_Nuevo(byteCadenaRecibida)

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "LECTURA DEL PUERTO (Nidek)")
            Throw ex
        Finally
            byteCadenaRecibida = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Descodifica un trozo ya recibido del NIDEK estándar con la máquina de estados del 900
    ''' (cabecera de cada ojo tras la marca F o P, un primer punto absoluto y luego diferencias de
    ''' un byte con signo; todo lo recibido queda en TotalBytes), con su estado en los campos del
    ''' formulario, así que una trama puede llegar en varios trozos.
    ''' </summary>
    Private Sub LecturaBytes_NIDEK_Nuevo(ByVal byteCadena() As Byte)
        LecturaBytes_NIDEK_900_Nuevo(byteCadena)
    End Sub

    ''' <summary>
    ''' Lee lo que haya ahora en el puerto del FD-80 (TAKUBO), que envía sus datos en texto (STX,
    ''' campos separados por CR, ETX): todo pasa al texto de la lectura y a los bytes leídos.
    ''' </summary>
    Private Sub LecturaBytes_TAKUBO()

        Dim sCadenaRecibida As String = ""
        Dim byteCadenaRecibida As Byte() = Nothing

        Try
            byteCadenaRecibida = New Byte(PuertoSerie.BytesToRead - 1) {}
            PuertoSerie.Read(byteCadenaRecibida, 0, byteCadenaRecibida.Length)

            If cbxSaveTracesComm.Checked Then
                GuardaLecturaBufferPortSerie("LecturaBytes_TAKUBO", byteCadenaRecibida, "")
            End If

            If TotalBytes Is Nothing Then
                ReDim TotalBytes(0)
            End If

            ReDim Preserve TotalBytes(TotalBytes.Length + byteCadenaRecibida.Length)

            For intIndex As Integer = 0 To byteCadenaRecibida.Length - 1
                TotalBytes(iNumBytesLeidos) = byteCadenaRecibida(intIndex)
                iNumBytesLeidos += 1

                iNumTotalBytesLeidos += 1

                BytesLeidos.Add(byteCadenaRecibida(intIndex))
                sCadenaRecibida += Chr(byteCadenaRecibida(intIndex))
            Next

            DatosTrazador = DatosTrazador & sCadenaRecibida

        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "LECTURA DEL PUERTO (FD80 TAKUBO)")
            Throw ex
        Finally
            byteCadenaRecibida = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Recepción del NIDEK NAVIS: lee con el lector del 900, contesta al trazador y, con la
    ''' lectura de uno o los dos ojos, la comprueba y la graba.
    ''' </summary>
    Private Sub RecepcionDeDatos_nidek_NAVIS()
        Try
            Dim sDatosQueLleganDelTrazador As String
            Dim sInstruccion As String

            If LecturasTrazador Is Nothing Then
                LecturasTrazador = New ArrayList
            End If

            Do While PuertoSerie.BytesToRead > 0
                ThreadLecturaPuerto = New Thread(AddressOf LecturaBytes_NIDEK_900)

                ThreadLecturaPuerto.Priority = ThreadPriority.Highest
                ThreadLecturaPuerto.SetApartmentState(ApartmentState.STA)
                ThreadLecturaPuerto.IsBackground = True
                ThreadLecturaPuerto.Start()

                Thread.Sleep(1500)
            Loop

            'Formatear lo que se piensa escribir
            sDatosQueLleganDelTrazador = UtilidadesTrazador.FormatoProtocolo(DatosTrazador, Protocolo, "<RS>")

            'Escribirmos en el panel de lectura y respuesta
            Me.BeginInvoke(New EscribeLectura(AddressOf Lectura), sDatosQueLleganDelTrazador)

            sInstruccion = Agente_TRAZADOR.getDatos_TRAZADOR(sDatosQueLleganDelTrazador, BytesLeidos, LecturasTrazador)

            BytesLeidos = Nothing
            BytesLeidos = New ArrayList

            'Enviamos la instruccion al trazador
            PuertoSerie.WriteLine(UtilidadesTrazador.FormatoASCII(sInstruccion, Protocolo, "<RS>"))

            Me.BeginInvoke(New EscribeRespuesta(AddressOf Respuesta), UtilidadesTrazador.FormatoProtocolo(sInstruccion, Protocolo, "<RS>"))

            DatosTrazador = ""

            'Por ultimo nos queda comprobar que no queden datos en el puerto
            iCuentaComunicaciones += 1
            If iCuentaComunicaciones = 16 Then
                bFinalTransmision = True
                Agente_TRAZADOR.getDatos_TRAZADOR(TotalBytes, LecturasTrazador)
                bFinalTransmision = False
            End If

            If LecturasTrazador.Count >= 1 Then

                If Not UtilidadesTrazador.LecturaTrazador_OK(LecturasTrazador) Then
                    Dim oExcepcionTrazador As New EvsaZa.AgenteTrazador.Excepciones.ExcepcionTrazador(4)
                    LogAgenteTrazador.EscribirEventLog(oExcepcionTrazador.ToString, "RECEPCIÓN DE DATOS (Nidek NAVIS)")
                    MsgBox(oExcepcionTrazador.ToString, MsgBoxStyle.Critical, Me.Text.Trim)
                    Exit Sub
                End If

                Dim strCircunOD As String = ""
                Dim strCircunOI As String = ""
                Dim WResp As MsgBoxResult = MsgBoxResult.Yes
                Dim WdifLeidos As String

                For Each lect As clsLecturasTrazador In LecturasTrazador
                    If lect.TIPO_PUNTOS = "R" And (lect.LENTE = "R" Or lect.LENTE = "L") Then
                        If lect.LENTE = "R" Then strCircunOD = lect.CIRCUNFERENCIA Else strCircunOI = lect.CIRCUNFERENCIA
                        If UtilidadesTrazador.bMiraDiferenciaRadios(lect.PUNTOS_ORIGINALES, Dif_Radio) Then
                            WdifLeidos = "Se ha detectado una diferencia de más de " & CDbl(Dif_Radio) / 100 & vbCr & "mm entre algun punto de la lectura." & vbCr
                            WdifLeidos = WdifLeidos & "¿Desea guardar la lectura?"
                            WResp = MsgBox(WdifLeidos, CType(MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Atención")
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
                        Me.Invoke(New EscribeClausura(AddressOf Clausura), StrDup(30, "="))
                        Me.Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))
                        Me.Invoke(New LimpiarPantalla(AddressOf Limpieza))
                    End If
                Else
                    Me.Invoke(New EscribeClausura(AddressOf EscribeGuionesFinales), StrDup(30, "="))
                    Me.Invoke(New ReinicioEstructuras(AddressOf ReinicioEstructurasParaLectura))
                    Me.Invoke(New LimpiarPantalla(AddressOf Limpieza))
                End If

                LecturasTrazador = Nothing
            End If

        Catch exThreads As System.Threading.ThreadStartException
            LogAgenteTrazador.EscribirEventLog(exThreads.ToString, "RECEPCIÓN DE DATOS (Nidek NAVIS)")
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "RECEPCIÓN DE DATOS (Nidek NAVIS)")
            Throw ex
        Finally
            BytesLeidos = New ArrayList
            Decompresion = False

            EsValorAbsoluto = False
            RestarSiguiente = False
        End Try

    End Sub

#End Region

End Class
