Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Se ha publicado y descargado una versión nueva del agente: arranca su instalador y el agente
    ''' se cierra sin pedir confirmación.
    ''' </summary>
    Private Sub Cerrar()
        Version.Instalar(False, _FicheroNuevaVersion)
        SalidaAplicacion = eSalidaAplicacion.eNOConfirmacion
        Me.Close()
    End Sub

    ''' <summary>
    ''' La primera vez que se muestra la ventana, al arrancar, busca sin avisar si hay una versión
    ''' nueva publicada (el nombre de su instalador queda en _FicheroNuevaVersion); si la hay,
    ''' ActualizarVersion pregunta si se descarga.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If bPrimeraVez Then
            bPrimeraVez = False
            If Version.ComprovarCambioVersion(_FicheroNuevaVersion) = 1 Then Version.ActualizarVersion(True)
        End If
    End Sub

    ''' <summary>
    ''' Cierra la ventana según SalidaAplicacion: sin orden de salida, el botón de cerrar deja el
    ''' agente en la bandeja; la salida del menú pide confirmación; cerrar el agente y borrar los
    ''' datos borra la base de datos.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case SalidaAplicacion
            Case eSalidaAplicacion.eNOSalir
                If e.CloseReason = CloseReason.UserClosing Then
                    e.Cancel = True
                    Me.Hide()
                End If
            Case eSalidaAplicacion.eConfirmacion
                If MsgBox(My.Resources.Strings.salida_del_programa, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text.Trim) = MsgBoxResult.No Then
                    e.Cancel = True
                    SalidaAplicacion = eSalidaAplicacion.eNOSalir
                End If
            Case eSalidaAplicacion.eCerrarAgenteYBorrarBBDD
                UtilidadesTrazador.BBDD.BorrarBD()
        End Select
    End Sub

    ''' <summary>
    ''' Guarda en CONFIG.ABRIRPUERTO si el puerto serie queda abierto ("X"), para abrirlo o no al
    ''' arrancar la próxima vez.
    ''' </summary>
    Private Sub GuardaEstadoPuertoEnBD()
        UtilidadesTrazador.ActualizarConfig(UtilidadesTrazador.BBDD, "UPDATE CONFIG SET ABRIRPUERTO=@p0", If(PuertoSerie.IsOpen, "X", ""))
    End Sub

End Class
