Namespace Estructuras
''' <summary>
''' Stock availability row from the back end. Every field except KZVEX is a String stored untouched,
''' so numeric-looking values keep their padding and separators. Whoever uses them must parse them.
''' </summary>
Public Class cls_DISPONIBLE

    ''' <summary>
    ''' Like every String backing field in this class, _VFPST starts as Nothing, and the getter
    ''' returns that Nothing until a value is set. Calling .Length or .Trim on it then throws, while
    ''' Len() gives 0.
    ''' </summary>
    Private _VFPST As String
    Public Property VFPST() As String
        Get
            Return Me._VFPST
        End Get
        Set(ByVal value As String)
            ' The setter stores the value exactly as given, with no trimming, null check or length
            ' limit. " 10" keeps its leading space, and an empty string stays empty.
            Me._VFPST = value
        End Set
    End Property

    Private _RCODE As String
    Public Property RCODE() As String
        Get
            Return Me._RCODE
        End Get
        Set(ByVal value As String)
            Me._RCODE = value
        End Set
    End Property

    ''' <summary>
    ''' With VB's = operator a Nothing string equals "", so KZPSX = "" is True both before any set
    ''' and after setting an empty string. Use Is Nothing or String.Equals to tell the two apart.
    ''' </summary>
    Private _KZPSX As String
    Public Property KZPSX() As String
        Get
            Return Me._KZPSX
        End Get
        Set(ByVal value As String)
            Me._KZPSX = value
        End Set
    End Property

    ''' <summary>
    ''' This is the only numeric field. A new instance holds 0, which cannot be told apart from a
    ''' returned zero. Single keeps about seven significant digits, so integers above 16777216 may
    ''' not be exact: 16777217 is stored as 16777216.
    ''' </summary>
    Private _KZVEX As Single
    ''' <summary>
    ''' The setter accepts any Single without checking, including NaN and infinities. A caller
    ''' holding a Double must narrow it first: CSng(0.1) stores 0.100000001490116 when read back as
    ''' a Double.
    ''' </summary>
    Public Property KZVEX() As Single
        Get
            Return Me._KZVEX
        End Get
        Set(ByVal value As Single)
            Me._KZVEX = value
        End Set
    End Property

    Private _PRMOD As String
    Public Property PRMOD() As String
        Get
            Return Me._PRMOD
        End Get
        Set(ByVal value As String)
            Me._PRMOD = value
        End Set
    End Property

    ''' <summary>
    ''' Each property is a plain read/write pair with no side effects. Setting order therefore does
    ''' not matter, and a later set simply replaces the earlier value.
    ''' </summary>
    Private _LGORT As String
    Public Property LGORT() As String
        Get
            Return Me._LGORT
        End Get
        Set(ByVal value As String)
            Me._LGORT = value
        End Set
    End Property

    ''' <summary>
    ''' cls_DISPONIBLE is a reference type. When one instance is stored in a list or passed to a
    ''' method, every holder sees a change made through any of them, so copy the fields into a new
    ''' instance to keep them separate.
    ''' </summary>
    Private _CHARG As String
    Public Property CHARG() As String
        Get
            Return Me._CHARG
        End Get
        Set(ByVal value As String)
            Me._CHARG = value
        End Set
    End Property

    Private _KZLGP As String
    Public Property KZLGP() As String
        Get
            Return Me._KZLGP
        End Get
        Set(ByVal value As String)
            Me._KZLGP = value
        End Set
    End Property

    Private _DIAFL As String
    Public Property DIAFL() As String
        Get
            Return Me._DIAFL
        End Get
        Set(ByVal value As String)
            Me._DIAFL = value
        End Set
    End Property

    Private _KZUEB As String
    Public Property KZUEB() As String
        Get
            Return Me._KZUEB
        End Get
        Set(ByVal value As String)
            Me._KZUEB = value
        End Set
    End Property

    Private _WKBST As String
    Public Property WKBST() As String
        Get
            Return Me._WKBST
        End Get
        Set(ByVal value As String)
            Me._WKBST = value
        End Set
    End Property

    ''' <summary>
    ''' Values stay text, so "0010" and "10" are different strings. Parse both first if they must
    ''' match numerically.
    ''' </summary>
    Private _KDAUF As String
    Public Property KDAUF() As String
        Get
            Return Me._KDAUF
        End Get
        Set(ByVal value As String)
            Me._KDAUF = value
        End Set
    End Property

    Private _KDPOS As String
    Public Property KDPOS() As String
        Get
            Return Me._KDPOS
        End Get
        Set(ByVal value As String)
            Me._KDPOS = value
        End Set
    End Property

    Private _PSPEL As String
    Public Property PSPEL() As String
        Get
            Return Me._PSPEL
        End Get
        Set(ByVal value As String)
            Me._PSPEL = value
        End Set
    End Property


    Private _ATPBT As String
    Public Property ATPBT() As String
        Get
            Return Me._ATPBT
        End Get
        Set(ByVal value As String)
            Me._ATPBT = value
        End Set
    End Property

    Private _MTVFP As String
    Public Property MTVFP() As String
        Get
            Return Me._MTVFP
        End Get
        Set(ByVal value As String)
            Me._MTVFP = value
        End Set
    End Property

    Private _PRRER As String
    Public Property PRRER() As String
        Get
            Return Me._PRRER
        End Get
        Set(ByVal value As String)
            Me._PRRER = value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given. Unlike CLIENTESAP in clsRecetasLista, no zero padding is applied
    ''' here.
    ''' </summary>
    Private _KUNNR As String
    ''' <summary>
    ''' As a result, "0001" and "1" are distinct KUNNR values.
    ''' </summary>
    Public Property KUNNR() As String
        Get
            Return Me._KUNNR
        End Get
        Set(ByVal value As String)
            Me._KUNNR = value
        End Set
    End Property

    Private _SOBKZ As String
    Public Property SOBKZ() As String
        Get
            Return Me._SOBKZ
        End Get
        Set(ByVal value As String)
            Me._SOBKZ = value
        End Set
    End Property
    Private _FCBEA As String
    Public Property FCBEA() As String
        Get
            Return Me._FCBEA
        End Get
        Set(ByVal value As String)
            Me._FCBEA = value
        End Set
    End Property

    Private _FCODE As String
    Public Property FCODE() As String
        Get
            Return Me._FCODE
        End Get
        Set(ByVal value As String)
            Me._FCODE = value
        End Set
    End Property

    Private _OKDBD As String
    Public Property OKDBD() As String
        Get
            Return Me._OKDBD
        End Get
        Set(ByVal value As String)
            Me._OKDBD = value
        End Set
    End Property

    ''' <summary>
    ''' SUMZG, SUMAG and SUMBA are text as well. With implicit conversion, "+" on two of them
    ''' concatenates rather than adds: "9" + "10" gives "910". Compared as strings, "9" sorts after
    ''' "10".
    ''' </summary>
    Private _SUMZG As String
    ''' <summary>
    ''' To total SUMZG, SUMAG and SUMBA, parse each one first: Decimal.Parse("9") +
    ''' Decimal.Parse("10") gives 19. Parsing uses the current culture unless one is passed, so
    ''' "1,5" reads as 1.5 under a comma-decimal culture but as 15 under en-US, where the comma is a
    ''' group separator.
    ''' </summary>
    Public Property SUMZG() As String
        Get
            Return Me._SUMZG
        End Get
        Set(ByVal value As String)
            Me._SUMZG = value
        End Set
    End Property

    Private _SUMAG As String
    Public Property SUMAG() As String
        Get
            Return Me._SUMAG
        End Get
        Set(ByVal value As String)
            Me._SUMAG = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal.Parse on a Nothing SUMBA throws ArgumentNullException. Decimal.TryParse instead
    ''' returns False and outputs 0 for both Nothing and "", which loses the difference between
    ''' missing and zero.
    ''' </summary>
    Private _SUMBA As String
    Public Property SUMBA() As String
        Get
            Return Me._SUMBA
        End Get
        Set(ByVal value As String)
            Me._SUMBA = value
        End Set
    End Property

    Private _PRFLG As String
    Public Property PRFLG() As String
        Get
            Return Me._PRFLG
        End Get
        Set(ByVal value As String)
            Me._PRFLG = value
        End Set
    End Property

    Private _CHVPX As String
    Public Property CHVPX() As String
        Get
            Return Me._CHVPX
        End Get
        Set(ByVal value As String)
            Me._CHVPX = value
        End Set
    End Property


    ''' <summary>
    ''' An instance whose TRTYP was never assigned returns Nothing here, the same as every other
    ''' String property of this class.
    ''' </summary>
    Private _TRTYP As String
    Public Property TRTYP() As String
        Get
            Return Me._TRTYP
        End Get
        Set(ByVal value As String)
            Me._TRTYP = value
        End Set
    End Property

End Class
End Namespace
