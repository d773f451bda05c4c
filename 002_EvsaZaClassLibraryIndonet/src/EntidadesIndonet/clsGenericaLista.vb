' Wraps a single list of clsFilaProducto rows that starts empty; replacing the whole list calls
' OnPropertyChanged("oList"), while adding to it does not.
Namespace EntidadesIndonet
Public Class clsGenericaLista : Inherits Bindable
#Region "Campos"
    Private _oList As New List(Of clsFilaProducto)
#End Region
#Region "Propiedades"
    Property oList() As List(Of clsFilaProducto)
        Get
            Return _oList
        End Get
        Set(ByVal Value As List(Of clsFilaProducto))
            _oList = Value
            OnPropertyChanged("oList")
        End Set
    End Property
#End Region
End Class
End Namespace
