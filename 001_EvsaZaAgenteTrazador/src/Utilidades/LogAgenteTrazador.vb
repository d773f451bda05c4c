Imports System.IO
Imports System.Text

Namespace Utilidades

    ''' <summary>
    ''' Registro de sucesos del agente: un fichero de texto en la carpeta del agente, una línea por
    ''' suceso con su fecha y hora, su origen y su texto.
    ''' </summary>
    Public Module LogAgenteTrazador

        Private Const NombreFicheroLog As String = "AgenteTrazador.log"

        ''' <summary>
        ''' Escriben en él el formulario, el puerto serie y los servicios, cada uno desde su hilo.
        ''' </summary>
        Private Escritor As StreamWriter = Nothing
        Private ReadOnly Cerrojo As New Object

        ''' <summary>
        ''' Abre (o crea) el fichero de log para añadir líneas, y anota el arranque.
        ''' </summary>
        Public Sub AbrirArchivoLog()
            SyncLock Cerrojo
                If Escritor Is Nothing Then AbrirFichero()
            End SyncLock
            EscribirEventLog(System.Windows.Forms.Application.ProductName & " " & System.Windows.Forms.Application.ProductVersion, "INICIO AGENTE")
        End Sub

        ''' <summary>
        ''' Añade una línea al log. Si aún no está abierto, lo abre.
        ''' </summary>
        ''' <param name="Texto">Lo sucedido</param>
        ''' <param name="Origen">Dónde ha sucedido</param>
        Public Sub EscribirEventLog(ByVal Texto As String, ByVal Origen As String)
            SyncLock Cerrojo
                If Escritor Is Nothing Then AbrirFichero()
                Escritor.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " [" & Origen & "] " & Texto)
            End SyncLock
        End Sub

        ''' <summary>
        ''' El fichero se comparte para que pueda leerse mientras el agente escribe en él.
        ''' </summary>
        Private Sub AbrirFichero()
            Dim Fichero As New FileStream(UtilidadesTrazador.FolderAgenteTrazador() & "\" & NombreFicheroLog, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
            Escritor = New StreamWriter(Fichero, Encoding.UTF8)
            Escritor.AutoFlush = True
        End Sub

    End Module

End Namespace
