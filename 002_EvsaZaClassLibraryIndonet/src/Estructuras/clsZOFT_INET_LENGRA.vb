' Holds one row of fourteen text fields: three key codes, SERVICIO, JER_EDI_NET, DIAMETRO, four
' ESF values, two CIL values and an ADICION_MIN and ADICION_MAX pair. Every property stores text
' as given, so numeric-looking values are never parsed or range-checked here, and no ordering
' between ADICION_MIN and ADICION_MAX is checked. LENGRA_INIT puts fixed codes in MANDT, VKORG,
' VTWEG and SERVICIO and empty strings in all the rest.
Namespace Estructuras
Public Class clsZOFT_INET_LENGRA
    Private _MANDT As String
    Private _VKORG As String
    Private _VTWEG As String
    Private _JER_EDI_NET As String
    Private _SERVICIO As String
    Private _DIAMETRO As String
    Private _ESF1 As String
    Private _ESF2 As String
    ''' <summary>
    ''' CIL1 and CIL3 are independent fields, and the digits in the ESF and CIL names create no link
    ''' between them in code.
    ''' </summary>
    Private _CIL1 As String
    Private _CIL3 As String
    Private _ESF3 As String
    Private _ESF4 As String
    Private _ADICION_MIN As String
    Private _ADICION_MAX As String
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
    ''' ESF1, like every value here, is text. Comparing these values as numbers needs a conversion
    ''' by the caller, because string comparison puts "10" before "9".
    ''' </summary>
    Property ESF1() As String
        Get
            ESF1 = _ESF1
        End Get
        Set(ByVal ESF1 As String)
            _ESF1 = ESF1
        End Set
    End Property
    Property CIL1() As String
        Get
            CIL1 = _CIL1
        End Get
        Set(ByVal CIL1 As String)
            _CIL1 = CIL1
        End Set
    End Property
    Property ESF2() As String
        Get
            ESF2 = _ESF2
        End Get
        Set(ByVal ESF2 As String)
            _ESF2 = ESF2
        End Set
    End Property
    Property ESF3() As String
        Get
            ESF3 = _ESF3
        End Get
        Set(ByVal ESF3 As String)
            _ESF3 = ESF3
        End Set
    End Property
    Property CIL3() As String
        Get
            CIL3 = _CIL3
        End Get
        Set(ByVal CIL3 As String)
            _CIL3 = CIL3
        End Set
    End Property
    Property ESF4() As String
        Get
            ESF4 = _ESF4
        End Get
        Set(ByVal ESF4 As String)
            _ESF4 = ESF4
        End Set
    End Property


    Property ADICION_MIN() As String
        Get
            ADICION_MIN = _ADICION_MIN
        End Get
        Set(ByVal ADICION_MIN As String)
            _ADICION_MIN = ADICION_MIN
        End Set
    End Property


    Property ADICION_MAX() As String
        Get
            ADICION_MAX = _ADICION_MAX
        End Get
        Set(ByVal ADICION_MAX As String)
            _ADICION_MAX = ADICION_MAX
        End Set
    End Property

    ''' <summary>
    ''' LENGRA_INIT writes all fourteen properties, so no field is Nothing afterwards. It goes
    ''' through the setters, so it overwrites any values set earlier.
    ''' </summary>
    Sub LENGRA_INIT()
        MANDT = "040"
        VKORG = "0803"
        VTWEG = "06"
        SERVICIO = "L"
        JER_EDI_NET = ""
        DIAMETRO = ""
        ESF1 = ""
        ESF2 = ""
        ESF3 = ""
        ESF4 = ""
        CIL1 = ""
        CIL3 = ""
        ADICION_MAX = ""
        ADICION_MIN = ""
    End Sub

End Class
End Namespace
