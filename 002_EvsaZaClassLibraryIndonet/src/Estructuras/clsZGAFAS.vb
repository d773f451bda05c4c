' Holds one item's descriptive values as plain property wrappers: fourteen Strings and one
' Integer, GRUPO. It does not inherit Bindable and has no methods and no explicit constructor, so
' the default constructor leaves every String as Nothing and GRUPO at 0.
Namespace Estructuras
Public Class clsZGAFAS
    Private _PROVEEDOR As String
    Public Property PROVEEDOR As String
        Get
            Return _PROVEEDOR
        End Get
        Set(ByVal value As String)
            _PROVEEDOR = value
        End Set
    End Property
    Private _COLECCION As String
    Public Property COLECCION As String
        Get
            Return _COLECCION
        End Get
        Set(ByVal value As String)
            _COLECCION = value
        End Set
    End Property
    Private _MODELO As String
    Public Property MODELO As String
        Get
            Return _MODELO
        End Get
        Set(ByVal value As String)
            _MODELO = value
        End Set
    End Property
    Private _COLOR As String
    Public Property COLOR As String
        Get
            Return _COLOR
        End Get
        Set(ByVal value As String)
            _COLOR = value
        End Set
    End Property
    Private _CODICOL As String
    Public Property CODICOL As String
        Get
            Return _CODICOL
        End Get
        Set(ByVal value As String)
            _CODICOL = value
        End Set
    End Property
    Private _CALIBRE As String
    Public Property CALIBRE As String
        Get
            Return _CALIBRE
        End Get
        Set(ByVal value As String)
            _CALIBRE = value
        End Set
    End Property
    ''' <summary>
    ''' PUENTE and TIPO_MONTU use the same names as String properties in clsZFORMAS and
    ''' clsZFORMAS_CTE, so their values can be assigned across these classes without conversion.
    ''' </summary>
    Private _PUENTE As String
    Public Property PUENTE As String
        Get
            Return _PUENTE
        End Get
        Set(ByVal value As String)
            _PUENTE = value
        End Set
    End Property
    Private _MATNR As String
    Public Property MATNR As String
        Get
            Return _MATNR
        End Get
        Set(ByVal value As String)
            _MATNR = value
        End Set
    End Property
    ''' <summary>
    ''' EAN11 is stored as a String, so a value such as "0012" keeps its leading zeros, which a
    ''' numeric field would drop. No length or format check is made here.
    ''' </summary>
    Private _EAN11 As String
    Public Property EAN11 As String
        Get
            Return _EAN11
        End Get
        Set(ByVal value As String)
            _EAN11 = value
        End Set
    End Property
    Private _TIPO As String
    Public Property TIPO As String
        Get
            Return _TIPO
        End Get
        Set(ByVal value As String)
            _TIPO = value
        End Set
    End Property
    ''' <summary>
    ''' GRUPO is the only Integer in this class, so it reads 0 rather than Nothing when never
    ''' assigned and cannot hold an empty value.
    ''' </summary>
    Private _GRUPO As Integer
    Public Property GRUPO As Integer
        Get
            Return _GRUPO
        End Get
        Set(ByVal value As Integer)
            _GRUPO = value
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
    Private _TEXTO As String
    Public Property TEXTO As String
        Get
            Return _TEXTO
        End Get
        Set(ByVal value As String)
            _TEXTO = value
        End Set
    End Property
    ''' <summary>
    ''' This property is named TIPO_BISEL here but ZTIPOBISEL in clsZFORMAS_CTE, so matching members
    ''' by name across the two classes would not pair them.
    ''' </summary>
    Private _TIPO_BISEL As String
    Public Property TIPO_BISEL As String
        Get
            Return _TIPO_BISEL
        End Get
        Set(ByVal value As String)
            _TIPO_BISEL = value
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
End Class
End Namespace
