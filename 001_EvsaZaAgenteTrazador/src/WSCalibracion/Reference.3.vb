' Declares data classes that are turned into XML for web service calls and read back from it, all
' in one XML namespace, plus event-argument classes that hand back the results of asynchronous
' calls. Each data class keeps private fields behind public read/write properties with no checks,
' so whatever a caller sets is exactly what gets written. The XML serializer works through those
' public properties, while the Serializable attribute lets field-copying runtime serialization
' handle the same objects. Each CompletedEventArgs class keeps the raw results array, and its
' Result first rethrows any stored error or cancellation before casting slot 0. Option Strict Off
' permits late binding and implicit narrowing conversions anywhere in this file, so such mistakes
' show up at run time instead of at compile time.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSCalibracion
    
    ''' <summary>
    ''' The XmlType namespace is written on this type's XML and must match the namespace the other
    ''' side reads and writes, or its elements are not recognised. The same attribute set is
    ''' repeated on every data class below. ObtenerCadenaFFCompletedEventArgs.Result returns an
    ''' array of this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")>  _
    Public Class clsClienteReferenciaSalida
        
        ''' <summary>
        ''' Held by reference. When it is Nothing the Lens element is left out on writing, and after
        ''' reading a response without that element it stays Nothing, so check it before using its
        ''' members.
        ''' </summary>
        Private lensField As clsLens
        
        Private refField As String
        
        Private deliveryNoteField As String
        
        Private clienteField As String
        
        Public Property Lens() As clsLens
            Get
                Return Me.lensField
            End Get
            Set
                Me.lensField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ref and Cliente are the only properties this class shares with
        ''' clsClienteReferenciaEntrada; Lens and DeliveryNote appear only here.
        ''' </summary>
        Public Property Ref() As String
            Get
                Return Me.refField
            End Get
            Set
                Me.refField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text with no parsing or formatting applied, so the value the response carries is
        ''' returned unchanged.
        ''' </summary>
        Public Property DeliveryNote() As String
            Get
                Return Me.deliveryNoteField
            End Get
            Set
                Me.deliveryNoteField = value
            End Set
        End Property
        
        Public Property Cliente() As String
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Shares Ref and Cliente with clsClienteReferenciaSalida but also holds a Date, which cannot
    ''' be Nothing the way the String members can.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")>  _
    Public Class clsClienteReferenciaEntrada
        
        Private refField As String
        
        Private clienteField As String
        
        Private fechaPedidoField As Date
        
        Public Property Ref() As String
            Get
                Return Me.refField
            End Get
            Set
                Me.refField = value
            End Set
        End Property
        
        Public Property Cliente() As String
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Date is a value type, so the serializer has no way to leave it out: if it is never
        ''' set, it is still written as Date.MinValue, 0001-01-01T00:00:00, which the receiving side
        ''' will read as a real date.
        ''' </summary>
        Public Property FechaPedido() As Date
            Get
                Return Me.fechaPedidoField
            End Get
            Set
                Me.fechaPedidoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' When ReferenciaCYLAREL is Nothing, its element is left out entirely. The request then
    ''' carries an empty element for this type, with no reference inside.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")>  _
    Public Class dsINDONETPeticionEstado
        
        Private referenciaCYLARELField As String
        
        ''' <summary>
        ''' The setter stores the string as given, with no trimming or length check, so surrounding
        ''' spaces are sent as well.
        ''' </summary>
        Public Property ReferenciaCYLAREL() As String
            Get
                Return Me.referenciaCYLARELField
            End Get
            Set
                Me.referenciaCYLARELField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Identifies an order by ReferenciaCliente together with Fecha and IDSoft, rather than by the
    ''' single reference held by dsINDONETPeticionEstado.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")>  _
    Public Class dsINDONETPeticionEstadoReferencia
        
        Private referenciaClienteField As String
        
        ''' <summary>
        ''' Unlike the two String members, which can be dropped by leaving them Nothing, this Date
        ''' is written even when unset, as 0001-01-01T00:00:00.
        ''' </summary>
        Private fechaField As Date
        
        Private iDSoftField As String
        
        Public Property ReferenciaCliente() As String
            Get
                Return Me.referenciaClienteField
            End Get
            Set
                Me.referenciaClienteField = value
            End Set
        End Property
        
        Public Property Fecha() As Date
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property
        
        Public Property IDSoft() As String
            Get
                Return Me.iDSoftField
            End Get
            Set
                Me.iDSoftField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Returned as a single object by EstadoPedidoCompletedEventArgs and
    ''' EstadoPedidoRefClienteCompletedEventArgs, and as an array by the two EstadoPedidos classes.
    ''' It holds both reference properties that the two request classes above use, one each.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")>  _
    Public Class dsINDONETEstadoPedido
        
        ''' <summary>
        ''' An enum field starts at the member whose value is zero. The serializer writes an enum by
        ''' its member name, and a value with no named member makes serialization fail, so an unset
        ''' Estado can only be written if the enum defines zero.
        ''' </summary>
        Private estadoField As enINDONET_EstadoPedido
        
        ''' <summary>
        ''' If a response leaves this element out, it stays at Date.MinValue. In Visual Basic,
        ''' FechaPrevista = Nothing tests for exactly that value and is True for #1/1/0001#.
        ''' </summary>
        Private fechaPrevistaField As Date
        
        ''' <summary>
        ''' Decimal starts at 0, so a zero price and a price the response never sent look the same
        ''' once read. Decimals are written in invariant form, so 12.5 is sent as 12.5 even where
        ''' the local culture uses a comma.
        ''' </summary>
        Private precioField As Decimal
        
        ''' <summary>
        ''' A String, so a value such as 000123 keeps its leading zeros, which an Integer member
        ''' would lose.
        ''' </summary>
        Private numeroAlbaranField As String
        
        Private referenciaClienteField As String
        
        Private fechaField As Date
        
        Private referenciaCYLARELField As String
        
        Private clienteField As String
        
        Public Property Estado() As enINDONET_EstadoPedido
            Get
                Return Me.estadoField
            End Get
            Set
                Me.estadoField = value
            End Set
        End Property
        
        Public Property FechaPrevista() As Date
            Get
                Return Me.fechaPrevistaField
            End Get
            Set
                Me.fechaPrevistaField = value
            End Set
        End Property
        
        Public Property Precio() As Decimal
            Get
                Return Me.precioField
            End Get
            Set
                Me.precioField = value
            End Set
        End Property
        
        Public Property NumeroAlbaran() As String
            Get
                Return Me.numeroAlbaranField
            End Get
            Set
                Me.numeroAlbaranField = value
            End Set
        End Property
        
        Public Property ReferenciaCliente() As String
            Get
                Return Me.referenciaClienteField
            End Get
            Set
                Me.referenciaClienteField = value
            End Set
        End Property
        
        Public Property Fecha() As Date
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property
        
        Public Property ReferenciaCYLAREL() As String
            Get
                Return Me.referenciaCYLARELField
            End Get
            Set
                Me.referenciaCYLARELField = value
            End Set
        End Property
        
        Public Property Cliente() As String
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Returned by InsertarPedidoCompletedEventArgs, GuardarRecetaCompletedEventArgs and
    ''' CalcularPedidoCompletedEventArgs. Success or failure comes back as data in the object rather
    ''' than as an exception.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")>  _
    Public Class dsINDONETAcuseRecibo
        
        Private fechaPedidoField As Date
        
        Private clienteField As String
        
        ''' <summary>
        ''' Like the other String members, this is left out of the XML when Nothing and comes back
        ''' as Nothing when a response omits it.
        ''' </summary>
        Private destinatarioField As String
        
        Private fechaRespuestaField As Date
        
        Private monedaField As String
        
        ''' <summary>
        ''' Unlike FechaPedido and FechaRespuesta, this date is held as a String. No date parsing or
        ''' formatting happens, and the text from the response is returned as sent.
        ''' </summary>
        Private fechaServicioField As String
        
        ''' <summary>
        ''' Integer starts at 0, so a count of zero and a missing count cannot be told apart after
        ''' reading.
        ''' </summary>
        Private cantidadField As Integer
        
        Private valoradoField As Boolean
        
        ''' <summary>
        ''' Valorado and PrecioNeto are stored separately, and nothing in this class ties one to the
        ''' other.
        ''' </summary>
        Private precioNetoField As Decimal
        
        Private referenciaCYLARELField As String
        
        ''' <summary>
        ''' Uses enINDONET_AcuseRecibo, a different enum type from Estado in dsINDONETEstadoPedido,
        ''' so a value of one is not a value of the other even where member names may look alike.
        ''' </summary>
        Private estadoPedidoField As enINDONET_AcuseRecibo
        
        ''' <summary>
        ''' TieneErrores and MensajeError are separate members that nothing here keeps consistent,
        ''' so the flag has to be read on its own rather than inferred from whether a message is
        ''' present.
        ''' </summary>
        Private tieneErroresField As Boolean
        
        Private mensajeErrorField As String
        
        Private mensajePendienteArregloField As String
        
        Public Property FechaPedido() As Date
            Get
                Return Me.fechaPedidoField
            End Get
            Set
                Me.fechaPedidoField = value
            End Set
        End Property
        
        Public Property Cliente() As String
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property
        
        Public Property Destinatario() As String
            Get
                Return Me.destinatarioField
            End Get
            Set
                Me.destinatarioField = value
            End Set
        End Property
        
        Public Property FechaRespuesta() As Date
            Get
                Return Me.fechaRespuestaField
            End Get
            Set
                Me.fechaRespuestaField = value
            End Set
        End Property
        
        Public Property Moneda() As String
            Get
                Return Me.monedaField
            End Get
            Set
                Me.monedaField = value
            End Set
        End Property
        
        Public Property FechaServicio() As String
            Get
                Return Me.fechaServicioField
            End Get
            Set
                Me.fechaServicioField = value
            End Set
        End Property
        
        Public Property Cantidad() As Integer
            Get
                Return Me.cantidadField
            End Get
            Set
                Me.cantidadField = value
            End Set
        End Property
        
        Public Property Valorado() As Boolean
            Get
                Return Me.valoradoField
            End Get
            Set
                Me.valoradoField = value
            End Set
        End Property
        
        Public Property PrecioNeto() As Decimal
            Get
                Return Me.precioNetoField
            End Get
            Set
                Me.precioNetoField = value
            End Set
        End Property
        
        Public Property ReferenciaCYLAREL() As String
            Get
                Return Me.referenciaCYLARELField
            End Get
            Set
                Me.referenciaCYLARELField = value
            End Set
        End Property
        
        Public Property EstadoPedido() As enINDONET_AcuseRecibo
            Get
                Return Me.estadoPedidoField
            End Get
            Set
                Me.estadoPedidoField = value
            End Set
        End Property
        
        Public Property TieneErrores() As Boolean
            Get
                Return Me.tieneErroresField
            End Get
            Set
                Me.tieneErroresField = value
            End Set
        End Property
        
        Public Property MensajeError() As String
            Get
                Return Me.mensajeErrorField
            End Get
            Set
                Me.mensajeErrorField = value
            End Set
        End Property
        
        Public Property MensajePendienteArreglo() As String
            Get
                Return Me.mensajePendienteArregloField
            End Get
            Set
                Me.mensajePendienteArregloField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The position, DIAMETRO, DIAM_FRESA, PROFUNDIDAD, ANGULO_LAT, ANGULO_VER and ESPESOR members
    ''' are all Strings, so this class does no number parsing or formatting. The caller decides the
    ''' text, for example 1.5 versus 1,5, and it is sent exactly as set. Only ZYEAR and NUM_ORDEN
    ''' are numeric.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")>  _
    Public Class dsTaladros
        
        Private mANDTField As String
        
        ''' <summary>
        ''' Integer, so an unset value is sent as 0 rather than being left out.
        ''' </summary>
        Private zYEARField As Integer
        
        Private rEF_PEDIDOField As String
        
        Private otField As String
        
        Private lENTEField As String
        
        Private nUM_ORDENField As Integer
        
        ''' <summary>
        ''' The start and end coordinates come in pairs: POSX_INI with POSY_INI, and POSX_FIN with
        ''' POSY_FIN. Nothing here checks that both halves of a pair are set, and a half left as
        ''' Nothing is simply omitted from the XML.
        ''' </summary>
        Private pOSX_INIField As String
        
        Private pOSY_INIField As String
        
        Private pOSX_FINField As String
        
        Private pOSY_FINField As String
        
        Private dIAMETROField As String
        
        Private dIAM_FRESAField As String
        
        Private pROFUNDIDADField As String
        
        Private aNGULO_LATField As String
        
        Private aNGULO_VERField As String
        
        Private eSPESORField As String
        
        Private mARCAField As String
        
        Public Property MANDT() As String
            Get
                Return Me.mANDTField
            End Get
            Set
                Me.mANDTField = value
            End Set
        End Property
        
        Public Property ZYEAR() As Integer
            Get
                Return Me.zYEARField
            End Get
            Set
                Me.zYEARField = value
            End Set
        End Property
        
        Public Property REF_PEDIDO() As String
            Get
                Return Me.rEF_PEDIDOField
            End Get
            Set
                Me.rEF_PEDIDOField = value
            End Set
        End Property
        
        Public Property OT() As String
            Get
                Return Me.otField
            End Get
            Set
                Me.otField = value
            End Set
        End Property
        
        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set
                Me.lENTEField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer starts at 0, so a row numbered 0 and a row whose number was never set serialize
        ''' the same.
        ''' </summary>
        Public Property NUM_ORDEN() As Integer
            Get
                Return Me.nUM_ORDENField
            End Get
            Set
                Me.nUM_ORDENField = value
            End Set
        End Property
        
        Public Property POSX_INI() As String
            Get
                Return Me.pOSX_INIField
            End Get
            Set
                Me.pOSX_INIField = value
            End Set
        End Property
        
        Public Property POSY_INI() As String
            Get
                Return Me.pOSY_INIField
            End Get
            Set
                Me.pOSY_INIField = value
            End Set
        End Property
        
        Public Property POSX_FIN() As String
            Get
                Return Me.pOSX_FINField
            End Get
            Set
                Me.pOSX_FINField = value
            End Set
        End Property
        
        Public Property POSY_FIN() As String
            Get
                Return Me.pOSY_FINField
            End Get
            Set
                Me.pOSY_FINField = value
            End Set
        End Property
        
        Public Property DIAMETRO() As String
            Get
                Return Me.dIAMETROField
            End Get
            Set
                Me.dIAMETROField = value
            End Set
        End Property
        
        Public Property DIAM_FRESA() As String
            Get
                Return Me.dIAM_FRESAField
            End Get
            Set
                Me.dIAM_FRESAField = value
            End Set
        End Property
        
        Public Property PROFUNDIDAD() As String
            Get
                Return Me.pROFUNDIDADField
            End Get
            Set
                Me.pROFUNDIDADField = value
            End Set
        End Property
        
        Public Property ANGULO_LAT() As String
            Get
                Return Me.aNGULO_LATField
            End Get
            Set
                Me.aNGULO_LATField = value
            End Set
        End Property
        
        Public Property ANGULO_VER() As String
            Get
                Return Me.aNGULO_VERField
            End Get
            Set
                Me.aNGULO_VERField = value
            End Set
        End Property
        
        Public Property ESPESOR() As String
            Get
                Return Me.eSPESORField
            End Get
            Set
                Me.eSPESORField = value
            End Set
        End Property
        
        Public Property MARCA() As String
            Get
                Return Me.mARCAField
            End Get
            Set
                Me.mARCAField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Every member except the six Strings is a value type (Decimal, Boolean, Integer, Long or
    ''' enum) and is written even when unset, as 0, False or the enum's zero member. Only
    ''' Matacantos, Proveedor, Coleccion, Modelo, ModeloTrazador and Origen_forma can be left out,
    ''' by leaving them Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cylarel.es/CYLARELServices/Indonet")>  _
    Public Class dsINDONETMontura
        
        ''' <summary>
        ''' Same rule as Estado in dsINDONETEstadoPedido: an unset value is the enum's zero member,
        ''' and it can only be written if the enum names that value.
        ''' </summary>
        Private tipoMonturaField As enINDONET_TipoMontura
        
        Private puenteField As Decimal
        
        ''' <summary>
        ''' The OD and OI values are independent fields, and setting one side does not fill in the
        ''' other. An unset side is sent as 0.
        ''' </summary>
        Private distancia_Naso_Pupilar_ODField As Decimal
        
        Private distancia_Naso_Pupilar_OIField As Decimal
        
        Private altura_ODField As Decimal
        
        Private altura_OIField As Decimal
        
        ''' <summary>
        ''' Decimal, so Altura_Boxing and Anchura_Boxing keep their exact fractional digits, and the
        ''' serializer writes them with a dot separator whatever the local culture.
        ''' </summary>
        Private altura_BoxingField As Decimal
        
        Private anchura_BoxingField As Decimal
        
        ''' <summary>
        ''' Each Boolean flag is stored on its own. Nothing here enforces combinations among
        ''' Bisel_y_Montaje, Bisel_y_Taladros, Taladros_Lente or the other flags, so any mix the
        ''' caller sets is sent.
        ''' </summary>
        Private bisel_y_MontajeField As Boolean
        
        Private confeccionarPlantillaField As Boolean
        
        Private marcaje_Centros_y_Lente_BrutoField As Boolean
        
        Private ranurar_LenteField As Boolean
        
        Private taladros_LenteField As Boolean
        
        Private colocar_Hilo_NylonField As Boolean
        
        Private pulir_Cantos_Lente_al_AireField As Boolean
        
        Private diseno_Plantilla_esp_Lente_AireField As Boolean
        
        Private biselado_a_FormaField As Boolean
        
        ''' <summary>
        ''' A String, unlike the other processing members, so it may be left out entirely while the
        ''' Boolean flags around it are written as False.
        ''' </summary>
        Private matacantosField As String
        
        Private tipoBiselField As enINDONET_TipoBisel
        
        Private fabColCodField As Integer
        
        Private proveedorField As String
        
        Private coleccionField As String
        
        Private modeloField As String
        
        ''' <summary>
        ''' Integer, so under Option Strict Off a Decimal assigned here is rounded with banker's
        ''' rounding: 52.5 becomes 52 and 53.5 becomes 54.
        ''' </summary>
        Private calibreField As Integer
        
        ''' <summary>
        ''' Held as a Long, so a code with leading zeros loses them: 012345678905 is stored as
        ''' 12345678905. Any value up to 9,223,372,036,854,775,807 fits.
        ''' </summary>
        Private uPCField As Long
        
        Private bisel_y_TaladrosField As Boolean
        
        Private servir_MonturaField As Boolean
        
        ''' <summary>
        ''' The four Redim_calibre_parc_cota members are Integers, so fractional adjustments are
        ''' lost. Under Option Strict Off, assigning 1.5 stores 2 and assigning 2.5 also stores 2,
        ''' by banker's rounding.
        ''' </summary>
        Private redim_calibre_parc_cota_temporalField As Integer
        
        Private redim_calibre_parc_cota_nasalField As Integer
        
        Private redim_calibre_parc_cota_superiorField As Integer
        
        Private redim_calibre_parc_cota_inferiorField As Integer
        
        ''' <summary>
        ''' ModeloTrazador and Origen_forma are Strings passed through untouched; no lookup or check
        ''' is done here.
        ''' </summary>
        Private modeloTrazadorField As String
        
        Private origen_formaField As String
        
        Public Property TipoMontura() As enINDONET_TipoMontura
            Get
                Return Me.tipoMonturaField
            End Get
            Set
                Me.tipoMonturaField = value
            End Set
        End Property
        
        Public Property Puente() As Decimal
            Get
                Return Me.puenteField
            End Get
            Set
                Me.puenteField = value
            End Set
        End Property
        
        Public Property Distancia_Naso_Pupilar_OD() As Decimal
            Get
                Return Me.distancia_Naso_Pupilar_ODField
            End Get
            Set
                Me.distancia_Naso_Pupilar_ODField = value
            End Set
        End Property
        
        Public Property Distancia_Naso_Pupilar_OI() As Decimal
            Get
                Return Me.distancia_Naso_Pupilar_OIField
            End Get
            Set
                Me.distancia_Naso_Pupilar_OIField = value
            End Set
        End Property
        
        Public Property Altura_OD() As Decimal
            Get
                Return Me.altura_ODField
            End Get
            Set
                Me.altura_ODField = value
            End Set
        End Property
        
        Public Property Altura_OI() As Decimal
            Get
                Return Me.altura_OIField
            End Get
            Set
                Me.altura_OIField = value
            End Set
        End Property
        
        Public Property Altura_Boxing() As Decimal
            Get
                Return Me.altura_BoxingField
            End Get
            Set
                Me.altura_BoxingField = value
            End Set
        End Property
        
        Public Property Anchura_Boxing() As Decimal
            Get
                Return Me.anchura_BoxingField
            End Get
            Set
                Me.anchura_BoxingField = value
            End Set
        End Property
        
        Public Property Bisel_y_Montaje() As Boolean
            Get
                Return Me.bisel_y_MontajeField
            End Get
            Set
                Me.bisel_y_MontajeField = value
            End Set
        End Property
        
        Public Property ConfeccionarPlantilla() As Boolean
            Get
                Return Me.confeccionarPlantillaField
            End Get
            Set
                Me.confeccionarPlantillaField = value
            End Set
        End Property
        
        Public Property Marcaje_Centros_y_Lente_Bruto() As Boolean
            Get
                Return Me.marcaje_Centros_y_Lente_BrutoField
            End Get
            Set
                Me.marcaje_Centros_y_Lente_BrutoField = value
            End Set
        End Property
        
        Public Property Ranurar_Lente() As Boolean
            Get
                Return Me.ranurar_LenteField
            End Get
            Set
                Me.ranurar_LenteField = value
            End Set
        End Property
        
        Public Property Taladros_Lente() As Boolean
            Get
                Return Me.taladros_LenteField
            End Get
            Set
                Me.taladros_LenteField = value
            End Set
        End Property
        
        Public Property Colocar_Hilo_Nylon() As Boolean
            Get
                Return Me.colocar_Hilo_NylonField
            End Get
            Set
                Me.colocar_Hilo_NylonField = value
            End Set
        End Property
        
        Public Property Pulir_Cantos_Lente_al_Aire() As Boolean
            Get
                Return Me.pulir_Cantos_Lente_al_AireField
            End Get
            Set
                Me.pulir_Cantos_Lente_al_AireField = value
            End Set
        End Property
        
        Public Property Diseno_Plantilla_esp_Lente_Aire() As Boolean
            Get
                Return Me.diseno_Plantilla_esp_Lente_AireField
            End Get
            Set
                Me.diseno_Plantilla_esp_Lente_AireField = value
            End Set
        End Property
        
        Public Property Biselado_a_Forma() As Boolean
            Get
                Return Me.biselado_a_FormaField
            End Get
            Set
                Me.biselado_a_FormaField = value
            End Set
        End Property
        
        Public Property Matacantos() As String
            Get
                Return Me.matacantosField
            End Get
            Set
                Me.matacantosField = value
            End Set
        End Property
        
        Public Property TipoBisel() As enINDONET_TipoBisel
            Get
                Return Me.tipoBiselField
            End Get
            Set
                Me.tipoBiselField = value
            End Set
        End Property
        
        Public Property FabColCod() As Integer
            Get
                Return Me.fabColCodField
            End Get
            Set
                Me.fabColCodField = value
            End Set
        End Property
        
        Public Property Proveedor() As String
            Get
                Return Me.proveedorField
            End Get
            Set
                Me.proveedorField = value
            End Set
        End Property
        
        Public Property Coleccion() As String
            Get
                Return Me.coleccionField
            End Get
            Set
                Me.coleccionField = value
            End Set
        End Property
        
        Public Property Modelo() As String
            Get
                Return Me.modeloField
            End Get
            Set
                Me.modeloField = value
            End Set
        End Property
        
        Public Property Calibre() As Integer
            Get
                Return Me.calibreField
            End Get
            Set
                Me.calibreField = value
            End Set
        End Property
        
        Public Property UPC() As Long
            Get
                Return Me.uPCField
            End Get
            Set
                Me.uPCField = value
            End Set
        End Property
        
        Public Property Bisel_y_Taladros() As Boolean
            Get
                Return Me.bisel_y_TaladrosField
            End Get
            Set
                Me.bisel_y_TaladrosField = value
            End Set
        End Property
        
        Public Property Servir_Montura() As Boolean
            Get
                Return Me.servir_MonturaField
            End Get
            Set
                Me.servir_MonturaField = value
            End Set
        End Property
        
        Public Property Redim_calibre_parc_cota_temporal() As Integer
            Get
                Return Me.redim_calibre_parc_cota_temporalField
            End Get
            Set
                Me.redim_calibre_parc_cota_temporalField = value
            End Set
        End Property
        
        Public Property Redim_calibre_parc_cota_nasal() As Integer
            Get
                Return Me.redim_calibre_parc_cota_nasalField
            End Get
            Set
                Me.redim_calibre_parc_cota_nasalField = value
            End Set
        End Property
        
        Public Property Redim_calibre_parc_cota_superior() As Integer
            Get
                Return Me.redim_calibre_parc_cota_superiorField
            End Get
            Set
                Me.redim_calibre_parc_cota_superiorField = value
            End Set
        End Property
        
        Public Property Redim_calibre_parc_cota_inferior() As Integer
            Get
                Return Me.redim_calibre_parc_cota_inferiorField
            End Get
            Set
                Me.redim_calibre_parc_cota_inferiorField = value
            End Set
        End Property
        
        Public Property ModeloTrazador() As String
            Get
                Return Me.modeloTrazadorField
            End Get
            Set
                Me.modeloTrazadorField = value
            End Set
        End Property
        
        Public Property Origen_forma() As String
            Get
                Return Me.origen_formaField
            End Get
            Set
                Me.origen_formaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Delivers the outcome of an asynchronous InsertarPedido call. The base class keeps the error,
    ''' the cancellation flag and the user state, and this class keeps the raw results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertarPedidoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the call's return value. The array is stored by reference, not copied, so
        ''' it is the same object the constructor received.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can create these arguments. The base
        ''' constructor records exception, cancelled and userState, which RaiseExceptionIfNecessary
        ''' checks later.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As dsINDONETAcuseRecibo
            Get
                ' Throws before results is read: a TargetInvocationException wrapping Error if the
                ' call failed, or an InvalidOperationException if it was cancelled. A failed call
                ' therefore never yields a Result silently, so check Error and Cancelled first if
                ' an exception is unwanted.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 0 comes back as Nothing, and an object of another type raises
                ' InvalidCastException.
                Return CType(Me.results(0),dsINDONETAcuseRecibo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Works like InsertarPedidoCompletedEventArgs, but Result is a single dsINDONETEstadoPedido.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EstadoPedidoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As dsINDONETEstadoPedido
            Get
                ' Same guard as the other Result properties: any error or cancellation is rethrown
                ' before the results array is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),dsINDONETEstadoPedido)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same result type as EstadoPedidoCompletedEventArgs; only the operation that completes
    ''' differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EstadoPedidoRefClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As dsINDONETEstadoPedido
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),dsINDONETEstadoPedido)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is an array of dsINDONETEstadoPedido rather than a single one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EstadoPedidosRefClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As dsINDONETEstadoPedido()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast returns the array object held in results(0) itself, so changes made to
                ' its elements are visible to anything else holding that array.
                Return CType(Me.results(0),dsINDONETEstadoPedido())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as EstadoPedidosRefClienteCompletedEventArgs: an array of dsINDONETEstadoPedido
    ''' taken from slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EstadoPedidosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As dsINDONETEstadoPedido()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),dsINDONETEstadoPedido())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a String taken from slot 0, after the usual error and cancellation check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String converts instead of only casting, so if slot 0 held
                ' a boxed Integer 42, the result would be "42" rather than an
                ' InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same String result handling as VersionCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TolCircTracerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same String result handling as VersionCompletedEventArgs; no date parsing happens here, so
    ''' the text is returned as it arrived.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DiayHoraCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same String result handling as VersionCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertarOrdenCalibracionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is an array of clsClienteReferenciaSalida, the only place in this code where that
    ''' class is produced.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ObtenerCadenaFFCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsClienteReferenciaSalida()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsClienteReferenciaSalida())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result has the same type as InsertarPedidoCompletedEventArgs.Result, so acknowledgements
    ''' from both calls can be handled by the same code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GuardarRecetaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As dsINDONETAcuseRecibo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),dsINDONETAcuseRecibo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The only class here that exposes two values from the results array: the acknowledgement in
    ''' slot 0 and a clsReceta in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CalcularPedidoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As dsINDONETAcuseRecibo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),dsINDONETAcuseRecibo)
            End Get
        End Property
        
        ''' <summary>
        ''' Reads slot 1 and, like Result, calls RaiseExceptionIfNecessary first, so it also throws
        ''' on error or cancellation. A results array with only one element makes this property
        ''' throw IndexOutOfRangeException.
        ''' </summary>
        Public ReadOnly Property oRecetaCalculada() As clsReceta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),clsReceta)
            End Get
        End Property
    End Class
    
End Namespace
