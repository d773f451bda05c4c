' Holds one entry made of the KUNNR, ORDEN, JER_EDI_NET and DESC_EDI_NET text plus the SELECCION
' and Activado flags. Only the two flags call OnPropertyChanged when set, so the four text values
' are stored without notification.
Namespace EntidadesIndonet
Public Class clsFavoritos : Inherits Bindable

#Region "Campos"
    ''' <summary>
    ''' Both Boolean flags start False and the strings start as Nothing.
    ''' </summary>
    Private _SELECCION As Boolean
    Private _KUNNR As String
    Private _ORDEN As String
    Private _JER_EDI_NET As String
    Private _DESC_EDI_NET As String
    Private _Activado As Boolean
#End Region
#Region "Propiedades"

    Public Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal Value As String)
            _KUNNR = Value
        End Set
    End Property
    Public Property ORDEN() As String
        Get
            Return _ORDEN
        End Get
        Set(ByVal Value As String)
            _ORDEN = Value
        End Set
    End Property
    Public Property JER_EDI_NET() As String
        Get
            Return _JER_EDI_NET
        End Get
        Set(ByVal Value As String)
            _JER_EDI_NET = Value
        End Set
    End Property
    Public Property DESC_EDI_NET() As String
        Get
            Return _DESC_EDI_NET
        End Get
        Set(ByVal Value As String)
            _DESC_EDI_NET = Value
        End Set
    End Property
    Public Property SELECCION() As Boolean
        Get
            Return _SELECCION
        End Get
        Set(ByVal Value As Boolean)
            ' Every assignment calls OnPropertyChanged, even when the new value equals the old
            ' one.
            _SELECCION = Value
            OnPropertyChanged("SELECCION")
        End Set
    End Property
    Public Property Activado As Boolean
        Get
            Return _Activado
        End Get
        Set(value As Boolean)
            ' As with SELECCION, the setter does not compare with the old value before calling
            ' OnPropertyChanged.
            _Activado = value
            OnPropertyChanged("Activado")
        End Set
    End Property
#End Region
End Class
End Namespace
