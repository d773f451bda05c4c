Namespace Estructuras
''' <summary>
''' One base of an order (clsPedido.listBASES).
''' </summary>
Public Class clsZES_BASENOM
End Class
End Namespace
