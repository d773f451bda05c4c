Imports System.IO

''' <summary>
''' A tracer's reading over the serial port: the tracer stand-in of stubs/serie sends its data
''' file on the other end of the agent's pseudo-terminal and prints the agent's replies.
''' </summary>
<Collection("Agente")>
Public Class PuertoSerieTests

    Private ReadOnly Agente As AgenteFixture

    Public Sub New(ByVal agente As AgenteFixture)
        Me.Agente = agente
    End Sub

    ''' <summary>Chooses the model in the configuration tab and saves it, as the optician does.</summary>
    Public Shared Sub UsarTrazador(ByVal agente As AgenteFixture, ByVal modelo As String)
        If agente.Formulario.cmbTrazador.SelectedItem(1).ToString() = modelo Then Return
        Dim desde = agente.NumDialogos()
        agente.EnVentana(Sub()
                             Dim combo = agente.Formulario.cmbTrazador
                             combo.SelectedIndex = Enumerable.Range(0, combo.Items.Count).First(Function(i) combo.Items(i)(1).ToString() = modelo)
                         End Sub)
        agente.Llamar("btnGuardarConfiguracion_Click", Nothing, EventArgs.Empty)
        agente.EsperaDialogo(desde, EvsaZa.AgenteTrazador.My.Resources.Strings.configuracion_guardada_correctamente.Split("{"c)(0))
    End Sub

    Private Function Trazador(ByVal fichero As String) As (Codigo As Integer, Salida As String)
        Dim inicio As New ProcessStartInfo("python3", String.Format("""{0}"" --espera 30 ""{1}""", Path.Combine(AgenteFixture.Raiz, "stubs", "serie", "trazador.py"),
                                                                    Path.Combine(AgenteFixture.Raiz, "stubs", "serie", "datos", fichero))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using proceso = Process.Start(inicio)
            Dim salida = proceso.StandardOutput.ReadToEnd()
            proceso.WaitForExit()
            Return (proceso.ExitCode, salida)
        End Using
    End Function

    <Fact>
    Public Sub Lectura_PorElPuerto_SeMuestraSeGuardaYSeConfirma()
        UsarTrazador(Agente, "TOPCON FR-50")
        Dim desde = Agente.NumDialogos()
        Dim filas = Agente.Formulario.lvwRegistros.Items.Count

        Dim resultado = Trazador("topcon_fr50.txt")
        Assert.Equal(0, resultado.Codigo)
        Assert.Contains("RECIBIDO <ACK><START>ANS=TRC", resultado.Salida)

        Assert.Contains("T0001", Agente.EsperaDialogo(desde, "LECTURA GUARDADA"))
        Dim lecturas = AgenteFixture.Consulta("SELECT LENTE, NUMPUNTOS, ALTURABOX, ANCHURABOX, TRAZADOR FROM LECTURAS WHERE JOB = 'T0001' ORDER BY LENTE")
        Assert.Equal(2, lecturas.Count)
        Assert.Equal(New Object() {"L", 400L, "50.00", "40.00", "TOPCON FR-50"}, lecturas(0))
        Assert.True(Agente.Formulario.lvwRegistros.Items.Count >= filas + 3, "lectura, respuesta y cierre en la lista")
    End Sub

    <Fact>
    Public Sub Lectura_ConCrcMalo_SeRechazaSinGuardar()
        UsarTrazador(Agente, "TOPCON FR-50")
        Dim resultado = Trazador("topcon_fr50_crc_malo.txt")
        Assert.Equal(1, resultado.Codigo)
        Assert.Contains("<NAK>", resultado.Salida)
        Assert.Empty(AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'T0003'"))
    End Sub

    <Fact>
    Public Sub Puerto_SeCierraYSeAbreDesdeLaVentana()
        Agente.Llamar("btnCerrarPuerto_Click", Nothing, EventArgs.Empty)
        Assert.False(Agente.Formulario.PuertoSerie.IsOpen)
        Assert.True(Agente.Formulario.Button3.Enabled)
        Assert.Equal("", AgenteFixture.Consulta("SELECT ABRIRPUERTO FROM CONFIG")(0)(0).ToString())

        Agente.Llamar("Button3_Click_1", Nothing, EventArgs.Empty)
        Assert.True(Agente.Formulario.PuertoSerie.IsOpen)
        Assert.True(Agente.Formulario.btnCerrarPuerto.Enabled)
        Assert.Equal("X", AgenteFixture.Consulta("SELECT ABRIRPUERTO FROM CONFIG")(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub ErrorDelPuerto_SeEscribeEnElLog()
        ' Mono never raises ErrorReceived: it is raised here as the framework raises it.
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim argumentos = Activator.CreateInstance(GetType(IO.Ports.SerialErrorReceivedEventArgs), flags, Nothing, New Object() {IO.Ports.SerialError.Frame}, Nothing)
        GetType(IO.Ports.SerialPort).GetMethod("OnErrorReceived", flags).Invoke(Agente.Formulario.PuertoSerie, New Object() {argumentos})
        Dim log = File.ReadAllText(Path.Combine(EvsaZa.AgenteTrazador.Utilidades.UtilidadesTrazador.FolderAgenteTrazador(), "AgenteTrazador.log"))
        Assert.Contains(EvsaZa.AgenteTrazador.My.Resources.Strings.error_recibido_puerto_trama, log)
    End Sub

End Class
