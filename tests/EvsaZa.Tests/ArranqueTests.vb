Imports System.IO
Imports System.ServiceModel
Imports EvsaZa.AgenteTrazador.Utilidades

''' <summary>
''' The collection attribute hands every test class in "Agente" the same AgenteFixture, so one
''' running window, database and service serve them all, and xUnit runs their tests one after
''' another rather than in parallel.
''' </summary>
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
        ' SQLite hands integer columns back as Long, so 9600L and 8L are needed; Assert.Equal
        ' compares the arrays element by element, and Integer values would not match.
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
        ' Conexion goes over HTTP to the endpoint built above, so True shows the service answers
        ' on the port the window displays.
        Assert.True(ClienteWCF(Agente).Conexion())
    End Sub

End Class
