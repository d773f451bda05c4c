''' <summary>
''' Muestra los campos de una lectura guardada en la base de datos.
''' </summary>
Public Class frmDatosBD
    Inherits Form

    Public Sub New(ByVal lectura As clsLecturasTrazador)
        Dim lvwCampos As New ListView

        Me.Text = My.Resources.Strings.detalle_lectura
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(600, 400)

        ' The details view shows one field per row in two columns, and Fill docking makes it
        ' resize with the form.
        lvwCampos.View = View.Details
        lvwCampos.FullRowSelect = True
        lvwCampos.Dock = DockStyle.Fill
        lvwCampos.Columns.Add("Campo", 160)
        lvwCampos.Columns.Add("Valor", 420)

        ' Reflection lists every public property of the reading with its value, so a new property
        ' adds a row without any change here.
        For Each propiedad As Reflection.PropertyInfo In lectura.GetType.GetProperties
            lvwCampos.Items.Add(New ListViewItem(New String() {propiedad.Name, CStr(propiedad.GetValue(lectura, Nothing))}))
        Next

        Me.Controls.Add(lvwCampos)
    End Sub

End Class
