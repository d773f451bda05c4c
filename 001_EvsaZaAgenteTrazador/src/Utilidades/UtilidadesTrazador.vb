Imports System.IO
Imports System.IO.Ports
Imports System.Configuration
Imports System.Globalization
Imports System.Data.SQLite
Imports System.ServiceModel
Imports EvsaZa.AgenteTrazador.Clases
Imports EvsaZa.AgenteTrazador.Enum
Imports EvsaZa.AgenteTrazador.Excepciones

Namespace Utilidades

    ''' <summary>
    ''' Utilidades del agente: base de datos, configuración, desplegables, estado en la bandeja,
    ''' puerto serie y servicio WCF.
    ''' </summary>
    Partial Public Module UtilidadesTrazador

        ''' <summary>
        ''' Base de datos del agente. La pone el formulario con IniciarBaseDeDatos al arrancar.
        ''' </summary>
        Public BBDD As clsSQLiteTrazador

        ''' <summary>
        ''' Servicio WCF del agente: lo abre AbrirHost y lo cierra CerrarHost.
        ''' </summary>
        Private Host As ServiceHost = Nothing

#Region "Base de datos, carpeta y fechas"

        ''' <summary>
        ''' Crea el objeto de la base de datos local indicada en BaseDatosLocal y abre su fichero,
        ''' creándolo con sus tablas si aún no existe. Lo devuelve cerrado: cada uso se conecta.
        ''' </summary>
        Public Function IniciarBaseDeDatos() As clsSQLiteTrazador
            Dim BaseDatos As clsSQLiteTrazador

            Select Case ConfigurationManager.AppSettings("BaseDatosLocal")
                Case "SQLite"
                    BaseDatos = New clsSQLiteTrazador()
                Case Else
                    Throw New ExcepcionBaseDatos(eTipoErrorBaseDatos.NO_IDENTIFICADA, ConfigurationManager.AppSettings("BaseDatosLocal"))
            End Select

            If BaseDatos.ExisteBD() Then
                BaseDatos.Conectar()
            Else
                BaseDatos.CrearBD()
            End If
            BaseDatos.Cerrar()

            Return BaseDatos
        End Function

        ''' <summary>
        ''' Carpeta de datos del agente (base de datos, log, versiones), en los datos de aplicación
        ''' del usuario. Se crea si no existe.
        ''' </summary>
        Public Function FolderAgenteTrazador() As String
            Dim Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "EvsaZa", "AgenteTrazador")
            If Not Directory.Exists(Folder) Then
                Directory.CreateDirectory(Folder)
            End If
            Return Folder
        End Function

        ''' <summary>
        ''' Fecha de una lectura tal como se guarda (AAAAMMDD, seguida de HHMMSS si lleva hora) en el
        ''' formato corto de la cultura actual. Un texto en otra forma se devuelve como está.
        ''' </summary>
        Public Function GetFecha(ByVal Fecha As String) As String
            Dim Dia As Date
            If Date.TryParseExact(Left(Fecha.Trim, 14), "yyyyMMddHHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, Dia) Then
                Return Dia.ToString("g")
            End If
            If Date.TryParseExact(Left(Fecha.Trim, 8), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, Dia) Then
                Return Dia.ToShortDateString
            End If
            Return Fecha
        End Function

        ''' <summary>
        ''' Fecha como AAAAMMDD, la forma en que empieza la FECHA de las lecturas guardadas.
        ''' </summary>
        Public Function GetFechaAAAAMMDD(ByVal Fecha As Date) As String
            Return Fecha.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Borra los accesos directos al programa (ClickOnce) del escritorio y del menú de programas
        ''' del usuario, antes de instalar una versión nueva.
        ''' </summary>
        Public Sub EliminaAccesosDirectos()
            For Each Carpeta As String In New String() {Environment.GetFolderPath(Environment.SpecialFolder.Desktop), Environment.GetFolderPath(Environment.SpecialFolder.Programs)}
                If Directory.Exists(Carpeta) Then
                    For Each Acceso As String In Directory.GetFiles(Carpeta, System.Windows.Forms.Application.ProductName & "*.appref-ms", SearchOption.AllDirectories)
                        File.Delete(Acceso)
                        LogAgenteTrazador.EscribirEventLog(Acceso, "UtilidadesTrazador.EliminaAccesosDirectos")
                    Next
                End If
            Next
        End Sub

#End Region

#Region "Configuración (tabla CONFIG)"

        ''' <summary>
        ''' Lee la fila de CONFIG y deja sus valores en las variables del agente.
        ''' </summary>
        Public Sub SetConfiguracion(ByVal BBDD As clsSQLiteTrazador _
                                    , ByRef Idioma As String _
                                    , ByRef NombrePuerto As String _
                                    , ByRef Trazador As String _
                                    , ByRef Descripcion As String _
                                    , ByRef ActivarDescripcion As String _
                                    , ByRef Protocolo As String _
                                    , ByRef Velocidad As Integer _
                                    , ByRef Paridad As Parity _
                                    , ByRef BitsDeDatos As Integer _
                                    , ByRef BitsDeStop As StopBits _
                                    , ByRef DiasBorrar As String _
                                    , ByRef UsuarioWS As String _
                                    , ByRef PasswordWS As String _
                                    , ByRef ClienteWS As String _
                                    , ByRef TelefonoWS As String _
                                    , ByRef Dif_Perimetro As String _
                                    , ByRef Ruta_Importacion As String _
                                    , ByRef Activar_Importacion As String _
                                    , ByRef Periodo_Importacion As String _
                                    , ByRef Fichero_Importacion As String _
                                    , ByRef Dif_Radio As String _
                                    , ByRef Dif_Espejo As String _
                                    , ByRef EstadoDTR As String _
                                    , ByRef EstadoRTS As String _
                                    , ByRef AbrirPuerto As String _
                                    , ByRef CIRC3D As String)
            Dim Consulta As String = "SELECT * FROM CONFIG"
            Dim Dr As SQLiteDataReader = Nothing

            Try
                BBDD.Conectar()
                Dr = CType(BBDD.EjecutarConsulta(Consulta), SQLiteDataReader)
                If Not Dr.Read() Then
                    Throw New ExcepcionConfiguracion(eTipoErrorConfiguracion.NoExisteEntrada, Consulta)
                End If

                Idioma = Dr("IDIOMA").ToString.Trim
                NombrePuerto = Dr("NOMBREPUERTO").ToString.Trim
                Trazador = Dr("TRAZADOR").ToString.Trim
                Descripcion = Dr("DESCRIPCION").ToString
                ActivarDescripcion = Dr("ACTIVARDESCRIPCION").ToString.Trim
                Protocolo = Dr("PROTOCOLO").ToString.Trim
                Velocidad = CInt(Dr("VELOCIDAD"))
                Paridad = CType(CInt(Dr("PARIDAD")), Parity)
                BitsDeDatos = CInt(Dr("DATABITS"))
                BitsDeStop = CType(CInt(Dr("STOPBITS")), StopBits)
                DiasBorrar = Dr("DIASBORRAR").ToString.Trim
                UsuarioWS = Dr("USUARIOWS").ToString.Trim
                PasswordWS = Dr("PASSWORDWS").ToString.Trim
                ClienteWS = Dr("CLIENTEWS").ToString.Trim
                TelefonoWS = Dr("TELEFONOWS").ToString.Trim
                Dif_Perimetro = Dr("DIF_PERIMETRO").ToString.Trim
                Ruta_Importacion = Dr("RUTA_IMPORTACION").ToString.Trim
                Activar_Importacion = Dr("ACTIVAR_IMPORTACION").ToString.Trim
                Periodo_Importacion = Dr("PERIODO_IMPORTACION").ToString.Trim
                Fichero_Importacion = Dr("FICHERO_IMPORTACION").ToString.Trim
                Dif_Radio = Dr("DIF_RADIO").ToString.Trim
                Dif_Espejo = Dr("DIF_ESPEJO").ToString.Trim
                EstadoDTR = Dr("DTR_STATE").ToString.Trim
                EstadoRTS = Dr("RTS_STATE").ToString.Trim
                AbrirPuerto = Dr("ABRIRPUERTO").ToString.Trim
                CIRC3D = Dr("CIRC3D").ToString.Trim

            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "UtilidadesTrazador.SetConfiguracion")
                Throw
            Finally
                If Dr IsNot Nothing Then
                    Dr.Close()
                End If
                BBDD.Cerrar()
            End Try
        End Sub

        ''' <summary>
        ''' Guarda en CONFIG la configuración de la pestaña de configuración. Devuelve si se ha
        ''' guardado.
        ''' </summary>
        Public Function SaveConfiguracionAgente_OK(ByVal BBDD As clsSQLiteTrazador _
                                                  , ByVal Idioma As String _
                                                  , ByVal NombrePuerto As String _
                                                  , ByVal Trazador As String _
                                                  , ByVal Descripcion As String _
                                                  , ByVal ActivarDescripcion As String _
                                                  , ByVal Protocolo As String _
                                                  , ByVal Velocidad As Integer _
                                                  , ByVal Paridad As Parity _
                                                  , ByVal BitsDeDatos As Integer _
                                                  , ByVal BitsDeStop As StopBits _
                                                  , ByVal DiasBorrar As String _
                                                  , ByVal Ruta_Importacion As String _
                                                  , ByVal Activar_Importacion As String _
                                                  , ByVal Periodo_Importacion As String _
                                                  , ByVal Fichero_Importacion As String _
                                                  , ByVal DEF As String _
                                                  , ByVal Activar_OMA_TCPIP As String _
                                                  , ByVal CIRC3D As String) As Boolean

            Return ActualizarConfig(BBDD, "UPDATE CONFIG SET IDIOMA=@p0, NOMBREPUERTO=@p1, TRAZADOR=@p2, DESCRIPCION=@p3, ACTIVARDESCRIPCION=@p4, PROTOCOLO=@p5, " & _
                                          "VELOCIDAD=@p6, PARIDAD=@p7, DATABITS=@p8, STOPBITS=@p9, DIASBORRAR=@p10, RUTA_IMPORTACION=@p11, ACTIVAR_IMPORTACION=@p12, " & _
                                          "PERIODO_IMPORTACION=@p13, FICHERO_IMPORTACION=@p14, DEF=@p15, ACTIVAR_OMA_TCPIP=@p16, CIRC3D=@p17", _
                                    Idioma, NombrePuerto, Trazador, Descripcion, ActivarDescripcion, Protocolo, _
                                    Velocidad, CInt(Paridad), BitsDeDatos, CInt(BitsDeStop), DiasBorrar, Ruta_Importacion, Activar_Importacion, _
                                    Periodo_Importacion, Fichero_Importacion, DEF, Activar_OMA_TCPIP, CIRC3D) > 0
        End Function

        ''' <summary>
        ''' Guarda en CONFIG los datos de acceso al servicio de calibración. Devuelve si se han
        ''' guardado.
        ''' </summary>
        ''' <param name="CodigoCliente">El usuario del servicio (USUARIOWS)</param>
        ''' <param name="PersonaContacto">CLIENTEWS</param>
        Public Function SaveCalibracionAgente_OK(ByVal BBDD As clsSQLiteTrazador, ByVal CodigoCliente As String, ByVal Password As String, ByVal PersonaContacto As String, ByVal Telefono As String) As Boolean
            Return ActualizarConfig(BBDD, "UPDATE CONFIG SET USUARIOWS=@p0, PASSWORDWS=@p1, CLIENTEWS=@p2, TELEFONOWS=@p3", _
                                    CodigoCliente, Password, PersonaContacto, Telefono) > 0
        End Function

        ''' <summary>
        ''' Guarda el idioma elegido en CONFIG. Control es el menú o desplegable desde el que se ha
        ''' elegido, y queda anotado en el log.
        ''' </summary>
        Public Sub SaveParametroConfiguracionAgente(ByVal BBDD As clsSQLiteTrazador, ByVal Control As String, ByVal Idioma As String)
            ActualizarConfig(BBDD, "UPDATE CONFIG SET IDIOMA=@p0", Idioma)
            LogAgenteTrazador.EscribirEventLog("IDIOMA=" & Idioma, Control)
        End Sub

        ''' <summary>
        ''' Ejecuta sobre CONFIG un comando cuyos valores van como parámetros (@p0, @p1, ...), en su
        ''' propia conexión. Devuelve cuántas filas ha cambiado.
        ''' </summary>
        Friend Function ActualizarConfig(ByVal BBDD As clsSQLiteTrazador, ByVal Comando As String, ByVal ParamArray Valores() As Object) As Integer
            Try
                BBDD.Conectar()
                Dim Cmd As New SQLiteCommand(BBDD.Conexion)
                Cmd.CommandText = Comando
                For i As Integer = 0 To Valores.Length - 1
                    Cmd.Parameters.Add(New SQLiteParameter("@p" & i, Valores(i)))
                Next
                Return Cmd.ExecuteNonQuery()
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "UtilidadesTrazador.ActualizarConfig")
                Throw
            Finally
                BBDD.Cerrar()
            End Try
        End Function

#End Region

#Region "Desplegables"

        ''' <summary>
        ''' Tabla vacía para un desplegable: columna "Valor" (lo que se guarda) y "Texto" (lo que se ve).
        ''' </summary>
        Public Function SetDataTableParaDesplegable() As DataTable
            Dim Tabla As New DataTable
            Tabla.Columns.Add("Valor", GetType(Object))
            Tabla.Columns.Add("Texto", GetType(String))
            Return Tabla
        End Function

        ''' <summary>
        ''' Un valor numérico se guarda como número, porque con un número lo eligen quienes eligen
        ''' por valor (SelectedValue = CDbl(BitsDeStop)).
        ''' </summary>
        Public Sub NuevaFilaParaDesplegable(ByVal Tabla As DataTable, ByVal Valor As String, ByVal Texto As String)
            Tabla.Rows.Add(If(IsNumeric(Valor), CDbl(Valor), Valor), Texto)
        End Sub

        Public Sub SetDesplegable(ByVal Desplegable As System.Windows.Forms.ComboBox, ByVal Tabla As DataTable)
            Desplegable.DisplayMember = "Texto"
            Desplegable.ValueMember = "Valor"
            Desplegable.DataSource = Tabla
        End Sub

#End Region

#Region "Estado del agente"

        ''' <summary>
        ''' La ventana del agente: la abierta, o si aún no lo está, la instancia por defecto.
        ''' </summary>
        Private Function Formulario() As frmMain
            Return If(TryCast(System.Windows.Forms.Application.OpenForms("frmMain"), frmMain), My.Forms.frmMain)
        End Function

        ''' <summary>
        ''' Muestra el estado del agente: el menú de estado de la bandeja (su texto hasta los dos
        ''' puntos seguido de Texto, marcado o no), los menús de iniciar y detener el servicio, la
        ''' barra de estado y el icono de la bandeja.
        ''' </summary>
        ''' <param name="TextoEstado">El texto actual del menú de estado</param>
        ''' <param name="Texto">El estado a mostrar</param>
        ''' <param name="Activo">Si el servicio del agente está en marcha</param>
        ''' <param name="Marcado">Si el menú de estado queda marcado</param>
        Public Sub ControlesAgente(ByVal TextoEstado As String, ByVal Texto As String, ByVal Activo As Boolean, ByVal Marcado As Boolean)
            With Formulario()
                .mncEstado.Text = (Mid(TextoEstado, 1, TextoEstado.IndexOf(":") + 1) & " " & Texto).Trim
                .mncEstado.Checked = Marcado
                .mncIniciarServicio.Enabled = Not Activo
                .mncDetenerServicio.Enabled = Activo
                .lblEstadoHost.Visible = Not Activo
                .ToolStripStatusLabel1.Text = Texto
                .NotifyIcon1.Icon = New Icon(Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(If(Activo, "EvsaZa.AgenteTrazador.indonet9.ico", "EvsaZa.AgenteTrazador.indonet9_disabled.ico")))
            End With
        End Sub

        ''' <summary>
        ''' Muestra el aviso del puerto serie en la barra de estado y en el menú de estado de la
        ''' bandeja; un aviso de error sale en rojo y queda en el log.
        ''' </summary>
        ''' <param name="Origen">Quién avisa (en el log)</param>
        ''' <param name="Texto">El aviso; vacío lo quita</param>
        ''' <param name="Visible">Si se ve en la barra de estado</param>
        ''' <param name="EsError">Si es un aviso de error</param>
        Public Sub AvisoPuerto(ByVal Origen As String, ByVal Texto As String, ByVal Visible As Boolean, ByVal EsError As Boolean)
            With Formulario()
                .ToolStripStatusLabel2.Text = Texto
                .ToolStripStatusLabel2.Visible = Visible
                .ToolStripStatusLabel2.ForeColor = If(EsError, Color.Red, SystemColors.ControlText)
                .mncEstado.ToolTipText = Texto
            End With
            If EsError Then
                LogAgenteTrazador.EscribirEventLog(Texto, Origen)
            End If
        End Sub

        ''' <summary>
        ''' El texto que ofrece los parámetros del puerto serie por defecto de un trazador.
        ''' </summary>
        Public Function AvisoParametrosPorDefecto(ByVal Trazador As Object) As String
            With Trazador.COMUNICACION
                Return My.Resources.Strings.parametros_trazador_escojido & " " & Trazador.MODELO & vbNewLine & vbNewLine & _
                       My.Resources.Strings.velocidad & ": " & .Velocidad & vbNewLine & _
                       My.Resources.Strings.paridad & ": " & .Paridad.ToString & vbNewLine & _
                       My.Resources.Strings.bits_de_datos & ": " & .BitsDatos & vbNewLine & _
                       My.Resources.Strings.bits_de_stop & ": " & .BitsStop.ToString
            End With
        End Function

#End Region

#Region "Puerto serie y servicio"

        ''' <summary>
        ''' Prepara el puerto serie del agente con los parámetros dados y lo abre. Si no se puede
        ''' abrir, lo anota y avisa de que el puerto queda cerrado.
        ''' </summary>
        ''' <param name="Desplegable">El desplegable de puertos, donde queda elegido (un puerto que
        ''' no esté en la lista, como uno virtual, se añade)</param>
        ''' <param name="EstadoDTR">"ON"/"OFF", o vacío para dejar DTR como está</param>
        ''' <param name="EstadoRTS">"ON"/"OFF", o vacío para dejar RTS como está</param>
        Public Sub IniciarPuertoSerie(ByVal Puerto As SerialPort, ByVal Desplegable As System.Windows.Forms.ComboBox, ByVal NombrePuerto As String, ByVal Velocidad As Integer, ByVal Paridad As Parity, ByVal BitsDeDatos As Integer, ByVal BitsDeStop As StopBits, ByVal Modelo As String, ByVal EstadoDTR As String, ByVal EstadoRTS As String)
            Try
                If Puerto.IsOpen Then
                    Puerto.Close()
                End If

                If Not Desplegable.Items.Contains(NombrePuerto) Then
                    Desplegable.Items.Add(NombrePuerto)
                End If
                Desplegable.SelectedItem = NombrePuerto

                Puerto.PortName = NombrePuerto
                Puerto.BaudRate = Velocidad
                Puerto.Parity = Paridad
                Puerto.DataBits = BitsDeDatos
                Puerto.StopBits = BitsDeStop
                If EstadoDTR <> "" Then
                    Puerto.DtrEnable = (EstadoDTR = "ON")
                End If
                If EstadoRTS <> "" Then
                    Puerto.RtsEnable = (EstadoRTS = "ON")
                End If
                Puerto.ReadBufferSize = 51200
                Puerto.WriteBufferSize = 51200
                Puerto.Open()

                LogAgenteTrazador.EscribirEventLog(NombrePuerto & " " & Velocidad & " " & Paridad.ToString & " " & BitsDeDatos & " " & BitsDeStop.ToString & " (" & Modelo & ")", "UtilidadesTrazador.IniciarPuertoSerie")
            Catch ex As Exception
                LogAgenteTrazador.EscribirEventLog(ex.ToString, "UtilidadesTrazador.IniciarPuertoSerie " & NombrePuerto & " (" & Modelo & ")")
                AvisoPuerto("UtilidadesTrazador.IniciarPuertoSerie", My.Resources.Strings.puerto_cerrado.ToUpper & ": " & NombrePuerto, True, True)
            End Try
        End Sub

        ''' <summary>
        ''' Abre el servicio WCF del agente (IServicioAgenteTrazador, BasicHttpBinding) en
        ''' http://127.0.0.1:PuertoServicio/ServicioAgenteTrazador, deja en NumeroPuerto el puerto en
        ''' el que escucha y muestra el agente activo. Un servicio abierto antes se cierra primero.
        ''' </summary>
        Public Sub AbrirHost(ByVal TextoEstado As String, ByVal Texto As String, ByVal NombrePC As String, ByVal IP As String, ByRef NumeroPuerto As String)
            If Host IsNot Nothing AndAlso Host.State = CommunicationState.Opened Then
                Host.Close()
            End If

            Host = New ServiceHost(GetType(ServicioAgenteTrazador), New Uri("http://127.0.0.1:" & ConfigurationManager.AppSettings("PuertoServicio") & "/ServicioAgenteTrazador"))
            Host.AddServiceEndpoint(GetType(IServicioAgenteTrazador), New BasicHttpBinding(), "")

            ' Mono deja una transacción ambiente (TransactionScope) en el hilo que abre el servicio, y
            ' las conexiones a la base de datos que ese hilo abriera después entrarían en ella y
            ' bloquearían la base de datos: se abre en un hilo propio.
            Dim ErrorApertura As Exception = Nothing
            Dim Apertura As New Threading.Thread(Sub()
                                                     Try
                                                         Host.Open()
                                                         Formulario().AbrirHostRest()
                                                     Catch ex As Exception
                                                         ErrorApertura = ex
                                                     End Try
                                                 End Sub)
            Apertura.Start()
            Apertura.Join()
            If ErrorApertura IsNot Nothing Then
                Throw ErrorApertura
            End If

            NumeroPuerto = Host.ChannelDispatchers(0).Listener.Uri.Port.ToString
            LogAgenteTrazador.EscribirEventLog(NombrePC & " (" & IP & "): " & Host.ChannelDispatchers(0).Listener.Uri.ToString, "UtilidadesTrazador.AbrirHost")

            ControlesAgente(TextoEstado, Texto, True, True)
        End Sub

        ''' <summary>
        ''' Cierra el servicio WCF del agente (si está abierto) y muestra el agente inactivo.
        ''' </summary>
        Public Sub CerrarHost(ByVal TextoEstado As String, ByVal Texto As String)
            If Host IsNot Nothing Then
                If Host.State = CommunicationState.Opened Then
                    Host.Close()
                Else
                    Host.Abort()
                End If
                Host = Nothing
                LogAgenteTrazador.EscribirEventLog(Texto, "UtilidadesTrazador.CerrarHost")
            End If

            Formulario().CerrarHostRest()
            ControlesAgente(TextoEstado, Texto, False, False)
        End Sub

#End Region

    End Module

End Namespace
