' Holds one record of sixteen string properties plus ORDEN_LEN. LENTRA_INIT gives five of them
' fixed codes, empties the rest and sets ORDEN_LEN to 1.
Namespace Estructuras
Public Class clsZOFT_INET_LENTRA
    Public Property MANDT As String
    Public Property ORGANIZACION As String
    Public Property CANAL As String
    Public Property JER_EDI_NET As String
    Public Property SERVICIO As String
    Public Property TRATAM1 As String
    Public Property TRATAM2 As String
    Public Property COLORACION As String
    Public Property COLOR As String
    Public Property TONO As String
    Public Property FOTOCROMICO As String
    Public Property FOCO_MATERIAL As String
    Public Property IND_REFR As String
    Public Property DESC_EDI_NET As String
    Public Property TRATAM_APLBLE As String
    Public Property COLOR_APLBLE As String

    ''' <summary>
    ''' ORDEN_LEN keeps an Integer behind a String property, so the getter converts with CStr and
    ''' the setter parses with CInt. For example, "3" round-trips as "3", while an empty or
    ''' non-numeric string makes CInt throw InvalidCastException.
    ''' </summary>
    Private _ORDEN_LEN As Integer

    Public Property ORDEN_LEN As String
        Get
            Return CStr(_ORDEN_LEN)
        End Get
        Set(value As String)
            _ORDEN_LEN = CInt(value)
        End Set
    End Property

    Public Sub LENTRA_INIT()


        MANDT = "040"
        ORGANIZACION = "0803"
        CANAL = "06"
        TRATAM1 = "DC"
        TRATAM2 = ""
        COLOR = ""
        COLORACION = ""
        TONO = ""
        FOTOCROMICO = ""
        TRATAM_APLBLE = ""
        COLOR_APLBLE = ""
        SERVICIO = "L"
        JER_EDI_NET = ""
        FOCO_MATERIAL = ""
        IND_REFR = ""
        DESC_EDI_NET = ""
        ' The literal 1 passes through the String setter and CInt, leaving _ORDEN_LEN at 1.
        ORDEN_LEN = 1

    End Sub
End Class
End Namespace
