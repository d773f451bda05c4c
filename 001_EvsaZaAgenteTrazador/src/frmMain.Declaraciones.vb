Imports EvsaZa.AgenteTrazador.Utilidades

Imports System.IO.Ports
Imports System.Threading
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Net
Imports System.Net.Sockets

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Declaraciones de Variables"

#Region "Declaraciones Privadas"

    'Variables para montar Menu y log
    Private descripcion As String = ""
    Private modelo As String = ""
    Private serial As String = ""
    Private stringcompuesta As String = ""

    ''' <summary>
    ''' Ver si se va a salir
    ''' </summary>
    ''' <remarks></remarks>
    Private SalidaAplicacion As eSalidaAplicacion = eSalidaAplicacion.eNOSalir

    ''' <summary>
    ''' Field initializers run before the constructor body. A non-numeric value in Velocidad,
    ''' Paridad, DataBits or StopBits therefore throws InvalidCastException here, and the form
    ''' is never created.
    ''' </summary>
    Private IdiomaDefecto As String = System.Configuration.ConfigurationManager.AppSettings("IdiomaDefecto")
    Private NombrePuerto As String = System.Configuration.ConfigurationManager.AppSettings("NombrePuerto")
    Private Trazador As String = ""
    Private Protocolo As String = System.Configuration.ConfigurationManager.AppSettings("Protocolo")
    Private Velocidad As Integer = CInt(System.Configuration.ConfigurationManager.AppSettings("Velocidad"))
    ''' <summary>
    ''' The setting holds the numeric value of the Parity enum, e.g. "2" gives Parity.Even.
    ''' CType does not check the range, so an out-of-range number only fails once it is assigned
    ''' to the port.
    ''' </summary>
    Private Paridad As Parity = CType(CInt(System.Configuration.ConfigurationManager.AppSettings("Paridad")), Parity)
    Private BitsDeDatos As Integer = CInt(System.Configuration.ConfigurationManager.AppSettings("DataBits"))
    ''' <summary>
    ''' Same numeric mapping for StopBits, e.g. "1" gives StopBits.One. StopBits.None (0) is
    ''' rejected by SerialPort when it is assigned.
    ''' </summary>
    Private BitsDeStop As StopBits = CType(CInt(System.Configuration.ConfigurationManager.AppSettings("StopBits")), StopBits)
    Private DiasBorrar As String = System.Configuration.ConfigurationManager.AppSettings("DiasBorrar")


    Private UsuarioWS As String = ""
    Private PasswordWS As String = ""
    Private ClienteWS As String = ""
    Private TelefonoWS As String = ""
    Private Dif_Perimetro As String = "200"

    ''' <summary>
    ''' Resolves the host name once per form instance. If name resolution fails, a
    ''' SocketException is raised from the field initializer and construction stops.
    ''' </summary>
    Private EquipoPC As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)
    Private NombrePC As String = EquipoPC.HostName
    Private IP As String = CStr(obtenerIP())

    ''' <summary>
    ''' Resources are looked up under the frmMain type, so texts must exist in this form's
    ''' resource files for every language offered.
    ''' </summary>
    Private ResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))

    Private DatosTrazador As String = ""

    '''Modificado 13/07/11
    'Se elimina el almacenamiento de los datos, ya que se estaba guardando en la tabla la trama completa,
    'cuando se debe guardar sólo lo que haya comprendido entre el "STX" y el "ETX", ambos inclusive.(Es un único dato).
    Private LecturasTrazador As New ArrayList

    ''' <summary>
    ''' This reception state is kept across DataReceived calls, since a frame can arrive split
    ''' over several blocks of bytes.
    ''' </summary>
    Private iNumBytesLeidos As Integer = 0
    Private iNumTotalBytesLeidos As Integer = 0
    Private sCadenaEnMedio As String = ""
    Private sCadenaInicial As String = ""
    Private iCuentaComunicaciones As Integer = 0
    Private bFinalTransmision As Boolean = False
    Private bNuevaTransmision As Boolean = True
    Private sTemporal As String = ""

    '''Modificado 13/07/11
    'Se elimina el almacenamiento de los datos hasta que esté completa la trama
    'Nota: Se limpiará la Colección cada vez que llegue un nuevo bloque de bytes
    Private BytesLeidos As New ArrayList

    'Modificado el 2/08/2011
    Private Decompresion As Boolean = False
    Private EsValorAbsoluto As Boolean = False
    Private RestarSiguiente As Boolean = False

    Private DatosCabecera As Integer = 0
    Private NumeroPuntos As Integer = 0

    'Indicara si un carrete se ha retirado por curvaEficiencia o cuatroDaVuelta.
    'Solo se empleara de momento para indicar si se genera el aviso "PERDIDA TUBERIA INTERIOR" o no.
    Private OtroOJO As Boolean = False

    'Para el Euto Log
    Private sOTrosDatos1 As String = ""
    Private sOTrosDatos2 As String = "CadenaInicial"

    'Si salta el timeout de Statistics
    Public bTimeOutSTD As Boolean = False


    ''' <summary>
    ''' Variable donde se va almacenando el proceso para así poder saber en qué punto de es comunicaciones se encuentra.
    ''' EJEMPLO: Cuando el Trazador haya enviado la variación de los Stats, se borrará la variable y cada vez que llegue un dato por
    'el puerto serie, se irá comprobando si está la variable de Stats en esta variable para así continuar. Es decir, evitar bucles
    ''' infinitos.
    ''' Valores posibles: [configCIRC3D, ValsStatsFull, ValsStatsBasic, VALSCIRC3D (Valores Circ3D), CONFIGCIRC (Config del Circ3D)]
    ''' </summary>
    ''' <remarks></remarks>
    Private sCadenaControl As String = ""

    ''' <summary>
    ''' Timer de control para saber si la comunicación se ha acabado o no.
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents tTimer As New System.Windows.Forms.Timer

    Private _atenderPeticiones As Boolean = False

    Private ModoTCPSincrono As Boolean = True

    ''' <summary>
    ''' Lista con los Sockets activos. Se van añadiendo y quitando a través de los 
    ''' threads que se van creando.
    ''' </summary>
    ''' <remarks></remarks>
    Private _socketsActivos As New List(Of Socket)

    ''' <summary>
    ''' Guardará los threads que se van creando al aceptarse peticiones de sockets.
    ''' </summary>
    ''' <remarks></remarks>
    Private _threadsActivos As New List(Of Thread)

    Private bPrimeraVez As Boolean = True


    Private _FicheroNuevaVersion As String = ""

    Private WithEvents Version As clsVersionesElrelix

#End Region

#End Region

#Region "Declaraciones Epecíficas del Formulario"


    ''' <summary>
    ''' InitializeComponent must run first, as the following lines use TabControl1 and
    ''' cbxVerOpciones, which it creates.
    ''' </summary>
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        'abre el archiv dbo para escritura y lectura
        LogAgenteTrazador.AbrirArchivoLog()
        'Ocultar la pestaña de las Opciones de protocolo
        TabControl1.TabPages.Remove(tbpGuardaFicheros)


        ' Removed pages keep their controls in the fields and can be shown again with
        ' TabPages.Add.
        TabControl1.TabPages.Remove(tbpOpcionesProtocolo)

        ' Setting Checked raises CheckedChanged only if the designer left it True.
        cbxVerOpciones.Checked = False
        cbxVerOpciones.Text = My.Resources.Strings.ver_opciones

        Dim Url As String = System.Configuration.ConfigurationManager.AppSettings("URLVersiones")
        Dim VersionWise As String = "1.0.0"
        VersionWise = System.Configuration.ConfigurationManager.AppSettings("VersionWise")
        ' The handler is attached after this constructor returns, so any event raised inside
        ' the constructor of clsVersionesElrelix is not seen. Because the field is WithEvents,
        ' a Handles clause on ExisteVersionNueva would run in addition to the AddHandler
        ' below.
        Version = New clsVersionesElrelix(VersionWise, Url)

        'Cuando exista una versión nueva, tendrá que controlarlo el Trazador
        AddHandler Version.ExisteVersionNueva, AddressOf Me.Cerrar

        'Inicializo el timer que normalmente estará desactivado y sólo se activará cuando 
        'esté leyendo. Cuando pase el tiempo lo vaciará y lo desactivará.
        timer1Sck = New System.Timers.Timer
        ' Elapsed of a System.Timers.Timer runs on a thread-pool thread while
        ' SynchronizingObject is unset, so code that empties the readings from it must not
        ' touch controls directly. The timer stays stopped until Enabled is set to True.
        timer1Sck.Enabled = False


    End Sub

    'Descartar invalidaciones de formulario reemplazado para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when this is called from the finalizer, and managed components
        ' must only be released when it is True.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.

#End Region

End Class
