''' <summary>
''' Muestra el texto de detalle de una lectura.
''' </summary>
Public Class frmDetalle
    Inherits Form

    Public Sub New(ByVal datos As String)
        Dim txtDatos As New TextBox

        Me.Text = My.Resources.Strings.detalle_lectura
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(600, 400)

        ' With read-only, no wrapping and both scroll bars, long lines of the given text stay
        ' whole and scroll sideways instead of being rewrapped.
        txtDatos.Multiline = True
        txtDatos.ReadOnly = True
        txtDatos.ScrollBars = ScrollBars.Both
        txtDatos.WordWrap = False
        txtDatos.Dock = DockStyle.Fill
        txtDatos.Text = datos

        Me.Controls.Add(txtDatos)
    End Sub

End Class
