' Contract for converting bytes read from a tracer into readings and persisting those readings.
Imports System.ServiceModel
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet

Namespace Interfaces

    <ServiceContract()> _
    Public Interface ITrazador

        ''' <summary>
        ''' LecturasTrazador is ByRef so the parsed readings return to the caller. bTotalBytes may
        ''' be omitted and then arrives as Nothing.
        ''' </summary>
        <OperationContract()> _
        Function getDatos_TRAZADOR(ByVal DatosConvertidos As String, _
                                   ByVal BytesLeidos As ArrayList, _
                                   ByRef LecturasTrazador As ArrayList, _
                                   Optional ByVal bTotalBytes() As Byte = Nothing) As String

        ''' <summary>
        ''' BBDD is typed Object, so any database handle compiles here.
        ''' </summary>
        <OperationContract()> _
        Function saveDatos_TRAZADOR(ByRef BBDD As Object, _
                                    ByRef LecturasTrazador As ArrayList) As Boolean

        Property PrefiereCRC3D As Boolean


    End Interface

End Namespace
