' Holds one row of seven String properties with no parsing or validation. Values that look
' numeric, such as NUM_PUNTO, NUM_ORDEN, POSX_INI, POSY_INI, ESPESOR and TEMP_NAS, are kept as
' text, so ordering or math on them needs the caller to convert them first.
Namespace Estructuras
Public Class clsZES_APLT_TLDROS

    Private _LENTE As String
    Public Property LENTE As String
        Get
            Return _LENTE
        End Get
        Set(ByVal value As String)
            _LENTE = value
        End Set
    End Property

    ''' <summary>
    ''' Compared as text, "10" sorts before "9", so sorting rows by NUM_PUNTO or NUM_ORDEN without
    ''' converting gives string order, not numeric order.
    ''' </summary>
    Private _NUM_PUNTO As String
    Public Property NUM_PUNTO As String
        Get
            Return _NUM_PUNTO
        End Get
        Set(ByVal value As String)
            _NUM_PUNTO = value
        End Set
    End Property

    Private _NUM_ORDEN As String
    Public Property NUM_ORDEN As String
        Get
            Return _NUM_ORDEN
        End Get
        Set(ByVal value As String)
            _NUM_ORDEN = value
        End Set
    End Property

    ''' <summary>
    ''' Coordinates are kept exactly as received, including any decimal separator, so converting
    ''' them depends on the culture used when parsing.
    ''' </summary>
    Private _POSX_INI As String
    Public Property POSX_INI As String
        Get
            Return _POSX_INI
        End Get
        Set(ByVal value As String)
            _POSX_INI = value
        End Set
    End Property

    Private _POSY_INI As String
    Public Property POSY_INI As String
        Get
            Return _POSY_INI
        End Get
        Set(ByVal value As String)
            _POSY_INI = value
        End Set
    End Property

    Private _ESPESOR As String
    Public Property ESPESOR As String
        Get
            Return _ESPESOR
        End Get
        Set(ByVal value As String)
            _ESPESOR = value
        End Set
    End Property

    Private _TEMP_NAS As String
    Public Property TEMP_NAS As String
        Get
            Return _TEMP_NAS
        End Get
        Set(ByVal value As String)
            _TEMP_NAS = value
        End Set
    End Property
End Class
End Namespace
