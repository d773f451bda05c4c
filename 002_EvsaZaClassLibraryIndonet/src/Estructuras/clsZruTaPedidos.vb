' Holds one row of sixteen properties, with ANO as the only Integer. It has no init method, so
' every string starts as Nothing and ANO as 0 until the caller fills them.
Namespace Estructuras
Public Class clsZRUTAPEDIDOS

    Public Property REF_PEDIDO As String
    Public Property ANO As Integer
    Public Property LENTE As String
    Public Property PRODUCTO As String
    Public Property DIAMLEN As String
    Public Property ESFERA As String
    Public Property CILINDRO As String
    Public Property ZEJE As String
    Public Property ZADICION As String
    Public Property FASE_TALLA As String
    Public Property FASE_COLOR As String
    Public Property FASE_TRATAM1 As String
    Public Property FASE_TRATAM2 As String
    Public Property FASE_MNTJE As String
    Public Property FINAL As String
    Public Property EXPED As String

End Class
End Namespace
