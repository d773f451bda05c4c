' Declares a WCF web service contract with three operations: a GET test operation bound to the
' route T?s={s}, a GET that receives five string fields as query parameters, and a POST whose XML
' body carries one wrapped string. It also nests an attribute class and a three-field data
' contract type.
Imports System.ServiceModel
Imports System.ServiceModel.Web
Imports System.Runtime.Serialization
<ServiceContract()>
Public Interface IServeiRest

    <OperationContract()> _
    <WebGet(UriTemplate:="T?s={s}")> _
    Function Test(ByVal s As String) As String

    ''' <summary>
    ''' With no UriTemplate, WCF builds the address from the method name and reads each parameter
    ''' from the query string under its own name.
    ''' </summary>
    <OperationContract()> _
 <WebGet()> _
    Function GuardarDatosCYLARELCenter(ByVal Identificador As String, ByVal TipoAparato As String, ByVal OMADatos As String, ByVal Referencia As String, ByVal Nombre As String) As String

    <OperationContract()> _
    <WebInvoke(Method:="POST", RequestFormat:=WebMessageFormat.Xml, ResponseFormat:=WebMessageFormat.Xml, BodyStyle:=WebMessageBodyStyle.Wrapped, UriTemplate:="Sub")> _
    Function GuardarListaDatosCYLARELCenter(ByVal oLista As String) As String

    <AttributeUsage(AttributeTargets.Class Or AttributeTargets.Interface, Inherited:=False, AllowMultiple:=False)> _
    NotInheritable Class ServiceContractAttribute
        Inherits Attribute

        Private instance As ServiceContractAttribute

        Public Sub New()
        End Sub
    End Class

    <DataContractFormat()> _
    Class UnaLecturaCylarelCenter
        <DataMember()> _
        Public ID As String
        <DataMember()> _
        Public OMA As String
        <DataMember()> _
        Public Fecha As String

        Public Sub New()
        End Sub
    End Class

    End Interface
