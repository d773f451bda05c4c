Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' La ventana principal del agente.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EvsaZa.AgenteTrazador.frmMain
        End Sub

    End Class

End Namespace
