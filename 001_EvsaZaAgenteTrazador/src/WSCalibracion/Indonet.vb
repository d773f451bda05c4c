' Calls a remote SOAP service for lens orders, order status queries, recipes and calibration
' orders, with each remote operation offered in two forms. The blocking form passes its arguments
' to Invoke and casts the first element of the returned array. The async pair starts InvokeAsync
' with a per-operation SendOrPostCallback, which is built on first use. When the call ends, that
' callback wraps the base InvokeCompletedEventArgs in the operation's own event args and raises
' its Completed event. The constructor reads the endpoint from application settings. The shadowed
' Url and UseDefaultCredentials properties share the useDefaultCredentialsSetExplicitly flag, so
' credentials switched on only because the endpoint was localhost are switched off again when the
' endpoint moves elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSCalibracion
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding that every operation below belongs to.
    ''' XmlInclude registers Bindable with the XmlSerializer so it can be written and read wherever
    ''' a declared base type is expected. DebuggerStepThrough makes the debugger step over these
    ''' members, and the designer category opens the class in code view rather than a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="IndonetSoap", [Namespace]:="http://www.lensservices.example/LensServices/Indonet"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Bindable))> _
    Public Class Indonet
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field holds the delegate to the matching On...OperationCompleted
        ''' handler. It stays Nothing until the first async call of that operation, then is built
        ''' once and reused for every later call.
        ''' </summary>
        Private InsertarPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EstadoPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EstadoPedidoRefClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EstadoPedidosRefClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EstadoPedidosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TolCircTracerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DiayHoraOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertarOrdenCalibracionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtenerCadenaFFOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GuardarRecetaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CalcularPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when UseDefaultCredentials reflects a deliberate choice: either the caller set it,
        ''' or the constructor saw a non-local endpoint. False only while the value still comes from
        ''' the constructor's localhost default. The Url setter reads it to decide whether it may
        ''' reset credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from application settings, so pointing the client at another server
        ''' is a configuration change and not a code change. Url can still be reassigned after
        ''' construction.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.AgenteTrazadorIndonet_WSCalibracion_Indonet
            ' A localhost endpoint on port 1024 or above gets the current Windows credentials. The
            ' flag is left false so a later move to a remote Url can undo this automatic choice.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the credential setting is treated as already decided, so
                ' the Url setter will never change it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property hides the base one instead of overriding it. Code that sets Url through a
        ''' SoapHttpClientProtocol-typed reference skips the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base Url is assigned only after the check, because the check needs the
                ' previous value in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also a hiding property, so it only records intent when set through an Indonet-typed
        ''' reference.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as explicit, including setting the same value or False.
                ' After that, Url changes never touch credentials again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events are raised from the completion callbacks. InvokeAsync posts those callbacks
        ''' through the SynchronizationContext captured when the call started, so under a UI
        ''' context, handlers run on the UI thread.
        ''' </summary>
        Public Event InsertarPedidoCompleted As InsertarPedidoCompletedEventHandler
        
        Public Event EstadoPedidoCompleted As EstadoPedidoCompletedEventHandler
        
        Public Event EstadoPedidoRefClienteCompleted As EstadoPedidoRefClienteCompletedEventHandler
        
        Public Event EstadoPedidosRefClienteCompleted As EstadoPedidosRefClienteCompletedEventHandler
        
        Public Event EstadoPedidosCompleted As EstadoPedidosCompletedEventHandler
        
        Public Event VersionCompleted As VersionCompletedEventHandler
        
        Public Event TolCircTracerCompleted As TolCircTracerCompletedEventHandler
        
        Public Event DiayHoraCompleted As DiayHoraCompletedEventHandler
        
        Public Event InsertarOrdenCalibracionCompleted As InsertarOrdenCalibracionCompletedEventHandler
        
        Public Event ObtenerCadenaFFCompleted As ObtenerCadenaFFCompletedEventHandler
        
        Public Event GuardarRecetaCompleted As GuardarRecetaCompletedEventHandler
        
        Public Event CalcularPedidoCompleted As CalcularPedidoCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped style: the request and response are each one element named
        ''' after the operation in the given namespace. The string passed to Invoke must equal this
        ''' method's name, because the base class looks up the method's SOAP metadata by that name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/InsertarPedido", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertarPedido(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido) As dsINDONETAcuseRecibo
            ' The array order must follow the parameter order in the signature, since the
            ' serializer maps arguments to message parts by position. The call blocks until the
            ' response arrives, and a fault from the server surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("InsertarPedido", New Object() {Usuario, Password, oPedido})
            ' Element 0 of the results is the operation's return value. A nil element in the
            ' response gives Nothing here, not an exception.
            Return CType(results(0),dsINDONETAcuseRecibo)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state. A caller that needs to cancel one call or tell
        ''' concurrent calls apart should use the overload that takes its own userState.
        ''' </summary>
        Public Overloads Sub InsertarPedidoAsync(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido)
            Me.InsertarPedidoAsync(Usuario, Password, oPedido, Nothing)
        End Sub
        
        Public Overloads Sub InsertarPedidoAsync(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido, ByVal userState As Object)
            ' The delegate is built on the first async call and then reused, so repeated calls do
            ' not allocate a new callback each time.
            If (Me.InsertarPedidoOperationCompleted Is Nothing) Then
                Me.InsertarPedidoOperationCompleted = AddressOf Me.OnInsertarPedidoOperationCompleted
            End If
            ' Returns immediately. The outcome, including any exception, reaches the caller only
            ' through OnInsertarPedidoOperationCompleted and the InsertarPedidoCompleted event.
            Me.InvokeAsync("InsertarPedido", New Object() {Usuario, Password, oPedido}, Me.InsertarPedidoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async call finishes, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnInsertarPedidoOperationCompleted(ByVal arg As Object)
            ' Tests the delegate field Visual Basic declares implicitly for the event. With no
            ' subscribers, the result and any error are dropped without being raised.
            If (Not (Me.InsertarPedidoCompletedEvent) Is Nothing) Then
                ' The base class always delivers InvokeCompletedEventArgs here, so the cast
                ' carries the Results array, Error, Cancelled and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over; the operation-specific args type is
                ' responsible for exposing element 0 as a typed result.
                RaiseEvent InsertarPedidoCompleted(Me, New InsertarPedidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one order's status by a single reference string. It uses the same call, async
        ''' and completion pattern as InsertarPedido.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/EstadoPedido", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EstadoPedido(ByVal Cliente As Long, ByVal Password As String, ByVal ReferenciaCYLAREL As String) As dsINDONETEstadoPedido
            ' The Long client number, password and reference are serialized in this order as the
            ' request's child elements.
            Dim results() As Object = Me.Invoke("EstadoPedido", New Object() {Cliente, Password, ReferenciaCYLAREL})
            Return CType(results(0),dsINDONETEstadoPedido)
        End Function
        
        Public Overloads Sub EstadoPedidoAsync(ByVal Cliente As Long, ByVal Password As String, ByVal ReferenciaCYLAREL As String)
            Me.EstadoPedidoAsync(Cliente, Password, ReferenciaCYLAREL, Nothing)
        End Sub
        
        Public Overloads Sub EstadoPedidoAsync(ByVal Cliente As Long, ByVal Password As String, ByVal ReferenciaCYLAREL As String, ByVal userState As Object)
            If (Me.EstadoPedidoOperationCompleted Is Nothing) Then
                Me.EstadoPedidoOperationCompleted = AddressOf Me.OnEstadoPedidoOperationCompleted
            End If
            Me.InvokeAsync("EstadoPedido", New Object() {Cliente, Password, ReferenciaCYLAREL}, Me.EstadoPedidoOperationCompleted, userState)
        End Sub
        
        Private Sub OnEstadoPedidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.EstadoPedidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EstadoPedidoCompleted(Me, New EstadoPedidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fecha is a value-type Date, so it is always sent, and XmlSerializer writes it as an
        ''' xs:dateTime. Referencia and IDSoft are strings and may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/EstadoPedidoRefCliente", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EstadoPedidoRefCliente(ByVal Cliente As Long, ByVal Password As String, ByVal Referencia As String, ByVal Fecha As Date, ByVal IDSoft As String) As dsINDONETEstadoPedido
            ' Five arguments in signature order. Adding or reordering a parameter means changing
            ' this array and the async array below together.
            Dim results() As Object = Me.Invoke("EstadoPedidoRefCliente", New Object() {Cliente, Password, Referencia, Fecha, IDSoft})
            Return CType(results(0),dsINDONETEstadoPedido)
        End Function
        
        Public Overloads Sub EstadoPedidoRefClienteAsync(ByVal Cliente As Long, ByVal Password As String, ByVal Referencia As String, ByVal Fecha As Date, ByVal IDSoft As String)
            Me.EstadoPedidoRefClienteAsync(Cliente, Password, Referencia, Fecha, IDSoft, Nothing)
        End Sub
        
        Public Overloads Sub EstadoPedidoRefClienteAsync(ByVal Cliente As Long, ByVal Password As String, ByVal Referencia As String, ByVal Fecha As Date, ByVal IDSoft As String, ByVal userState As Object)
            If (Me.EstadoPedidoRefClienteOperationCompleted Is Nothing) Then
                Me.EstadoPedidoRefClienteOperationCompleted = AddressOf Me.OnEstadoPedidoRefClienteOperationCompleted
            End If
            Me.InvokeAsync("EstadoPedidoRefCliente", New Object() {Cliente, Password, Referencia, Fecha, IDSoft}, Me.EstadoPedidoRefClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnEstadoPedidoRefClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.EstadoPedidoRefClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EstadoPedidoRefClienteCompleted(Me, New EstadoPedidoRefClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Batch form: an array of reference requests goes out and an array of status records comes
        ''' back, each serialized as repeated child elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/EstadoPedidosRefCliente", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EstadoPedidosRefCliente(ByVal Cliente As Long, ByVal Password As String, ByVal aPeticionEstado() As dsINDONETPeticionEstadoReferencia) As dsINDONETEstadoPedido()
            Dim results() As Object = Me.Invoke("EstadoPedidosRefCliente", New Object() {Cliente, Password, aPeticionEstado})
            ' The cast targets the array type dsINDONETEstadoPedido(), matching the declared
            ' return type rather than a single record.
            Return CType(results(0),dsINDONETEstadoPedido())
        End Function
        
        Public Overloads Sub EstadoPedidosRefClienteAsync(ByVal Cliente As Long, ByVal Password As String, ByVal aPeticionEstado() As dsINDONETPeticionEstadoReferencia)
            Me.EstadoPedidosRefClienteAsync(Cliente, Password, aPeticionEstado, Nothing)
        End Sub
        
        Public Overloads Sub EstadoPedidosRefClienteAsync(ByVal Cliente As Long, ByVal Password As String, ByVal aPeticionEstado() As dsINDONETPeticionEstadoReferencia, ByVal userState As Object)
            If (Me.EstadoPedidosRefClienteOperationCompleted Is Nothing) Then
                Me.EstadoPedidosRefClienteOperationCompleted = AddressOf Me.OnEstadoPedidosRefClienteOperationCompleted
            End If
            Me.InvokeAsync("EstadoPedidosRefCliente", New Object() {Cliente, Password, aPeticionEstado}, Me.EstadoPedidosRefClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnEstadoPedidosRefClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.EstadoPedidosRefClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EstadoPedidosRefClienteCompleted(Me, New EstadoPedidosRefClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like EstadoPedidosRefCliente but takes dsINDONETPeticionEstado items, a different
        ''' request element type under a separate SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/EstadoPedidos", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EstadoPedidos(ByVal Cliente As Long, ByVal Password As String, ByVal aPeticionEstado() As dsINDONETPeticionEstado) As dsINDONETEstadoPedido()
            Dim results() As Object = Me.Invoke("EstadoPedidos", New Object() {Cliente, Password, aPeticionEstado})
            ' Element 0 is the array of status records deserialized from the response.
            Return CType(results(0),dsINDONETEstadoPedido())
        End Function
        
        Public Overloads Sub EstadoPedidosAsync(ByVal Cliente As Long, ByVal Password As String, ByVal aPeticionEstado() As dsINDONETPeticionEstado)
            Me.EstadoPedidosAsync(Cliente, Password, aPeticionEstado, Nothing)
        End Sub
        
        Public Overloads Sub EstadoPedidosAsync(ByVal Cliente As Long, ByVal Password As String, ByVal aPeticionEstado() As dsINDONETPeticionEstado, ByVal userState As Object)
            If (Me.EstadoPedidosOperationCompleted Is Nothing) Then
                Me.EstadoPedidosOperationCompleted = AddressOf Me.OnEstadoPedidosOperationCompleted
            End If
            Me.InvokeAsync("EstadoPedidos", New Object() {Cliente, Password, aPeticionEstado}, Me.EstadoPedidosOperationCompleted, userState)
        End Sub
        
        Private Sub OnEstadoPedidosOperationCompleted(ByVal arg As Object)
            If (Not (Me.EstadoPedidosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EstadoPedidosCompleted(Me, New EstadoPedidosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns the service's answer as a plain string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/Version", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Version() As String
            ' New Object(-1) {} has upper bound -1 and so is a zero-length array. The request
            ' carries only the empty wrapper element.
            Dim results() As Object = Me.Invoke("Version", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub VersionAsync()
            Me.VersionAsync(Nothing)
        End Sub
        
        Public Overloads Sub VersionAsync(ByVal userState As Object)
            If (Me.VersionOperationCompleted Is Nothing) Then
                Me.VersionOperationCompleted = AddressOf Me.OnVersionOperationCompleted
            End If
            ' The async path sends the same empty argument array as the blocking call.
            Me.InvokeAsync("Version", New Object(-1) {}, Me.VersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.VersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VersionCompleted(Me, New VersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike most operations here, the user is sent as a String rather than a Long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/TolCircTracer", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TolCircTracer(ByVal User As String, ByVal Pass As String) As String
            ' Two string arguments, user then password; the reply is returned as a raw string.
            Dim results() As Object = Me.Invoke("TolCircTracer", New Object() {User, Pass})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TolCircTracerAsync(ByVal User As String, ByVal Pass As String)
            Me.TolCircTracerAsync(User, Pass, Nothing)
        End Sub
        
        Public Overloads Sub TolCircTracerAsync(ByVal User As String, ByVal Pass As String, ByVal userState As Object)
            If (Me.TolCircTracerOperationCompleted Is Nothing) Then
                Me.TolCircTracerOperationCompleted = AddressOf Me.OnTolCircTracerOperationCompleted
            End If
            Me.InvokeAsync("TolCircTracer", New Object() {User, Pass}, Me.TolCircTracerOperationCompleted, userState)
        End Sub
        
        Private Sub OnTolCircTracerOperationCompleted(ByVal arg As Object)
            If (Not (Me.TolCircTracerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TolCircTracerCompleted(Me, New TolCircTracerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless call that returns a string. Its reply text is handed back as is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/DiayHora", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DiayHora() As String
            ' Empty argument array, the same zero-length construction as in Version.
            Dim results() As Object = Me.Invoke("DiayHora", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DiayHoraAsync()
            Me.DiayHoraAsync(Nothing)
        End Sub
        
        Public Overloads Sub DiayHoraAsync(ByVal userState As Object)
            If (Me.DiayHoraOperationCompleted Is Nothing) Then
                Me.DiayHoraOperationCompleted = AddressOf Me.OnDiayHoraOperationCompleted
            End If
            Me.InvokeAsync("DiayHora", New Object(-1) {}, Me.DiayHoraOperationCompleted, userState)
        End Sub
        
        Private Sub OnDiayHoraOperationCompleted(ByVal arg As Object)
            If (Not (Me.DiayHoraCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DiayHoraCompleted(Me, New DiayHoraCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends six values: a numeric user, a password, customer and phone strings, and two shape
        ''' strings. The service answers with a single string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/InsertarOrdenCalibracion", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertarOrdenCalibracion(ByVal lUsuario As Long, ByVal sPassword As String, ByVal sCliente As String, ByVal sTelefono As String, ByVal sFormaOD As String, ByVal sFormaOI As String) As String
            ' The order here must stay lUsuario, sPassword, sCliente, sTelefono, sFormaOD,
            ' sFormaOI to match the wrapped request parts.
            Dim results() As Object = Me.Invoke("InsertarOrdenCalibracion", New Object() {lUsuario, sPassword, sCliente, sTelefono, sFormaOD, sFormaOI})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub InsertarOrdenCalibracionAsync(ByVal lUsuario As Long, ByVal sPassword As String, ByVal sCliente As String, ByVal sTelefono As String, ByVal sFormaOD As String, ByVal sFormaOI As String)
            Me.InsertarOrdenCalibracionAsync(lUsuario, sPassword, sCliente, sTelefono, sFormaOD, sFormaOI, Nothing)
        End Sub
        
        Public Overloads Sub InsertarOrdenCalibracionAsync(ByVal lUsuario As Long, ByVal sPassword As String, ByVal sCliente As String, ByVal sTelefono As String, ByVal sFormaOD As String, ByVal sFormaOI As String, ByVal userState As Object)
            If (Me.InsertarOrdenCalibracionOperationCompleted Is Nothing) Then
                Me.InsertarOrdenCalibracionOperationCompleted = AddressOf Me.OnInsertarOrdenCalibracionOperationCompleted
            End If
            ' The async form builds the same six-element array, so any signature change must be
            ' mirrored here.
            Me.InvokeAsync("InsertarOrdenCalibracion", New Object() {lUsuario, sPassword, sCliente, sTelefono, sFormaOD, sFormaOI}, Me.InsertarOrdenCalibracionOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertarOrdenCalibracionOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertarOrdenCalibracionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertarOrdenCalibracionCompleted(Me, New InsertarOrdenCalibracionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a table of clsClienteReferenciaEntrada items and receives an array of
        ''' clsClienteReferenciaSalida. Each side is serialized as repeated elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/ObtenerCadenaFF", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerCadenaFF(ByVal sClienteConsulta As String, ByVal sPwd As String, ByVal oTabla() As clsClienteReferenciaEntrada) As clsClienteReferenciaSalida()
            ' The client identifier goes out as a string here, unlike the Long used by the order
            ' operations.
            Dim results() As Object = Me.Invoke("ObtenerCadenaFF", New Object() {sClienteConsulta, sPwd, oTabla})
            Return CType(results(0),clsClienteReferenciaSalida())
        End Function
        
        Public Overloads Sub ObtenerCadenaFFAsync(ByVal sClienteConsulta As String, ByVal sPwd As String, ByVal oTabla() As clsClienteReferenciaEntrada)
            Me.ObtenerCadenaFFAsync(sClienteConsulta, sPwd, oTabla, Nothing)
        End Sub
        
        Public Overloads Sub ObtenerCadenaFFAsync(ByVal sClienteConsulta As String, ByVal sPwd As String, ByVal oTabla() As clsClienteReferenciaEntrada, ByVal userState As Object)
            If (Me.ObtenerCadenaFFOperationCompleted Is Nothing) Then
                Me.ObtenerCadenaFFOperationCompleted = AddressOf Me.OnObtenerCadenaFFOperationCompleted
            End If
            Me.InvokeAsync("ObtenerCadenaFF", New Object() {sClienteConsulta, sPwd, oTabla}, Me.ObtenerCadenaFFOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtenerCadenaFFOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerCadenaFFCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerCadenaFFCompleted(Me, New ObtenerCadenaFFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters and return type as InsertarPedido but a different SOAP action. The two
        ''' are not interchangeable, because the action header and the wrapper element name select
        ''' the server operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/GuardarReceta", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GuardarReceta(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido) As dsINDONETAcuseRecibo
            ' The order dataset travels in the same position as in InsertarPedido.
            Dim results() As Object = Me.Invoke("GuardarReceta", New Object() {Usuario, Password, oPedido})
            Return CType(results(0),dsINDONETAcuseRecibo)
        End Function
        
        Public Overloads Sub GuardarRecetaAsync(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido)
            Me.GuardarRecetaAsync(Usuario, Password, oPedido, Nothing)
        End Sub
        
        Public Overloads Sub GuardarRecetaAsync(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido, ByVal userState As Object)
            If (Me.GuardarRecetaOperationCompleted Is Nothing) Then
                Me.GuardarRecetaOperationCompleted = AddressOf Me.OnGuardarRecetaOperationCompleted
            End If
            Me.InvokeAsync("GuardarReceta", New Object() {Usuario, Password, oPedido}, Me.GuardarRecetaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGuardarRecetaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GuardarRecetaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GuardarRecetaCompleted(Me, New GuardarRecetaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' oRecetaCalculada is ByRef: its current value is sent, and the server's version replaces
        ''' it when the call returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lensservices.example/LensServices/Indonet/CalcularPedido", RequestNamespace:="http://www.lensservices.example/LensServices/Indonet", ResponseNamespace:="http://www.lensservices.example/LensServices/Indonet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CalcularPedido(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido, ByRef oRecetaCalculada As clsReceta, ByVal bBuscaBases As Boolean) As dsINDONETAcuseRecibo
            ' All five arguments, including the ByRef recipe, go into the request in signature
            ' order.
            Dim results() As Object = Me.Invoke("CalcularPedido", New Object() {Usuario, Password, oPedido, oRecetaCalculada, bBuscaBases})
            ' For a ByRef parameter the base class returns the updated value after the return
            ' value, so index 1 holds the recipe and index 0 the acknowledgement. If the response
            ' carries no recipe, the caller's variable becomes Nothing.
            oRecetaCalculada = CType(results(1),clsReceta)
            Return CType(results(0),dsINDONETAcuseRecibo)
        End Function
        
        ''' <summary>
        ''' In the async forms the recipe is ByVal, so the caller's variable is never updated. The
        ''' server's recipe is only in the Results array passed on to the completion event args.
        ''' </summary>
        Public Overloads Sub CalcularPedidoAsync(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido, ByVal oRecetaCalculada As clsReceta, ByVal bBuscaBases As Boolean)
            Me.CalcularPedidoAsync(Usuario, Password, oPedido, oRecetaCalculada, bBuscaBases, Nothing)
        End Sub
        
        Public Overloads Sub CalcularPedidoAsync(ByVal Usuario As Long, ByVal Password As String, ByVal oPedido As dsINDONETPedido, ByVal oRecetaCalculada As clsReceta, ByVal bBuscaBases As Boolean, ByVal userState As Object)
            If (Me.CalcularPedidoOperationCompleted Is Nothing) Then
                Me.CalcularPedidoOperationCompleted = AddressOf Me.OnCalcularPedidoOperationCompleted
            End If
            ' Sends the recipe as an argument just like the blocking form; only the way the reply
            ' comes back differs.
            Me.InvokeAsync("CalcularPedido", New Object() {Usuario, Password, oPedido, oRecetaCalculada, bBuscaBases}, Me.CalcularPedidoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Results array here holds both the acknowledgement and the returned recipe, in the
        ''' same positions as in the blocking call.
        ''' </summary>
        Private Sub OnCalcularPedidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.CalcularPedidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CalcularPedidoCompleted(Me, New CalcularPedidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base, which aborts the pending async call started with this same
        ''' userState. Its completion callback still runs, with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing Url counts as non-local, so construction with no configured endpoint does
            ' not turn on default credentials.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string makes New Uri throw UriFormatException, which then
            ' escapes from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions must hold. A low port on localhost, or a high port on any other host
            ' name, falls through to False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
