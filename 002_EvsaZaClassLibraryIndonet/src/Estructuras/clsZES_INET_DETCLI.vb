' Keeps per-customer settings as notifying string properties and reports thickness errors through
' IDataErrorInfo. A caller asks Item with a property name; GetValidationError returns Nothing for
' any name outside ValidatedProperties and otherwise passes the customer value and its minimum to
' ValidateESPESOR. That method answers an empty string when the value is acceptable or a message
' from the Literales resources when not. IsValid runs the same check over every validated name and
' treats both Nothing and an empty string as no error.
Imports System.Text.RegularExpressions
Imports System.ComponentModel

Namespace Estructuras
''' <summary>
''' Per-customer settings. The three *_CTE thicknesses are checked through IDataErrorInfo, using the
''' matching *_CYLAREL values as minimums.
''' </summary>
Public Class clsZES_INET_DETCLI
    Inherits Bindable
    Implements IDataErrorInfo

    ''' <summary>
    ''' CLIENTE is auto-implemented and raises no change notification, unlike the properties that
    ''' follow.
    ''' </summary>
    Public Property CLIENTE As String


    Private _TIP_VAL As String
    Public Property TIP_VAL As String
        Get
            Return _TIP_VAL
        End Get
        Set(value As String)
            _TIP_VAL = value
            OnPropertyChanged("TIP_VAL")
        End Set
    End Property


    Private _ESP_R_METAL_CTE As String
    Public Property ESP_R_METAL_CTE As String
        Get
            Return _ESP_R_METAL_CTE
        End Get
        Set(value As String)
            _ESP_R_METAL_CTE = value
            OnPropertyChanged("ESP_R_METAL_CTE")
        End Set
    End Property

    Private _ESP_R_NYLON_CTE As String
    Public Property ESP_R_NYLON_CTE As String
        Get
            Return _ESP_R_NYLON_CTE
        End Get
        Set(value As String)
            _ESP_R_NYLON_CTE = value
            OnPropertyChanged("ESP_R_NYLON_CTE")
        End Set
    End Property


    Private _ESP_B_PLANO_CTE As String
    Public Property ESP_B_PLANO_CTE As String
        Get
            Return _ESP_B_PLANO_CTE
        End Get
        Set(value As String)
            _ESP_B_PLANO_CTE = value
            OnPropertyChanged("ESP_B_PLANO_CTE")
        End Set
    End Property


    ''' <summary>
    ''' Minimums used by ValidateESPESOR; setting one notifies only under its own name, so the error
    ''' for the matching *_CTE property is recomputed only when a caller next asks for it.
    ''' </summary>
    Private _ESP_R_METAL_CYLAREL As String
    Public Property ESP_R_METAL_CYLAREL As String
        Get
            Return _ESP_R_METAL_CYLAREL
        End Get
        Set(value As String)
            _ESP_R_METAL_CYLAREL = value
            OnPropertyChanged("ESP_R_METAL_CYLAREL")
        End Set
    End Property

    Private _ESP_R_NYLON_CYLAREL As String
    Public Property ESP_R_NYLON_CYLAREL As String
        Get
            Return _ESP_R_NYLON_CYLAREL
        End Get
        Set(value As String)
            _ESP_R_NYLON_CYLAREL = value
            OnPropertyChanged("ESP_R_NYLON_CYLAREL")
        End Set
    End Property

    Private _ESP_B_PLANO_CYLAREL As String
    Public Property ESP_B_PLANO_CYLAREL As String
        Get
            Return _ESP_B_PLANO_CYLAREL
        End Get
        Set(value As String)
            _ESP_B_PLANO_CYLAREL = value
            OnPropertyChanged("ESP_B_PLANO_CYLAREL")
        End Set
    End Property

    Private _PRECAL_COTAS As String
    Public Property PRECAL_COTAS As String
        Get
            Return _PRECAL_COTAS
        End Get
        Set(value As String)
            _PRECAL_COTAS = value
            OnPropertyChanged("PRECAL_COTAS")
        End Set
    End Property

    Private _ENTRA_JERGA As String
    Public Property ENTRA_JERGA As String
        Get
            Return _ENTRA_JERGA
        End Get
        Set(value As String)
            _ENTRA_JERGA = value
            OnPropertyChanged("ENTRA_JERGA")
        End Set
    End Property

    Private _TIPO_ALT As String
    Public Property TIPO_ALT As String
        Get
            Return _TIPO_ALT
        End Get
        Set(value As String)
            _TIPO_ALT = value
            OnPropertyChanged("TIPO_ALT")
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other settings this is an Integer, so it starts at 0 rather than Nothing.
    ''' </summary>
    Private _DIAS_PTE_VL As Integer
    Public Property DIAS_PTE_VL As Integer
        Get
            Return _DIAS_PTE_VL
        End Get
        Set(value As Integer)
            _DIAS_PTE_VL = value
            OnPropertyChanged("DIAS_PTE_VL")
        End Set
    End Property

    Private _MONTURAS As String
    Public Property MONTURAS As String
        Get
            Return _MONTURAS
        End Get
        Set(value As String)
            _MONTURAS = value
            OnPropertyChanged("MONTURAS")
        End Set
    End Property

    Private _BISEL_DEF As String
    Public Property BISEL_DEF As String
        Get
            Return _BISEL_DEF
        End Get
        Set(value As String)
            _BISEL_DEF = value
            OnPropertyChanged("BISEL_DEF")
        End Set
    End Property

    Private _ISOTIPO As String
    Public Property ISOTIPO As String
        Get
            Return _ISOTIPO
        End Get
        Set(value As String)
            _ISOTIPO = value
            OnPropertyChanged("ISOTIPO")
        End Set
    End Property


    Private _ACEPTA_RECOGIDA As String
    Public Property ACEPTA_RECOGIDA As String
        Get
            Return _ACEPTA_RECOGIDA
        End Get
        Set(value As String)
            _ACEPTA_RECOGIDA = value
            OnPropertyChanged("ACEPTA_RECOGIDA")
        End Set
    End Property

    Private _FLAG_RECOGIDA As String
    Public Property FLAG_RECOGIDA As String
        Get
            Return _FLAG_RECOGIDA
        End Get
        Set(value As String)
            _FLAG_RECOGIDA = value
            OnPropertyChanged("FLAG_RECOGIDA")
        End Set
    End Property

    Private _PVO_REC_MONT As String
    Public Property PVO_REC_MONT As String
        Get
            Return _PVO_REC_MONT
        End Get
        Set(value As String)
            _PVO_REC_MONT = value
            OnPropertyChanged("PVO_REC_MONT")
        End Set
    End Property

    Private _PVO_REC_GAR As String
    Public Property PVO_REC_GAR As String
        Get
            Return _PVO_REC_GAR
        End Get
        Set(value As String)
            _PVO_REC_GAR = value
            OnPropertyChanged("PVO_REC_GAR")
        End Set
    End Property


#Region " Error Handling "

    ''' <summary>
    ''' No object-level error is reported; all errors come per property through Item.
    ''' </summary>
    Public ReadOnly Property [Error]() As String Implements IDataErrorInfo.Error
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Default member, so obj("ESP_R_METAL_CTE") returns that property's message; names that are
    ''' not validated give Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
        Get
            Return Me.GetValidationError(columnName)
        End Get
    End Property

    ''' <summary>
    ''' Entries must match both the property names and the Case labels in GetValidationError
    ''' exactly; a name left out is never checked and IsValid ignores it.
    ''' </summary>
    Private ReadOnly ValidatedProperties() As String = _
        {"ESP_R_METAL_CTE", "ESP_R_NYLON_CTE", "ESP_B_PLANO_CTE"}

    Public ReadOnly Property IsValid() As Boolean
        Get
            For Each [property] As String In ValidatedProperties
                ' Stops at the first property with a message; an empty minimum makes
                ' ValidateESPESOR return an empty string, which counts as valid.
                If Not String.IsNullOrEmpty(GetValidationError([property])) Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property

    Private Function GetValidationError(ByVal propertyName As String) As String
        ' Early exit for names not in the list, such as TIP_VAL, so the Select below only sees
        ' validated names.
        If Array.IndexOf(ValidatedProperties, propertyName) < 0 Then
            Return Nothing
        End If

        Dim result As String = Nothing

        Select Case propertyName
            Case "ESP_R_METAL_CTE"
                result = ValidateESPESOR(Me.ESP_R_METAL_CTE, ESP_R_METAL_CYLAREL)
            Case "ESP_R_NYLON_CTE"
                result = ValidateESPESOR(Me.ESP_R_NYLON_CTE, ESP_R_NYLON_CYLAREL)
            Case "ESP_B_PLANO_CTE"
                result = ValidateESPESOR(Me.ESP_B_PLANO_CTE, ESP_B_PLANO_CYLAREL)
        End Select
        Return result
    End Function


    Private Function ValidateESPESOR(ByVal value As String, ByVal compare As String) As String
        ' Accepts one to three digits, optionally followed by a single '.' or ',' and one or two
        ' more digits; for example 2.2 and 15,75 match, while 2.255 and an empty string do not.
        Dim _regex As New Regex("^([0-9]{1,3})([.,]{1})?([0-9]{1,2})?$")
        ' With no minimum there is nothing to compare against, so the value is accepted without
        ' its format being checked, even when empty or malformed.
        If String.IsNullOrEmpty(compare) Then
            Return ""
        End If


        If Not String.IsNullOrEmpty(value) Then
            ' A malformed value is rejected before CDbl, so the conversion below only sees digit
            ' strings with at most one separator.
            If Not _regex.IsMatch(value) Then
                Return My.Resources.Literales.no_esta_bien_formado
            End If

            If Not String.IsNullOrEmpty(compare) Then
                ' CDbl parses with the current culture, so '.' and ',' are first replaced by that culture's
                ' currency decimal separator. Example: in a culture using ',', "1.4" becomes "1,4"
                ' and "1.5" becomes "1,5"; since 1.4 < 1.5, the below-recommended message is
                ' returned.
                compare = compare.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator).Replace(",", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                value = value.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator).Replace(",", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                ' Example: value 2.3 against minimum 2.2 is not below, so the check falls through
                ' and the method returns an empty string.
                If CDbl(value) < CDbl(compare) Then
                    Return My.Resources.Literales.espesor_inferior_al_recomendado
                End If
            End If
        Else
            ' An empty value is reported as malformed, not as below the minimum, whenever a
            ' minimum is set.
            Return My.Resources.Literales.no_esta_bien_formado
        End If
        Return ""
    End Function

#End Region


    ''' <summary>
    ''' Each *_CTE value starts equal to its *_CYLAREL minimum (1.5, 2.2, 1.5). Equal is not below,
    ''' so a freshly reset object passes validation.
    ''' </summary>
    Public Sub Detalles_INIT()
        ' BISEL_DEF, ISOTIPO, ACEPTA_RECOGIDA, FLAG_RECOGIDA, PVO_REC_MONT and PVO_REC_GAR are not
        ' touched here and keep whatever values they had.
        Me.ENTRA_JERGA = ""
        Me.DIAS_PTE_VL = 0
        Me.MONTURAS = ""
        Me.CLIENTE = ""
        Me.TIP_VAL = ""
        Me.PRECAL_COTAS = "N"
        Me.TIPO_ALT = "A"
        ' Each *_CTE is assigned before its *_CYLAREL, so an error read during the *_CTE
        ' notification is computed against the previous minimum, not the final pair.
        Me.ESP_B_PLANO_CTE = "1.5"
        Me.ESP_B_PLANO_CYLAREL = "1.5"
        Me.ESP_R_METAL_CTE = "2.2"
        Me.ESP_R_METAL_CYLAREL = "2.2"
        Me.ESP_R_NYLON_CTE = "1.5"
        Me.ESP_R_NYLON_CYLAREL = "1.5"
    End Sub

End Class
End Namespace
