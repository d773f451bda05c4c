Namespace Estructuras
''' <summary>
''' Per-eye lens result record. Every value, including numeric ones, is held as text exactly as
''' assigned. Nothing here parses, trims or validates it, so any format rules belong to the code
''' that writes or reads these properties.
''' </summary>
Public Class clsZES_OJO_OUTPUT
    Inherits Bindable
    ''' <summary>
    ''' Like each backing field here without an initializer, this one holds Nothing until its setter
    ''' runs, so code that reads ZOJO from a record built with the parameterless constructor has to
    ''' allow for Nothing.
    ''' </summary>
    Private _ZOJO As String
    Public Property ZOJO() As String
        Get
            ' The getter returns the stored string itself. .NET strings are immutable, so a caller
            ' cannot change the record's value through the returned reference; the only way to
            ' change it is the setter.
            Return _ZOJO
        End Get
        Set(ByVal value As String)
            ' The field is written before the change event is raised, so a handler that reads ZOJO
            ' back during the notification sees the new value. If these two steps were swapped,
            ' handlers would read the old value.
            _ZOJO = value
            ' Each setter raises the change event on every assignment, even when the new value
            ' equals the old one. The name passed must match the property name exactly; if a
            ' property is renamed and its string is not, bound views are no longer told of
            ' changes.
            OnPropertyChanged("ZOJO")
        End Set
    End Property
    ''' <summary>
    ''' Setting this property, or any other here, writes only its own field and raises only its own
    ''' event. No property updates, clears or notifies another, so the caller has to keep related
    ''' values consistent.
    ''' </summary>
    Private _JER_EDI_INET As String
    Public Property JER_EDI_INET() As String
        Get
            Return _JER_EDI_INET
        End Get
        Set(ByVal value As String)
            _JER_EDI_INET = value
            OnPropertyChanged("JER_EDI_INET")
        End Set
    End Property
    ''' <summary>
    ''' Because the value is text, ordering or arithmetic needs a conversion first. Compared as
    ''' strings, "10" sorts before "9", and "5.0" and "5" are not equal.
    ''' </summary>
    Private _DIAMETRO As String
    Public Property DIAMETRO() As String
        Get
            Return _DIAMETRO
        End Get
        Set(ByVal value As String)
            _DIAMETRO = value
            OnPropertyChanged("DIAMETRO")
        End Set
    End Property
    Private _SERVICIO As String
    Public Property SERVICIO() As String
        Get
            Return _SERVICIO
        End Get
        Set(ByVal value As String)
            _SERVICIO = value
            OnPropertyChanged("SERVICIO")
        End Set
    End Property
    Private _ABBE As String
    Public Property ABBE() As String
        Get
            Return _ABBE
        End Get
        Set(ByVal value As String)
            _ABBE = value
            OnPropertyChanged("ABBE")
        End Set
    End Property
    Private _TRANSMIT As String
    Public Property TRANSMIT() As String
        Get
            Return _TRANSMIT
        End Get
        Set(ByVal value As String)
            _TRANSMIT = value
            OnPropertyChanged("TRANSMIT")
        End Set
    End Property
    Private _PESO As String
    Public Property PESO() As String
        Get
            Return _PESO
        End Get
        Set(ByVal value As String)
            _PESO = value
            OnPropertyChanged("PESO")
        End Set
    End Property
    Private _BASENOM As String
    Public Property BASENOM() As String
        Get
            Return _BASENOM
        End Get
        Set(ByVal value As String)
            _BASENOM = value
            OnPropertyChanged("BASENOM")
        End Set
    End Property
    Private _BASEREAL As String
    Public Property BASEREAL() As String
        Get
            Return _BASEREAL
        End Get
        Set(ByVal value As String)
            _BASEREAL = value
            OnPropertyChanged("BASEREAL")
        End Set
    End Property
    Private _BASEINT As String
    Public Property BASEINT() As String
        Get
            Return _BASEINT
        End Get
        Set(ByVal value As String)
            _BASEINT = value
            OnPropertyChanged("BASEINT")
        End Set
    End Property
    Private _ABERTOPT As String
    Public Property ABERTOPT() As String
        Get
            Return _ABERTOPT
        End Get
        Set(ByVal value As String)
            _ABERTOPT = value
            OnPropertyChanged("ABERTOPT")
        End Set
    End Property
    Private _ESP_CTRO As String
    Public Property ESP_CTRO() As String
        Get
            Return _ESP_CTRO
        End Get
        Set(ByVal value As String)
            _ESP_CTRO = value
            OnPropertyChanged("ESP_CTRO")
        End Set
    End Property
    ''' <summary>
    ''' ESP_MIN and ESP_MAX are stored independently. Nothing compares them, so a record can hold
    ''' "5" in ESP_MIN and "2" in ESP_MAX without any error being raised here.
    ''' </summary>
    Private _ESP_MIN As String
    Public Property ESP_MIN() As String
        Get
            Return _ESP_MIN
        End Get
        Set(ByVal value As String)
            _ESP_MIN = value
            OnPropertyChanged("ESP_MIN")
        End Set
    End Property
    Private _ESP_MAX As String
    Public Property ESP_MAX() As String
        Get
            Return _ESP_MAX
        End Get
        Set(ByVal value As String)
            _ESP_MAX = value
            OnPropertyChanged("ESP_MAX")
        End Set
    End Property
    ''' <summary>
    ''' F1 and F2 start as "0" rather than Nothing. A freshly built record therefore reads "0" for
    ''' these two, while most other text properties read Nothing until assigned.
    ''' </summary>
    Private _F1 As String = "0"
    ''' <summary>
    ''' Assigning Nothing replaces the "0" default with Nothing. The setter has no fallback, so
    ''' after that assignment F1 reads Nothing, not "0".
    ''' </summary>
    Public Property F1() As String
        Get
            Return _F1
        End Get
        Set(ByVal value As String)
            _F1 = value
            OnPropertyChanged("F1")
        End Set
    End Property
    ''' <summary>
    ''' A fresh record and one whose F2 was explicitly set to "0" read the same text. A reader
    ''' cannot use F2 alone to tell whether it was ever assigned.
    ''' </summary>
    Private _F2 As String = "0"
    Public Property F2() As String
        Get
            Return _F2
        End Get
        Set(ByVal value As String)
            _F2 = value
            OnPropertyChanged("F2")
        End Set
    End Property
    Private _VALOR_OJO As String
    Public Property VALOR_OJO() As String
        Get
            Return _VALOR_OJO
        End Get
        Set(ByVal value As String)
            _VALOR_OJO = value
            OnPropertyChanged("VALOR_OJO")
        End Set
    End Property
    Private _MON_OJO As String
    Public Property MON_OJO() As String
        Get
            Return _MON_OJO
        End Get
        Set(ByVal value As String)
            _MON_OJO = value
            OnPropertyChanged("MON_OJO")
        End Set
    End Property
    ''' <summary>
    ''' PRECIO is not computed from VALOR_OJO or MON_OJO or the other way round. Each keeps whatever
    ''' was last assigned to it, so changing one leaves the other two as they were.
    ''' </summary>
    Private _PRECIO As String
    Public Property PRECIO() As String
        Get
            Return _PRECIO
        End Get
        Set(ByVal value As String)
            _PRECIO = value
            OnPropertyChanged("PRECIO")
        End Set
    End Property
    Private _TXT_LENT As String
    Public Property TXT_LENT() As String
        Get
            Return _TXT_LENT
        End Get
        Set(ByVal value As String)
            _TXT_LENT = value
            OnPropertyChanged("TXT_LENT")
        End Set
    End Property
    Private _TXT_TRAT As String
    Public Property TXT_TRAT() As String
        Get
            Return _TXT_TRAT
        End Get
        Set(ByVal value As String)
            _TXT_TRAT = value
            OnPropertyChanged("TXT_TRAT")
        End Set
    End Property
    Private _TXT_SUPL As String
    Public Property TXT_SUPL() As String
        Get
            Return _TXT_SUPL
        End Get
        Set(ByVal value As String)
            _TXT_SUPL = value
            OnPropertyChanged("TXT_SUPL")
        End Set
    End Property
    Private _TAL_SECUENCIA As String
    Public Property TAL_SECUENCIA() As String
        Get
            Return _TAL_SECUENCIA
        End Get
        Set(ByVal value As String)
            _TAL_SECUENCIA = value
            OnPropertyChanged("TAL_SECUENCIA")
        End Set
    End Property
    Private _TAL_PUNTOS As String
    Public Property TAL_PUNTOS() As String
        Get
            Return _TAL_PUNTOS
        End Get
        Set(ByVal value As String)
            _TAL_PUNTOS = value
            OnPropertyChanged("TAL_PUNTOS")
        End Set
    End Property
    ''' <summary>
    ''' ADIC_POSX and ADIC_POSY raise separate events. When a caller sets both, a binding gets two
    ''' notifications, and during the first one the other coordinate still holds its earlier value.
    ''' </summary>
    Private _ADIC_POSX As String
    Public Property ADIC_POSX() As String
        Get
            Return _ADIC_POSX
        End Get
        Set(ByVal value As String)
            _ADIC_POSX = value
            OnPropertyChanged("ADIC_POSX")
        End Set
    End Property
    Private _ADIC_POSY As String
    Public Property ADIC_POSY() As String
        Get
            Return _ADIC_POSY
        End Get
        Set(ByVal value As String)
            _ADIC_POSY = value
            OnPropertyChanged("ADIC_POSY")
        End Set
    End Property
    Private _POS_ADD As String
    Public Property POS_ADD() As String
        Get
            Return _POS_ADD
        End Get
        Set(ByVal value As String)
            _POS_ADD = value
            OnPropertyChanged("POS_ADD")
        End Set
    End Property
    ''' <summary>
    ''' The four control values ESF_CTRL, CIL_CTRL, EJE_CTRL and ADI_CTRL are set one at a time. A
    ''' listener reacting to the first change can see a mix of new and old values until the last
    ''' setter has run.
    ''' </summary>
    Private _ESF_CTRL As String
    Public Property ESF_CTRL() As String
        Get
            Return _ESF_CTRL
        End Get
        Set(ByVal value As String)
            _ESF_CTRL = value
            OnPropertyChanged("ESF_CTRL")
        End Set
    End Property
    Private _CIL_CTRL As String
    Public Property CIL_CTRL() As String
        Get
            Return _CIL_CTRL
        End Get
        Set(ByVal value As String)
            _CIL_CTRL = value
            OnPropertyChanged("CIL_CTRL")
        End Set
    End Property
    Private _EJE_CTRL As String
    Public Property EJE_CTRL() As String
        Get
            Return _EJE_CTRL
        End Get
        Set(ByVal value As String)
            _EJE_CTRL = value
            OnPropertyChanged("EJE_CTRL")
        End Set
    End Property
    Private _ADI_CTRL As String
    Public Property ADI_CTRL() As String
        Get
            Return _ADI_CTRL
        End Get
        Set(ByVal value As String)
            _ADI_CTRL = value
            OnPropertyChanged("ADI_CTRL")
        End Set
    End Property
    Private _ET_MIN As String
    Public Property ET_MIN() As String
        Get
            Return _ET_MIN
        End Get
        Set(ByVal value As String)
            _ET_MIN = value
            OnPropertyChanged("ET_MIN")
        End Set
    End Property
    Private _DIA_RE As String
    Public Property DIA_RE() As String
        Get
            Return _DIA_RE
        End Get
        Set(ByVal value As String)
            _DIA_RE = value
            OnPropertyChanged("DIA_RE")
        End Set
    End Property
    Private _IND_CC As String
    Public Property IND_CC() As String
        Get
            Return _IND_CC
        End Get
        Set(ByVal value As String)
            _IND_CC = value
            OnPropertyChanged("IND_CC")
        End Set
    End Property
    ''' <summary>
    ''' Each event name is its own exact string. A handler that filters on "ANGULO" does not react
    ''' to changes in ANGULO_EMIN or ANGULO_EMAX unless it matches names by prefix.
    ''' </summary>
    Private _ANGULO_EMIN As String
    Public Property ANGULO_EMIN() As String
        Get
            Return _ANGULO_EMIN
        End Get
        Set(ByVal value As String)
            _ANGULO_EMIN = value
            OnPropertyChanged("ANGULO_EMIN")
        End Set
    End Property
    Private _ANGULO_EMAX As String
    Public Property ANGULO_EMAX() As String
        Get
            Return _ANGULO_EMAX
        End Get
        Set(ByVal value As String)
            _ANGULO_EMAX = value
            OnPropertyChanged("ANGULO_EMAX")
        End Set
    End Property
    ''' <summary>
    ''' PROD_ORIG, PROD_CAMB and MEJORA start as empty strings, not Nothing. String members can be
    ''' called on them without a null check until something assigns Nothing.
    ''' </summary>
    Private _PROD_ORIG As String = ""
    ''' <summary>
    ''' A fresh record and one explicitly set to "" read the same here, so an empty PROD_ORIG does
    ''' not show whether a value was ever assigned.
    ''' </summary>
    Public Property PROD_ORIG() As String
        Get
            Return _PROD_ORIG
        End Get
        Set(ByVal value As String)
            _PROD_ORIG = value
            OnPropertyChanged("PROD_ORIG")
        End Set
    End Property
    Private _PROD_CAMB As String = ""
    Public Property PROD_CAMB() As String
        Get
            Return _PROD_CAMB
        End Get
        Set(ByVal value As String)
            _PROD_CAMB = value
            OnPropertyChanged("PROD_CAMB")
        End Set
    End Property
    ''' <summary>
    ''' After construction MEJORA reads "", while most other fields read Nothing. A check that
    ''' treats Nothing as "unset" therefore treats these fields differently from the rest.
    ''' </summary>
    Private _MEJORA As String = ""
    Public Property MEJORA() As String
        Get
            Return _MEJORA
        End Get
        Set(ByVal value As String)
            _MEJORA = value
            OnPropertyChanged("MEJORA")
        End Set
    End Property

    ''' <summary>
    ''' Leaves every field at its initial value: F1 and F2 are "0", the three product fields are
    ''' empty, and the rest are Nothing.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' ZOJO is assigned through the property, not the field, so its change event is raised during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal ojo As String)
        ' The field initializers for F1, F2 and the three product fields run before this line, so
        ' the record already holds those defaults when ZOJO is set. A Nothing argument is stored
        ' as given.
        Me.ZOJO = ojo
    End Sub

    'OJO TRATAMIENTOS
    Private _radio As String
    ''' <summary>
    ''' The backing field name is lower-case, but the event carries "RADIO". Bindings follow the
    ''' property name, not the field name. ANGULO and ESPESOR work the same way.
    ''' </summary>
    Public Property RADIO() As String
        Get
            ' RADIO, ANGULO and ESPESOR have no initializers and neither constructor sets them, so
            ' they read Nothing on a newly built record until assigned.
            Return _radio
        End Get
        Set(ByVal value As String)
            _radio = value
            OnPropertyChanged("RADIO")
        End Set
    End Property
    Private _angulo As String
    Public Property ANGULO() As String
        Get
            ' ANGULO is kept apart from ANGULO_EMIN and ANGULO_EMAX. Setting any one of the three
            ' changes only its own field, and each raises its own event name.
            Return _angulo
        End Get
        Set(ByVal value As String)
            _angulo = value
            OnPropertyChanged("ANGULO")
        End Set
    End Property
    Private _espesor As String
    Public Property ESPESOR() As String
        Get
            Return _espesor
        End Get
        Set(ByVal value As String)
            ' ESPESOR is stored apart from ESP_CTRO, ESP_MIN and ESP_MAX. Assigning it neither
            ' copies to those fields nor reads from them, so they can hold different text at the
            ' same time.
            _espesor = value
            OnPropertyChanged("ESPESOR")
        End Set
    End Property

End Class
End Namespace
