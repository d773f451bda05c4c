' Holds one history entry as four text fields and a DateTime, with no conversion. AUMENTO and
' CREDITORESULTANTE stay strings, so any arithmetic on them needs parsing by the caller.
Namespace Estructuras
Public Class clsHISTORICO_CREDITO_FFS
    Private _CLIENTE As String
    Public Property CLIENTE As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property

    Private _AUMENTO As String
    Public Property AUMENTO As String
        Get
            Return _AUMENTO
        End Get
        Set(ByVal value As String)
            _AUMENTO = value
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so an entry never given a time reads DateTime.MinValue rather than
    ''' Nothing, while the string fields read Nothing.
    ''' </summary>
    Private _FECHAHORA As DateTime
    Public Property FECHAHORA As DateTime
        Get
            Return _FECHAHORA
        End Get
        Set(ByVal value As DateTime)
            _FECHAHORA = value
        End Set
    End Property

    Private _CONCEPTO As String
    Public Property CONCEPTO As String
        Get
            Return _CONCEPTO
        End Get
        Set(ByVal value As String)
            _CONCEPTO = value
        End Set
    End Property

    Private _CREDITORESULTANTE As String
    Public Property CREDITORESULTANTE As String
        Get
            Return _CREDITORESULTANTE
        End Get
        Set(ByVal value As String)
            _CREDITORESULTANTE = value
        End Set
    End Property
End Class
End Namespace
