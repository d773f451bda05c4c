Imports System.IO
Imports EvsaZa.AgenteTrazador

''' <summary>The OMA GENERICO protocol options tab, its INI files, and the window in the tray.</summary>
<Collection("Agente")>
Public Class OpcionesTests

    ''' <summary>
    ''' The fixture is shared across the Agente collection, with one window and one database, so
    ''' each test restores what it changes.
    ''' </summary>
    Private ReadOnly Agente As AgenteFixture

    Public Sub New(ByVal agente As AgenteFixture)
        Me.Agente = agente
    End Sub

    ''' <summary>
    ''' The protocol options tab appears only with the generic OMA model chosen and the view-options
    ''' box checked, and the Contains check fails the calling test early if it is missing.
    ''' </summary>
    Private Sub VerOpciones()
        PuertoSerieTests.UsarTrazador(Agente, "OMA GENERICO")
        Agente.EnVentana(Sub() Agente.Formulario.cbxVerOpciones.Checked = True)
        Assert.Contains(Agente.Formulario.tbpOpcionesProtocolo, Agente.Formulario.TabControl1.TabPages.Cast(Of Windows.Forms.TabPage))
    End Sub

    <Fact>
    Public Sub Opciones_SeGuardanLleganAlTrazadorYCancelarLasRecupera()
        VerOpciones()
        ' Edits made on the window thread reach the tracer object at once, before any save, as the
        ' next asserts show.
        Agente.EnVentana(Sub()
                             Agente.Formulario.txtNumRadios.Text = "480"
                             Agente.Formulario.cmbTerminacion.SelectedItem = "<CR><LF>"
                         End Sub)
        Dim trazador = Agente.Campo("Agente_TRAZADOR")
        Assert.Equal("480", trazador.NUM_PUNTOS_RADIOS)
        Assert.Equal("<CR><LF>", trazador.FINAL_CAMPO)

        ' Saving writes both values to the CONFIG row; Consulta returns each row as an object
        ' array, and the first row is compared.
        Agente.Llamar("btnGuardarOpcionesProtocolo_Click", Nothing, EventArgs.Empty)
        Assert.Equal(New Object() {"480", "<CR><LF>"}, AgenteFixture.Consulta("SELECT NUM_PUNTOS_RADIOS, TERMINACION FROM CONFIG")(0))

        Agente.EnVentana(Sub() Agente.Formulario.txtNumRadios.Text = "999")
        ' Cancel reloads the saved 480 over the unsaved 999.
        Agente.Llamar("btnCancelarOpcionesProtocolo_Click", Nothing, EventArgs.Empty)
        Assert.Equal("480", Agente.Formulario.txtNumRadios.Text)

        ' Unchecking the box hides the tab again, so the window is left as the other tests expect
        ' it.
        Agente.EnVentana(Sub() Agente.Formulario.cbxVerOpciones.Checked = False)
        Assert.DoesNotContain(Agente.Formulario.tbpOpcionesProtocolo, Agente.Formulario.TabControl1.TabPages.Cast(Of Windows.Forms.TabPage))
    End Sub

    <Fact>
    Public Sub Opciones_SusBotonesLasExportanYLasImportanEnINI()
        VerOpciones()
        Dim fichero = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ini")
        Agente.EnVentana(Sub() Agente.Formulario.tbDEFI.Text = "D1")
        ' Con answers the file dialog opened by the export button with Elegir, which types the
        ' temp path and accepts it.
        Agente.Con(VentanaTests.Elegir(fichero), Sub() Agente.Llamar("btnExportarIni_Click", Nothing, EventArgs.Empty))
        Dim texto = File.ReadAllText(fichero)
        Assert.Contains("[OPCIONES PROTOCOLO]", texto)
        ' With (?m) the key must sit on a line of its own, and \s* allows a trailing CR or spaces.
        Assert.Matches("(?m)^DEF=D1\s*$", texto)

        ' The file is edited outside the agent before the import, which shows that the values come
        ' from the INI and not from the text box.
        File.WriteAllText(fichero, texto.Replace("DEF=D1", "DEF=D2"))
        Agente.Con(VentanaTests.Elegir(fichero), Sub() Agente.Llamar("btnImportarIni_Click", Nothing, EventArgs.Empty))
        Assert.Equal("D2", Agente.Formulario.tbDEFI.Text)
        Assert.Equal("D2", Agente.Campo("Agente_TRAZADOR").DEF)
        File.Delete(fichero)
    End Sub

    <Fact>
    Public Sub Minimizar_EscondeLaVentanaYLaBandejaLaDevuelve()
        ' Minimizing hides the form, and the tray item restores both its visibility and the Normal
        ' state.
        Agente.EnVentana(Sub() Agente.Formulario.WindowState = Windows.Forms.FormWindowState.Minimized)
        Assert.False(Agente.Formulario.Visible)
        Agente.EnVentana(Sub() Agente.Formulario.mncAbrirAgente.PerformClick())
        Assert.True(Agente.Formulario.Visible)
        Assert.Equal(Windows.Forms.FormWindowState.Normal, Agente.Formulario.WindowState)
        ' The test ends with the form minimized again.
        Agente.EnVentana(Sub() Agente.Formulario.WindowState = Windows.Forms.FormWindowState.Minimized)
    End Sub

End Class
