' Carries output header values in plain auto-properties with no change notification; strings start
' as Nothing, the Date members as Date.MinValue and VALOR_REC as 0 until a caller assigns them.
Namespace Estructuras
Public Class clsZES_CAB_OUTPUT

    Public Property VKORG As String
    Public Property VTWEG As String
    Public Property SPART As String
    Public Property CENTRO_PED As String
    Public Property VBELN As String

    Public Property ZFECHA_GRA As Date
    Public Property ZHORA_GRA As String
    Public Property FECHA_SAL As Date

    Public Property HORA_SAL As String
    Public Property VALOR_REC As Single
    Public Property MON_REC As String
    Public Property PRECIO As String
    Public Property ESTADO As String
    Public Property FP_LLEGADA_CTE As Date
    Public Property HP_LLEGADA_CTE As String
End Class
End Namespace
