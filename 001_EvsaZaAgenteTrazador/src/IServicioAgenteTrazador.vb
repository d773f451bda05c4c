' Declares the WCF service contract for tracer readings. It covers a connection check and listing
' readings, either all, by job id or the latest one. It also covers saving one reading, importing
' a file into readings, and storing and listing CYLAREL Center data for a device type.
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

''' <summary>
''' SessionMode.Allowed lets a client open a session on this contract but does not require one.
''' </summary>
<ServiceContract(SessionMode:=SessionMode.Allowed)> _
Public Interface IServicioAgenteTrazador

    <OperationContract()> _
    Function Conexion() As Boolean

    <OperationContract()> _
    Function getlistLECTURAS() As List(Of clsLecturasTrazador)

    <OperationContract()> _
    Function ObtenerLectura(ByVal idjob As String) As List(Of clsLecturasTrazador)

    <OperationContract()> _
    Function ObtenerUltimaLectura() As List(Of clsLecturasTrazador)

    <OperationContract()> _
    Function GuardarLectura(ByVal oLectura As clsLecturasTrazador) As Boolean

    ''' <summary>
    ''' Over WCF the two ByRef parameters travel in the request and come back in the reply, so
    ''' callers receive the filled list and the message text.
    ''' </summary>
    <OperationContract()> _
    Function IniciarImportacionFichero(ByRef oLecturasTrazador As List(Of clsLecturasTrazador), _
                                       ByRef sMensaje As String, _
                                       ByVal bMostrarMensajes As Boolean, _
                                       ByVal sFolder As String, _
                                       ByVal sFichero As String, _
                                       ByVal sOMA As String) As Boolean

    ''' <summary>
    ''' This operation reports its outcome as a String rather than a Boolean like GuardarLectura.
    ''' </summary>
    <OperationContract()> _
    Function GuardarDatosCylarelCenter(ByVal Identificador As String, _
                                    ByVal TipoAparato As String, _
                                    ByVal OMADatos As List(Of String)) As String
    <OperationContract()> _
    Function GetListDatosCylarelCenter(ByVal TipoAparato As String) As List(Of clsLecturaCYLARELCenter)
    <OperationContract()> _
    Function ObtenerLecturaCylarelCenter(ByVal idjob As String) As List(Of clsLecturaCYLARELCenter)
End Interface
