Namespace WSCalibracion

    ''' <summary>
    ''' Handler signatures for the completion events of the WSCalibracion asynchronous calls. Each
    ''' one names its own event-args type, so a handler receives that call's typed results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub CalcularPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As CalcularPedidoCompletedEventArgs)

    ''' <summary>
    ''' Any method with the signature (Object, DiayHoraCompletedEventArgs) can be attached. The
    ''' event-args type fixes which call's results the handler receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub DiayHoraCompletedEventHandler(ByVal sender As Object, ByVal e As DiayHoraCompletedEventArgs)

    ''' <summary>
    ''' A handler written for EstadoPedido cannot be reused unchanged for EstadoPedidoRefCliente,
    ''' because each delegate names a different args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub EstadoPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As EstadoPedidoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub EstadoPedidoRefClienteCompletedEventHandler(ByVal sender As Object, ByVal e As EstadoPedidoRefClienteCompletedEventArgs)

    ''' <summary>
    ''' The plural form takes its own args type, separate from the single-order EstadoPedido handler
    ''' above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub EstadoPedidosCompletedEventHandler(ByVal sender As Object, ByVal e As EstadoPedidosCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub EstadoPedidosRefClienteCompletedEventHandler(ByVal sender As Object, ByVal e As EstadoPedidosRefClienteCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub GuardarRecetaCompletedEventHandler(ByVal sender As Object, ByVal e As GuardarRecetaCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub InsertarOrdenCalibracionCompletedEventHandler(ByVal sender As Object, ByVal e As InsertarOrdenCalibracionCompletedEventArgs)

    ''' <summary>
    ''' sender is typed Object, so a handler needs a cast to reach the instance that raised the
    ''' event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub InsertarPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As InsertarPedidoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub ObtenerCadenaFFCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenerCadenaFFCompletedEventArgs)

    ''' <summary>
    ''' Only the second parameter differs from its neighbours. Both parameters are passed by value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub TolCircTracerCompletedEventHandler(ByVal sender As Object, ByVal e As TolCircTracerCompletedEventArgs)

    ''' <summary>
    ''' Like the others, this delegate returns nothing, so a handler reports back only through its
    ''' side effects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.8670")> _
    Public Delegate Sub VersionCompletedEventHandler(ByVal sender As Object, ByVal e As VersionCompletedEventArgs)
End Namespace
