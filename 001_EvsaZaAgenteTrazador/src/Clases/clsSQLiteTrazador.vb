' Stores and reads back tracer readings and device settings in a local SQLite file, behind the
' IBaseDatosTrazadorIndonet interface. The constructor fixes the file name, and CrearBD, Conectar
' or ConectarParaVerifica must then open the shared connection before any query or command helper
' runs. Each helper checks that connection, logs failures through LogAgenteTrazador and rethrows
' them. Readers returned by the query helpers stay open until the caller closes them. The
' higher-level methods pull rows from LECTURAS, INDOCENTER and CONFIG into entity lists, and they
' purge old readings.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SQLite
Imports System.Windows.Forms
Imports System.IO

Imports EvsaZa.ClassLibraryIndonet.EntidadesIndonet
Imports EvsaZa.AgenteTrazador.Enum
Imports EvsaZa.AgenteTrazador.Utilidades
Imports EvsaZa.AgenteTrazador.Interfaces
Imports EvsaZa.AgenteTrazador.Excepciones

Imports System.Configuration
Imports System.String


Namespace Clases

#Region "clsSQLiteTrazador"
    ''' <summary>
    ''' Clase de acceso a Base Datos
    ''' </summary>
    ''' <remarks>
    ''' Se ha hecho de esta manera poder atacar a distintos orígenes de datos
    ''' </remarks>
    Public Class clsSQLiteTrazador
        Implements IBaseDatosTrazadorIndonet

#Region "Atributos"
        ''' <summary>
        ''' Single connection shared by every method. It is replaced each time CrearBD, Conectar or
        ''' ConectarParaVerifica runs, and stays Nothing until one of them has run.
        ''' </summary>
        Private _oConexion As SQLiteConnection = Nothing
        ''' <summary>
        ''' File name only, with no folder. Every method that builds a path prefixes it with
        ''' UtilidadesTrazador.FolderAgenteTrazador() and a backslash.
        ''' </summary>
        Private bdNombreFichero As String = ""
        Private PASSWORD As String = "<DB_PASSWORD>"        ' && Clave para incluir passwor a la BD

#End Region

#Region "Constructores"

        ''' <summary>
        ''' Builds the database file name from the EntornoAppConfig and NombreBD settings.
        ''' EntornoAppConfig must be present, because Trim on a missing value throws.
        ''' </summary>
        Public Sub New()
            ' && Comprobar si entorno es producción, y entonces no añadimos nada en el nombre
            Dim Entorno As String
            Entorno = ConfigurationManager.AppSettings("EntornoAppConfig")
            ' Case and surrounding spaces are ignored only for this comparison. For example, "
            ' produccion " becomes PRODUCCION and gets no prefix.
            Entorno = Entorno.Trim().ToUpper

            If Not (Entorno = "PRODUCCION") Then
                ' The prefix uses the raw, untrimmed setting. With EntornoAppConfig = "Test" and
                ' NombreBD = "Trazador.db", the file becomes "Test_Trazador.db".
                bdNombreFichero = ConfigurationManager.AppSettings("EntornoAppConfig") + "_"
            End If

            bdNombreFichero = bdNombreFichero + ConfigurationManager.AppSettings("NombreBD")

        End Sub

#End Region

#Region "Propiedades"
        Public ReadOnly Property BDAbierta() As Boolean
            Get
                ' _oConexion is Nothing until CrearBD, Conectar or ConectarParaVerifica has run.
                Return _oConexion IsNot Nothing AndAlso _oConexion.State = ConnectionState.Open
            End Get
        End Property

        ''' <summary>
        ''' Hands callers the same connection object the class uses internally, so closing it from
        ''' outside affects every later call here.
        ''' </summary>
        Public ReadOnly Property Conexion() As SQLiteConnection
            Get
                Return _oConexion
            End Get
        End Property
#End Region

#Region "Metodos Publicos"

#Region "Metodos Publicos de BD"

        ''' <summary>
        ''' Crea una BD vacia, junto a las tablas necesarias
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CrearBD() Implements IBaseDatosTrazadorIndonet.CrearBD
            Try
                Dim NombreFichero As String
                Dim Transaction As System.Data.SQLite.SQLiteTransaction


                'Crear fichero
                NombreFichero = UtilidadesTrazador.FolderAgenteTrazador() + "\" + bdNombreFichero.Trim()
                ' New=True asks SQLite to create the file. The connection stays open afterwards
                ' and becomes the shared connection.
                _oConexion = New SQLiteConnection("Data Source=" + NombreFichero.Trim() + ";Version=3;New=True")
                _oConexion.Open()

                'Creamos la tabla de parametros de configuración
                Transaction = _oConexion.BeginTransaction
                ' All three tables are created in one transaction, so a failure in any of them
                ' leaves none behind. CONFIG has no IF NOT EXISTS, so running this on an existing
                ' database fails at the first step and rolls back.
                Try
                    Crear_tabla_CONFIG()
                    Crear_tabla_LECTURAS()
                    Crear_tabla_INDOCENTER()

                    Transaction.Commit()
                Catch ex As Exception
                    ' Rolls back before rethrowing. The outer handler then logs the error and
                    ' rethrows it again.
                    Transaction.Rollback()
                    Throw ex
                End Try
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.CrearBD")
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Creates CONFIG and seeds it with a single row from app settings. BorraLecturasAntiguas
        ''' reads DIASBORRAR from the first row it finds.
        ''' </summary>
        Private Sub Crear_tabla_CONFIG()
            Dim IDIOMA As String
            Dim PUERTO As String
            Dim TRAZADOR As String
            Dim DESCRIPCION As String
            Dim VELOCIDAD As String
            Dim PARIDAD As String
            Dim DATABITS As String
            Dim STOPBITS As String
            Dim PROTOCOLO As String
            Dim DIASBORRAR As String
            Dim USUARIOWS As String, PASSWORDWS As String, CLIENTEWS As String, TELEFONOWS As String

            IDIOMA = ConfigurationManager.AppSettings("IdiomaDefecto")
            PUERTO = ConfigurationManager.AppSettings("NombrePuerto")

            'Filtro para eliminar la descripcion del aparato (si existiera)
            Dim TextoConfig As String = ConfigurationManager.AppSettings("Trazador")
            ' Keeps only the text before the first semicolon. "X;some description" gives "X", and
            ' a value without a semicolon is kept whole.
            TRAZADOR = TextoConfig.Split(";")(0)

            DESCRIPCION = ConfigurationManager.AppSettings("Descripcion")
            VELOCIDAD = ConfigurationManager.AppSettings("Velocidad")
            PARIDAD = ConfigurationManager.AppSettings("Paridad")
            DATABITS = ConfigurationManager.AppSettings("DataBits")
            STOPBITS = ConfigurationManager.AppSettings("StopBits")
            PROTOCOLO = ConfigurationManager.AppSettings("Protocolo")
            DIASBORRAR = ConfigurationManager.AppSettings("DiasBorrar")
            'Añadidos 19-1-2012
            USUARIOWS = ConfigurationManager.AppSettings("UsuarioWS")
            PASSWORDWS = ConfigurationManager.AppSettings("PasswordWS")
            CLIENTEWS = ConfigurationManager.AppSettings("ClienteWS")
            TELEFONOWS = ConfigurationManager.AppSettings("TelefonoWS")

            Try

                ' Only ACTIVARDESCRIPCION, ACTIVAR_OMA_TCPIP and CIRC3D have SQL defaults. Every
                ' column left out of the INSERT below that has no default stays NULL.
                EjecutarComando("CREATE TABLE CONFIG (IDIOMA TEXT, NOMBREPUERTO TEXT, TRAZADOR TEXT, DESCRIPCION TEXT, VELOCIDAD INTEGER, PARIDAD INTEGER, DATABITS INTEGER, STOPBITS INTEGER, PROTOCOLO TEXT, DIASBORRAR INTEGER, USUARIOWS TEXT, PASSWORDWS TEXT, CLIENTEWS TEXT, TELEFONOWS TEXT,DIF_PERIMETRO TEXT,DIF_RADIO TEXT,DIF_ESPEJO TEXT,RUTA_IMPORTACION TEXT,ACTIVAR_IMPORTACION TEXT,PERIODO_IMPORTACION TEXT,FICHERO_IMPORTACION TEXT,XTRA1 TEXT,XTRA2 TEXT,XTRA3 TEXT,XTRA4 TEXT,ACTIVARDESCRIPCION TEXT DEFAULT 'NO',ACTIVAR_OMA_TCPIP TEXT DEFAULT 'N',CIRC3D TEXT DEFAULT 'N')")
                ' The fourteen settings bind in order to @p0 through @p13, and missing settings
                ' become empty strings. The DIF_*, import and XTRA columns get fixed literal
                ' starting values instead.
                EjecutarComandoConParametros("INSERT INTO CONFIG (IDIOMA, NOMBREPUERTO, TRAZADOR, DESCRIPCION, VELOCIDAD, PARIDAD, DATABITS, STOPBITS, PROTOCOLO, DIASBORRAR, USUARIOWS, PASSWORDWS, CLIENTEWS, TELEFONOWS, DIF_PERIMETRO,DIF_RADIO,DIF_ESPEJO, RUTA_IMPORTACION, ACTIVAR_IMPORTACION, PERIODO_IMPORTACION, FICHERO_IMPORTACION, XTRA1, XTRA2, XTRA3, XTRA4) VALUES (@p0, @p1, @p2, " & _
                                "@p3, @p4, @p5, " & _
                                "@p6, @p7, @p8, " & _
                                "@p9, " & _
                                "@p10, @p11, " & _
                                "@p12, " & _
                                "@p13, '200', '200', '200', 'c:\', 'N', '300', 'C:\fichero.xlm', '0', '', '', '1')", _
                                IDIOMA, PUERTO, TRAZADOR, _
                                DESCRIPCION, VELOCIDAD, PARIDAD, _
                                DATABITS, STOPBITS, PROTOCOLO, _
                                DIASBORRAR, _
                                USUARIOWS, PASSWORDWS, _
                                CLIENTEWS, _
                                TELEFONOWS)

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.Crear_tabla_CONFIG")
                Throw ex
            End Try
        End Sub

        Private Sub Crear_tabla_LECTURAS()
            Try
                ' Nueva con ID_JOB para mantener la agrupación
                ' ' & Se añade el campo "BASEGAFA" para asignar la base especifica a cada gafa
                EjecutarComando("CREATE TABLE LECTURAS (ID INTEGER PRIMARY KEY, ID_JOB TEXT, JOB TEXT, FECHA TEXT, TRAZADOR TEXT, LENTE TEXT, TIPOPUNTOS TEXT, PUENTE TEXT, ALTURABOX TEXT, ANCHURABOX TEXT, NUMPUNTOS INTEGER, LONGITUD INTEGER, PUNTOS_ORIGINALES TEXT, PUNTOS_CALCULADOS TEXT, PUNTOS_HEX TEXT,PERIMETRO DEFAULT '?',MODELO DEFAULT '?',NSERIE DEFAULT '?',BASEGAFA DEFAULT '?')")
                ' && Se cambia indice para que busque por la PK real que somos el ID_JOB
                EjecutarComando("CREATE INDEX INDICE_PK_JOB ON LECTURAS (ID_JOB)")

                ' The second index covers lookups by tracer, job, date and lens. The first index
                ' serves the ID_JOB lookups used in RecuperarLecturas and NumeroLecturas.
                EjecutarComando("CREATE INDEX INDICE_PK_LECTURA ON LECTURAS (TRAZADOR, JOB, FECHA, LENTE)")

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.Crear_tabla_LECTURAS")
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Lecturas de CYLARELCenter. IdJOB y fecha toman la hora local si el INSERT no las da.
        ''' </summary>
        Public Sub Crear_tabla_INDOCENTER()
            ' When the INSERT omits IdJOB, it defaults to year, month, day, hour, minute, seconds
            ' and milliseconds with the dot removed: 17 digits that sort chronologically as text.
            ' Unlike the other create helpers, this one is public, has IF NOT EXISTS, and does not
            ' log.
            EjecutarComando("CREATE TABLE IF NOT EXISTS INDOCENTER (IdJOB TEXT DEFAULT (replace(strftime('%Y%m%d%H%M%f','now','localtime'),'.','')), Identificador TEXT, tipoAparato TEXT, OMA TEXT, Referencia TEXT, Nombre TEXT, fecha TEXT DEFAULT (datetime('now','localtime')))")
        End Sub

        ''' <summary>
        ''' Borra la BD
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub BorrarBD() Implements IBaseDatosTrazadorIndonet.BorrarBD


            ' The connection is closed first so the file is not held open while it is deleted.
            Try
                ' ## Comprobamos si la BD que queremos borrar esta abierta
                If BDAbierta Then
                    Cerrar()
                End If

                ' ## Intentamos borrar el fichero si él esta
                Dim Folder As String = UtilidadesTrazador.FolderAgenteTrazador()
                ' File.Delete does not throw when the file is absent, so this succeeds even if the
                ' database was never created.
                File.Delete(Folder + "\" + bdNombreFichero)

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.BorrarBD")
                Throw ex
            End Try

        End Sub

        Public Sub Conectar() Implements IBaseDatosTrazadorIndonet.Conectar
            Try
                Dim Folder As String = UtilidadesTrazador.FolderAgenteTrazador()
                ' Unlike CrearBD there is no New=True. Any failure is logged in full, but callers
                ' only receive an ErrorConectar ExcepcionBaseDatos.
                _oConexion = New SQLiteConnection("Data Source=" + Folder + "\" + bdNombreFichero.Trim() + ";Version=3")
                _oConexion.Open()
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.Conectar")
                Throw New ExcepcionBaseDatos(eTipoErrorBaseDatos.ErrorConectar, "")
            End Try
        End Sub

        ''' <summary>
        ''' Requires that a connection object exists. Calling this before any connect method throws,
        ''' and the error is logged and rethrown.
        ''' </summary>
        Public Sub Cerrar() Implements IBaseDatosTrazadorIndonet.Cerrar
            Try
                _oConexion.Close()
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.Cerrar")
                Throw ex
            End Try
        End Sub

        Public Function ExisteBD() As Boolean Implements IBaseDatosTrazadorIndonet.ExisteBD
            Dim Existe As Boolean
            Try
                Dim Folder As String = UtilidadesTrazador.FolderAgenteTrazador()
                ' The path uses bdNombreFichero without Trim, whereas the connect methods trim it.
                Existe = File.Exists(Folder + "\" + bdNombreFichero)
                Return Existe
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.ExisteBD")
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Runs any SQL text and returns the live reader as Object. The caller must cast it and
        ''' close it. When the connection is not open, the ErrorConsulta thrown here is logged and
        ''' rethrown like any other error.
        ''' </summary>
        Public Function EjecutarConsulta(ByVal Query As String) As Object Implements IBaseDatosTrazadorIndonet.EjecutarConsulta
            Dim Dr As SQLiteDataReader

            Try
                If _oConexion.State = ConnectionState.Open Then
                    Dim cmd As SQLiteCommand = New SQLiteCommand(_oConexion)
                    cmd.CommandText = Query
                    Dr = cmd.ExecuteReader()
                    Return Dr
                Else
                    Throw New ExcepcionBaseDatos(eTipoErrorBaseDatos.ErrorConsulta, "")
                End If
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.EjecutarConsulta")
                Throw (ex)
            End Try

        End Function

        ''' <summary>
        ''' Runs a statement that returns no rows on the shared connection. Used for DDL, for the
        ''' purge DELETE and for VACUUM.
        ''' </summary>
        Public Sub EjecutarComando(ByVal Query As String) Implements IBaseDatosTrazadorIndonet.EjecutarComando
            Try
                If _oConexion.State = ConnectionState.Open Then
                    Dim cmd As SQLiteCommand = New SQLiteCommand(_oConexion)
                    cmd.CommandText = Query
                    cmd.ExecuteNonQuery()
                Else
                    Throw New ExcepcionBaseDatos(eTipoErrorBaseDatos.ErrorConsulta, "")
                End If
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.EjecutarComando")
                Throw (ex)
            End Try
        End Sub

        ''' <summary>
        ''' Ejecuta una serie de comandos en un batch de transacciones
        ''' </summary>
        ''' <param name="Queries">Las consultas a realizar</param>
        ''' <remarks></remarks>
        Public Sub EjecutarBatch(ByVal Queries As ArrayList) Implements IBaseDatosTrazadorIndonet.EjecutarBatch
            ' Runs the statements all-or-nothing. The first failing statement rolls back all
            ' earlier ones in the list, and an empty list commits an empty transaction.
            Try
                If _oConexion.State = ConnectionState.Open Then
                    Dim Transaction As SQLiteTransaction = _oConexion.BeginTransaction()
                    Try
                        ' Each element is cast to String, so a non-string element in the ArrayList
                        ' throws and triggers the rollback.
                        For Each query As String In Queries
                            Dim cmd As SQLiteCommand = New SQLiteCommand(_oConexion)
                            cmd.CommandText = query
                            cmd.ExecuteNonQuery()
                        Next
                        Transaction.Commit()
                    Catch ex As Exception
                        Transaction.Rollback()
                        Throw ex
                    End Try

                Else
                    Throw New ExcepcionBaseDatos(eTipoErrorBaseDatos.ErrorConsulta, "")
                End If
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.EjecutarBatch")
                Throw (ex)
            End Try

        End Sub

        ''' <summary>
        ''' Ejecuta una consulta con parámetros (@p0, @p1, ...)
        ''' </summary>
        ''' <param name="Query">La consulta a realizar</param>
        ''' <param name="Valores">Los valores de los parámetros, por orden</param>
        ''' <remarks></remarks>
        Private Function EjecutarConsultaConParametros(ByVal Query As String, ByVal ParamArray Valores() As Object) As Object
            ' Parameters are matched by position. Valores(0) binds to @p0, Valores(1) to @p1, and
            ' so on. The query must use those names, and a Nothing value is bound as an empty
            ' string.
            Dim Dr As SQLiteDataReader

            Try
                If _oConexion.State = ConnectionState.Open Then
                    Dim cmd As SQLiteCommand = New SQLiteCommand(_oConexion)
                    cmd.CommandText = Query
                    For i As Integer = 0 To Valores.Length - 1
                        ' Produces the names "@p0", "@p1" and so on, by concatenating the loop
                        ' index.
                        cmd.Parameters.AddWithValue("@p" & i, If(Valores(i), ""))
                    Next
                    Dr = cmd.ExecuteReader()
                    Return Dr
                Else
                    Throw New ExcepcionBaseDatos(eTipoErrorBaseDatos.ErrorConsulta, "")
                End If
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.EjecutarConsulta")
                Throw (ex)
            End Try

        End Function

        ''' <summary>
        ''' Ejecuta un comando con parámetros (@p0, @p1, ...)
        ''' </summary>
        ''' <param name="Query">El comando a realizar</param>
        ''' <param name="Valores">Los valores de los parámetros, por orden</param>
        ''' <remarks></remarks>
        Public Sub EjecutarComandoConParametros(ByVal Query As String, ByVal ParamArray Valores() As Object)
            ' Same binding rules as EjecutarConsultaConParametros, but executes without returning
            ' rows. Crear_tabla_CONFIG relies on it for its INSERT.
            Try
                If _oConexion.State = ConnectionState.Open Then
                    Dim cmd As SQLiteCommand = New SQLiteCommand(_oConexion)
                    cmd.CommandText = Query
                    For i As Integer = 0 To Valores.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, If(Valores(i), ""))
                    Next
                    cmd.ExecuteNonQuery()
                Else
                    Throw New ExcepcionBaseDatos(eTipoErrorBaseDatos.ErrorConsulta, "")
                End If
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.EjecutarComando")
                Throw (ex)
            End Try
        End Sub


#End Region

        ''' <summary>
        ''' Borra las lecturas antiguas basandonos en los días de historico que se guarda
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function BorraLecturasAntiguas() As Boolean Implements IBaseDatosTrazadorIndonet.BorraLecturasAntiguas
            ' Reads the retention period from CONFIG, deletes older LECTURAS rows, then compacts
            ' the file. It throws ExcepcionConfiguracion when CONFIG has no row.
            Try

                Dim sConsulta As String
                Dim oDr As SQLiteDataReader
                sConsulta = "SELECT DIASBORRAR FROM CONFIG"
                oDr = CType(EjecutarConsulta(sConsulta), SQLiteDataReader)
                Try
                    If oDr.Read() Then
                        Dim DiasBorrar As Integer = CType(oDr("DIASBORRAR"), Integer)
                        ' Goes back DIASBORRAR days from the current local time. With DIASBORRAR =
                        ' 30, the limit is now minus 30 days. The DELETE below compares FECHA as
                        ' text against the formatted limit, so it depends on FECHA sorting the
                        ' same way.
                        Dim FechaBorraLimite As DateTime = Now.AddDays(DiasBorrar * -1)
                        Dim FechaStr As String = UtilidadesTrazador.GetFechaAAAAMMDD(FechaBorraLimite)
                        ' ## Borramos todos las filas que sean anteriores a esa fecha
                        EjecutarComando("DELETE FROM LECTURAS WHERE FECHA < '" + FechaStr + "'")

                        ' ## Purgamos la BD para que libere el espacio muerto
                        oDr.Close()
                        ' The reader is closed just before the purge, so no statement is left open
                        ' on the connection while VACUUM runs. The Finally block closes it again.
                        PurgarBD(_oConexion)

                    Else
                        Throw New ExcepcionConfiguracion(eTipoErrorConfiguracion.NoExisteEntrada, sConsulta)
                    End If
                Catch ex As Exception
                    Throw ex
                Finally
                    oDr.Close()
                End Try
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.BorraLecturasAntiguas")
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Fills oLista by reference. A Nothing list is replaced with a new one, and an existing
        ''' list is emptied first, so the result holds only this query's rows.
        ''' </summary>
        Public Function RecuperarLecturas(ByRef oLista As List(Of clsLecturasTrazador), ByVal EsCalibracion As Boolean, ByVal ID_JOB As String) As Boolean Implements IBaseDatosTrazadorIndonet.RecuperarLecturas

            If oLista Is Nothing Then
                oLista = New List(Of clsLecturasTrazador)
            End If
            oLista.RemoveRange(0, oLista.Count)

            Try

                ' Picks one of three queries. Calibration takes the R-type rows of one job chosen
                ' by a subquery. With no ID_JOB it takes every R-type row for lens R or L, and R
                ' comes before L within each job because LENTE is sorted DESC. Otherwise it takes
                ' every row of the given job.
                Dim sConsulta As String
                If EsCalibracion Then
                    ' ## Necesitamos una ID_JOB que tenga Puntos R (medidas con el trazador) y siempre de 2 aro (para nosotros de 2 lentes)
                    sConsulta = "SELECT c.* FROM LECTURAS c  WHERE c.TIPOPUNTOS='R' " & _
                                " AND c.ID_JOB=(SELECT MAX(l.ID_JOB) FROM LECTURAS l " & _
                                " WHERE l.TIPOPUNTOS='R' GROUP BY l.ID_JOB " & _
                                " HAVING(COUNT(l.ID_JOB) = 2) " & _
                                " ORDER BY l.ID_JOB DESC)"
                ElseIf String.IsNullOrEmpty(ID_JOB) Then
                    ' ## Los ID_JOB se van a ir formando en una combinación de numeros unica.
                    sConsulta = "SELECT * FROM LECTURAS " & _
                                " WHERE TIPOPUNTOS='R' " & _
                                " AND (LENTE='R' OR LENTE='L') " & _
                                " ORDER BY ID_JOB ASC, LENTE DESC"
                Else
                    ' In the calibration subquery, only jobs with exactly two R rows survive
                    ' HAVING, and the DESC order puts the greatest ID_JOB first, which SQLite uses
                    ' as the scalar value. With jobs A (2 rows), B (1) and C (2), job C is chosen.
                    sConsulta = "SELECT * FROM LECTURAS " & _
                                " WHERE ID_JOB =@p0"
                End If

                Dim oDr As SQLiteDataReader

                ' ID_JOB is always bound as @p0, but only the by-job query refers to it.
                oDr = CType(EjecutarConsultaConParametros(sConsulta, ID_JOB), SQLiteDataReader)
                Try
                    If oDr.HasRows Then
                        While oDr.Read()
                            Dim oLecturaTrazador As New clsLecturasTrazador
                            With oLecturaTrazador
                                .ID_JOB = oDr("ID_JOB").ToString().Trim()
                                .JOB = oDr("JOB").ToString().Trim()
                                .FECHA = oDr("FECHA").ToString().Trim()
                                .TRAZADOR = oDr("TRAZADOR").ToString().Trim()
                                .LENTE = oDr("LENTE").ToString().Trim()
                                .TIPO_PUNTOS = oDr("TIPOPUNTOS").ToString().Trim()
                                .PUENTE = oDr("PUENTE").ToString().Trim()
                                .ALTURA_BOX = oDr("ALTURABOX").ToString().Trim()
                                .ANCHURA_BOX = oDr("ANCHURABOX").ToString().Trim()
                                ' NUMPUNTOS and LONGITUD go through CInt, so a NULL or non-numeric
                                ' value in either column throws and aborts the whole load.
                                .NUMERO_PUNTOS = CInt(oDr("NUMPUNTOS").ToString().Trim())
                                .LONGITUD = CInt(oDr("LONGITUD").ToString().Trim())
                                .PUNTOS_ORIGINALES = oDr("PUNTOS_ORIGINALES").ToString().Trim()
                                .PUNTOS_CALCULADOS = oDr("PUNTOS_CALCULADOS").ToString().Trim()
                                .PUNTOS_HEX = oDr("PUNTOS_HEX").ToString().Trim()
                                .BASEGAFA = oDr("BASEGAFA").ToString().Trim()
                            End With
                            oLista.Add(oLecturaTrazador)
                        End While
                    End If
                Catch ex As Exception
                    Throw ex
                Finally
                    oDr.Close()
                End Try
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.RecuperarLecturas")
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Same list handling as RecuperarLecturas, but reads INDOCENTER. It filters by device type
        ''' when ID_JOB is empty, and by IdJOB otherwise.
        ''' </summary>
        Public Function RecuperarLecturasCYLARELCenter(ByRef oLista As List(Of clsLecturaCYLARELCenter), ByVal sTipoAparato As String, ByVal ID_JOB As String) As Boolean Implements IBaseDatosTrazadorIndonet.RecuperarLecturasCYLARELCenter

            If oLista Is Nothing Then
                oLista = New List(Of clsLecturaCYLARELCenter)
            End If
            oLista.RemoveRange(0, oLista.Count)

            Try
                Dim sConsulta As String
                Dim sValor As String
                If String.IsNullOrEmpty(ID_JOB) Then
                    ' ## Los ID_JOB se van a ir formando en una combinación de numeros unica.
                    sConsulta = "SELECT * FROM INDOCENTER " & _
                                " WHERE tipoAparato=@p0 " & _
                                " ORDER BY IdJOB ASC, fecha DESC"
                    ' The device type becomes @p0 here. Rows are returned oldest IdJOB first,
                    ' because the IdJOB default sorts chronologically as text.
                    sValor = sTipoAparato
                Else
                    sConsulta = "SELECT * FROM INDOCENTER " & _
                                " WHERE IdJOB =@p0"
                    sValor = ID_JOB
                End If

                Dim oDr As SQLiteDataReader

                oDr = CType(EjecutarConsultaConParametros(sConsulta, sValor), SQLiteDataReader)
                Try
                    If oDr.HasRows Then
                        While oDr.Read()
                            Dim oLecturaCYLARELCenter As New clsLecturaCYLARELCenter
                            With oLecturaCYLARELCenter
                                .ID_JOB = oDr("IdJOB").ToString().Trim()
                                ' CDate parses the stored text. The datetime() default writes
                                ' "YYYY-MM-DD HH:MM:SS", and a row with another or empty fecha
                                ' throws here. Identificador and tipoAparato are not copied to the
                                ' entity.
                                .Fecha = CDate(oDr("fecha").ToString().Trim())
                                .OMA = oDr("OMA").ToString().Trim()
                                .Referencia = oDr("REFERENCIA").ToString().Trim()
                                .Nombre = oDr("NOMBRE").ToString().Trim()
                            End With
                            oLista.Add(oLecturaCYLARELCenter)
                        End While
                    End If
                Catch ex As Exception
                    Throw ex
                Finally
                    oDr.Close()
                End Try

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.RecuperarLecturasCYLARELCenter")
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Obtiene el número de trabajos guardados
        ''' </summary>
        ''' <returns>Número de trabajos guardados</returns>
        ''' <remarks></remarks>
        Public Function NumeroLecturas() As Integer Implements IBaseDatosTrazadorIndonet.NumeroLecturas
            ' Counts distinct jobs, not rows. It reopens the existing connection object if it is
            ' closed, so one of the connect methods must have run at least once.
            Dim numero As Integer
            Dim drNumeroLecturas As SQLiteDataReader = Nothing


            Try
                If _oConexion.State <> ConnectionState.Open Then
                    _oConexion.Open()
                End If

                numero = 0
                ' The inner GROUP BY yields one row per ID_JOB, and the outer COUNT counts them.
                ' Rows with ID_JOB values A, A and B give 2.
                drNumeroLecturas = CType(EjecutarConsulta("SELECT COUNT(*) FROM (SELECT COUNT(ID_JOB) FROM LECTURAS GROUP BY ID_JOB)"), SQLiteDataReader)
                If drNumeroLecturas.Read() Then
                    numero = CInt(drNumeroLecturas.Item(0))
                End If

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.NumeroLecturas")
                Throw ex
            Finally
                If drNumeroLecturas IsNot Nothing Then
                    drNumeroLecturas.Close()
                End If
                ' Closes the shared connection even when it was already open before the call.
                ' Later queries need Conectar or Conexion.Open first.
                _oConexion.Close()
            End Try

            Return numero
        End Function

        ''' <summary>
        ''' Purga la base de datos, para eliminar la fragmentación
        ''' </summary>
        ''' <param name="Conexion"></param>
        ''' <remarks></remarks>
        Private Sub PurgarBD(ByRef Conexion As SQLiteConnection)
            ' VACUUM rebuilds the database file so that the space freed by deleted rows is
            ' returned. It always runs on the shared connection through EjecutarComando.
            Try

                ' ## Compactamos esto al salir
                ' ## Hay que hacerlo a saco, porque esto se queda la conexión en background y abierto
                EjecutarComando("VACUUM")

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.PurgarBD")
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Opens the same file as Conectar, but reports failure to the user in a critical message
        ''' box and rethrows the original exception rather than ExcepcionBaseDatos.
        ''' </summary>
        Public Sub ConectarParaVerifica() Implements IBaseDatosTrazadorIndonet.ConectarParaVerifica
            Try
                Dim Folder As String = UtilidadesTrazador.FolderAgenteTrazador()
                _oConexion = New SQLiteConnection("Data Source=" + Folder + "\" + bdNombreFichero.Trim() + ";Version=3")
                _oConexion.Open()
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString(), "clsSQLiteTrazador.ConectarParaVerifica")

                ' The box title is taken from the open form registered under frmMain's name, so
                ' that form must be open when this runs.
                MsgBox(New ExcepcionBaseDatos(eTipoErrorBaseDatos.ErrorConectar, "").ToString, MsgBoxStyle.Critical, Application.OpenForms(frmMain.Name).Text.Trim)
                Throw ex
            End Try
        End Sub

#End Region

    End Class

#End Region

End Namespace
