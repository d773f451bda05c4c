' Runs when the main form loads. It hides some buttons, starts the form timer and opens the local
' SQLite database held in UtilidadesTrazador.BBDD. It then brings the CONFIG and LECTURAS tables
' up to the column set used by the agent: each missing column is found with MirarSiExisteCampo,
' added with ALTER TABLE and usually seeded by an UPDATE, and every block opens and closes the
' shared connection itself. The circle tolerance is fetched from the calibration web service,
' shown in txtCircTolerance and written into CONFIG.DIF_PERIMETRO, with "060" used when the call
' fails. Only after all schema work does it run the screen, agent service, configuration and
' calibration start-up routines, in that order.
Imports System.Threading
Imports System.Xml

Imports System.Data.SQLite

Imports System.Net.Mail
Imports System.Configuration

Imports System.ServiceModel


Imports System.IO.Ports
Imports EvsaZa.AgenteTrazador.CalibrationData
Imports EvsaZa.AgenteTrazador.UniData
Imports EvsaZa.AgenteTrazador.Utilidades

Partial Public Class frmMain
    Inherits Form


    ''' <summary>
    ''' Failures are handled in two ways. A failed conectar in any block is logged and rethrown with
    ''' no handler further out, so it ends Load and skips every later step. A failed ALTER TABLE or
    ''' UPDATE is only logged, and start-up continues with the next column.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Button4.Visible = False
        Me.Button5.Visible = False

        ' The interval is in milliseconds, so the timer ticks every 8 seconds. It is enabled
        ' before the database is touched, so it keeps firing even when database start-up fails and
        ' Load exits early below.
        Me.tTimer.Interval = 8000
        Me.tTimer.Enabled = True

        Me.Button2.Visible = False

        'Como una medida de omitir el fallo de memoria por BD grande
        Try
            ' The object stored here is reused by every block below, and each block pairs its own
            ' conectar with a cerrar, so no block relies on a connection left open by another.
            UtilidadesTrazador.BBDD = UtilidadesTrazador.IniciarBaseDeDatos
        Catch ex As Exception
            ' When the database cannot be initialised, the agent is shown as inactive, the
            ' controls are disabled and the tray icon is swapped. Exit Sub then skips every schema
            ' step, the web service call and the four start-up routines at the end.
            UtilidadesTrazador.ControlesAgente(mncEstado.Text.Trim, My.Resources.Strings.agente_inactivo.ToUpper, False, False)
            Me.EstadoControles(False)
            ' The icon is read from an embedded manifest resource by its full name, default
            ' namespace prefix included, so the string must match the embedded file's resource
            ' name exactly.
            Me.NotifyIcon1.Icon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("EvsaZa.AgenteTrazador.indonet9_disabled.ico"))
            Exit Sub
        End Try

        ' Trace saving always starts unchecked on each launch, whatever state it was left in.
        cbxSaveTracesComm.Checked = False

        'cargando el valor del tol circ trazador
        Dim configurado As Boolean = False
        ' This is the pattern repeated for every column below. If the column is missing: connect,
        ' ALTER TABLE to add it as TEXT, then UPDATE with no WHERE clause so every CONFIG row gets
        ' the default. The UPDATE only runs if the ALTER succeeded, since both sit in the same
        ' Try.
        configurado = MirarSiExisteCampo("CONFIG", "dif_perimetro")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                ' A connect failure is logged with the step name and rethrown; because this Try is
                ' separate from the one holding cerrar, nothing is closed on this path.
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                ' If the ALTER fails, the UPDATE never runs and the error is logged once by the
                ' outer Catch.
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD DIF_PERIMETRO TEXT")
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET DIF_PERIMETRO='200'")
                Catch ex As Exception
                    ' A failed UPDATE is logged here and rethrown, so the outer Catch logs it a
                    ' second time under the table-change message. The column may then exist but
                    ' hold NULL in existing rows.
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor DIF_PERIMETRO")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->DIF_PERIMETRO")
            Finally
                ' cerrar runs whether the ALTER or the UPDATE failed or both succeeded.
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'comprobar que los valores de dif_perimetro hacia atrás 200
        Try
            ' This read-and-repair runs on every start, not only when the column was just added
            ' above.
            UtilidadesTrazador.BBDD.conectar()
        Catch ex As Exception
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load -> Leer configuracion IDF_PERIMETRO, Abrir BBDD")
            Throw ex
        End Try
        Dim rs As SQLiteDataReader = Nothing
        Try
            ' Only the first row returned is read. If CONFIG has no rows, Dif_Perimetro keeps
            ' whatever value it held before Load ran.
            rs = UtilidadesTrazador.BBDD.EjecutarConsulta("SELECT DIF_PERIMETRO FROM CONFIG")
            If rs.Read Then
                Dif_Perimetro = rs("DIF_PERIMETRO").ToString.Trim
            End If

            'arreglando los tol circ incorrectos
            If Dif_Perimetro = "10000" Or Dif_Perimetro = "20000" Then
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET DIF_PERIMETRO='200'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor DIF_PERIMETRO")
                    ' The rethrow sends the error to the Catch just below, which logs it again;
                    ' the repair then counts as failed, but start-up continues.
                    Throw ex
                End Try
            End If
        Catch ex As Exception
            ' Query and repair failures stop here after logging, so a bad CONFIG read never ends
            ' Load.
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->DIF_PERIMETRO")
        Finally
            ' rs is still Nothing when EjecutarConsulta threw, hence the check. The reader is
            ' closed before the connection is.
            If rs IsNot Nothing Then rs.Close()
            UtilidadesTrazador.BBDD.Cerrar()
        End Try

        ' A new proxy is built on each start, and its endpoint is read from the URLWebService
        ' entry in the application settings.
        Dim WS As New WSCalibracion.Indonet
        WS.Url = ConfigurationManager.AppSettings("URLWebService")
        Dim ws_return As String = ""
        Try
            ' Timeout is in milliseconds. A service that never answers holds up form load for
            ' about 5 seconds before the fallback applies.
            WS.Timeout = 5000
            ' The arguments "10000" and "" are sent as written. Whatever string comes back is used
            ' as the tolerance with no parsing or range check.
            ws_return = WS.TolCircTracer("10000", "")
        Catch ex As Exception
            ' Any exception from the call, whether network, timeout or SOAP fault, yields "060".
            ' Example: with the service unreachable, ws_return becomes "060", which is then shown
            ' and stored exactly like a real reply.
            ws_return = "060"
        End Try

        ' A Nothing or empty reply also falls back to "060", so ws_return is never empty past this
        ' point.
        If String.IsNullOrEmpty(ws_return) Then
            ws_return = "060"
        End If

        Try
            ' Errors from setting the text or refreshing are swallowed, so they cannot stop the
            ' database write that follows.
            txtCircTolerance.Text = ws_return
            Me.Refresh()
        Catch ex As Exception

        End Try
        'guardandp en bbd el valor del tolerance circ

        Try
            ' As in the schema blocks, a connect failure here is logged and rethrown, which ends
            ' Load before any column is checked.
            UtilidadesTrazador.BBDD.conectar()
        Catch ex As Exception
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load -> Leer configuracion IDF_PERIMETRO, Abrir BBDD")
            Throw ex
        End Try

        Try
            ' Every CONFIG row receives ws_return, so the value read and repaired above is
            ' replaced on every start. Single quotes are doubled to keep the text inside the SQL
            ' literal; for example, a reply of 0'6 is sent as '0''6'.
            UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET DIF_PERIMETRO='" + ws_return.Replace("'", "''") + "'")
        Catch ex As Exception
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->DIF_PERIMETRO")
        Finally
            UtilidadesTrazador.BBDD.Cerrar()
        End Try


        'CONFIG->RUTA_IMPORTACION
        'cargando el valor de la ruta de importacion
        configurado = False
        ' From here on each block follows the same add-and-seed pattern as DIF_PERIMETRO. Nothing
        ' is done when the column already exists, so values already saved in existing columns are
        ' never reset by these steps.
        configurado = MirarSiExisteCampo("CONFIG", "RUTA_IMPORTACION")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD RUTA_IMPORTACION TEXT")
                Try
                    ' The backslash is stored as a literal character, because SQLite string
                    ' literals treat only a doubled quote as an escape.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET RUTA_IMPORTACION='c:\'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar RUTA_IMPORTACION")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->RUTA_IMPORTACION")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->ACTIVAR_IMPORTACION
        configurado = False
        ' This switch is seeded with 'N' in every CONFIG row, but only at the moment the column is
        ' created.
        configurado = MirarSiExisteCampo("CONFIG", "ACTIVAR_IMPORTACION")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD ACTIVAR_IMPORTACION TEXT")
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET ACTIVAR_IMPORTACION='N'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar ACTIVAR_IMPORTACION")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->ACTIVAR_IMPORTACION")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->PERIODO_IMPORTACION
        configurado = False
        ' Like every column added here, it is declared TEXT, so the number is stored as the string
        ' '300' rather than as an integer.
        configurado = MirarSiExisteCampo("CONFIG", "PERIODO_IMPORTACION")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD PERIODO_IMPORTACION TEXT")
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET PERIODO_IMPORTACION='300'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar PERIODO_IMPORTACION")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->PERIODO_IMPORTACION")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->FICHERO_IMPORTACION
        configurado = False
        ' The default is a full path including the file name, stored as literal text.
        configurado = MirarSiExisteCampo("CONFIG", "FICHERO_IMPORTACION")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD FICHERO_IMPORTACION TEXT")
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET FICHERO_IMPORTACION='c:\fichero.xml'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar FICHERO_IMPORTACION")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->FICHERO_IMPORTACION")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->ACTIVARDESCRIPCION
        configurado = False
        ' This switch is seeded with 'NO', whereas ACTIVAR_IMPORTACION, ENVIARCRC and
        ' ESCRIBIR_WRITE are seeded with the single letter 'N'.
        configurado = MirarSiExisteCampo("CONFIG", "ACTIVARDESCRIPCION")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD ACTIVARDESCRIPCION TEXT")
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET ACTIVARDESCRIPCION='NO'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar ACTIVARDESCRIPCION")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->ACTIVARDESCRIPCION")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->DESCRIPCION
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "DESCRIPCION")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD DESCRIPCION TEXT")
                Try
                    ' In SQLite, a column added with no DEFAULT reads as NULL in existing rows.
                    ' Writing '' here makes DESCRIPCION, like MODELO, XTRA2, XTRA3 and DEF, start
                    ' as an empty string instead of NULL, as long as the UPDATE succeeds.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET DESCRIPCION=''")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar DESCRIPCION")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->DESCRIPCION")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG-> Mirar si existe el diametro_radio
        configurado = False
        ' The column name is checked in upper case, matching the name given in the ALTER TABLE
        ' below.
        configurado = MirarSiExisteCampo("CONFIG", "DIF_RADIO")

        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD DIF_RADIO TEXT")
                Try
                    ' DIF_RADIO is seeded with the same '200' used for DIF_PERIMETRO. Unlike that
                    ' column, it is not overwritten by the web service value on each start.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET DIF_RADIO='200'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor DIF_RADIO")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->DIF_RADIO")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'diametro espejo
        'CONFIG-> Mirar si existe el diametro_espejo
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "DIF_ESPEJO")

        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD DIF_ESPEJO TEXT")
                Try
                    ' DIF_ESPEJO is also seeded with '200', and like DIF_RADIO it is set only when
                    ' the column is first created.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET DIF_ESPEJO='200'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor DIF_ESPEJO")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->DIF_ESPEJO")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->XTRA1
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "XTRA1")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD XTRA1 TEXT")
                Try
                    ' XTRA1 is seeded with '0'. XTRA2 and XTRA3 below get '' and XTRA4 gets '1',
                    ' so the four columns do not share one default.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET XTRA1='0'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor XTRA1")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->XTRA1")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->XTRA2
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "XTRA2")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD XTRA2 TEXT")
                Try
                    ' The empty string here, as for XTRA3, keeps the column from reading NULL in
                    ' rows that existed before the column was added.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET XTRA2=''")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor XTRA2")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->XTRA2")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->XTRA3
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "XTRA3")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD XTRA3 TEXT")
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET XTRA3=''")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor XTRA3")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->XTRA3")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->XTRA4
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "XTRA4")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD XTRA4 TEXT")
                Try
                    ' XTRA4 is the only one of the four XTRA columns seeded with '1'.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET XTRA4='1'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor XTRA4")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->XTRA4")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->ABRIRPUERTO
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "ABRIRPUERTO")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD ABRIRPUERTO TEXT")
                Try
                    ' The seed is the single character 'X', stored as text like every other value
                    ' in these blocks.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET ABRIRPUERTO='X'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor ABRIRPUERTO")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->ABRIRPUERTO")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->ENVIARCRC
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "ENVIARCRC")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD ENVIARCRC TEXT")
                Try
                    ' ENVIARCRC uses the same one-letter 'N' form as ACTIVAR_IMPORTACION and
                    ' ESCRIBIR_WRITE.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET ENVIARCRC='N'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor ENVIARCRC")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->ENVIARCRC")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->TERMINACION
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "TERMINACION")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD TERMINACION TEXT")
                Try
                    ' These are the literal characters C, R, space, L, F, not control bytes. The
                    ' other line-ending column, FINAL_DE_CAMPO_RESPUESTA, is spelled differently
                    ' as '<CR><LF>'.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET TERMINACION='CR LF'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor TERMINACION")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->TERMINACION")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->MODELO
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "MODELO")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD MODELO TEXT")
                Try
                    ' MODELO is seeded empty; MODELO_TRAZADOR further down is a separate column
                    ' with its own non-empty seed.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET MODELO=''")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor MODELO")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->MODELO")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->VERSION_OMA
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "VERSION_OMA")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD VERSION_OMA TEXT")
                Try
                    ' Because the column is TEXT, the value keeps the exact form '3.03' instead of
                    ' being converted to a number.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET VERSION_OMA='3.03'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor VERSION_OMA")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->VERSION_OMA")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->TAG_FINAL_DATOS
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "TAG_FINAL_DATOS")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD TAG_FINAL_DATOS TEXT")
                Try
                    ' The seed is the two literal letters R and S, not a single control character.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET TAG_FINAL_DATOS='RS'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor TAG_FINAL_DATOS")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->TAG_FINAL_DATOS")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->TIPO_CODIFICACION_PUNTOS
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "TIPO_CODIFICACION_PUNTOS")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD TIPO_CODIFICACION_PUNTOS TEXT")
                Try
                    ' This seed is the text '1', stored as a string like every other seed in
                    ' CONFIG.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET TIPO_CODIFICACION_PUNTOS='1'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor TIPO_CODIFICACION_PUNTOS")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->TIPO_CODIFICACION_PUNTOS")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->FINAL_DE_CAMPO_RESPUESTA
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "FINAL_DE_CAMPO_RESPUESTA")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD FINAL_DE_CAMPO_RESPUESTA TEXT")
                Try
                    ' Stored as the eight literal characters shown, angle brackets included, not
                    ' as the carriage-return and line-feed bytes.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET FINAL_DE_CAMPO_RESPUESTA='<CR><LF>'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor FINAL_DE_CAMPO_RESPUESTA")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->FINAL_DE_CAMPO_RESPUESTA")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->NUM_PUNTOS_RADIOS
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "NUM_PUNTOS_RADIOS")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD NUM_PUNTOS_RADIOS TEXT")
                Try
                    ' NUM_PUNTOS_RADIOS is seeded with '600' and NUM_PUNTOS_ALTURAS with '200'.
                    ' Both are text, so any numeric use needs conversion wherever they are read.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET NUM_PUNTOS_RADIOS='600'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor NUM_PUNTOS_RADIOS")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->NUM_PUNTOS_RADIOS")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->NUM_PUNTOS_ALTURAS
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "NUM_PUNTOS_ALTURAS")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD NUM_PUNTOS_ALTURAS TEXT")
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET NUM_PUNTOS_ALTURAS='200'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor NUM_PUNTOS_ALTURAS")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->NUM_PUNTOS_ALTURAS")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->MODELO_TRAZADOR
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "MODELO_TRAZADOR")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD MODELO_TRAZADOR TEXT")
                Try
                    ' The seed contains a space and is stored whole as one text value.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET MODELO_TRAZADOR='OMA GENERICO'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor MODELO_TRAZADOR")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->MODELO_TRAZADOR")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->ESCRIBIR_WRITE
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "ESCRIBIR_WRITE")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD ESCRIBIR_WRITE TEXT")
                Try
                    ' ESCRIBIR_WRITE starts as 'N' in every existing CONFIG row once the column is
                    ' created.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET ESCRIBIR_WRITE='N'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor ESCRIBIR_WRITE")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->ESCRIBIR_WRITE")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->DTR_STATE
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "DTR_STATE")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD DTR_STATE TEXT")
                Try
                    ' DTR_STATE here and RTS_STATE below are both seeded with the text 'ON'.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET DTR_STATE='ON'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor DTR_STATE")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->DTR_STATE")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->RTS_STATE
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "RTS_STATE")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD RTS_STATE TEXT")
                Try
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET RTS_STATE='ON'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor RTS_STATE")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->RTS_STATE")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->def
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "DEF")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD DEF TEXT")
                Try
                    ' DEF is seeded with an empty string rather than left NULL.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET DEF=''")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor DEF")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->DEF")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'CONFIG->ACTIVAR_OMA_TCPIP
        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "ACTIVAR_OMA_TCPIP")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                ' This column also gets DEFAULT 'N', so CONFIG rows inserted later without naming
                ' it also read 'N'. The UPDATE alone would only cover rows that already exist.
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD ACTIVAR_OMA_TCPIP TEXT DEFAULT 'N'")
                Try
                    ' Given the DEFAULT above, this UPDATE writes the same 'N' the existing rows
                    ' would already read.
                    UtilidadesTrazador.BBDD.ejecutarcomando("UPDATE CONFIG SET ACTIVAR_OMA_TCPIP='N'")
                Catch ex As Exception
                    Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar valor ACTIVAR_OMA_TCPIP")
                    Throw ex
                End Try
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla config->ACTIVAR_OMA_TCPIP")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'Add LECTURAS->BASEGAFA 'Variable para la configuración con base GAFA
        configurado = False
        ' This is the only column added to LECTURAS rather than CONFIG; the same check-then-add
        ' flow applies to that table.
        configurado = MirarSiExisteCampo("LECTURAS", "BASEGAFA")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                ' No type is declared, which SQLite accepts, and no UPDATE follows. Because of
                ' DEFAULT '?', every existing and future LECTURAS row reads '?' until it is
                ' written. A failure here is only logged.
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE LECTURAS ADD BASEGAFA DEFAULT '?'")
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla lecturas->BASEGAFA")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'Variable para habilitar el circulos de los raios para la 3e

        configurado = False
        configurado = MirarSiExisteCampo("CONFIG", "CIRC3D")
        If Not configurado Then
            Try
                UtilidadesTrazador.BBDD.conectar()
            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Abrir BBDD")
                Throw ex
            End Try

            Try
                ' As with BASEGAFA, there is no follow-up UPDATE. DEFAULT 'N' alone makes existing
                ' and new CONFIG rows read 'N'.
                UtilidadesTrazador.BBDD.EjecutarComando("ALTER TABLE CONFIG ADD CIRC3D TEXT DEFAULT 'N'")

            Catch ex As Exception
                Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Modificar tabla CONFIG->CIRC3D")
            Finally
                UtilidadesTrazador.BBDD.cerrar()
            End Try
        End If

        'INDOCENTER, en BD anteriores a esta tabla
        Try
            ' The connect and the table creation share one Try, so unlike the column blocks, even
            ' a failed connect is only logged here and start-up carries on. This call is made on
            ' every start, whatever the database already holds.
            UtilidadesTrazador.BBDD.conectar()
            UtilidadesTrazador.BBDD.Crear_tabla_INDOCENTER()
        Catch ex As Exception
            Utilidades.LogAgenteTrazador.EscribirEventLog(ex.ToString, "frmMain.Load, Crear tabla INDOCENTER")
        Finally
            UtilidadesTrazador.BBDD.cerrar()
        End Try

        Try
            ' These four run in this order, only after all the schema work above has finished. The
            ' first one to throw skips the rest.
            InicializacionPantalla()

            InicioServicioAgente()

            'iniciar manualmente la lectura de la configuración de la pestaña de configuración
            InicioConfiguracion()

            InicioCalibracion()
        Catch ex As Exception
            ' The error is shown in a critical message box titled with the form's caption, and
            ' Load then returns normally, so the form still opens.
            MsgBox(ex.Message.Trim, MsgBoxStyle.Critical, Me.Text.Trim)
        End Try
    End Sub

End Class
