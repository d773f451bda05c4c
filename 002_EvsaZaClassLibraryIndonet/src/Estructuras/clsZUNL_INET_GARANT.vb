' Holds six string properties: five use explicit backing fields and CLVGAR is auto-implemented.
' Every setter only stores the value, so no change notification is raised despite the Bindable
' base.
Namespace Estructuras
Public Class clsZUNL_INET_GARANT
    Inherits Bindable

    Private _VKORG As String

    Public Property VKORG As String
        Get
            Return _VKORG
        End Get
        Set(value As String)
            _VKORG = value
        End Set
    End Property

    Private _VTWEG As String

    Public Property VTWEG As String
        Get
            Return _VTWEG
        End Get
        Set(value As String)
            _VTWEG = value
        End Set
    End Property

    ''' <summary>
    ''' CLVGAR alone has no explicit backing field; it behaves the same as the others because none
    ''' of the setters add logic.
    ''' </summary>
    Public Property CLVGAR As String

    Private _PERPROD As String

    Public Property PERPROD As String
        Get
            Return _PERPROD
        End Get
        Set(value As String)
            _PERPROD = value
        End Set
    End Property

    Private _PERTRAT As String

    Public Property PERTRAT As String
        Get
            Return _PERTRAT
        End Get
        Set(value As String)
            _PERTRAT = value
        End Set
    End Property

    Private _PERCOLO As String

    Public Property PERCOLO As String
        Get
            Return _PERCOLO
        End Get
        Set(value As String)
            _PERCOLO = value
        End Set
    End Property

End Class
End Namespace
