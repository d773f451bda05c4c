' Holds three text values, SPDNR plus the two URL strings URL_PRI and URL_PUB, each with a plain
' getter and setter. Nothing is checked or derived, and unlike clsZLISTPEDIDOS this class inherits
' nothing and makes no change calls.
Namespace Estructuras
Public Class clsZMM_TRANSPORT

    Private _SPDNR As String 'Identificador del Transportista'
    Property SPDNR() As String
        Get
            SPDNR = _SPDNR
        End Get
        Set(ByVal SPDNR As String)
            _SPDNR = SPDNR
        End Set
    End Property
    Private _URL_PRI As String
    Property URL_PRI() As String
        Get
            URL_PRI = _URL_PRI
        End Get
        Set(ByVal URL_PRI As String)
            _URL_PRI = URL_PRI
        End Set
    End Property
    Private _URL_PUB As String
    Property URL_PUB() As String
        Get
            URL_PUB = _URL_PUB
        End Get
        Set(ByVal URL_PUB As String)
            _URL_PUB = URL_PUB
        End Set
    End Property
End Class
End Namespace
