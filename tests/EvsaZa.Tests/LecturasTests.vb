Imports System.Data.SQLite
Imports EvsaZa.AgenteTrazador.Utilidades

''' <summary>
''' An OMA record as the tracer classes receive it (FormatoProtocolo's tag form), through the
''' tracer that IniciarAgenteTrazador gives for "OMA GENERICO", as TrataDatos joins them.
''' </summary>
Public Class LecturasTests

    Private Const Registro As String =
        "<START>REQ=TRC<CR><LF>JOB=""123""<CR><LF>TRCFMT=1;8;E;R;F<CR><LF>R=2500;2400;2300;2400<CR><LF>R=2500;2400;2300;2400<CR><LF>" &
        "TRCFMT=1;8;E;L;F<CR><LF>R=2500;2400;2300;2400<CR><LF>R=2500;2400;2300;2400<CR><LF>HBOX=46.00;46.00<CR><LF>VBOX=48.00;48.00<CR><LF>" &
        "CIRC=150.20;150.30<CR><LF>DBL=18.00<CR><LF><RS>CRC={0}<CR><LF><STOP>"

    Private Shared Function TrazadorOMA() As Object
        Dim trazador = UtilidadesTrazador.IniciarAgenteTrazador("OMA GENERICO", "N")
        trazador.FINAL_CAMPO = "<CR><LF>"
        trazador.FINAL_CAMPO_RESPUESTA = "<CR><LF>"
        trazador.TIPO_CODIFICACION_PUNTOS = "1"
        Return trazador
    End Function

    <Fact>
    Public Sub RegistroOMA_SeGuardaEnLECTURAS()
        Dim trazador = TrazadorOMA()
        Dim lecturas As New ArrayList()
        Dim respuesta As String = trazador.getDatos_TRAZADOR(String.Format(Registro, 64697), New ArrayList(), lecturas)
        Assert.StartsWith("<ACK><START>ANS=TRC", respuesta)
        Assert.Equal(2, lecturas.Count)

        Dim bbdd = UtilidadesTrazador.IniciarBaseDeDatos()
        Assert.True(trazador.saveDatos_TRAZADOR(bbdd, lecturas))

        Using conexion As New SQLiteConnection("Data Source=" & IO.Path.Combine(UtilidadesTrazador.FolderAgenteTrazador(), Configuration.ConfigurationManager.AppSettings("NombreBD")))
            conexion.Open()
            Dim consulta As New SQLiteCommand("SELECT LENTE, NUMPUNTOS, ALTURABOX, ANCHURABOX, PERIMETRO, PUNTOS_CALCULADOS FROM LECTURAS WHERE JOB = '123' ORDER BY LENTE", conexion)
            Using lector = consulta.ExecuteReader()
                Assert.True(lector.Read())
                Assert.Equal("L", lector("LENTE").ToString())
                Assert.Equal("8", lector("NUMPUNTOS").ToString())
                Assert.Equal("46.00", lector("ALTURABOX").ToString())
                Assert.Equal("48.00", lector("ANCHURABOX").ToString())
                Assert.Equal("150.30", lector("PERIMETRO").ToString())
                Assert.StartsWith("25;24;23;24", lector("PUNTOS_CALCULADOS").ToString())
                Assert.True(lector.Read())
                Assert.Equal("R", lector("LENTE").ToString())
                Assert.Equal("150.20", lector("PERIMETRO").ToString())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RegistroOMA_ConCrcMaloSeRechaza()
        Dim lecturas As New ArrayList()
        Dim respuesta As String = TrazadorOMA().getDatos_TRAZADOR(String.Format(Registro, 64698), New ArrayList(), lecturas)
        Assert.Equal("<NAK>", respuesta)
        Assert.Empty(lecturas)
    End Sub

    <Fact>
    Public Sub Crc16YBoxing_ValoresCalculadosAMano()
        ' CRC-16, polynomial 1021h, start 0: the check value of "123456789" is 31C3h.
        Assert.Equal(CUShort(&H31C3), UtilidadesTrazador.CRC16_BigEndian("123456789".ToCharArray()))
        Assert.Equal(CUShort(&H31C3), UtilidadesTrazador.CRC16_BigEndian(Text.Encoding.ASCII.GetBytes("123456789")))

        ' Four radii at 0, 90, 180 and 270 degrees: 20 mm wide (2 x 1000 hundredths), 10 mm
        ' high, and the perimeter of the rhombus, 4 x sqrt(1000^2 + 500^2).
        Dim alto, ancho, perimetro As Double
        UtilidadesTrazador.CalculaBoxing(alto, ancho, perimetro, "1000;500;1000;500", 4)
        Assert.Equal(10.0, alto, 3)
        Assert.Equal(20.0, ancho, 3)
        Assert.Equal(4 * Math.Sqrt(1000 ^ 2 + 500 ^ 2), perimetro, 3)
    End Sub

End Class
