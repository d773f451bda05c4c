' Holds one return message record as plain properties: type, ID, code, number, message text, log
' references and four variable parts. Every property is a String except LOG_MSG_NO, which is an
' Integer. No property is converted or checked on get or set. clsRecetasLista keeps single
' instances in oRETURN and cRETURN and a list of them in listTRETURN.
Namespace Estructuras
Public Class clsBAPIRET1
    ' clase utilizada para recbir los errores de SAP.
    Private _TYPE As String
    ''' <summary>
    ''' TYPE is a plain String with no allowed set of values enforced here, and a new instance
    ''' leaves it Nothing until it is assigned.
    ''' </summary>
    Public Property TYPE As String
        Get
            Return _TYPE
        End Get
        Set(ByVal value As String)
            _TYPE = value
        End Set
    End Property

    Private _ID As String
    Public Property ID As String
        Get
            Return _ID
        End Get
        Set(ByVal value As String)
            _ID = value
        End Set
    End Property

    Private _CODE As String
    Public Property CODE As String
        Get
            Return _CODE
        End Get
        Set(ByVal value As String)
            _CODE = value
        End Set
    End Property

    ''' <summary>
    ''' Stored and exposed as String, so the value is kept exactly as received.
    ''' </summary>
    Private _NUMBER As String
    Public Property NUMBER As String
        Get
            Return _NUMBER
        End Get
        Set(ByVal value As String)
            ' The text is kept as given, leading zeros and empty values included.
            _NUMBER = value
        End Set
    End Property

    Private _MESSAGE As String
    Public Property MESSAGE As String
        Get
            Return _MESSAGE
        End Get
        Set(ByVal value As String)
            _MESSAGE = value
        End Set
    End Property

    Private _LOG_NO As String
    Public Property LOG_NO As String
        Get
            Return _LOG_NO
        End Get
        Set(ByVal value As String)
            _LOG_NO = value
        End Set
    End Property

    ''' <summary>
    ''' This is the only Integer field, so an unset record reads 0 here while every string field
    ''' reads Nothing.
    ''' </summary>
    Private _LOG_MSG_NO As Integer
    Public Property LOG_MSG_NO As Integer
        Get
            Return _LOG_MSG_NO
        End Get
        Set(ByVal value As Integer)
            _LOG_MSG_NO = value
        End Set
    End Property

    ''' <summary>
    ''' MESSAGE_V1 to MESSAGE_V4 are four separate text slots kept apart from MESSAGE. Nothing here
    ''' merges them into MESSAGE, so a caller that wants them inside the text must combine them
    ''' itself.
    ''' </summary>
    Private _MESSAGE_V1 As String
    Public Property MESSAGE_V1 As String
        Get
            Return _MESSAGE_V1
        End Get
        Set(ByVal value As String)
            _MESSAGE_V1 = value
        End Set
    End Property

    Private _MESSAGE_V2 As String
    Public Property MESSAGE_V2 As String
        Get
            Return _MESSAGE_V2
        End Get
        Set(ByVal value As String)
            _MESSAGE_V2 = value
        End Set
    End Property

    Private _MESSAGE_V3 As String
    Public Property MESSAGE_V3 As String
        Get
            Return _MESSAGE_V3
        End Get
        Set(ByVal value As String)
            _MESSAGE_V3 = value
        End Set
    End Property

    Private _MESSAGE_V4 As String
    Public Property MESSAGE_V4 As String
        Get
            Return _MESSAGE_V4
        End Get
        Set(ByVal value As String)
            _MESSAGE_V4 = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, like the other fields; nothing in this class sets or reads it.
    ''' </summary>
    Private _INET_FOCO As String
    Public Property INET_FOCO As String
        Get
            Return _INET_FOCO
        End Get
        Set(ByVal value As String)
            _INET_FOCO = value
        End Set
    End Property
End Class
End Namespace
