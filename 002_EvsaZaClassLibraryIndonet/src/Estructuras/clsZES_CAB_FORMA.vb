' Holds one form header record as a bindable set of text fields, most of them measurements,
' together with a few label and code fields. Every setter stores a cleaned value and then calls
' the inherited OnPropertyChanged with the property's own name. Measurement setters turn any text
' into a number written with a period and at most two decimals. The four *_CON_SIGNO properties
' are views over a sign field and a value field. They split an incoming signed string into those
' two fields, which then run their own setters, and they join the two fields again when read.
Namespace Estructuras
''' <summary>
''' Plain text fields turn Nothing into "". Numeric fields are parsed and rewritten, so a getter can
''' return text that differs from what was assigned.
''' </summary>
Public Class clsZES_CAB_FORMA
    Inherits Bindable
    ''' <summary>
    ''' All state comes from the field initializers, so a new instance starts with "" in every text
    ''' field that has an initializer.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The "" initializer and the null check in the setter mean ORIGEN_DATOS never returns Nothing.
    ''' </summary>
    Private _ORIGEN_DATOS As String = ""
    Public Property ORIGEN_DATOS() As String
        Get
            Return _ORIGEN_DATOS
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _ORIGEN_DATOS = value
            OnPropertyChanged("ORIGEN_DATOS")
        End Set
    End Property
    ''' <summary>
    ''' Unlike the fields around it, this one is stored as an Integer and starts at 0.
    ''' </summary>
    Private _FORMA_BASICA As Integer
    Public Property FORMA_BASICA() As Integer
        Get
            Return _FORMA_BASICA
        End Get
        Set(ByVal value As Integer)
            If String.IsNullOrEmpty(value) Then value = ""
            _FORMA_BASICA = value
            OnPropertyChanged("FORMA_BASICA")
        End Set
    End Property
    Private _TIPO_MONTURA As String = ""
    Public Property TIPO_MONTURA() As String
        Get
            Return _TIPO_MONTURA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _TIPO_MONTURA = value
            OnPropertyChanged("TIPO_MONTURA")
        End Set
    End Property
    Private _BISEL As String = ""
    Public Property BISEL() As String
        Get
            Return _BISEL
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _BISEL = value
            OnPropertyChanged("BISEL")
        End Set
    End Property
    Private _ORIENTACION As String = ""
    Public Property ORIENTACION() As String
        Get
            Return _ORIENTACION
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _ORIENTACION = value
            OnPropertyChanged("ORIENTACION")
        End Set
    End Property
    Private _CLAVEMONTURA As String = ""
    Public Property CLAVEMONTURA() As String
        Get
            Return _CLAVEMONTURA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _CLAVEMONTURA = value
            OnPropertyChanged("CLAVEMONTURA")
        End Set
    End Property
    Private _MARCA As String = ""
    Public Property MARCA() As String
        Get
            Return _MARCA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _MARCA = value
            OnPropertyChanged("MARCA")
        End Set
    End Property
    Private _MODELO As String = ""
    Public Property MODELO() As String
        Get
            Return _MODELO
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _MODELO = value
            OnPropertyChanged("MODELO")
        End Set
    End Property
    ''' <summary>
    ''' CALIBRE is the first measurement field; the same normalization is used by every *_COTA,
    ''' ALTURA, DIST, ESP_MIN and ALT_BOX setter below.
    ''' </summary>
    Private _CALIBRE As String = ""
    Public Property CALIBRE() As String
        Get
            Return _CALIBRE
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                ' Commas become periods before parsing because Val only reads a period as the
                ' decimal separator. For example, "12,5" becomes "12.5", which Val reads as 12.5.
                value = value.Replace(",", ".")
                ' Val reads from the start until it hits a character it cannot use. It returns 0
                ' for text that does not start with a number, so "abc" is stored as "0". The
                ' "0.##" format rounds to two decimals and drops trailing zeros: 52.456 gives
                ' "52.46", 48.0 gives "48", and 0.004 gives "0". "1.234,5" becomes "1.234.5", and
                ' Val stops at the second period, giving "1.23".
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _CALIBRE = value
            OnPropertyChanged("CALIBRE")
        End Set
    End Property
    ''' <summary>
    ''' PUENTE uses the same parse-and-format steps as CALIBRE, so "18,00" is stored as "18".
    ''' </summary>
    Private _PUENTE As String = ""
    Public Property PUENTE() As String
        Get
            Return _PUENTE
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _PUENTE = value
            OnPropertyChanged("PUENTE")
        End Set
    End Property
    ''' <summary>
    ''' PUENTEORIG is kept separately from PUENTE and normalized the same way. Setting one does not
    ''' change the other.
    ''' </summary>
    Private _PUENTEORIG As String = ""
    Public Property PUENTEORIG() As String
        Get
            Return _PUENTEORIG
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _PUENTEORIG = value
            OnPropertyChanged("PUENTEORIG")
        End Set
    End Property
    ''' <summary>
    ''' TIPO_ALTURA is plain text: it is not parsed, only kept non-null.
    ''' </summary>
    Private _TIPO_ALTURA As String = ""
    Public Property TIPO_ALTURA() As String
        Get
            Return _TIPO_ALTURA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _TIPO_ALTURA = value
            OnPropertyChanged("TIPO_ALTURA")
        End Set
    End Property
    ''' <summary>
    ''' Each of the three ESP_MIN fields is normalized on its own; none of them is checked against
    ''' the others.
    ''' </summary>
    Private _ESP_MIN_RME As String = ""
    Public Property ESP_MIN_RME() As String
        Get
            Return _ESP_MIN_RME
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _ESP_MIN_RME = value
            OnPropertyChanged("ESP_MIN_RME")
        End Set
    End Property
    Private _ESP_MIN_RNY As String = ""
    Public Property ESP_MIN_RNY() As String
        Get
            Return _ESP_MIN_RNY
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _ESP_MIN_RNY = value
            OnPropertyChanged("ESP_MIN_RNY")
        End Set
    End Property
    Private _ESP_MIN_PLA As String = ""
    Public Property ESP_MIN_PLA() As String
        Get
            Return _ESP_MIN_PLA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _ESP_MIN_PLA = value
            OnPropertyChanged("ESP_MIN_PLA")
        End Set
    End Property
    ''' <summary>
    ''' The OD/OI pairs are independent fields. Setting one side leaves the other side as it was.
    ''' </summary>
    Private _DIST_NP_OD As String = ""
    Public Property DIST_NP_OD() As String
        Get
            Return _DIST_NP_OD
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _DIST_NP_OD = value
            OnPropertyChanged("DIST_NP_OD")
        End Set
    End Property
    Private _DIST_NP_OI As String = ""
    Public Property DIST_NP_OI() As String
        Get
            Return _DIST_NP_OI
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _DIST_NP_OI = value
            OnPropertyChanged("DIST_NP_OI")
        End Set
    End Property
    Private _ALTURA_OD As String = ""
    Public Property ALTURA_OD() As String
        Get
            Return _ALTURA_OD
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _ALTURA_OD = value
            OnPropertyChanged("ALTURA_OD")
        End Set
    End Property
    Private _ALTURA_OI As String = ""
    Public Property ALTURA_OI() As String
        Get
            Return _ALTURA_OI
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _ALTURA_OI = value
            OnPropertyChanged("ALTURA_OI")
        End Set
    End Property
    ''' <summary>
    ''' ALT_BOX is rounded like the other measurements, for example "30,125" becomes "30.13".
    ''' </summary>
    Private _ALT_BOX As String = ""
    Public Property ALT_BOX() As String
        Get
            Return _ALT_BOX
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _ALT_BOX = value
            OnPropertyChanged("ALT_BOX")
        End Set
    End Property
    ''' <summary>
    ''' TEM_SIGN is kept as raw text with no check for "+" or "-". Only TEMP_CON_SIGNO limits it to
    ''' "+", "-" or "".
    ''' </summary>
    Private _TEM_SIGN As String = ""
    Public Property TEM_SIGN() As String
        Get
            Return _TEM_SIGN
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _TEM_SIGN = value
            OnPropertyChanged("TEM_SIGN")
        End Set
    End Property
    ''' <summary>
    ''' TEM_COTA holds the number without its sign. A minus sign that reaches this setter directly
    ''' stays in the number: "-2,5" gives "-2.5".
    ''' </summary>
    Private _TEM_COTA As String = ""
    Public Property TEM_COTA() As String
        Get
            Return _TEM_COTA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _TEM_COTA = value
            OnPropertyChanged("TEM_COTA")
        End Set
    End Property
    Private _NAS_SIGN As String = ""
    Public Property NAS_SIGN() As String
        Get
            Return _NAS_SIGN
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _NAS_SIGN = value
            OnPropertyChanged("NAS_SIGN")
        End Set
    End Property
    Private _NAS_COTA As String = ""
    Public Property NAS_COTA() As String
        Get
            Return _NAS_COTA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _NAS_COTA = value
            OnPropertyChanged("NAS_COTA")
        End Set
    End Property
    ''' <summary>
    ''' Each *_SIGN field is set apart from its *_COTA field. Setting either one raises a
    ''' notification only for itself, not for the matching *_CON_SIGNO view.
    ''' </summary>
    Private _SUP_SIGN As String = ""
    Public Property SUP_SIGN() As String
        Get
            Return _SUP_SIGN
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _SUP_SIGN = value
            OnPropertyChanged("SUP_SIGN")
        End Set
    End Property
    Private _SUP_COTA As String = ""
    Public Property SUP_COTA() As String
        Get
            Return _SUP_COTA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _SUP_COTA = value
            OnPropertyChanged("SUP_COTA")
        End Set
    End Property
    Private _INF_SIGN As String = ""
    Public Property INF_SIGN() As String
        Get
            Return _INF_SIGN
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _INF_SIGN = value
            OnPropertyChanged("INF_SIGN")
        End Set
    End Property
    Private _INF_COTA As String = ""
    Public Property INF_COTA() As String
        Get
            Return _INF_COTA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _INF_COTA = value
            OnPropertyChanged("INF_COTA")
        End Set
    End Property
    Private _TOT_SIGN As String = ""
    Public Property TOT_SIGN() As String
        Get
            Return _TOT_SIGN
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _TOT_SIGN = value
            OnPropertyChanged("TOT_SIGN")
        End Set
    End Property
    Private _TOT_COTA As String = ""
    Public Property TOT_COTA() As String
        Get
            Return _TOT_COTA
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                value = ""
            Else
                value = value.Replace(",", ".")
                value = CDbl(Val(value)).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture())
                value = value.Replace(",", ".")
            End If
            _TOT_COTA = value
            OnPropertyChanged("TOT_COTA")
        End Set
    End Property
    ''' <summary>
    ''' TIPO_TRZDR and EAN11 are stored exactly as given, apart from Nothing becoming "".
    ''' </summary>
    Private _TIPO_TRZDR As String = ""
    Public Property TIPO_TRZDR() As String
        Get
            Return _TIPO_TRZDR
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _TIPO_TRZDR = value
            OnPropertyChanged("TIPO_TRZDR")
        End Set
    End Property
    Private _EAN11 As String = ""
    Public Property EAN11() As String
        Get
            Return _EAN11
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _EAN11 = value
            OnPropertyChanged("EAN11")
        End Set
    End Property
    ''' <summary>
    ''' There is no initializer here, so BASEGAFA_OD returns Nothing until it is first assigned.
    ''' After that, its setter keeps it non-null.
    ''' </summary>
    Private _BASEGAFA_OD As String
    Public Property BASEGAFA_OD() As String
        Get
            Return _BASEGAFA_OD
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _BASEGAFA_OD = value
            OnPropertyChanged("BASEGAFA_OD")
        End Set
    End Property
    ''' <summary>
    ''' Like BASEGAFA_OD, this starts as Nothing and holds only non-null text once set.
    ''' </summary>
    Private _BASEGAFA_OI As String
    Public Property BASEGAFA_OI() As String
        Get
            Return _BASEGAFA_OI
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then value = ""
            _BASEGAFA_OI = value
            OnPropertyChanged("BASEGAFA_OI")
        End Set
    End Property
    ''' <summary>
    ''' TEMP_CON_SIGNO has no field of its own. Reading it joins TEM_SIGN and the normalized
    ''' TEM_COTA, so assigning "-2,50" and reading it back gives "-2.5".
    ''' </summary>
    Public Property TEMP_CON_SIGNO() As String
        Get
            Return TEM_SIGN & TEM_COTA
        End Get
        Set(ByVal value As String)
            ' Nothing and "" both fall to the Else branch, which clears the sign and the value
            ' together.
            If Not String.IsNullOrEmpty(value) Then
                Dim spli As Char = value(0)

                ' Only the first character is checked for a sign. A lone "-" gives sign "-" and an
                ' empty value, so the getter returns "-".
                If spli = "-" Then
                    TEM_SIGN = "-"
                    TEM_COTA = value.Substring(1)
                ElseIf spli = "+" Then
                    TEM_SIGN = "+"
                    TEM_COTA = value.Substring(1)
                Else
                    ' Input with no sign is treated as positive: "3" is stored as "+" and "3", and
                    ' reads back as "+3".
                    TEM_SIGN = "+"
                    TEM_COTA = value
                End If
            Else
                ' The sign is cleared as well, so the getter returns "" rather than "+".
                TEM_SIGN = ""
                TEM_COTA = ""
            End If
            ' By this point the TEM_SIGN and TEM_COTA setters have already raised their own
            ' notifications. This one follows them, after both fields hold their final values.
            OnPropertyChanged("TEMP_CON_SIGNO")
        End Set
    End Property
    ''' <summary>
    ''' SUP_CON_SIGNO applies the same split and join to SUP_SIGN and SUP_COTA. For example, "+1,75"
    ''' is stored as "+" and "1.75".
    ''' </summary>
    Public Property SUP_CON_SIGNO() As String
        Get
            Return SUP_SIGN & SUP_COTA
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then
                Dim spli As Char = value(0)

                If spli = "-" Then
                    SUP_SIGN = "-"
                    SUP_COTA = value.Substring(1)
                ElseIf spli = "+" Then
                    SUP_SIGN = "+"
                    SUP_COTA = value.Substring(1)
                Else
                    SUP_SIGN = "+"
                    SUP_COTA = value
                End If
            Else
                SUP_SIGN = ""
                SUP_COTA = ""
            End If
            OnPropertyChanged("SUP_CON_SIGNO")
        End Set
    End Property
    ''' <summary>
    ''' INF_CON_SIGNO follows the same rules over INF_SIGN and INF_COTA. For example, "-0,333" reads
    ''' back as "-0.33".
    ''' </summary>
    Public Property INF_CON_SIGNO() As String
        Get
            Return INF_SIGN & INF_COTA
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then
                Dim spli As Char = value(0)

                If spli = "-" Then
                    INF_SIGN = "-"
                    INF_COTA = value.Substring(1)
                ElseIf spli = "+" Then
                    INF_SIGN = "+"
                    INF_COTA = value.Substring(1)
                Else
                    INF_SIGN = "+"
                    INF_COTA = value
                End If
            Else
                INF_SIGN = ""
                INF_COTA = ""
            End If
            OnPropertyChanged("INF_CON_SIGNO")
        End Set
    End Property
    ''' <summary>
    ''' TOT_CON_SIGNO follows the same rules over TOT_SIGN and TOT_COTA. Clearing it with "" empties
    ''' both fields.
    ''' </summary>
    Public Property TOT_CON_SIGNO() As String
        Get
            Return TOT_SIGN & TOT_COTA
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then
                Dim spli As Char = value(0)

                If spli = "-" Then
                    TOT_SIGN = "-"
                    TOT_COTA = value.Substring(1)
                ElseIf spli = "+" Then
                    TOT_SIGN = "+"
                    TOT_COTA = value.Substring(1)
                Else
                    TOT_SIGN = "+"
                    TOT_COTA = value
                End If
            Else
                TOT_SIGN = ""
                TOT_COTA = ""
            End If
            OnPropertyChanged("TOT_CON_SIGNO")
        End Set
    End Property
    ''' <summary>
    ''' With no As clause, the field is typed as Object. The property exposes it as String, and its
    ''' setter stores the value exactly as given, with no check for Nothing.
    ''' </summary>
    Private _COLOR_TXT = ""
    Public Property COLOR_TXT() As String
        Get
            Return _COLOR_TXT
        End Get
        Set(ByVal value As String)
            _COLOR_TXT = value
            OnPropertyChanged("COLOR_TXT")
        End Set
    End Property
End Class
End Namespace
