' Holds one header row that derives from Bindable. Only SELECCION and REF_CLIENT raise
' property-change notifications; every other property is auto-implemented and changes silently.
Namespace Estructuras
Public Class clsZSS_RCTA_HD
    Inherits Bindable

    Private _SELECCION As Boolean

    Public Property SELECCION As Boolean
        Get
            Return _SELECCION
        End Get
        Set(value As Boolean)
            _SELECCION = value
            OnPropertyChanged("SELECCION")
        End Set
    End Property

    Public Property MANDT As String
    Public Property KUNNR As String
    Public Property RECETA As Integer
    Public Property ZFECHA_GRA As Date
    Public Property ZHORA_GRA As String

    Public Property REF_CLIENT As String
        Get
            Return _REF_CLIENT
        End Get
        Set(value As String)
            _REF_CLIENT = value
            OnPropertyChanged("REF_CLIENT")
        End Set
    End Property

    Public Property KUNWE As String
    Public Property OBSERV As String
    Public Property ESTADO As String
    Public Property PROD As String

    ''' <summary>
    ''' This is the backing field for REF_CLIENT; it is declared after its use, which VB allows at
    ''' class level.
    ''' </summary>
    Private _REF_CLIENT As String

End Class
End Namespace
