' Holds one row of three text values, id_producto, precio and Nombrealternativo, and each setter
' calls OnPropertyChanged with its own property name without checking for equality first.
Namespace EntidadesIndonet
Public Class clsFilaProducto : Inherits Bindable

#Region "Campos"
    Private _id_producto As String
    ''' <summary>
    ''' precio is kept as text, so any number format or currency sign passes through unchanged and
    ''' nothing here parses or rounds it.
    ''' </summary>
    Private _precio As String
    Private _Nombrealternativo As String
#End Region
#Region "Propiedades"

    Property id_producto() As String
        Get
            Return _id_producto
        End Get
        Set(ByVal Value As String)
            _id_producto = Value
            OnPropertyChanged("id_producto")
        End Set
    End Property

    Public Property precio() As String
        Get
            Return _precio
        End Get
        Set(ByVal Value As String)
            _precio = Value
            OnPropertyChanged("precio")
        End Set
    End Property

    Public Property Nombrealternativo() As String
        Get
            Return _Nombrealternativo
        End Get
        Set(ByVal Value As String)
            _Nombrealternativo = Value
            OnPropertyChanged("Nombrealternativo")
        End Set
    End Property

#End Region
End Class
End Namespace
