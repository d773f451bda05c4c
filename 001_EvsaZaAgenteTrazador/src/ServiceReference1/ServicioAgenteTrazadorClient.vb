' Generated WCF client proxy for the IServicioAgenteTrazador contract: it inherits ClientBase, and
' each interface method forwards to the remote service through MyBase.Channel. The constructors
' only choose how the endpoint is found, from configuration by name or from an explicit binding
' and address.
Option Strict On
Option Explicit On

Imports System

Namespace ServiceReference1
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class ServicioAgenteTrazadorClient
        Inherits System.ServiceModel.ClientBase(Of EvsaZa.AgenteTrazador.ServiceReference1.IServicioAgenteTrazador)
        Implements EvsaZa.AgenteTrazador.ServiceReference1.IServicioAgenteTrazador
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The address string overrides the one stored in the named endpoint configuration, while
        ''' the binding still comes from that configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration entry, because both binding and address are supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        Public Function Conexion() As Boolean Implements EvsaZa.AgenteTrazador.ServiceReference1.IServicioAgenteTrazador.Conexion
            Return MyBase.Channel.Conexion
        End Function
        
        Public Function getlistLECTURAS() As Global.EvsaZa.ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador() Implements EvsaZa.AgenteTrazador.ServiceReference1.IServicioAgenteTrazador.getlistLECTURAS
            Return MyBase.Channel.getlistLECTURAS
        End Function
        
        Public Function ObtenerLectura(ByVal idjob As String) As Global.EvsaZa.ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador() Implements EvsaZa.AgenteTrazador.ServiceReference1.IServicioAgenteTrazador.ObtenerLectura
            ' idjob is sent unchanged, and the result is typed as an array rather than a single
            ' reading.
            Return MyBase.Channel.ObtenerLectura(idjob)
        End Function
    End Class
End Namespace
