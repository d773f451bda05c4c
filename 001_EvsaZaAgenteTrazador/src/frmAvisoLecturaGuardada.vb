''' <summary>
''' Aviso de lectura guardada. Deja cambiar la referencia del trabajo (sJob), que el llamador
''' lee después de ShowDialog.
''' </summary>
Public Class frmAvisoLecturaGuardada
    Inherits Form

    ''' <summary>
    ''' Friend lets callers in the assembly set the text of both labels before showing the form.
    ''' </summary>
    Friend lblLecturaGuardada As New Label
    Friend lblModificaJob As New Label
    Private txtJob As New TextBox
    Private lstLecturas As New ListBox
    Private WithEvents btnAceptar As New Button

    ''' <summary>
    ''' The caller sets this before ShowDialog to prefill the text box, then reads it afterwards to
    ''' get the final reference.
    ''' </summary>
    Public sJob As String = ""
    ''' <summary>
    ''' When this is Nothing the list stays empty. Otherwise every item must be a
    ''' clsLecturasTrazador, or the For Each cast throws.
    ''' </summary>
    Public oLecturasTrazador As ArrayList

    Public Sub New()
        Me.Text = "Lectura"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(420, 260)

        lblLecturaGuardada.SetBounds(10, 10, 400, 20)
        lblLecturaGuardada.Font = New Font(Me.Font, FontStyle.Bold)
        lblModificaJob.SetBounds(10, 36, 400, 40)
        txtJob.SetBounds(10, 82, 400, 21)
        lstLecturas.SetBounds(10, 112, 400, 100)
        btnAceptar.SetBounds(310, 222, 100, 28)
        btnAceptar.Text = "Aceptar"

        Me.Controls.AddRange(New Control() {lblLecturaGuardada, lblModificaJob, txtJob, lstLecturas, btnAceptar})
        Me.AcceptButton = btnAceptar
    End Sub

    Private Sub frmAvisoLecturaGuardada_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This runs at Load, so sJob and oLecturasTrazador must be set before the form is shown.
        txtJob.Text = sJob
        If oLecturasTrazador IsNot Nothing Then
            For Each oLectura As clsLecturasTrazador In oLecturasTrazador
                lstLecturas.Items.Add(oLectura.LENTE & "  " & oLectura.TIPO_PUNTOS & "  " & oLectura.NUMERO_PUNTOS)
            Next
        End If
        ' Selecting all the text lets the user type over the old reference at once.
        txtJob.SelectAll()
    End Sub

    ''' <summary>
    ''' La referencia es obligatoria: vacía, se queda la que había.
    ''' </summary>
    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' A blank or spaces-only entry keeps the previous sJob. For example, " A12 " is stored as
        ' "A12".
        If txtJob.Text.Trim <> "" Then
            sJob = txtJob.Text.Trim
        End If
        Me.Close()
    End Sub

End Class
