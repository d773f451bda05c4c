Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

Namespace EntidadesIndonet
''' <summary>
''' Por cada pedido tenemos la cabecera y los Clips
''' </summary>
Public Class clsPedidosListaReporte
    Inherits Bindable
    ''' <summary>
    ''' Starts empty, and replacing the list raises no change notice.
    ''' </summary>
    Private _pedidos As New List(Of clsPedido)
    Public Property pedidos As List(Of clsPedido)
        Get
            Return _pedidos
        End Get
        Set(value As List(Of clsPedido))
            _pedidos = value
        End Set
    End Property

End Class
End Namespace
