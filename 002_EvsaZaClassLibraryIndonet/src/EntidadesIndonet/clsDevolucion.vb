' Plain storage with no base class, constructor, validation or change notification: each property
' reads and writes one private field and nothing else.
Namespace EntidadesIndonet
Public Class clsDevolucion
    Private _cliente As String
    Private _numpedido As String
    Private _lentes As String
    Private _motivo As String
    Private _observaciones As String
    ''' <summary>
    ''' PEDIRRECOGIDA starts False and FECHACLIENTE starts at Date.MinValue, the VB defaults, so an
    ''' untouched instance still reports concrete values for these two instead of Nothing.
    ''' </summary>
    Private _pedirrecogida As Boolean
    Private _fechaCliente As Date
    Private _ofertadevolucion As String
    ''' <summary>
    ''' The string fields, MENSAJEERROR included, start as Nothing; the class only carries the
    ''' message and never sets it itself.
    ''' </summary>
    Private _mensajeerror As String
    Public Property CLIENTE() As String
        Get
            Return _cliente
        End Get
        Set(ByVal Value As String)
            _cliente = Value
        End Set
    End Property
    Public Property NUMPEDIDO() As String
        Get
            Return _numpedido
        End Get
        Set(ByVal Value As String)
            _numpedido = Value
        End Set
    End Property
    Public Property LENTES() As String
        Get
            Return _lentes
        End Get
        Set(ByVal Value As String)
            _lentes = Value
        End Set
    End Property
    Public Property MOTIVO() As String
        Get
            Return _motivo
        End Get
        Set(ByVal Value As String)
            _motivo = Value
        End Set
    End Property
    Public Property OBSERVACIONES() As String
        Get
            Return _observaciones
        End Get
        Set(ByVal Value As String)
            _observaciones = Value
        End Set
    End Property
    Public Property PEDIRRECOGIDA() As Boolean
        Get
            Return _pedirrecogida
        End Get
        Set(ByVal Value As Boolean)
            _pedirrecogida = Value
        End Set
    End Property
    Public Property FECHACLIENTE() As Date
        Get
            Return _fechaCliente
        End Get
        Set(ByVal Value As Date)
            _fechaCliente = Value
        End Set
    End Property
    Public Property OFERTADEVOLUCION() As String
        Get
            Return _ofertadevolucion
        End Get
        Set(ByVal Value As String)
            _ofertadevolucion = Value
        End Set
    End Property
    ''' <summary>
    ''' Check MENSAJEERROR for Nothing before using it, because it stays Nothing until some caller
    ''' assigns it.
    ''' </summary>
    Public Property MENSAJEERROR() As String
        Get
            Return _mensajeerror
        End Get
        Set(ByVal Value As String)
            _mensajeerror = Value
        End Set
    End Property
End Class
End Namespace
