' Holds one row of six text fields through plain properties. It matches clsZOFT_INET_LENDIA except
' for names: the second and third keys are ORGANIZACION and CANAL instead of VKORG and VTWEG, and
' the last field is SUPLEMENTO instead of DIAMETRO. LENSUP_INIT fills it with the same fixed codes
' that LENDIA_INIT uses.
Namespace Estructuras
Public Class clsZOFT_INET_LENSUP
    Private _MANDT As String
    Private _ORGANIZACION As String
    Private _CANAL As String
    Private _JER_EDI_NET As String
    Private _SERVICIO As String
    Private _SUPLEMENTO As String
    Property MANDT() As String
        Get
            MANDT = _MANDT
        End Get
        Set(ByVal MANDT As String)
            _MANDT = MANDT
        End Set
    End Property
    Property ORGANIZACION() As String
        Get
            ORGANIZACION = _ORGANIZACION
        End Get
        Set(ByVal ORGANIZACION As String)
            _ORGANIZACION = ORGANIZACION
        End Set
    End Property
    Property CANAL() As String
        Get
            CANAL = _CANAL
        End Get
        Set(ByVal CANAL As String)
            _CANAL = CANAL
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
    Property SUPLEMENTO() As String
        Get
            SUPLEMENTO = _SUPLEMENTO
        End Get
        Set(ByVal SUPLEMENTO As String)
            _SUPLEMENTO = SUPLEMENTO
        End Set
    End Property

    ''' <summary>
    ''' After LENSUP_INIT, JER_EDI_NET and SUPLEMENTO hold empty strings rather than Nothing, so
    ''' string methods called on them afterwards won't meet Nothing.
    ''' </summary>
    Sub LENSUP_INIT()
        MANDT = "040"
        ORGANIZACION = "0803"
        CANAL = "06"
        SERVICIO = "L"
        JER_EDI_NET = ""
        SUPLEMENTO = ""
    End Sub

End Class
End Namespace
