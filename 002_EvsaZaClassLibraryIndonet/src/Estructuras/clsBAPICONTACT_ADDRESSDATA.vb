' Holds a flat record of name, address, contact and sales fields as plain properties, with no
' checks or conversions on get or set. Every property is text except PARTNEREMPLOYEEID, which is
' an Integer. A new instance has every string set to Nothing and PARTNEREMPLOYEEID at 0.
' AddressData_INIT replaces those defaults and overwrites everything, so it must run before the
' caller assigns its own data.
Namespace Estructuras
Public Class clsBAPICONTACT_ADDRESSDATA
    ''' <summary>
    ''' This is the only non-string field, so it starts at 0 rather than Nothing, and an unset value
    ''' cannot be told apart from an explicit 0.
    ''' </summary>
    Private _PARTNEREMPLOYEEID As Integer
    Public Property PARTNEREMPLOYEEID As Integer
        Get
            Return _PARTNEREMPLOYEEID
        End Get
        Set(ByVal value As Integer)
            _PARTNEREMPLOYEEID = value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as assigned; no zero padding is applied here, unlike CLIENTESAP in
    ''' clsRecetasLista.
    ''' </summary>
    Private _CUSTOMER As String
    Public Property CUSTOMER As String
        Get
            Return _CUSTOMER
        End Get
        Set(ByVal value As String)
            _CUSTOMER = value
        End Set
    End Property

    Private _LASTNAME As String
    Public Property LASTNAME As String
        Get
            Return _LASTNAME
        End Get
        Set(ByVal value As String)
            _LASTNAME = value
        End Set
    End Property

    Private _FIRSTNAME As String
    Public Property FIRSTNAME As String
        Get
            Return _FIRSTNAME
        End Get
        Set(ByVal value As String)
            _FIRSTNAME = value
        End Set
    End Property

    Private _SEX As String
    Public Property SEX As String
        Get
            Return _SEX
        End Get
        Set(ByVal value As String)
            _SEX = value
        End Set
    End Property

    Private _TITLE_P As String
    Public Property TITLE_P As String
        Get
            Return _TITLE_P
        End Get
        Set(ByVal value As String)
            _TITLE_P = value
        End Set
    End Property

    Private _LANGU_P As String
    Public Property LANGU_P As String
        Get
            Return _LANGU_P
        End Get
        Set(ByVal value As String)
            _LANGU_P = value
        End Set
    End Property

    Private _LANGUP_ISO As String
    Public Property LANGUP_ISO As String
        Get
            Return _LANGUP_ISO
        End Get
        Set(ByVal value As String)
            _LANGUP_ISO = value
        End Set
    End Property

    Private _COUNTRY As String
    Public Property COUNTRY As String
        Get
            Return _COUNTRY
        End Get
        Set(ByVal value As String)
            _COUNTRY = value
        End Set
    End Property

    Private _COUNTRYISO As String
    Public Property COUNTRYISO As String
        Get
            Return _COUNTRYISO
        End Get
        Set(ByVal value As String)
            _COUNTRYISO = value
        End Set
    End Property

    Private _CITY As String
    Public Property CITY As String
        Get
            Return _CITY
        End Get
        Set(ByVal value As String)
            _CITY = value
        End Set
    End Property

    Private _POSTL_COD1 As String
    Public Property POSTL_COD1 As String
        Get
            Return _POSTL_COD1
        End Get
        Set(ByVal value As String)
            _POSTL_COD1 = value
        End Set
    End Property

    Private _REGION As String
    Public Property REGION As String
        Get
            Return _REGION
        End Get
        Set(ByVal value As String)
            _REGION = value
        End Set
    End Property

    Private _STREET As String
    Public Property STREET As String
        Get
            Return _STREET
        End Get
        Set(ByVal value As String)
            _STREET = value
        End Set
    End Property

    ''' <summary>
    ''' Phone and fax values are kept as text, so leading zeros, spaces and plus signs survive
    ''' unchanged.
    ''' </summary>
    Private _TEL1_NUMBR As String
    Public Property TEL1_NUMBR As String
        Get
            Return _TEL1_NUMBR
        End Get
        Set(ByVal value As String)
            _TEL1_NUMBR = value
        End Set
    End Property

    Private _FAX_NUMBER As String
    Public Property FAX_NUMBER As String
        Get
            Return _FAX_NUMBER
        End Get
        Set(ByVal value As String)
            _FAX_NUMBER = value
        End Set
    End Property

    ''' <summary>
    ''' The property is spelled sFUNCTION, so any code that maps fields by name must use this
    ''' spelling, not FUNCTION.
    ''' </summary>
    Private _sFUNCTION As String
    Public Property sFUNCTION As String
        Get
            Return _sFUNCTION
        End Get
        Set(ByVal value As String)
            _sFUNCTION = value
        End Set
    End Property

    Private _SORT1_P As String
    Public Property SORT1_P As String
        Get
            Return _SORT1_P
        End Get
        Set(ByVal value As String)
            _SORT1_P = value
        End Set
    End Property

    Private _ADDRESS As String
    Public Property ADDRESS As String
        Get
            Return _ADDRESS
        End Get
        Set(ByVal value As String)
            _ADDRESS = value
        End Set
    End Property

    Private _PERS_NO As String
    Public Property PERS_NO As String
        Get
            Return _PERS_NO
        End Get
        Set(ByVal value As String)
            _PERS_NO = value
        End Set
    End Property

    Private _E_MAIL As String
    Public Property E_MAIL As String
        Get
            Return _E_MAIL
        End Get
        Set(ByVal value As String)
            _E_MAIL = value
        End Set
    End Property

    ''' <summary>
    ''' ZZVKORG and ZZVTWEG are strings, so the defaults "0803" and "06" from AddressData_INIT keep
    ''' their leading zeros; as Integers they would become 803 and 6.
    ''' </summary>
    Private _ZZVKORG As String
    Public Property ZZVKORG As String
        Get
            Return _ZZVKORG
        End Get
        Set(ByVal value As String)
            _ZZVKORG = value
        End Set
    End Property

    Private _ZZVTWEG As String
    Public Property ZZVTWEG As String
        Get
            Return _ZZVTWEG
        End Get
        Set(ByVal value As String)
            _ZZVTWEG = value
        End Set
    End Property

    Private _ZZSPART As String
    Public Property ZZSPART As String
        Get
            Return _ZZSPART
        End Get
        Set(ByVal value As String)
            _ZZSPART = value
        End Set
    End Property

    Private _ZZVKBUR As String
    Public Property ZZVKBUR As String
        Get
            Return _ZZVKBUR
        End Get
        Set(ByVal value As String)
            _ZZVKBUR = value
        End Set
    End Property

    Private _ZZHKUNNR1 As String
    Public Property ZZHKUNNR1 As String
        Get
            Return _ZZHKUNNR1
        End Get
        Set(ByVal value As String)
            _ZZHKUNNR1 = value
        End Set
    End Property

    Private _ZZHKUNNR2 As String
    Public Property ZZHKUNNR2 As String
        Get
            Return _ZZHKUNNR2
        End Get
        Set(ByVal value As String)
            _ZZHKUNNR2 = value
        End Set
    End Property

    ''' <summary>
    ''' Sets all 27 properties: PARTNEREMPLOYEEID to 0, ZZVKORG to "0803", ZZVTWEG to "06", and the
    ''' other 24 to empty strings. After the call no field is Nothing, so String.IsNullOrEmpty and a
    ''' plain comparison with "" agree on every string field. Calling it after data was filled
    ''' discards that data.
    ''' </summary>
    Public Sub AddressData_INIT()
        PARTNEREMPLOYEEID = 0
        SEX = ""
        TITLE_P = ""
        LANGU_P = ""
        LANGUP_ISO = ""
        COUNTRY = ""
        COUNTRYISO = ""
        CITY = ""
        POSTL_COD1 = ""
        REGION = ""
        STREET = ""
        TEL1_NUMBR = ""
        FAX_NUMBER = ""
        sFUNCTION = ""
        SORT1_P = ""
        ADDRESS = ""
        PERS_NO = ""
        ' These are the only two properties given non-empty defaults; a caller that needs other
        ' values must assign them after this call.
        ZZVKORG = "0803"
        ZZVTWEG = "06"
        ZZSPART = ""
        ZZHKUNNR1 = ""
        ZZHKUNNR2 = ""
        ZZVKBUR = ""
        ' CUSTOMER and the name and mail fields are cleared along with the rest, so they must be
        ' set only after this method runs.
        CUSTOMER = ""
        LASTNAME = ""
        FIRSTNAME = ""
        E_MAIL = ""
    End Sub
End Class
End Namespace
