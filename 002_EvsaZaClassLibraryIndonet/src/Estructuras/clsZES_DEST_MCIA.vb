' Holds a client code, name and city as plain properties without change notification.
Namespace Estructuras

Public Class clsZES_DEST_MCIA

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property

    Private _NOMBRE As String
    Public Property NOMBRE() As String
        Get
            Return _NOMBRE
        End Get
        Set(ByVal value As String)
            _NOMBRE = value
        End Set
    End Property

    Private _CIUDAD As String
    Public Property CIUDAD() As String
        Get
            Return _CIUDAD
        End Get
        Set(ByVal value As String)
            _CIUDAD = value
        End Set
    End Property

    ''' <summary>
    ''' Resets all three fields to empty strings; until it is called they are Nothing, so callers
    ''' wanting non-null values must run it after construction.
    ''' </summary>
    Public Sub Destinatario_INIT()
        CLIENTE = ""
        NOMBRE = ""
        CIUDAD = ""
    End Sub

End Class
End Namespace
