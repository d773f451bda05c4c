Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace WSCalibracion
    
    ''' <summary>
    ''' Order header sent to the service. XmlSerializer writes each public read/write property as a
    ''' child element named exactly like the property, in declaration order, under the namespace
    ''' given in XmlType. Renaming, re-casing or reordering a property therefore changes the XML the
    ''' service receives. Hand edits here are lost when the web reference is regenerated from the
    ''' service description, so extra behavior belongs in the calling code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lenslab.example/LabServices/Pedidos")>  _
    Public Class dsINDONETPedido
        
        ''' <summary>
        ''' String fields start as Nothing. XmlSerializer omits a property whose value is Nothing,
        ''' so an unset string is left out of the message rather than sent empty. An empty string is
        ''' written as an empty element.
        ''' </summary>
        Private rEFERENCIAField As String
        
        ''' <summary>
        ''' Date cannot be Nothing, so an unset FECHA is still written, as 0001-01-01T00:00:00. The
        ''' value's Kind decides the suffix: Utc writes "Z", Local writes the machine offset (for
        ''' example "+01:00"), and Unspecified writes none.
        ''' </summary>
        Private fECHAField As Date
        
        ''' <summary>
        ''' XmlSerializer takes element names from the public properties, so this private field's
        ''' name never reaches the XML. The name matters only to binary serialization under the
        ''' Serializable attribute, which records field names. Renaming a field changes that binary
        ''' form but not the SOAP message.
        ''' </summary>
        Private cLIENTEField As String
        
        ''' <summary>
        ''' Callers need not escape markup. Text such as "A&amp;B" or "&lt;1&gt;" is written as
        ''' A&amp;amp;B and &amp;lt;1&amp;gt;, and a reader of the message gets the original
        ''' characters back.
        ''' </summary>
        Private dESTINATARIOField As String
        
        ''' <summary>
        ''' Integer, Decimal and Boolean properties in these classes have no companion "Specified"
        ''' property, so they are always written. An unset value goes out as 0 or false, and the
        ''' receiver cannot tell it apart from a deliberate 0 or false.
        ''' </summary>
        Private oJOSField As Integer
        
        ''' <summary>
        ''' Nothing in the class limits its length or content, so the whole assigned text is
        ''' written. Leading and trailing spaces are part of the element content and are sent too.
        ''' </summary>
        Private observacionesField As String
        
        ''' <summary>
        ''' Booleans are written in lowercase as "true" or "false", never as 1 or 0.
        ''' </summary>
        Private centroServiciodelClienteField As Boolean
        
        ''' <summary>
        ''' IDSoftware, VMAP and Iniciales are plain strings with no format applied. Each is written
        ''' or left out on its own, depending only on whether it is Nothing.
        ''' </summary>
        Private iDSoftwareField As String
        
        Private vMAPField As String
        
        Private inicialesField As String
        
        Private garantiaNomField As String
        
        ''' <summary>
        ''' Garantia1AP and Garantia2AP are independent of GarantiaNom and of each other. Setting
        ''' one neither sets nor clears the others, so any mix of present and absent elements can be
        ''' sent.
        ''' </summary>
        Private garantia1APField As String
        
        Private garantia2APField As String
        
        ''' <summary>
        ''' DistanciaMin and DistanciaMax are text, so nothing here compares them or keeps the
        ''' minimum at or below the maximum. As strings, "10" even sorts before "9", so any numeric
        ''' check needs parsing first.
        ''' </summary>
        Private distanciaMinField As String
        
        Private distanciaMaxField As String
        
        ''' <summary>
        ''' A Nothing array is omitted. An empty array produces an empty wrapper element. Each item
        ''' is written as an element named after its type, for example
        ''' &lt;DetallePedido&gt;&lt;dsINDONETDetallePedido&gt;…&lt;/dsINDONETDetallePedido&gt;&lt;/DetallePedido&gt;.
        ''' </summary>
        Private detallePedidoField() As dsINDONETDetallePedido
        
        ''' <summary>
        ''' When Nothing, the element is omitted. Otherwise its properties are nested under
        ''' &lt;DetalleMontura&gt; by the same naming and order rules.
        ''' </summary>
        Private detalleMonturaField As dsINDONETMontura
        
        ''' <summary>
        ''' Items are written as &lt;dsTaladros&gt; elements inside a &lt;Taladros&gt; wrapper. A
        ''' Nothing array omits the wrapper entirely.
        ''' </summary>
        Private taladrosField() As dsTaladros
        
        ''' <summary>
        ''' CVITA, ISOTIPO, CPROM and ONLINE are declared after Taladros, so their elements follow
        ''' the Taladros wrapper and close the header.
        ''' </summary>
        Private cVITAField As String
        
        Private iSOTIPOField As String
        
        Private cPROMField As String
        
        Private oNLINEField As String
        
        ''' <summary>
        ''' Each accessor only copies the reference to or from the backing field. No trimming,
        ''' validation or change notification happens, so reading back returns exactly what was
        ''' assigned.
        ''' </summary>
        Public Property REFERENCIA() As String
            Get
                Return Me.rEFERENCIAField
            End Get
            Set
                Me.rEFERENCIAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Under Option Strict Off a String can be assigned here. VB converts it with the current
        ''' culture's date rules, so the same text can give different dates on machines with
        ''' different regional settings. Text that cannot be parsed throws InvalidCastException at
        ''' the assignment.
        ''' </summary>
        Public Property FECHA() As Date
            Get
                Return Me.fECHAField
            End Get
            Set
                ' The assigned value is stored with its Kind unchanged. Converting it with
                ' ToUniversalTime before assignment gives it Kind Utc, so the element is written
                ' with the "Z" suffix.
                Me.fECHAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After deserialization this returns Nothing when the element was absent, and a
        ''' zero-length string when the element was present but empty. Code that treats both as
        ''' unset should test with String.IsNullOrEmpty.
        ''' </summary>
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        Public Property DESTINATARIO() As String
            Get
                Return Me.dESTINATARIOField
            End Get
            Set
                Me.dESTINATARIOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only Int32 values fit. With Option Strict Off, assigning a Long such as 3000000000
        ''' throws OverflowException at the assignment, before any serialization. Negative values
        ''' are accepted and written with a leading minus.
        ''' </summary>
        Public Property OJOS() As Integer
            Get
                Return Me.oJOSField
            End Get
            Set
                Me.oJOSField = value
            End Set
        End Property
        
        Public Property Observaciones() As String
            Get
                Return Me.observacionesField
            End Get
            Set
                Me.observacionesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On read, a Boolean element accepts "true", "false", "1" and "0", but the check is
        ''' case-sensitive. "True" makes deserialization fail with InvalidOperationException.
        ''' </summary>
        Public Property CentroServiciodelCliente() As Boolean
            Get
                Return Me.centroServiciodelClienteField
            End Get
            Set
                Me.centroServiciodelClienteField = value
            End Set
        End Property
        
        Public Property IDSoftware() As String
            Get
                Return Me.iDSoftwareField
            End Get
            Set
                Me.iDSoftwareField = value
            End Set
        End Property
        
        Public Property VMAP() As String
            Get
                Return Me.vMAPField
            End Get
            Set
                Me.vMAPField = value
            End Set
        End Property
        
        Public Property Iniciales() As String
            Get
                Return Me.inicialesField
            End Get
            Set
                Me.inicialesField = value
            End Set
        End Property
        
        Public Property GarantiaNom() As String
            Get
                Return Me.garantiaNomField
            End Get
            Set
                Me.garantiaNomField = value
            End Set
        End Property
        
        Public Property Garantia1AP() As String
            Get
                Return Me.garantia1APField
            End Get
            Set
                Me.garantia1APField = value
            End Set
        End Property
        
        Public Property Garantia2AP() As String
            Get
                Return Me.garantia2APField
            End Get
            Set
                Me.garantia2APField = value
            End Set
        End Property
        
        Public Property DistanciaMin() As String
            Get
                Return Me.distanciaMinField
            End Get
            Set
                Me.distanciaMinField = value
            End Set
        End Property
        
        Public Property DistanciaMax() As String
            Get
                Return Me.distanciaMaxField
            End Get
            Set
                Me.distanciaMaxField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the stored array itself, not a copy. Changing an element after
        ''' assignment changes what this object serializes.
        ''' </summary>
        Public Property DetallePedido() As dsINDONETDetallePedido()
            Get
                ' A Nothing entry inside the array is not skipped. It is written as an item
                ' element marked xsi:nil="true", so every position of the array produces one
                ' element.
                Return Me.detallePedidoField
            End Get
            Set
                Me.detallePedidoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores the reference. Assigning one instance to two orders makes both
        ''' serialize that same object, and a later change to it appears in both.
        ''' </summary>
        Public Property DetalleMontura() As dsINDONETMontura
            Get
                Return Me.detalleMonturaField
            End Get
            Set
                Me.detalleMonturaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Items are written in array order and read back in document order. An empty Taladros
        ''' wrapper is read back as a zero-length array, while a missing one leaves Nothing, so
        ''' loops should check for Nothing first.
        ''' </summary>
        Public Property Taladros() As dsTaladros()
            Get
                Return Me.taladrosField
            End Get
            Set
                Me.taladrosField = value
            End Set
        End Property
        
        Public Property CVITA() As String
            Get
                Return Me.cVITAField
            End Get
            Set
                Me.cVITAField = value
            End Set
        End Property
        
        Public Property ISOTIPO() As String
            Get
                Return Me.iSOTIPOField
            End Get
            Set
                Me.iSOTIPOField = value
            End Set
        End Property
        
        Public Property CPROM() As String
            Get
                Return Me.cPROMField
            End Get
            Set
                Me.cPROMField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as text rather than Boolean, so no true/false conversion or check happens. The
        ''' assigned string is what is sent.
        ''' </summary>
        Public Property ONLINE() As String
            Get
                Return Me.oNLINEField
            End Get
            Set
                Me.oNLINEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One lens line of the order. It follows the same naming and order rules as the header.
    ''' Decimal values are written with the invariant culture, so 1.75 always goes out as "1.75",
    ''' never "1,75", whatever the regional settings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lenslab.example/LabServices/Pedidos")>  _
    Public Class dsINDONETDetallePedido
        
        ''' <summary>
        ''' Nothing in this class ties this value to the header's REFERENCIA. Each line holds its
        ''' own string, so the two agree only if the code that fills them keeps them in step.
        ''' </summary>
        Private referencia_OjoField As String
        
        ''' <summary>
        ''' A String rather than an enumeration, so any text is accepted and sent. No list of
        ''' allowed values is checked here.
        ''' </summary>
        Private ojoField As String
        
        ''' <summary>
        ''' Any text is accepted and sent unchanged. No lookup or validation happens in this class.
        ''' </summary>
        Private productoField As String
        
        ''' <summary>
        ''' Integer fields cannot carry fractions. With Option Strict Off, assigning a Double here
        ''' converts silently using banker's rounding: 65.5 becomes 66, but 64.5 becomes 64.
        ''' </summary>
        Private diametro_1Field As Integer
        
        ''' <summary>
        ''' Diametro_1, Diametro_2 and diametro_Util are separate Integers, and none is checked
        ''' against the others.
        ''' </summary>
        Private diametro_2Field As Integer
        
        ''' <summary>
        ''' Any Integer is stored and written unchanged, including negative or very large values. No
        ''' range check or wrap-around happens in this class.
        ''' </summary>
        Private ejeField As Integer
        
        ''' <summary>
        ''' Decimal keeps the scale it was given, so 1.50 is written as "1.50" and 1.5 as "1.5".
        ''' Both read back as equal values, although the stored scale differs.
        ''' </summary>
        Private cilindroField As Decimal
        
        ''' <summary>
        ''' XmlConvert writes no plus sign. -2.25 goes out as "-2.25" and +2.25 as "2.25".
        ''' </summary>
        Private esferaField As Decimal
        
        ''' <summary>
        ''' On read, the Decimal reader accepts only optional spaces, a sign, digits and a point.
        ''' Text with an exponent such as "1E2", or with a comma separator such as "1,75", makes
        ''' deserialization throw.
        ''' </summary>
        Private adicionField As Decimal
        
        Private solo_InfoField As Boolean
        
        ''' <summary>
        ''' The four Tratamiento slots are separate strings, and nothing moves values to fill gaps.
        ''' Setting Tratamiento_1 and Tratamiento_3 sends two elements, with Tratamiento_2 left out
        ''' between them.
        ''' </summary>
        Private tratamiento_1Field As String
        
        Private tratamiento_2Field As String
        
        Private tratamiento_3Field As String
        
        Private tratamiento_4Field As String
        
        ''' <summary>
        ''' The Suplemento slots work like the Tratamiento slots. Each element is present only when
        ''' its own property is not Nothing, and the others are unaffected.
        ''' </summary>
        Private suplemento_1Field As String
        
        Private suplemento_2Field As String
        
        Private suplemento_3Field As String
        
        Private suplemento_4Field As String
        
        ''' <summary>
        ''' With Option Strict Off, a Double can be assigned without a cast. A Double beyond
        ''' Decimal's range, such as 1E30, throws OverflowException at the assignment rather than at
        ''' serialization.
        ''' </summary>
        Private descen_1Field As Decimal
        
        Private ejeDescen_1Field As Integer
        
        ''' <summary>
        ''' Prisma_1 and Eje_Prisma_1, like Prisma_2 and Eje_Prisma_2, go together only by name.
        ''' Each of the four is written on its own, and none is cleared or checked when another
        ''' changes.
        ''' </summary>
        Private prisma_1Field As Decimal
        
        Private eje_Prisma_1Field As Integer
        
        Private prisma_2Field As Decimal
        
        Private eje_Prisma_2Field As Integer
        
        ''' <summary>
        ''' The four Cota_Precal sides are Integer, while Cota_Precal_Bor is Decimal. A value of 2.5
        ''' is kept in Bor, but assigned to one of these sides it is stored as 2 under banker's
        ''' rounding.
        ''' </summary>
        Private cota_Precal_TempField As Integer
        
        Private cota_Precal_NasField As Integer
        
        Private cota_Precal_SupField As Integer
        
        Private cota_Precal_InfField As Integer
        
        Private cota_Precal_BorField As Decimal
        
        ''' <summary>
        ''' Espesor_Esp_Centro and Espesor_Esp_Borde are independent Decimals. No relation between
        ''' them is checked before they are written.
        ''' </summary>
        Private espesor_Esp_CentroField As Decimal
        
        Private espesor_Esp_BordeField As Decimal
        
        ''' <summary>
        ''' Base_Especial and Base_Esp are separate elements. Setting Base_Esp does not switch this
        ''' flag on, and with the flag false Base_Esp is still written.
        ''' </summary>
        Private base_EspecialField As Boolean
        
        Private base_EspField As Decimal
        
        ''' <summary>
        ''' Cilindro_2 is a Decimal like Cilindro. The two are written as separate elements, with no
        ''' check between them.
        ''' </summary>
        Private cilindro_2Field As Decimal
        
        ''' <summary>
        ''' This axis is Decimal while Eje is Integer. Assigning 12.5 here sends "12.5", but
        ''' assigning 12.5 to Eje stores 12.
        ''' </summary>
        Private eje_Cilindro_2Field As Decimal
        
        ''' <summary>
        ''' The Boolean options from here to Slab_off are each written on their own. Nothing makes
        ''' them exclusive, so Policromico_gris and Policromico_marron can both be true in one line.
        ''' </summary>
        Private lenteBiconvexaField As Boolean
        
        Private esmeriladoField As Boolean
        
        Private lentePlanaField As Boolean
        
        Private cilindroAnteriorField As Boolean
        
        Private retorcarSuperficieField As Boolean
        
        Private polimerizarField As Boolean
        
        Private gafaSubMarinaField As Boolean
        
        Private policromico_grisField As Boolean
        
        Private policromico_marronField As Boolean
        
        Private slab_offField As Boolean
        
        ''' <summary>
        ''' Espesor_Precalibrado_Punto, Espesor_Precalibrado, Espesor_Precalibrado_Grados and
        ''' Espesor_Precalibrado_Optimizar go out as four separate elements in this order. Nothing
        ''' checks that they agree.
        ''' </summary>
        Private espesor_Precalibrado_PuntoField As Boolean
        
        Private espesor_PrecalibradoField As Decimal
        
        Private espesor_Precalibrado_GradosField As Integer
        
        Private espesor_Precalibrado_OptimizarField As Boolean
        
        ''' <summary>
        ''' Angulo_Envolvencia and Angulo_Pantoscopico are Integer, so fractional values are rounded
        ''' on assignment: 7.5 becomes 8 and 6.5 becomes 6.
        ''' </summary>
        Private angulo_EnvolvenciaField As Integer
        
        Private angulo_PantoscopicoField As Integer
        
        ''' <summary>
        ''' Distancia_Vertice is Decimal, but Distancia_Trabajo is Integer. A value of 12.5 is kept
        ''' here, but assigned to Distancia_Trabajo it becomes 12.
        ''' </summary>
        Private distancia_VerticeField As Decimal
        
        Private distancia_TrabajoField As Integer
        
        ''' <summary>
        ''' The backing field follows the usual naming. Only the public property name sets the
        ''' element name, so this field could be renamed without changing the XML.
        ''' </summary>
        Private diametro_UtilField As Integer
        
        ''' <summary>
        ''' XmlSerializer writes a Char as its numeric code, not as a letter. 'R' is sent as "82",
        ''' and an unset Char is code 0 and is sent as "0".
        ''' </summary>
        Private metodoEntradaFormaField As Char
        
        ''' <summary>
        ''' The four Integer arrays are independent. Nothing in this class keeps their lengths
        ''' equal, so any pairing by index has to be kept by whoever fills them. Items are written
        ''' as &lt;int&gt; elements inside the property's wrapper, and a Nothing array is omitted.
        ''' </summary>
        Private radiosField() As Integer
        
        ''' <summary>
        ''' Read back, an empty wrapper element becomes a zero-length array and a missing one leaves
        ''' Nothing. Code that loops over these arrays has to check for Nothing first.
        ''' </summary>
        Private alturasField() As Integer
        
        Private angulosRadiosField() As Integer
        
        Private angulosAlturasField() As Integer
        
        Private inset0Field As Boolean
        
        ''' <summary>
        ''' AlturaPasillo is Decimal, while TipoAltura beside it is text. They are written as
        ''' separate elements, and nothing links their values.
        ''' </summary>
        Private alturaPasilloField As Decimal
        
        Private tipoAlturaField As String
        
        ''' <summary>
        ''' A String, unlike the Decimal Base_Esp, so no numeric format is applied. "1.50" and "1.5"
        ''' stay different texts.
        ''' </summary>
        Private bASE_ADField As String
        
        Private mPOField As String
        
        ''' <summary>
        ''' MPO and MTI are declared last, so they are the final elements written for a line, after
        ''' BASE_AD.
        ''' </summary>
        Private mTIField As String
        
        Public Property Referencia_Ojo() As String
            Get
                Return Me.referencia_OjoField
            End Get
            Set
                Me.referencia_OjoField = value
            End Set
        End Property
        
        Public Property Ojo() As String
            Get
                Return Me.ojoField
            End Get
            Set
                Me.ojoField = value
            End Set
        End Property
        
        Public Property Producto() As String
            Get
                Return Me.productoField
            End Get
            Set
                Me.productoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Under Option Strict Off a String can be assigned. "65" is converted to 65, but "abc"
        ''' throws InvalidCastException at the assignment.
        ''' </summary>
        Public Property Diametro_1() As Integer
            Get
                Return Me.diametro_1Field
            End Get
            Set
                Me.diametro_1Field = value
            End Set
        End Property
        
        Public Property Diametro_2() As Integer
            Get
                Return Me.diametro_2Field
            End Get
            Set
                Me.diametro_2Field = value
            End Set
        End Property
        
        Public Property Eje() As Integer
            Get
                Return Me.ejeField
            End Get
            Set
                Me.ejeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A String assigned under Option Strict Off is parsed with the current culture, so the
        ''' same text may give different values on differently configured machines. The element
        ''' written is always in invariant form.
        ''' </summary>
        Public Property Cilindro() As Decimal
            Get
                Return Me.cilindroField
            End Get
            Set
                Me.cilindroField = value
            End Set
        End Property
        
        Public Property Esfera() As Decimal
            Get
                Return Me.esferaField
            End Get
            Set
                Me.esferaField = value
            End Set
        End Property
        
        Public Property Adicion() As Decimal
            Get
                Return Me.adicionField
            End Get
            Set
                Me.adicionField = value
            End Set
        End Property
        
        Public Property Solo_Info() As Boolean
            Get
                Return Me.solo_InfoField
            End Get
            Set
                Me.solo_InfoField = value
            End Set
        End Property
        
        Public Property Tratamiento_1() As String
            Get
                Return Me.tratamiento_1Field
            End Get
            Set
                Me.tratamiento_1Field = value
            End Set
        End Property
        
        Public Property Tratamiento_2() As String
            Get
                Return Me.tratamiento_2Field
            End Get
            Set
                Me.tratamiento_2Field = value
            End Set
        End Property
        
        Public Property Tratamiento_3() As String
            Get
                Return Me.tratamiento_3Field
            End Get
            Set
                Me.tratamiento_3Field = value
            End Set
        End Property
        
        Public Property Tratamiento_4() As String
            Get
                Return Me.tratamiento_4Field
            End Get
            Set
                Me.tratamiento_4Field = value
            End Set
        End Property
        
        Public Property Suplemento_1() As String
            Get
                Return Me.suplemento_1Field
            End Get
            Set
                Me.suplemento_1Field = value
            End Set
        End Property
        
        Public Property Suplemento_2() As String
            Get
                Return Me.suplemento_2Field
            End Get
            Set
                Me.suplemento_2Field = value
            End Set
        End Property
        
        Public Property Suplemento_3() As String
            Get
                Return Me.suplemento_3Field
            End Get
            Set
                Me.suplemento_3Field = value
            End Set
        End Property
        
        Public Property Suplemento_4() As String
            Get
                Return Me.suplemento_4Field
            End Get
            Set
                Me.suplemento_4Field = value
            End Set
        End Property
        
        Public Property Descen_1() As Decimal
            Get
                Return Me.descen_1Field
            End Get
            Set
                Me.descen_1Field = value
            End Set
        End Property
        
        Public Property EjeDescen_1() As Integer
            Get
                Return Me.ejeDescen_1Field
            End Get
            Set
                Me.ejeDescen_1Field = value
            End Set
        End Property
        
        Public Property Prisma_1() As Decimal
            Get
                Return Me.prisma_1Field
            End Get
            Set
                Me.prisma_1Field = value
            End Set
        End Property
        
        Public Property Eje_Prisma_1() As Integer
            Get
                Return Me.eje_Prisma_1Field
            End Get
            Set
                Me.eje_Prisma_1Field = value
            End Set
        End Property
        
        Public Property Prisma_2() As Decimal
            Get
                Return Me.prisma_2Field
            End Get
            Set
                Me.prisma_2Field = value
            End Set
        End Property
        
        Public Property Eje_Prisma_2() As Integer
            Get
                Return Me.eje_Prisma_2Field
            End Get
            Set
                Me.eje_Prisma_2Field = value
            End Set
        End Property
        
        Public Property Cota_Precal_Temp() As Integer
            Get
                Return Me.cota_Precal_TempField
            End Get
            Set
                Me.cota_Precal_TempField = value
            End Set
        End Property
        
        Public Property Cota_Precal_Nas() As Integer
            Get
                Return Me.cota_Precal_NasField
            End Get
            Set
                Me.cota_Precal_NasField = value
            End Set
        End Property
        
        Public Property Cota_Precal_Sup() As Integer
            Get
                Return Me.cota_Precal_SupField
            End Get
            Set
                Me.cota_Precal_SupField = value
            End Set
        End Property
        
        Public Property Cota_Precal_Inf() As Integer
            Get
                Return Me.cota_Precal_InfField
            End Get
            Set
                Me.cota_Precal_InfField = value
            End Set
        End Property
        
        Public Property Cota_Precal_Bor() As Decimal
            Get
                Return Me.cota_Precal_BorField
            End Get
            Set
                Me.cota_Precal_BorField = value
            End Set
        End Property
        
        Public Property Espesor_Esp_Centro() As Decimal
            Get
                Return Me.espesor_Esp_CentroField
            End Get
            Set
                Me.espesor_Esp_CentroField = value
            End Set
        End Property
        
        Public Property Espesor_Esp_Borde() As Decimal
            Get
                Return Me.espesor_Esp_BordeField
            End Get
            Set
                Me.espesor_Esp_BordeField = value
            End Set
        End Property
        
        Public Property Base_Especial() As Boolean
            Get
                Return Me.base_EspecialField
            End Get
            Set
                Me.base_EspecialField = value
            End Set
        End Property
        
        Public Property Base_Esp() As Decimal
            Get
                Return Me.base_EspField
            End Get
            Set
                Me.base_EspField = value
            End Set
        End Property
        
        Public Property Cilindro_2() As Decimal
            Get
                Return Me.cilindro_2Field
            End Get
            Set
                Me.cilindro_2Field = value
            End Set
        End Property
        
        Public Property Eje_Cilindro_2() As Decimal
            Get
                Return Me.eje_Cilindro_2Field
            End Get
            Set
                Me.eje_Cilindro_2Field = value
            End Set
        End Property
        
        Public Property LenteBiconvexa() As Boolean
            Get
                Return Me.lenteBiconvexaField
            End Get
            Set
                Me.lenteBiconvexaField = value
            End Set
        End Property
        
        Public Property Esmerilado() As Boolean
            Get
                Return Me.esmeriladoField
            End Get
            Set
                Me.esmeriladoField = value
            End Set
        End Property
        
        Public Property LentePlana() As Boolean
            Get
                Return Me.lentePlanaField
            End Get
            Set
                Me.lentePlanaField = value
            End Set
        End Property
        
        Public Property CilindroAnterior() As Boolean
            Get
                Return Me.cilindroAnteriorField
            End Get
            Set
                Me.cilindroAnteriorField = value
            End Set
        End Property
        
        Public Property RetorcarSuperficie() As Boolean
            Get
                Return Me.retorcarSuperficieField
            End Get
            Set
                Me.retorcarSuperficieField = value
            End Set
        End Property
        
        Public Property Polimerizar() As Boolean
            Get
                Return Me.polimerizarField
            End Get
            Set
                Me.polimerizarField = value
            End Set
        End Property
        
        Public Property GafaSubMarina() As Boolean
            Get
                Return Me.gafaSubMarinaField
            End Get
            Set
                Me.gafaSubMarinaField = value
            End Set
        End Property
        
        Public Property Policromico_gris() As Boolean
            Get
                Return Me.policromico_grisField
            End Get
            Set
                Me.policromico_grisField = value
            End Set
        End Property
        
        Public Property Policromico_marron() As Boolean
            Get
                Return Me.policromico_marronField
            End Get
            Set
                Me.policromico_marronField = value
            End Set
        End Property
        
        Public Property Slab_off() As Boolean
            Get
                Return Me.slab_offField
            End Get
            Set
                Me.slab_offField = value
            End Set
        End Property
        
        Public Property Espesor_Precalibrado_Punto() As Boolean
            Get
                Return Me.espesor_Precalibrado_PuntoField
            End Get
            Set
                Me.espesor_Precalibrado_PuntoField = value
            End Set
        End Property
        
        Public Property Espesor_Precalibrado() As Decimal
            Get
                Return Me.espesor_PrecalibradoField
            End Get
            Set
                Me.espesor_PrecalibradoField = value
            End Set
        End Property
        
        Public Property Espesor_Precalibrado_Grados() As Integer
            Get
                Return Me.espesor_Precalibrado_GradosField
            End Get
            Set
                Me.espesor_Precalibrado_GradosField = value
            End Set
        End Property
        
        Public Property Espesor_Precalibrado_Optimizar() As Boolean
            Get
                Return Me.espesor_Precalibrado_OptimizarField
            End Get
            Set
                Me.espesor_Precalibrado_OptimizarField = value
            End Set
        End Property
        
        Public Property Angulo_Envolvencia() As Integer
            Get
                Return Me.angulo_EnvolvenciaField
            End Get
            Set
                Me.angulo_EnvolvenciaField = value
            End Set
        End Property
        
        Public Property Angulo_Pantoscopico() As Integer
            Get
                Return Me.angulo_PantoscopicoField
            End Get
            Set
                Me.angulo_PantoscopicoField = value
            End Set
        End Property
        
        Public Property Distancia_Vertice() As Decimal
            Get
                Return Me.distancia_VerticeField
            End Get
            Set
                Me.distancia_VerticeField = value
            End Set
        End Property
        
        Public Property Distancia_Trabajo() As Integer
            Get
                Return Me.distancia_TrabajoField
            End Get
            Set
                Me.distancia_TrabajoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The lowercase first letter is part of the element name "diametro_Util". XML names are
        ''' case-sensitive, so capitalising it to match the other properties would rename the
        ''' element on the wire.
        ''' </summary>
        Public Property diametro_Util() As Integer
            Get
                Return Me.diametro_UtilField
            End Get
            Set
                Me.diametro_UtilField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading back gives the numeric code converted to Char: "82" becomes 'R', and an absent
        ''' element leaves Chr(0).
        ''' </summary>
        Public Property MetodoEntradaForma() As Char
            Get
                ' Assigning a String under Option Strict Off keeps only its first character, so
                ' "RX" stores 'R'.
                Return Me.metodoEntradaFormaField
            End Get
            Set
                Me.metodoEntradaFormaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array, not a copy. Changes through the returned reference show up in
        ''' the next serialization.
        ''' </summary>
        Public Property Radios() As Integer()
            Get
                Return Me.radiosField
            End Get
            Set
                Me.radiosField = value
            End Set
        End Property
        
        Public Property Alturas() As Integer()
            Get
                ' The setter keeps the reference it receives, so an array the caller keeps
                ' changing after assignment changes what is later serialized. Assigning a Clone
                ' keeps later changes out.
                Return Me.alturasField
            End Get
            Set
                Me.alturasField = value
            End Set
        End Property
        
        Public Property AngulosRadios() As Integer()
            Get
                ' Items read back keep document order. Index positions line up with the other
                ' arrays only if the sender kept them aligned.
                Return Me.angulosRadiosField
            End Get
            Set
                Me.angulosRadiosField = value
            End Set
        End Property
        
        Public Property AngulosAlturas() As Integer()
            Get
                Return Me.angulosAlturasField
            End Get
            Set
                Me.angulosAlturasField = value
            End Set
        End Property
        
        Public Property Inset0() As Boolean
            Get
                Return Me.inset0Field
            End Get
            Set
                Me.inset0Field = value
            End Set
        End Property
        
        Public Property AlturaPasillo() As Decimal
            Get
                Return Me.alturaPasilloField
            End Get
            Set
                Me.alturaPasilloField = value
            End Set
        End Property
        
        ''' <summary>
        ''' TipoAltura is free text, and no set of accepted values is checked here.
        ''' </summary>
        Public Property TipoAltura() As String
            Get
                Return Me.tipoAlturaField
            End Get
            Set
                Me.tipoAlturaField = value
            End Set
        End Property
        
        Public Property BASE_AD() As String
            Get
                Return Me.bASE_ADField
            End Get
            Set
                Me.bASE_ADField = value
            End Set
        End Property
        
        Public Property MPO() As String
            Get
                Return Me.mPOField
            End Get
            Set
                Me.mPOField = value
            End Set
        End Property
        
        Public Property MTI() As String
            Get
                Return Me.mTIField
            End Get
            Set
                Me.mTIField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Every value is a String, so the text received is kept exactly as sent. No numeric parsing
    ''' happens here, and " 1.5" and "" round-trip unchanged. Callers convert the text when they
    ''' need numbers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lenslab.example/LabServices/Pedidos")>  _
    Public Class clsZES_APLT_TLDROS
        
        ''' <summary>
        ''' ExtensionDataObject declares no members. A non-Nothing value is written as an empty
        ''' &lt;ExtensionData/&gt; element and carries no content. Nothing omits the element.
        ''' </summary>
        Private extensionDataField As ExtensionDataObject
        
        ''' <summary>
        ''' Text, so "1.5" and "1,5" are both kept exactly as received. Turning this into a number
        ''' is left to the caller.
        ''' </summary>
        Private eSPESORField As String
        
        Private lENTEField As String
        
        ''' <summary>
        ''' Kept as a String, so "01" and "1" stay distinct, and sorting as text puts "10" before
        ''' "9".
        ''' </summary>
        Private nUM_ORDENField As String
        
        ''' <summary>
        ''' NUM_PUNTO is handled like NUM_ORDEN, and nothing checks that it holds digits.
        ''' </summary>
        Private nUM_PUNTOField As String
        
        ''' <summary>
        ''' POSX_INI and POSY_INI are separate strings, and nothing checks that both are present.
        ''' One can be Nothing while the other holds text.
        ''' </summary>
        Private pOSX_INIField As String
        
        Private pOSY_INIField As String
        
        Private tEMP_NASField As String
        
        Public Property ExtensionData() As ExtensionDataObject
            Get
                ' Returns whatever instance was read or assigned. ExtensionDataObject has no
                ' members, so there is nothing to inspect beyond whether it is Nothing.
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shares its name with ESPESOR in clsZES_OJO_OUTPUT, but the two classes are unrelated
        ''' here, and nothing copies one into the other.
        ''' </summary>
        Public Property ESPESOR() As String
            Get
                Return Me.eSPESORField
            End Get
            Set
                Me.eSPESORField = value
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
        
        Public Property NUM_ORDEN() As String
            Get
                Return Me.nUM_ORDENField
            End Get
            Set
                Me.nUM_ORDENField = value
            End Set
        End Property
        
        Public Property NUM_PUNTO() As String
            Get
                Return Me.nUM_PUNTOField
            End Get
            Set
                Me.nUM_PUNTOField = value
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
        
        Public Property TEMP_NAS() As String
            Get
                Return Me.tEMP_NASField
            End Get
            Set
                Me.tEMP_NASField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Declares no members. Serializing an instance yields an empty element. On deserialization,
    ''' XmlSerializer skips any child content it does not recognize, so nothing received inside it
    ''' is kept.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lenslab.example/LabServices/Pedidos")>  _
    Public Class ExtensionDataObject
    End Class
    
    ''' <summary>
    ''' Order header returned by the back office. Dates and their times arrive in separate
    ''' properties: FECHA_SAL/HORA_SAL, FP_LLEGADA_CTE/HP_LLEGADA_CTE and ZFECHA_GRA/ZHORA_GRA.
    ''' Nothing here combines them, and the time parts remain unparsed text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lenslab.example/LabServices/Pedidos")>  _
    Public Class clsZES_CAB_OUTPUT
        
        ''' <summary>
        ''' Declared here rather than inherited, because this class does not derive from Bindable.
        ''' It is therefore outside Bindable's XmlInclude list and cannot be passed where a Bindable
        ''' is expected.
        ''' </summary>
        Private extensionDataField As ExtensionDataObject
        
        Private cENTRO_PEDField As String
        
        ''' <summary>
        ''' Kept as received. Ordinary String equality is exact and case-sensitive, so "A" and "a"
        ''' compare unequal.
        ''' </summary>
        Private eSTADOField As String
        
        ''' <summary>
        ''' When the date element is absent, the property keeps Date.MinValue rather than Nothing. A
        ''' value that arrives with a UTC marker or offset is converted on read rather than kept as
        ''' written.
        ''' </summary>
        Private fECHA_SALField As Date
        
        ''' <summary>
        ''' Same Date handling as FECHA_SAL. Comparing with Date.MinValue is how calling code can
        ''' tell a missing element from a real value here.
        ''' </summary>
        Private fP_LLEGADA_CTEField As Date
        
        ''' <summary>
        ''' Text even though FECHA_SAL is a Date. Combining the two means parsing this string in
        ''' whatever format the service sent.
        ''' </summary>
        Private hORA_SALField As String
        
        Private hP_LLEGADA_CTEField As String
        
        ''' <summary>
        ''' MON_REC is plain text. Nothing ties it to VALOR_REC or PRECIO, and no check is made on
        ''' it.
        ''' </summary>
        Private mON_RECField As String
        
        Private pRECIOField As String
        
        Private sPARTField As String
        
        ''' <summary>
        ''' Single keeps about seven significant digits. A value of 16777217 is read back as
        ''' 16777216, and larger amounts lose their last digits. PRECIO is a String and keeps the
        ''' exact text.
        ''' </summary>
        Private vALOR_RECField As Single
        
        ''' <summary>
        ''' A String, so leading zeros survive. Converting it to a number would turn "0001" into 1.
        ''' </summary>
        Private vBELNField As String
        
        Private vKORGField As String
        
        Private vTWEGField As String
        
        Private zFECHA_GRAField As Date
        
        ''' <summary>
        ''' Not parsed, so an odd or empty time is kept without error. A malformed value in
        ''' ZFECHA_GRA, by contrast, makes deserialization throw.
        ''' </summary>
        Private zHORA_GRAField As String
        
        ''' <summary>
        ''' Written before the String properties because it is declared first. When Nothing, it is
        ''' left out.
        ''' </summary>
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        Public Property CENTRO_PED() As String
            Get
                Return Me.cENTRO_PEDField
            End Get
            Set
                Me.cENTRO_PEDField = value
            End Set
        End Property
        
        Public Property ESTADO() As String
            Get
                Return Me.eSTADOField
            End Get
            Set
                Me.eSTADOField = value
            End Set
        End Property
        
        Public Property FECHA_SAL() As Date
            Get
                Return Me.fECHA_SALField
            End Get
            Set
                Me.fECHA_SALField = value
            End Set
        End Property
        
        Public Property FP_LLEGADA_CTE() As Date
            Get
                Return Me.fP_LLEGADA_CTEField
            End Get
            Set
                Me.fP_LLEGADA_CTEField = value
            End Set
        End Property
        
        Public Property HORA_SAL() As String
            Get
                Return Me.hORA_SALField
            End Get
            Set
                Me.hORA_SALField = value
            End Set
        End Property
        
        Public Property HP_LLEGADA_CTE() As String
            Get
                Return Me.hP_LLEGADA_CTEField
            End Get
            Set
                Me.hP_LLEGADA_CTEField = value
            End Set
        End Property
        
        Public Property MON_REC() As String
            Get
                Return Me.mON_RECField
            End Get
            Set
                Me.mON_RECField = value
            End Set
        End Property
        
        Public Property PRECIO() As String
            Get
                Return Me.pRECIOField
            End Get
            Set
                Me.pRECIOField = value
            End Set
        End Property
        
        Public Property SPART() As String
            Get
                Return Me.sPARTField
            End Get
            Set
                Me.sPARTField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written with the round-trip format for Single, so a value read and sent again keeps the
        ''' same Single. The text can still change: "1.50" received goes out again as "1.5".
        ''' </summary>
        Public Property VALOR_REC() As Single
            Get
                Return Me.vALOR_RECField
            End Get
            Set
                Me.vALOR_RECField = value
            End Set
        End Property
        
        Public Property VBELN() As String
            Get
                Return Me.vBELNField
            End Get
            Set
                Me.vBELNField = value
            End Set
        End Property
        
        Public Property VKORG() As String
            Get
                Return Me.vKORGField
            End Get
            Set
                Me.vKORGField = value
            End Set
        End Property
        
        Public Property VTWEG() As String
            Get
                Return Me.vTWEGField
            End Get
            Set
                Me.vTWEGField = value
            End Set
        End Property
        
        Public Property ZFECHA_GRA() As Date
            Get
                Return Me.zFECHA_GRAField
            End Get
            Set
                Me.zFECHA_GRAField = value
            End Set
        End Property
        
        Public Property ZHORA_GRA() As String
            Get
                Return Me.zHORA_GRAField
            End Get
            Set
                Me.zHORA_GRAField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Status message record. Every field is text except LOG_MSG_NO. Values are stored exactly as
    ''' received and nothing here validates or interprets them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lenslab.example/LabServices/Pedidos")>  _
    Public Class clsBAPIRET1
        
        ''' <summary>
        ''' As in clsZES_CAB_OUTPUT, declared directly because this class does not inherit Bindable.
        ''' </summary>
        Private extensionDataField As ExtensionDataObject
        
        Private cODEField As String
        
        ''' <summary>
        ''' CODE and ID are separate strings. Neither is derived from or checked against the other.
        ''' </summary>
        Private idField As String
        
        ''' <summary>
        ''' Integer, so an absent element reads as 0 and an unset value is sent as 0. Non-numeric
        ''' text in this element makes deserialization throw.
        ''' </summary>
        Private lOG_MSG_NOField As Integer
        
        ''' <summary>
        ''' LOG_NO is text, while LOG_MSG_NO is Integer, so leading zeros survive here but not
        ''' there: "007" in LOG_MSG_NO reads back as 7.
        ''' </summary>
        Private lOG_NOField As String
        
        ''' <summary>
        ''' Kept exactly as received. Nothing in this class substitutes MESSAGE_V1 to MESSAGE_V4
        ''' into it.
        ''' </summary>
        Private mESSAGEField As String
        
        ''' <summary>
        ''' The four MESSAGE_V values are independent strings, each left out when Nothing. V1 and V3
        ''' can be sent with V2 absent.
        ''' </summary>
        Private mESSAGE_V1Field As String
        
        Private mESSAGE_V2Field As String
        
        Private mESSAGE_V3Field As String
        
        Private mESSAGE_V4Field As String
        
        ''' <summary>
        ''' A String, so "001" and "1" remain different values and no numeric parsing is attempted.
        ''' </summary>
        Private nUMBERField As String
        
        ''' <summary>
        ''' Any text is accepted, and no list of allowed codes is checked in this class.
        ''' </summary>
        Private tYPEField As String
        
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        Public Property CODE() As String
            Get
                Return Me.cODEField
            End Get
            Set
                Me.cODEField = value
            End Set
        End Property
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reads 0 both when the element says 0 and when it is missing.
        ''' </summary>
        Public Property LOG_MSG_NO() As Integer
            Get
                Return Me.lOG_MSG_NOField
            End Get
            Set
                Me.lOG_MSG_NOField = value
            End Set
        End Property
        
        Public Property LOG_NO() As String
            Get
                Return Me.lOG_NOField
            End Get
            Set
                Me.lOG_NOField = value
            End Set
        End Property
        
        Public Property MESSAGE() As String
            Get
                Return Me.mESSAGEField
            End Get
            Set
                Me.mESSAGEField = value
            End Set
        End Property
        
        Public Property MESSAGE_V1() As String
            Get
                Return Me.mESSAGE_V1Field
            End Get
            Set
                Me.mESSAGE_V1Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V2() As String
            Get
                Return Me.mESSAGE_V2Field
            End Get
            Set
                Me.mESSAGE_V2Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V3() As String
            Get
                Return Me.mESSAGE_V3Field
            End Get
            Set
                Me.mESSAGE_V3Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V4() As String
            Get
                Return Me.mESSAGE_V4Field
            End Get
            Set
                Me.mESSAGE_V4Field = value
            End Set
        End Property
        
        Public Property NUMBER() As String
            Get
                Return Me.nUMBERField
            End Get
            Set
                Me.nUMBERField = value
            End Set
        End Property
        
        Public Property TYPE() As String
            Get
                Return Me.tYPEField
            End Get
            Set
                Me.tYPEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The XmlInclude list tells XmlSerializer which derived types may appear where Bindable is
    ''' declared. Such an instance is written with xsi:type, for example
    ''' xsi:type="clsZES_OJO_OUTPUT", and that attribute selects the class again on read. A subclass
    ''' that is not listed here makes serialization throw InvalidOperationException when one is
    ''' passed as Bindable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lenslab.example/LabServices/Pedidos"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_CAB_INPUT)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_CAB_FORMA)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_OJO_INPUT)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_OJO_OUTPUT)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZFORMAS)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsReceta))>  _
    Public Class Bindable
        
        ''' <summary>
        ''' Serialized before any derived class's own elements, because XmlSerializer writes
        ''' base-class members first.
        ''' </summary>
        Private extensionDataField As ExtensionDataObject
        
        ''' <summary>
        ''' Inherited by clsZES_OJO_OUTPUT, which therefore does not declare its own.
        ''' clsZES_APLT_TLDROS, clsZES_CAB_OUTPUT and clsBAPIRET1 declare a separate ExtensionData
        ''' because they do not inherit from this class.
        ''' </summary>
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Calibration result for one eye. The base ExtensionData element comes first, then these
    ''' elements in declaration order. Every value is String, so numbers keep whatever format the
    ''' service used, and callers must parse them themselves.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8679"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lenslab.example/LabServices/Pedidos")>  _
    Public Class clsZES_OJO_OUTPUT
        Inherits Bindable
        
        Private aBBEField As String
        
        Private aBERTOPTField As String
        
        ''' <summary>
        ''' ADIC_POSX and ADIC_POSY are separate text values. Nothing ensures that both or neither
        ''' are present.
        ''' </summary>
        Private aDIC_POSXField As String
        
        Private aDIC_POSYField As String
        
        ''' <summary>
        ''' ADI_CTRL, CIL_CTRL, EJE_CTRL and ESF_CTRL are plain text. This class compares them with
        ''' nothing and converts none of them.
        ''' </summary>
        Private aDI_CTRLField As String
        
        Private aNGULOField As String
        
        ''' <summary>
        ''' BASEINT, BASENOM and BASEREAL are three independent strings, written in that order.
        ''' </summary>
        Private bASEINTField As String
        
        Private bASENOMField As String
        
        Private bASEREALField As String
        
        Private cIL_CTRLField As String
        
        ''' <summary>
        ''' Text, unlike the Integer Diametro_1 of dsINDONETDetallePedido, so "70.5" is kept
        ''' exactly. Converted into that property, it would be stored as 70 under banker's rounding.
        ''' </summary>
        Private dIAMETROField As String
        
        Private eJE_CTRLField As String
        
        Private eSF_CTRLField As String
        
        ''' <summary>
        ''' Not linked to ESP_CTRO, ESP_MAX or ESP_MIN. Nothing checks that ESP_MIN is at or below
        ''' ESP_MAX, and as text "10" and "10.0" are unequal.
        ''' </summary>
        Private eSPESORField As String
        
        Private eSP_CTROField As String
        
        Private eSP_MAXField As String
        
        Private eSP_MINField As String
        
        ''' <summary>
        ''' F1 and F2 are plain text elements, stored and sent unchanged.
        ''' </summary>
        Private f1Field As String
        
        Private f2Field As String
        
        Private jER_EDI_INETField As String
        
        ''' <summary>
        ''' MON_OJO is text, with no link to VALOR_OJO or PRECIO in this class.
        ''' </summary>
        Private mON_OJOField As String
        
        ''' <summary>
        ''' PESO keeps the service's text, including its decimal separator. Parsing it with the
        ''' current culture can give different numbers on differently configured machines.
        ''' </summary>
        Private pESOField As String
        
        Private pOS_ADDField As String
        
        ''' <summary>
        ''' Text like everything else in this class. No currency or decimal handling happens here.
        ''' </summary>
        Private pRECIOField As String
        
        ''' <summary>
        ''' One string, unlike the Integer array Radios of dsINDONETDetallePedido. No splitting into
        ''' numbers happens here.
        ''' </summary>
        Private rADIOField As String
        
        Private sERVICIOField As String
        
        ''' <summary>
        ''' TAL_PUNTOS and TAL_SECUENCIA each hold a single string. Any structure inside them is not
        ''' split or checked by this class.
        ''' </summary>
        Private tAL_PUNTOSField As String
        
        Private tAL_SECUENCIAField As String
        
        Private tRANSMITField As String
        
        ''' <summary>
        ''' Markup in these texts was unescaped on read, so "&amp;amp;" in the XML becomes "&amp;"
        ''' here and is escaped again when the object is written.
        ''' </summary>
        Private tXT_LENTField As String
        
        Private tXT_SUPLField As String
        
        Private tXT_TRATField As String
        
        ''' <summary>
        ''' An absent element leaves Nothing rather than an empty string. Callers that concatenate
        ''' or compare values should allow for both.
        ''' </summary>
        Private vALOR_OJOField As String
        
        Private zOJOField As String
        
        Public Property ABBE() As String
            Get
                ' The class is marked DebuggerStepThrough, so stepping in the debugger passes over
                ' this getter and the other accessors instead of entering them.
                Return Me.aBBEField
            End Get
            Set
                Me.aBBEField = value
            End Set
        End Property
        
        Public Property ABERTOPT() As String
            Get
                Return Me.aBERTOPTField
            End Get
            Set
                Me.aBERTOPTField = value
            End Set
        End Property
        
        Public Property ADIC_POSX() As String
            Get
                Return Me.aDIC_POSXField
            End Get
            Set
                Me.aDIC_POSXField = value
            End Set
        End Property
        
        Public Property ADIC_POSY() As String
            Get
                Return Me.aDIC_POSYField
            End Get
            Set
                Me.aDIC_POSYField = value
            End Set
        End Property
        
        Public Property ADI_CTRL() As String
            Get
                Return Me.aDI_CTRLField
            End Get
            Set
                Me.aDI_CTRLField = value
            End Set
        End Property
        
        Public Property ANGULO() As String
            Get
                Return Me.aNGULOField
            End Get
            Set
                Me.aNGULOField = value
            End Set
        End Property
        
        Public Property BASEINT() As String
            Get
                Return Me.bASEINTField
            End Get
            Set
                Me.bASEINTField = value
            End Set
        End Property
        
        Public Property BASENOM() As String
            Get
                Return Me.bASENOMField
            End Get
            Set
                Me.bASENOMField = value
            End Set
        End Property
        
        Public Property BASEREAL() As String
            Get
                Return Me.bASEREALField
            End Get
            Set
                Me.bASEREALField = value
            End Set
        End Property
        
        Public Property CIL_CTRL() As String
            Get
                Return Me.cIL_CTRLField
            End Get
            Set
                Me.cIL_CTRLField = value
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
        
        Public Property EJE_CTRL() As String
            Get
                Return Me.eJE_CTRLField
            End Get
            Set
                Me.eJE_CTRLField = value
            End Set
        End Property
        
        Public Property ESF_CTRL() As String
            Get
                Return Me.eSF_CTRLField
            End Get
            Set
                Me.eSF_CTRLField = value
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
        
        Public Property ESP_CTRO() As String
            Get
                Return Me.eSP_CTROField
            End Get
            Set
                Me.eSP_CTROField = value
            End Set
        End Property
        
        Public Property ESP_MAX() As String
            Get
                Return Me.eSP_MAXField
            End Get
            Set
                Me.eSP_MAXField = value
            End Set
        End Property
        
        Public Property ESP_MIN() As String
            Get
                Return Me.eSP_MINField
            End Get
            Set
                Me.eSP_MINField = value
            End Set
        End Property
        
        Public Property F1() As String
            Get
                Return Me.f1Field
            End Get
            Set
                Me.f1Field = value
            End Set
        End Property
        
        Public Property F2() As String
            Get
                Return Me.f2Field
            End Get
            Set
                Me.f2Field = value
            End Set
        End Property
        
        Public Property JER_EDI_INET() As String
            Get
                Return Me.jER_EDI_INETField
            End Get
            Set
                Me.jER_EDI_INETField = value
            End Set
        End Property
        
        Public Property MON_OJO() As String
            Get
                Return Me.mON_OJOField
            End Get
            Set
                Me.mON_OJOField = value
            End Set
        End Property
        
        Public Property PESO() As String
            Get
                Return Me.pESOField
            End Get
            Set
                Me.pESOField = value
            End Set
        End Property
        
        Public Property POS_ADD() As String
            Get
                Return Me.pOS_ADDField
            End Get
            Set
                Me.pOS_ADDField = value
            End Set
        End Property
        
        Public Property PRECIO() As String
            Get
                Return Me.pRECIOField
            End Get
            Set
                Me.pRECIOField = value
            End Set
        End Property
        
        Public Property RADIO() As String
            Get
                Return Me.rADIOField
            End Get
            Set
                Me.rADIOField = value
            End Set
        End Property
        
        Public Property SERVICIO() As String
            Get
                Return Me.sERVICIOField
            End Get
            Set
                Me.sERVICIOField = value
            End Set
        End Property
        
        Public Property TAL_PUNTOS() As String
            Get
                Return Me.tAL_PUNTOSField
            End Get
            Set
                Me.tAL_PUNTOSField = value
            End Set
        End Property
        
        Public Property TAL_SECUENCIA() As String
            Get
                Return Me.tAL_SECUENCIAField
            End Get
            Set
                Me.tAL_SECUENCIAField = value
            End Set
        End Property
        
        Public Property TRANSMIT() As String
            Get
                Return Me.tRANSMITField
            End Get
            Set
                Me.tRANSMITField = value
            End Set
        End Property
        
        Public Property TXT_LENT() As String
            Get
                Return Me.tXT_LENTField
            End Get
            Set
                Me.tXT_LENTField = value
            End Set
        End Property
        
        Public Property TXT_SUPL() As String
            Get
                Return Me.tXT_SUPLField
            End Get
            Set
                Me.tXT_SUPLField = value
            End Set
        End Property
        
        Public Property TXT_TRAT() As String
            Get
                Return Me.tXT_TRATField
            End Get
            Set
                Me.tXT_TRATField = value
            End Set
        End Property
        
        Public Property VALOR_OJO() As String
            Get
                Return Me.vALOR_OJOField
            End Get
            Set
                Me.vALOR_OJOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each property here only stores and returns its field. Reading one never parses anything,
        ''' so bad text surfaces only when a caller converts it.
        ''' </summary>
        Public Property ZOJO() As String
            Get
                Return Me.zOJOField
            End Get
            Set
                Me.zOJOField = value
            End Set
        End Property
    End Class
End Namespace
