Imports System.Configuration
Imports System.Net
Imports System.Net.Sockets
Imports System.ServiceModel.Web
Imports System.Text
Imports System.Threading
Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Servicio REST"

    ''' <summary>
    ''' Abre el servicio REST (ServeiRest) en el puerto PuertoRest del App.config. Se abre y se
    ''' cierra junto con el host del servicio WCF; uno abierto antes se cierra primero.
    ''' </summary>
    Friend Sub AbrirHostRest()
        CerrarHostRest()
        hostRest = New WebServiceHost(GetType(ServeiRest), New Uri("http://127.0.0.1:" & ConfigurationManager.AppSettings("PuertoRest") & "/"))
        hostRest.Open()
    End Sub

    Friend Sub CerrarHostRest()
        If hostRest IsNot Nothing Then
            hostRest.Abort()
            hostRest = Nothing
        End If
    End Sub

#End Region

#Region "OMA por TCP/IP"

    Private Sub cbxActivarOMATCPIP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxActivarOMATCPIP.CheckedChanged
        If cbxActivarOMATCPIP.Checked Then
            IniciarEscuchaOMATCPIP()
        Else
            DetenerEscuchaOMATCPIP()
        End If
    End Sub

    ''' <summary>
    ''' Escucha en el puerto PuertoOMATCPIP del App.config. Una escucha anterior se detiene antes.
    ''' </summary>
    Private Sub IniciarEscuchaOMATCPIP()
        DetenerEscuchaOMATCPIP()
        Try
            Puerto = CInt(ConfigurationManager.AppSettings("PuertoOMATCPIP"))
            _listener = New TcpListener(IPAddress.Any, Puerto)
            _listener.Start()
            _atenderPeticiones = True
            cerrarSocket = False
            timer1Sck.Interval = 5000
            threadListener = New Thread(AddressOf EsperarClientes)
            threadListener.IsBackground = True
            threadListener.Start()
        Catch ex As Exception
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.IniciarEscuchaOMATCPIP")
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        End Try
    End Sub

    ''' <summary>
    ''' Para la escucha y cierra los sockets abiertos; sus threads terminan al cerrarse el socket.
    ''' </summary>
    Private Sub DetenerEscuchaOMATCPIP()
        _atenderPeticiones = False
        cerrarSocket = True
        timer1Sck.Enabled = False
        If _listener IsNot Nothing Then
            _listener.Stop()
        End If
        SyncLock _socketsActivos
            For Each s As Socket In _socketsActivos
                s.Close()
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Acepta cada cliente en su propio thread. En modo síncrono se atiende un cliente cada vez,
    ''' ya que la lectura en curso (DatosTrazador, LecturasTrazador) es una sola para el agente.
    ''' </summary>
    Private Sub EsperarClientes()
        Try
            While _atenderPeticiones
                Dim s As Socket = _listener.AcceptSocket()
                Dim t As New Thread(AddressOf AtenderCliente)
                t.IsBackground = True
                SyncLock _socketsActivos
                    _socketsActivos.Add(s)
                    _threadsActivos.Add(t)
                End SyncLock
                t.Start(s)
                If ModoTCPSincrono Then
                    t.Join()
                End If
            End While
        Catch ex As Exception
            If _atenderPeticiones Then
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.EsperarClientes")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lo recibido se trata como lo leído del puerto serie; TrataDatos responde por el socket.
    ''' </summary>
    Private Sub AtenderCliente(ByVal oSocket As Object)
        Dim s As Socket = CType(oSocket, Socket)
        Dim buffer(4095) As Byte
        Try
            Dim n As Integer = s.Receive(buffer)
            While n > 0 And Not cerrarSocket
                timer1Sck.Enabled = False
                sTemporal = sTemporal & Encoding.ASCII.GetString(buffer, 0, n)
                DatosTrazador = sTemporal
                If LecturasTrazador Is Nothing Then
                    LecturasTrazador = New ArrayList()
                End If
                TrataDatos(Enumeraciones.eFormatoRepresentacionDatos.ASCIIAbsolute, s)
                ' Con una lectura a medias, el timer la vacía si no llega el resto.
                timer1Sck.Enabled = (sTemporal <> "")
                n = s.Receive(buffer)
            End While
        Catch ex As Exception
            If Not cerrarSocket Then
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.AtenderCliente")
            End If
        Finally
            s.Close()
            SyncLock _socketsActivos
                _socketsActivos.Remove(s)
                _threadsActivos.Remove(Thread.CurrentThread)
            End SyncLock
        End Try
    End Sub

    Private Sub timer1Sck_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles timer1Sck.Elapsed
        timer1Sck.Enabled = False
        DatosTrazador = ""
        sTemporal = ""
    End Sub

    Private Sub CierreOMATCPIP(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DetenerEscuchaOMATCPIP()
    End Sub

#End Region

End Class
