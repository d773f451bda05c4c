' Holds one row of seven string properties. VALFIJ_INIT sets the same three fixed codes as the
' other init methods and empties the other four.
Namespace Estructuras
Public Class clsZOFT_INET_VALFIJ
    Public Property MANDT As String
    Public Property VKORG As String
    Public Property VTWEG As String
    Public Property PARAM As String
    Public Property ORDEN_PARAM As String
    Public Property VALOR_PARAM As String
    Public Property NOM_PARAM As String

    Public Sub VALFIJ_INIT()

        MANDT = "040"
        VKORG = "0803"
        VTWEG = "06"
        PARAM = ""
        VALOR_PARAM = ""
        NOM_PARAM = ""
        ORDEN_PARAM = ""

    End Sub
End Class
End Namespace
