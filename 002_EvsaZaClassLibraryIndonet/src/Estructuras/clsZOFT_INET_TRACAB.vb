' Holds one row of eleven string properties. TRACAB_INIT gives the first three fixed codes and
' empties the rest, unlike the lens records, whose init sets TRATAM1 to "DC".
Namespace Estructuras
Public Class clsZOFT_INET_TRACAB
    Public Property MANDT As String
    Public Property VKORG As String
    Public Property VTWEG As String
    Public Property TRATAM1 As String
    Public Property TRATAM2 As String
    Public Property COLORACION As String
    Public Property COLOR As String
    Public Property TONO As String
    Public Property ZTRA_COL As String
    Public Property ZEJE_OBLIG As String
    Public Property ZFLAG_MB As String

    Public Sub TRACAB_INIT()
        MANDT = "040"
        VKORG = "0803"
        VTWEG = "06"
        TRATAM1 = ""
        TRATAM2 = ""
        COLOR = ""
        COLORACION = ""
        TONO = ""
        ZTRA_COL = ""
        ZEJE_OBLIG = ""
        ZFLAG_MB = ""
    End Sub

End Class
End Namespace
