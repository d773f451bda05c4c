' Abstracts the tracer reading store. It covers the database lifecycle (create, delete, existence
' check, connect, close) and raw query, command and batch execution. It also covers typed
' retrieval of readings into lists that the caller passes in.
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

Namespace Interfaces

    Public Interface IBaseDatosTrazadorIndonet

        Sub CrearBD()

        Sub BorrarBD()

        Sub Conectar()

        Sub Cerrar()

        Function ExisteBD() As Boolean

        Function EjecutarConsulta(ByVal Query As String) As Object

        Sub EjecutarComando(ByVal Query As String)

        ''' <summary>
        ''' Queries is an untyped ArrayList, so nothing here checks that its items are query
        ''' strings.
        ''' </summary>
        Sub EjecutarBatch(ByVal Queries As ArrayList)

        Function BorraLecturasAntiguas() As Boolean

        ''' <summary>
        ''' The list is passed ByRef, so an implementation may replace the caller's list and not
        ''' only fill it.
        ''' </summary>
        Function RecuperarLecturas(ByRef oLista As List(Of clsLecturasTrazador), _
                                   ByVal EsCalibracion As Boolean, _
                                   ByVal idjob As String) As Boolean

        Function RecuperarLecturasCYLARELCenter(ByRef oLista As List(Of clsLecturaCYLARELCenter), _
                                             ByVal sTipoAparato As String, _
                                             ByVal idjob As String) As Boolean

        Function NumeroLecturas() As Integer

        Sub ConectarParaVerifica()


    End Interface

End Namespace
