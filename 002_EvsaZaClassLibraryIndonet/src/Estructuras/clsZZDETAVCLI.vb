' Holds one set of order and customer-contact settings as bindable properties, and exposes
' per-property validation through IDataErrorInfo. Datospedido_INIT fills every field with fixed
' defaults. When a binding asks Item for a column name, the request reaches GetValidationError.
' That method checks only the names listed in ValidatedProperties and routes EMAIL to
' ValidateEMAIL, and IsValid runs the same check over that list. Only the EMAIL setter raises
' PropertyChanged, so only that property prompts bound views to re-read its value and its error.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace Estructuras
    Public Class clsZZDETAVCLI
        Inherits Bindable
        Implements IDataErrorInfo
        Private _OPCION As String
        Private _PRIORIDAD As Integer
        Private _ORG As String
        Private _CANAL As String
        Private _SECTOR As String
        Private _CANTIDAD As String
        Private _ZDESC_TXT As String
        Private _TIPO_PED As String
        Private _BLOQ_ENTR As String
        Private _ORG_ALT As String
        Private _CANAL_ALT As String
        Private _SECTOR_ALT As String
        Private _TIPO_P_ALT As String
        Private _BLOQ_E_ALT As String
        Private _CATALOGO As String
        Private _PROMOCION As String
        Private _FLAG_VERT As String
        Private _EMAIL As String
        Private _TELEFONO As String

        ''' <summary>
        ''' This list drives both IsValid and the early exit in GetValidationError. A name added
        ''' here also needs a Case in GetValidationError, or it is always reported as valid.
        ''' </summary>
        Private ReadOnly ValidatedProperties() As String = _
           {"EMAIL"}

        Public Property OPCION() As String
            Get
                Return _OPCION
            End Get
            Set(ByVal value As String)
                _OPCION = value
            End Set
        End Property
        Public Property PRIORIDAD() As Integer
            Get
                Return _PRIORIDAD
            End Get
            Set(ByVal value As Integer)
                _PRIORIDAD = value
            End Set
        End Property
        Public Property ORG() As String
            Get
                Return _ORG
            End Get
            Set(ByVal value As String)
                _ORG = value
            End Set
        End Property
        Public Property CANAL() As String
            Get
                Return _CANAL
            End Get
            Set(ByVal value As String)
                _CANAL = value
            End Set
        End Property
        Public Property SECTOR() As String
            Get
                Return _SECTOR
            End Get
            Set(ByVal value As String)
                _SECTOR = value
            End Set
        End Property
        Public Property CANTIDAD() As String
            Get
                Return _CANTIDAD
            End Get
            Set(ByVal value As String)
                _CANTIDAD = value
            End Set
        End Property
        Public Property ZDESC_TXT() As String
            Get
                Return _ZDESC_TXT
            End Get
            Set(ByVal value As String)
                _ZDESC_TXT = value
            End Set
        End Property
        Public Property TIPO_PED() As String
            Get
                Return _TIPO_PED
            End Get
            Set(ByVal value As String)
                _TIPO_PED = value
            End Set
        End Property
        Public Property BLOQ_ENTR() As String
            Get
                Return _BLOQ_ENTR
            End Get
            Set(ByVal value As String)
                _BLOQ_ENTR = value
            End Set
        End Property
        Public Property ORG_ALT() As String
            Get
                Return _ORG_ALT
            End Get
            Set(ByVal value As String)
                _ORG_ALT = value
            End Set
        End Property
        Public Property CANAL_ALT() As String
            Get
                Return _CANAL_ALT
            End Get
            Set(ByVal value As String)
                _CANAL_ALT = value
            End Set
        End Property
        Public Property SECTOR_ALT() As String
            Get
                Return _SECTOR_ALT
            End Get
            Set(ByVal value As String)
                _SECTOR_ALT = value
            End Set
        End Property
        Public Property TIPO_P_ALT() As String
            Get
                Return _TIPO_P_ALT
            End Get
            Set(ByVal value As String)
                _TIPO_P_ALT = value
            End Set
        End Property
        Public Property BLOQ_E_ALT() As String
            Get
                Return _BLOQ_E_ALT
            End Get
            Set(ByVal value As String)
                _BLOQ_E_ALT = value
            End Set
        End Property
        Public Property CATALOGO() As String
            Get
                Return _CATALOGO
            End Get
            Set(ByVal value As String)
                _CATALOGO = value
            End Set
        End Property
        Public Property PROMOCION() As String
            Get
                Return _PROMOCION
            End Get
            Set(ByVal value As String)
                _PROMOCION = value
            End Set
        End Property
        Public Property FLAG_VERT() As String
            Get
                Return _FLAG_VERT
            End Get
            Set(ByVal value As String)
                _FLAG_VERT = value
            End Set
        End Property
        Public Property EMAIL() As String
            Get
                Return _EMAIL
            End Get
            Set(ByVal value As String)
                _EMAIL = value
                ' Raising the event makes a binding re-read EMAIL and re-query Item("EMAIL") for
                ' its error; the other setters raise nothing.
                OnPropertyChanged("EMAIL")
            End Set
        End Property
        Public Property TELEFONO() As String
            Get
                Return _TELEFONO
            End Get
            Set(ByVal value As String)
                _TELEFONO = value
            End Set
        End Property

        ''' <summary>
        ''' Assigns fixed defaults to every property, setting the remaining text fields to the empty
        ''' string rather than Nothing.
        ''' </summary>
        Public Sub Datospedido_INIT()
            OPCION = "FFS"
            PRIORIDAD = 1
            ORG = "0803"
            CANAL = "06"
            SECTOR = "03"
            CANTIDAD = ""
            ZDESC_TXT = "Lentes-IndonetFFS service (Recetas)"
            TIPO_PED = ""
            BLOQ_ENTR = ""
            ORG_ALT = ""
            CANAL_ALT = ""
            SECTOR_ALT = ""
            TIPO_P_ALT = ""
            BLOQ_E_ALT = ""
            CATALOGO = "TERM_INTERNAC"
            PROMOCION = "INDONET.GIF"
            FLAG_VERT = ""
            TELEFONO = ""
            ' Assigning through the property setter, not the field, raises PropertyChanged for
            ' EMAIL once the defaults are in place.
            EMAIL = "customersupport@service.example"

        End Sub
        Public ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error
            Get
                ' Nothing means the object reports no whole-object error; all validation is per
                ' property through Item.
                Return Nothing
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
            Get
                ' A name outside ValidatedProperties gives Nothing, and a valid or empty EMAIL
                ' gives the empty string; bindings treat both as no error.
                Return GetValidationError(columnName)
            End Get
        End Property
        Public ReadOnly Property IsValid() As Boolean
            Get
                ' Stops at the first property with a message; Nothing and the empty string both
                ' count as valid through IsNullOrEmpty.
                For Each propertyName As String In ValidatedProperties

                    If Not String.IsNullOrEmpty(GetValidationError(propertyName)) Then
                        Return False
                    End If
                Next

                Return True
            End Get
        End Property


        Private Function GetValidationError(ByVal propertyName As String) As String

            ' Unlisted names, which here means every property but EMAIL, return Nothing before the
            ' Select is reached.
            If Array.IndexOf(ValidatedProperties, propertyName) < 0 Then
                Return Nothing
            End If

            Dim error_ As String = Nothing

            Select Case propertyName
                Case "EMAIL"
                    error_ = Me.ValidateEMAIL(EMAIL)
            End Select

            Return error_
        End Function

        Private Function ValidateEMAIL(ByVal value As String) As String

            ' The local part must start with a letter and end with a letter or digit, so a single
            ' character is too few. The domain needs two or more characters before a dot, followed
            ' by letters and dots that begin and end with a letter. For example, a one-letter
            ' local part fails, while two letters, an at sign, two letters, a dot and two letters
            ' pass.
            Dim expression As New Regex("^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$")

            ' An empty or null address is accepted, so the field is optional; only a non-empty
            ' value is matched against the pattern.
            If Not String.IsNullOrEmpty(value) Then

                If Not expression.IsMatch(value) Then

                    ' The message comes from the resource file, so its text follows the current UI
                    ' culture.
                    Return My.Resources.Literales.direccion_correo_no_esta_bien_formada
                End If

            End If

            ' The empty string signals a valid address, and IsValid and bindings read it as no
            ' error.
            Return ""
        End Function
    End Class
End Namespace
