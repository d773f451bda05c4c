' Holds a set of text values keyed by the ojo value and stores and returns each one exactly as
' given, with no parsing, validation or change notification. It inherits Bindable, yet no setter
' here calls OnPropertyChanged, so setting a property raises nothing from this class. An instance
' is built either empty or with only ojo filled, and callers fill in the rest one property at a
' time.
Namespace EntidadesIndonet
Public Class clsDatosDeRetorno : Inherits Bindable
#Region "Campos"
    ''' <summary>
    ''' Every field is a String that starts as Nothing, and only the New(ojo) constructor fills one
    ''' of them, so readers must expect Nothing for any value not yet set.
    ''' </summary>
    Private _ojo As String
    Private _lente As String
    Private _tratamiento As String
    Private _coloracion As String
    Private _fotocromatico As String
    Private _prisma As String
    Private _tipoDeLente As String
    Private _biseladoRemotoOMontaje As String
    Private _precalibradoOEspesorEspecial As String
    Private _forma As String
    ''' <summary>
    ''' graduacion_resultante and the four *_ctrl fields below hold numeric-looking data as plain
    ''' text, so format, sign and decimal separator are whatever the caller put in; nothing here
    ''' converts or checks them.
    ''' </summary>
    Private _graduacion_resultante As String
    Private _esf_ctrl As String
    Private _cil_ctrl As String
    Private _eje_ctrl As String
    Private _adi_ctrl As String
#End Region
#Region "Propiedades"
    ''' <summary>
    ''' Leaves every field as Nothing, so ojo must be assigned through its property if it is needed.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Writes ojo straight into the field rather than through the property setter; every other
    ''' field stays Nothing.
    ''' </summary>
    Public Sub New(ByVal ojo As String)
        Me._ojo = ojo
    End Sub
    ''' <summary>
    ''' Setters in this class replace the stored value without comparing it to the old one and
    ''' without notifying anyone.
    ''' </summary>
    Public Property ojo() As String
        Get
            Return _ojo
        End Get
        Set(ByVal Value As String)
            _ojo = Value
        End Set
    End Property
    Public Property lente() As String
        Get
            Return _lente
        End Get
        Set(ByVal Value As String)
            _lente = Value
        End Set
    End Property
    Public Property tratamiento() As String
        Get
            Return _tratamiento
        End Get
        Set(ByVal Value As String)
            _tratamiento = Value
        End Set
    End Property
    Public Property coloracion() As String
        Get
            Return _coloracion
        End Get
        Set(ByVal Value As String)
            _coloracion = Value
        End Set
    End Property
    Public Property fotocromatico() As String
        Get
            Return _fotocromatico
        End Get
        Set(ByVal Value As String)
            _fotocromatico = Value
        End Set
    End Property
    Public Property prisma() As String
        Get
            Return _prisma
        End Get
        Set(ByVal Value As String)
            _prisma = Value
        End Set
    End Property

    Public Property tipoDeLente() As String
        Get
            Return _tipoDeLente
        End Get
        Set(ByVal Value As String)
            _tipoDeLente = Value
        End Set
    End Property
    Public Property biseladoRemotoOMontaje() As String
        Get
            Return _biseladoRemotoOMontaje
        End Get
        Set(ByVal Value As String)
            _biseladoRemotoOMontaje = Value
        End Set
    End Property
    Public Property precalibradoOEspesorEspecial() As String
        Get
            Return _precalibradoOEspesorEspecial
        End Get
        Set(ByVal Value As String)
            _precalibradoOEspesorEspecial = Value
        End Set
    End Property
    Public Property forma() As String
        Get
            Return _forma
        End Get
        Set(ByVal Value As String)
            _forma = Value
        End Set
    End Property
    Public Property graduacion_resultante() As String
        Get
            Return _graduacion_resultante
        End Get
        Set(ByVal Value As String)
            _graduacion_resultante = Value
        End Set
    End Property
    Public Property esf_ctrl() As String
        Get
            Return _esf_ctrl
        End Get
        Set(ByVal Value As String)
            _esf_ctrl = Value
        End Set
    End Property
    Public Property cil_ctrl() As String
        Get
            Return _cil_ctrl
        End Get
        Set(ByVal Value As String)
            _cil_ctrl = Value
        End Set
    End Property
    Public Property eje_ctrl() As String
        Get
            Return _eje_ctrl
        End Get
        Set(ByVal Value As String)
            _eje_ctrl = Value
        End Set
    End Property
    Public Property adi_ctrl() As String
        Get
            Return _adi_ctrl
        End Get
        Set(ByVal Value As String)
            _adi_ctrl = Value
        End Set
    End Property
#End Region

End Class
End Namespace
