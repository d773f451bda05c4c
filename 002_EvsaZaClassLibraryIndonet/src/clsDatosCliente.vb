''' <summary>
''' Two classes with identical fields and properties each hold one customer record: the CLIENTE
''' code, NOMBRE, hierarchy and sales-area codes, current and previous levels with their dates, a
''' message and return code, two clsComercial objects, and the ORT01/PSTLZ/REGIO and mail strings.
''' Every string field starts as "", both level dates start at construction time, iRetorno starts at
''' -9 and BLOQ_FIN starts at DateTime.MinValue. NOMBRE upper-cases what it is given, CLIENTESAP
''' derives a zero-padded code from CLIENTE, and all other properties are plain field access.
''' Nothing is shared between the two classes, so a change to one has to be copied to the other by
''' hand.
''' </summary>
Public Class clsDatosCliente
    ''' <summary>
    ''' The field initializers below run as part of construction, so each new instance gets its own
    ''' "" strings, its own two clsComercial objects and the current time in both level dates.
    ''' </summary>
    Public Sub New()

    End Sub
#Region "Campos"
    ''' <summary>
    ''' Because every string starts at "", a fresh instance never returns Nothing from these
    ''' getters, so callers can use string methods on them before anything is set.
    ''' </summary>
    Private _CLIENTE As String = ""
    Private _NOMBRE As String = ""
    Private _JERARQUIA_SUPERIOR As String = ""
    Private _JERARQUIA_L As String = ""
    Private _ORGANIZACION_VENTAS As String = ""
    Private _CANAL_DISTRIBUCION As String = ""
    Private _SECTOR As String = ""
    Private _NIVEL_ACTUAL As String = ""
    ''' <summary>
    ''' Now is read separately for each initializer, so FECHA_NIVEL_ACTUAL and FECHA_NIVEL_ANTERIOR
    ''' can differ by a few ticks; both hold the construction time until a caller sets them.
    ''' </summary>
    Private _FECHA_NIVEL_ACTUAL As DateTime = Now
    Private _NIVEL_ANTERIOR As String = ""
    Private _FECHA_NIVEL_ANTERIOR As DateTime = Now
    Private _TIPO As String = ""
    Private _sMensajeSAP As String = ""
    ''' <summary>
    ''' iRetorno starts at -9 rather than 0, so an untouched instance does not read as a return code
    ''' of 0.
    ''' </summary>
    Private _iRetorno As Integer = -9
    Private _avisado As String = ""
    Private _TIPO_FORM As String = ""
    Private _TIPO_MANT As String = ""
    ''' <summary>
    ''' SU_COMERCIAL and SU_GESTOR each get their own clsComercial, so the two are never the same
    ''' object unless a caller assigns the same one to both.
    ''' </summary>
    Private _SU_COMERCIAL As New clsComercial
    Private _SU_GESTOR As New clsComercial
    Private _PASSWORD As String = ""
    Private _PARA_ACK_PORDEFECTO As String = ""
    Private _BLOQ_NIV As String = ""
    ''' <summary>
    ''' BLOQ_FIN has no initializer, so unlike the two level dates it starts at DateTime.MinValue.
    ''' </summary>
    Private _BLOQ_FIN As DateTime
    Private _ORT01 As String = ""
    Private _PSTLZ As String = ""
    Private _REGIO As String = ""
    Private _SMAIL As String = ""
    Private _SMAILING As String = ""
#End Region
#Region "Propiedades"
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal Value As String)
            _CLIENTE = Value
        End Set
    End Property
    Public Property NOMBRE() As String
        Get
            Return _NOMBRE
        End Get
        Set(ByVal Value As String)
            ' Value.ToString.ToUpper() upper-cases with the current culture, so "abc" is stored as
            ' "ABC" and the getter returns that form. Assigning Nothing throws
            ' NullReferenceException, because ToString is called on it.
            _NOMBRE = Value.ToString.ToUpper()
        End Set
    End Property
    Public Property JERARQUIA_SUPERIOR() As String
        Get
            Return _JERARQUIA_SUPERIOR
        End Get
        Set(ByVal Value As String)
            _JERARQUIA_SUPERIOR = Value
        End Set
    End Property
    Public Property JERARQUIA_L() As String
        Get
            Return _JERARQUIA_L
        End Get
        Set(ByVal Value As String)
            _JERARQUIA_L = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only and derived from CLIENTE on every read; there is no setter, so to change it, set
    ''' CLIENTE.
    ''' </summary>
    ReadOnly Property CLIENTESAP() As String
        Get
            ' Val takes the leading numeric part: "1001" is positive and becomes "0000001001", ""
            ' gives 0 and comes back as "", and "ES12" starts with a letter, gives 0 and is
            ' returned unchanged.
            If Val(_CLIENTE) > 0 Then
                ' Adding ten zeros in front and keeping the rightmost ten pads short codes and
                ' leaves a 10-digit code as it is, but a code longer than ten characters loses its
                ' leading characters.
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property
    Public Property ORGANIZACION_VENTAS() As String
        Get
            Return _ORGANIZACION_VENTAS
        End Get
        Set(ByVal Value As String)
            _ORGANIZACION_VENTAS = Value
        End Set
    End Property
    Public Property CANAL_DISTRIBUCION() As String
        Get
            Return _CANAL_DISTRIBUCION
        End Get
        Set(ByVal Value As String)
            _CANAL_DISTRIBUCION = Value
        End Set
    End Property
    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal Value As String)
            _SECTOR = Value
        End Set
    End Property
    Public Property NIVEL_ACTUAL() As String
        Get
            Return _NIVEL_ACTUAL
        End Get
        Set(ByVal Value As String)
            _NIVEL_ACTUAL = Value
        End Set
    End Property
    Public Property FECHA_NIVEL_ACTUAL() As DateTime
        Get
            Return _FECHA_NIVEL_ACTUAL
        End Get
        Set(ByVal Value As DateTime)
            _FECHA_NIVEL_ACTUAL = Value
        End Set
    End Property
    Public Property NIVEL_ANTERIOR() As String
        Get
            Return _NIVEL_ANTERIOR
        End Get
        Set(ByVal Value As String)
            _NIVEL_ANTERIOR = Value
        End Set
    End Property
    Public Property FECHA_NIVEL_ANTERIOR() As DateTime
        Get
            Return _FECHA_NIVEL_ANTERIOR
        End Get
        Set(ByVal Value As DateTime)
            _FECHA_NIVEL_ANTERIOR = Value
        End Set
    End Property
    ''' <summary>
    ''' TIPO, TIPO_FORM and TIPO_MANT are three independent strings; setting one leaves the others
    ''' as they are.
    ''' </summary>
    Public Property TIPO() As String
        Get
            Return _TIPO
        End Get
        Set(ByVal Value As String)
            _TIPO = Value
        End Set
    End Property
    ''' <summary>
    ''' sMensajeSAP and iRetorno are independent, and nothing here keeps the message and the code in
    ''' step, so set both when recording a result.
    ''' </summary>
    Public Property sMensajeSAP() As String
        Get
            Return _sMensajeSAP
        End Get
        Set(ByVal Value As String)
            _sMensajeSAP = Value
        End Set
    End Property
    Public Property iRetorno() As Integer
        Get
            Return _iRetorno
        End Get
        Set(ByVal Value As Integer)
            _iRetorno = Value
        End Set
    End Property
    Public Property avisado() As String
        Get
            Return _avisado
        End Get
        Set(ByVal Value As String)
            _avisado = Value
        End Set
    End Property
    Public Property TIPO_FORM() As String
        Get
            Return _TIPO_FORM
        End Get
        Set(ByVal Value As String)
            _TIPO_FORM = Value
        End Set
    End Property
    Public Property TIPO_MANT() As String
        Get
            Return _TIPO_MANT
        End Get
        Set(ByVal Value As String)
            _TIPO_MANT = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing here replaces the default object, and later reads of SU_COMERCIAL then
    ''' return Nothing.
    ''' </summary>
    Public Property SU_COMERCIAL() As clsComercial
        Get
            Return _SU_COMERCIAL
        End Get
        Set(ByVal Value As clsComercial)
            _SU_COMERCIAL = Value
        End Set
    End Property
    Public Property SU_GESTOR() As clsComercial
        Get
            Return _SU_GESTOR
        End Get
        Set(ByVal Value As clsComercial)
            _SU_GESTOR = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored and returned exactly as given; the class does not transform PASSWORD in any way.
    ''' </summary>
    Public Property PASSWORD() As String
        Get
            Return _PASSWORD
        End Get
        Set(ByVal Value As String)
            _PASSWORD = Value
        End Set
    End Property
    Public Property PARA_ACK_PORDEFECTO() As String
        Get
            Return _PARA_ACK_PORDEFECTO
        End Get
        Set(ByVal Value As String)
            _PARA_ACK_PORDEFECTO = Value
        End Set
    End Property
    ''' <summary>
    ''' BLOQ_NIV and BLOQ_FIN are separate fields; setting one neither clears nor updates the other.
    ''' </summary>
    Public Property BLOQ_NIV() As String
        Get
            Return _BLOQ_NIV
        End Get
        Set(ByVal Value As String)
            _BLOQ_NIV = Value
        End Set
    End Property
    ''' <summary>
    ''' A value of DateTime.MinValue may simply mean no assignment was made, since nothing inside
    ''' the class writes BLOQ_FIN.
    ''' </summary>
    Public Property BLOQ_FIN() As DateTime
        Get
            Return _BLOQ_FIN
        End Get
        Set(ByVal Value As DateTime)
            _BLOQ_FIN = Value
        End Set
    End Property
    ''' <summary>
    ''' ORT01, PSTLZ and REGIO are plain strings that start as ""; none is checked for length or
    ''' format before it is stored.
    ''' </summary>
    Public Property ORT01() As String
        Get
            Return _ORT01
        End Get
        Set(ByVal Value As String)
            _ORT01 = Value
        End Set
    End Property
    Public Property PSTLZ() As String
        Get
            Return _PSTLZ
        End Get
        Set(ByVal Value As String)
            _PSTLZ = Value
        End Set
    End Property
    Public Property REGIO() As String
        Get
            Return _REGIO
        End Get
        Set(ByVal Value As String)
            _REGIO = Value
        End Set
    End Property
    Public Property SMAIL() As String
        Get
            Return _SMAIL
        End Get
        Set(ByVal Value As String)
            _SMAIL = Value
        End Set
    End Property
    Public Property SMAILING() As String
        Get
            Return _SMAILING
        End Get
        Set(ByVal Value As String)
            _SMAILING = Value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Has the same fields, defaults and rules as clsDatosCliente, repeated member by member rather
''' than inherited, so an instance of one cannot be passed where the other is expected and each
''' class must be edited separately.
''' </summary>
Public Class clsDatosClienteBridaVia
    ''' <summary>
    ''' As in clsDatosCliente, the initializers run here, so each instance gets new clsComercial
    ''' objects and construction-time dates.
    ''' </summary>
    Public Sub New()

    End Sub
#Region "Campos"
    Private _CLIENTE As String = ""
    Private _NOMBRE As String = ""
    Private _JERARQUIA_SUPERIOR As String = ""
    Private _JERARQUIA_L As String = ""
    Private _ORGANIZACION_VENTAS As String = ""
    Private _CANAL_DISTRIBUCION As String = ""
    Private _SECTOR As String = ""
    Private _NIVEL_ACTUAL As String = ""
    ''' <summary>
    ''' Level dates come from Now at construction in this class too, so two instances built at
    ''' different moments carry different default dates.
    ''' </summary>
    Private _FECHA_NIVEL_ACTUAL As DateTime = Now
    Private _NIVEL_ANTERIOR As String = ""
    Private _FECHA_NIVEL_ANTERIOR As DateTime = Now
    Private _TIPO As String = ""
    Private _sMensajeSAP As String = ""
    ''' <summary>
    ''' Uses the same -9 starting value as clsDatosCliente; keep the two classes in step if it
    ''' changes.
    ''' </summary>
    Private _iRetorno As Integer = -9
    Private _avisado As String = ""
    Private _TIPO_FORM As String = ""
    Private _TIPO_MANT As String = ""
    Private _SU_COMERCIAL As New clsComercial
    Private _SU_GESTOR As New clsComercial
    Private _PASSWORD As String = ""
    Private _PARA_ACK_PORDEFECTO As String = ""
    Private _BLOQ_NIV As String = ""
    ''' <summary>
    ''' Has no initializer, so BLOQ_FIN starts at DateTime.MinValue here as well.
    ''' </summary>
    Private _BLOQ_FIN As DateTime
    Private _ORT01 As String = ""
    Private _PSTLZ As String = ""
    Private _REGIO As String = ""
    Private _SMAIL As String = ""
    Private _SMAILING As String = ""
#End Region
#Region "Propiedades"
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal Value As String)
            _CLIENTE = Value
        End Set
    End Property
    Public Property NOMBRE() As String
        Get
            Return _NOMBRE
        End Get
        Set(ByVal Value As String)
            ' Upper-cases the same way as clsDatosCliente.NOMBRE; because ToString is called on
            ' the value, Nothing cannot be assigned.
            _NOMBRE = Value.ToString.ToUpper()
        End Set
    End Property
    Public Property JERARQUIA_SUPERIOR() As String
        Get
            Return _JERARQUIA_SUPERIOR
        End Get
        Set(ByVal Value As String)
            _JERARQUIA_SUPERIOR = Value
        End Set
    End Property
    Public Property JERARQUIA_L() As String
        Get
            Return _JERARQUIA_L
        End Get
        Set(ByVal Value As String)
            _JERARQUIA_L = Value
        End Set
    End Property
    ReadOnly Property CLIENTESAP() As String
        Get
            ' Uses the same derivation as clsDatosCliente: "42" becomes "0000000042", while a
            ' value whose Val is zero or below is returned as stored.
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property
    Public Property ORGANIZACION_VENTAS() As String
        Get
            Return _ORGANIZACION_VENTAS
        End Get
        Set(ByVal Value As String)
            _ORGANIZACION_VENTAS = Value
        End Set
    End Property
    Public Property CANAL_DISTRIBUCION() As String
        Get
            Return _CANAL_DISTRIBUCION
        End Get
        Set(ByVal Value As String)
            _CANAL_DISTRIBUCION = Value
        End Set
    End Property
    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal Value As String)
            _SECTOR = Value
        End Set
    End Property
    Public Property NIVEL_ACTUAL() As String
        Get
            Return _NIVEL_ACTUAL
        End Get
        Set(ByVal Value As String)
            _NIVEL_ACTUAL = Value
        End Set
    End Property
    Public Property FECHA_NIVEL_ACTUAL() As DateTime
        Get
            Return _FECHA_NIVEL_ACTUAL
        End Get
        Set(ByVal Value As DateTime)
            _FECHA_NIVEL_ACTUAL = Value
        End Set
    End Property
    Public Property NIVEL_ANTERIOR() As String
        Get
            Return _NIVEL_ANTERIOR
        End Get
        Set(ByVal Value As String)
            _NIVEL_ANTERIOR = Value
        End Set
    End Property
    Public Property FECHA_NIVEL_ANTERIOR() As DateTime
        Get
            Return _FECHA_NIVEL_ANTERIOR
        End Get
        Set(ByVal Value As DateTime)
            _FECHA_NIVEL_ANTERIOR = Value
        End Set
    End Property
    Public Property TIPO() As String
        Get
            Return _TIPO
        End Get
        Set(ByVal Value As String)
            _TIPO = Value
        End Set
    End Property
    Public Property sMensajeSAP() As String
        Get
            Return _sMensajeSAP
        End Get
        Set(ByVal Value As String)
            _sMensajeSAP = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts at -9 in every new instance, and only this setter changes it.
    ''' </summary>
    Public Property iRetorno() As Integer
        Get
            Return _iRetorno
        End Get
        Set(ByVal Value As Integer)
            _iRetorno = Value
        End Set
    End Property
    Public Property avisado() As String
        Get
            Return _avisado
        End Get
        Set(ByVal Value As String)
            _avisado = Value
        End Set
    End Property
    Public Property TIPO_FORM() As String
        Get
            Return _TIPO_FORM
        End Get
        Set(ByVal Value As String)
            _TIPO_FORM = Value
        End Set
    End Property
    Public Property TIPO_MANT() As String
        Get
            Return _TIPO_MANT
        End Get
        Set(ByVal Value As String)
            _TIPO_MANT = Value
        End Set
    End Property
    Public Property SU_COMERCIAL() As clsComercial
        Get
            Return _SU_COMERCIAL
        End Get
        Set(ByVal Value As clsComercial)
            _SU_COMERCIAL = Value
        End Set
    End Property
    Public Property SU_GESTOR() As clsComercial
        Get
            Return _SU_GESTOR
        End Get
        Set(ByVal Value As clsComercial)
            _SU_GESTOR = Value
        End Set
    End Property
    Public Property PASSWORD() As String
        Get
            Return _PASSWORD
        End Get
        Set(ByVal Value As String)
            _PASSWORD = Value
        End Set
    End Property
    Public Property PARA_ACK_PORDEFECTO() As String
        Get
            Return _PARA_ACK_PORDEFECTO
        End Get
        Set(ByVal Value As String)
            _PARA_ACK_PORDEFECTO = Value
        End Set
    End Property
    Public Property BLOQ_NIV() As String
        Get
            Return _BLOQ_NIV
        End Get
        Set(ByVal Value As String)
            _BLOQ_NIV = Value
        End Set
    End Property
    Public Property BLOQ_FIN() As DateTime
        Get
            Return _BLOQ_FIN
        End Get
        Set(ByVal Value As DateTime)
            _BLOQ_FIN = Value
        End Set
    End Property
    Public Property ORT01() As String
        Get
            Return _ORT01
        End Get
        Set(ByVal Value As String)
            _ORT01 = Value
        End Set
    End Property
    Public Property PSTLZ() As String
        Get
            Return _PSTLZ
        End Get
        Set(ByVal Value As String)
            _PSTLZ = Value
        End Set
    End Property
    Public Property REGIO() As String
        Get
            Return _REGIO
        End Get
        Set(ByVal Value As String)
            _REGIO = Value
        End Set
    End Property
    Public Property SMAIL() As String
        Get
            Return _SMAIL
        End Get
        Set(ByVal Value As String)
            _SMAIL = Value
        End Set
    End Property
    ''' <summary>
    ''' SMAIL and SMAILING are separate fields with no link between them; setting one leaves the
    ''' other as it was.
    ''' </summary>
    Public Property SMAILING() As String
        Get
            Return _SMAILING
        End Get
        Set(ByVal Value As String)
            _SMAILING = Value
        End Set
    End Property
#End Region
End Class
