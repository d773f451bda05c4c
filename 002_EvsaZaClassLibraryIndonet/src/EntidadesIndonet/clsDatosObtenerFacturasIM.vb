' Groups text codes, a start and end Date, document numbers and the sIP and sIdioma strings, which
' a caller fills before passing the object on. The values are only stored: no setter validates,
' trims, pads or notifies, even though the class inherits Bindable.
Namespace EntidadesIndonet
Public Class clsDatosObtenerFacturasIM : Inherits Bindable
#Region "Campos"
    Private _sClienteManager As String
    Private _sSolicitante As String
    Private _org_ventas As String
    Private _sCanal As String
    Private _sSector As String
    ''' <summary>
    ''' Both Date fields have no initializer and start at Date.MinValue, the Date default, so an
    ''' unset start or end date cannot be told apart from a deliberate minimum date.
    ''' </summary>
    Private _dFechaInicio As Date
    Private _dFechaFin As Date
    Private _sTipoFactura As String
    Private _sAlbaran As String
    Private _sPedido As String
    Private _sReferencia As String
    Private _sFactura As String
    Private _sIP As String
    Private _sIdioma As String
#End Region
#Region "Propiedades"
    ''' <summary>
    ''' Properties declared without an access modifier, like this one, are still Public, because VB
    ''' class members declared with Property default to Public.
    ''' </summary>
    Property sClienteManager() As String
        Get
            Return _sClienteManager
        End Get
        Set(ByVal Value As String)
            _sClienteManager = Value
        End Set
    End Property
    Property sSolicitante() As String
        Get
            Return _sSolicitante
        End Get
        Set(ByVal Value As String)
            _sSolicitante = Value
        End Set
    End Property
    Public Property org_ventas() As String
        Get
            Return _org_ventas
        End Get
        Set(ByVal Value As String)
            _org_ventas = Value
        End Set
    End Property
    Property sCanal() As String
        Get
            Return _sCanal
        End Get
        Set(ByVal Value As String)
            _sCanal = Value
        End Set
    End Property
    Property sSector() As String
        Get
            Return _sSector
        End Get
        Set(ByVal Value As String)
            _sSector = Value
        End Set
    End Property
    ''' <summary>
    ''' Start and end dates are stored as given, and the class keeps no rule that dFechaInicio comes
    ''' before dFechaFin, so any ordering between them is up to whoever fills the object.
    ''' </summary>
    Public Property dFechaInicio() As Date
        Get
            Return _dFechaInicio
        End Get
        Set(ByVal Value As Date)
            _dFechaInicio = Value
        End Set
    End Property
    Public Property dFechaFin() As Date
        Get
            Return _dFechaFin
        End Get
        Set(ByVal Value As Date)
            _dFechaFin = Value
        End Set
    End Property
    Property sTipoFactura() As String
        Get
            Return _sTipoFactura
        End Get
        Set(ByVal Value As String)
            _sTipoFactura = Value
        End Set
    End Property
    Property sAlbaran() As String
        Get
            Return _sAlbaran
        End Get
        Set(ByVal Value As String)
            _sAlbaran = Value
        End Set
    End Property
    Property sPedido() As String
        Get
            Return _sPedido
        End Get
        Set(ByVal Value As String)
            _sPedido = Value
        End Set
    End Property
    Property sReferencia() As String
        Get
            Return _sReferencia
        End Get
        Set(ByVal Value As String)
            _sReferencia = Value
        End Set
    End Property
    Property sFactura() As String
        Get
            Return _sFactura
        End Get
        Set(ByVal p_sFactura As String)
            _sFactura = p_sFactura
        End Set
    End Property
    Public Property sIP() As String
        Get
            Return _sIP
        End Get
        Set(ByVal Value As String)
            _sIP = Value
        End Set
    End Property
    Public Property sIdioma As String
        Get
            Return _sIdioma
        End Get
        Set(value As String)
            _sIdioma = value
        End Set
    End Property
#End Region
End Class
End Namespace
