' Handles the data side of the tracer agent form: it parses bytes received from the serial port
' for two tracer protocols, logs exchanges in lvwRegistros, and closes, saves and draws a reading.
' The NIDEK readers run a state machine whose position lives in form fields (DatosCabecera,
' Decompresion, OtroOJO, NumeroPuntos, EsValorAbsoluto, ValorAbsoluto, ByteDecomprimido). A frame
' may therefore arrive split over many calls, and each call continues where the last one stopped.
' Decoded text accumulates in DatosTrazador, while raw bytes go to TotalBytes and BytesLeidos.
' ReinicioEstructurasParaLectura clears the text buffers before a reading, and Clausura or
' EscribeGuionesFinales stop the reading thread and clear them afterwards; Clausura also hands
' LecturasTrazador to the save step.
Imports System.Threading
Imports System.Globalization
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.ClassLibraryAlroza.EntidadesAlroza
Imports EvsaZa.ClassLibraryAlroza.BBDD
Imports EvsaZa.ClassLibraryAlroza.Efectos
Imports EvsaZa.ClassLibraryAlroza.Utilidades


Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

#Region " --------------------> VARIABLES A NIVEL DE FORMULARIO "

#Region "   Declaración de variables privadas "

  'estado en el que debe quedar la aplicación

#End Region

#Region "   Controles "

#End Region

#End Region

#Region " --------------------> FUNCIONES Y PROCEDIMIENTOS "

#Region "   Funcones privadas "

#Region "       Leer Nidek "

  ''' <summary>
  ''' Decodes one chunk of NIDEK bytes supplied by the caller. Before a header, bytes are plain
  ''' text. A byte that follows an "F" or "P" starts a header. After the header, points are
  ''' delta-compressed: one absolute value, then signed one-byte steps. After 1000 points the second
  ''' eye's header follows. The result is appended to DatosTrazador as text, with "*" separating
  ''' sections and ";" after each point.
  ''' </summary>
  Private Sub LecturaBytes_NIDEK_900_Nuevo(ByVal byteCadena() As Byte)
      Dim sCadenaRecibida As String = ""
      Dim byteCadenaRecibida As Byte() = Nothing

      Try
          byteCadenaRecibida = New Byte(byteCadena.Length - 1) {}
          ' byteCadenaRecibida refers to the caller's array itself from here on.
          byteCadenaRecibida = byteCadena

          If cbxSaveTracesComm.Checked Then
              GuardaLecturaBufferPortSerie("LecturaBytes_NIDEK", byteCadenaRecibida, "")
          End If

          If cbxSaveTracesComm.Checked Then
              GuardaLecturaBufferPortSerie("LecturaBytes_NIDEK_900_Nuevo", byteCadenaRecibida, "")
          End If

          If TotalBytes Is Nothing Then
              ReDim TotalBytes(0)
          End If

          ' The upper bound Length + n grows the array by n + 1 elements, so writes at
          ' iNumBytesLeidos stay in range. Example: Nothing becomes 1 element, and a 10-byte chunk
          ' makes it 12, of which indices 0..9 are written.
          ReDim Preserve TotalBytes(TotalBytes.Length + byteCadenaRecibida.Length)

          For intIndex As Integer = 0 To byteCadenaRecibida.Length - 1
              TotalBytes(iNumBytesLeidos) = byteCadenaRecibida(intIndex)
              iNumBytesLeidos += 1

              iNumTotalBytesLeidos += 1

              If Not (Decompresion) Then
                  BytesLeidos.Add(byteCadenaRecibida(intIndex))
                  ' The test against DatosTrazador covers an "F" or "P" that ended the previous
                  ' chunk, since sCadenaRecibida starts empty on each call.
                  If sCadenaRecibida.EndsWith("F") Or sCadenaRecibida.EndsWith("P") Or (sCadenaRecibida = "" AndAlso DatosCabecera = 0 AndAlso ((DatosTrazador & "").EndsWith("F") Or (DatosTrazador & "").EndsWith("P"))) Then
                      DatosCabecera += 1
                      sCadenaRecibida += "*" & Chr(byteCadenaRecibida(intIndex)) & "*"
                  Else
                      'Soy composición de la cabecera
                      If DatosCabecera > 0 Then
                          DatosCabecera += 1

                          If Not OtroOJO Then
                              ' First eye: the marker byte makes the count 1, and five more bytes
                              ' (counts 2..6) go to sCadenaInicial. Decompression then starts, and
                              ' the whole set is written once, closed by "*".
                              Decompresion = (DatosCabecera >= 6)
                              sCadenaInicial = sCadenaInicial & Chr(byteCadenaRecibida(intIndex))
                              If DatosCabecera = 6 Then
                                  sCadenaRecibida = sCadenaRecibida & sCadenaInicial & "*"
                              End If
                          Else
                              ' Second eye: the count restarts at 1 after the 1000-point cut, so
                              ' 13 more bytes (counts 2..14) are taken. Each is logged to
                              ' sCadenaEnMedio with its running byte position.
                              Decompresion = (DatosCabecera >= 14)
                              sCadenaEnMedio = sCadenaEnMedio & "<Byte " & iNumBytesLeidos & ":<" & byteCadenaRecibida(intIndex) & ">"
                              sCadenaRecibida &= Chr(byteCadenaRecibida(intIndex)) & IIf(DatosCabecera = 14, "*", "")
                          End If

                          EsValorAbsoluto = True
                          ByteDecomprimido = 0
                          ' Every header byte overwrites this value, so the last one (count 6 or
                          ' 14) becomes the high byte of the first point.
                          ValorAbsoluto = (byteCadenaRecibida(intIndex) * 256)
                      Else
                          ' Before any header, only the latest byte is kept, which is what the
                          ' "F"/"P" test above inspects.
                          sCadenaRecibida = Chr(byteCadenaRecibida(intIndex))
                      End If

                  End If
              Else
                  ' The byte that arrives once 1000 points are decoded is not parsed. The trailing
                  ' ";" of the last point is turned into "*", either here or in DatosTrazador if
                  ' it was written by an earlier call.
                  If NumeroPuntos = 1000 Then
                      DatosCabecera = 1
                      Decompresion = False
                      NumeroPuntos = 0
                      OtroOJO = True
                      If sCadenaRecibida = "" Then
                          DatosTrazador = Mid(DatosTrazador, 1, DatosTrazador.Length - 1) & "*"
                      Else
                          sCadenaRecibida = Mid(sCadenaRecibida, 1, sCadenaRecibida.Length - 1) & "*"
                      End If
                  Else
                      BytesLeidos.Add(byteCadenaRecibida(intIndex))

                      ' First point: low byte added to the high byte. Example: last header byte 2
                      ' and this byte 28 give 2*256 + 28 = 540.
                      If EsValorAbsoluto Then
                          ValorAbsoluto = ValorAbsoluto + byteCadenaRecibida(intIndex)
                          sCadenaRecibida += ValorAbsoluto.ToString & ";"

                          ByteDecomprimido = ByteDecomprimido + ValorAbsoluto
                          EsValorAbsoluto = False
                          NumeroPuntos = 1
                      Else
                          Dim nByte As Integer

                          nByte = byteCadenaRecibida(intIndex)

                          ' Later bytes are two's-complement steps from the previous point.
                          ' Example: from 540, byte 254 becomes -2, giving 538, and byte 5 then
                          ' gives 543.
                          If nByte > 127 Then nByte = nByte - 256

                          ByteDecomprimido = ByteDecomprimido + nByte

                          sCadenaRecibida += ByteDecomprimido.ToString & ";"
                          NumeroPuntos += 1
                      End If
                  End If
              End If
          Next

          ' sCadenaInicial and sCadenaEnMedio are fields, and their current contents are appended
          ' to these totals at the end of each call.
          sOTrosDatos1 = sOTrosDatos1 & sCadenaInicial
          sOTrosDatos2 = sOTrosDatos2 & sCadenaEnMedio

          DatosTrazador = DatosTrazador & sCadenaRecibida

      Catch ex As Exception
          LogAgenteTrazador.EscribirEventLog(ex.ToString, "LecturaBytes_NIDEK_900_Nuevo")
          ' Rethrows after logging so the caller sees the failure; Finally still drops the array
          ' reference.
          Throw ex
      Finally
          byteCadenaRecibida = Nothing
      End Try

  End Sub

  ''' <summary>
  ''' Same decoding as LecturaBytes_NIDEK_900_Nuevo, sharing the same state fields, but the bytes
  ''' come straight from PuertoSerie. Only one trace call is made per chunk.
  ''' </summary>
  Private Sub LecturaBytes_NIDEK_900()
      Dim sCadenaRecibida As String = ""
      Dim byteCadenaRecibida As Byte() = Nothing

      Try
          ' Reads exactly what is buffered now; bytes that arrive later are handled by the next
          ' call, which is why the decoder keeps its state in fields.
          byteCadenaRecibida = New Byte(PuertoSerie.BytesToRead - 1) {}
          PuertoSerie.Read(byteCadenaRecibida, 0, byteCadenaRecibida.Length)

          If cbxSaveTracesComm.Checked Then
              GuardaLecturaBufferPortSerie("LecturaBytes_NIDEK", byteCadenaRecibida, "")
          End If

          If TotalBytes Is Nothing Then
              ReDim TotalBytes(0)
          End If

          ReDim Preserve TotalBytes(TotalBytes.Length + byteCadenaRecibida.Length)

          For intIndex As Integer = 0 To byteCadenaRecibida.Length - 1
              TotalBytes(iNumBytesLeidos) = byteCadenaRecibida(intIndex)
              iNumBytesLeidos += 1

              iNumTotalBytesLeidos += 1

              If Not (Decompresion) Then
                  BytesLeidos.Add(byteCadenaRecibida(intIndex))
                  If sCadenaRecibida.EndsWith("F") Or sCadenaRecibida.EndsWith("P") Or (sCadenaRecibida = "" AndAlso DatosCabecera = 0 AndAlso ((DatosTrazador & "").EndsWith("F") Or (DatosTrazador & "").EndsWith("P"))) Then
                      DatosCabecera += 1
                      sCadenaRecibida += "*" & Chr(byteCadenaRecibida(intIndex)) & "*"
                  Else
                      'Soy composición de la cabecera
                      If DatosCabecera > 0 Then
                          DatosCabecera += 1

                          If Not OtroOJO Then
                              Decompresion = (DatosCabecera >= 6)
                              sCadenaInicial = sCadenaInicial & Chr(byteCadenaRecibida(intIndex))
                              If DatosCabecera = 6 Then
                                  sCadenaRecibida = sCadenaRecibida & sCadenaInicial & "*"
                              End If
                          Else
                              Decompresion = (DatosCabecera >= 14)
                              sCadenaEnMedio = sCadenaEnMedio & "<Byte " & iNumBytesLeidos & ":<" & byteCadenaRecibida(intIndex) & ">"
                              sCadenaRecibida &= Chr(byteCadenaRecibida(intIndex)) & IIf(DatosCabecera = 14, "*", "")
                          End If

                          EsValorAbsoluto = True
                          ByteDecomprimido = 0
                          ValorAbsoluto = (byteCadenaRecibida(intIndex) * 256)
                      Else
                          sCadenaRecibida = Chr(byteCadenaRecibida(intIndex))
                      End If

                  End If
              Else
                  If NumeroPuntos = 1000 Then
                      DatosCabecera = 1
                      Decompresion = False
                      NumeroPuntos = 0
                      OtroOJO = True
                      If sCadenaRecibida = "" Then
                          DatosTrazador = Mid(DatosTrazador, 1, DatosTrazador.Length - 1) & "*"
                      Else
                          sCadenaRecibida = Mid(sCadenaRecibida, 1, sCadenaRecibida.Length - 1) & "*"
                      End If
                  Else
                      BytesLeidos.Add(byteCadenaRecibida(intIndex))

                      If EsValorAbsoluto Then
                          ValorAbsoluto = ValorAbsoluto + byteCadenaRecibida(intIndex)
                          sCadenaRecibida += ValorAbsoluto.ToString & ";"

                          ByteDecomprimido = ByteDecomprimido + ValorAbsoluto
                          EsValorAbsoluto = False
                          NumeroPuntos = 1
                      Else
                          Dim nByte As Integer

                          nByte = byteCadenaRecibida(intIndex)

                          If nByte > 127 Then nByte = nByte - 256

                          ByteDecomprimido = ByteDecomprimido + nByte

                          sCadenaRecibida += ByteDecomprimido.ToString & ";"
                          NumeroPuntos += 1
                      End If
                  End If
              End If
          Next

          sOTrosDatos1 = sOTrosDatos1 & sCadenaInicial
          sOTrosDatos2 = sOTrosDatos2 & sCadenaEnMedio

          DatosTrazador = DatosTrazador & sCadenaRecibida

      Catch ex As Exception
          LogAgenteTrazador.EscribirEventLog(ex.ToString, "LECTURA DEL PUERTO (Nidek)")
          Throw ex
      Finally
          byteCadenaRecibida = Nothing
      End Try


  End Sub

#End Region

#Region "       Leer Hoya "


  ''' <summary>
  ''' Reads a HOYA chunk from PuertoSerie. Every byte is kept raw, but only the first 21 bytes of
  ''' the whole reading are added to DatosTrazador as text.
  ''' </summary>
  Private Sub LecturaBytes_HOYA()

      Dim sCadenaRecibida As String = ""
      Dim byteCadenaRecibida As Byte() = Nothing

      Try
          byteCadenaRecibida = New Byte(PuertoSerie.BytesToRead - 1) {}
          PuertoSerie.Read(byteCadenaRecibida, 0, byteCadenaRecibida.Length)

          If cbxSaveTracesComm.Checked Then
              GuardaLecturaBufferPortSerie("LecturaBytes_HOYA", byteCadenaRecibida, "")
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
              ' BytesLeidos is counted after the Add and across calls, so bytes 1..21 pass and
              ' every later byte is stored but not converted.
              If BytesLeidos.Count < 22 Then
                  sCadenaRecibida += Chr(byteCadenaRecibida(intIndex))
              End If
          Next

          DatosTrazador = DatosTrazador & sCadenaRecibida

      Catch ex As Exception
          LogAgenteTrazador.EscribirEventLog(ex.ToString, "LECTURA DEL PUERTO (HOYA Protocol)")
          Throw ex
      Finally
          byteCadenaRecibida = Nothing
      End Try


  End Sub


#End Region

#End Region

#Region "   Funcones PUBLICAS "

  ''' <summary>
  ''' Translates the serial error kind into a localized message and only logs it; nothing here
  ''' touches the form's controls.
  ''' </summary>
  Private Sub PuertoSerie_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles PuertoSerie.ErrorReceived
      Dim sError As String

      Select Case e.EventType
          Case IO.Ports.SerialError.Frame
              sError = My.Resources.Strings.error_recibido_puerto_trama

          Case IO.Ports.SerialError.Overrun
              sError = My.Resources.Strings.error_recibido_puerto_saturacion_buffer

          Case IO.Ports.SerialError.RXOver
              sError = My.Resources.Strings.error_recibido_puerto_desbordamiento

          Case IO.Ports.SerialError.RXParity
              sError = My.Resources.Strings.error_recibido_puerto_paridad

          Case IO.Ports.SerialError.TXFull
              sError = My.Resources.Strings.error_recibido_puerto_buffer_lleno

          Case Else
              sError = e.ToString
      End Select

      LogAgenteTrazador.EscribirEventLog(sError, "RECEPCIÓN DE ERROR")
  End Sub

  ''' <summary>
  ''' Adds a timestamped row for received text. The time uses the current culture's separator, for
  ''' example "14.05.09" where the separator is ".".
  ''' </summary>
  Private Sub Lectura(ByVal Texto As String)

      Dim sFormatoHora As String
      Dim li As ListViewItem
      Dim sSeparador As String = DateTimeFormatInfo.CurrentInfo.TimeSeparator

      sFormatoHora = "HH" & sSeparador & "mm" & sSeparador & "ss"
      li = New ListViewItem(Now.ToString(sFormatoHora))

      li.Font = New Font(lvwRegistros.Font, FontStyle.Bold)

      ' Needed so the subitem's own colour and font apply instead of the row's style.
      li.UseItemStyleForSubItems = False
      li.SubItems.Add(Texto, Color.Blue, lvwRegistros.BackColor, li.Font)

      lvwRegistros.Items.Add(li)

      ' A width of -1 sizes the text column to its longest entry.
      lvwRegistros.Columns(1).Width = -1

  End Sub

  ''' <summary>
  ''' Adds a timestamped reply row in italic bold: red when the text starts with "&lt;NAK&gt;", dark
  ''' green otherwise. The list then scrolls to the new row.
  ''' </summary>
  Private Sub Respuesta(ByVal Texto As String)
      Dim sFormatoHora As String
      Dim li As ListViewItem
      Dim sSeparador As String = DateTimeFormatInfo.CurrentInfo.TimeSeparator

      sFormatoHora = "HH" & sSeparador & "mm" & sSeparador & "ss"
      li = New ListViewItem(Now.ToString(sFormatoHora))

      li.Font = New Font(lvwRegistros.Font, FontStyle.Bold)

      li.UseItemStyleForSubItems = False
      If Texto.StartsWith("<NAK>") Then
          li.SubItems.Add(Texto, Color.Red, lvwRegistros.BackColor, New Font(lvwRegistros.Font, FontStyle.Bold Or FontStyle.Italic))
      ElseIf Texto.StartsWith("<ACK>") Then
          li.SubItems.Add(Texto, Color.DarkGreen, lvwRegistros.BackColor, New Font(lvwRegistros.Font, FontStyle.Bold Or FontStyle.Italic))
      Else
          li.SubItems.Add(Texto, Color.DarkGreen, lvwRegistros.BackColor, New Font(lvwRegistros.Font, FontStyle.Bold Or FontStyle.Italic))
      End If

      lvwRegistros.Items.Add(li)

      lvwRegistros.Columns(1).Width = -1

      lvwRegistros.TopItem = lvwRegistros.Items(lvwRegistros.Items.Count - 1)
  End Sub

  ''' <summary>
  ''' Ends a reading. It writes a closing row whose first column is five spaces, stops the reading
  ''' thread, clears the text buffers, refreshes the count and saves LecturasTrazador.
  ''' </summary>
  Private Sub Clausura(ByVal Texto As String)
      ' The blank first column marks a boundary; Limpieza deletes rows back to the nearest such
      ' row.
      Dim li As ListViewItem = New ListViewItem(Space(5))
      li.UseItemStyleForSubItems = False
      li.SubItems.Add(Texto, Color.BlueViolet, lvwRegistros.BackColor, New Font(lvwRegistros.Font, FontStyle.Bold Or FontStyle.Italic))
      lvwRegistros.Items.Add(li)

      ' Failures while stopping the thread are ignored so the count, save and progress reset below
      ' still run.
      Try
          If Not ThreadLecturaPuerto Is Nothing Then
              If ThreadLecturaPuerto.IsAlive Or ThreadLecturaPuerto.ThreadState = System.Threading.ThreadState.Running Then
                  ThreadLecturaPuerto.Abort()
              End If

              ThreadLecturaPuerto = Nothing
          End If

          DatosTrazador = ""
          sTemporal = ""
      Catch ex As Exception

      End Try

      lvwRegistros.TopItem = lvwRegistros.Items(lvwRegistros.Items.Count - 1)

      ActualizarNumeroLecturas()

      GuardarLecturaEnFicheroOMAyAceptar(LecturasTrazador)

      LimpiaProgresoTexto("")
  End Sub

  Private Sub MuestraLenteYAcepta()

  End Sub

  ''' <summary>
  ''' Lets the user confirm or change the job reference of the first reading and writes it to
  ''' LECTURAS by ID_JOB. An empty list only shows the "saved" message, and any exception is shown
  ''' as a message box.
  ''' </summary>
  Private Sub GuardarLecturaEnFicheroOMAyAceptar(ByVal oLecturasTrazador As ArrayList)
      Try
          If oLecturasTrazador.Count > 0 Then
              Dim sIDJOB As String
              Dim sJOB As String = ""

              Dim oDatosTrazador As clsLecturasTrazador

              oDatosTrazador = CType(oLecturasTrazador(0), clsLecturasTrazador)
              sIDJOB = oDatosTrazador.ID_JOB
              sJOB = oDatosTrazador.JOB

              Dim f As New frmAvisoLecturaGuardada
              f.lblModificaJob.Text = My.Resources.Strings.aviso_referencia_lectura & vbCr & My.Resources.Strings.aviso_modificacion_lectura
              f.lblLecturaGuardada.Text = My.Resources.Strings.lectura_guardada_correctamente.ToUpper

              f.sJob = sJOB
              ' The dialog receives the field LecturasTrazador, not the parameter, although
              ' Clausura passes that same field.
              f.oLecturasTrazador = LecturasTrazador

              f.ShowDialog()

              ' Single quotes are doubled so the job text stays inside the SQL string literal;
              ' ID_JOB gets the same treatment below.
              sJOB = f.sJob.Replace("'", "''")

              f.Dispose()
              f = Nothing

              Dim strQuery As String = ""
              strQuery = "UPDATE LECTURAS SET " & _
                "JOB='" & sJOB & "' " & _
              "WHERE " & _
                "ID_JOB='" & Replace(sIDJOB, "'", "''") & "'"

              UtilidadesTrazador.BBDD.conectar()
              UtilidadesTrazador.BBDD.EjecutarConsulta(strQuery)

              'diseño para guardar fichero
              If cbxGuardarFicheros.Checked Then
                  Dim sNombreTXT As String = ""
                  ' Chooses the file path: the fixed name when one file is always used, otherwise
                  ' the job reference plus ".txt" in the chosen folder.
                  If cbxSiempreMismoFichero.Checked Then
                      sNombreTXT = txtRutaGuardarFicheros.Text & "\" & txtNombreFicheroGuardar.Text

                  Else
                      sNombreTXT = txtRutaGuardarFicheros.Text & "\" & sJOB & ".txt"

                  End If

              End If

          Else
              MsgBox(My.Resources.Strings.lectura_guardada_correctamente, MsgBoxStyle.Information, Me.Text.Trim)
          End If

      Catch ex As Exception
          MsgBox(ex.Message)
      End Try
  End Sub

  ''' <summary>
  ''' Draws the first reading with TIPO_PUNTOS "R" as a polar outline about the picture's centre. It
  ''' needs at least 600 ";"-separated radii in PUNTOS_CALCULADOS, otherwise indexing fails.
  ''' </summary>
  Private Sub DibujaForma(ByVal pb As PictureBox, ByVal oLecturasTrazador As ArrayList)
      Dim aCadenaResultados As Array
      Dim grf As Graphics = pb.CreateGraphics
      Dim Pluma As New Pen(Color.Black)

      Dim mitadAncho As Integer = pb.Width / 2
      Dim mitadAlto As Integer = pb.Height / 2

      grf.ResetTransform()
      grf.TranslateTransform(mitadAncho, mitadAlto)
      ' After this, one drawing unit is 30 pixels from the centre, with y growing downward.
      grf.ScaleTransform(30.0!, 30.0!)

      grf.DrawLine(Pluma, mitadAncho * -1, 0, mitadAncho * 2, 0)
      grf.DrawLine(Pluma, 0, mitadAlto, 0, mitadAlto * -1)

      Dim oLecturaTrazador As clsLecturasTrazador
      For Each oLecturaTrazador In oLecturasTrazador
          If oLecturaTrazador.TIPO_PUNTOS <> "R" Then
              Continue For
          End If

          aCadenaResultados = oLecturaTrazador.PUNTOS_CALCULADOS.Split(";"c)

          grf.DrawLine(Pluma, CType(Val(aCadenaResultados(0)), Integer), 0, CType(Val(aCadenaResultados(0)), Integer), 0)

          Dim dAnguloPlumaResultado As Double = 0.6
          Dim dAnguloEspecifico As Double = 0
          ' Point k sits at angle k * 0.6 degrees, so 600 points span 0 to 359.4 degrees. Example:
          ' radius 20 at k = 150 (90 degrees) maps to about (0, 20), which is 600 pixels below the
          ' centre.
          For i As Integer = 1 To 599
              grf.DrawLine(Pluma, CType(Val(aCadenaResultados(i - 1) * Math.Cos(dAnguloEspecifico / 360 * 2 * Math.PI)), Integer), CType(Val(aCadenaResultados(i - 1) * Math.Sin(dAnguloEspecifico / 360 * 2 * Math.PI)), Integer), CType(Val(aCadenaResultados(i) * Math.Cos((dAnguloEspecifico + dAnguloPlumaResultado) / 360 * 2 * Math.PI)), Integer), CType(Val(aCadenaResultados(i) * Math.Sin((dAnguloEspecifico + dAnguloPlumaResultado) / 360 * 2 * Math.PI)), Integer))
              dAnguloEspecifico += dAnguloPlumaResultado
          Next
          ' Only the first matching reading is drawn.
          Exit For
      Next
      grf.Dispose()
      Pluma.Dispose()
  End Sub

  ''' <summary>
  ''' Like Clausura, but it does not refresh the count or save; it writes the closing row, scrolls
  ''' to it, stops the reading thread and clears the buffers and progress text.
  ''' </summary>
  Private Sub EscribeGuionesFinales(ByVal Texto As String)
      Dim li As ListViewItem = New ListViewItem(Space(5))
      li.UseItemStyleForSubItems = False
      li.SubItems.Add(Texto, Color.BlueViolet, lvwRegistros.BackColor, New Font(lvwRegistros.Font, FontStyle.Bold Or FontStyle.Italic))
      lvwRegistros.Items.Add(li)

      lvwRegistros.TopItem = lvwRegistros.Items(lvwRegistros.Items.Count - 1)
      Try
          If Not ThreadLecturaPuerto Is Nothing Then
              If ThreadLecturaPuerto.IsAlive Or ThreadLecturaPuerto.ThreadState = System.Threading.ThreadState.Running Then
                  ThreadLecturaPuerto.Abort()
              End If

              ThreadLecturaPuerto = Nothing
          End If

          DatosTrazador = ""
          sTemporal = ""

          LimpiaProgresoTexto("")
      Catch ex As Exception

      End Try
  End Sub

  ''' <summary>
  ''' Removes rows from the end of the list back to, but not including, the nearest row with a blank
  ''' first column. It does nothing if the last row is already blank, and it empties the list if no
  ''' blank row exists.
  ''' </summary>
  Private Sub Limpieza()
      Dim iCntItemDrc As Integer

      If lvwRegistros.Items.Count > 0 Then
          If String.IsNullOrEmpty(lvwRegistros.Items(lvwRegistros.Items.Count - 1).Text.Trim) Then Exit Sub

          For iCntItemDrc = lvwRegistros.Items.Count - 1 To 0 Step -1
              Dim oItemSeleccionado As ListViewItem = lvwRegistros.Items(iCntItemDrc)
              If String.IsNullOrEmpty(oItemSeleccionado.Text.Trim) Then
                  Exit Sub
              Else
                  lvwRegistros.Items.Remove(oItemSeleccionado)
              End If
          Next
      End If

  End Sub

  ''' <summary>
  ''' Prepares for a new reading only while the port is open. It drops pending bytes in both
  ''' directions and empties the text buffers and reading list; with the port closed, nothing is
  ''' reset.
  ''' </summary>
  Private Sub ReinicioEstructurasParaLectura()
      If PuertoSerie.IsOpen Then
          PuertoSerie.DiscardOutBuffer()
          PuertoSerie.DiscardInBuffer()

          DatosTrazador = ""
          sTemporal = ""
          LecturasTrazador = New ArrayList

          ' For the generic OMA model, the forced-initialization flag is cleared so the next
          ' exchange treats it as not yet done.
          If Agente_TRAZADOR.MODELO = "OMA GENERICO" Then
              Agente_TRAZADOR.bPrimerForzarInicializacion = False
          End If
      End If
  End Sub

  Private Sub Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncSalir.Click, mnuSalir.Click
      ' Set before Close so the chosen exit mode is in place while the form closes. End then
      ' stops the process outright, unless the exit was not confirmed (eNOSalir again).
      SalidaAplicacion = eSalidaAplicacion.eConfirmacion
      Me.Close()
      If SalidaAplicacion <> eSalidaAplicacion.eNOSalir Then End
  End Sub

  ''' <summary>
  ''' Stops the agent from the tray menu: it closes the host with the current status text, stops
  ''' TCP/IP listening and switches the tray icon to the disabled image embedded in the assembly.
  ''' </summary>
  Private Sub DetenerServicio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncDetenerServicio.Click
      Try

          UtilidadesTrazador.CerrarHost(mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper)
          DetenerEscuchaOMATCPIP()

          NotifyIcon1.Icon = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("EvsaZa.AgenteTrazador.alroza9_disabled.ico"))

      Catch ex As Exception
          ' On failure the form closes without asking for confirmation.
          SalidaAplicacion = eSalidaAplicacion.eNOConfirmacion

          MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)

          Me.Close()
      End Try
  End Sub

  ''' <summary>
  ''' Brings the form back from the tray on a double-click or the menu item, restoring the normal
  ''' window state before activating it.
  ''' </summary>
  Private Sub Restaurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick, mncAbrirAgente.Click
      Try
          Me.Show()
          Me.WindowState = FormWindowState.Normal
          Me.Activate()
      Catch ex As Exception
          SalidaAplicacion = eSalidaAplicacion.eNOConfirmacion

          MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)

          Me.Close()
      End Try
  End Sub

  Private Sub AcercaDeELRELIX(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncAcercaDe.Click, mnuAcercaDe.Click
      ' The menu item's caption is read through late binding and passed to the About form, which
      ' is shown modally over this form.
      Dim _Frm As New frmAbout(sender.text.trim)
      _Frm.ShowDialog(Me)
      _Frm = Nothing
  End Sub
#End Region

#End Region


End Class
