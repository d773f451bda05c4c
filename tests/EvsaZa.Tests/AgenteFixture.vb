Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports EvsaZa.AgenteTrazador

''' <summary>
''' The agent as the program starts it: frmMain run on its own window thread, with the serial
''' stand-in of stubs/ in place (test.sh starts the pseudo-terminal pair, the calibration service
''' and the screen). Every other window that opens (message boxes, the saved-reading dialog) is
''' noted and closed, as the optician would.
''' </summary>
Public Class AgenteFixture
    Implements IDisposable

    Public Shared ReadOnly Raiz As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(AgenteFixture).Assembly.Location), "..", "..", "..", "..", ".."))
    Public Formulario As frmMain
    Public ReadOnly Dialogos As New List(Of String)
    ''' <summary>How each other window is answered once noted: by default OK, and closed.</summary>
    Public Responder As Action(Of Form) = Sub(ventana)
                                              ventana.DialogResult = DialogResult.OK
                                              ventana.Close()
                                          End Sub
    Private ReadOnly Hilo As Thread

    Public Sub New()
        Dim lanzador = Assembly.LoadFrom(Path.Combine(Raiz, "stubs", "bin", "lanzador.exe"))
        lanzador.GetType("Lanzador").GetMethod("Preparar").Invoke(Activator.CreateInstance(lanzador.GetType("Lanzador")), Nothing)

        Dim cargado As New ManualResetEvent(False)
        Hilo = New Thread(Sub()
                              Formulario = New frmMain()
                              AddHandler Formulario.Load, Sub() cargado.Set()
                              Dim cierre As New Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
                              AddHandler cierre.Tick, AddressOf CerrarDialogos
                              Application.Run(Formulario)
                          End Sub)
        Hilo.SetApartmentState(ApartmentState.STA)
        Hilo.IsBackground = True
        Hilo.Start()
        Assert.True(cargado.WaitOne(60000), "frmMain no ha cargado")
        EnVentana(Sub() Application.DoEvents())
    End Sub

    Private Sub CerrarDialogos(ByVal sender As Object, ByVal e As EventArgs)
        For Each ventana As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' A download's progress window (Network.DownloadFile) closes itself once the file is there.
            If ventana IsNot Formulario AndAlso ventana.Visible AndAlso ventana.GetType().Name <> "MyProgressDialog" Then
                Dim texto = ventana.Text & "|" & String.Join("|", ventana.Controls.Cast(Of Control).Select(Function(c) c.Text)) &
                    "|" & String.Join("|", ventana.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).
                                       Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(ventana))))
                SyncLock Dialogos
                    Dialogos.Add(texto)
                End SyncLock
                Responder(ventana)
            End If
        Next
    End Sub

    ''' <summary>Runs accion answering every other window with respuesta, then as before.</summary>
    Public Sub Con(ByVal respuesta As Action(Of Form), ByVal accion As Action)
        Dim anterior = Responder
        Responder = respuesta
        Try
            accion()
        Finally
            Responder = anterior
        End Try
    End Sub

    ''' <summary>Runs on the window's thread, as the program's own handlers do.</summary>
    Public Sub EnVentana(ByVal accion As Action)
        Formulario.Invoke(accion)
    End Sub

    ''' <summary>A handler of frmMain that no control of the test reaches.</summary>
    Public Sub Llamar(ByVal metodo As String, ParamArray args() As Object)
        EnVentana(Sub() GetType(frmMain).GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Formulario, args))
    End Sub

    Public Function Campo(ByVal nombre As String) As Object
        Return GetType(frmMain).GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Formulario)
    End Function

    ''' <summary>Waits for a window noted since the given count whose text holds the given part.</summary>
    Public Function EsperaDialogo(ByVal desde As Integer, ByVal parte As String, Optional ByVal segundos As Integer = 20) As String
        Dim limite = Date.Now.AddSeconds(segundos)
        Do
            SyncLock Dialogos
                Dim hallado = Dialogos.Skip(desde).FirstOrDefault(Function(d) d.Contains(parte))
                If hallado IsNot Nothing Then Return hallado
            End SyncLock
            Thread.Sleep(100)
        Loop While Date.Now < limite
        Throw New TimeoutException("No se ha visto el diálogo: " & parte & " en " & String.Join(" / ", Dialogos.Skip(desde)))
    End Function

    Public Function NumDialogos() As Integer
        SyncLock Dialogos
            Return Dialogos.Count
        End SyncLock
    End Function

    ''' <summary>A query on the agent's database, as a reader of the file would make it.</summary>
    Public Shared Function Consulta(ByVal sql As String) As List(Of Object())
        Dim filas As New List(Of Object())
        Using conexion As New Data.SQLite.SQLiteConnection("Data Source=" & Path.Combine(Utilidades.UtilidadesTrazador.FolderAgenteTrazador(), Configuration.ConfigurationManager.AppSettings("NombreBD")))
            conexion.Open()
            Using lector = New Data.SQLite.SQLiteCommand(sql, conexion).ExecuteReader()
                While lector.Read()
                    Dim fila(lector.FieldCount - 1) As Object
                    lector.GetValues(fila)
                    filas.Add(fila)
                End While
            End Using
        End Using
        Return filas
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            GetType(frmMain).GetField("SalidaAplicacion", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Formulario, eSalidaAplicacion.eNOConfirmacion)
            EnVentana(Sub() Formulario.Close())
        Catch
        End Try
    End Sub

End Class

<CollectionDefinition("Agente")>
Public Class AgenteColeccion
    Implements ICollectionFixture(Of AgenteFixture)
End Class
