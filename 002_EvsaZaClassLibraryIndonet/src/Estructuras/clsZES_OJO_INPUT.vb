Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace Estructuras
    ''' <summary>
    ''' Holds one eye's lens order as text, one property per field, raising PropertyChanged for
    ''' bound screens. Numeric values stay strings. ESFERA, CILINDRO and ADICION are normalised to a
    ''' dot decimal when set through ESFERA_CON_SIGNO, CILINDRO_CON_SIGNO and ADICION, and they are
    ''' checked through IDataErrorInfo.
    ''' </summary>
    Public Class clsZES_OJO_INPUT
        Inherits Bindable
        Implements IDataErrorInfo

        ''' <summary>
        ''' Every backing field starts as "", and the setters keep it from becoming Nothing, so
        ''' concatenating or comparing them needs no null check.
        ''' </summary>
        Private _ZOJO As String = ""
        ''' <summary>
        ''' Each underscore field backs the public property of the same name. Some have a second
        ''' writer: _SIGNO_ESF and _ESFERA are also set through ESFERA_CON_SIGNO, _SIGNO_CIL and
        ''' _CILINDRO through CILINDRO_CON_SIGNO, and _SIGNO_BEN and _VALOR_BEN through BASE, always
        ''' by way of the plain setters.
        ''' </summary>
        Private _JER_EDI_INET As String = ""
        Private _DIAMETRO As String = ""
        Private _SIGNO_ESF As String = ""
        ''' <summary>
        ''' _ESFERA, _CILINDRO, _EJE and _ADICION are the only fields whose text GetValidationError
        ''' reads, through their properties.
        ''' </summary>
        Private _ESFERA As String = ""
        Private _SIGNO_CIL As String = ""
        Private _CILINDRO As String = ""
        Private _EJE As String = ""
        Private _ADICION As String = ""
        Private _SOLO_INFOR As String = ""
        Private _SOLO_STOCK As String = ""
        Private _FOTOCROMICO As String = ""
        Private _FOCO_MATERIAL As String = ""
        Private _IND_REF As String = ""
        Private _COLORACION As String = ""
        Private _COLOR As String = ""
        Private _TONO As String = ""
        Private _TRATAM1 As String = ""
        Private _TRATAM2 As String = ""
        Private _ALT_ARO As String = ""
        Private _DIST_NP As String = ""
        Private _CALIBRE As String = ""
        Private _PUENTE As String = ""
        Private _GARANTIA_NOM As String = ""
        Private _GARANTIA_1AP As String = ""
        Private _GARANTIA_2AP As String = ""
        Private _VMAP As String = ""
        Private _INICIALES As String = ""
        Private _FFW_MIN As String = ""
        Private _FFW_MAX As String = ""
        Private _GRAD_ENVOLV As String = ""
        Private _GRAD_PANTOS As String = ""
        Private _DIST_VERT As String = ""
        Private _DIST_TRAB As String = ""
        Private _COTA_DESN As String = ""
        Private _BASE_PR1 As String = ""
        Private _DIOP_PR1 As String = ""
        Private _GRAD_PR1 As String = ""
        Private _BASE_PR2 As String = ""
        Private _DIOP_PR2 As String = ""
        Private _GRAD_PR2 As String = ""
        Private _PRECALIBRADO As String = ""
        Private _COTA_TEMP As String = ""
        Private _COTA_NAS As String = ""
        Private _COTA_SUP As String = ""
        Private _COTA_INF As String = ""
        Private _ESP_CENTRO As String = ""
        Private _ESP_BORDE As String = ""
        ''' <summary>
        ''' The BASE getter reads these two together, sign first and then value, and joins them with
        ''' no separator.
        ''' </summary>
        Private _SIGNO_BEN As String = ""
        Private _VALOR_BEN As String = ""
        Private _DIAM_DISC As String = ""
        Private _INSET0 As String = ""
        Private _ALT_PAS As String = ""
        Private _PUENTEORIG As String = ""

        Private _ST_FFS_FRNT As String = ""
        Private _ST_FFS_DIA As String = ""
        Private _ST_FFS_BCTHK As String = ""
        Private _ST_FFS_BACK As String = ""

        Private _MT_FFS_MACRO As String = ""

        Private _ST_FFS_FABRICANTE As String = ""
        Private _ST_FFS_DESCRIPCION As String = ""
        Private _MT_FFS_MATERIAL As String = ""

        Private _ST_FFS As String = ""
        Private _MT_FFS As String = ""

        Private _TRCOL1_APLBLE As String = ""
        Private _TRCOL2_APLBLE As String = ""

        Private _BASE_AD As String = ""
        Private _RAWMATERIAL As String = ""


        Private _CVITA As String = ""
        Private _ISOTIPO As String = ""
        Private _CALURA As String = ""

        ''' <summary>
        ''' These names must match the property names exactly, because GetValidationError uses this
        ''' list as a filter before its Select Case.
        ''' </summary>
        Private ReadOnly ValidatedProperties As String() = {"CILINDRO", "ESFERA", "EJE", "ADICION"}

        ''' <summary>
        ''' Every field keeps its "" initialiser, so no notification fires. A fresh instance is also
        ''' valid, because IsValid treats empty text as no error for all four checked names.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(ojo As String)
            ' Goes through the setter, so Nothing becomes "" and ZOJO is raised during
            ' construction unless ojo is empty.
            ZOJO = ojo
        End Sub

        ''' <summary>
        ''' The one-argument constructor also writes ZOJO. Like every plain property here, the text
        ''' is kept exactly as given, so " I " keeps its spaces.
        ''' </summary>
        Public Property ZOJO() As String
            Get
                Return _ZOJO
            End Get
            Set(value As String)
                ' The plain setters in this class all follow this pattern. Nothing becomes "", so
                ' getters never return Nothing, and PropertyChanged fires only when the text
                ' differs from what is stored.
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ZOJO Then
                    _ZOJO = value
                    OnPropertyChanged("ZOJO")
                End If
            End Set
        End Property


        Public Property JER_EDI_INET() As String
            Get
                Return _JER_EDI_INET
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _JER_EDI_INET Then
                    _JER_EDI_INET = value
                    OnPropertyChanged("JER_EDI_INET")
                End If
            End Set
        End Property

        ''' <summary>
        ''' The text is stored as typed, with no trimming, no comma conversion and no numeric check.
        ''' "65,5" and "65.5" are therefore different values, and moving from one to the other
        ''' raises a change.
        ''' </summary>
        Public Property DIAMETRO() As String
            Get
                Return _DIAMETRO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _DIAMETRO Then
                    _DIAMETRO = value
                    OnPropertyChanged("DIAMETRO")
                End If
            End Set
        End Property

        ''' <summary>
        ''' ESFERA_CON_SIGNO writes "-", "+" or "" here, but this setter accepts any text, and the
        ''' ESFERA_CON_SIGNO getter joins it unchanged. Setting SIGNO_ESF directly raises only
        ''' SIGNO_ESF, so a binding on ESFERA_CON_SIGNO is not told to refresh.
        ''' </summary>
        Public Property SIGNO_ESF() As String
            Get
                Return _SIGNO_ESF
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _SIGNO_ESF Then
                    _SIGNO_ESF = value
                    OnPropertyChanged("SIGNO_ESF")
                End If
            End Set
        End Property

        ''' <summary>
        ''' A direct assignment is not normalised, so "1,25" keeps its comma. ValidateEsfera accepts
        ''' either separator, so the indexer reports no error for it. Only ESFERA is raised, not
        ''' ESFERA_CON_SIGNO.
        ''' </summary>
        Public Property ESFERA() As String
            Get
                Return _ESFERA
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ESFERA Then
                    _ESFERA = value
                    OnPropertyChanged("ESFERA")
                End If
            End Set
        End Property

        ''' <summary>
        ''' SIGNO_CIL is paired with CILINDRO in the CILINDRO_CON_SIGNO getter. Setting it here
        ''' raises SIGNO_CIL alone, and its text is never checked.
        ''' </summary>
        Public Property SIGNO_CIL() As String
            Get
                Return _SIGNO_CIL
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _SIGNO_CIL Then
                    _SIGNO_CIL = value
                    OnPropertyChanged("SIGNO_CIL")
                End If
            End Set
        End Property

        ''' <summary>
        ''' CILINDRO holds whatever is assigned. On the CILINDRO_CON_SIGNO path it first receives
        ''' Val output, which the outer setter then rewrites with a dot, so in a comma culture
        ''' CILINDRO can be raised twice for one outer assignment.
        ''' </summary>
        Public Property CILINDRO() As String
            Get
                Return _CILINDRO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _CILINDRO Then
                    _CILINDRO = value
                    OnPropertyChanged("CILINDRO")
                End If
            End Set
        End Property

        ''' <summary>
        ''' The text stays as given. ValidateEje reads it as an integer only when the indexer or
        ''' IsValid asks, so "007" is stored as "007" and checked as 7.
        ''' </summary>
        Public Property EJE() As String
            Get
                Return _EJE
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _EJE Then
                    _EJE = value
                    OnPropertyChanged("EJE")
                End If
            End Set
        End Property

        Public Property ADICION() As String
            Get
                Return _ADICION
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                ' This compares the raw text before normalising. Assigning "2.50" while "2.5" is
                ' stored still raises ADICION, even though the stored text ends up the same.
                If value <> _ADICION Then
                    ' Reached only when the stored value was not empty; it clears the stored
                    ' value.
                    If String.IsNullOrEmpty(value) Then
                        _ADICION = ""
                    Else
                        ' For example, "2,50" becomes "2.50" here, and Val then gives 2.5,
                        ' dropping the trailing zero. "1.5.0" gives 1.5 and "3x" gives 3, because
                        ' Val stops at the first character it cannot use.
                        value = value.Replace(",", ".")
                        ' Val returns a Double, and ToString formats it in the current culture, so
                        ' in a comma culture 2.5 comes out as "2,5". A negative entry such as
                        ' "-0.5" is stored as "-0.5".
                        _ADICION = Val(value).ToString
                        ' The dot is restored, so the stored text does not depend on culture:
                        ' "2,5" becomes "2.5". The field is written directly here, so no second
                        ' notification follows, unlike the ESFERA path through ESFERA_CON_SIGNO.
                        _ADICION = _ADICION.Replace(",", ".")
                    End If

                    ' The notification is raised after the field holds the normalised text. A
                    ' handler that reads ADICION therefore sees "2.5", not the "2,50" that was
                    ' assigned.
                    OnPropertyChanged("ADICION")
                End If
            End Set
        End Property

        ''' <summary>
        ''' SOLO_INFOR, SOLO_STOCK and the other plain properties get no check or conversion. Any
        ''' string is stored, not only a flag-like value.
        ''' </summary>
        Public Property SOLO_INFOR() As String
            Get
                Return _SOLO_INFOR
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _SOLO_INFOR Then
                    _SOLO_INFOR = value
                    OnPropertyChanged("SOLO_INFOR")
                End If
            End Set
        End Property

        Public Property SOLO_STOCK() As String
            Get
                Return _SOLO_STOCK
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _SOLO_STOCK Then
                    _SOLO_STOCK = value
                    OnPropertyChanged("SOLO_STOCK")
                End If
            End Set
        End Property

        Public Property FOTOCROMICO() As String
            Get
                Return _FOTOCROMICO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _FOTOCROMICO Then
                    _FOTOCROMICO = value
                    OnPropertyChanged("FOTOCROMICO")
                End If
            End Set
        End Property

        Public Property FOCO_MATERIAL() As String
            Get
                Return _FOCO_MATERIAL
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _FOCO_MATERIAL Then
                    _FOCO_MATERIAL = value
                    OnPropertyChanged("FOCO_MATERIAL")
                End If
            End Set
        End Property

        ''' <summary>
        ''' The text is kept as is, so a value written "1,6" keeps its comma. Nothing here turns it
        ''' into a number.
        ''' </summary>
        Public Property IND_REF() As String
            Get
                Return _IND_REF
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _IND_REF Then
                    _IND_REF = value
                    OnPropertyChanged("IND_REF")
                End If
            End Set
        End Property

        Public Property COLORACION() As String
            Get
                Return _COLORACION
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _COLORACION Then
                    _COLORACION = value
                    OnPropertyChanged("COLORACION")
                End If
            End Set
        End Property

        Public Property COLOR() As String
            Get
                Return _COLOR
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _COLOR Then
                    _COLOR = value
                    OnPropertyChanged("COLOR")
                End If
            End Set
        End Property

        Public Property TONO() As String
            Get
                Return _TONO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _TONO Then
                    _TONO = value
                    OnPropertyChanged("TONO")
                End If
            End Set
        End Property

        Public Property TRATAM1() As String
            Get
                Return _TRATAM1
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> TRATAM1 Then
                    _TRATAM1 = value
                    OnPropertyChanged("TRATAM1")
                End If
            End Set
        End Property

        Public Property TRATAM2() As String
            Get
                Return _TRATAM2
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _TRATAM2 Then
                    _TRATAM2 = value
                    OnPropertyChanged("TRATAM2")
                End If
            End Set
        End Property

        Public Property ALT_ARO() As String
            Get
                Return _ALT_ARO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ALT_ARO Then
                    _ALT_ARO = value
                    OnPropertyChanged("ALT_ARO")
                End If
            End Set
        End Property

        Public Property DIST_NP() As String
            Get
                Return _DIST_NP
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _DIST_NP Then
                    _DIST_NP = value
                    OnPropertyChanged("DIST_NP")
                End If
            End Set
        End Property

        Public Property GARANTIA_NOM() As String
            Get
                Return _GARANTIA_NOM
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _GARANTIA_NOM Then
                    _GARANTIA_NOM = value
                    OnPropertyChanged("GARANTIA_NOM")
                End If
            End Set
        End Property

        Public Property GARANTIA_1AP() As String
            Get
                Return _GARANTIA_1AP
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _GARANTIA_1AP Then
                    _GARANTIA_1AP = value
                    OnPropertyChanged("GARANTIA_1AP")
                End If
            End Set
        End Property

        Public Property GARANTIA_2AP() As String
            Get
                Return _GARANTIA_2AP
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _GARANTIA_2AP Then
                    _GARANTIA_2AP = value
                    OnPropertyChanged("GARANTIA_2AP")
                End If
            End Set
        End Property

        Public Property VMAP() As String
            Get
                ' The setter compares with the case as stored. Setting "abc" then "ABC" raises
                ' VMAP again, even though the getter returns the same text both times.
                Return _VMAP.ToUpper ' Solo se guarda así.
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _VMAP Then
                    ' A handler of this notification that reads VMAP gets the upper-cased text,
                    ' not the exact value just assigned.
                    _VMAP = value
                    OnPropertyChanged("VMAP")
                End If
            End Set
        End Property

        Public Property INICIALES() As String
            Get
                Return _INICIALES
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _INICIALES Then
                    _INICIALES = value
                    OnPropertyChanged("INICIALES")
                End If
            End Set
        End Property

        ''' <summary>
        ''' FFW_MIN and FFW_MAX are independent strings. Nothing in this class compares them or
        ''' requires either to be numeric.
        ''' </summary>
        Public Property FFW_MIN() As String
            Get
                Return _FFW_MIN
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _FFW_MIN Then
                    _FFW_MIN = value
                    OnPropertyChanged("FFW_MIN")
                End If
            End Set
        End Property


        Public Property FFW_MAX() As String
            Get
                Return _FFW_MAX
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _FFW_MAX Then
                    _FFW_MAX = value
                    OnPropertyChanged("FFW_MAX")
                End If
            End Set
        End Property

        Public Property GRAD_ENVOLV() As String
            Get
                Return _GRAD_ENVOLV
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _GRAD_ENVOLV Then
                    _GRAD_ENVOLV = value
                    OnPropertyChanged("GRAD_ENVOLV")
                End If
            End Set
        End Property

        Public Property GRAD_PANTOS() As String
            Get
                Return _GRAD_PANTOS
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _GRAD_PANTOS Then
                    _GRAD_PANTOS = value
                    OnPropertyChanged("GRAD_PANTOS")
                End If
            End Set
        End Property

        Public Property DIST_VERT() As String
            Get
                Return _DIST_VERT
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _DIST_VERT Then
                    _DIST_VERT = value
                    OnPropertyChanged("DIST_VERT")
                End If
            End Set
        End Property

        Public Property DIST_TRAB() As String
            Get
                Return _DIST_TRAB
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _DIST_TRAB Then
                    _DIST_TRAB = value
                    OnPropertyChanged("DIST_TRAB")
                End If
            End Set
        End Property

        Public Property COTA_DESN() As String
            Get
                Return _COTA_DESN
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _COTA_DESN Then
                    _COTA_DESN = value
                    OnPropertyChanged("COTA_DESN")
                End If
            End Set
        End Property

        'PRISMAS
        Public Property BASE_PR1() As String
            Get
                Return _BASE_PR1
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _BASE_PR1 Then
                    _BASE_PR1 = value
                    OnPropertyChanged("BASE_PR1")
                End If
            End Set
        End Property

        Public Property DIOP_PR1() As String
            Get
                Return _DIOP_PR1
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _DIOP_PR1 Then
                    _DIOP_PR1 = value
                    OnPropertyChanged("DIOP_PR1")
                End If
            End Set
        End Property

        Public Property GRAD_PR1() As String
            Get
                Return _GRAD_PR1
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _GRAD_PR1 Then
                    _GRAD_PR1 = value
                    OnPropertyChanged("GRAD_PR1")
                End If
            End Set
        End Property

        Public Property BASE_PR2() As String
            Get
                Return _BASE_PR2
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _BASE_PR2 Then
                    _BASE_PR2 = value
                    OnPropertyChanged("BASE_PR2")
                End If
            End Set
        End Property

        Public Property DIOP_PR2() As String
            Get
                Return _DIOP_PR2
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _DIOP_PR2 Then
                    _DIOP_PR2 = value
                    OnPropertyChanged("DIOP_PR2")
                End If
            End Set
        End Property

        Public Property GRAD_PR2() As String
            Get
                Return _GRAD_PR2
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _GRAD_PR2 Then
                    _GRAD_PR2 = value
                    OnPropertyChanged("GRAD_PR2")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Like the other measurement fields, this is stored as text with no separator conversion.
        ''' Code that needs a number must parse it with the culture in mind, since "12,5" and "12.5"
        ''' are both kept as given.
        ''' </summary>
        Public Property COTA_TEMP() As String
            Get
                Return _COTA_TEMP
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _COTA_TEMP Then
                    _COTA_TEMP = value
                    OnPropertyChanged("COTA_TEMP")
                End If
            End Set
        End Property

        Public Property COTA_NAS() As String
            Get
                Return _COTA_NAS
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _COTA_NAS Then
                    _COTA_NAS = value
                    OnPropertyChanged("COTA_NAS")
                End If
            End Set
        End Property

        Public Property COTA_SUP() As String
            Get
                Return _COTA_SUP
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _COTA_SUP Then
                    _COTA_SUP = value
                    OnPropertyChanged("COTA_SUP")
                End If
            End Set
        End Property

        Public Property COTA_INF() As String
            Get
                Return _COTA_INF
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _COTA_INF Then
                    _COTA_INF = value
                    OnPropertyChanged("COTA_INF")
                End If
            End Set
        End Property

        Public Property PRECALIBRADO() As String
            Get
                Return _PRECALIBRADO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _PRECALIBRADO Then
                    ' This setter raises no PropertyChanged, so a binding on PRECALIBRADO does not
                    ' see values set from code.
                    _PRECALIBRADO = value
                End If
            End Set
        End Property

        Public Property ESP_BORDE() As String
            Get
                Return _ESP_BORDE
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ESP_BORDE Then
                    _ESP_BORDE = value
                    OnPropertyChanged("ESP_BORDE")
                End If
            End Set
        End Property

        Public Property ESP_CENTRO() As String
            Get
                Return _ESP_CENTRO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ESP_CENTRO Then
                    _ESP_CENTRO = value
                    OnPropertyChanged("ESP_CENTRO")
                End If
            End Set
        End Property

        ''' <summary>
        ''' The BASE setter writes "-", "+" or "" here. Assigning SIGNO_BEN directly does not raise
        ''' BASE, so a binding on BASE keeps showing the old joined text.
        ''' </summary>
        Public Property SIGNO_BEN() As String
            Get
                Return _SIGNO_BEN
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _SIGNO_BEN Then
                    _SIGNO_BEN = value
                    OnPropertyChanged("SIGNO_BEN")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unlike ESFERA and CILINDRO, this value is never passed through Val. Whatever BASE or a
        ''' caller supplies, such as "5,0" or "abc", is stored unchanged, and VALOR_BEN is not in
        ''' ValidatedProperties.
        ''' </summary>
        Public Property VALOR_BEN() As String
            Get
                Return _VALOR_BEN
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _VALOR_BEN Then
                    _VALOR_BEN = value
                    OnPropertyChanged("VALOR_BEN")
                End If
            End Set
        End Property

        Public Property CALIBRE() As String
            Get
                Return _CALIBRE
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _CALIBRE Then
                    _CALIBRE = value
                    OnPropertyChanged("CALIBRE")
                End If
            End Set
        End Property

        Public Property PUENTE() As String
            Get
                Return _PUENTE
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _PUENTE Then
                    _PUENTE = value
                    OnPropertyChanged("PUENTE")
                End If
            End Set
        End Property

        Public Property PUENTEORIG() As String
            Get
                Return _PUENTEORIG
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _PUENTEORIG Then
                    _PUENTEORIG = value
                    OnPropertyChanged("PUENTEORIG")
                End If
            End Set
        End Property

        Public Property DIAM_DISC() As String
            Get
                Return _DIAM_DISC
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _DIAM_DISC Then
                    _DIAM_DISC = value
                    OnPropertyChanged("DIAM_DISC")
                End If
            End Set
        End Property

        Public Property INSET0() As String
            Get
                Return _INSET0
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _INSET0 Then
                    _INSET0 = value
                    OnPropertyChanged("INSET0")
                End If
            End Set
        End Property

        Public Property ALT_PAS() As String
            Get
                Return _ALT_PAS
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ALT_PAS Then
                    _ALT_PAS = value
                    OnPropertyChanged("ALT_PAS")
                End If
            End Set
        End Property


        ''' <summary>
        ''' The ST_FFS_ properties are separate from ST_FFS and from each other. Setting one neither
        ''' changes nor notifies another.
        ''' </summary>
        Public Property ST_FFS_FRNT() As String
            Get
                Return _ST_FFS_FRNT
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ST_FFS_FRNT Then
                    _ST_FFS_FRNT = value
                    OnPropertyChanged("ST_FFS_FRNT")
                End If
            End Set
        End Property

        Public Property ST_FFS_DIA() As String
            Get
                Return _ST_FFS_DIA
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ST_FFS_DIA Then
                    _ST_FFS_DIA = value
                    OnPropertyChanged("ST_FFS_DIA")
                End If
            End Set
        End Property

        Public Property ST_FFS_BCTHK() As String
            Get
                Return _ST_FFS_BCTHK
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ST_FFS_BCTHK Then
                    _ST_FFS_BCTHK = value
                    OnPropertyChanged("ST_FFS_BCTHK")
                End If
            End Set
        End Property

        Public Property ST_FFS_BACK() As String
            Get
                Return _ST_FFS_BACK
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ST_FFS_BACK Then
                    _ST_FFS_BACK = value
                    OnPropertyChanged("ST_FFS_BACK")
                End If
            End Set
        End Property

        Public Property ST_FFS() As String
            Get
                Return _ST_FFS
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ST_FFS Then
                    _ST_FFS = value
                    OnPropertyChanged("ST_FFS")
                End If
            End Set
        End Property


        Public Property ST_FFS_FABRICANTE() As String
            Get
                Return _ST_FFS_FABRICANTE
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ST_FFS_FABRICANTE Then
                    _ST_FFS_FABRICANTE = value
                    OnPropertyChanged("ST_FFS_FABRICANTE")
                End If
            End Set
        End Property

        Public Property ST_FFS_DESCRIPCION() As String
            Get
                Return _ST_FFS_DESCRIPCION
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ST_FFS_DESCRIPCION Then
                    _ST_FFS_DESCRIPCION = value
                    OnPropertyChanged("ST_FFS_DESCRIPCION")
                End If
            End Set
        End Property

        Public Property MT_FFS_MACRO() As String
            Get
                Return _MT_FFS_MACRO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _MT_FFS_MACRO Then
                    _MT_FFS_MACRO = value
                    OnPropertyChanged("MT_FFS_MACRO")
                End If
            End Set
        End Property

        Public Property MT_FFS_MATERIAL() As String
            Get
                Return _MT_FFS_MATERIAL
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _MT_FFS_MATERIAL Then
                    _MT_FFS_MATERIAL = value
                    OnPropertyChanged("MT_FFS_MATERIAL")
                End If
            End Set
        End Property

        Public Property MT_FFS() As String
            Get
                Return _MT_FFS
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _MT_FFS Then
                    _MT_FFS = value
                    OnPropertyChanged("MT_FFS")
                End If
            End Set
        End Property


        Public Property TRCOL1_APLBLE() As String
            Get
                Return _TRCOL1_APLBLE
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _TRCOL1_APLBLE Then
                    _TRCOL1_APLBLE = value
                    OnPropertyChanged("TRCOL1_APLBLE")
                End If
            End Set
        End Property

        Public Property TRCOL2_APLBLE() As String
            Get
                Return _TRCOL2_APLBLE
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _TRCOL2_APLBLE Then
                    _TRCOL2_APLBLE = value
                    OnPropertyChanged("TRCOL2_APLBLE")
                End If
            End Set
        End Property

        Public Property BASE_AD() As String
            Get
                Return _BASE_AD
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _BASE_AD Then
                    _BASE_AD = value
                    OnPropertyChanged("BASE_AD")
                End If
            End Set
        End Property


        Public Property RAWMATERIAL() As String
            Get
                Return _RAWMATERIAL
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _RAWMATERIAL Then
                    _RAWMATERIAL = value
                    OnPropertyChanged("RAWMATERIAL")
                End If
            End Set
        End Property

        Public Property ESFERA_CON_SIGNO() As String
            Get
                ' Sign and magnitude are concatenated as stored, so with both empty this returns
                ' "".
                Return SIGNO_ESF + ESFERA
            End Get
            Set(value As String)
                ' Nothing and "" both take the Else branch, which clears the sign and the value.
                If Not String.IsNullOrEmpty(value) Then
                    ' The comma is swapped first because Val reads only a dot. For example,
                    ' "-1,25" becomes "-1.25", and then "1.25" is read as 1.25.
                    value = value.Replace(",", ".")
                    'la variable contiene el signo al principio 
                    If value.ElementAt(0) = "-" Then
                        SIGNO_ESF = "-"
                        ' A bare "-" leaves an empty remainder, which Val reads as 0, so ESFERA
                        ' becomes "0". Val skips spaces, so "- 0.5" gives 0.5.
                        ESFERA = Val(value.Substring(1)).ToString()
                    ElseIf value.ElementAt(0) = "+" Then
                        SIGNO_ESF = "+"
                        ' In a comma culture this first stores "1,25" and raises ESFERA. The
                        ' Replace after the If then stores "1.25" and raises it again. In a dot
                        ' culture only one change happens.
                        ESFERA = Val(value.Substring(1)).ToString()
                    Else
                        ' With no sign character, the whole text is parsed and "+" is assumed.
                        ' "0.75" becomes SIGNO_ESF "+" and ESFERA "0.75", and "abc" becomes "+"
                        ' and "0".
                        SIGNO_ESF = "+" 'por defecto
                        ' Double.ToString switches to exponent notation for large magnitudes.
                        ' "100000000000000000000" becomes "1E+20", which ValidateEsfera then
                        ' reports as not well formed.
                        ESFERA = Val(value).ToString()
                    End If
                Else
                    ' Clearing goes through both setters, so SIGNO_ESF and ESFERA are raised only
                    ' if they held text before.
                    SIGNO_ESF = ""
                    ESFERA = ""
                End If
                ' Val(...).ToString follows the current culture, so this turns a comma result back
                ' into a dot. ESFERA set through this property is always held with a dot.
                ESFERA = ESFERA.Replace(",", ".")
                ' Raised on every assignment, even when sign and value are unchanged. SIGNO_ESF
                ' and ESFERA raise their own notifications only when they change.
                OnPropertyChanged("ESFERA_CON_SIGNO")
            End Set
        End Property

        Public Property CILINDRO_CON_SIGNO() As String
            Get
                ' The getter joins SIGNO_CIL and CILINDRO as stored. After "-0,75" is set through
                ' this property, it returns "-0.75".
                Return SIGNO_CIL + CILINDRO
            End Get
            Set(value As String)
                ' The steps match ESFERA_CON_SIGNO but act on SIGNO_CIL and CILINDRO: swap the
                ' comma, take one leading sign, read the rest with Val, then restore a dot.
                If Not String.IsNullOrEmpty(value) Then
                    value = value.Replace(",", ".")
                    'la variable contiene el signo al principio 
                    If value.ElementAt(0) = "-" Then
                        SIGNO_CIL = "-"
                        ' Only the magnitude reaches CILINDRO, so on this path ValidateCilindro
                        ' sees an unsigned number. For example, "-1,5" stores "-" and "1.5".
                        CILINDRO = Val(value.Substring(1)).ToString()
                    ElseIf value.ElementAt(0) = "+" Then
                        SIGNO_CIL = "+"
                        CILINDRO = Val(value.Substring(1)).ToString()
                    Else
                        SIGNO_CIL = "+" 'por defecto
                        ' Unsigned text defaults to "+". "2" gives "+" and "2", and text Val
                        ' cannot read gives "+" and "0".
                        CILINDRO = Val(value).ToString()
                    End If
                Else
                    SIGNO_CIL = ""
                    ' Both parts are cleared through their setters, which raise a notification
                    ' only if they held text.
                    CILINDRO = ""
                End If
                ' Val(...).ToString follows the current culture; this keeps CILINDRO with a dot
                ' decimal when set through this property.
                CILINDRO = CILINDRO.Replace(",", ".")
                ' Raised on every assignment; SIGNO_CIL and CILINDRO notify only when they change.
                OnPropertyChanged("CILINDRO_CON_SIGNO")
            End Set
        End Property

        Public Property BASE() As String
            Get
                ' The getter joins SIGNO_BEN and VALOR_BEN. A bare "-" set through BASE reads back
                ' as "-", because VALOR_BEN receives the empty remainder rather than "0".
                Return SIGNO_BEN + VALOR_BEN
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) Then
                    ' Unlike the sphere and cylinder split, the text after the sign is stored as
                    ' given, with no Val and no comma conversion. For example, "+5,0" stores "+"
                    ' and "5,0".
                    If value.ElementAt(0) = "-" Then
                        SIGNO_BEN = "-"
                        ' Everything after the first character is kept verbatim, spaces included,
                        ' so "- 2" stores " 2".
                        VALOR_BEN = value.Substring(1)
                    ElseIf value.ElementAt(0) = "+" Then
                        SIGNO_BEN = "+"
                        VALOR_BEN = value.Substring(1)
                    Else
                        SIGNO_BEN = "+" 'por defecto
                        ' With no leading sign, "+" is assumed and the whole text is kept, so
                        ' "3.5" stores "+" and "3.5".
                        VALOR_BEN = value
                    End If

                Else
                    ' Nothing and "" both clear the two parts, each of which notifies only if it
                    ' held text.
                    SIGNO_BEN = ""
                    VALOR_BEN = ""
                End If
                ' BASE is raised on every assignment, including one that leaves both parts
                ' unchanged. SIGNO_BEN and VALOR_BEN notify only when they change.
                OnPropertyChanged("BASE")
            End Set
        End Property

        Public Property CVITA() As String
            Get
                Return _CVITA
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _CVITA Then
                    _CVITA = value
                    OnPropertyChanged("CVITA")
                End If
            End Set
        End Property

        Public Property ISOTIPO() As String
            Get
                Return _ISOTIPO
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _ISOTIPO Then
                    _ISOTIPO = value
                    OnPropertyChanged("ISOTIPO")
                End If
            End Set
        End Property

        Public Property CALURA() As String
            Get
                Return _CALURA
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then value = ""
                If value <> _CALURA Then
                    _CALURA = value
                    OnPropertyChanged("CALURA")
                End If
            End Set
        End Property


#Region "Validaciones"

        ''' <summary>
        ''' No object-level error is reported; messages come only per property, through Item.
        ''' </summary>
        Public ReadOnly Property [Error] As String Implements IDataErrorInfo.Error
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Binding asks for each property by name. Only CILINDRO, ESFERA, EJE and ADICION get
        ''' checked. A checked property with no problem gets an empty string, and every other name
        ''' gets Nothing.
        ''' </summary>
        Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
            Get
                ' This delegates to GetValidationError, which reads the property's stored text and
                ' not a pending value. The message therefore reflects what the setters kept, for
                ' example ADICION "2.5" after "2,50" was assigned.
                Return GetValidationError(columnName)
            End Get
        End Property

        Public ReadOnly Property IsValid() As Boolean
            Get
                ' Checks the same four names that the indexer validates.
                For Each Nombre As String In ValidatedProperties
                    ' The loop stops at the first name with a message, in the order CILINDRO,
                    ' ESFERA, EJE, ADICION. Both Nothing and "" count as no error here.
                    If Not String.IsNullOrEmpty(GetValidationError(Nombre)) Then
                        Return False
                    End If
                Next Nombre

                ' This line is reached when all four texts are empty or acceptable.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Array.IndexOf matches names exactly and by case, so "esfera" fails the filter and gets
        ''' Nothing.
        ''' </summary>
        Private Function GetValidationError(ByVal propertyName As String) As String
            ' Any name outside ValidatedProperties gets Nothing, including the _CON_SIGNO and sign
            ' properties.
            If Array.IndexOf(ValidatedProperties, propertyName) < 0 Then
                Return Nothing
            End If

            Dim ValidationError As String

            ValidationError = Nothing

            ' Each case name must match an entry of ValidatedProperties; an entry with no case
            ' here returns Nothing.
            Select Case propertyName
                Case "CILINDRO"
                    ' Each case reads the property rather than the field, so the checked text is
                    ' what the setters stored. For CILINDRO and ESFERA set through the _CON_SIGNO
                    ' properties, that text is the unsigned magnitude.
                    ValidationError = ValidateCilindro(CILINDRO)
                Case "ESFERA"
                    ValidationError = ValidateEsfera(ESFERA)
                Case "EJE"
                    ValidationError = ValidateEje(EJE)
                Case "ADICION"
                    ValidationError = ValidateAdicion(ADICION)
            End Select

            Return ValidationError
        End Function

        ''' <summary>
        ''' The function returns "" for empty or acceptable text and a resource message otherwise.
        ''' The shape check runs first, so the parse below only ever sees digits, at most one sign
        ''' and at most one separator.
        ''' </summary>
        Private Function ValidateEsfera(ByVal value As String) As String

            Dim ValidationError As String = ""

            ' Accepts an optional single sign, digits, an optional dot or comma, then optional
            ' digits. "1." and "+3" match, while ".5" and "1.2.3" do not. Empty text is never
            ' checked and counts as no error.
            Dim expresion = New Regex("^([+-]{1})?([0-9]+)([.,]{1})?([0-9]+)?$")

            ' For example, "1,5a" fails the pattern and returns here, before any parsing. A new
            ' Regex is built on each call from the same fixed pattern.
            If Not String.IsNullOrEmpty(value) AndAlso Not expresion.IsMatch(value) Then
                ' Only the resource text is returned, with no value appended, unlike the
                ' quarter-step message below.
                Return My.Resources.Literales.no_esta_bien_formado
            End If

            If Not String.IsNullOrEmpty(value) Then
                ' The dot is swapped for the current culture's decimal separator because
                ' Decimal.Parse reads with the current culture. Without the swap, "1.25" in a
                ' comma culture would not be read as one and a quarter. Quarter steps are exact in
                ' binary floating point, so their remainder is exactly zero. For example, "2.75"
                ' Mod 0.25 gives 0 and passes, while "2.80" leaves 0.05 and is rejected. Negative
                ' values such as "-1.25" also leave zero. A digit run longer than Decimal can hold
                ' makes Decimal.Parse throw OverflowException.
                If Convert.ToDouble(Decimal.Parse(value.Replace(",", ".").Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))) Mod 0.25 <> 0 Then
                    ' The step is appended as the literal text " 0.25", with a dot whatever the
                    ' culture.
                    Return My.Resources.Literales.no_es_multiplo_de & " 0.25"
                End If
            End If

            Return ValidationError
        End Function

        ''' <summary>
        ''' The body is the same as ValidateEsfera. "0.50" passes, while "0.30" leaves 0.05 and is
        ''' rejected. "1,5" and "1.5" parse to the same number, because the comma becomes a dot and
        ''' then the culture separator.
        ''' </summary>
        Private Function ValidateCilindro(ByVal value As String) As String

            Dim ValidationError As String = ""

            ' Same pattern and quarter-step rule as the sphere. When set through
            ' CILINDRO_CON_SIGNO, this text holds only the magnitude; the sign is in SIGNO_CIL.
            Dim expresion = New Regex("^([+-]{1})?([0-9]+)([.,]{1})?([0-9]+)?$")
            ' A stored "-0.75", which direct assignment to CILINDRO can produce, matches the
            ' pattern and leaves a zero remainder, so it passes.
            If Not String.IsNullOrEmpty(value) AndAlso Not expresion.IsMatch(value) Then
                Return My.Resources.Literales.no_esta_bien_formado
            End If

            If Not String.IsNullOrEmpty(value) Then
                If Convert.ToDouble(Decimal.Parse(value.Replace(",", ".").Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))) Mod 0.25 <> 0 Then
                    Return My.Resources.Literales.no_es_multiplo_de & " 0.25"
                End If
            End If

            Return ValidationError
        End Function

        Private Function ValidateEje(ByVal value As String) As String

            Dim ValidationError As String = ""

            ' Only an upper bound of 180 is checked. Text that Integer.TryParse cannot read, such as
            ' "90.5" or "abc", is reported as not well formed.
            Dim Eje As Integer
            ' Integer.TryParse uses the current culture and accepts surrounding spaces and a
            ' leading sign, so " 90 " and "-5" both parse. "99999999999" is too large for Integer
            ' and is reported as not well formed.
            If Not String.IsNullOrEmpty(value) AndAlso Not Integer.TryParse(value, Eje) Then
                Return My.Resources.Literales.no_esta_bien_formado
            End If

            ' Eje is read only after TryParse succeeded, since a failed parse has already returned
            ' above. "180" passes and "181" gets the maximum message.
            If Not String.IsNullOrEmpty(value) AndAlso (Eje > 180) Then
                Return My.Resources.Literales.el_valor_maximo_es & " 180"
            End If

            Return ValidationError
        End Function

        ''' <summary>
        ''' The function checks the stored ADICION text. Empty text returns "" without reaching the
        ''' pattern.
        ''' </summary>
        Private Function ValidateAdicion(ByVal value As String) As String

            ' Val reads only a dot as the decimal point, so "2,50" would give 2. The comma is
            ' turned into a dot first. Text that Val cannot read at all is stored as "0".
            Dim ValidationError As String = ""

            ' Same shape as the sphere pattern, but only a plus sign is allowed, so any negative
            ' addition is reported as not well formed.
            Dim expresion = New Regex("^([+]{1})?([0-9]+)([.,]{1})?([0-9]+)?$")
            If Not String.IsNullOrEmpty(value) Then
                If Not expresion.IsMatch(value) Then
                    ' "+2.5" and "2" have the right shape. "-1" and "2.5.0" stop here.
                    Return My.Resources.Literales.no_esta_bien_formado
                End If

                ' Same quarter-step test as ValidateEsfera. "1.75" passes and "1.80" is rejected.
                If Convert.ToDouble(Decimal.Parse(value.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))) Mod 0.25 <> 0 Then
                    ' On this path ADICION already holds a dot after its setter. In a comma
                    ' culture, "2.5" is turned into "2,5" before Decimal.Parse reads it.
                    Return My.Resources.Literales.no_es_multiplo_de & " 0.25"
                End If
            End If

            ' This line is reached for empty text and for a well-formed quarter step such as
            ' "0.75" or "+2".
            Return ValidationError
        End Function

#End Region

    End Class

End Namespace
