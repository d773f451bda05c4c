Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace Estructuras
    ''' <summary>
    ''' Customer settings, including minimum lens thicknesses. Each customer value (_CTE) is checked
    ''' against its matching reference value (_CYLAREL); the _OTROS pair is not checked.
    ''' </summary>
    Public Class clsZZDETITCLI_NET9
        Inherits Bindable
        Implements IDataErrorInfo

        ''' <summary>
        ''' Backing fields for the properties below. Every thickness is held as text and is only
        ''' parsed to a number inside ValidateESPESOR, so any string can be stored.
        ''' </summary>
        Private _MANDT As String
        Private _VKORG As String
        Private _VTWEG As String
        Private _KUNNR As String
        Private _OPCION As String
        Private _TIP_VAL As String
        Private _ESP_R_METAL_CTE As String
        Private _ESP_R_NYLON_CTE As String
        Private _ESP_B_PLANO_CTE As String
        Private _ESP_OTROS_CTE As String
        Private _ESP_R_METAL_CYLAREL As String
        Private _ESP_R_NYLON_CYLAREL As String
        Private _ESP_B_PLANO_CYLAREL As String
        Private _ESP_OTROS_CYLAREL As String
        Private _PRECAL_COTAS As String
        Private _ENTRA_JERGA As String
        Private _TIPO_ALT As String
        ''' <summary>
        ''' The only numeric field. Its setter does no range check, so negative day counts are kept
        ''' as given.
        ''' </summary>
        Private _DIAS_PTE_VL As Integer
        Private _TIPO_POS_USO As String
        Private _BISEL_DEF As String
        Private _ISOTIPO As String
        Private _ACEPTA_RECOGIDA As String

        ''' <summary>
        ''' These names must match the property names exactly, because GetValidationError looks them
        ''' up with Array.IndexOf and then matches them in its Select Case. IsValid walks this same
        ''' list. A name added here without a matching Case produces no message.
        ''' </summary>
        Private ReadOnly ValidatedProperties() As String = _
           {"ESP_R_METAL_CTE", "ESP_R_NYLON_CTE", "ESP_B_PLANO_CTE"}

        ''' <summary>
        ''' MANDT, VKORG, VTWEG, KUNNR and OPCION store the value without calling OnPropertyChanged.
        ''' A bound view is therefore not told when code, such as Configuracion_INIT, changes them.
        ''' </summary>
        Public Property MANDT() As String
            Get
                Return _MANDT
            End Get
            Set(ByVal value As String)
                _MANDT = value
            End Set
        End Property
        Public Property VKORG() As String
            Get
                Return _VKORG
            End Get
            Set(ByVal value As String)
                _VKORG = value
            End Set
        End Property
        Public Property VTWEG() As String
            Get
                Return _VTWEG
            End Get
            Set(ByVal value As String)
                _VTWEG = value
            End Set
        End Property
        Public Property KUNNR() As String
            Get
                Return _KUNNR
            End Get
            Set(ByVal value As String)
                _KUNNR = value
            End Set
        End Property
        Public Property OPCION() As String
            Get
                Return _OPCION
            End Get
            Set(ByVal value As String)
                _OPCION = value
            End Set
        End Property
        ''' <summary>
        ''' The string passed to OnPropertyChanged has to equal the property name. A misspelt name
        ''' would notify a property that does not exist.
        ''' </summary>
        Public Property TIP_VAL() As String
            Get
                Return _TIP_VAL
            End Get
            Set(ByVal value As String)
                _TIP_VAL = value
                OnPropertyChanged("TIP_VAL")
            End Set
        End Property
        ''' <summary>
        ''' The setter accepts any text, including empty or malformed values. Errors are reported
        ''' only when Item or IsValid is queried afterwards.
        ''' </summary>
        Public Property ESP_R_METAL_CTE() As String
            Get
                Return _ESP_R_METAL_CTE
            End Get
            Set(ByVal value As String)
                _ESP_R_METAL_CTE = value
                OnPropertyChanged("ESP_R_METAL_CTE")
            End Set
        End Property
        Public Property ESP_R_NYLON_CTE() As String
            Get
                Return _ESP_R_NYLON_CTE
            End Get
            Set(ByVal value As String)
                _ESP_R_NYLON_CTE = value
                OnPropertyChanged("ESP_R_NYLON_CTE")
            End Set
        End Property
        Public Property ESP_B_PLANO_CTE() As String
            Get
                Return _ESP_B_PLANO_CTE
            End Get
            Set(ByVal value As String)
                _ESP_B_PLANO_CTE = value
                OnPropertyChanged("ESP_B_PLANO_CTE")
            End Set
        End Property
        ''' <summary>
        ''' No change notification is raised here. This value is also absent from
        ''' ValidatedProperties, so no thickness check ever runs on it.
        ''' </summary>
        Public Property ESP_OTROS_CTE() As String
            Get
                Return _ESP_OTROS_CTE
            End Get
            Set(ByVal value As String)
                _ESP_OTROS_CTE = value
            End Set
        End Property
        Public Property ESP_R_METAL_CYLAREL() As String
            Get
                Return _ESP_R_METAL_CYLAREL
            End Get
            Set(ByVal value As String)
                _ESP_R_METAL_CYLAREL = value
                ' Setting a _CYLAREL value raises only its own name. A screen therefore re-reads a
                ' _CTE error only when the _CTE value itself changes.
                OnPropertyChanged("ESP_R_METAL_CYLAREL")
            End Set
        End Property
        Public Property ESP_R_NYLON_CYLAREL() As String
            Get
                Return _ESP_R_NYLON_CYLAREL
            End Get
            Set(ByVal value As String)
                _ESP_R_NYLON_CYLAREL = value
                OnPropertyChanged("ESP_R_NYLON_CYLAREL")
            End Set
        End Property
        Public Property ESP_B_PLANO_CYLAREL() As String
            Get
                Return _ESP_B_PLANO_CYLAREL
            End Get
            Set(ByVal value As String)
                _ESP_B_PLANO_CYLAREL = value
                OnPropertyChanged("ESP_B_PLANO_CYLAREL")
            End Set
        End Property
        ''' <summary>
        ''' Like ESP_OTROS_CTE, this reference is stored silently and is never used by
        ''' ValidateESPESOR.
        ''' </summary>
        Public Property ESP_OTROS_CYLAREL() As String
            Get
                Return _ESP_OTROS_CYLAREL
            End Get
            Set(ByVal value As String)
                _ESP_OTROS_CYLAREL = value
            End Set
        End Property
        Public Property PRECAL_COTAS() As String
            Get
                Return _PRECAL_COTAS
            End Get
            Set(ByVal value As String)
                _PRECAL_COTAS = value
                OnPropertyChanged("PRECAL_COTAS")
            End Set
        End Property
        Public Property ENTRA_JERGA() As String
            Get
                Return _ENTRA_JERGA
            End Get
            Set(ByVal value As String)
                _ENTRA_JERGA = value
                OnPropertyChanged("ENTRA_JERGA")
            End Set
        End Property
        Public Property TIPO_ALT() As String
            Get
                Return _TIPO_ALT
            End Get
            Set(ByVal value As String)
                _TIPO_ALT = value
                OnPropertyChanged("TIPO_ALT")
            End Set
        End Property
        ''' <summary>
        ''' Any Integer is accepted. Configuracion_INIT resets it to 0.
        ''' </summary>
        Public Property DIAS_PTE_VL() As Integer
            Get
                Return _DIAS_PTE_VL
            End Get
            Set(ByVal value As Integer)
                _DIAS_PTE_VL = value
                OnPropertyChanged("DIAS_PTE_VL")
            End Set
        End Property
        ''' <summary>
        ''' This is the only setter in the later group that makes no OnPropertyChanged call.
        ''' </summary>
        Public Property TIPO_POS_USO() As String
            Get
                Return _TIPO_POS_USO
            End Get
            Set(ByVal value As String)
                _TIPO_POS_USO = value
            End Set
        End Property
        Public Property BISEL_DEF() As String
            Get
                Return _BISEL_DEF
            End Get
            Set(ByVal value As String)
                _BISEL_DEF = value
                OnPropertyChanged("BISEL_DEF")
            End Set
        End Property
        Public Property ISOTIPO() As String
            Get
                Return _ISOTIPO
            End Get
            Set(ByVal value As String)
                _ISOTIPO = value
                OnPropertyChanged("ISOTIPO")
            End Set
        End Property
        Public Property ACEPTA_RECOGIDA() As String
            Get
                Return _ACEPTA_RECOGIDA
            End Get
            Set(ByVal value As String)
                _ACEPTA_RECOGIDA = value
                OnPropertyChanged("ACEPTA_RECOGIDA")
            End Set
        End Property
        ''' <summary>
        ''' There is no object-level message. Per-property messages come only through Item, so a
        ''' consumer that reads just Error always sees Nothing.
        ''' </summary>
        Public ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' This is the IDataErrorInfo indexer that data binding queries with a property name. The
        ''' work is delegated to GetValidationError, which returns Nothing for names it does not
        ''' check.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
            Get
                Return GetValidationError(columnName)
            End Get
        End Property
        ''' <summary>
        ''' True only when none of the three keys yields a message. Any empty or malformed thickness
        ''' makes it False.
        ''' </summary>
        Public ReadOnly Property IsValid() As Boolean
            Get
                ' Returns at the first key with a message. Each pass re-runs the regex and the
                ' numeric comparison, so the result always reflects the current field values.
                For Each propertyName As String In ValidatedProperties

                    If Not String.IsNullOrEmpty(GetValidationError(propertyName)) Then
                        Return False
                    End If
                Next

                Return True
            End Get
        End Property


        Private Function GetValidationError(ByVal propertyName As String) As String

            ' A name outside the list, for example "KUNNR", returns Nothing before any Case is
            ' tried. Such properties never report errors.
            If Array.IndexOf(ValidatedProperties, propertyName) < 0 Then
                Return Nothing
            End If

            ' This stays Nothing only if no Case matches. That cannot happen once the guard above
            ' has passed, because all three listed names have a Case.
            Dim error_ As String = Nothing

            Select Case propertyName
                Case "ESP_R_METAL_CTE"
                    ' Each customer thickness is checked against its own reference pair, never
                    ' against another pair's value.
                    error_ = Me.ValidateESPESOR(ESP_R_METAL_CTE, ESP_R_METAL_CYLAREL)
                Case "ESP_R_NYLON_CTE"
                    error_ = Me.ValidateESPESOR(ESP_R_NYLON_CTE, ESP_R_NYLON_CYLAREL)
                Case "ESP_B_PLANO_CTE"
                    error_ = Me.ValidateESPESOR(ESP_B_PLANO_CTE, ESP_B_PLANO_CYLAREL)
            End Select

            ' A valid thickness yields "" rather than Nothing. IsValid uses String.IsNullOrEmpty,
            ' which treats both the same way.
            Return error_
        End Function

        ''' <summary>
        ''' Returns a message when the value is empty, malformed, or numerically below compare, and
        ''' "" otherwise. An empty compare skips the minimum check.
        ''' </summary>
        Private Function ValidateESPESOR(ByVal value As String, ByVal compare As String) As String

            ' Accepts one to three digits, optionally followed by one '.' or ',' and up to two
            ' more digits, e.g. "2", "2.2", "2,25", "150".
            Dim expression As New Regex("^([0-9]{1,3})([.,]{1})?([0-9]{1,2})?$")

            ' Unlike the e-mail check, an empty thickness is an error.
            If Not String.IsNullOrEmpty(value) Then

                ' Examples: "2.255" fails because it has three decimals, "1000" fails because it
                ' has four digits, and "-1" and "2mm" fail. "2." passes, because the digits after
                ' the separator are optional.
                If Not expression.IsMatch(value) Then

                    ' The format message is returned at once, so the minimum comparison is never
                    ' reached for a malformed value.
                    Return My.Resources.Literales.no_esta_bien_formado
                End If


                ' The reference string is not matched against the pattern. Only its emptiness
                ' decides whether the comparison runs.
                If Not String.IsNullOrEmpty(compare) Then
                    ' Both strings have ',' and '.' swapped for the current culture's separator so CDbl
                    ' reads them in that culture. For example, under a comma culture "2.2" becomes
                    ' "2,2" = 2.2, and a value of "2,0" is below it.
                    compare = compare.Replace(",", ".").Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                    ' The order of the two Replace calls matters: commas first become dots, then
                    ' every dot becomes the culture separator. Under a dot culture, "2,25"
                    ' therefore ends as "2.25", and either input style yields the same number.
                    value = value.Replace(",", ".").Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)

                    ' Equal values pass; only a strictly smaller value is rejected.
                    If CDbl(value) < CDbl(compare) Then

                        ' Reached, for example, with value "2,0" against compare "2.2". Both
                        ' convert to numbers, and 2.0 < 2.2.
                        Return My.Resources.Literales.espesor_inferior_al_recomendado
                    End If
                End If

            Else
                ' A Nothing or empty value gets the same message as a malformed one. A caller
                ' cannot tell the two cases apart.
                Return My.Resources.Literales.no_esta_bien_formado
            End If

            ' Reached when the value is well formed and either the reference is empty or the value
            ' is not below it.
            Return ""
        End Function

        ''' <summary>
        ''' Resets to the default configuration. Each _CTE thickness starts equal to its _CYLAREL
        ''' reference, so the minimum comparison does not fail on the defaults.
        ''' </summary>
        Public Sub Configuracion_INIT()
            ' Only properties whose setters call OnPropertyChanged notify listeners during this
            ' reset. MANDT, VKORG, VTWEG and OPCION change silently.
            MANDT = "040"
            VKORG = "0803"
            VTWEG = "06"
            OPCION = "FFS"
            ENTRA_JERGA = "1"
            DIAS_PTE_VL = 0
            ' KUNNR and TIP_VAL are cleared to "" rather than Nothing.
            KUNNR = ""
            TIP_VAL = ""

            TIPO_ALT = "A"
            PRECAL_COTAS = "N"
            ' Each _CTE value is set before its _CYLAREL value. The _CTE change notification is
            ' therefore raised while the reference still holds its previous value.
            ESP_B_PLANO_CTE = "1.5"
            ' With both values set to "1.5", the comparison in ValidateESPESOR sees equal numbers,
            ' so no message results.
            ESP_B_PLANO_CYLAREL = "1.5"
            ' The OTROS pair is given defaults even though neither value takes part in validation.
            ESP_OTROS_CTE = "0.5"
            ESP_OTROS_CYLAREL = "0.5"
            ' Traced after this method: each _CTE value matches the pattern and equals its
            ' reference. All three keys then return "", and IsValid is True.
            ESP_R_METAL_CTE = "2.2"
            ESP_R_METAL_CYLAREL = "2.2"
            ESP_R_NYLON_CTE = "1.5"
            ESP_R_NYLON_CYLAREL = "1.5"

        End Sub

    End Class
End Namespace
