#Region "Option Statements"

Option Strict Off
Option Explicit On

#End Region

#Region "Imports Statements"

Imports System
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel.Design
Imports System.Windows.Forms

Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

#End Region

Namespace ValriRia

    ''' <summary>
    ''' Outcome of the asynchronous condicionesComerciales call. The array holds the web method's
    ''' return value at index 0, then its out values in parameter order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class condicionesComercialesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' This array is the only per-instance state apart from what the base class keeps. Every
        ''' getter reads from it by fixed position, so its layout has to match the order of the web
        ''' method's return value and out values.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can build one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Visual Basic requires the base call to come first. The base keeps the error, the
            ' cancel flag and userState, which RaiseExceptionIfNecessary and UserState read later.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy. The getters index into it without a length check, so
            ' a shorter array throws IndexOutOfRangeException.
            Me.results = results
        End Sub

        ''' <summary>
        ''' Nothing is cached here. Each read runs the error check and the cast again, so repeated
        ''' reads always reflect the current contents of the shared results array.
        ''' </summary>
        Public ReadOnly Property Result() As clsRespuestaCondiciones
            Get
                ' Throws instead of returning when the call failed or was cancelled, so a value is
                ' only ever read from a completed call.
                Me.RaiseExceptionIfNecessary()
                ' If element 0 is Nothing, CType yields Nothing rather than throwing.
                Return CType(Me.results(0), clsRespuestaCondiciones)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same layout: a single return value at index 0, typed as clsRespuesta.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Recibir_mailings_renovacion_bonoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only slot 0 is read for this call. A longer array is accepted, and its extra elements
        ''' are never touched.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The results array comes first, then the arguments in base-class order (exception,
        ''' cancelled, userState). A handler never sees results directly, only through the typed
        ''' properties.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' When exception is not Nothing, the base's Error returns it, and every getter below
            ' throws instead of indexing results.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Typed as clsRespuesta, while condicionesComerciales returns clsRespuestaCondiciones. If
        ''' one of these two event-args classes is handed the other call's results, the cast fails
        ''' with InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                ' When the base's Error is set, this throws a TargetInvocationException with that
                ' error as its inner exception. When only Cancelled is true, it throws
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary()
                ' If slot 0 holds an object of an unrelated class, this throws
                ' InvalidCastException instead of returning Nothing.
                Return CType(Me.results(0), clsRespuesta)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The statistics lookups and saves below return clsRespuestaEstadisticas at index 0; only the
    ''' service-level lookup differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class BuscarEstadisticasObjetivosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Read at index 0 as clsRespuestaEstadisticas. For example, an array {resp} gives Result =
        ''' resp, and {Nothing} gives Result = Nothing with no error.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Same argument order as every class in this namespace, so each one is built the same way.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Because the base error check runs first, a cancelled lookup throws
        ''' InvalidOperationException on Result even if results(0) holds a value.
        ''' </summary>
        Public ReadOnly Property Result() As clsRespuestaEstadisticas
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), clsRespuestaEstadisticas)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' DebuggerStepThroughAttribute makes the debugger step over this class's members instead of
    ''' into them. Stepping from a handler into Result stays in the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GuardarEstadisticasObjetivosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' No member of this class assigns this field after construction, but the array's elements
        ''' stay writable by whoever built it.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A save completes with the same response type as the lookups, so one handler body that
        ''' reads clsRespuestaEstadisticas can serve both.
        ''' </summary>
        Public ReadOnly Property Result() As clsRespuestaEstadisticas
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), clsRespuestaEstadisticas)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' DesignerCategoryAttribute("code") marks the class as plain code, so the designer does not
    ''' try to open it as a designable component.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class BuscarEstadisticasConsumosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Nothing is validated here. A Nothing or empty results array is stored as is and only
        ''' fails when Result indexes it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' For a completed call, the value comes straight from slot 0. The base's UserState lets a
        ''' handler tell which of several concurrent lookups this one belongs to.
        ''' </summary>
        Public ReadOnly Property Result() As clsRespuestaEstadisticas
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), clsRespuestaEstadisticas)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Result is clsRespuestaEstadisticaServicio, not the clsRespuestaEstadisticas shared by the
    ''' three classes above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class BuscarEstadisticasServicioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same one-slot layout as the statistics classes. Only the type expected in that slot
        ''' differs.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The cast succeeds only if the object in slot 0 is a clsRespuestaEstadisticaServicio or
        ''' derives from it. Anything else throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As clsRespuestaEstadisticaServicio
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), clsRespuestaEstadisticaServicio)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Two slots: the returned string at index 0 and the case passed back out at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class CrearCasoCylarelMedCareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' This needs at least two elements because oCasoOUT reads index 1. With {"OK"} alone,
        ''' Result works and oCasoOUT throws IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A Nothing in slot 0 comes back as Nothing, so a handler comparing Result to text should
        ''' allow for that.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' Index 1 is the first out value after the return value.
        ''' </summary>
        Public ReadOnly Property oCasoOUT() As cls_ZES_FO_EXPED
            Get
                ' The check runs again here, not only in Result, so a handler that reads only the
                ' out value still sees the failure.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), cls_ZES_FO_EXPED)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same two-slot layout as CrearCasoCylarelMedCare.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class CrearNuevoCasoCylarelMedCareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Two elements are expected: the returned string and the case object passed back out.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Result is independent of oCasoOUT. Reading one does not require reading the other, and
        ''' the order of reads makes no difference.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' Each read returns the same case object, not a fresh one, so changes made through one
        ''' read show in the next.
        ''' </summary>
        Public ReadOnly Property oCasoOUT() As cls_ZES_FO_EXPED
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), cls_ZES_FO_EXPED)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Three slots: the returned string at 0, the file bytes at 1 and the schema string at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class RecuperaCasoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Three elements are needed. Reading sEsquema on an array of two throws
        ''' IndexOutOfRangeException, even though Result and oFichero work.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Slot 0 is the return value, ahead of both out values, whatever order the handler reads
        ''' them in.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' The same byte array is handed back on every read, so changing its contents changes what
        ''' later reads see.
        ''' </summary>
        Public ReadOnly Property oFichero() As Byte()
            Get
                Me.RaiseExceptionIfNecessary()
                ' A slot holding Nothing gives Nothing, so a handler must test for it before
                ' reading the byte count.
                Return CType(Me.results(1), Byte())
            End Get
        End Property

        ''' <summary>
        ''' Each property re-checks the error state, so reading sEsquema alone on a failed call
        ''' still throws.
        ''' </summary>
        Public ReadOnly Property sEsquema() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Slot 2 is the second out value. If the out values were reordered so that a Byte
                ' array sat here, this cast would fail.
                Return CType(Me.results(2), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Two slots: the returned string at 0 and the file bytes at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class RecuperaLogoOpticoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Unlike RecuperaCaso there is no third slot, so an array of length two is enough.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' If slot 0 is Nothing, Result is Nothing. The file bytes in oFichero are read
        ''' independently of this value.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' The same array instance comes back on every read. Copy it before changing the bytes if
        ''' other readers rely on the original.
        ''' </summary>
        Public ReadOnly Property oFichero() As Byte()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), Byte())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Only the returned string; nothing is passed back out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ModificaCasoCylarelMedCareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only index 0 is ever read, so any elements past the first have no effect on this class.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Apart from the base's Error, Cancelled and UserState, this string is the only thing a
        ''' handler gets back.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The returned string at 0 and the case list at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ListaCasosCylarelMedCareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Two elements are expected: the returned string and then the case list.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' For results {"OK", lista}, Result is "OK" and oListaCasos is lista. For {"OK", Nothing},
        ''' oListaCasos is Nothing with no error.
        ''' </summary>
        Public ReadOnly Property oListaCasos() As clsListaCasos
            Get
                Me.RaiseExceptionIfNecessary()
                ' The list object is returned as stored, so one handler modifying it affects any
                ' other reader of the same event args.
                Return CType(Me.results(1), clsListaCasos)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Only the returned string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SubirFicheroCylarelMedCareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' One slot only. An empty array passes the constructor but makes Result throw
        ''' IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' On a cancelled upload this throws InvalidOperationException rather than returning a
        ''' stale or empty string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The returned string at 0 and a clsRespuesta out value at 1. The next two classes use the
    ''' same layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GeneraNuevoDiagnosticoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Neither getter changes the array, so Result and oRespuesta can be read in any order and
        ''' any number of times.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' The out value here is the structured clsRespuesta, while the return value at index 0 is
        ''' only a string.
        ''' </summary>
        Public ReadOnly Property oRespuesta() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsRespuesta)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Shares the layout of GeneraNuevoDiagnostico, so code handling either completion can read the
    ''' same property names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SubeDiagnosticoDesdeOftalmCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' Slot 1 must hold a clsRespuesta or Nothing. Any other object makes this cast throw
        ''' InvalidCastException.
        ''' </summary>
        Public ReadOnly Property oRespuesta() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsRespuesta)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class SubeValoracionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same two-slot layout as the two classes above: a string, then a clsRespuesta.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' The error check runs before indexing, so a failed call never reaches the array, even if
        ''' it is Nothing.
        ''' </summary>
        Public ReadOnly Property oRespuesta() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsRespuesta)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The returned string at 0 and the file array at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class RecuperaValoracionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Because oListaFicheros reads index 1, a one-element array fails only when that property
        ''' is read, not at construction.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' Index 1 holds the whole array; CType does not copy it.
        ''' </summary>
        Public ReadOnly Property oListaFicheros() As clsFicheroFactura()
            Get
                ' The check comes first, so a cancelled retrieval throws instead of exposing
                ' whatever array was stored.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsFicheroFactura())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Three slots: the returned string at 0, the file array at 1 and the case at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ObtieneCasoCylarelMedCareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Index 2 must exist for oCaso. The constructor accepts a shorter array, and the failure
        ''' appears only on that read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' This returns the stored array reference. An empty array and Nothing are both passed
        ''' through unchanged.
        ''' </summary>
        Public ReadOnly Property oListaFicheros() As clsFicheroFactura()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsFicheroFactura())
            End Get
        End Property

        ''' <summary>
        ''' Index 2 comes after the file list, following the out parameter order of the web method.
        ''' </summary>
        Public ReadOnly Property oCaso() As cls_ZES_FO_EXPED
            Get
                Me.RaiseExceptionIfNecessary()
                ' For {"OK", ficheros, caso}, the three properties return "OK", ficheros and caso,
                ' each read independently.
                Return CType(Me.results(2), cls_ZES_FO_EXPED)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The returned string at 0 and the file array at 1. ObtieneDiagnosticoCylarelMedCare below
    ''' uses the same layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ObtienePlantillaCylarelMedCareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        Public ReadOnly Property oListaFicheros() As clsFicheroFactura()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsFicheroFactura())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same two-slot layout as ObtienePlantillaCylarelMedCare. Only the web call differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ObtieneDiagnosticoCylarelMedCareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property

        ''' <summary>
        ''' A Nothing at index 1 comes back as Nothing, so check before looping over the files.
        ''' </summary>
        Public ReadOnly Property oListaFicheros() As clsFicheroFactura()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsFicheroFactura())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Here the return value at index 0 is a clsRespuesta, not a string; the client data comes back
    ''' at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class autenticar_OFTALMOLOGOCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 here holds a clsRespuesta, so Result is not a string as it is in most classes
        ''' above.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), clsRespuesta)
            End Get
        End Property

        ''' <summary>
        ''' This reads slot 1. A single-element array throws IndexOutOfRangeException here, while
        ''' Result still works.
        ''' </summary>
        Public ReadOnly Property oDatosCliente() As clsDatosCliente
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsDatosCliente)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Only a clsRespuesta at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class UploadDatosCYLARELCenterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same check-then-cast pattern, and the only value this class exposes beyond the base
        ''' members.
        ''' </summary>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), clsRespuesta)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A clsRespuesta at 0 and the readings array at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DescargaLecturasDatosCYLARELCenterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Two elements are expected: the clsRespuesta and the readings array.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), clsRespuesta)
            End Get
        End Property

        ''' <summary>
        ''' The readings array at index 1 is returned without copying, so edits to its elements are
        ''' seen by later reads.
        ''' </summary>
        Public ReadOnly Property oListaDatos() As clsLecturaCYLARELCenter()
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), clsLecturaCYLARELCenter())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Only the returned string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
        System.Diagnostics.DebuggerStepThroughAttribute(), _
        System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class RenovarPasswordIndonetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' One slot holding the returned string. Nothing is passed back out for this call.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A failed call surfaces here as a TargetInvocationException, whose inner exception is the
        ''' original error.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The return value at index 0, typed respuestaListaDetallePuntosBonos.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8825"), _
    System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class BuscarListaDetallePuntosBonosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The attributes are listed in a different order than in the classes above, which has no
        ''' effect. The layout is still one slot.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As respuestaListaDetallePuntosBonos
            Get
                Me.RaiseExceptionIfNecessary()
                ' A Nothing at index 0 becomes a Nothing Result. Any unrelated type throws
                ' InvalidCastException.
                Return CType(Me.results(0), respuestaListaDetallePuntosBonos)
            End Get
        End Property
    End Class

End Namespace
