Namespace Excepciones

    ''' <summary>
    ''' La trama recibida del trazador no sigue su protocolo. El mensaje es la descripción del protocolo.
    ''' </summary>
    Public Class ExcepcionProtocol
        Inherits Exception

        Public Sub New(ByVal Mensaje As String)
            MyBase.New(Mensaje)
        End Sub

    End Class

End Namespace
