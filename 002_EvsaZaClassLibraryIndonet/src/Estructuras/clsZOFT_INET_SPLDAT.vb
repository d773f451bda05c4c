' Holds one row of twenty-one properties. SPLDAT_INIT gives the first three fixed codes, sets the
' two numeric properties to 0 and sets every other string to empty.
Namespace Estructuras
Public Class clsZOFT_INET_SPLDAT
    Public Property MANDT As String
    Public Property VKORG As String
    Public Property VTWEG As String
    Public Property SUPLEM As String
    Public Property PARAM As String
    ''' <summary>
    ''' TIPO_PARAM is a Single and LONG_CAMPO an Int32; every other value, including VALOR_DESDE,
    ''' VALOR_HASTA and sSTEP, is a string, so numeric use of those needs parsing by the caller.
    ''' </summary>
    Public Property TIPO_PARAM As Single
    Public Property NIVEL_PARAM As String
    Public Property ORDEN_PARAM As String
    Public Property NOM_PARAM As String
    Public Property TIPO_CAMPO As String
    Public Property LONG_CAMPO As Int32
    Public Property OBLIGATORIO As String
    Public Property VALOR_DEFECTO As String
    Public Property VALOR_DESDE As String
    Public Property VALOR_HASTA As String
    Public Property sSTEP As String
    Public Property VALORES_FIJOS As String
    Public Property UNIDAD_MEDIDA As String
    Public Property BAPI_PARAM As String
    Public Property BAPI_STRUCT As String
    Public Property BAPI_CAMPO As String

    ''' <summary>
    ''' Without this call every string stays Nothing. VB's = treats Nothing and "" alike, but
    ''' calling a method on a Nothing value fails.
    ''' </summary>
    Public Sub SPLDAT_INIT()

        MANDT = "040"
        VKORG = "0803"
        VTWEG = "06"
        SUPLEM = ""
        PARAM = ""
        NIVEL_PARAM = ""
        TIPO_PARAM = 0
        ORDEN_PARAM = ""
        NOM_PARAM = ""
        TIPO_CAMPO = ""
        LONG_CAMPO = 0
        OBLIGATORIO = ""
        VALOR_DEFECTO = ""
        VALOR_DESDE = ""
        VALOR_HASTA = ""
        sSTEP = ""
        VALORES_FIJOS = ""
        UNIDAD_MEDIDA = ""
        BAPI_CAMPO = ""
        BAPI_PARAM = ""
        BAPI_STRUCT = ""

    End Sub
End Class
End Namespace
