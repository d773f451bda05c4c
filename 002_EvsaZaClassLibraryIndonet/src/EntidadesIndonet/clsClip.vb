Namespace EntidadesIndonet
''' <summary>
''' One clip line of an order (clsPedido.ListaClipsPedido).
''' </summary>
Public Class clsClip
    Public Property codigoEAN As String
    Public Property marca As String
    Public Property modelo As String
    Public Property cantidad As String
End Class
End Namespace
