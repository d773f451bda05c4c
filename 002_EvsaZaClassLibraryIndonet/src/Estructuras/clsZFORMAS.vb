' Holds one record made of identifying strings, measurement values kept as text, three Integer
' counters, and the PUNTOS and BASEGAFA strings. Values go in and out through simple properties.
' Only PUNTOS and BASEGAFA pass their own name to OnPropertyChanged, inherited from Bindable,
' after storing. FORMAS_INIT puts every property into a fixed starting state through the setters,
' so calling it also raises those two notifications. Before FORMAS_INIT runs, MANDT, REF_PEDIDO,
' OT, ESP_BORDES, ZPRECISION and MARGEN already hold an empty string, while the other String
' fields are Nothing.
Namespace Estructuras
Public Class clsZFORMAS
    Inherits Bindable
    ''' <summary>
    ''' Initialized to an empty string rather than Nothing, so MANDT reads as "" on a new instance
    ''' even before FORMAS_INIT sets it to "040".
    ''' </summary>
    Private _MANDT As String = ""
    Public Property MANDT As String
        Get
            Return _MANDT
        End Get
        Set(ByVal value As String)
            _MANDT = value
        End Set
    End Property
    ''' <summary>
    ''' ZYEAR is an Integer, so it reads 0 on a new instance, and FORMAS_INIT sets the same 0
    ''' explicitly. Unlike the String fields, it can never be empty or Nothing.
    ''' </summary>
    Private _ZYEAR As Integer
    Public Property ZYEAR As Integer
        Get
            Return _ZYEAR
        End Get
        Set(ByVal value As Integer)
            _ZYEAR = value
        End Set
    End Property
    Private _REF_PEDIDO As String = ""
    Public Property REF_PEDIDO As String
        Get
            Return _REF_PEDIDO
        End Get
        Set(ByVal value As String)
            _REF_PEDIDO = value
        End Set
    End Property
    Private _OT As String = ""
    Public Property OT As String
        Get
            Return _OT
        End Get
        Set(ByVal value As String)
            _OT = value
        End Set
    End Property
    ''' <summary>
    ''' LENTE has no initializer, so it is Nothing until it is assigned or FORMAS_INIT sets it to an
    ''' empty string. Callers reading it before then must allow for Nothing.
    ''' </summary>
    Private _LENTE As String
    Public Property LENTE As String
        Get
            Return _LENTE
        End Get
        Set(ByVal value As String)
            _LENTE = value
        End Set
    End Property
    Private _TIPOPUNTOS As String
    Public Property TIPOPUNTOS As String
        Get
            Return _TIPOPUNTOS
        End Get
        Set(ByVal value As String)
            _TIPOPUNTOS = value
        End Set
    End Property
    Private _PUENTE As String
    Public Property PUENTE As String
        Get
            Return _PUENTE
        End Get
        Set(ByVal value As String)
            _PUENTE = value
        End Set
    End Property
    Private _DIST_NP As String
    Public Property DIST_NP As String
        Get
            Return _DIST_NP
        End Get
        Set(ByVal value As String)
            _DIST_NP = value
        End Set
    End Property
    Private _TIPO_ALTUR As String
    Public Property TIPO_ALTUR As String
        Get
            Return _TIPO_ALTUR
        End Get
        Set(ByVal value As String)
            _TIPO_ALTUR = value
        End Set
    End Property
    ''' <summary>
    ''' ALTURA, ALTURABOX and ANCHURABOX are Strings rather than numbers, so nothing here parses or
    ''' range-checks them, and any text is accepted as it is.
    ''' </summary>
    Private _ALTURA As String
    Public Property ALTURA As String
        Get
            Return _ALTURA
        End Get
        Set(ByVal value As String)
            _ALTURA = value
        End Set
    End Property
    Private _ALTURABOX As String
    Public Property ALTURABOX As String
        Get
            Return _ALTURABOX
        End Get
        Set(ByVal value As String)
            _ALTURABOX = value
        End Set
    End Property
    Private _ANCHURABOX As String
    Public Property ANCHURABOX As String
        Get
            Return _ANCHURABOX
        End Get
        Set(ByVal value As String)
            _ANCHURABOX = value
        End Set
    End Property
    Private _ESP_BORDES As String = ""
    Public Property ESP_BORDES As String
        Get
            Return _ESP_BORDES
        End Get
        Set(ByVal value As String)
            _ESP_BORDES = value
        End Set
    End Property
    Private _TIPO_MONTU As String
    Public Property TIPO_MONTU As String
        Get
            Return _TIPO_MONTU
        End Get
        Set(ByVal value As String)
            _TIPO_MONTU = value
        End Set
    End Property
    ''' <summary>
    ''' NUMPUNTOS is an Integer kept apart from the PUNTOS string. No code here keeps the two in
    ''' step, so setting PUNTOS leaves NUMPUNTOS unchanged.
    ''' </summary>
    Private _NUMPUNTOS As Integer
    Public Property NUMPUNTOS As Integer
        Get
            Return _NUMPUNTOS
        End Get
        Set(ByVal value As Integer)
            _NUMPUNTOS = value
        End Set
    End Property
    Private _ZPRECISION As String = ""
    Public Property ZPRECISION As String
        Get
            Return _ZPRECISION
        End Get
        Set(ByVal value As String)
            _ZPRECISION = value
        End Set
    End Property
    Private _ORIGEN As String
    Public Property ORIGEN As String
        Get
            Return _ORIGEN
        End Get
        Set(ByVal value As String)
            _ORIGEN = value
        End Set
    End Property
    Private _MARGEN As String = ""
    Public Property MARGEN As String
        Get
            Return _MARGEN
        End Get
        Set(ByVal value As String)
            _MARGEN = value
        End Set
    End Property
    Private _LONGITUD As Integer
    Public Property LONGITUD As Integer
        Get
            Return _LONGITUD
        End Get
        Set(ByVal value As Integer)
            _LONGITUD = value
        End Set
    End Property
    Private _PUNTOS As String
    Public Property PUNTOS As String
        Get
            Return _PUNTOS
        End Get
        Set(ByVal value As String)
            ' The value is stored before OnPropertyChanged is called, so anything that reacts to
            ' the notification and reads PUNTOS gets the new value.
            _PUNTOS = value
            OnPropertyChanged("PUNTOS")
        End Set
    End Property
    Private _BASEGAFA As String
    Public Property BASEGAFA As String
        Get
            Return _BASEGAFA
        End Get
        Set(ByVal value As String)
            _BASEGAFA = value
            OnPropertyChanged("BASEGAFA")
        End Set
    End Property

    ''' <summary>
    ''' Resets the instance: every String becomes "" except MANDT, which becomes "040", and
    ''' BASEGAFA, which becomes "?"; every Integer becomes 0. Because it assigns through the
    ''' properties, PUNTOS and then BASEGAFA each call OnPropertyChanged once, as the last two
    ''' steps.
    ''' </summary>
    Public Sub FORMAS_INIT()
        Me.MANDT = "040"
        Me.ZYEAR = 0
        Me.REF_PEDIDO = ""
        Me.OT = ""
        Me.LENTE = ""
        Me.TIPOPUNTOS = ""
        Me.PUENTE = ""
        Me.DIST_NP = ""
        Me.TIPO_ALTUR = ""
        Me.ALTURA = ""
        Me.ALTURABOX = ""
        Me.ANCHURABOX = ""
        Me.ESP_BORDES = ""
        Me.TIPO_MONTU = ""
        Me.NUMPUNTOS = 0
        Me.ZPRECISION = ""
        Me.ORIGEN = ""
        Me.MARGEN = ""
        Me.LONGITUD = 0
        Me.PUNTOS = ""
        Me.BASEGAFA = "?"
    End Sub
End Class
End Namespace
