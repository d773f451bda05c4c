Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports EvsaZa.AgenteTrazador
Imports EvsaZa.AgenteTrazador.Utilidades
Imports Textos = EvsaZa.AgenteTrazador.My.Resources.Strings

''' <summary>
''' The main window's other jobs: configuration, file import, reading detail, clearing, save-to-file
''' settings, tray and exit, and the update check against the update server's stand-in
''' (stubs/actualizacion, at App.config's URLVersiones).
''' </summary>
<Collection("Agente")>
Public Class VentanaTests

    Private ReadOnly Agente As AgenteFixture
    ''' <summary>
    ''' These flags reach the private members of the form and the fixture through reflection
    ''' throughout the class.
    ''' </summary>
    Private Const Privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Public Sub New(ByVal agente As AgenteFixture)
        Me.Agente = agente
    End Sub

    ''' <summary>
    ''' A handler for Agente.Con that sets the given result and closes the dialog, as pressing that
    ''' button would.
    ''' </summary>
    Private Shared Function Boton(ByVal resultado As DialogResult) As Action(Of Form)
        Return Sub(ventana)
                   ventana.DialogResult = resultado
                   ventana.Close()
               End Sub
    End Function

    ''' <summary>
    ''' Chooses a folder (in its tree) or a file (its name) in the folder, open or save dialog and accepts
    ''' it; a dialog not so made is cancelled.
    ''' </summary>
    Friend Shared Function Elegir(ByVal ruta As String) As Action(Of Form)
        Return Sub(ventana)
                   Try
                       Dim controles = Todos(ventana)
                       Dim arbol = controles.OfType(Of TreeView).FirstOrDefault()
                       ' A tree view marks the folder dialog; without one, the path goes into the
                       ' editable (DropDown) combo of the open or save dialog.
                       If arbol IsNot Nothing Then
                           arbol.SelectedNode = Nodo(arbol.Nodes, ruta)
                       Else
                           controles.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = ruta
                       End If
                       ' The dialog is accepted through whichever button it has captioned OK, Open
                       ' or Save.
                       controles.OfType(Of Button).First(Function(b) b.Text = "OK" OrElse b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                   Catch
                       ventana.DialogResult = DialogResult.Cancel
                       ventana.Close()
                   End Try
               End Sub
    End Function

    ''' <summary>The folder's node in the folder dialog's tree, opening the nodes on its way as the optician does.</summary>
    Private Shared Function Nodo(ByVal nodos As TreeNodeCollection, ByVal ruta As String) As TreeNode
        For Each candidato As TreeNode In nodos
            ' RealPath belongs to the dialog's own node type, which is known only at run time, so
            ' it is read through reflection.
            Dim real = CStr(candidato.GetType().GetProperty("RealPath").GetValue(candidato))
            If real = ruta Then Return candidato
            ' The search descends only into root nodes, the MyComputer node and nodes whose path
            ' plus "/" prefixes ruta; for example /tmp is opened when looking for /tmp/abc, and
            ' other branches stay closed.
            If candidato.Parent Is Nothing OrElse real = "MyComputer://" OrElse ruta.StartsWith(real.TrimEnd("/"c) & "/") Then
                ' Expanding a node fills in its children, so the recursive call can see them.
                candidato.Expand()
                Dim hallado = Nodo(candidato.Nodes, ruta)
                If hallado IsNot Nothing Then Return hallado
            End If
        Next
        ' Returns Nothing when no branch holds the path; SelectedNode is then set to Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' The walk is depth-first, with each parent listed before its children.
    ''' </summary>
    Private Shared Function Todos(ByVal control As Control) As List(Of Control)
        Dim lista As New List(Of Control)
        For Each hijo As Control In control.Controls
            lista.Add(hijo)
            lista.AddRange(Todos(hijo))
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Closes the agent when still open and starts it again on a window thread of its own, as a
    ''' new start of the program: what the end of the process would free (the REST service) is freed.
    ''' </summary>
    Private Sub Reiniciar()
        Dim anterior = Agente.Formulario
        If Not anterior.IsDisposed Then
            ' Before Close, the form's private exit mode is set to eNOConfirmacion.
            GetType(frmMain).GetField("SalidaAplicacion", Privado).SetValue(anterior, eSalidaAplicacion.eNOConfirmacion)
            Agente.EnVentana(Sub() anterior.Close())
        End If
        ' CerrarHostRest runs even when the form was already disposed, freeing the REST host so
        ' the new form can open it again.
        GetType(frmMain).GetMethod("CerrarHostRest", Privado).Invoke(anterior, Nothing)

        ' The event is signalled by the new form's Load, so the caller waits until the form is up.
        Dim cargado As New ManualResetEvent(False)
        Dim hilo As New Thread(Sub()
                                   ' Mono's WindowsFormsSynchronizationContext posts (the end of a download, among others) to
                                   ' one control made on the first window thread: the new one gets its own, as a new process.
                                   Dim destino As New Control()
                                   ' CreateControl gives the control its handle on this new thread
                                   ' before it is set as the invoke target.
                                   destino.CreateControl()
                                   GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, destino)
                                   Dim nuevo As New frmMain()
                                   AddHandler nuevo.Load, Sub() cargado.Set()
                                   ' A 200 ms WinForms timer on the new thread calls the fixture's
                                   ' private CerrarDialogos, bound to the fixture as an
                                   ' EventHandler.
                                   Dim cierre As New Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
                                   AddHandler cierre.Tick, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), Agente, GetType(AgenteFixture).GetMethod("CerrarDialogos", Privado)), EventHandler)
                                   ' Formulario is switched before Application.Run, so EnVentana,
                                   ' Campo and Llamar act on the new form.
                                   Agente.Formulario = nuevo
                                   Application.Run(nuevo)
                               End Sub)
        ' WinForms needs an STA thread, and making it a background thread keeps it from holding
        ' the test process open.
        hilo.SetApartmentState(ApartmentState.STA)
        hilo.IsBackground = True
        hilo.Start()
        ' Load gets up to 60 s; a DoEvents pass on the window thread then lets any work queued
        ' during Load run.
        Assert.True(cargado.WaitOne(60000), "frmMain no ha vuelto a cargar")
        Agente.EnVentana(Sub() Application.DoEvents())
    End Sub

    ''' <summary>
    ''' Polls every 100 ms; returns True as soon as the condition holds, including on the first
    ''' check, and False once the deadline has passed.
    ''' </summary>
    Private Shared Function Esperar(ByVal condicion As Func(Of Boolean), Optional ByVal segundos As Integer = 20) As Boolean
        Dim limite = Date.Now.AddSeconds(segundos)
        Do Until condicion()
            If Date.Now > limite Then Return False
            Thread.Sleep(100)
        Loop
        Return True
    End Function

    ''' <summary>Publishes a file on the update server's stand-in, as a release does.</summary>
    Private Shared Sub Publicar(ByVal nombre As String, ByVal datos As Byte())
        Using cliente As New WebClient()
            ' An HTTP PUT to URLVersiones joined to the name, with any trailing slash on the
            ' setting trimmed so exactly one separates them.
            cliente.UploadData(ConfigurationManager.AppSettings("URLVersiones").TrimEnd("/"c) & "/" & nombre, "PUT", datos)
        End Using
    End Sub

    ''' <summary>Chooses the model in the combo, as the optician does (SelectionChangeCommitted).</summary>
    Private Sub ElegirTrazador(ByVal modelo As String)
        Agente.EnVentana(Sub()
                             Dim combo = Agente.Formulario.cmbTrazador
                             combo.SelectedIndex = Enumerable.Range(0, combo.Items.Count).First(Function(i) combo.Items(i)(1).ToString() = modelo)
                         End Sub)
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the handler is
        ' called directly.
        Agente.Llamar("cmbTrazador_SelectionChangeCommitted", Agente.Formulario.cmbTrazador, EventArgs.Empty)
    End Sub

    ''' <summary>Types on the window, which sees the keys before its controls (KeyPreview).</summary>
    Private Sub Teclear(ByVal texto As String)
        For Each letra As Char In texto
            ' OnKeyPress is protected on Control, so it is invoked through reflection, one key at
            ' a time on the window thread.
            Agente.EnVentana(Sub() GetType(Control).GetMethod("OnKeyPress", Privado).Invoke(Agente.Formulario, New Object() {New KeyPressEventArgs(letra)}))
        Next
    End Sub

    ''' <summary>A reading from the tracer stand-in, on the far end of the agent's serial pair.</summary>
    Private Sub EnviarLectura(ByVal fichero As String)
        Dim desde = Agente.NumDialogos()
        ' The port name is the agent's NombrePuerto with Agente replaced by Trazador, the other
        ' end of the pair; the script also gets --espera 30 and the data file.
        Dim inicio As New ProcessStartInfo("python3", String.Format("""{0}"" --puerto ""{1}"" --espera 30 ""{2}""", Path.Combine(AgenteFixture.Raiz, "stubs", "serie", "trazador.py"),
                                                                    ConfigurationManager.AppSettings("NombrePuerto").Replace("Agente", "Trazador"),
                                                                    Path.Combine(AgenteFixture.Raiz, "stubs", "serie", "datos", fichero))) With {.UseShellExecute = False}
        Using proceso = Process.Start(inicio)
            ' Nothing is redirected here, so waiting for exit is enough, and exit code 0 means the
            ' exchange succeeded.
            proceso.WaitForExit()
            Assert.Equal(0, proceso.ExitCode)
        End Using
        ' Returns once the save dialog appears after the script has ended.
        Agente.EsperaDialogo(desde, "LECTURA GUARDADA")
    End Sub

    Private Function Tabs() As List(Of TabPage)
        Return Agente.Formulario.TabControl1.TabPages.Cast(Of TabPage).ToList()
    End Function

    <Fact>
    Public Sub Configuracion_ElTrazadorOfreceSusParametrosYLoGuardadoSeVeAlReiniciar()
        ' Choosing a tracer offers its port settings; Yes takes and saves them.
        Dim desde = Agente.NumDialogos()
        ' Boton(Yes) accepts the offer of the model's port settings, and the dialog shown must
        ' mention 19200.
        Agente.Con(Boton(DialogResult.Yes), Sub() ElegirTrazador("TESS"))
        Assert.Contains("19200", Agente.EsperaDialogo(desde, Textos.parametros_trazador_escojido))
        ' VELOCIDAD comes back as Long, hence 19200L.
        Assert.Equal(New Object() {"TESS", 19200L}, AgenteFixture.Consulta("SELECT TRAZADOR, VELOCIDAD FROM CONFIG")(0))
        Assert.DoesNotContain(Agente.Formulario.tbpOpcionesProtocolo, Tabs())
        ' No leaves the saved settings as they are; the options tab follows the tracer chosen.
        Agente.Con(Boton(DialogResult.No), Sub() ElegirTrazador("OMA GENERICO"))
        Assert.Equal("TESS", AgenteFixture.Consulta("SELECT TRAZADOR FROM CONFIG")(0)(0))
        Assert.Contains(Agente.Formulario.tbpOpcionesProtocolo, Tabs())
        Agente.Con(Boton(DialogResult.Yes), Sub() ElegirTrazador("OMA GENERICO"))
        ' Yes stores the generic model with a speed of 9600.
        Assert.Equal(New Object() {"OMA GENERICO", 9600L}, AgenteFixture.Consulta("SELECT TRAZADOR, VELOCIDAD FROM CONFIG")(0))
        Assert.Contains(Agente.Formulario.tbpOpcionesProtocolo, Tabs())

        ' Retention days, language and import period are saved, and the next start shows them.
        Agente.EnVentana(Sub()
                             Agente.Formulario.updDiasBorrar.Value = 21
                             Agente.Formulario.cmbIdioma.SelectedValue = "en-GB"
                             Agente.Formulario.nudFrecuencia.Value = 45
                         End Sub)
        Agente.Llamar("btnGuardarConfiguracion_Click", Nothing, EventArgs.Empty)
        ' PERIODO_IMPORTACION comes back as text ("45"), while DIASBORRAR comes back as Long.
        Assert.Equal(New Object() {21L, "en-GB", "45"}, AgenteFixture.Consulta("SELECT DIASBORRAR, IDIOMA, PERIODO_IMPORTACION FROM CONFIG")(0))
        Try
            ' After the restart the values must be loaded from the database into a brand-new form.
            Reiniciar()
            With Agente.Formulario
                ' NumericUpDown values are Decimal, hence 21D and 45D.
                Assert.Equal(21D, .updDiasBorrar.Value)
                Assert.Equal("en-GB", .cmbIdioma.SelectedValue)
                Assert.Equal(45D, .nudFrecuencia.Value)
                Assert.Equal("OMA GENERICO", .cmbTrazador.SelectedItem(1).ToString())
                Assert.Equal("9600", .cmbVelocidad.SelectedItem)
            End With
        Finally
            ' Puts back 30 days, es-ES and 300 and saves them, whether or not the asserts above
            ' passed.
            Agente.EnVentana(Sub()
                                 Agente.Formulario.updDiasBorrar.Value = 30
                                 Agente.Formulario.cmbIdioma.SelectedValue = "es-ES"
                                 Agente.Formulario.nudFrecuencia.Value = 300
                             End Sub)
            Agente.Llamar("btnGuardarConfiguracion_Click", Nothing, EventArgs.Empty)
        End Try
    End Sub

    <Fact>
    Public Sub Importacion_DeUnFicheroYPeriodicaDeLaCarpetaQueDejaElMalFormado()
        Dim carpeta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        ' OMA files as a tracer leaves them: the records, without the serial line's frame and CRC.
        Dim registros = File.ReadAllLines(Path.Combine(AgenteFixture.Raiz, "stubs", "serie", "datos", "topcon_fr50.txt")).
            Select(Function(l) l.Trim(ChrW(&H1C), ChrW(&H1D), ChrW(&H1E))).Where(Function(l) Not l.StartsWith("CRC=") AndAlso l <> "")
        For Each job In {"I0001", "I0002"}
            ' The same records are written with T0001 replaced, so each file saves under its own
            ' job.
            File.WriteAllText(Path.Combine(carpeta, job & ".oma"), String.Join(vbCrLf, registros).Replace("T0001", job) & vbCrLf)
        Next
        ' TRCFMT declares 400 points but R gives only 2, which makes this the malformed file.
        File.WriteAllText(Path.Combine(carpeta, "I0003.oma"), "JOB=""I0003""" & vbCrLf & "TRCFMT=1;400;E;R;F" & vbCrLf & "R=2500;2500" & vbCrLf)

        ' Button1 chooses the folder; btnImportar imports a file of it, chosen in its dialog.
        Agente.Con(Elegir(carpeta), Sub() Agente.Llamar("Button1_Click", Nothing, EventArgs.Empty))
        ' Elegir selects the folder in the folder dialog's tree, and the chosen path fills the
        ' import path box.
        Assert.Equal(carpeta, Agente.Formulario.txtRutaImportacion.Text)
        Dim desde = Agente.NumDialogos()
        Agente.Con(Elegir(Path.Combine(carpeta, "I0001.oma")), Sub() Agente.Llamar("btnImportar_Click", Nothing, EventArgs.Empty))
        Agente.EsperaDialogo(desde, "LECTURA GUARDADA")
        Assert.Equal(2, AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'I0001'").Count)
        ' The label must start with "- ", the number of distinct ID_JOB values in the database,
        ' and a space.
        Dim trabajos = AgenteFixture.Consulta("SELECT COUNT(DISTINCT ID_JOB) FROM LECTURAS")(0)(0)
        Assert.StartsWith("- " & trabajos & " ", Agente.Formulario.lblNumeroLecturas.Text)

        ' Periodically, the whole folder: the good files go to Importados, the malformed one stays and is logged.
        Try
            Agente.EnVentana(Sub()
                                 ' The period is set before the timer is switched on, and the wait
                                 ' below allows 30 s for the folder run.
                                 Agente.Formulario.nudFrecuencia.Value = 5
                                 Agente.Formulario.cbxTimerImportacion.Checked = True
                             End Sub)
            ' A file appearing under Importados shows that the folder run has happened.
            Assert.True(Esperar(Function() File.Exists(Path.Combine(carpeta, "Importados", "I0002.oma")), 30), "no se ha importado la carpeta")
        Finally
            ' The timer is switched off and the period put back to 300 even when the wait failed.
            Agente.EnVentana(Sub()
                                 Agente.Formulario.cbxTimerImportacion.Checked = False
                                 Agente.Formulario.nudFrecuencia.Value = 300
                             End Sub)
        End Try
        Assert.Equal(2, AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'I0002'").Count)
        ' The malformed file stays where it was, nothing is stored for its job, and its name
        ' appears in the log.
        Assert.True(File.Exists(Path.Combine(carpeta, "I0003.oma")))
        Assert.Empty(AgenteFixture.Consulta("SELECT ID FROM LECTURAS WHERE JOB = 'I0003'"))
        Assert.Contains("I0003.oma", File.ReadAllText(Path.Combine(UtilidadesTrazador.FolderAgenteTrazador(), "AgenteTrazador.log")))
    End Sub

    <Fact>
    Public Sub Detalle_DobleClicEnUnaLecturaLaMuestra()
        PuertoSerieTests.UsarTrazador(Agente, "TOPCON FR-50")
        Try
            EnviarLectura("topcon_fr50.txt")
            Dim desde = Agente.NumDialogos()
            Agente.EnVentana(Sub()
                                 ' The last matching row is taken, because earlier tests may have
                                 ' listed the same job; SubItems(1) holds the job text.
                                 Dim fila = Agente.Formulario.lvwRegistros.Items.Cast(Of ListViewItem).Last(Function(i) i.SubItems(1).Text.Contains("T0001"))
                                 fila.Selected = True
                             End Sub)
            ' ItemActivate is called directly with the list as sender, as a double click would
            ' raise it.
            Agente.Llamar("lvwRegistros_ItemActivate", Agente.Formulario.lvwRegistros, EventArgs.Empty)
            Dim detalle = Agente.EsperaDialogo(desde, Textos.detalle_lectura)
            Assert.Contains("T0001", detalle)
            Assert.Contains("R=2500", detalle)
        Finally
            PuertoSerieTests.UsarTrazador(Agente, "OMA GENERICO")
        End Try
    End Sub

    <Fact>
    Public Sub Borrar_VaciaLaListaYElEstadoDeLaLectura()
        PuertoSerieTests.UsarTrazador(Agente, "TOPCON FR-50")
        Try
            EnviarLectura("topcon_fr50.txt")
            Assert.NotEmpty(Agente.Formulario.lvwRegistros.Items)
            ' DatosTrazador is given a partial frame, so the clear can be seen to empty it.
            Agente.EnVentana(Sub() GetType(frmMain).GetField("DatosTrazador", Privado).SetValue(Agente.Formulario, "<START>JOB=""T0001"""))
            Agente.Llamar("btnBorrar_Click", Agente.Formulario.btnBorrar, EventArgs.Empty)
            Assert.Empty(Agente.Formulario.lvwRegistros.Items)
            Assert.Equal("", Agente.Campo("DatosTrazador"))
            ' Clearing also empties the list of collected readings.
            Assert.Empty(DirectCast(Agente.Campo("LecturasTrazador"), ArrayList))
        Finally
            PuertoSerieTests.UsarTrazador(Agente, "OMA GENERICO")
        End Try
    End Sub

    <Fact>
    Public Sub GuardarFicheros_LaPalabraDeAccesoLaMuestraSeGuardaYLaLecturaEscribeSuFichero()
        Dim carpeta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        ' The access word typed on the form opens the hidden tab; after the restart it is typed in
        ' capitals and still opens it.
        Teclear("claveacceso")
        Assert.Contains(Agente.Formulario.tbpGuardaFicheros, Tabs())
        Agente.Con(Elegir(carpeta), Sub() Agente.Llamar("btnBuscarRuta_Click", Nothing, EventArgs.Empty))
        Assert.Equal(carpeta, Agente.Formulario.txtRutaGuardarFicheros.Text)
        Agente.EnVentana(Sub()
                             Agente.Formulario.cbxGuardarFicheros.Checked = True
                             Agente.Formulario.txtNombreFicheroGuardar.Text = "ultima.txt"
                             Agente.Formulario.cbxSiempreMismoFichero.Checked = True
                         End Sub)
        Dim desde = Agente.NumDialogos()
        Agente.Llamar("btnGuardar_Click", Nothing, EventArgs.Empty)
        ' Waits for the confirmation dialog, so the settings are stored before the restart.
        Agente.EsperaDialogo(desde, Textos.aviso_guardado_correctamente)
        Try
            ' They survive a restart, where the tab needs the word again.
            Reiniciar()
            ' The tab is hidden again after the restart until the word is typed.
            Assert.DoesNotContain(Agente.Formulario.tbpGuardaFicheros, Tabs())
            Teclear("CLAVEACCESO")
            Assert.Contains(Agente.Formulario.tbpGuardaFicheros, Tabs())
            With Agente.Formulario
                Assert.True(.cbxGuardarFicheros.Checked)
                Assert.Equal(carpeta, .txtRutaGuardarFicheros.Text)
                Assert.Equal("ultima.txt", .txtNombreFicheroGuardar.Text)
                Assert.True(.cbxSiempreMismoFichero.Checked)
            End With

            ' A reading received writes its text there.
            PuertoSerieTests.UsarTrazador(Agente, "TOPCON FR-50")
            EnviarLectura("topcon_fr50.txt")
            ' One record a line: each ends with a single CR LF.
            Assert.Contains("JOB=""T0001""" & vbCrLf & "DBL=", File.ReadAllText(Path.Combine(carpeta, "ultima.txt")))
        Finally
            ' Turns saving off and stores that, hides the tab, and returns to the generic model,
            ' whatever happened above.
            Agente.EnVentana(Sub() Agente.Formulario.cbxGuardarFicheros.Checked = False)
            Agente.Llamar("btnGuardar_Click", Nothing, EventArgs.Empty)
            Agente.Llamar("btnEsconder_Click", Nothing, EventArgs.Empty)
            PuertoSerieTests.UsarTrazador(Agente, "OMA GENERICO")
        End Try
    End Sub

    <Fact>
    Public Sub BandejaYSalida_ElMenuLlevaLaVentanaElServicioLaCalibracionYAcercaDeYLaSalidaPregunta()
        Dim desde As Integer
        With Agente.Formulario
            ' The close box hides the window in the tray; the tray menu opens it again.
            Agente.EnVentana(Sub() .Close())
            Assert.False(.IsDisposed)
            Assert.False(.Visible)
            Agente.EnVentana(Sub() .mncAbrirAgente.PerformClick())
            Assert.True(.Visible)

            ' It stops and starts the agent's service.
            Agente.EnVentana(Sub() .mncDetenerServicio.PerformClick())
            Assert.False(.mncEstado.Checked)
            ' With the service stopped, the WCF client's Conexion throws.
            Assert.ThrowsAny(Of Exception)(Function() ArranqueTests.ClienteWCF(Agente).Conexion())
            Agente.EnVentana(Sub() .mncIniciarServicio.PerformClick())
            Assert.True(.mncEstado.Checked)
            Assert.True(ArranqueTests.ClienteWCF(Agente).Conexion())

            ' Its calibration item sends an order, which the service's stand-in records (its account, a reading); it opens the about box.
            Agente.EnVentana(Sub()
                                 .txtCodigoClienteWS.Text = "12345"
                                 .txtPasswordWS.Text = "calibra"
                             End Sub)
            ' The client code and password are saved before the order is sent.
            Agente.Llamar("btnGuardarCalibracion_Click", Nothing, EventArgs.Empty)
            Dim lecturas As New ArrayList From {
                New EvsaZa.ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador With {.JOB = "B0001", .LENTE = "R", .TIPO_PUNTOS = "R", .NUMERO_PUNTOS = 4, .PUNTOS_CALCULADOS = "25;24;23;24"}}
            ' A reading is stored straight in the database, so the calibration order has something
            ' to send.
            Assert.True(UtilidadesTrazador.GrabacionDatos_TRAZADOR(UtilidadesTrazador.BBDD, "TOPCON FR-50", lecturas))
            Dim pedidos = Environment.GetEnvironmentVariable("CALIBRACION_PEDIDOS")
            ' Orders are counted by splitting the file on the "numero" key, where n occurrences
            ' give n + 1 parts; a missing file counts as 1 part, meaning zero orders.
            Dim antes = If(File.Exists(pedidos), File.ReadAllText(pedidos).Split({"""numero"""}, StringSplitOptions.None).Length, 1)
            desde = Agente.NumDialogos()
            Agente.EnVentana(Sub() .mncEnvioCalibracion.PerformClick())
            ' Dialogs are recorded as caption, "|" and text (the About check below starts with the
            ' menu text and "|"), so "|" waits for the next dialog of any kind.
            Agente.EsperaDialogo(desde, "|")
            Assert.Equal(antes + 1, File.ReadAllText(pedidos).Split({"""numero"""}, StringSplitOptions.None).Length)
            desde = Agente.NumDialogos()
            Agente.EnVentana(Sub() .mncAcercaDe.PerformClick())
            Assert.StartsWith(.mncAcercaDe.Text.Trim() & "|", Agente.EsperaDialogo(desde, "|"))

            ' Salir asks; No keeps the agent.
            desde = Agente.NumDialogos()
            ' Boton(No) answers the exit question, so the form is kept.
            Agente.Con(Boton(DialogResult.No), Sub() Agente.EnVentana(Sub() .mncSalir.PerformClick()))
            Agente.EsperaDialogo(desde, Textos.salida_del_programa)
            Assert.False(.IsDisposed)
        End With

        ' Cerrar y borrar asks; No keeps the agent and its data, Yes closes it and deletes its database.
        Dim bd = Path.Combine(UtilidadesTrazador.FolderAgenteTrazador(), ConfigurationManager.AppSettings("NombreBD"))
        Dim formulario = Agente.Formulario
        desde = Agente.NumDialogos()
        ' No keeps both the form and the database file.
        Agente.Con(Boton(DialogResult.No), Sub() Agente.Llamar("btnCerrarYBorrar_Click", Nothing, EventArgs.Empty))
        Agente.EsperaDialogo(desde, Textos.confirmacion_salida_y_borradura)
        Assert.False(formulario.IsDisposed)
        Assert.True(File.Exists(bd))
        Try
            Agente.Con(Boton(DialogResult.Yes), Sub() Agente.Llamar("btnCerrarYBorrar_Click", Nothing, EventArgs.Empty))
            ' After Yes the form closes asynchronously, so its disposal is polled.
            Assert.True(Esperar(Function() formulario.IsDisposed), "el agente no se ha cerrado")
            Assert.False(File.Exists(bd))
        Finally
            ' A new agent is started whatever happened, for the tests that follow.
            Reiniciar()
        End Try
    End Sub

    <Fact>
    Public Sub Actualizacion_AlArrancarSinVersionNuevaNoPreguntaYConUnaNuevaLaInstalaYCierra()
        ' The start checked the address quietly: the published version is this one.
        Assert.False(CBool(Agente.Campo("bPrimeraVez")))
        ' _FicheroNuevaVersion holds the installer name built from VersionWise in App.config.
        Assert.Equal("AgenteTrazador_WISE-" & ConfigurationManager.AppSettings("VersionWise") & ".exe", Agente.Campo("_FicheroNuevaVersion"))
        Assert.DoesNotContain(Agente.Dialogos, Function(d) d.Contains("Nueva Versión"))

        ' A newer version is published: the next start asks, downloads it, starts its installer and closes.
        Dim instalador = "AgenteTrazador_WISE-9.9.9.exe"
        ' The installer records its start at the path in ACTUALIZACION_INSTALADO, or at
        ' /tmp/actualizacion_instalado.txt when that variable is unset.
        Dim registro = If(Environment.GetEnvironmentVariable("ACTUALIZACION_INSTALADO"), "/tmp/actualizacion_instalado.txt")
        Dim descargado = Path.Combine(UtilidadesTrazador.FolderAgenteTrazador(), instalador)
        ' The installer is published before version.txt names it, so a start never sees a name
        ' whose file is missing.
        Publicar(instalador, File.ReadAllBytes(Path.Combine(AgenteFixture.Raiz, "stubs", "bin", "instalador.exe")))
        Publicar("version.txt", Text.Encoding.ASCII.GetBytes(instalador))
        Dim desde = Agente.NumDialogos()
        Try
            ' Boton(Yes) stays active for the whole restart, so it answers the new-version
            ' question that the restart raises.
            Agente.Con(Boton(DialogResult.Yes), Sub()
                                             Reiniciar()
                                             Assert.Contains("9.9.9", Agente.EsperaDialogo(desde, "Nueva Versión"))
                                             Dim formulario = Agente.Formulario
                                             Assert.True(Esperar(Function() formulario.IsDisposed), "el agente no se ha cerrado")
                                         End Sub)
            ' The download lands in the agent's folder under the installer's name.
            Assert.True(File.Exists(descargado))
            ' Backslashes are turned into slashes before the recorded path is compared with the
            ' download path.
            Assert.True(Esperar(Function() File.Exists(registro) AndAlso File.ReadAllText(registro).Replace("\"c, "/"c).Contains(descargado)), "el instalador no ha arrancado")
        Finally
            ' version.txt names the current version again and the agent restarts, so later starts
            ' find no newer version.
            Publicar("version.txt", Text.Encoding.ASCII.GetBytes("AgenteTrazador_WISE-" & ConfigurationManager.AppSettings("VersionWise") & ".exe"))
            Reiniciar()
        End Try
    End Sub

End Class
