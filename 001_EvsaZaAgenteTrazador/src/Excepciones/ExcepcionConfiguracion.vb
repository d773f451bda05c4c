Imports EvsaZa.AgenteTrazador.Enum

Namespace Excepciones

    ''' <summary>
    ''' Error de la configuración del agente (tabla CONFIG): el texto del error seguido del detalle.
    ''' </summary>
    Public Class ExcepcionConfiguracion
        Inherits Exception

        Public Sub New(ByVal Tipo As eTipoErrorConfiguracion, ByVal Mensaje As String)
            MyBase.New((My.Resources.Strings.error_configuracion.Trim & " " & Mensaje).Trim)
        End Sub

    End Class

End Namespace
