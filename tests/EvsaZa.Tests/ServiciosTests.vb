Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports EvsaZa.AgenteTrazador
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

''' <summary>The agent's services, each reached from a client on 127.0.0.1.</summary>
<Collection("Agente")>
Public Class ServiciosTests

    Private ReadOnly Agente As AgenteFixture

    Public Sub New(ByVal agente As AgenteFixture)
        Me.Agente = agente
    End Sub

    ''' <summary>
    ''' Each call builds a new channel over BasicHttpBinding to the agent's port 8096.
    ''' </summary>
    Private Function Servicio() As IServicioAgenteTrazador
        Return New ChannelFactory(Of IServicioAgenteTrazador)(New BasicHttpBinding(), New EndpointAddress("http://127.0.0.1:8096/ServicioAgenteTrazador")).CreateChannel()
    End Function

    <Fact>
    Public Sub WCF_GuardaUnaLecturaYLaDevuelve()
        Dim lectura As New clsLecturasTrazador With {.JOB = "W0001", .LENTE = "R", .TIPO_PUNTOS = "R", .NUMERO_PUNTOS = 4, .PUNTOS_CALCULADOS = "20;21;20;21", .TRAZADOR = "TOPCON FR-50"}
        ' The reading is saved through this contract and read back through the ArranqueTests
        ' client; the list supplies the ID_JOB that ObtenerLectura looks up.
        Assert.True(Servicio().GuardarLectura(lectura))

        Dim lista = ArranqueTests.ClienteWCF(Agente).getlistLECTURAS()
        Dim guardada = lista.Single(Function(l) l.JOB = "W0001")
        Dim porId = ArranqueTests.ClienteWCF(Agente).ObtenerLectura(guardada.ID_JOB)
        Assert.Equal("20;21;20;21", porId.Single().PUNTOS_CALCULADOS)
        ' An ID_JOB that matches no reading gives an empty list, not an error.
        Assert.Empty(ArranqueTests.ClienteWCF(Agente).ObtenerLectura("19000101000000000"))
    End Sub

    <Fact>
    Public Sub REST_GuardaUnaLecturaQueElWCFDevuelve()
        Using web As New WebClient()
            ' The T endpoint echoes its s parameter after a fixed prefix, which shows the REST
            ' host on port 8097 is answering.
            Assert.Contains("Has entrat: hola", web.DownloadString("http://127.0.0.1:8097/T?s=hola"))
            ' OMADatos is URL-encoded, with %20 for a space and %3B for a semicolon.
            Assert.Contains("OK", web.DownloadString("http://127.0.0.1:8097/GuardarDatosCYLARELCenter?Identificador=CC1&TipoAparato=VIDEO&OMADatos=TRCFMT%201%3B400&Referencia=REF1&Nombre=Ana"))
        End Using
        Dim leida = Servicio().GetListDatosCylarelCenter("VIDEO").Single(Function(l) l.Referencia = "REF1")
        Assert.Equal("Ana", leida.Nombre)
        ' No date is sent in the query, so the stored Fecha is set by the agent when it saves and
        ' must fall on today.
        Assert.Equal(Date.Today, leida.Fecha.Date)
    End Sub

    <Fact>
    Public Sub REST_ListaDeDosLecturasQueElWCFDevuelvePorSuID()
        Dim lista As New List(Of IServeiRest.UnaLecturaCylarelCenter) From {
            New IServeiRest.UnaLecturaCylarelCenter With {.ID = "L0001", .OMA = "HBOX=50.00;50.00", .Fecha = "2026-12-15 10:00:00"},
            New IServeiRest.UnaLecturaCylarelCenter With {.ID = "L0002", .OMA = "VBOX=40.00;40.00", .Fecha = "2026-12-15 10:05:00"}}
        ' DataContractSerializer writes the list, which is then placed inside an oLista element of
        ' the operation's wrapper in the tempuri.org namespace.
        Dim contenido As New Text.StringBuilder()
        Using escritor = Xml.XmlWriter.Create(contenido)
            Call New DataContractSerializer(lista.GetType()).WriteObject(escritor, lista)
        End Using
        Using web As New WebClient()
            web.Headers(HttpRequestHeader.ContentType) = "application/xml"
            ' The body is posted to the Sub path with an application/xml content type, and the
            ' answer must contain OK.
            Assert.Contains("OK", web.UploadString("http://127.0.0.1:8097/Sub", <GuardarListaDatosCYLARELCenter xmlns="http://tempuri.org/"><oLista><%= contenido.ToString() %></oLista></GuardarListaDatosCYLARELCenter>.ToString()))
        End Using
        ' Each of the two readings is found again by its own ID.
        Assert.Equal("HBOX=50.00;50.00", Servicio().ObtenerLecturaCylarelCenter("L0001").Single().OMA)
        Assert.Equal("VBOX=40.00;40.00", Servicio().ObtenerLecturaCylarelCenter("L0002").Single().OMA)
    End Sub

    <Fact>
    Public Sub WCF_DosTextosOMAQueLaListaDeSuAparatoDevuelve()
        ' An empty string is what this operation returns on success.
        Assert.Equal("", Servicio().GuardarDatosCylarelCenter("CC3", "LECTOR", New List(Of String) From {"HBOX=50.00;50.00", "VBOX=40.00;40.00"}))
        ' The list gives a reading a job (the texts of one call may share it); each job gives its texts.
        Dim textos = Servicio().GetListDatosCylarelCenter("LECTOR").SelectMany(Function(l) Servicio().ObtenerLecturaCylarelCenter(l.ID_JOB)).Select(Function(l) l.OMA)
        ' The texts are sorted, so the check does not depend on the order the service returns them
        ' in.
        Assert.Equal({"HBOX=50.00;50.00", "VBOX=40.00;40.00"}, textos.OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub OMAporTCP_LaLecturaSeGuardaYLaRespuestaVuelvePorElSocket()
        PuertoSerieTests.UsarTrazador(Agente, "TOPCON FR-50")
        ' The count is taken first, because earlier tests may already have stored job T0001.
        Dim antes = AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'T0001'").Count
        ' Checking the box opens the OMA listener on port 8098, and the Finally unchecks it so the
        ' port is released.
        Agente.EnVentana(Sub() Agente.Formulario.cbxActivarOMATCPIP.Checked = True)
        Try
            Using cliente As New TcpClient("127.0.0.1", 8098)
                Dim registro = File.ReadAllBytes(Path.Combine(AgenteFixture.Raiz, "stubs", "serie", "datos", "topcon_fr50.txt"))
                cliente.GetStream().Write(registro, 0, registro.Length)
                ' The timeout covers only the read, so a missing reply raises an exception instead
                ' of hanging the test.
                cliente.ReceiveTimeout = 20000
                Dim respuesta(4095) As Byte
                Dim leidos = cliente.GetStream().Read(respuesta, 0, respuesta.Length)
                ' The reply is decoded as UTF-16 (Encoding.Unicode), one read of at most 4096
                ' bytes.
                Assert.Contains("ANS=TRC", Text.Encoding.Unicode.GetString(respuesta, 0, leidos))
            End Using
            Dim limite = Date.Now.AddSeconds(20)
            ' The rows are written after the reply, so the count is polled every 200 ms for up to
            ' 20 s; two rows are expected, one per lens.
            While AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'T0001'").Count < antes + 2 AndAlso Date.Now < limite
                Threading.Thread.Sleep(200)
            End While
            Assert.Equal(antes + 2, AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'T0001'").Count)
        Finally
            Agente.EnVentana(Sub() Agente.Formulario.cbxActivarOMATCPIP.Checked = False)
        End Try
        ' Once the box is unchecked a new connection is refused, which shows the listener has
        ' stopped.
        Assert.Throws(Of SocketException)(Function() New TcpClient("127.0.0.1", 8098))
    End Sub

End Class
