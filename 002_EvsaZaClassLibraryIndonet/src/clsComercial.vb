''' <summary>
''' A customer's sales contact (SU_COMERCIAL, SU_GESTOR of clsDatosCliente).
''' </summary>
Public Class clsComercial
    Public Property NOMBRE As String = ""
    Public Property TELEFONO As String = ""
    Public Property CUENTA_CORREO As String = ""
End Class
