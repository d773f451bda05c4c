' Client-side proxy contract for the tracer agent service. It exposes only three of the service's
' operations. Option Strict On makes every conversion in the proxy explicit.
Option Strict On
Option Explicit On

Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

Namespace ServiceReference1

    ''' <summary>
    ''' ConfigurationName is the contract name that the client endpoint configuration must reference
    ''' for this proxy to be found.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServiceReference1.IServicioAgenteTrazador")> _
    Public Interface IServicioAgenteTrazador

        ''' <summary>
        ''' These tempuri.org actions match the service's default namespace, because
        ''' IServicioAgenteTrazador in IServicioAgenteTrazador.vb sets none. Setting one there would break these
        ''' actions.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/Conexion", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/ConexionResponse")> _
        Function Conexion() As Boolean

        ''' <summary>
        ''' On the client the service's List result arrives as an array, because the proxy maps
        ''' collections to arrays.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/getlistLECTURAS", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/getlistLECTURASResponse")> _
        Function getlistLECTURAS() As clsLecturasTrazador()

        ''' <summary>
        ''' The idjob value travels unchanged as the single request parameter of the ObtenerLectura
        ''' action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/ObtenerLectura", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/ObtenerLecturaResponse")> _
        Function ObtenerLectura(ByVal idjob As String) As clsLecturasTrazador()

    End Interface

End Namespace
