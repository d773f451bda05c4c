' Holds the same client, name and city fields as clsZES_DEST_MCIA plus DESTIN, as plain properties
' with no change notification and no shared base between the two classes.
Namespace Estructuras
Public Class clsZES_DEST_MCIA2

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property

    Private _DESTIN As String
    Public Property DESTIN() As String
        Get
            Return _DESTIN
        End Get
        Set(ByVal value As String)
            _DESTIN = value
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
    ''' Sets all four fields to empty strings; until it runs they are Nothing, since the backing
    ''' fields have no initializer.
    ''' </summary>
    Public Sub Destinatario_INIT()
        CLIENTE = ""
        DESTIN = ""
        NOMBRE = ""
        CIUDAD = ""
    End Sub

End Class
End Namespace
