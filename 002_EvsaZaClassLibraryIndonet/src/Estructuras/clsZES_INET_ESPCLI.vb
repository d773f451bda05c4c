' Holds thickness settings for a customer and reports errors for ESP_BORDE and ESP_TALADRO through
' IDataErrorInfo, with the same flow as clsZES_INET_DETCLI: Item hands a name to
' GetValidationError, which picks the value and its minimum and asks ValidateESPESOR for an empty
' string or a Literales message. IsValid walks both names and fails on the first message.
' Espesores_INIT sets every thickness equal to its minimum, so a freshly reset object validates.
Imports System.Text.RegularExpressions
Imports System.ComponentModel


Namespace Estructuras
''' <summary>
''' Per-customer thickness settings, validated the same way as clsZES_INET_DETCLI. ESP_BORDE is
''' checked against CYLAREL_ESP_BORDE, and ESP_TALADRO against CYLAREL_ESP_TALADRO.
''' </summary>
Public Class clsZES_INET_ESPCLI
    Inherits Bindable
    Implements IDataErrorInfo

    ''' <summary>
    ''' CLIENTE, BISEL and CLAVE_TLDRO are auto-implemented and raise no change notification.
    ''' </summary>
    Public Property CLIENTE As String
    Public Property BISEL As String
    Public Property CLAVE_TLDRO As String

    Private _ESP_BORDE As String
    Public Property ESP_BORDE As String
        Get
            Return _ESP_BORDE
        End Get
        Set(value As String)
            _ESP_BORDE = value
            OnPropertyChanged("ESP_BORDE")
        End Set
    End Property

    Private _ESP_TALADRO As String
    Public Property ESP_TALADRO As String
        Get
            Return _ESP_TALADRO
        End Get
        Set(value As String)
            _ESP_TALADRO = value
            OnPropertyChanged("ESP_TALADRO")
        End Set
    End Property


    ''' <summary>
    ''' Minimum for ESP_BORDE; its setter notifies only under its own name, not under ESP_BORDE's.
    ''' </summary>
    Private _CYLAREL_ESP_BORDE As String
    Public Property CYLAREL_ESP_BORDE As String
        Get
            Return _CYLAREL_ESP_BORDE
        End Get
        Set(value As String)
            _CYLAREL_ESP_BORDE = value
            OnPropertyChanged("CYLAREL_ESP_BORDE")
        End Set
    End Property

    Private _CYLAREL_ESP_TALADRO As String
    Public Property CYLAREL_ESP_TALADRO As String
        Get
            Return _CYLAREL_ESP_TALADRO
        End Get
        Set(value As String)
            _CYLAREL_ESP_TALADRO = value
            OnPropertyChanged("CYLAREL_ESP_TALADRO")
        End Set
    End Property

#Region " Error Handling "

    Public ReadOnly Property [Error]() As String Implements IDataErrorInfo.Error
        Get
            Return Nothing
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
        Get
            Return Me.GetValidationError(columnName)
        End Get
    End Property

    Private ReadOnly ValidatedProperties() As String = _
        {"ESP_BORDE", "ESP_TALADRO"}

    Public ReadOnly Property IsValid() As Boolean
        Get
            For Each [property] As String In ValidatedProperties
                If Not String.IsNullOrEmpty(GetValidationError([property])) Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property

    Private Function GetValidationError(ByVal propertyName As String) As String
        If Array.IndexOf(ValidatedProperties, propertyName) < 0 Then
            Return Nothing
        End If

        Dim result As String = Nothing

        Select Case propertyName
            Case "ESP_BORDE"
                result = ValidateESPESOR(Me.ESP_BORDE, CYLAREL_ESP_BORDE)
            Case "ESP_TALADRO"
                result = ValidateESPESOR(Me.ESP_TALADRO, CYLAREL_ESP_TALADRO)
        End Select
        Return result
    End Function

    Private Function ValidateESPESOR(ByVal value As String, ByVal compare As String) As String
        Dim _regex As New Regex("^([0-9]{1,3})([.,]{1})?([0-9]{1,2})?$")
        ' No minimum means the value is accepted unchecked, as in clsZES_INET_DETCLI.
        If String.IsNullOrEmpty(compare) Then
            Return ""
        End If

        If Not String.IsNullOrEmpty(value) Then
            If Not _regex.IsMatch(value) Then
                Return My.Resources.Literales.no_esta_bien_formado
            End If

            If Not String.IsNullOrEmpty(compare) Then
                ' Commas become dots first and then every dot becomes the culture's decimal
                ' separator; for example 0,5 becomes 0.5 and then 0,5 again in a culture using
                ' ',', while it ends as 0.5 in a culture using '.'.
                compare = compare.Replace(",", ".").Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                value = value.Replace(",", ".").Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                ' Example with the reset minimum: ESP_TALADRO 1.2 against CYLAREL_ESP_TALADRO 1.5
                ' is below, so the below-recommended message is returned.
                If CDbl(value) < CDbl(compare) Then
                    Return My.Resources.Literales.espesor_inferior_al_recomendado
                End If
            End If
        Else
            ' An empty value is reported as malformed whenever a minimum is set.
            Return My.Resources.Literales.no_esta_bien_formado
        End If
        Return ""
    End Function
#End Region


    Public Sub Espesores_INIT()
        Me.CLAVE_TLDRO = ""
        Me.CLIENTE = ""
        Me.BISEL = ""
        ' These two assignments run before their minimums are set, so an error read during their
        ' notifications is computed against the previous CYLAREL values.
        ESP_BORDE = "0.5"
        ESP_TALADRO = "1.5"
        CYLAREL_ESP_BORDE = "0.5"
        CYLAREL_ESP_TALADRO = "1.5"
    End Sub

End Class
End Namespace
