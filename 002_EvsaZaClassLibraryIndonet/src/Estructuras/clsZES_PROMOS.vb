' Holds seven String values as plain property wrappers, with no validation or conversion in any of
' them. The class inherits Bindable, but none of its setters calls anything from it, so assigning
' a property only stores the value. Every field starts as Nothing because none has an initializer
' and there is no constructor, so readers must allow for Nothing on any property that was never
' set.
Namespace Estructuras
Public Class clsZES_PROMOS
    Inherits Bindable
    Private _OJO As String
    Public Property OJO As String
        Get
            Return _OJO
        End Get
        Set(ByVal value As String)
            _OJO = value
        End Set
    End Property
    Private _JERGA As String
    Public Property JERGA As String
        Get
            Return _JERGA
        End Get
        Set(ByVal value As String)
            _JERGA = value
        End Set
    End Property
    Private _PROMO As String
    Public Property PROMO As String
        Get
            Return _PROMO
        End Get
        Set(ByVal value As String)
            _PROMO = value
        End Set
    End Property
    Private _PUNTOS As String
    Public Property PUNTOS As String
        Get
            Return _PUNTOS
        End Get
        Set(ByVal value As String)
            _PUNTOS = value
        End Set
    End Property
    Private _RESTOPUNTOS As String
    Public Property RESTOPUNTOS As String
        Get
            Return _RESTOPUNTOS
        End Get
        Set(ByVal value As String)
            _RESTOPUNTOS = value
        End Set
    End Property
    Private _PROMO_DESC As String
    Public Property PROMO_DESC As String
        Get
            Return _PROMO_DESC
        End Get
        Set(ByVal value As String)
            _PROMO_DESC = value
        End Set
    End Property
    ''' <summary>
    ''' FLAG_NO_AVISAR is a String like the rest, so any flag value is kept as text, and it stays
    ''' Nothing until assigned; nothing here interprets it.
    ''' </summary>
    Private _FLAG_NO_AVISAR As String
    Public Property FLAG_NO_AVISAR As String
        Get
            Return _FLAG_NO_AVISAR
        End Get
        Set(ByVal value As String)
            _FLAG_NO_AVISAR = value
        End Set
    End Property
End Class
End Namespace
