' Holds the state of a Windows Forms main window, split across partial class files: designer
' controls for reading, configuration and calibration tabs, a tray icon with context and main
' menus, and serial port setting combo boxes. Alongside the controls it keeps the I/O objects the
' form drives: a serial port, a TCP listener with its own thread, a separate thread field for port
' reading, a timer and a WCF web service host. Several of these raise events or run work off the
' UI thread, so code in other parts that touches controls from them has to marshal back to the
' form.
Imports System.Deployment.Application
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Data.SQLite
Imports System.Net
Imports System.Net.Sockets
Imports System.ServiceModel.Web
Imports System.ServiceModel
Imports System.Net.Mail
Imports EvsaZa.ClassLibraryIndonet

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These four fields are Shared, so one value is seen by every frmMain instance and by any code
    ''' that reaches them through the class name.
    ''' </summary>
    Public Shared activardescripcion As String = ""
    Public Shared protocolo_defi As String = ""
    ''' <summary>
    ''' Both defaults are numbers kept as strings ("1000" and "200"), so code reading them has to
    ''' parse them before using them as numbers.
    ''' </summary>
    Public Shared Dif_Radio As String = "1000"
    Public Shared Dif_Espejo As String = "200"
    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread, not the UI thread, so handlers
    ''' for this timer cannot touch controls directly.
    ''' </summary>
    Private WithEvents timer1Sck As System.Timers.Timer
    Friend WithEvents chkDescripcion As System.Windows.Forms.CheckBox
    Friend WithEvents tbDEFI As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbxActivarOMATCPIP As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCircTolerance As System.Windows.Forms.TextBox
    Friend WithEvents cbxPreferirCIRC3D As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' As a Boolean field it starts as False until some code sets it.
    ''' </summary>
    Private cerrarSocket As Boolean
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' Declared WithEvents, so handlers can attach with Handles; SerialPort raises DataReceived on
    ''' a secondary thread, which needs the same marshalling as the timer.
    ''' </summary>
    Friend WithEvents PuertoSerie As SerialPort
    Friend WithEvents mncMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mncEstado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mncIdioma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mncAcercaDe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mncSalir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mncIngles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mncEspanol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbpLecturas As System.Windows.Forms.TabPage
    Friend WithEvents tbpConfiguracion As System.Windows.Forms.TabPage
    Friend WithEvents lvwRegistros As System.Windows.Forms.ListView
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents lblPuertoSerie As System.Windows.Forms.Label
    Friend WithEvents lblDiasBorrar As System.Windows.Forms.Label
    Friend WithEvents lblStopbits As System.Windows.Forms.Label
    Friend WithEvents lblParidad As System.Windows.Forms.Label
    Friend WithEvents lblDatabits As System.Windows.Forms.Label
    Friend WithEvents lblVelocidad As System.Windows.Forms.Label
    Friend WithEvents cmbStopbits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbParidad As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDatabits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVelocidad As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPuertoSerie As System.Windows.Forms.ComboBox
    Friend WithEvents lblDias As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown exposes its Value as Decimal, so any whole day count taken from it needs a
    ''' conversion.
    ''' </summary>
    Friend WithEvents updDiasBorrar As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnGuardarConfiguracion As System.Windows.Forms.Button
    Friend WithEvents lblTrazador As System.Windows.Forms.Label
    Friend WithEvents cmbTrazador As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIdioma As System.Windows.Forms.ComboBox
    Friend WithEvents lblIdioma As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFicheros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIdioma As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIngles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEspanol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAcercaDe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSalir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbpCalibracion As System.Windows.Forms.TabPage
    Friend WithEvents btnGuardarCalibracion As System.Windows.Forms.Button
    Friend WithEvents btnEnvioCalibracion As System.Windows.Forms.Button
    Friend WithEvents grpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnCerrarYBorrar As System.Windows.Forms.Button
    Friend WithEvents lblNumeroLecturas As System.Windows.Forms.Label
    Friend WithEvents lblPuerto As System.Windows.Forms.Label
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents lblServicio As System.Windows.Forms.Label
    ''' <summary>
    ''' Designer-created container for components such as the tray icon and menus; the usual Dispose
    ''' override disposes what it holds.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Private Ruta_Importacion As String
    Private Activar_Importacion As String
    Private Periodo_Importacion As String
    Private Fichero_Importacion As String
    Private NumeroPuerto As String
    ''' <summary>
    ''' Typed as Object, so member calls on it are late bound and resolved only at run time.
    ''' </summary>
    Private Agente_TRAZADOR As Object
    ''' <summary>
    ''' Both byte arrays are Nothing until assigned, so code must create them before use.
    ''' </summary>
    Private TotalBytes As Byte()
    Private byteTemporal As Byte()
    Private ThreadLecturaPuerto As Thread
    Private ByteDecomprimido As Integer
    Private ByteAbsoluto As Integer
    Private ValorAbsoluto As Integer
    Private dateActual As DateTime
    ''' <summary>
    ''' The listener and its thread are separate fields: stopping the listener and ending
    ''' threadListener are two distinct steps.
    ''' </summary>
    Private _listener As TcpListener
    Private threadListener As Thread
    Private Puerto As Integer
    ''' <summary>
    ''' Shared, so this flag is one value for the whole class rather than one per form.
    ''' </summary>
    Private Shared EsHoradeCerrar As Boolean
    ''' <summary>
    ''' A WebServiceHost from System.ServiceModel.Web serves endpoints only between Open and Close,
    ''' so its lifetime has to be handled explicitly.
    ''' </summary>
    Private hostRest As WebServiceHost
End Class
