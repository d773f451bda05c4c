' Holds SPRAS, CD_CLS and TX_CLS as strings. Although it derives from Bindable, none of its
' setters call OnPropertyChanged, so bound views do not see changes.
Namespace Estructuras
Public Class clsZUNL_INET_CLSDEV
    Inherits Bindable

    Public Property SPRAS As String

    Private _CD_CLS As String

    Public Property CD_CLS As String
        Get
            Return _CD_CLS
        End Get
        Set(value As String)
            _CD_CLS = value
        End Set
    End Property

    Private _TX_CLS As String

    Public Property TX_CLS As String
        Get
            Return _TX_CLS
        End Get
        Set(value As String)
            _TX_CLS = value
        End Set
    End Property

End Class
End Namespace
