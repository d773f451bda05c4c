' Holds a CLIENTE code, eight text attributes from MARCA to ALTURABOX and a list of clsZFORMAS
' rows, with no base class and no change notification. CLIENTESAP derives a 10-character,
' zero-padded form of CLIENTE, and every other property is plain field access.
Imports EvsaZa.ClassLibraryIndonet.Estructuras

Namespace EntidadesIndonet
Public Class clsForma

#Region "Campos"
    ''' <summary>
    ''' All text fields start as Nothing; only listFORMAS has an initializer.
    ''' </summary>
    Private _CLIENTE As String
    Private _MARCA As String
    Private _MONTURA As String
    Private _TIPO_MONTURA As String
    Private _BISEL As String
    Private _TIPO_TRZDR As String
    Private _CALIBRE As String
    Private _PUENTE As String
    Private _ALTURABOX As String
    ''' <summary>
    ''' Starts as an empty list so callers can Add to it right away; assigning Nothing through
    ''' listFORMAS replaces it, and later reads then return Nothing.
    ''' </summary>
    Private _listFORMAS As New List(Of clsZFORMAS)
#End Region
#Region "Propiedades"
    Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal Value As String)
            _CLIENTE = Value
        End Set
    End Property

    Property MARCA() As String
        Get
            Return _MARCA
        End Get
        Set(ByVal Value As String)
            _MARCA = Value
        End Set
    End Property

    Property MONTURA() As String
        Get
            Return _MONTURA
        End Get
        Set(ByVal Value As String)
            _MONTURA = Value
        End Set
    End Property
    Property TIPO_MONTURA() As String
        Get
            Return _TIPO_MONTURA
        End Get
        Set(ByVal p_TIPO_MONTURA As String)
            _TIPO_MONTURA = p_TIPO_MONTURA
        End Set
    End Property
    Property BISEL() As String
        Get
            Return _BISEL
        End Get
        Set(ByVal p_BISEL As String)
            _BISEL = p_BISEL
        End Set
    End Property
    Property TIPO_TRZDR() As String
        Get
            Return _TIPO_TRZDR
        End Get
        Set(ByVal p_TIPO_TRZDR As String)
            _TIPO_TRZDR = p_TIPO_TRZDR
        End Set
    End Property
    Property CALIBRE() As String
        Get
            Return _CALIBRE
        End Get
        Set(ByVal p_CALIBRE As String)
            _CALIBRE = p_CALIBRE
        End Set
    End Property
    Property PUENTE() As String
        Get
            Return _PUENTE
        End Get
        Set(ByVal p_PUENTE As String)
            _PUENTE = p_PUENTE
        End Set
    End Property
    Property ALTURABOX() As String
        Get
            Return _ALTURABOX
        End Get
        Set(ByVal p_ALTURABOX As String)
            _ALTURABOX = p_ALTURABOX
        End Set
    End Property
    Property listFORMAS() As List(Of clsZFORMAS)
        Get
            Return _listFORMAS
        End Get
        Set(ByVal Value As List(Of clsZFORMAS))
            _listFORMAS = Value
        End Set
    End Property
#End Region

#Region "Propiedades de sólo Lectura"
    ''' <summary>
    ''' Padding applies only when Val(CLIENTE) is positive: "98765" becomes "0000098765", while "",
    ''' "0" or text starting with a letter is returned unchanged.
    ''' </summary>
    ReadOnly Property CLIENTESAP() As String
        Get
            If Val(_CLIENTE) > 0 Then
                ' Right(…, 10) also cuts longer codes: the 11-digit "12345678901" keeps its last
                ' ten, "2345678901".
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

#End Region
End Class
End Namespace
