Imports System.IO
Imports EvsaZa.AgenteTrazador.Clases
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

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
        ' SelectedItem is a row whose second column holds the model name; when it already matches,
        ' nothing is saved and no dialog is awaited.
        If agente.Formulario.cmbTrazador.SelectedItem(1).ToString() = modelo Then Return
        ' The dialog count taken before the save lets EsperaDialogo consider only dialogs shown
        ' after it.
        Dim desde = agente.NumDialogos()
        agente.EnVentana(Sub()
                             Dim combo = agente.Formulario.cmbTrazador
                             ' First throws when no row carries the model name, which fails the
                             ' test.
                             combo.SelectedIndex = Enumerable.Range(0, combo.Items.Count).First(Function(i) combo.Items(i)(1).ToString() = modelo)
                         End Sub)
        agente.Llamar("btnGuardarConfiguracion_Click", Nothing, EventArgs.Empty)
        ' Only the text before the first "{" placeholder is matched, because the formatted tail of
        ' the resource varies.
        agente.EsperaDialogo(desde, EvsaZa.AgenteTrazador.My.Resources.Strings.configuracion_guardada_correctamente.Split("{"c)(0))
    End Sub

    ''' <summary>
    ''' Runs trazador.py under python3 with --espera 30 on a data file, and returns the process exit
    ''' code together with everything it printed.
    ''' </summary>
    Private Function Trazador(ByVal fichero As String) As (Codigo As Integer, Salida As String)
        Dim inicio As New ProcessStartInfo("python3", String.Format("""{0}"" --espera 30 ""{1}""", Path.Combine(AgenteFixture.Raiz, "stubs", "serie", "trazador.py"),
                                                                    Path.Combine(AgenteFixture.Raiz, "stubs", "serie", "datos", fichero))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using proceso = Process.Start(inicio)
            ' Standard output is read to the end before WaitForExit, so a full pipe cannot block
            ' the child while the parent waits for it.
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
        ' The script prints the agent's reply; an ACK followed by the TRC answer means the frame
        ' was accepted.
        Assert.Contains("RECIBIDO <ACK><START>ANS=TRC", resultado.Salida)

        ' EsperaDialogo returns the text of the first matching dialog shown after desde, and that
        ' text must name the job.
        Assert.Contains("T0001", Agente.EsperaDialogo(desde, "LECTURA GUARDADA"))
        Dim lecturas = AgenteFixture.Consulta("SELECT LENTE, NUMPUNTOS, ALTURABOX, ANCHURABOX, TRAZADOR FROM LECTURAS WHERE JOB = 'T0001' ORDER BY LENTE")
        Assert.Equal(2, lecturas.Count)
        ' Rows are ordered by lens, so row 0 is the left eye; NUMPUNTOS comes back as Long and the
        ' box sizes come back as text.
        Assert.Equal(New Object() {"L", 400L, "50.00", "40.00", "TOPCON FR-50"}, lecturas(0))
        ' Rows are counted relative to filas, because earlier tests have already added rows to the
        ' list.
        Assert.True(Agente.Formulario.lvwRegistros.Items.Count >= filas + 3, "lectura, respuesta y cierre en la lista")

        ' With no CIRC line the perimeter comes from the radii.
        desde = Agente.NumDialogos()
        Assert.Equal(0, Trazador("topcon_fr50_sin_circ.txt").Codigo)
        Assert.Contains("T0004", Agente.EsperaDialogo(desde, "LECTURA GUARDADA"))
        lecturas = AgenteFixture.Consulta("SELECT PERIMETRO FROM LECTURAS WHERE JOB = 'T0004'")
        Assert.Equal(2, lecturas.Count)
        ' Val reads the stored text, and the 141 to 142.5 range allows for rounding in a perimeter
        ' computed from the radii.
        Assert.All(lecturas, Sub(l) Assert.InRange(Val(l(0)), 141.0, 142.5))
    End Sub

    <Fact>
    Public Sub Lectura_ConCrcMalo_SeRechazaSinGuardar()
        UsarTrazador(Agente, "TOPCON FR-50")
        Dim resultado = Trazador("topcon_fr50_crc_malo.txt")
        ' Exit code 1 from the script goes with the NAK reply, and no row is written for job
        ' T0003.
        Assert.Equal(1, resultado.Codigo)
        Assert.Contains("<NAK>", resultado.Salida)
        Assert.Empty(AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'T0003'"))
    End Sub

    <Fact>
    Public Sub Puerto_SeCierraYSeAbreDesdeLaVentana()
        ' Closing the port enables Button3, which reopens it, and it clears ABRIRPUERTO; opening
        ' the port sets it back to X.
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
        ' SerialErrorReceivedEventArgs has no public constructor, so it is built through
        ' reflection around a Frame error.
        Dim argumentos = Activator.CreateInstance(GetType(IO.Ports.SerialErrorReceivedEventArgs), flags, Nothing, New Object() {IO.Ports.SerialError.Frame}, Nothing)
        ' Invoking the protected OnErrorReceived raises ErrorReceived on the form's port, and the
        ' form's handler is what writes the log line.
        GetType(IO.Ports.SerialPort).GetMethod("OnErrorReceived", flags).Invoke(Agente.Formulario.PuertoSerie, New Object() {argumentos})
        Dim log = File.ReadAllText(Path.Combine(EvsaZa.AgenteTrazador.Utilidades.UtilidadesTrazador.FolderAgenteTrazador(), "AgenteTrazador.log"))
        Assert.Contains(EvsaZa.AgenteTrazador.My.Resources.Strings.error_recibido_puerto_trama, log)
    End Sub

    ''' <summary>
    ''' An OMA frame of the given lines as the tracer's class gets it from TrataDatos: its text with
    ''' the control characters as tags, and its bytes; the CRC covers the lines and the RS.
    ''' </summary>
    Private Shared Function Trama(ByVal fin As String, ByVal ParamArray lineas() As String) As (Texto As String, Bytes As ArrayList)
        ' Each line ends with fin, and the body closes with RS (Chr 30); FS (Chr 28) opens the
        ' frame and GS (Chr 29) closes it.
        Dim cuerpo = String.Concat(lineas.Select(Function(l) l & fin)) & Chr(30)
        ' The CRC16 is computed over cuerpo alone, so the opening FS and the CRC line itself fall
        ' outside it.
        Dim bruto = Chr(28) & cuerpo & "CRC=" & UtilidadesTrazador.CRC16_BigEndian(cuerpo.ToCharArray()) & fin & Chr(29)
        ' The tuple holds the two inputs that getDatos_TRAZADOR takes: the tagged text from
        ' FormatoProtocolo and an ArrayList of the raw ASCII bytes.
        Return (UtilidadesTrazador.FormatoProtocolo(bruto, "OMAStd", "<RS>"), New ArrayList(Text.Encoding.ASCII.GetBytes(bruto)))
    End Function

    Private Shared Function Lentes(ByVal lecturas As ArrayList) As String()
        ' Each reading is flattened to lens:point type:original points, so a whole list can be
        ' compared with a single Assert.Equal.
        Return lecturas.Cast(Of clsLecturasTrazador).Select(Function(l) l.LENTE & ":" & l.TIPO_PUNTOS & ":" & l.PUNTOS_ORIGINALES).ToArray()
    End Function

    <Fact>
    Public Sub Trama_AngulosSeguidosYOjoIzquierdoPrimero_DanUnaLecturaPorBloque()
        ' Two R lines under one TRCFMT join into one series, and the A lines at the end become a G
        ' (angle) reading filed under R, the last side traced.
        Dim t = Trama(vbCrLf, "REQ=TRC", "TRCFMT=1;4;E;L;F", "R=2600;2500", "R=2400;2500", "TRCFMT=1;4;E;R;F", "R=2500;2400", "R=2300;2400", "A=0;9000", "A=18000;27000")
        Dim lecturas As New ArrayList
        Assert.StartsWith("<ACK>", New clsBRIOT().getDatos_TRAZADOR(t.Texto, t.Bytes, lecturas))
        ' The readings keep frame order, so the left eye comes first here.
        Assert.Equal(New String() {"L:R:2600;2500;2400;2500", "R:R:2500;2400;2300;2400", "R:G:0;9000;18000;27000"}, Lentes(lecturas))

        ' The same layout with CR-only line ends and a JOB line, parsed by a second protocol
        ' class.
        t = Trama(vbCr, "REQ=TRC", "JOB=""T0102""", "TRCFMT=1;4;E;L;F", "R=200;201;202;203", "TRCFMT=1;4;E;R;F", "R=100;101;102;103")
        lecturas = New ArrayList
        Assert.StartsWith("<ACK>", New clsTELEFORM().getDatos_TRAZADOR(t.Texto, t.Bytes, lecturas))
        Assert.Equal(New String() {"L:R:200;201;202;203", "R:R:100;101;102;103"}, Lentes(lecturas))
    End Sub

    <Fact>
    Public Sub Trama_HOYA_ElPuenteYElCrcCierranLaSerieDelUltimoLadoTrazado()
        ' Radii of both sides, then the heights of the right side only.
        Dim lineas = New String() {"REQ=TRC", "TRCFMT=1;2;E;R;F", "R=2500;2400", "TRCFMT=1;2;E;L;F", "R=2600;2500", "ZFMT=1;2;E;R;F", "Z=100;110"}
        ' The same frame is run once ending in DBL and once in FCRV, and both runs expect the
        ' right side's heights as an A reading after the two radius series.
        For Each fin In New String() {"DBL=18.00", "FCRV=4.00"}
            Dim t = Trama(vbCr, lineas.Concat({fin}).ToArray())
            Dim lecturas As New ArrayList
            Assert.StartsWith("<ACK>", New clsHOYA().getDatos_TRAZADOR(t.Texto, t.Bytes, lecturas))
            Assert.Equal(New String() {"R:R:2500;2400", "L:R:2600;2500", "R:A:100;110"}, Lentes(lecturas))
        Next
    End Sub

    <Fact>
    Public Sub Trama_QueFallaTrasAnadirLecturas_NoLasDejaEnLaLista()
        Dim previa As New clsLecturasTrazador With {.LENTE = "R"}
        ' The list starts with one reading, and after a failed frame exactly that instance must be
        ' left.
        Dim lecturas As New ArrayList From {previa}
        ' Two good sides are parsed before the bare HBOX line, after which the parse answers NAK.
        Dim t = Trama(vbCrLf, "REQ=TRC", "TRCFMT=1;2;E;R;F", "R=2500;2400", "TRCFMT=1;2;E;L;F", "R=2500;2400", "HBOX")
        Assert.Equal("<NAK>", New clsBRIOT().getDatos_TRAZADOR(t.Texto, t.Bytes, lecturas))
        Assert.Same(previa, Assert.Single(lecturas))
    End Sub

    <Fact>
    Public Sub Trama_Respuestas_NIDEK980YTESS()
        ' The ZFMT line for side B yields a height reading that is filed under R, as the expected
        ' list shows.
        Dim t = Trama(vbCr, "REQ=TRC", "JOB=""N0002""", "TRCFMT=1;2;E;R", "R=2500;2400", "ZFMT=1;2;E;B", "Z=100;110")
        Dim lecturas As New ArrayList
        Dim respuesta = New clsNIDEK_980().getDatos_TRAZADOR(t.Texto, t.Bytes, lecturas)
        Assert.StartsWith("<ACK><START>ANS=TRC<CR>JOB=""N0002""", respuesta)
        ' The reply answers TRC only, with no INI answer.
        Assert.DoesNotContain("ANS=INI", respuesta)
        Assert.Equal(New String() {"R:R:2500;2400", "R:A:100;110"}, Lentes(lecturas))

        ' A frame with only a request and a job, plus empty byte and reading lists, still produces
        ' the complete reply.
        respuesta = New clsTESS().getDatos_TRAZADOR(Trama(vbCrLf, "REQ=TRC", "JOB=T0103").Texto, New ArrayList, New ArrayList)
        ' The reply's line ends follow the frame's CR LF, and STATUS=0 comes before RS.
        Assert.Equal("<ACK><START>ANS=TRC<CR><LF>JOB=T0103<CR><LF>STATUS=0<CR><LF><RS><CR><LF><STOP>", respuesta)
    End Sub

    <Fact>
    Public Sub Forma_DeMenosPuntosQueLos600_SeCalculaEnSusAngulos()
        ' A circle of radius 1000 by five measured angles: every radius lies between the chords and the circle.
        Dim lecturas As New ArrayList From {New clsLecturasTrazador With {.LENTE = "R", .TIPO_PUNTOS = "R", .PUNTOS_ORIGINALES = "1000;1000;1000;1000;1000"},
                                            New clsLecturasTrazador With {.LENTE = "R", .TIPO_PUNTOS = "G", .PUNTOS_ORIGINALES = "0;7200;14400;21600;28800"}}
        ' The second argument is the number of measured points, and 600 radii come out, as the
        ' next assert checks.
        Assert.True(UtilidadesTrazador.ElaboracionForma_OK(lecturas, 5))
        Dim radios = CType(lecturas(0), clsLecturasTrazador).PUNTOS_CALCULADOS.Split(";"c).Select(Function(p) Val(p)).ToArray()
        Assert.Equal(600, radios.Length)
        ' The angles are in hundredths of a degree, 72 degrees apart; a chord between two points
        ' of radius 1000 dips to 1000 x cos 36° ≈ 809 at its middle, which is inside 800 to 1000.
        Assert.All(radios, Sub(r) Assert.InRange(r, 800.0, 1000.0))

        ' Evenly spaced, with no angle reading: index k lies at k x 0.6 degrees.
        lecturas = New ArrayList From {New clsLecturasTrazador With {.LENTE = "R", .TIPO_PUNTOS = "R", .PUNTOS_ORIGINALES = "1000;500;1000;500"}}
        Assert.True(UtilidadesTrazador.ElaboracionForma_OK(lecturas, 4))
        radios = CType(lecturas(0), clsLecturasTrazador).PUNTOS_CALCULADOS.Split(";"c).Select(Function(p) Val(p)).ToArray()
        ' Four points lie 90 degrees apart: index 150 × 0.6 = 90° falls on the second radius
        ' (500), and index 300 = 180° falls on the third (1000).
        Assert.InRange(radios(150), 490.0, 505.0)
        Assert.InRange(radios(300), 990.0, 1000.0)
    End Sub

End Class
