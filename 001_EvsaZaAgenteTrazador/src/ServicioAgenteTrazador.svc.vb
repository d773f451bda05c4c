Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.ClassLibraryIndonet

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1001:TypesThatOwnDisposableFieldsShouldBeDisposable")> _
Public Class ServicioAgenteTrazador
    Implements IServicioAgenteTrazador

    ''' <summary>
    ''' Returns True without touching the database, so a successful reply only shows that the
    ''' service answered.
    ''' </summary>
    Public Function Conexion() As Boolean Implements IServicioAgenteTrazador.Conexion
        Return True
    End Function

#Region "Manejo de Lecturas"
    ''' <summary>
    ''' Builds a summary list with one entry per job for a caller to choose from. It reads every
    ''' stored reading (after pruning old ones), collapses them by ID_JOB, and strips the point data
    ''' from each kept entry. If anything fails, an empty list is returned rather than a partial
    ''' one.
    ''' </summary>
    Public Function getlistLECTURAS() As System.Collections.Generic.List(Of ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador) Implements IServicioAgenteTrazador.getlistLECTURAS
        ' Created outside both Try blocks so that every exit path, including the outer Catch, can
        ' clear and return it.
        Dim listLecturas As New Generic.List(Of clsLecturasTrazador)
        Try
            'Creamos un objeto base de datos
            Dim oBDD = UtilidadesTrazador.IniciarBaseDeDatos()
            Try
                oBDD.Conectar()
                '* Cargar las lecturas de la lista de lo que hay en la BDD
                'preparamos la lista origen

                oBDD.BorraLecturasAntiguas()

                Dim listRecuperar As New List(Of clsLecturasTrazador)
                ' The empty string and False are passed as the filter arguments; ObtenerLectura
                ' uses the same call with a job id in the last argument to narrow the result.
                oBDD.RecuperarLecturas(listRecuperar, False, "")
                ' Starts empty so that the first reading always counts as a new job, unless its
                ' ID_JOB is itself empty.
                Dim sCurrentID = ""
                '* Agrupar las lecturas al igual que lo hace el front end
                If listRecuperar.Count > 0 Then
                    For Each oLectura As clsLecturasTrazador In listRecuperar
                        ' Only adjacent duplicates collapse, so the result depends on
                        ' RecuperarLecturas returning rows grouped by job. For example, IDs A, A,
                        ' B, A give three entries: A, B and A.
                        If oLectura.ID_JOB <> sCurrentID Then
                            sCurrentID = oLectura.ID_JOB
                            ' The first reading of each job is kept as its representative, and its
                            ' point strings are blanked to keep the summary reply small. These are
                            ' the same objects that were read, not copies.
                            oLectura.PUNTOS_ORIGINALES = ""
                            oLectura.PUNTOS_CALCULADOS = ""
                            listLecturas.Add(oLectura)
                        End If
                    Next
                End If
                '* =====================================================

                'Devolvemos los datos
                Dim MensajeLog = My.Resources.Strings.peticion_respondida.Replace("{0}", listLecturas.Count.ToString)
                LogAgenteTrazador.EscribirEventLog(MensajeLog, "ServicioAgenteTrazador.getlistLECTURAS")
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.getlistLECTURAS (1)")
                ' Clears anything added before the failure, so callers never receive a half-built
                ' list.
                listLecturas.RemoveRange(0, listLecturas.Count)
            Finally
                oBDD.cerrar()
            End Try
            ' Reached after the Finally has closed the connection. The later Return only runs when
            ' the outer Catch fired.
            Return listLecturas
        Catch ex2 As Exception
            LogAgenteTrazador.EscribirEventLog(ex2.ToString, "ServicioAgenteTrazador.getlistLECTURAS (2)")
            listLecturas.RemoveRange(0, listLecturas.Count)
        End Try

        Return listLecturas

    End Function

    ''' <summary>
    ''' Returns every reading stored for one job. With an empty or Nothing idjob, the filter is
    ''' passed through as given, and the log uses the message without an id.
    ''' </summary>
    Public Function ObtenerLectura(ByVal idjob As String) As System.Collections.Generic.List(Of ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador) Implements IServicioAgenteTrazador.ObtenerLectura
        Dim listLecturas As New Generic.List(Of clsLecturasTrazador)
        Try
            'Creamos un objeto base de datos
            Dim oBDD = UtilidadesTrazador.IniciarBaseDeDatos()
            Try
                oBDD.Conectar()
                'Obtener los datos
                oBDD.RecuperarLecturas(listLecturas, False, idjob)
                'Devolvemos los datos
                Dim MensajeLog As String
                If String.IsNullOrEmpty(idjob) Then
                    MensajeLog = My.Resources.Strings.peticion_respondida.Replace("{0}", listLecturas.Count.ToString)
                Else
                    ' The resource text has {0} replaced by the job id and {1} by the row count,
                    ' by plain string replacement.
                    MensajeLog = My.Resources.Strings.peticion_ID_respondida.Replace("{0}", idjob).Replace("{1}", listLecturas.Count.ToString)
                End If
                LogAgenteTrazador.EscribirEventLog(MensajeLog, "ServicioAgenteTrazador.ObtenerLectura")
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.ObtenerLectura (1)")
                listLecturas.RemoveRange(0, listLecturas.Count)
            Finally
                oBDD.cerrar()
            End Try
        Catch ex2 As Exception
            LogAgenteTrazador.EscribirEventLog(ex2.ToString, "ServicioAgenteTrazador.ObtenerLectura (2)")
            listLecturas.RemoveRange(0, listLecturas.Count)
        End Try
        Return listLecturas
    End Function

    ''' <summary>
    ''' Finds the greatest id_job in the lecturas table and returns that job's readings. An empty
    ''' table gives an empty list and the message without an id.
    ''' </summary>
    Public Function ObtenerUltimaLectura() As System.Collections.Generic.List(Of ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador) Implements IServicioAgenteTrazador.ObtenerUltimaLectura
        Dim listLecturas As New Generic.List(Of clsLecturasTrazador)
        Try
            'Creamos un objeto base de datos
            Dim oBDD = UtilidadesTrazador.IniciarBaseDeDatos()
            Try
                oBDD.Conectar()
                'Obtener los datos
                Dim ID_JOB As String = ""
                ' The job is chosen by the database's descending sort of id_job, so "latest" means
                ' the highest value in that ordering, not the most recently inserted row. LIMIT is
                ' SQLite syntax, which matches the SQLiteDataReader below.
                Dim sSQL As String = "SELECT id_job from lecturas order by id_job desc limit 1"
                Dim oDBReader As SQLite.SQLiteDataReader = oBDD.Ejecutarconsulta(sSQL)
                If oDBReader.HasRows Then
                    oDBReader.Read()
                    ' CStr cannot convert a DBNull value and throws. A NULL id_job would therefore
                    ' end in the inner Catch with an empty list.
                    ID_JOB = CStr(oDBReader.Item("id_job"))
                    ' An empty id is not passed on, because an empty filter is the form used
                    ' elsewhere to read every job.
                    If Not String.IsNullOrEmpty(ID_JOB) Then
                        oBDD.RecuperarLecturas(listLecturas, False, ID_JOB)
                    End If

                End If

                'Devolvemos los datos
                Dim MensajeLog As String
                If String.IsNullOrEmpty(ID_JOB) Then
                    MensajeLog = My.Resources.Strings.peticion_respondida.Replace("{0}", listLecturas.Count.ToString)
                Else
                    MensajeLog = My.Resources.Strings.peticion_ID_respondida.Replace("{0}", ID_JOB).Replace("{1}", listLecturas.Count.ToString)
                End If
                LogAgenteTrazador.EscribirEventLog(MensajeLog, "ServicioAgenteTrazador.ObtenerUltimaLectura")
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.ObtenerUltimaLectura (1)")
                listLecturas.RemoveRange(0, listLecturas.Count)
            Finally
                oBDD.cerrar()
            End Try
        Catch ex2 As Exception
            LogAgenteTrazador.EscribirEventLog(ex2.ToString, "ServicioAgenteTrazador.ObtenerUltimaLectura (2)")
            listLecturas.RemoveRange(0, listLecturas.Count)
        End Try

        Return listLecturas

    End Function

    ''' <summary>
    ''' Saves one reading by wrapping it in a one-element ArrayList and handing it, together with
    ''' its TRAZADOR value, to the shared recording routine. Returns that routine's result, or False
    ''' if anything throws.
    ''' </summary>
    Public Function GuardarLectura(ByVal oLectura As ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador) As Boolean Implements IServicioAgenteTrazador.GuardarLectura
        Dim listLecturas As New Generic.List(Of clsLecturasTrazador)
        Dim bGuardada As Boolean = False
        Try
            'Creamos un objeto base de datos
            Dim oBDD = UtilidadesTrazador.IniciarBaseDeDatos()
            Try
                ' The database is not opened here, unlike the read methods, so opening is left to
                ' GrabacionDatos_TRAZADOR. The Finally still closes oBDD.
                bGuardada = UtilidadesTrazador.GrabacionDatos_TRAZADOR(oBDD, oLectura.TRAZADOR, New ArrayList From {oLectura})
                Dim sMensaje = ""
                'Devolvemos los datos

                LogAgenteTrazador.EscribirEventLog(sMensaje, "ServicioAgenteTrazador.ObtenerLectura")
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.ObtenerLectura (1)")
                listLecturas.RemoveRange(0, listLecturas.Count)
            Finally
                oBDD.cerrar()
            End Try
        Catch ex2 As Exception
            LogAgenteTrazador.EscribirEventLog(ex2.ToString, "ServicioAgenteTrazador.ObtenerLectura (2)")
            listLecturas.RemoveRange(0, listLecturas.Count)
        End Try

        Return bGuardada
    End Function

    ''' <summary>
    ''' Imports one file through UtilidadesTrazador.ImportaFichero, which fills oLecturasTrazador by
    ''' reference. The method returns True only when that routine reports an empty or
    ''' whitespace-only error text.
    ''' </summary>
    Public Function IniciarImportacionFichero(ByRef oLecturasTrazador As System.Collections.Generic.List(Of ClassLibraryIndonet.EntidadesIndonet.clsLecturasTrazador), ByRef sMensaje As String, ByVal bMostrarMensajes As Boolean, ByVal sFolder As String, ByVal sFichero As String, ByVal sOMA As String) As Boolean Implements IServicioAgenteTrazador.IniciarImportacionFichero
        ' Starts as False, so every error path, including a caught exception, returns False.
        Dim bOk As Boolean
        Dim sError As String
        Try


            sError = UtilidadesTrazador.ImportaFichero(sFichero, sFolder, oLecturasTrazador, sOMA)

            ' Any non-blank text counts as failure. A Nothing result makes Trim throw, which lands
            ' in the Catch and returns False.
            If sError.Trim <> "" Then
                ' sMensaje is written only on failure; on success it keeps whatever value the
                ' caller passed in.
                sMensaje = sError
                If bMostrarMensajes Then
                    ' MsgBox opens a modal dialog on the machine running the service.
                    ' bMostrarMensajes must be False wherever no one can dismiss it.
                    MsgBox(sMensaje, MsgBoxStyle.OkOnly, "ATENCION")
                End If
            Else
                If bMostrarMensajes Then
                    MsgBox("Lectura " & sFichero & " importada con éxito", MsgBoxStyle.OkOnly, "Importación Ficheros")
                End If
                bOk = True
            End If
        Catch ex As Exception
            ' The second entry logs the folder and file joined with a backslash, so the failing
            ' file can be identified.
            LogAgenteTrazador.EscribirEventLog(ex.ToString, "Utilidades.CapturaLecturesEssilor")
            LogAgenteTrazador.EscribirEventLog(sFolder & "\" & sFichero, "Fichero->")
        End Try
        Return bOk
    End Function

#End Region

#Region "Manejo de datos desde CYLARELCenter"
    ''' <summary>
    ''' Stores each OMA string in the list as its own INDOCENTER row, tagged with the identifier,
    ''' the device type and the current time. Returns an empty string when every insert succeeded;
    ''' otherwise it returns one error fragment for each failed row.
    ''' </summary>
    Public Function GuardarDatosCylarelCenter(ByVal sIdentificador As String, ByVal sTipoAparato As String, ByVal sChurroOMA As System.Collections.Generic.List(Of String)) As String Implements IServicioAgenteTrazador.GuardarDatosCylarelCenter
        Dim sResultado As String = ""

        Try
            Dim oBDD = UtilidadesTrazador.IniciarBaseDeDatos()
            Try

                ' A failure to connect is logged, but the inserts below are still attempted; each
                ' of them then fails and is reported in the result.
                oBDD.Conectar()


            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.GuardarDatosCylarelCenter. Abrir BDD")
            End Try
            Try
                Dim ipos As Integer = 0
                Dim omas As String
                For Each omas In sChurroOMA
                    ' Counts from 1 to match the position in sChurroOMA. For example, the third
                    ' string failing gives "nº: 3".
                    ipos = ipos + 1
                    ' Every value is wrapped in single quotes, with embedded quotes doubled:
                    ' O'Brien becomes 'O''Brien'. datetime('now') is evaluated by SQLite when each
                    ' row is written.
                    Dim sql = "INSERT INTO INDOCENTER (Identificador,tipoAparato,OMA,fecha) VALUES ('" + Replace(sIdentificador, "'", "''") + "','" + Replace(sTipoAparato, "'", "''") + "','" + Replace(omas, "'", "''") + "', datetime('now'))"
                    Try
                        oBDD.EjecutarComando(sql)
                    Catch ex As Exception
                        ' Fragments are concatenated with no separator. Failures at rows 2 and 3
                        ' give "Error en lectura nº: 2Error en lectura nº: 3".
                        sResultado = sResultado + "Error en lectura nº: " + ipos.ToString
                    End Try
                Next

            Catch ex As Exception

            Finally
                ' Runs after the loop whether or not the connection opened, which is why a failed
                ' Conectar is caught separately above.
                oBDD.cerrar()
            End Try
        Catch ex2 As Exception
            LogAgenteTrazador.EscribirEventLog(ex2.ToString, "ServicioAgenteTrazador.ObtenerLectura (2)")
        End Try

        Return sResultado
    End Function


    ''' <summary>
    ''' Returns the CYLARELCenter readings for one job. The device-type filter is passed empty and
    ''' the job filter is passed as given.
    ''' </summary>
    Public Function ObtenerLecturaCylarelCenter(ByVal idjob As String) As System.Collections.Generic.List(Of ClassLibraryIndonet.EntidadesIndonet.clsLecturaCYLARELCenter) Implements IServicioAgenteTrazador.ObtenerLecturaCylarelCenter
        Dim listLecturas As New Generic.List(Of clsLecturaCYLARELCenter)
        Try
            'Creamos un objeto base de datos
            Dim oBDD = UtilidadesTrazador.IniciarBaseDeDatos()
            Try
                oBDD.Conectar()
                'Obtener los datos
                oBDD.RecuperarLecturasCYLARELCenter(listLecturas, "", idjob)
                'Devolvemos los datos
                Dim MensajeLog As String
                If String.IsNullOrEmpty(idjob) Then
                    MensajeLog = My.Resources.Strings.peticion_respondida.Replace("{0}", listLecturas.Count.ToString)
                Else
                    MensajeLog = My.Resources.Strings.peticion_ID_respondida.Replace("{0}", idjob).Replace("{1}", listLecturas.Count.ToString)
                End If
                LogAgenteTrazador.EscribirEventLog(MensajeLog, "ServicioAgenteTrazador.ObtenerLecturaCYLARELCenter")
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.ObtenerLecturaCYLARELCenter (1)")
                listLecturas.RemoveRange(0, listLecturas.Count)
            Finally
                oBDD.cerrar()
            End Try
        Catch ex2 As Exception
            LogAgenteTrazador.EscribirEventLog(ex2.ToString, "ServicioAgenteTrazador.ObtenerLecturaCYLARELCenter (2)")
            listLecturas.RemoveRange(0, listLecturas.Count)
        End Try
        Return listLecturas
    End Function


    ''' <summary>
    ''' Returns a one-per-job summary of CYLARELCenter readings for one device type. It uses the
    ''' same adjacent-grouping rule as getlistLECTURAS, so only consecutive rows with equal ID_JOB
    ''' collapse.
    ''' </summary>
    Public Function GetListDatosCylarelCenter(ByVal sTipoAparato As String) As System.Collections.Generic.List(Of ClassLibraryIndonet.EntidadesIndonet.clsLecturaCYLARELCenter) Implements IServicioAgenteTrazador.GetListDatosCylarelCenter
        Dim listLecturas As New Generic.List(Of clsLecturaCYLARELCenter)
        Try
            'Creamos un objeto base de datos
            Dim oBDD = UtilidadesTrazador.IniciarBaseDeDatos()
            Try
                oBDD.Conectar()
                '* Cargar las lecturas de la lista de lo que hay en la BDD
                'preparamos la lista origen

                Dim listRecuperar As New List(Of clsLecturaCYLARELCenter)
                oBDD.RecuperarLecturasCYLARELCenter(listRecuperar, sTipoAparato, "")
                Dim sCurrentID = ""
                '* Agrupar las lecturas al igual que lo hace el front end
                If listRecuperar.Count > 0 Then
                    For Each oLectura As clsLecturaCYLARELCenter In listRecuperar
                        If oLectura.ID_JOB <> sCurrentID Then
                            sCurrentID = oLectura.ID_JOB
                            ' The OMA text is blanked on the kept representative, so the summary
                            ' omits the shape data. ObtenerLecturaCylarelCenter returns that data
                            ' for a single job.
                            oLectura.OMA = ""
                            listLecturas.Add(oLectura)
                        End If
                    Next
                End If
                '* =====================================================

                'Devolvemos los datos
                Dim MensajeLog = My.Resources.Strings.peticion_respondida.Replace("{0}", listLecturas.Count.ToString)
                LogAgenteTrazador.EscribirEventLog(MensajeLog, "ServicioAgenteTrazador.GetListDatosCylarelCenter")
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.GetListDatosCylarelCenter (1)")
                listLecturas.RemoveRange(0, listLecturas.Count)
            Finally
                oBDD.cerrar()
            End Try
        Catch ex2 As Exception
            LogAgenteTrazador.EscribirEventLog(ex2.ToString, "ServicioAgenteTrazador.GetListDatosCylarelCenter (2)")
            listLecturas.RemoveRange(0, listLecturas.Count)
        End Try

        Return listLecturas
    End Function
#End Region

End Class
