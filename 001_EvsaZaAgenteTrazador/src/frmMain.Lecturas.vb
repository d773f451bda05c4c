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
    ''' Recepción del NIDEK NAVIS: la del 900, que lee con su lector y graba ya con la lectura
    ''' de un ojo.
    ''' </summary>
    Private Sub RecepcionDeDatos_nidek_NAVIS()
        RecepcionDeDatos_nidek_900()
    End Sub

#End Region

End Class
