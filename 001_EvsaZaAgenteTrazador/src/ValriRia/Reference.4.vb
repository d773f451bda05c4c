' Declares the XML-serializable message types and the completion-argument types used by a web
' service client in the ValriRia namespace. The data classes are property bags whose getters and
' setters only read and write private backing fields, so XmlSerializer fills them from replies and
' writes them into requests with no validation or defaulting in between. They nest: an incident
' form carries arrays of requests, each with its own reasons, and of attached files, while the two
' list-response classes pair an array with a response object. Each CompletedEventArgs class is
' built from the object array of values a finished asynchronous call produced. It exposes slot 0
' as Result and any further values at fixed later slots. It calls RaiseExceptionIfNecessary before
' every read, so a failed or cancelled call throws instead of yielding data.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    ''' <summary>
    ''' Describes one file exchanged with the service: its raw bytes in Contenido and its name in
    ''' sNombre. The XmlType attribute places the type in the service's XML namespace, and that
    ''' namespace must match the schema for the serializer to recognise the elements. The
    ''' Serializable attribute also lets binary serialization copy the whole object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://VALRIRIA.es/")>  _
    Public Class clsFichero
        
        ''' <summary>
        ''' Storage for ExtensionData; the property stores and returns the reference it is given,
        ''' with no copying or merging.
        ''' </summary>
        Private extensionDataField As ExtensionDataObject
        
        ''' <summary>
        ''' Raw file bytes, held as an array in memory and turned into text only when the object is
        ''' serialized.
        ''' </summary>
        Private contenidoField() As Byte
        
        ''' <summary>
        ''' File name, kept apart from the bytes; nothing here checks that it is present or that it
        ''' fits the content.
        ''' </summary>
        Private sNombreField As String
        
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The base64Binary data type makes XmlSerializer write the bytes as base64 text, four
        ''' characters for each started group of three bytes: a 10-byte file becomes 16 characters,
        ''' and bytes 1, 2, 3 become AQID. The setter keeps the caller's array itself, so changing
        ''' that array after assigning it also changes what will be serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Contenido() As Byte()
            Get
                Return Me.contenidoField
            End Get
            Set
                Me.contenidoField = value
            End Set
        End Property
        
        Public Property sNombre() As String
            Get
                Return Me.sNombreField
            End Get
            Set
                Me.sNombreField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A single reason entry made of two strings, sMotivo and sValor. clsPeticion holds an array of
    ''' these, and nothing here rejects empty text or links a value to a particular reason.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://VALRIRIA.es/")>  _
    Public Class clsMotivo
        
        Private extensionDataField As ExtensionDataObject
        
        Private sMotivoField As String
        
        Private sValorField As String
        
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        Public Property sMotivo() As String
            Get
                Return Me.sMotivoField
            End Get
            Set
                Me.sMotivoField = value
            End Set
        End Property
        
        Public Property sValor() As String
            Get
                Return Me.sValorField
            End Get
            Set
                Me.sValorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Groups the reasons given under one topic, sTema. clsFormIncidencia carries an array of
    ''' these, so a serialized form becomes a three-level tree of form, request and reason.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://VALRIRIA.es/")>  _
    Public Class clsPeticion
        
        Private extensionDataField As ExtensionDataObject
        
        ''' <summary>
        ''' Serialized by default as a Motivos element that wraps one clsMotivo element per entry. A
        ''' null array leaves the wrapper out, while an empty array writes it with no children, so
        ''' the service can tell the two cases apart.
        ''' </summary>
        Private motivosField() As clsMotivo
        
        Private sTemaField As String
        
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        Public Property Motivos() As clsMotivo()
            Get
                Return Me.motivosField
            End Get
            Set
                Me.motivosField = value
            End Set
        End Property
        
        Public Property sTema() As String
            Get
                Return Me.sTemaField
            End Get
            Set
                Me.sTemaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Top-level incident form. It holds text for the customer code, contact e-mail, observations,
    ''' incident reference and form type, plus the nested requests and attached files. Every value
    ''' is held exactly as assigned, so whoever builds a form must fill whichever fields the service
    ''' requires.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://VALRIRIA.es/")>  _
    Public Class clsFormIncidencia
        
        Private extensionDataField As ExtensionDataObject
        
        ''' <summary>
        ''' Requests in the form, each with its own topic and reasons; the getter hands back the
        ''' stored array itself, not a copy.
        ''' </summary>
        Private peticionesField() As clsPeticion
        
        ''' <summary>
        ''' Attached files, stored by reference like Peticiones, so the same clsFichero instances
        ''' can appear in several forms without being cloned.
        ''' </summary>
        Private aFicherosField() As clsFichero
        
        ''' <summary>
        ''' Customer code as text; no length or format check is made here.
        ''' </summary>
        Private sCodigoClienteField As String
        
        ''' <summary>
        ''' Contact address stored as given; an invalid or empty address is passed through to the
        ''' serializer unchanged.
        ''' </summary>
        Private sEmailContactoField As String
        
        Private sObservacionesField As String
        
        ''' <summary>
        ''' Incident reference as free text; this class does not generate it or check that it is
        ''' unique.
        ''' </summary>
        Private sRefIncidenciaField As String
        
        ''' <summary>
        ''' Form type as free text; no fixed list of values is enforced, so any string reaches the
        ''' serializer.
        ''' </summary>
        Private sTipo_formField As String
        
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        Public Property Peticiones() As clsPeticion()
            Get
                Return Me.peticionesField
            End Get
            Set
                Me.peticionesField = value
            End Set
        End Property
        
        Public Property aFicheros() As clsFichero()
            Get
                Return Me.aFicherosField
            End Get
            Set
                Me.aFicherosField = value
            End Set
        End Property
        
        Public Property sCodigoCliente() As String
            Get
                Return Me.sCodigoClienteField
            End Get
            Set
                Me.sCodigoClienteField = value
            End Set
        End Property
        
        Public Property sEmailContacto() As String
            Get
                Return Me.sEmailContactoField
            End Get
            Set
                Me.sEmailContactoField = value
            End Set
        End Property
        
        Public Property sObservaciones() As String
            Get
                Return Me.sObservacionesField
            End Get
            Set
                Me.sObservacionesField = value
            End Set
        End Property
        
        Public Property sRefIncidencia() As String
            Get
                Return Me.sRefIncidenciaField
            End Get
            Set
                Me.sRefIncidenciaField = value
            End Set
        End Property
        
        Public Property sTipo_form() As String
            Get
                Return Me.sTipo_formField
            End Get
            Set
                Me.sTipo_formField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapper for an invoice search: the invoices found, in listaFacturas, plus a Respuesta
    ''' object beside them. Unlike the form classes it has no ExtensionData member, so it carries
    ''' exactly these two elements. BuscarPendienteFacturarCompletedEventArgs returns this whole
    ''' object as its Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://VALRIRIA.es/")>  _
    Public Class respuestaListaFacturas
        
        ''' <summary>
        ''' Invoices in the order they were read. The array is null when the element is absent, so
        ''' callers should check before iterating.
        ''' </summary>
        Private listaFacturasField() As clsFactura
        
        ''' <summary>
        ''' Kept beside the list so a caller can still inspect it when the list is empty or null.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        Public Property listaFacturas() As clsFactura()
            Get
                Return Me.listaFacturasField
            End Get
            Set
                Me.listaFacturasField = value
            End Set
        End Property
        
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
    ''' One invoice row. Every field, the date and all the amounts included, is a String, so the
    ''' serializer does no number or date parsing and each value comes back exactly as the service
    ''' wrote it. XML element names follow the upper-case property names, not the backing fields
    ''' whose first letter is lower case.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://VALRIRIA.es/")>  _
    Public Class clsFactura
        
        ''' <summary>
        ''' Invoice identifier; because it is text, leading zeros survive a round trip.
        ''' </summary>
        Private fACTURAField As String
        
        Private oRGANIZACION_VENTASField As String
        
        Private cANAL_DISTRIBUCIONField As String
        
        Private sECTORField As String
        
        Private sOLICITANTEField As String
        
        Private pAGADORField As String
        
        Private tIPO_FACTURAField As String
        
        Private fECHA_FACTURAField As String
        
        ''' <summary>
        ''' NETO, IVA, IMPORTE, BRUTO and DTO are unrelated strings here: nothing checks that they
        ''' add up, so NETO "100", IVA "21" and IMPORTE "50" are all accepted together. A caller
        ''' doing arithmetic must parse them and choose the culture: "12,50" parsed with the
        ''' invariant culture gives 1250, not 12.5.
        ''' </summary>
        Private nETOField As String
        
        Private iVAField As String
        
        Private iMPORTEField As String
        
        Private bRUTOField As String
        
        Private dTOField As String
        
        Public Property FACTURA() As String
            Get
                Return Me.fACTURAField
            End Get
            Set
                Me.fACTURAField = value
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
        
        Public Property SOLICITANTE() As String
            Get
                Return Me.sOLICITANTEField
            End Get
            Set
                Me.sOLICITANTEField = value
            End Set
        End Property
        
        Public Property PAGADOR() As String
            Get
                Return Me.pAGADORField
            End Get
            Set
                Me.pAGADORField = value
            End Set
        End Property
        
        Public Property TIPO_FACTURA() As String
            Get
                Return Me.tIPO_FACTURAField
            End Get
            Set
                Me.tIPO_FACTURAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Invoice date as plain text with no imposed format. Sorting these strings orders them
        ''' character by character, which matches date order only if the service writes the year
        ''' first.
        ''' </summary>
        Public Property FECHA_FACTURA() As String
            Get
                Return Me.fECHA_FACTURAField
            End Get
            Set
                Me.fECHA_FACTURAField = value
            End Set
        End Property
        
        Public Property NETO() As String
            Get
                Return Me.nETOField
            End Get
            Set
                Me.nETOField = value
            End Set
        End Property
        
        Public Property IVA() As String
            Get
                Return Me.iVAField
            End Get
            Set
                Me.iVAField = value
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
        
        Public Property BRUTO() As String
            Get
                Return Me.bRUTOField
            End Get
            Set
                Me.bRUTOField = value
            End Set
        End Property
        
        Public Property DTO() As String
            Get
                Return Me.dTOField
            End Get
            Set
                Me.dTOField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Customer record of a solicitante list: code, name, street and city, all held as text. Like
    ''' clsFactura it has no ExtensionData member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://VALRIRIA.es/")>  _
    Public Class clsSolicitante
        
        ''' <summary>
        ''' Customer code as text, so codes with leading zeros keep them.
        ''' </summary>
        Private cLIENTEField As String
        
        Private nOMBREField As String
        
        Private cALLEField As String
        
        Private cIUDADField As String
        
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
        
        Public Property CALLE() As String
            Get
                Return Me.cALLEField
            End Get
            Set
                Me.cALLEField = value
            End Set
        End Property
        
        Public Property CIUDAD() As String
            Get
                Return Me.cIUDADField
            End Get
            Set
                Me.cIUDADField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same pairing as respuestaListaFacturas, but for customer records.
    ''' BuscarListaClientesCompletedEventArgs hands this whole object back as its Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.8827"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://VALRIRIA.es/")>  _
    Public Class respuestaListaSolicitantes
        
        Private listaSolicitantesField() As clsSolicitante
        
        Private respuestaField As clsRespuesta
        
        Public Property listaSolicitantes() As clsSolicitante()
            Get
                Return Me.listaSolicitantesField
            End Get
            Set
                Me.listaSolicitantesField = value
            End Set
        End Property
        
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
    ''' Carries the outcome of an asynchronous HelloWorld call. The base class keeps the exception,
    ''' the cancellation flag and the caller's user state, while this class keeps only the returned
    ''' values and reads its string from the first slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Returned values in call order: slot 0 is the method's own return value, and any later
        ''' slots hold extra values the call passed back. Held by reference, not copied.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these. The base constructor records
        ''' the error, the cancellation flag and the user state before the results are stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so Result cannot expose data from a
                ' call that did not finish. With an error the base class throws a
                ' TargetInvocationException that wraps it; with cancellation it throws an
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' CType of a slot holding Nothing gives Nothing for a String rather than throwing;
                ' a slot holding an object of another type throws InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous autenticar call; its single result is read from slot 0
    ''' as clsDatosCliente.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class autenticarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsDatosCliente
            Get
                Me.RaiseExceptionIfNecessary
                ' A direct cast to a class type: an object of the wrong type throws
                ' InvalidCastException here, when Result is read, not when the completion event is
                ' raised.
                Return CType(Me.results(0),clsDatosCliente)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result completion data for LogoutIM, laid out like HelloWorldCompletedEventArgs. Only
    ''' slot 0 is read, so any further values in the array are ignored.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LogoutIMCompletedEventArgs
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
    ''' Same shape as autenticarCompletedEventArgs, returning clsDatosCliente from slot 0, so
    ''' handlers for both calls can share the code that uses Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class autenticar_IPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsDatosCliente
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsDatosCliente)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for MantenerSesionActiva. The reply string in slot 0 can be read only when
    ''' Error is Nothing and Cancelled is False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MantenerSesionActivaCompletedEventArgs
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
    ''' Laid out like the MantenerSesionActiva variant. Handlers can read Cancelled and Error
    ''' straight from the base class without the exception check that Result performs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MantenerSesionActiva_IPCompletedEventArgs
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
    ''' Completion data for BuscarListaFacturas. Its result is a bare clsFactura array, not the
    ''' respuestaListaFacturas wrapper, so no Respuesta object comes with the invoices.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarListaFacturasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsFactura()
            Get
                Me.RaiseExceptionIfNecessary
                ' The array is cast, not copied. A null slot gives Nothing, which a handler must
                ' tell apart from an empty array.
                Return CType(Me.results(0),clsFactura())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for BuscarListaClientes. Result is the whole respuestaListaSolicitantes
    ''' wrapper, so the clsSolicitante array and its Respuesta come back together from one slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarListaClientesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As respuestaListaSolicitantes
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),respuestaListaSolicitantes)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for BuscarPendienteFacturar. Unlike BuscarListaFacturasCompletedEventArgs it
    ''' returns the respuestaListaFacturas wrapper, so the invoices arrive together with a
    ''' Respuesta.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarPendienteFacturarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As respuestaListaFacturas
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),respuestaListaFacturas)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A further session-keeping variant, again a single string in slot 0. Reading Result twice
    ''' repeats the exception check each time but returns the same reference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MantenerSesionActiva_IP_IMCompletedEventArgs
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
    ''' Completion data for EnviarMail2SRI, whose result is a clsRespuesta. The user state given to
    ''' the asynchronous call is available from the base UserState, so a handler can tell which send
    ''' finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EnviarMail2SRICompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for ValidarFormulario: the outcome is a single string in slot 0, and this
    ''' class gives no meaning to its contents.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidarFormularioCompletedEventArgs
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
    ''' Completion data for GuardarReceta, which carries three values: the return string in slot 0,
    ''' sMensajeError in slot 1 and iRetorno in slot 2. Each property runs the exception check on
    ''' its own, so reading any one of them throws when the call failed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GuardarRecetaCompletedEventArgs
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
        
        Public ReadOnly Property sMensajeError() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Needs a results array of at least two elements; with a shorter one this read
                ' throws IndexOutOfRangeException.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        Public ReadOnly Property iRetorno() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Unboxes the stored Integer. A slot holding Nothing converts to 0, so a missing
                ' code reads the same as a return code of zero.
                Return CType(Me.results(2),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for ActualizarPedido4, the widest layout here. Five slots are read as
    ''' clsReceta, error message, bBuscaBases flag, iRetorno code and a clsFormaSimplificada array,
    ''' in that fixed order. If whoever fills the array changed the order, each property would cast
    ''' the wrong slot and throw InvalidCastException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizarPedido4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsReceta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsReceta)
            End Get
        End Property
        
        Public ReadOnly Property sMensajeError() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 2 read as Boolean; a slot holding Nothing converts to False.
        ''' </summary>
        Public ReadOnly Property bBuscaBases() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 3, the integer return code; Nothing converts to 0, as in
        ''' GuardarRecetaCompletedEventArgs.
        ''' </summary>
        Public ReadOnly Property iRetorno() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),Integer)
            End Get
        End Property
        
        ''' <summary>
        ''' Slot 4, cast as an array without copying; Nothing when the call sent no array back.
        ''' </summary>
        Public ReadOnly Property NuevasFormas() As clsFormaSimplificada()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),clsFormaSimplificada())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for AltaClienteDistribuidor. It returns only a clsRespuesta in slot 0, the
    ''' same layout as the distributor operations that follow.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AltaClienteDistribuidorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for BorrarClientesDistribuidor: clsRespuesta in slot 0, and nothing else is
    ''' read from the array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BorrarClientesDistribuidorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for CambioPasswordDistribuidor, returning clsRespuesta from slot 0 and
    ''' running the same exception check first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CambioPasswordDistribuidorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The third authentication variant in this namespace, also returning clsDatosCliente from slot
    ''' 0, so its Result can be handled like those of autenticar and autenticar_IP.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class autenticar_CYLAREL_MANAGER_IPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsDatosCliente
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsDatosCliente)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for RecuperarFactura; its single result is read from slot 0 as
    ''' clsFicheroFactura.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RecuperarFacturaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsFicheroFactura
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsFicheroFactura)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for NuevaVersionNoCO: a Boolean Result in slot 0 and a message string,
    ''' sMensaje, in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NuevaVersionNoCOCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 converts to False, so a missing value cannot be told apart
                ' from a negative answer.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        Public ReadOnly Property sMensaje() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Read independently of Result, so a caller can show the message whatever the
                ' Boolean says, provided the call did not fail.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for CambioPasswordIM, returning clsRespuesta in slot 0 like
    ''' CambioPasswordDistribuidorCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CambioPasswordIMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for CambioEmailIM, with the same single clsRespuesta slot and exception
    ''' check as CambioPasswordIMCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CambioEmailIMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for BuscarListaBonos; Result is the respuestaListaBonos object from slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarListaBonosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As respuestaListaBonos
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),respuestaListaBonos)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for BuscarListaBonosCliDesdeIM. It returns the same respuestaListaBonosCli
    ''' type as BuscarListaBonosCliCompletedEventArgs, so both results can be processed by one
    ''' routine.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarListaBonosCliDesdeIMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As respuestaListaBonosCli
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),respuestaListaBonosCli)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for BuscarListaBonosCli; Result is the respuestaListaBonosCli from slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarListaBonosCliCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As respuestaListaBonosCli
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),respuestaListaBonosCli)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for RenovarBonoCliente, returning clsRespuestaBonoRenovado from slot 0, the
    ''' same type as RenovarBonoCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RenovarBonoClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsRespuestaBonoRenovado
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuestaBonoRenovado)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for RenovarBono. Like every class here, reading Result on a cancelled call
    ''' throws rather than returning Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RenovarBonoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As clsRespuestaBonoRenovado
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuestaBonoRenovado)
            End Get
        End Property
    End Class
    
End Namespace
