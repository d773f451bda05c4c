Namespace Estructuras
''' <summary>
''' CLASE QUE CONTROLA LAS TABLAS ZOFT_INET_CLA
''' </summary>
Public Class clsZOFT_INET_CLAVES

    Private _MANDT As String 'CLIENTE'
    Private _VKORG As String 'ORG. VENTAS'
    Private _VTWEG As String 'CANAL DISTRIB.'
    Private _CLASE_CARACT As String ' CLASE DE CARACTERISTICA DESCRIPTIVA
    Private _CARACTERISTICA As String 'Nº CARACTERISTICA DESCRIPTIVA PERSONALIZADA'
    Private _DESC_CARACT As String 'DESCRIPCION DE LA CARACTERISTICA'
    Private _ORDEN As Single 'ORDEN DE PRESENTACION DE LA CARACTERISTICA'


    Property MANDT() As String ' Cliente 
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
    Property CLASE_CARACT() As String ' CLASE DE CARACTERISTICA DESCRIPTIVA
        Get
            CLASE_CARACT = _CLASE_CARACT
        End Get
        Set(ByVal STU_CLASE_CARACT As String)
            _CLASE_CARACT = STU_CLASE_CARACT
        End Set
    End Property
    Property CARACTERISTICA() As String 'Nº CARACTERISTICA DESCRIPTIVA PERSONALIZADA'
        Get
            CARACTERISTICA = _CARACTERISTICA
        End Get
        Set(ByVal STU_CARACTERISTICA As String)
            _CARACTERISTICA = STU_CARACTERISTICA
        End Set
    End Property
    Property DESC_CARACT() As String 'DESCRIPCION DE LA CARACTERISTICA'
        Get
            DESC_CARACT = _DESC_CARACT
        End Get
        Set(ByVal STU_DESC_CARACT As String)
            _DESC_CARACT = STU_DESC_CARACT
        End Set
    End Property
    ''' <summary>
    ''' ORDEN is exposed as String but kept in a Single field. The setter parses the text and the
    ''' getter formats the number back, so "03" reads back as "3". Empty or non-numeric text throws
    ''' InvalidCastException on set.
    ''' </summary>
    Property ORDEN() As String           'ORDEN DE PRESENTACION DE LA CARACTERISTICA'
        Get
            ORDEN = _ORDEN
        End Get
        Set(ByVal STU_ORDEN As String)
            _ORDEN = STU_ORDEN
        End Set
    End Property
    ''' <summary>
    ''' Loads fixed defaults. MANDT, VKORG and VTWEG get the same three values every INIT sub in
    ''' this namespace uses, so change them together. ORDEN = 0 passes through the String property
    ''' and is stored as Single 0.
    ''' </summary>
    Sub CLAVES_INIT()
        MANDT = "040"
        VKORG = "0803"
        VTWEG = "06"
        CLASE_CARACT = ""
        CARACTERISTICA = ""
        DESC_CARACT = ""
        ORDEN = 0
    End Sub
End Class
End Namespace
