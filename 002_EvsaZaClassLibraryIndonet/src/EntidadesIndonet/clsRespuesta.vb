' Carries a message string and an integer return code as a simple result holder.
Namespace EntidadesIndonet
Public Class clsRespuesta
    Private _sMensaje As String
    Public Property Mensaje() As String
        Get
            Return Me._sMensaje
        End Get
        Set(ByVal value As String)
            Me._sMensaje = value
        End Set
    End Property

    Private _iRetorno As Integer
    Public Property iRetorno() As Integer
        Get
            Return Me._iRetorno
        End Get
        Set(ByVal value As Integer)
            Me._iRetorno = value
        End Set
    End Property

    ''' <summary>
    ''' A new result starts with an empty message and a code of -9, so a code never assigned differs
    ''' from 0.
    ''' </summary>
    Public Sub New()
        _sMensaje = ""
        _iRetorno = -9
    End Sub
End Class
End Namespace
