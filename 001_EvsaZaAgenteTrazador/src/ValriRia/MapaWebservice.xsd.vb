' Holds plain data classes that XmlSerializer maps to and from XML elements in the namespace named
' by each XmlType attribute, with no behaviour beyond storing values. Each class pairs private
' backing fields with public read/write properties, and the property names become the element
' names. Data nests as follows: respuestaListaDetallePuntosBonos carries an array of
' clsDetallePuntosBono plus a clsRespuesta status, which may arrive as its subtype
' clsFicheroFactura with base64 file bytes. clsDatosCliente embeds two clsComercial objects, and
' clsListaCasos carries an array of cls_ZES_FO_EXPED with filter values. There is no shared state
' and no required call order beyond filling properties before serializing.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    ''' <summary>
    ''' Serializable also lets field-based runtime serializers process this class, so backing-field
    ''' names matter there, while XmlSerializer uses the public property names. With no constructor
    ''' declared, VB supplies the public parameterless one that XmlSerializer needs to build
    ''' instances when reading. Adding only a parameterized constructor would break deserialization.
    ''' DebuggerStepThrough makes step-into skip these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsDatosCliente
        
        ''' <summary>
        ''' Customer code is kept as text, so a value such as "0000123" keeps its leading zeros,
        ''' which an Integer would drop to 123. Comparisons on it are therefore string comparisons,
        ''' not numeric ones.
        ''' </summary>
        Private cLIENTEField As String
        
        Private nOMBREField As String
        
        Private jERARQUIA_SUPERIORField As String
        
        Private jERARQUIA_LField As String
        
        Private oRGANIZACION_VENTASField As String
        
        Private cANAL_DISTRIBUCIONField As String
        
        Private sECTORField As String
        
        Private nIVEL_ACTUALField As String
        
        ''' <summary>
        ''' Date is a value type, so an unset date holds Date.MinValue rather than Nothing.
        ''' XmlSerializer always writes value-type members, so a client with no level date still
        ''' sends the earliest representable date instead of omitting the element.
        ''' </summary>
        Private fECHA_NIVEL_ACTUALField As Date
        
        Private nIVEL_ANTERIORField As String
        
        Private fECHA_NIVEL_ANTERIORField As Date
        
        Private tIPOField As String
        
        ''' <summary>
        ''' The message text and the Integer iRetorno travel together on the same object. A caller
        ''' reading a result has to check both, since neither property enforces the other.
        ''' </summary>
        Private sMensajeSAPField As String
        
        ''' <summary>
        ''' An Integer defaults to 0 and is always serialized, so an object whose return code was
        ''' never set cannot be told apart from one that was explicitly set to 0.
        ''' </summary>
        Private iRetornoField As Integer
        
        Private avisadoField As String
        
        Private tIPO_FORMField As String
        
        Private tIPO_MANTField As String
        
        ''' <summary>
        ''' SU_COMERCIAL and SU_GESTOR share the clsComercial type, so each nests the same three
        ''' child elements. Either one left as Nothing is omitted from the XML rather than written
        ''' as an empty element.
        ''' </summary>
        Private sU_COMERCIALField As clsComercial
        
        Private sU_GESTORField As clsComercial
        
        ''' <summary>
        ''' Stored and serialized exactly as assigned; the setter applies no check or
        ''' transformation.
        ''' </summary>
        Private pASSWORDField As String
        
        Private pARA_ACK_PORDEFECTOField As String
        
        Private bLOQ_NIVField As String
        
        ''' <summary>
        ''' The block level is text while its end is a Date, so BLOQ_FIN always appears in the XML
        ''' even when BLOQ_NIV is Nothing and therefore omitted.
        ''' </summary>
        Private bLOQ_FINField As Date
        
        Private oRT01Field As String
        
        Private pSTLZField As String
        
        Private rEGIOField As String
        
        Private sMAILField As String
        
        Private sMAILINGField As String
        
        ''' <summary>
        ''' Every property in this class follows the same pattern: the getter returns the backing
        ''' field and the setter assigns it, with no validation, trimming or null check. Nothing and
        ''' empty strings are stored as given. On serialization a Nothing string is left out, while
        ''' an empty string produces an empty element.
        ''' </summary>
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        Public Property NOMBRE() As String
            Get
                Return Me.nOMBREField
            End Get
            Set
                Me.nOMBREField = value
            End Set
        End Property
        
        Public Property JERARQUIA_SUPERIOR() As String
            Get
                Return Me.jERARQUIA_SUPERIORField
            End Get
            Set
                Me.jERARQUIA_SUPERIORField = value
            End Set
        End Property
        
        Public Property JERARQUIA_L() As String
            Get
                Return Me.jERARQUIA_LField
            End Get
            Set
                Me.jERARQUIA_LField = value
            End Set
        End Property
        
        Public Property ORGANIZACION_VENTAS() As String
            Get
                Return Me.oRGANIZACION_VENTASField
            End Get
            Set
                Me.oRGANIZACION_VENTASField = value
            End Set
        End Property
        
        Public Property CANAL_DISTRIBUCION() As String
            Get
                Return Me.cANAL_DISTRIBUCIONField
            End Get
            Set
                Me.cANAL_DISTRIBUCIONField = value
            End Set
        End Property
        
        Public Property SECTOR() As String
            Get
                Return Me.sECTORField
            End Get
            Set
                Me.sECTORField = value
            End Set
        End Property
        
        Public Property NIVEL_ACTUAL() As String
            Get
                Return Me.nIVEL_ACTUALField
            End Get
            Set
                Me.nIVEL_ACTUALField = value
            End Set
        End Property
        
        Public Property FECHA_NIVEL_ACTUAL() As Date
            Get
                Return Me.fECHA_NIVEL_ACTUALField
            End Get
            Set
                Me.fECHA_NIVEL_ACTUALField = value
            End Set
        End Property
        
        Public Property NIVEL_ANTERIOR() As String
            Get
                Return Me.nIVEL_ANTERIORField
            End Get
            Set
                Me.nIVEL_ANTERIORField = value
            End Set
        End Property
        
        Public Property FECHA_NIVEL_ANTERIOR() As Date
            Get
                Return Me.fECHA_NIVEL_ANTERIORField
            End Get
            Set
                Me.fECHA_NIVEL_ANTERIORField = value
            End Set
        End Property
        
        Public Property TIPO() As String
            Get
                Return Me.tIPOField
            End Get
            Set
                Me.tIPOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XML element names are case-sensitive and taken from the property name, so this element
        ''' is written with a lowercase leading "s". Renaming the property to match its neighbours
        ''' would change the wire format.
        ''' </summary>
        Public Property sMensajeSAP() As String
            Get
                Return Me.sMensajeSAPField
            End Get
            Set
                Me.sMensajeSAPField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer return code, defaulting to 0 and always serialized, unlike the String sRetorno
        ''' carried by clsRespuesta.
        ''' </summary>
        Public Property iRetorno() As Integer
            Get
                Return Me.iRetornoField
            End Get
            Set
                Me.iRetornoField = value
            End Set
        End Property
        
        Public Property avisado() As String
            Get
                Return Me.avisadoField
            End Get
            Set
                Me.avisadoField = value
            End Set
        End Property
        
        Public Property TIPO_FORM() As String
            Get
                Return Me.tIPO_FORMField
            End Get
            Set
                Me.tIPO_FORMField = value
            End Set
        End Property
        
        Public Property TIPO_MANT() As String
            Get
                Return Me.tIPO_MANTField
            End Get
            Set
                Me.tIPO_MANTField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores the reference it receives, so assigning one clsComercial instance to
        ''' both SU_COMERCIAL and SU_GESTOR makes later edits through either property visible
        ''' through both.
        ''' </summary>
        Public Property SU_COMERCIAL() As clsComercial
            Get
                Return Me.sU_COMERCIALField
            End Get
            Set
                Me.sU_COMERCIALField = value
            End Set
        End Property
        
        Public Property SU_GESTOR() As clsComercial
            Get
                Return Me.sU_GESTORField
            End Get
            Set
                Me.sU_GESTORField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain String like the other members, returned by the getter exactly as the setter stored
        ''' it.
        ''' </summary>
        Public Property PASSWORD() As String
            Get
                Return Me.pASSWORDField
            End Get
            Set
                Me.pASSWORDField = value
            End Set
        End Property
        
        Public Property PARA_ACK_PORDEFECTO() As String
            Get
                Return Me.pARA_ACK_PORDEFECTOField
            End Get
            Set
                Me.pARA_ACK_PORDEFECTOField = value
            End Set
        End Property
        
        Public Property BLOQ_NIV() As String
            Get
                Return Me.bLOQ_NIVField
            End Get
            Set
                Me.bLOQ_NIVField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When deserializing XML that lacks this element, the property keeps Date.MinValue rather
        ''' than signalling absence.
        ''' </summary>
        Public Property BLOQ_FIN() As Date
            Get
                Return Me.bLOQ_FINField
            End Get
            Set
                Me.bLOQ_FINField = value
            End Set
        End Property
        
        Public Property ORT01() As String
            Get
                Return Me.oRT01Field
            End Get
            Set
                Me.oRT01Field = value
            End Set
        End Property
        
        Public Property PSTLZ() As String
            Get
                Return Me.pSTLZField
            End Get
            Set
                Me.pSTLZField = value
            End Set
        End Property
        
        Public Property REGIO() As String
            Get
                Return Me.rEGIOField
            End Get
            Set
                Me.rEGIOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SMAIL and SMAILING are separate elements with separate backing fields. Setting one never
        ''' fills the other.
        ''' </summary>
        Public Property SMAIL() As String
            Get
                Return Me.sMAILField
            End Get
            Set
                Me.sMAILField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last member of clsDatosCliente. Adding properties here extends the XML contract, and
        ''' older readers may not expect the new element.
        ''' </summary>
        Public Property SMAILING() As String
            Get
                Return Me.sMAILINGField
            End Get
            Set
                Me.sMAILINGField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Small nested contact record used as the type of both SU_COMERCIAL and SU_GESTOR in
    ''' clsDatosCliente. It is written as a child element under whichever property holds it, and its
    ''' own elements are named NOMBRE, TELEFONO and CUENTA_CORREO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsComercial
        
        ''' <summary>
        ''' All three members are strings, so an object with none set serializes as an element with
        ''' no children.
        ''' </summary>
        Private nOMBREField As String
        
        Private tELEFONOField As String
        
        Private cUENTA_CORREOField As String
        
        Public Property NOMBRE() As String
            Get
                Return Me.nOMBREField
            End Get
            Set
                Me.nOMBREField = value
            End Set
        End Property
        
        Public Property TELEFONO() As String
            Get
                Return Me.tELEFONOField
            End Get
            Set
                Me.tELEFONOField = value
            End Set
        End Property
        
        Public Property CUENTA_CORREO() As String
            Get
                Return Me.cUENTA_CORREOField
            End Get
            Set
                Me.cUENTA_CORREOField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One item of the list carried by respuestaListaDetallePuntosBonos. All six members are
    ''' strings, so values are passed through as received without parsing or range checks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsDetallePuntosBono
        
        Private bONOField As String
        
        Private jERGA_EDIField As String
        
        ''' <summary>
        ''' PUNTOS and IMPORTE are text rather than numbers. Any arithmetic needs the caller to
        ''' parse them, and malformed values are accepted here without error.
        ''' </summary>
        Private pUNTOSField As String
        
        Private iMPORTEField As String
        
        Private dESC_EDIField As String
        
        ''' <summary>
        ''' Repeats the customer code on each item, so items of one list are not required by this
        ''' class to share the same CLIENTE.
        ''' </summary>
        Private cLIENTEField As String
        
        Public Property BONO() As String
            Get
                Return Me.bONOField
            End Get
            Set
                Me.bONOField = value
            End Set
        End Property
        
        Public Property JERGA_EDI() As String
            Get
                Return Me.jERGA_EDIField
            End Get
            Set
                Me.jERGA_EDIField = value
            End Set
        End Property
        
        Public Property PUNTOS() As String
            Get
                Return Me.pUNTOSField
            End Get
            Set
                Me.pUNTOSField = value
            End Set
        End Property
        
        Public Property IMPORTE() As String
            Get
                Return Me.iMPORTEField
            End Get
            Set
                Me.iMPORTEField = value
            End Set
        End Property
        
        Public Property DESC_EDI() As String
            Get
                Return Me.dESC_EDIField
            End Get
            Set
                Me.dESC_EDIField = value
            End Set
        End Property
        
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response wrapper that pairs an item array with a status object. Both members are references
    ''' and may be Nothing; XmlSerializer omits whichever is unset.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class respuestaListaDetallePuntosBonos
        
        ''' <summary>
        ''' When present, the array is written as a wrapper element named after the property. Each
        ''' entry inside it is an element named after its item type.
        ''' </summary>
        Private listaRespuestaDetallePuntosBonosField() As clsDetallePuntosBono
        
        Private respuestaField As clsRespuesta
        
        ''' <summary>
        ''' The getter returns the stored array itself, not a copy, so changing an element through
        ''' the returned array changes this object. An empty array serializes as an empty wrapper
        ''' element, while Nothing omits it entirely.
        ''' </summary>
        Public Property listaRespuestaDetallePuntosBonos() As clsDetallePuntosBono()
            Get
                Return Me.listaRespuestaDetallePuntosBonosField
            End Get
            Set
                Me.listaRespuestaDetallePuntosBonosField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Declared as clsRespuesta, but thanks to the XmlInclude on that class it can hold a
        ''' clsFicheroFactura. In that case the element carries an xsi:type marking the subtype, and
        ''' deserialization recreates the subtype.
        ''' </summary>
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' XmlInclude registers clsFicheroFactura with the serializer, so a subtype instance can be
    ''' written wherever clsRespuesta is declared. Without it, serializing a subtype instance
    ''' through a clsRespuesta-typed member would fail with an InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsFicheroFactura))>  _
    Public Class clsRespuesta
        
        Private mensajeField As String
        
        ''' <summary>
        ''' Return code is text here, unlike the Integer iRetorno in clsDatosCliente. Callers
        ''' comparing codes across the two classes must convert.
        ''' </summary>
        Private sRetornoField As String
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        Public Property sRetorno() As String
            Get
                Return Me.sRetornoField
            End Get
            Set
                Me.sRetornoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Extends clsRespuesta, so it inherits Mensaje and sRetorno and adds only the file content.
    ''' XmlSerializer writes the inherited elements before the contenido element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsFicheroFactura
        Inherits clsRespuesta
        
        ''' <summary>
        ''' Byte array held by reference. The same array given to the setter is returned by the
        ''' getter.
        ''' </summary>
        Private contenidoField() As Byte
        
        ''' <summary>
        ''' Content is written as base64 text, which takes four characters for every three bytes.
        ''' For example, 300 bytes become 400 characters, and 301 bytes become 404 with padding. A
        ''' Nothing array omits the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property contenido() As Byte()
            Get
                Return Me.contenidoField
            End Get
            Set
                Me.contenidoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Flat record of one reading. It mixes String, Date, Integer and Decimal members plus a base64
    ''' image, and every value-type member is always present in the XML whether set or not.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsLecturaCYLARELCenter
        
        Private iD_JOBField As String
        
        Private identificadorField As String
        
        Private tipoAparatoField As String
        
        Private oMAField As String
        
        ''' <summary>
        ''' Unset reading date stays Date.MinValue and is still serialized.
        ''' </summary>
        Private fechaField As Date
        
        Private referenciaField As String
        
        Private nombreField As String
        
        ''' <summary>
        ''' Integer identifier that defaults to 0, so an unassigned value looks identical to a real
        ''' 0.
        ''' </summary>
        Private iDTrazadorField As Integer
        
        ''' <summary>
        ''' Decimal members default to 0 and are always written. XmlSerializer formats them
        ''' culture-invariantly with a "." separator, so 62.5 appears as "62.5" regardless of the
        ''' machine's regional settings.
        ''' </summary>
        Private dist_interpupilarField As Decimal
        
        Private dNP_ODField As Decimal
        
        Private dNP_OIField As Decimal
        
        Private altura_Montaje_ODField As Decimal
        
        Private altura_Montaje_OIField As Decimal
        
        ''' <summary>
        ''' Diametro is the only measurement kept as String in this class. It is carried verbatim
        ''' and omitted when Nothing, whereas the Decimal measurements beside it are always emitted.
        ''' </summary>
        Private diametroField As String
        
        Private distancia_Vertice_ODField As Decimal
        
        Private distancia_Vertice_OIField As Decimal
        
        Private altura_pasillo_ODField As Decimal
        
        Private calibreField As Decimal
        
        Private puenteField As Decimal
        
        Private alturaBoxingField As Decimal
        
        Private curva_BaseField As Decimal
        
        ''' <summary>
        ''' Both angles are Integer, so fractional degrees cannot be stored. When a Double is
        ''' converted with CInt, VB rounds half to even, so 7.5 becomes 8 and 6.5 becomes 6.
        ''' </summary>
        Private anguloPantoscopicoField As Integer
        
        Private angulo_envolvenciaField As Integer
        
        ''' <summary>
        ''' Image bytes held by reference and written as base64 through the Imagen property.
        ''' </summary>
        Private imagenField() As Byte
        
        Public Property ID_JOB() As String
            Get
                Return Me.iD_JOBField
            End Get
            Set
                Me.iD_JOBField = value
            End Set
        End Property
        
        Public Property Identificador() As String
            Get
                Return Me.identificadorField
            End Get
            Set
                Me.identificadorField = value
            End Set
        End Property
        
        Public Property tipoAparato() As String
            Get
                Return Me.tipoAparatoField
            End Get
            Set
                Me.tipoAparatoField = value
            End Set
        End Property
        
        Public Property OMA() As String
            Get
                Return Me.oMAField
            End Get
            Set
                Me.oMAField = value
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
        
        Public Property Referencia() As String
            Get
                Return Me.referenciaField
            End Get
            Set
                Me.referenciaField = value
            End Set
        End Property
        
        Public Property Nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
            End Set
        End Property
        
        Public Property IDTrazador() As Integer
            Get
                Return Me.iDTrazadorField
            End Get
            Set
                Me.iDTrazadorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like every Decimal property here, the setter accepts any value, including negatives,
        ''' with no range check.
        ''' </summary>
        Public Property Dist_interpupilar() As Decimal
            Get
                Return Me.dist_interpupilarField
            End Get
            Set
                Me.dist_interpupilarField = value
            End Set
        End Property
        
        Public Property DNP_OD() As Decimal
            Get
                Return Me.dNP_ODField
            End Get
            Set
                Me.dNP_ODField = value
            End Set
        End Property
        
        Public Property DNP_OI() As Decimal
            Get
                Return Me.dNP_OIField
            End Get
            Set
                Me.dNP_OIField = value
            End Set
        End Property
        
        Public Property Altura_Montaje_OD() As Decimal
            Get
                Return Me.altura_Montaje_ODField
            End Get
            Set
                Me.altura_Montaje_ODField = value
            End Set
        End Property
        
        Public Property Altura_Montaje_OI() As Decimal
            Get
                Return Me.altura_Montaje_OIField
            End Get
            Set
                Me.altura_Montaje_OIField = value
            End Set
        End Property
        
        Public Property Diametro() As String
            Get
                Return Me.diametroField
            End Get
            Set
                Me.diametroField = value
            End Set
        End Property
        
        Public Property Distancia_Vertice_OD() As Decimal
            Get
                Return Me.distancia_Vertice_ODField
            End Get
            Set
                Me.distancia_Vertice_ODField = value
            End Set
        End Property
        
        Public Property Distancia_Vertice_OI() As Decimal
            Get
                Return Me.distancia_Vertice_OIField
            End Get
            Set
                Me.distancia_Vertice_OIField = value
            End Set
        End Property
        
        Public Property Altura_pasillo_OD() As Decimal
            Get
                Return Me.altura_pasillo_ODField
            End Get
            Set
                Me.altura_pasillo_ODField = value
            End Set
        End Property
        
        Public Property Calibre() As Decimal
            Get
                Return Me.calibreField
            End Get
            Set
                Me.calibreField = value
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
        
        Public Property AlturaBoxing() As Decimal
            Get
                Return Me.alturaBoxingField
            End Get
            Set
                Me.alturaBoxingField = value
            End Set
        End Property
        
        Public Property Curva_Base() As Decimal
            Get
                Return Me.curva_BaseField
            End Get
            Set
                Me.curva_BaseField = value
            End Set
        End Property
        
        Public Property AnguloPantoscopico() As Integer
            Get
                Return Me.anguloPantoscopicoField
            End Get
            Set
                Me.anguloPantoscopicoField = value
            End Set
        End Property
        
        Public Property Angulo_envolvencia() As Integer
            Get
                Return Me.angulo_envolvenciaField
            End Get
            Set
                Me.angulo_envolvenciaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' base64Binary makes the image travel as text inside the XML element. A 3000-byte image
        ''' therefore adds 4000 characters to the payload.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Imagen() As Byte()
            Get
                Return Me.imagenField
            End Get
            Set
                Me.imagenField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Case record whose members are all String except the creation date. Numeric-looking data such
    ''' as ages and refraction values is therefore never parsed or range-checked by this class, and
    ''' Nothing members are simply left out of the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsCasoCYLARELCare
        
        Private sCODIGO_PACIENTEField As String
        
        Private sCODIGO_CLIENTEField As String
        
        Private sCODIGO_EXPEDIENTEField As String
        
        Private sGeneroField As String
        
        ''' <summary>
        ''' Age is text, so "045" and "45" are distinct values here.
        ''' </summary>
        Private sEdadField As String
        
        ''' <summary>
        ''' Results are six separately numbered fields per suffix rather than an array. Supporting a
        ''' seventh result means adding a new field and property, which creates a new element in the
        ''' contract.
        ''' </summary>
        Private sResultado1ODField As String
        
        Private sResultado2ODField As String
        
        Private sResultado3ODField As String
        
        Private sResultado4ODField As String
        
        Private sResultado5ODField As String
        
        Private sResultado6ODField As String
        
        Private sResultado1OIField As String
        
        Private sResultado2OIField As String
        
        Private sResultado3OIField As String
        
        Private sResultado4OIField As String
        
        Private sResultado5OIField As String
        
        Private sResultado6OIField As String
        
        Private sOtrosHallazgosODField As String
        
        Private sOtrosHallazgosOIField As String
        
        Private sAlteracion1ODField As String
        
        Private sAlteracion2ODField As String
        
        Private sAlteracion3ODField As String
        
        Private sAlteracion4ODField As String
        
        Private sAlteracion1OIField As String
        
        Private sAlteracion2OIField As String
        
        Private sAlteracion3OIField As String
        
        Private sAlteracion4OIField As String
        
        ''' <summary>
        ''' sRecomendaciones is a separate element from sRecomendacion1 through sRecomendacion4 and
        ''' from sOtrasRecomendaciones. None of them is derived from the others.
        ''' </summary>
        Private sRecomendacionesField As String
        
        Private sRecomendacion1Field As String
        
        Private sRecomendacion2Field As String
        
        Private sRecomendacion3Field As String
        
        Private sRecomendacion4Field As String
        
        Private sOtrasRecomendacionesField As String
        
        Private sOtrosResultadosODField As String
        
        Private sOtrosResultadosOIField As String
        
        Private sTipoDiagnosticoField As String
        
        Private sTipoServicioField As String
        
        Private sFicheroImagenesField As String
        
        Private sCodigoEspecialistaAsignadoField As String
        
        ''' <summary>
        ''' Only value-type member in this class, so it is the one element always present even on an
        ''' otherwise empty case.
        ''' </summary>
        Private dFechaCreacionField As Date
        
        Private sComentariosField As String
        
        Private condicion_previaField As String
        
        Private sSerialField As String
        
        Private sNombreFacultativoField As String
        
        Private sNumeroColegiadoField As String
        
        Private sDiabetesField As String
        
        Private sMotivoConsultaField As String
        
        ''' <summary>
        ''' Refraction values are kept as text, so a value such as "+1.25" keeps its plus sign,
        ''' which converting to Decimal would drop.
        ''' </summary>
        Private sEsferaODField As String
        
        Private sCilindroODField As String
        
        Private sEjeODField As String
        
        Private sAdicionODField As String
        
        Private sAgudezaVisualODField As String
        
        Private sPIODField As String
        
        Private sEsferaOIField As String
        
        Private sCilindroOIField As String
        
        Private sEjeOIField As String
        
        Private sAdicionOIField As String
        
        Private sAgudezaVisualOIField As String
        
        Private sPIOIField As String
        
        Private sModelField As String
        
        Private sManufactureField As String
        
        Private sNombreOpticoField As String
        
        ''' <summary>
        ''' Same store-and-return accessor pattern as the other classes, with no validation on any
        ''' member of this class.
        ''' </summary>
        Public Property sCODIGO_PACIENTE() As String
            Get
                Return Me.sCODIGO_PACIENTEField
            End Get
            Set
                Me.sCODIGO_PACIENTEField = value
            End Set
        End Property
        
        Public Property sCODIGO_CLIENTE() As String
            Get
                Return Me.sCODIGO_CLIENTEField
            End Get
            Set
                Me.sCODIGO_CLIENTEField = value
            End Set
        End Property
        
        Public Property sCODIGO_EXPEDIENTE() As String
            Get
                Return Me.sCODIGO_EXPEDIENTEField
            End Get
            Set
                Me.sCODIGO_EXPEDIENTEField = value
            End Set
        End Property
        
        Public Property sGenero() As String
            Get
                Return Me.sGeneroField
            End Get
            Set
                Me.sGeneroField = value
            End Set
        End Property
        
        Public Property sEdad() As String
            Get
                Return Me.sEdadField
            End Get
            Set
                Me.sEdadField = value
            End Set
        End Property
        
        Public Property sResultado1OD() As String
            Get
                Return Me.sResultado1ODField
            End Get
            Set
                Me.sResultado1ODField = value
            End Set
        End Property
        
        Public Property sResultado2OD() As String
            Get
                Return Me.sResultado2ODField
            End Get
            Set
                Me.sResultado2ODField = value
            End Set
        End Property
        
        Public Property sResultado3OD() As String
            Get
                Return Me.sResultado3ODField
            End Get
            Set
                Me.sResultado3ODField = value
            End Set
        End Property
        
        Public Property sResultado4OD() As String
            Get
                Return Me.sResultado4ODField
            End Get
            Set
                Me.sResultado4ODField = value
            End Set
        End Property
        
        Public Property sResultado5OD() As String
            Get
                Return Me.sResultado5ODField
            End Get
            Set
                Me.sResultado5ODField = value
            End Set
        End Property
        
        Public Property sResultado6OD() As String
            Get
                Return Me.sResultado6ODField
            End Get
            Set
                Me.sResultado6ODField = value
            End Set
        End Property
        
        Public Property sResultado1OI() As String
            Get
                Return Me.sResultado1OIField
            End Get
            Set
                Me.sResultado1OIField = value
            End Set
        End Property
        
        Public Property sResultado2OI() As String
            Get
                Return Me.sResultado2OIField
            End Get
            Set
                Me.sResultado2OIField = value
            End Set
        End Property
        
        Public Property sResultado3OI() As String
            Get
                Return Me.sResultado3OIField
            End Get
            Set
                Me.sResultado3OIField = value
            End Set
        End Property
        
        Public Property sResultado4OI() As String
            Get
                Return Me.sResultado4OIField
            End Get
            Set
                Me.sResultado4OIField = value
            End Set
        End Property
        
        Public Property sResultado5OI() As String
            Get
                Return Me.sResultado5OIField
            End Get
            Set
                Me.sResultado5OIField = value
            End Set
        End Property
        
        Public Property sResultado6OI() As String
            Get
                Return Me.sResultado6OIField
            End Get
            Set
                Me.sResultado6OIField = value
            End Set
        End Property
        
        Public Property sOtrosHallazgosOD() As String
            Get
                Return Me.sOtrosHallazgosODField
            End Get
            Set
                Me.sOtrosHallazgosODField = value
            End Set
        End Property
        
        Public Property sOtrosHallazgosOI() As String
            Get
                Return Me.sOtrosHallazgosOIField
            End Get
            Set
                Me.sOtrosHallazgosOIField = value
            End Set
        End Property
        
        Public Property sAlteracion1OD() As String
            Get
                Return Me.sAlteracion1ODField
            End Get
            Set
                Me.sAlteracion1ODField = value
            End Set
        End Property
        
        Public Property sAlteracion2OD() As String
            Get
                Return Me.sAlteracion2ODField
            End Get
            Set
                Me.sAlteracion2ODField = value
            End Set
        End Property
        
        Public Property sAlteracion3OD() As String
            Get
                Return Me.sAlteracion3ODField
            End Get
            Set
                Me.sAlteracion3ODField = value
            End Set
        End Property
        
        Public Property sAlteracion4OD() As String
            Get
                Return Me.sAlteracion4ODField
            End Get
            Set
                Me.sAlteracion4ODField = value
            End Set
        End Property
        
        Public Property sAlteracion1OI() As String
            Get
                Return Me.sAlteracion1OIField
            End Get
            Set
                Me.sAlteracion1OIField = value
            End Set
        End Property
        
        Public Property sAlteracion2OI() As String
            Get
                Return Me.sAlteracion2OIField
            End Get
            Set
                Me.sAlteracion2OIField = value
            End Set
        End Property
        
        Public Property sAlteracion3OI() As String
            Get
                Return Me.sAlteracion3OIField
            End Get
            Set
                Me.sAlteracion3OIField = value
            End Set
        End Property
        
        Public Property sAlteracion4OI() As String
            Get
                Return Me.sAlteracion4OIField
            End Get
            Set
                Me.sAlteracion4OIField = value
            End Set
        End Property
        
        Public Property sRecomendaciones() As String
            Get
                Return Me.sRecomendacionesField
            End Get
            Set
                Me.sRecomendacionesField = value
            End Set
        End Property
        
        Public Property sRecomendacion1() As String
            Get
                Return Me.sRecomendacion1Field
            End Get
            Set
                Me.sRecomendacion1Field = value
            End Set
        End Property
        
        Public Property sRecomendacion2() As String
            Get
                Return Me.sRecomendacion2Field
            End Get
            Set
                Me.sRecomendacion2Field = value
            End Set
        End Property
        
        Public Property sRecomendacion3() As String
            Get
                Return Me.sRecomendacion3Field
            End Get
            Set
                Me.sRecomendacion3Field = value
            End Set
        End Property
        
        Public Property sRecomendacion4() As String
            Get
                Return Me.sRecomendacion4Field
            End Get
            Set
                Me.sRecomendacion4Field = value
            End Set
        End Property
        
        Public Property sOtrasRecomendaciones() As String
            Get
                Return Me.sOtrasRecomendacionesField
            End Get
            Set
                Me.sOtrasRecomendacionesField = value
            End Set
        End Property
        
        Public Property sOtrosResultadosOD() As String
            Get
                Return Me.sOtrosResultadosODField
            End Get
            Set
                Me.sOtrosResultadosODField = value
            End Set
        End Property
        
        Public Property sOtrosResultadosOI() As String
            Get
                Return Me.sOtrosResultadosOIField
            End Get
            Set
                Me.sOtrosResultadosOIField = value
            End Set
        End Property
        
        Public Property sTipoDiagnostico() As String
            Get
                Return Me.sTipoDiagnosticoField
            End Get
            Set
                Me.sTipoDiagnosticoField = value
            End Set
        End Property
        
        Public Property sTipoServicio() As String
            Get
                Return Me.sTipoServicioField
            End Get
            Set
                Me.sTipoServicioField = value
            End Set
        End Property
        
        Public Property sFicheroImagenes() As String
            Get
                Return Me.sFicheroImagenesField
            End Get
            Set
                Me.sFicheroImagenesField = value
            End Set
        End Property
        
        Public Property sCodigoEspecialistaAsignado() As String
            Get
                Return Me.sCodigoEspecialistaAsignadoField
            End Get
            Set
                Me.sCodigoEspecialistaAsignadoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns Date.MinValue when never set. Callers cannot use Nothing to detect an unset
        ''' creation date.
        ''' </summary>
        Public Property dFechaCreacion() As Date
            Get
                Return Me.dFechaCreacionField
            End Get
            Set
                Me.dFechaCreacionField = value
            End Set
        End Property
        
        Public Property sComentarios() As String
            Get
                Return Me.sComentariosField
            End Get
            Set
                Me.sComentariosField = value
            End Set
        End Property
        
        Public Property condicion_previa() As String
            Get
                Return Me.condicion_previaField
            End Get
            Set
                Me.condicion_previaField = value
            End Set
        End Property
        
        Public Property sSerial() As String
            Get
                Return Me.sSerialField
            End Get
            Set
                Me.sSerialField = value
            End Set
        End Property
        
        Public Property sNombreFacultativo() As String
            Get
                Return Me.sNombreFacultativoField
            End Get
            Set
                Me.sNombreFacultativoField = value
            End Set
        End Property
        
        Public Property sNumeroColegiado() As String
            Get
                Return Me.sNumeroColegiadoField
            End Get
            Set
                Me.sNumeroColegiadoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as free text; the class imposes no fixed set of values.
        ''' </summary>
        Public Property sDiabetes() As String
            Get
                Return Me.sDiabetesField
            End Get
            Set
                Me.sDiabetesField = value
            End Set
        End Property
        
        Public Property sMotivoConsulta() As String
            Get
                Return Me.sMotivoConsultaField
            End Get
            Set
                Me.sMotivoConsultaField = value
            End Set
        End Property
        
        Public Property sEsferaOD() As String
            Get
                Return Me.sEsferaODField
            End Get
            Set
                Me.sEsferaODField = value
            End Set
        End Property
        
        Public Property sCilindroOD() As String
            Get
                Return Me.sCilindroODField
            End Get
            Set
                Me.sCilindroODField = value
            End Set
        End Property
        
        Public Property sEjeOD() As String
            Get
                Return Me.sEjeODField
            End Get
            Set
                Me.sEjeODField = value
            End Set
        End Property
        
        Public Property sAdicionOD() As String
            Get
                Return Me.sAdicionODField
            End Get
            Set
                Me.sAdicionODField = value
            End Set
        End Property
        
        Public Property sAgudezaVisualOD() As String
            Get
                Return Me.sAgudezaVisualODField
            End Get
            Set
                Me.sAgudezaVisualODField = value
            End Set
        End Property
        
        Public Property sPIOD() As String
            Get
                Return Me.sPIODField
            End Get
            Set
                Me.sPIODField = value
            End Set
        End Property
        
        Public Property sEsferaOI() As String
            Get
                Return Me.sEsferaOIField
            End Get
            Set
                Me.sEsferaOIField = value
            End Set
        End Property
        
        Public Property sCilindroOI() As String
            Get
                Return Me.sCilindroOIField
            End Get
            Set
                Me.sCilindroOIField = value
            End Set
        End Property
        
        Public Property sEjeOI() As String
            Get
                Return Me.sEjeOIField
            End Get
            Set
                Me.sEjeOIField = value
            End Set
        End Property
        
        Public Property sAdicionOI() As String
            Get
                Return Me.sAdicionOIField
            End Get
            Set
                Me.sAdicionOIField = value
            End Set
        End Property
        
        Public Property sAgudezaVisualOI() As String
            Get
                Return Me.sAgudezaVisualOIField
            End Get
            Set
                Me.sAgudezaVisualOIField = value
            End Set
        End Property
        
        Public Property sPIOI() As String
            Get
                Return Me.sPIOIField
            End Get
            Set
                Me.sPIOIField = value
            End Set
        End Property
        
        Public Property sModel() As String
            Get
                Return Me.sModelField
            End Get
            Set
                Me.sModelField = value
            End Set
        End Property
        
        Public Property sManufacture() As String
            Get
                Return Me.sManufactureField
            End Get
            Set
                Me.sManufactureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last member of clsCasoCYLARELCare. Any member appended after it becomes a new element
        ''' that older consumers of this XML will not know.
        ''' </summary>
        Public Property sNombreOptico() As String
            Get
                Return Me.sNombreOpticoField
            End Get
            Set
                Me.sNombreOpticoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Container that carries an array of cls_ZES_FO_EXPED alongside two dates and three strings.
    ''' All of them are serialized as sibling elements of one object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsListaCasos
        
        ''' <summary>
        ''' Items are written inside a listaCasos wrapper element, each named after its item type.
        ''' Nothing omits the wrapper.
        ''' </summary>
        Private listaCasosField() As cls_ZES_FO_EXPED
        
        ''' <summary>
        ''' Both dates default to Date.MinValue and are always serialized. This class does not check
        ''' that dFEC_DES precedes dFEC_HAS.
        ''' </summary>
        Private dFEC_DESField As Date
        
        Private dFEC_HASField As Date
        
        Private sReferenciaField As String
        
        Private sEstadoField As String
        
        Private sNumExpField As String
        
        ''' <summary>
        ''' Returns the stored array itself, so callers that modify it also modify this object. A
        ''' zero-length array and Nothing serialize differently: an empty wrapper versus no element.
        ''' </summary>
        Public Property listaCasos() As cls_ZES_FO_EXPED()
            Get
                Return Me.listaCasosField
            End Get
            Set
                Me.listaCasosField = value
            End Set
        End Property
        
        Public Property dFEC_DES() As Date
            Get
                Return Me.dFEC_DESField
            End Get
            Set
                Me.dFEC_DESField = value
            End Set
        End Property
        
        Public Property dFEC_HAS() As Date
            Get
                Return Me.dFEC_HASField
            End Get
            Set
                Me.dFEC_HASField = value
            End Set
        End Property
        
        ''' <summary>
        ''' String members of clsListaCasos are omitted when Nothing and written as empty elements
        ''' when set to an empty string.
        ''' </summary>
        Public Property sReferencia() As String
            Get
                Return Me.sReferenciaField
            End Get
            Set
                Me.sReferenciaField = value
            End Set
        End Property
        
        Public Property sEstado() As String
            Get
                Return Me.sEstadoField
            End Get
            Set
                Me.sEstadoField = value
            End Set
        End Property
        
        Public Property sNumExp() As String
            Get
                Return Me.sNumExpField
            End Get
            Set
                Me.sNumExpField = value
            End Set
        End Property
    End Class
    
End Namespace
