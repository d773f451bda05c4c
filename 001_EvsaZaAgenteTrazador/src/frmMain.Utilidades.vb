Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Se ha publicado una versión nueva del agente: el agente se cierra sin pedir confirmación.
    ''' </summary>
    Private Sub Cerrar()
        SalidaAplicacion = eSalidaAplicacion.eNOConfirmacion
        Me.Close()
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
