' Holds one order row as a flat set of properties: mostly text, some Date fields, one Int32 and
' three Boolean selection flags, with many values in matching _OD and _OI pairs. Values pass in
' and out unchanged, because no property parses, trims or checks its input, and TIENE_TRACKING is
' the only member that computes anything. Six setters call the OnPropertyChanged inherited from
' Bindable with their own name after storing the value: SELECCION, SELECCION_OD, SELECCION_OI,
' PROD_OD, PROD_OI and DEVOL_POSIBLE. Every other setter only stores the value.
Imports System.ComponentModel

Namespace Estructuras
''' <summary>
''' Bindable supplies OnPropertyChanged. No constructor or init routine assigns any field, so fields
''' start at their type defaults: Nothing for String, False for Boolean, 0 for ANO and Date.MinValue
''' for the Date fields.
''' </summary>
Public Class clsZLISTPEDIDOS
    Inherits Bindable
    'Este no hace falta inicializarlo lo usamos para 
    'Zlistpedidos, por eso hemos quitado inicializar
    Private _SELECCION As Boolean   'Bool
    Property SELECCION() As Boolean
        Get
            ' Assigning to the property's own name inside Get sets the value the getter returns.
            ' Every getter in this class uses the same pattern.
            SELECCION = _SELECCION
        End Get
        Set(ByVal Seleccion As Boolean)
            _SELECCION = Seleccion
            ' The field is updated before this call, so anything OnPropertyChanged reads through
            ' SELECCION already gets the new value. No comparison with the old value is made, so
            ' setting the same value again still makes the call.
            OnPropertyChanged("SELECCION")
        End Set
    End Property

    Private _SELECCION_OD As Boolean
    Property SELECCION_OD() As Boolean
        Get
            SELECCION_OD = _SELECCION_OD
        End Get
        Set(ByVal Seleccion As Boolean)
            _SELECCION_OD = Seleccion
            ' The string passed must match the property name exactly. If SELECCION_OD is renamed
            ' and this literal is left alone, the old name is sent.
            OnPropertyChanged("SELECCION_OD")
        End Set
    End Property

    Private _SELECCION_OI As Boolean
    Property SELECCION_OI() As Boolean
        Get
            SELECCION_OI = _SELECCION_OI
        End Get
        Set(ByVal Seleccion As Boolean)
            _SELECCION_OI = Seleccion
            OnPropertyChanged("SELECCION_OI")
        End Set
    End Property

    Private _PEDIDO As String
    Property PEDIDO() As String
        Get
            PEDIDO = _PEDIDO
        End Get
        Set(ByVal Pedido As String)
            ' There is no OnPropertyChanged call here, so a change to PEDIDO made after the object
            ' is bound is not announced. The same is true of each plain setter that follows.
            _PEDIDO = Pedido
        End Set
    End Property
    Private _REF_CLIENTE As String
    Property REF_CLIENTE() As String
        Get
            REF_CLIENTE = _REF_CLIENTE
        End Get
        Set(ByVal Ref_cliente As String)
            _REF_CLIENTE = Ref_cliente
        End Set
    End Property
    Private _DESTMERC As String
    Property DESTMERC() As String
        Get
            DESTMERC = _DESTMERC
        End Get
        Set(ByVal Centro_Serv As String)
            _DESTMERC = Centro_Serv
        End Set
    End Property
    Private _FECHA_REC As Date
    ''' <summary>
    ''' FECHA_REC is a Date while HORA_REC is plain text, so building a full date and time needs
    ''' HORA_REC parsed by the caller. An unset FECHA_REC reads as Date.MinValue, never Nothing.
    ''' </summary>
    Property FECHA_REC() As Date
        Get
            FECHA_REC = _FECHA_REC
        End Get
        Set(ByVal Fecha_Rec As Date)
            _FECHA_REC = Fecha_Rec
        End Set
    End Property
    Private _HORA_REC As String
    Property HORA_REC() As String
        Get
            HORA_REC = _HORA_REC
        End Get
        Set(ByVal Hora_Rec As String)
            _HORA_REC = Hora_Rec
        End Set
    End Property
    Private _ESTADO As String
    Property ESTADO() As String
        Get
            ESTADO = _ESTADO
        End Get
        Set(ByVal Estado As String)
            _ESTADO = Estado
        End Set
    End Property
    Private _FECHA_SRV As Date
    ''' <summary>
    ''' FECHA_SRV and HORA_SRV follow the same split as FECHA_REC and HORA_REC: a Date plus free
    ''' text.
    ''' </summary>
    Property FECHA_SRV() As Date
        Get
            FECHA_SRV = _FECHA_SRV
        End Get
        Set(ByVal Fecha_Serv As Date)
            _FECHA_SRV = Fecha_Serv
        End Set
    End Property
    Private _HORA_SRV As String
    Property HORA_SRV() As String
        Get
            HORA_SRV = _HORA_SRV
        End Get
        Set(ByVal Hora_Serv As String)
            _HORA_SRV = Hora_Serv
        End Set
    End Property
    Private _CENTRO As String
    Property CENTRO() As String
        Get
            CENTRO = _CENTRO
        End Get
        Set(ByVal Centro As String)
            _CENTRO = Centro
        End Set
    End Property
    Private _PRECIO As String
    ''' <summary>
    ''' PRECIO is kept as text, so no number format or decimal separator is enforced here. Any
    ''' arithmetic on it needs an explicit conversion by the caller.
    ''' </summary>
    Property PRECIO() As String
        Get
            PRECIO = _PRECIO
        End Get
        Set(ByVal Precio As String)
            _PRECIO = Precio
        End Set
    End Property
    Private _TIPO As String
    Property TIPO() As String
        Get
            TIPO = _TIPO
        End Get
        Set(ByVal Tipo As String)
            _TIPO = Tipo
        End Set
    End Property
    Private _REF_PEDIDO As String
    Property REF_PEDIDO() As String
        Get
            REF_PEDIDO = _REF_PEDIDO
        End Get
        Set(ByVal Ref_Mandato As String)
            _REF_PEDIDO = Ref_Mandato
        End Set
    End Property
    Private _ANO As Int32
    ''' <summary>
    ''' ANO is the only numeric property in the class, and it reads 0 when left unset.
    ''' </summary>
    Property ANO() As Int32
        Get
            ANO = _ANO
        End Get
        Set(ByVal Ano As Int32)
            _ANO = Ano
        End Set
    End Property
    Private _RECEPTOR As String
    Property RECEPTOR() As String
        Get
            RECEPTOR = _RECEPTOR
        End Get
        Set(ByVal Receptor As String)
            _RECEPTOR = Receptor
        End Set
    End Property
    Private _PROD_OD As String
    Property PROD_OD() As String
        Get
            PROD_OD = _PROD_OD
        End Get
        Set(ByVal Prod_OD As String)
            _PROD_OD = Prod_OD
            ' Apart from DEVOL_POSIBLE, PROD_OD and PROD_OI are the only text properties whose
            ' setters call OnPropertyChanged.
            OnPropertyChanged("PROD_OD")
        End Set
    End Property
    Private _PROD_OI As String
    Property PROD_OI() As String
        Get
            PROD_OI = _PROD_OI
        End Get
        Set(ByVal Prod_OI As String)
            _PROD_OI = Prod_OI
            OnPropertyChanged("PROD_OI")
        End Set
    End Property
    Private _FECHA_SAL As Date
    Property FECHA_SAL() As Date
        Get
            FECHA_SAL = _FECHA_SAL
        End Get
        Set(ByVal Fecha_SAL As Date)
            _FECHA_SAL = Fecha_SAL
        End Set
    End Property
    Private _DEMORA As String
    Property DEMORA() As String
        Get
            DEMORA = _DEMORA
        End Get
        Set(ByVal Demora As String)
            _DEMORA = Demora
        End Set
    End Property
    Private _Z_DIA_LEN_OD As String
    ''' <summary>
    ''' The Z_, ZEJE and ZADICION properties come in _OD and _OI sets with identical types. The sign
    ''' fields Z_SIGNO_ES_* and Z_SIGNO_CL_* are strings kept apart from Z_ESFERA_* and
    ''' Z_CILINDRO_*, and nothing here combines or checks them together.
    ''' </summary>
    Property Z_DIA_LEN_OD() As String
        Get
            Z_DIA_LEN_OD = _Z_DIA_LEN_OD
        End Get
        Set(ByVal Z_DIA_LEN_OD As String)
            ' Inside Set, the parameter named Z_DIA_LEN_OD hides the property, so this line stores
            ' the incoming value. If the parameter were renamed, the right-hand side would name
            ' the property itself, and the setter would store the current value again instead of
            ' the new one.
            _Z_DIA_LEN_OD = Z_DIA_LEN_OD
        End Set
    End Property
    Private _Z_SIGNO_ES_OD As String
    Property Z_SIGNO_ES_OD() As String
        Get
            Z_SIGNO_ES_OD = _Z_SIGNO_ES_OD
        End Get
        Set(ByVal Z_SIGNO_ES_OD As String)
            _Z_SIGNO_ES_OD = Z_SIGNO_ES_OD
        End Set
    End Property
    Private _Z_ESFERA_OD As String
    Property Z_ESFERA_OD() As String
        Get
            Z_ESFERA_OD = _Z_ESFERA_OD
        End Get
        Set(ByVal Z_ESFERA_OD As String)
            _Z_ESFERA_OD = Z_ESFERA_OD
        End Set
    End Property
    Private _Z_SIGNO_CL_OD As String
    Property Z_SIGNO_CL_OD() As String
        Get
            Z_SIGNO_CL_OD = _Z_SIGNO_CL_OD
        End Get
        Set(ByVal Z_SIGNO_CL_OD As String)
            _Z_SIGNO_CL_OD = Z_SIGNO_CL_OD
        End Set
    End Property
    Private _Z_CILINDRO_OD As String
    Property Z_CILINDRO_OD() As String
        Get
            Z_CILINDRO_OD = _Z_CILINDRO_OD
        End Get
        Set(ByVal Z_CILINDRO_OD As String)
            _Z_CILINDRO_OD = Z_CILINDRO_OD
        End Set
    End Property
    Private _ZEJE_OD As String
    Property ZEJE_OD() As String
        Get
            ZEJE_OD = _ZEJE_OD
        End Get
        Set(ByVal ZEJE_OD As String)
            _ZEJE_OD = ZEJE_OD
        End Set
    End Property
    Private _ZADICION_OD As String
    Property ZADICION_OD() As String
        Get
            ZADICION_OD = _ZADICION_OD
        End Get
        Set(ByVal ZADICION_OD As String)
            _ZADICION_OD = ZADICION_OD
        End Set

    End Property
    Private _Z_DIA_LEN_OI As String
    ''' <summary>
    ''' Each property in this _OI block mirrors its _OD counterpart above in type and behaviour.
    ''' </summary>
    Property Z_DIA_LEN_OI() As String
        Get
            Z_DIA_LEN_OI = _Z_DIA_LEN_OI
        End Get
        Set(ByVal Z_DIA_LEN_OI As String)
            _Z_DIA_LEN_OI = Z_DIA_LEN_OI
        End Set
    End Property
    Private _Z_SIGNO_ES_OI As String
    Property Z_SIGNO_ES_OI() As String
        Get
            Z_SIGNO_ES_OI = _Z_SIGNO_ES_OI
        End Get
        Set(ByVal Z_SIGNO_ES_OI As String)
            _Z_SIGNO_ES_OI = Z_SIGNO_ES_OI
        End Set
    End Property
    Private _Z_ESFERA_OI As String
    Property Z_ESFERA_OI() As String
        Get
            Z_ESFERA_OI = _Z_ESFERA_OI
        End Get
        Set(ByVal Z_ESFERA_OI As String)
            _Z_ESFERA_OI = Z_ESFERA_OI
        End Set
    End Property
    Private _Z_SIGNO_CL_OI As String
    Property Z_SIGNO_CL_OI() As String
        Get
            Z_SIGNO_CL_OI = _Z_SIGNO_CL_OI
        End Get
        Set(ByVal Z_SIGNO_CL_OI As String)
            _Z_SIGNO_CL_OI = Z_SIGNO_CL_OI
        End Set
    End Property
    Private _Z_CILINDRO_OI As String
    Property Z_CILINDRO_OI() As String
        Get
            Z_CILINDRO_OI = _Z_CILINDRO_OI
        End Get
        Set(ByVal Z_CILINDRO_OI As String)
            _Z_CILINDRO_OI = Z_CILINDRO_OI
        End Set
    End Property
    Private _ZEJE_OI As String
    Property ZEJE_OI() As String
        Get
            ZEJE_OI = _ZEJE_OI
        End Get
        Set(ByVal ZEJE_OI As String)
            _ZEJE_OI = ZEJE_OI
        End Set
    End Property
    Private _ZADICION_OI As String
    Property ZADICION_OI() As String
        Get
            ZADICION_OI = _ZADICION_OI
        End Get
        Set(ByVal ZADICION_OI As String)
            _ZADICION_OI = ZADICION_OI
        End Set

    End Property
    Private _ENTREGA As String
    Property ENTREGA() As String
        Get
            ENTREGA = _ENTREGA
        End Get
        Set(ByVal Entrega As String)
            _ENTREGA = Entrega
        End Set
    End Property
    Private _ZSTK_FAB As String
    Property ZSTK_FAB() As String
        Get
            ZSTK_FAB = _ZSTK_FAB
        End Get
        Set(ByVal ZSTK_FAB As String)
            _ZSTK_FAB = ZSTK_FAB
        End Set
    End Property
    Private _ESTADO_OD As String
    ''' <summary>
    ''' ESTADO_OD and ESTADO_OI are independent of ESTADO. Setting one of them neither changes nor
    ''' derives the others.
    ''' </summary>
    Property ESTADO_OD() As String
        Get
            ESTADO_OD = _ESTADO_OD
        End Get
        Set(ByVal Estado_OD As String)
            _ESTADO_OD = Estado_OD
        End Set
    End Property

    Private _ESTADO_OI As String
    Property ESTADO_OI() As String
        Get
            ESTADO_OI = _ESTADO_OI
        End Get
        Set(ByVal Estado_OI As String)
            _ESTADO_OI = Estado_OI
        End Set
    End Property
    Private _HORA_SAL As String
    Property HORA_SAL() As String
        Get
            HORA_SAL = _HORA_SAL
        End Get
        Set(ByVal Hora_SAL As String)
            _HORA_SAL = Hora_SAL
        End Set
    End Property
    ''' <summary>
    ''' From here on, each Date field with an FP_ or FR_ prefix is paired with a text field with an
    ''' HP_ or HR_ prefix, in the same way FECHA_REC is paired with HORA_REC.
    ''' </summary>
    Private _FP_REPARTO_CTE As Date
    Property FP_REPARTO_CTE() As Date
        Get
            FP_REPARTO_CTE = _FP_REPARTO_CTE
        End Get
        Set(ByVal FP_Reparto_Cte As Date)
            ' VB names are not case-sensitive, so FP_REPARTO_CTE here means the parameter
            ' FP_Reparto_Cte, not the property, and the new value is what gets stored. The same
            ' holds in the later setters that write the property name in capitals.
            _FP_REPARTO_CTE = FP_REPARTO_CTE
        End Set
    End Property
    Private _HP_REPARTO_CTE As String
    Property HP_REPARTO_CTE() As String
        Get
            HP_REPARTO_CTE = _HP_REPARTO_CTE
        End Get
        Set(ByVal HP_Reparto_Cte As String)
            _HP_REPARTO_CTE = HP_REPARTO_CTE
        End Set
    End Property
    Private _FP_LLEGADA_CTE As Date
    Property FP_LLEGADA_CTE() As Date
        Get
            FP_LLEGADA_CTE = _FP_LLEGADA_CTE
        End Get
        Set(ByVal FP_Llegada_Cte As Date)
            _FP_LLEGADA_CTE = FP_Llegada_Cte
        End Set
    End Property
    Private _HP_LLEGADA_CTE As String
    Property HP_LLEGADA_CTE() As String
        Get
            HP_LLEGADA_CTE = _HP_LLEGADA_CTE
        End Get
        Set(ByVal HP_Llegada_Cte As String)
            _HP_LLEGADA_CTE = HP_LLEGADA_CTE
        End Set
    End Property
    Private _FP_LLEGADA_CTER As Date
    ''' <summary>
    ''' FP_LLEGADA_CTER is a separate field from FP_LLEGADA_CTE despite the near-identical name, and
    ''' the two share no code.
    ''' </summary>
    Property FP_LLEGADA_CTER() As Date
        Get
            FP_LLEGADA_CTER = _FP_LLEGADA_CTER
        End Get
        Set(ByVal FP_Llegada_Cter As Date)
            _FP_LLEGADA_CTER = FP_Llegada_Cter
        End Set
    End Property
    Private _HP_LLEGADA_CTER As String
    Property HP_LLEGADA_CTER() As String
        Get
            HP_LLEGADA_CTER = _HP_LLEGADA_CTER
        End Get
        Set(ByVal HP_Llegada_Cter As String)
            _HP_LLEGADA_CTER = HP_LLEGADA_CTER
        End Set
    End Property
    Private _FR_LLEGADA_CTE As Date
    Property FR_LLEGADA_CTE() As Date
        Get
            FR_LLEGADA_CTE = _FR_LLEGADA_CTE
        End Get
        Set(ByVal FR_Llegada_Cte As Date)
            _FR_LLEGADA_CTE = FR_LLEGADA_CTE
        End Set
    End Property
    Private _HR_LLEGADA_CTE As String
    Property HR_LLEGADA_CTE() As String
        Get
            HR_LLEGADA_CTE = _HR_LLEGADA_CTE
        End Get
        Set(ByVal HR_Llegada_Cte As String)
            _HR_LLEGADA_CTE = HR_LLEGADA_CTE
        End Set
    End Property
    Private _KUNNR As String
    Property KUNNR() As String
        Get
            KUNNR = _KUNNR
        End Get
        Set(ByVal KUNNR As String)
            _KUNNR = KUNNR
        End Set
    End Property
    Private _BORRABLE As String
    ''' <summary>
    ''' BORRABLE, DEVOL_POSIBLE and DEVOL are text, not Boolean, and the code gives them no fixed
    ''' set of values.
    ''' </summary>
    Property BORRABLE() As String
        Get
            BORRABLE = _BORRABLE
        End Get
        Set(ByVal BORRABLE As String)
            _BORRABLE = BORRABLE
        End Set
    End Property
    Private _DEVOL_POSIBLE As String
    Property DEVOL_POSIBLE() As String
        Get
            DEVOL_POSIBLE = _DEVOL_POSIBLE
        End Get
        Set(ByVal DEVOL_POSIBLE As String)
            _DEVOL_POSIBLE = DEVOL_POSIBLE
            ' DEVOL_POSIBLE announces its changes, while DEVOL just below does not.
            OnPropertyChanged("DEVOL_POSIBLE")
        End Set
    End Property
    Private _DEVOL As String
    Property DEVOL() As String
        Get
            DEVOL = _DEVOL
        End Get
        Set(ByVal DEVOL As String)
            _DEVOL = DEVOL
        End Set
    End Property
    Private _TRACKING As String
    Property TRACKING() As String
        Get
            TRACKING = _TRACKING
        End Get
        Set(ByVal TRACKING As String)
            _TRACKING = TRACKING
        End Set
    End Property
    ''' <summary>
    ''' TIENE_TRACKING is computed on every read from _TRACKING and is never stored. Prefixing ""
    ''' turns Nothing into an empty string before CStr and Trim, so an unset TRACKING gives ""
    ''' without an exception. For example, "  " trims to "" and yields "", while " AB1 " trims to
    ''' "AB1" and yields "X". IIf returns Object, which is converted to String on return. Setting
    ''' TRACKING makes no OnPropertyChanged call for this property.
    ''' </summary>
    ReadOnly Property TIENE_TRACKING() As String
        Get
            'Si tiene OT Transpotista tiene X en caso contrario nada
            TIENE_TRACKING = IIf(CStr("" & _TRACKING).Trim() <> "", "X", "")
        End Get
    End Property
    Private _FOCO_OD As String
    Property FOCO_OD() As String
        Get
            FOCO_OD = _FOCO_OD
        End Get
        Set(ByVal FOCO_OD As String)
            _FOCO_OD = FOCO_OD
        End Set
    End Property

    Private _FOCO_OI As String
    Property FOCO_OI() As String
        Get
            FOCO_OI = _FOCO_OI
        End Get
        Set(ByVal FOCO_OI As String)
            _FOCO_OI = FOCO_OI
        End Set
    End Property

    Private _TIENE_TRAT_OD As String
    ''' <summary>
    ''' Unlike TIENE_TRACKING, the other TIENE_ properties are plain stored text and are not derived
    ''' from any other field.
    ''' </summary>
    Property TIENE_TRAT_OD() As String
        Get
            TIENE_TRAT_OD = _TIENE_TRAT_OD
        End Get
        Set(ByVal TIENE_TRAT_OD As String)
            _TIENE_TRAT_OD = TIENE_TRAT_OD
        End Set
    End Property
    Private _TIENE_TRAT_OI As String
    Property TIENE_TRAT_OI() As String
        Get
            TIENE_TRAT_OI = _TIENE_TRAT_OI
        End Get
        Set(ByVal TIENE_TRAT_OI As String)
            _TIENE_TRAT_OI = TIENE_TRAT_OI
        End Set
    End Property

    Private _TIENE_COL_OD As String
    Property TIENE_COL_OD() As String
        Get
            TIENE_COL_OD = _TIENE_COL_OD
        End Get
        Set(ByVal TIENE_COL_OD As String)
            _TIENE_COL_OD = TIENE_COL_OD
        End Set
    End Property
    Private _TIENE_COL_OI As String
    Property TIENE_COL_OI() As String
        Get
            TIENE_COL_OI = _TIENE_COL_OI
        End Get
        Set(ByVal TIENE_COL_OI As String)
            _TIENE_COL_OI = TIENE_COL_OI
        End Set
    End Property

    Private _TIENE_MTJ As String
    Property TIENE_MTJ() As String
        Get
            TIENE_MTJ = _TIENE_MTJ
        End Get
        Set(ByVal TIENE_MTJ As String)
            _TIENE_MTJ = TIENE_MTJ
        End Set
    End Property
    Private _PERPROD_OD As String
    Property PERPROD_OD() As String
        Get
            PERPROD_OD = _PERPROD_OD
        End Get
        Set(ByVal PERPROD_OD As String)
            _PERPROD_OD = PERPROD_OD
        End Set
    End Property
    Private _PERPROD_OI As String
    Property PERPROD_OI() As String
        Get
            PERPROD_OI = _PERPROD_OI
        End Get
        Set(ByVal PERPROD_OI As String)
            _PERPROD_OI = PERPROD_OI
        End Set
    End Property
    Private _PERTRAT_OD As String
    Property PERTRAT_OD() As String
        Get
            PERTRAT_OD = _PERTRAT_OD
        End Get
        Set(ByVal PERTRAT_OD As String)
            _PERTRAT_OD = PERTRAT_OD
        End Set
    End Property
    Private _PERTRAT_OI As String
    Property PERTRAT_OI() As String
        Get
            PERTRAT_OI = _PERTRAT_OI
        End Get
        Set(ByVal PERTRAT_OI As String)
            _PERTRAT_OI = PERTRAT_OI
        End Set
    End Property
    Private _PERCOLO_OD As String
    Property PERCOLO_OD() As String
        Get
            PERCOLO_OD = _PERCOLO_OD
        End Get
        Set(ByVal PERCOLO_OD As String)
            _PERCOLO_OD = PERCOLO_OD
        End Set
    End Property
    Private _PERCOLO_OI As String
    Property PERCOLO_OI() As String
        Get
            PERCOLO_OI = _PERCOLO_OI
        End Get
        Set(ByVal PERCOLO_OI As String)
            _PERCOLO_OI = PERCOLO_OI
        End Set
    End Property
    Private _PROD_CLIP As String
    Property PROD_CLIP() As String
        Get
            PROD_CLIP = _PROD_CLIP
        End Get
        Set(ByVal PROD_CLIP As String)
            _PROD_CLIP = PROD_CLIP
        End Set
    End Property
    Private _OJO_I_LENTE As String
    Property OJO_I_LENTE() As String
        Get
            OJO_I_LENTE = _OJO_I_LENTE
        End Get
        Set(ByVal OJO_I_LENTE As String)
            _OJO_I_LENTE = OJO_I_LENTE
        End Set
    End Property
    Private _OJO_D_LENTE As String
    Property OJO_D_LENTE() As String
        Get
            OJO_D_LENTE = _OJO_D_LENTE
        End Get
        Set(ByVal OJO_D_LENTE As String)
            _OJO_D_LENTE = OJO_D_LENTE
        End Set
    End Property


    Private _TRANSPORTISTA As String
    ''' <summary>
    ''' TRANSPORTISTA and url_tracking are stored exactly as given. Nothing here builds url_tracking
    ''' from TRACKING or TRANSPORTISTA, so keeping the three consistent is up to the caller.
    ''' </summary>
    Property TRANSPORTISTA() As String
        Get
            TRANSPORTISTA = _TRANSPORTISTA
        End Get
        Set(ByVal TRANSPORTISTA As String)
            _TRANSPORTISTA = TRANSPORTISTA
        End Set
    End Property
    Private _url_tracking As String
    Property url_tracking() As String
        Get
            url_tracking = _url_tracking
        End Get
        Set(ByVal url_tracking As String)
            _url_tracking = url_tracking
        End Set
    End Property
End Class
End Namespace
