Imports EvsaZa.AgenteTrazador

''' <summary>The window's language, chosen from the menu: the window, the tray menu and the messages follow it, and CONFIG keeps it.</summary>
<Collection("Agente")>
Public Class IdiomaTests

    Private ReadOnly Agente As AgenteFixture

    Public Sub New(ByVal agente As AgenteFixture)
        Me.Agente = agente
    End Sub

    <Fact>
    Public Sub Idioma_InglesDesdeElMenuSeVeYSeGuarda()
        Try
            ' English is chosen through the private handler Ingles, as the menu would. The Finally
            ' restores Spanish even when an assertion fails, so the other tests sharing the
            ' fixture still see Spanish texts.
            Agente.Llamar("Ingles", Agente.Formulario.mnuIngles, EventArgs.Empty)
            With Agente.Formulario
                Assert.Equal("Clear", .btnBorrar.Text)
                Assert.Equal("Exit", .mncSalir.Text)
                ' The Strings resource class is checked as well as the controls, which shows the
                ' messages follow the new language too.
                Assert.Equal("Time", EvsaZa.AgenteTrazador.My.Resources.Strings.hora)
                Assert.Equal("en-GB", .cmbIdioma.SelectedValue)
            End With
            Assert.Equal("en-GB", AgenteFixture.Consulta("SELECT IDIOMA FROM CONFIG")(0)(0))
        Finally
            Agente.Llamar("Espanol", Agente.Formulario.mnuEspanol, EventArgs.Empty)
        End Try
        ' Restoring Spanish must change both the button text and the language stored in CONFIG
        ' back.
        Assert.Equal("Borrar", Agente.Formulario.btnBorrar.Text)
        Assert.Equal("es-ES", AgenteFixture.Consulta("SELECT IDIOMA FROM CONFIG")(0)(0))
    End Sub

End Class
