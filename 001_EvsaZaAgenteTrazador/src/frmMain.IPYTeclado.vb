' Builds up typed characters in a shared buffer and shows a hidden file-saving tab or toggles two
' buttons when the buffer matches a keyword; it also finds the host's first IPv4 address.
Imports EvsaZa
Imports System.Deployment.Application
Imports System.Net.IPAddress
Imports System.Net
Imports System.Net.Dns
Imports System.Net.Sockets


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the first IPv4 address resolved for the local host name as text, skipping IPv6
    ''' entries, or an empty string if none resolve.
    ''' </summary>
    Private Function obtenerIP()
        Dim ipEntrada As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)
        Dim strAddress As String
        Dim address As IPAddress


        strAddress = ""

        For Each address In ipEntrada.AddressList
            If address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                strAddress = address.ToString
                Exit For
            End If
        Next

        obtenerIP = strAddress

    End Function


    Private Sub frmMain_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Matching compares the whole buffer ignoring case, so stray earlier keystrokes prevent a
        ' match.
        sCadenaControl += e.KeyChar

        tTimer.Stop()

        If sCadenaControl.ToUpper = "CLAVEACCESO" Then
            ' The buffer is cleared only when the tab is newly added.
            If TabControl1.TabPages.IndexOf(tbpGuardaFicheros) < 0 Then
                TabControl1.TabPages.Add(tbpGuardaFicheros)

                sCadenaControl = ""

                LeerDatosGuardarFichero()
            End If
        Else
            ' Showing the buttons also requires the agent's model to be the generic one.
            If sCadenaControl.ToUpper = "BOTONSI" And Agente_TRAZADOR.MODELO = "OMA GENERICO" Then
                Button4.Visible = True
                Button5.Visible = True
            End If
            If sCadenaControl.ToUpper = "BOTONNO" Then
                Button4.Visible = False
                Button5.Visible = False
            End If
        End If
        tTimer.Start()

    End Sub

End Class
