' Holds one record of string properties plus the integer ORDEN_LEN, and LENTES_INIT resets every
' property to a fixed baseline. Until LENTES_INIT runs, each String property is Nothing and
' ORDEN_LEN is 0. Callers that read fields directly must either call it first or fill every field
' themselves.
Namespace Estructuras
Public Class clsZOFT_INET_LENTES
    Public Property MANDT As String
    Public Property ORGANIZACION As String
    Public Property CANAL As String
    Public Property JER_EDI_NET As String
    Public Property SERVICIO As String
    Public Property DESC_EDI_NET As String
    Public Property FOTOCROMICO As String
    Public Property COLORACION As String
    Public Property COLOR As String
    Public Property TONO As String
    Public Property FOCO_MATERIAL As String
    Public Property IND_REFR As String
    Public Property TRATAM1 As String
    Public Property TRATAM2 As String
    Public Property GEOMETRIA As String
    Public Property PERSONAL As String
    Public Property ADICION_MIN As String
    Public Property ADICION_MAX As String
    Public Property CRUZ_POSX As String
    Public Property CRUZ_POSY As String
    Public Property TIPO_LENTLLA As String
    Public Property ANCHO_LENTLLA As String
    Public Property ZFLAG_MB As String
    Public Property CLAVE_TLDRO As String
    ''' <summary>
    ''' ORDEN_LEN is the only non-string property here; it starts at 0 and LENTES_INIT sets it to 1.
    ''' </summary>
    Public Property ORDEN_LEN As Int32
    Public Property ZCOD_LEN As String
    Public Property RAWMATERIAL_ID As String

    Public Sub LENTES_INIT()

        ' Six properties get fixed codes: the first three, FOTOCROMICO ("N"), TRATAM1 ("DC") and
        ' SERVICIO ("L"). Every other string becomes empty rather than Nothing.
        MANDT = "040"
        ORGANIZACION = "0803"
        CANAL = "06"
        FOTOCROMICO = "N"
        COLOR = ""
        COLORACION = ""
        TONO = ""
        TRATAM1 = "DC"
        TRATAM2 = ""
        GEOMETRIA = ""
        TIPO_LENTLLA = ""
        ANCHO_LENTLLA = ""
        SERVICIO = "L"
        JER_EDI_NET = ""
        DESC_EDI_NET = ""
        FOCO_MATERIAL = ""
        IND_REFR = ""
        PERSONAL = ""
        ADICION_MAX = ""
        ADICION_MIN = ""
        CRUZ_POSX = ""
        CRUZ_POSY = ""
        ZFLAG_MB = ""
        CLAVE_TLDRO = ""
        ORDEN_LEN = 1
        ZCOD_LEN = ""
        RAWMATERIAL_ID = ""

    End Sub

End Class
End Namespace
