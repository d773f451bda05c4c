Imports Textos = EvsaZa.AgenteTrazador.My.Resources.Strings
Imports System.IO
Imports EvsaZa.AgenteTrazador
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

''' <summary>
''' The calibration tab against the calibration service's stand-in (stubs/calibracion, started by
''' test.sh with its account 12345 / calibra and tolerance 075).
''' </summary>
<Collection("Agente")>
Public Class CalibracionTests

    Private ReadOnly Agente As AgenteFixture

    Public Sub New(ByVal agente As AgenteFixture)
        Me.Agente = agente
    End Sub

    ''' <summary>
    ''' Every step runs in one Invoke on the window thread, so the boxes are filled and the save
    ''' clicked before the caller reads ErroresCalibracion or CONFIG. Contact and phone are fixed,
    ''' so only account and password vary between calls.
    ''' </summary>
    Private Sub Credenciales(ByVal cliente As String, ByVal password As String)
        Agente.EnVentana(Sub()
                             ' A click reaches the button only with the window open on its tab; then back to the tray.
                             Agente.Formulario.mncAbrirAgente.PerformClick()
                             Agente.Formulario.TabControl1.SelectedTab = Agente.Formulario.tbpCalibracion
                             Agente.Formulario.txtCodigoClienteWS.Text = cliente
                             Agente.Formulario.txtPasswordWS.Text = password
                             Agente.Formulario.txtPersonaContactoWS.Text = "Ana"
                             Agente.Formulario.txtTelefonoWS.Text = "600111222"
                             Agente.Formulario.btnGuardarCalibracion.PerformClick()
                             Agente.Formulario.Hide()
                         End Sub)
    End Sub

    Private Function Enviar() As String
        ' The count is taken before the send, so EsperaDialogo looks only at windows opened by
        ' this send. Every noted text joins its parts with "|", so the first new window is
        ' returned whatever it says.
        Dim desde = Agente.NumDialogos()
        Agente.Llamar("EnvioCalibracion", Agente.Formulario.btnEnvioCalibracion, EventArgs.Empty)
        Return Agente.EsperaDialogo(desde, "|")
    End Function

    <Fact>
    Public Sub Credenciales_VaciasOMalFormadasSeMarcanYLasBuenasSeGuardan()
        Credenciales("12345", "")
        Assert.Equal(Textos.error_calibracion_password_indefinida, Agente.Formulario.ErroresCalibracion.GetError(Agente.Formulario.txtPasswordWS))
        ' The malformed account is flagged on its own box and must not reach CONFIG, which the
        ' USUARIOWS check confirms.
        Credenciales("12a", "calibra")
        Assert.Equal(Textos.error_calibracion_usuario_mal_puesto, Agente.Formulario.ErroresCalibracion.GetError(Agente.Formulario.txtCodigoClienteWS))
        Assert.NotEqual("12a", AgenteFixture.Consulta("SELECT USUARIOWS FROM CONFIG")(0)(0).ToString())

        ' Counting first makes the confirmation wait accept only a window opened by this valid
        ' save.
        Dim desde = Agente.NumDialogos()
        Credenciales("12345", "calibra")
        Agente.EsperaDialogo(desde, Textos.calibracion_guardada_correctamente)
        Assert.Equal(New Object() {"12345", "calibra", "Ana", "600111222"}, AgenteFixture.Consulta("SELECT USUARIOWS, PASSWORDWS, CLIENTEWS, TELEFONOWS FROM CONFIG")(0))
    End Sub

    <Fact>
    Public Sub Envio_ConDosLecturasDaElNumeroDeOrdenYLasBorra()
        Dim lecturas As New ArrayList From {
            New clsLecturasTrazador With {.JOB = "C0001", .LENTE = "R", .TIPO_PUNTOS = "R", .NUMERO_PUNTOS = 4, .PUNTOS_CALCULADOS = "25;24;23;24"},
            New clsLecturasTrazador With {.JOB = "C0001", .LENTE = "L", .TIPO_PUNTOS = "R", .NUMERO_PUNTOS = 4, .PUNTOS_CALCULADOS = "24;23;22;23"}}
        ' Two readings of job C0001, one per lens with four points each, are stored straight
        ' through GrabacionDatos_TRAZADOR, so the send has something to carry without the serial
        ' line.
        Assert.True(UtilidadesTrazador.GrabacionDatos_TRAZADOR(UtilidadesTrazador.BBDD, "TOPCON FR-50", lecturas))

        ' A refused account: the service's text is shown and the readings stay.
        Credenciales("12345", "otra")
        Assert.Contains("incorrect", Enviar())
        Assert.Equal(2, AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'C0001'").Count)

        Credenciales("12345", "calibra")
        Dim pedidos = Environment.GetEnvironmentVariable("CALIBRACION_PEDIDOS")
        Dim antes = If(File.Exists(pedidos), File.ReadAllText(pedidos), "")
        Dim mensaje = Enviar()
        ' The service appends each request to this file, so searching starts at the last "}" of
        ' the old text. If the file was missing, antes is "", LastIndexOf gives -1 and Math.Max
        ' turns it into 0, the whole file.
        Dim nuevo = File.ReadAllText(pedidos).Substring(Math.Max(0, antes.LastIndexOf("}"c)))
        Assert.Contains("25;24;23;24", nuevo)
        Assert.Contains("24;23;22;23", nuevo)
        ' The order number is read from the "numero" field of the new request. The message must
        ' hold the resource text up to its first "{" placeholder followed by that number.
        Dim numero = Text.RegularExpressions.Regex.Match(nuevo, """numero"": (\d+)").Groups(1).Value
        Assert.Contains(Textos.orden_calibracion_numero.Split("{"c)(0) & numero, mensaje)
        Assert.Empty(AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'C0001'"))

        ' With no reading left, it says so.
        AgenteFixture.Consulta("DELETE FROM LECTURAS")
        Assert.Contains(Textos.ninguna_lectura_orden_calibracion, Enviar())
    End Sub

    <Fact>
    Public Sub Tolerancia_DelServicioAlArrancar()
        ' The tolerance reaches both the box and DIF_PERIMETRO at startup as text, so the leading
        ' zero of 075 is kept.
        Assert.Equal("075", Agente.Formulario.txtCircTolerance.Text)
        Assert.Equal("075", AgenteFixture.Consulta("SELECT DIF_PERIMETRO FROM CONFIG")(0)(0).ToString())
    End Sub

End Class
