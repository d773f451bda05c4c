Namespace Estructuras
''' <summary>
''' Supplement header row. SPLCAB_INIT empties every text field, while TIPO_PARAM, a Single, resets
''' to 0.
''' </summary>
Public Class clsZOFT_INET_SPLCAB
    Public Property MANDT As String
    Public Property VKORG As String
    Public Property VTWEG As String
    Public Property SUPLEM As String
    Public Property DESC_SUPLEM As String
    Public Property CLASE_SUPL As String
    ''' <summary>
    ''' The only numeric property; every other field here is a String and starts as Nothing until
    ''' SPLCAB_INIT runs.
    ''' </summary>
    Public Property TIPO_PARAM As Single
    Public Property ZEJE_OBLIG As String
    Public Property SG_EXC_ESF As String
    Public Property ZFLAG_MB As String
    Public Property IND_MTJ As String

    Public Sub SPLCAB_INIT()

        ' MANDT, VKORG and VTWEG are the only fields given non-empty values, as hard-coded strings
        ' whose leading zeros are kept because they are text.
        MANDT = "040"
        VKORG = "0803"
        VTWEG = "06"
        SUPLEM = ""
        DESC_SUPLEM = ""
        CLASE_SUPL = ""
        TIPO_PARAM = 0
        ZEJE_OBLIG = ""
        SG_EXC_ESF = ""
        ZFLAG_MB = ""
        IND_MTJ = ""

    End Sub
End Class
End Namespace
