' Holds one record of identifying strings, measurement values and a PUNTOS string as plain
' property wrappers. Unlike clsZFORMAS, it does not inherit Bindable, and no setter does anything
' but store its value. The explicit constructor does nothing, so every String starts as Nothing
' and NUMPUNTOS and LONGITUD start at 0. ALTURABOX is the only member declared without a type.
Namespace Estructuras
Public Class clsZFORMAS_CTE
    Private _MANDT As String
    Public Property MANDT As String
        Get
            Return _MANDT
        End Get
        Set(ByVal value As String)
            _MANDT = value
        End Set
    End Property
    Private _KUNNR As String
    Public Property KUNNR As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal value As String)
            _KUNNR = value
        End Set
    End Property
    Private _MARCA As String
    Public Property MARCA As String
        Get
            Return _MARCA
        End Get
        Set(ByVal value As String)
            _MARCA = value
        End Set
    End Property
    Private _ZMONTURA_T As String
    Public Property ZMONTURA_T As String
        Get
            Return _ZMONTURA_T
        End Get
        Set(ByVal value As String)
            _ZMONTURA_T = value
        End Set
    End Property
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
    Private _ERDAT As String
    Public Property ERDAT As String
        Get
            Return _ERDAT
        End Get
        Set(ByVal value As String)
            _ERDAT = value
        End Set
    End Property
    Private _TIPO_TRZDR As String
    Public Property TIPO_TRZDR As String
        Get
            Return _TIPO_TRZDR
        End Get
        Set(ByVal value As String)
            _TIPO_TRZDR = value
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
    ''' <summary>
    ''' The backing field is a String, even though the ALTURABOX property below is declared without
    ''' a type and is therefore an Object.
    ''' </summary>
    Private _ALTURABOX As String
#Disable Warning BC42016 ' Conversión de tipo implícita de "Object" a "String".
    ''' <summary>
    ''' With no As clause, the property's type is Object, which compiles only with Option Strict
    ''' off. The #Disable directives silence the implicit Object-to-String conversion warning around
    ''' it. Reading returns the stored String as an Object. Writing converts the value to String at
    ''' run time, so setting 12 stores "12", and a value with no String conversion fails when
    ''' assigned.
    ''' </summary>
    Public Property ALTURABOX
#Enable Warning BC42016 ' Conversión de tipo implícita de "Object" a "String".
        Get
            Return _ALTURABOX
        End Get
#Disable Warning BC42016 ' Conversión de tipo implícita de "Object" a "String".
        Set(ByVal value)
#Enable Warning BC42016 ' Conversión de tipo implícita de "Object" a "String".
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
    Private _TIPO_MONTU As String
    Public Property TIPO_MONTU As String
        Get
            Return _TIPO_MONTU
        End Get
        Set(ByVal value As String)
            _TIPO_MONTU = value
        End Set
    End Property
    Private _ZTIPOBISEL As String
    Public Property ZTIPOBISEL As String
        Get
            Return _ZTIPOBISEL
        End Get
        Set(ByVal value As String)
            _ZTIPOBISEL = value
        End Set
    End Property
    ''' <summary>
    ''' NUMPUNTOS and LONGITUD are the only Integer members. The rest are Strings, apart from
    ''' ALTURABOX, which is an Object.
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
    Private _ORIGEN As String
    Public Property ORIGEN As String
        Get
            Return _ORIGEN
        End Get
        Set(ByVal value As String)
            _ORIGEN = value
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
            _PUNTOS = value
        End Set
    End Property

    ''' <summary>
    ''' This parameterless constructor sets nothing, so a new instance has every String, including
    ''' the one behind ALTURABOX, as Nothing and both Integers at 0.
    ''' </summary>
    Public Sub New()

    End Sub
End Class
End Namespace
