Imports System.IO
Imports System.IO.Ports
Imports System.ServiceModel
Imports EvsaZa.AgenteTrazador.Utilidades

<Collection("Agente")>
Public Class ArranqueTests

    Private ReadOnly Agente As AgenteFixture

    Public Sub New(ByVal agente As AgenteFixture)
        Me.Agente = agente
    End Sub

    Public Shared Function ClienteWCF(ByVal agente As AgenteFixture) As EvsaZa.AgenteTrazador.ServiceReference1.ServicioAgenteTrazadorClient
        Dim puerto As String = New String(agente.Formulario.lblPuerto.Text.Where(AddressOf Char.IsDigit).ToArray())
        Return New EvsaZa.AgenteTrazador.ServiceReference1.ServicioAgenteTrazadorClient(New BasicHttpBinding(), New EndpointAddress("http://127.0.0.1:" & puerto & "/ServicioAgenteTrazador"))
    End Function

    <Fact>
    Public Sub Arranque_BaseDeDatosConfigLogVentanaYServicio()
        Dim carpeta = UtilidadesTrazador.FolderAgenteTrazador()
        Assert.True(File.Exists(Path.Combine(carpeta, "AgenteTrazador.db")))
        Dim config = AgenteFixture.Consulta("SELECT TRAZADOR, NOMBREPUERTO, VELOCIDAD, DATABITS FROM CONFIG")
        Assert.Single(config)
        Assert.Equal(New Object() {"OMA GENERICO", "/tmp/ttyAgente", 9600L, 8L}, config(0))
        Assert.NotEmpty(File.ReadAllLines(Path.Combine(carpeta, "AgenteTrazador.log")))

        ' InitializeComponent took the combos' items from frmMain.resx.
        With Agente.Formulario
            Assert.Contains("9600", .cmbVelocidad.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.Equal(New Object() {"ON", "OFF"}, .cmbDTR.Items.Cast(Of Object).ToArray())
            Assert.Contains("<CR><LF>", .cmbTerminacion.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.Equal("OMA GENERICO", .cmbTrazador.SelectedItem(1).ToString())
        End With

        Assert.EndsWith("8096", Agente.Formulario.lblPuerto.Text)
        Assert.True(ClienteWCF(Agente).Conexion())
    End Sub

    <Fact>
    Public Sub Configuracion_GuardadaSeLeeConSetConfiguracion()
        Dim desde = Agente.NumDialogos()
        Agente.EnVentana(Sub()
                             Agente.Formulario.cmbVelocidad.SelectedItem = "19200"
                             Agente.Formulario.updDiasBorrar.Value = 15
                         End Sub)
        Agente.Llamar("btnGuardarConfiguracion_Click", Nothing, EventArgs.Empty)
        Agente.EsperaDialogo(desde, EvsaZa.AgenteTrazador.My.Resources.Strings.configuracion_guardada_correctamente.Split("{"c)(0))

        Dim idioma = "", puerto = "", trazador = "", descripcion = "", activar = "", protocolo = "", dias = "", usuario = "", password = "", cliente = "", telefono = "",
            difPerimetro = "", ruta = "", activarImp = "", periodo = "", fichero = "", difRadio = "", difEspejo = "", dtr = "", rts = "", abrir = "", circ3d = ""
        Dim velocidad, bits As Integer
        Dim paridad As Parity
        Dim stopBits As StopBits
        UtilidadesTrazador.SetConfiguracion(UtilidadesTrazador.BBDD, idioma, puerto, trazador, descripcion, activar, protocolo, velocidad, paridad, bits, stopBits, dias,
                                            usuario, password, cliente, telefono, difPerimetro, ruta, activarImp, periodo, fichero, difRadio, difEspejo, dtr, rts, abrir, circ3d)
        Assert.Equal(19200, velocidad)
        Assert.Equal("15", dias)
        Assert.Equal("/tmp/ttyAgente", puerto)
        Assert.Equal(StopBits.One, stopBits)
        Assert.Equal("X", abrir)

        Agente.EnVentana(Sub()
                             Agente.Formulario.cmbVelocidad.SelectedItem = "9600"
                         End Sub)
        Agente.Llamar("btnGuardarConfiguracion_Click", Nothing, EventArgs.Empty)
    End Sub

End Class
