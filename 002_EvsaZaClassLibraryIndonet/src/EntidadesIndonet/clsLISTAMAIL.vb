' Holds one mail-list record as six independent string properties. Each property is a plain
' get/set over its own private field, with no validation, formatting or change notification.
' Nothing links the fields, so a caller can fill any subset in any order.
Namespace EntidadesIndonet
    Public Class clsLISTAMAIL
        ''' <summary>
        ''' None of the backing fields has an initializer, so every property returns Nothing until
        ''' it is assigned. Readers of CLIENTE, EMAIL and the rest must allow for that.
        ''' </summary>
        Private _CLIENTE As String
        Private _CONSNUMBER As String
        Private _EMAIL As String
        Private _PARTNEREMPLOYEEID As String
        Private _EMAIL_CURSO As String
        Private _EMAIL_REPARTO As String


        Public Property CLIENTE() As String
            Get
                Return _CLIENTE
            End Get
            Set(ByVal value As String)
                _CLIENTE = value
            End Set
        End Property

        Public Property CONSNUMBER() As String
            Get
                Return _CONSNUMBER
            End Get
            Set(ByVal value As String)
                _CONSNUMBER = value
            End Set
        End Property

        Public Property EMAIL() As String
            Get
                Return _EMAIL
            End Get
            Set(ByVal value As String)
                _EMAIL = value
            End Set
        End Property

        Public Property PARTNEREMPLOYEEID() As String
            Get
                Return _PARTNEREMPLOYEEID
            End Get
            Set(ByVal value As String)
                _PARTNEREMPLOYEEID = value
            End Set
        End Property

        Public Property EMAIL_CURSO() As String
            Get
                Return _EMAIL_CURSO
            End Get
            Set(ByVal value As String)
                _EMAIL_CURSO = value
            End Set
        End Property

        Public Property EMAIL_REPARTO() As String
            Get
                Return _EMAIL_REPARTO
            End Get
            Set(ByVal value As String)
                _EMAIL_REPARTO = value
            End Set
        End Property


    End Class
End Namespace
