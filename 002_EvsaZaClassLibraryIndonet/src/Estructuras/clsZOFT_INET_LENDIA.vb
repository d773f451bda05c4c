' Holds one row of six text fields, filled one by one through plain properties. LENDIA_INIT sets
' MANDT, VKORG, VTWEG and SERVICIO to fixed codes and clears JER_EDI_NET and DIAMETRO to empty
' text. Callers that expect empty strings rather than Nothing need to call it before use.
Namespace Estructuras
Public Class clsZOFT_INET_LENDIA
    Private _MANDT As String
    Private _VKORG As String
    Private _VTWEG As String
    Private _JER_EDI_NET As String
    Private _SERVICIO As String
    Private _DIAMETRO As String
    Property MANDT() As String
        Get
            MANDT = _MANDT
        End Get
        Set(ByVal MANDT As String)
            _MANDT = MANDT
        End Set
    End Property
    Property VKORG() As String
        Get
            VKORG = _VKORG
        End Get
        Set(ByVal VKORG As String)
            _VKORG = VKORG
        End Set
    End Property
    Property VTWEG() As String
        Get
            VTWEG = _VTWEG
        End Get
        Set(ByVal VTWEG As String)
            _VTWEG = VTWEG
        End Set
    End Property
    Property JER_EDI_NET() As String
        Get
            JER_EDI_NET = _JER_EDI_NET
        End Get
        Set(ByVal JER_EDI_NET As String)
            _JER_EDI_NET = JER_EDI_NET
        End Set
    End Property
    Property SERVICIO() As String
        Get
            SERVICIO = _SERVICIO
        End Get
        Set(ByVal SERVICIO As String)
            _SERVICIO = SERVICIO
        End Set
    End Property
    Property DIAMETRO() As String
        Get
            DIAMETRO = _DIAMETRO
        End Get
        Set(ByVal DIAMETRO As String)
            _DIAMETRO = DIAMETRO
        End Set
    End Property

    ''' <summary>
    ''' LENDIA_INIT assigns through the properties, not the fields, so any logic added to a setter
    ''' also runs here. Calling it again resets all six values.
    ''' </summary>
    Sub LENDIA_INIT()
        MANDT = "040"
        VKORG = "0803"
        VTWEG = "06"
        SERVICIO = "L"
        JER_EDI_NET = ""
        DIAMETRO = ""
    End Sub

End Class
End Namespace
