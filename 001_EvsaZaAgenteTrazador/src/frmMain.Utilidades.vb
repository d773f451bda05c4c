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
    ''' Guarda en CONFIG.ABRIRPUERTO si el puerto serie queda abierto ("X"), para abrirlo o no al
    ''' arrancar la próxima vez.
    ''' </summary>
    Private Sub GuardaEstadoPuertoEnBD()
        UtilidadesTrazador.ActualizarConfig(UtilidadesTrazador.BBDD, "UPDATE CONFIG SET ABRIRPUERTO=@p0", If(PuertoSerie.IsOpen, "X", ""))
    End Sub

End Class
