Imports System.IO

Imports EvsaZa.AgenteTrazador.Utilidades
Public Class clsVersionesElrelix
    Public sVersion As String = ""                'Versión del programa. Si se deja en blanco, no se admiten actualizaciones del programa
    Public url As String = ""                     'Dirección web donde se buscarán las actualizaciones
    ' Obligatorio añadir directorio _ProgramaX (siendo X el número del último subdirectorio de programas publicados)

    ' Variable que determina si hay pendiente una nueva versión o no
    Public VersionPendiente As Boolean = False
    Public Event ExisteVersionNueva()   'Evento para comunicar a la interfaz la aparición de una nueva versión publicada

    ' ***********************************************************************************
    '
    '   Nombre:     EsVersionSuperior
    '
    '   Objetivo:   Función para comparar dos versiones
    '               y saber si vNueva es superior a vActual
    '
    '   Fecha:      04/09/2015
    '
    '   Entradas: 
    '               vActual:    versión original     
    '               vNueva:     versión que vamos a validar contra vActual
    '
    '   Salidas:  
    '               boolean:    true/false
    '
    ' ***********************************************************************************
    Private Function EsVersionSuperior(ByVal vActual As String, ByVal vNueva As String) As Boolean

        vNueva = vNueva.ToString().ToUpper().Replace(".EXE", "")
        Dim aActual As Array = (vActual.ToString().Trim() & ".....").Split(New Char() {"."})
        Dim aNueva As Array = (vNueva.ToString().Trim() & ".....").Split(New Char() {"."})

        EsVersionSuperior = False

        If (Val(aNueva(0)) > Val(aActual(0))) Then
            EsVersionSuperior = True
        Else
            If (Val(aNueva(0)) = Val(aActual(0))) Then
                If (Val(aNueva(1)) > Val(aActual(1))) Then
                    EsVersionSuperior = True
                Else
                    If (Val(aNueva(1)) = Val(aActual(1))) Then
                        If (Val(aNueva(2)) > Val(aActual(2))) Then
                            EsVersionSuperior = True
                        Else
                            If (Val(aNueva(2)) = Val(aActual(2))) Then
                                If (Val(aNueva(3)) > Val(aActual(3))) Then
                                    EsVersionSuperior = True
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Function

    ' ***********************************************************************************
    '
    '   Nombre:     CopiarArchivoUrl
    '
    '   Objetivo:   Copia el archivo indicado en url, en la ruta del disco duro pasada en Destino
    '               Si la operación no puede realizarse, devuelve False. En otro caso, True.
    '
    '   Fecha:      04/09/2015
    '   Modificación:   SOLUCIÓN PARA DAR  UN TIMEOUT CONTROLADO DE 5 MINUTOS
    '   
    ' ***********************************************************************************
    Private Function CopiarArchivoUrl(ByVal unaURL As String, Destino As String) As Boolean

        CopiarArchivoUrl = False

        Try
            Dim MiServidor As Object = New Microsoft.VisualBasic.Devices.Computer

            MiServidor.Network.DownloadFile(unaURL, Destino, "", "", True, 300000, True)   ' 5 min timeout de espera
            ' El parámetro True indica que querremos vaciar el caché de descargas previas existentes
            CopiarArchivoUrl = True
        Catch ex As Exception

        End Try

    End Function

    ' ***********************************************************************************
    '
    '   Nombre:     ComprovarCambioVersion
    '
    '   Objetivo:   Describe el estado de la versión publicada con respecto a la actual.
    '               Pasa por referencia la nueva versión, si existe
    '
    '   Fecha:      04/09/2015
    '
    '   Entradas: 
    '               version nueva 
    '               url 
    '
    '   Salidas:  Describe si existe mayor versión en el servidor que la actual o si es igual:
    '               0       Versión local coincide con versión web
    '               1       Existe nueva versión para descargar
    '               VersionNueva: Versión publicada.
    '
    ' ***********************************************************************************
    Public Function ComprovarCambioVersion(ByRef VersionNueva As String, Optional ByRef sMensajeError As String = "") As Integer

        Dim sRutaAppDataVersiones As String
        Dim UrlVersion As String
        Dim MiServidor As Object
        Dim vSigVersion As String

        sMensajeError = ""

        ComprovarCambioVersion = 0

        If url & "" = "" Then
            Exit Function
        End If

        If sVersion & "" = "" Then
            Exit Function
        End If

        UrlVersion = url & "/version.txt"

        Try
            'ruta de la carpeta TEMP de la aplicación
            Try
                sRutaAppDataVersiones = UtilidadesTrazador.FolderAgenteTrazador() & "\"
                If Not Directory.Exists(sRutaAppDataVersiones) Then
                    Dim di As New DirectoryInfo(sRutaAppDataVersiones)
                    di.Create()

                End If
            Catch e As Exception
                ' por si acaso no existe,hay permisos, etc... montamos la ruta basada en la raíz del EXE
                sRutaAppDataVersiones = AppDomain.CurrentDomain.BaseDirectory
                sRutaAppDataVersiones = Left(sRutaAppDataVersiones, sRutaAppDataVersiones.Length - 1)
            End Try

            MiServidor = New Microsoft.VisualBasic.Devices.Computer
            MiServidor.Network.DownloadFile(UrlVersion, Path.Combine(sRutaAppDataVersiones, "NewVersion.txt"), "", "", True, 20000, True)   ' 20 sec timeout de espera

            ' El parámetro True indica que querremos vaciar el caché de descargas previas existentes
            VersionNueva = IO.File.ReadAllText(Path.Combine(sRutaAppDataVersiones, "NewVersion.txt"))

            vSigVersion = ""

            VersionNueva = Path.GetFileName("" & VersionNueva)

            If VersionNueva.ToUpper.IndexOf("WISE-") < 0 Then
                vSigVersion = VersionNueva
            Else
                vSigVersion = VersionNueva.Substring(VersionNueva.ToUpper.IndexOf("WISE-") + 5)
            End If

            ComprovarCambioVersion = IIf(EsVersionSuperior(sVersion, vSigVersion), 1, 0)

        Catch ex As Exception 'Cualquier error
            sMensajeError = ex.Message & "." & vbCrLf & UrlVersion
            ComprovarCambioVersion = -1
        End Try

    End Function

    ' ***********************************************************************************
    '
    '   Nombre:     ActualizarVersion
    '
    '   Objetivo:   Actualiza el programa descargando los ficheros, si existen, del servidor
    '
    '   Fecha:      04/09/2015
    '
    ' ***********************************************************************************
    Public Sub ActualizarVersion(Optional ByVal quiet As Boolean = False)

        Dim VersionNueva As String = ""
        Dim resp As MsgBoxResult
        Dim Path As String
        Dim UrlFichero As String

        Select Case ComprovarCambioVersion(VersionNueva)

            Case 1 'Existe nueva versión. Preguntamos. Si elige 'Si', intentamos descargar.

                resp = MsgBox("Existe una version más nueva " & VersionNueva & ". ¿Desea actualizar su programa con esta nueva version? ", vbYesNo, "Nueva Versión")

                If resp = vbYes Then

                    UrlFichero = url & "/" & VersionNueva

                    ' Borramos el fichero en el equipo en caso de existir
                    Try
                        File.Delete(UtilidadesTrazador.FolderAgenteTrazador() & "\" & VersionNueva)
                    Catch e As Exception

                    End Try

                    Try

                        Path = UtilidadesTrazador.FolderAgenteTrazador() & "\"
                    Catch exception As Exception

                        Path = System.AppDomain.CurrentDomain.BaseDirectory

                    End Try

                    'Si conseguimos descargarlo, cambiamos bandera imperativo de gestión
                    If CopiarArchivoUrl(UrlFichero, Path & "\" & VersionNueva) Then

                        VersionPendiente = True
                        RaiseEvent ExisteVersionNueva()

                    Else   'Error de descarga

                        MsgBox("Ha habido un error en la descarga de la nueva versión")

                    End If

                End If

            Case 0 'Versión OK

                If quiet = False Then

                    MsgBox("No se ha encontrado una version nueva.")

                End If

            Case Else

                MsgBox("No es posible contactar con el Servidor. Por favor, Intentelo más tarde.")

        End Select

    End Sub

    ' ***********************************************************************************
    '
    '   Nombre:     Instalar
    '
    '   Objetivo:   Iniciar setup y auto-eliminar instancias clickOnce del programa
    '               El proceso elimina todos los accesos directos existentes del ámbito del usuario
    '
    '   Fecha:      04/09/2015
    '
    ' ***********************************************************************************
    Public Sub Instalar(Optional ByVal Sincrono As Boolean = False _
                        , Optional FicheroNuevaVersion As String = "NewVersionSetup.exe" _
                        )

        Dim sRutaNewVersion As String

        Dim proceso As System.Diagnostics.Process

        sRutaNewVersion = UtilidadesTrazador.FolderAgenteTrazador() & "\" & FicheroNuevaVersion
        sRutaNewVersion = sRutaNewVersion.Trim

        Dim strGlobal As String

        strGlobal = sRutaNewVersion

        proceso = New System.Diagnostics.Process()

        LogAgenteTrazador.EscribirEventLog("Ruta instalador:" & sRutaNewVersion, "")

        Try

            proceso.StartInfo.FileName = sRutaNewVersion
            proceso.Start()

            Try

                Try

                    LogAgenteTrazador.EscribirEventLog("Elimina los accesos directos e ClickOnce", "")

                    UtilidadesTrazador.EliminaAccesosDirectos()

                Catch ex As Exception
                    Throw
                End Try

            Catch ex As Exception

                LogAgenteTrazador.EscribirEventLog("Error al eliminar accesos directos:" & ex.Message, "")

            End Try

        Catch ex As Exception

            LogAgenteTrazador.EscribirEventLog("Error al iniciar instalador:" & ex.Message, "")

        End Try

    End Sub

    Public Sub New(ByVal unaVersion As String, ByVal unaUrl As String)
        Me.sVersion = unaVersion
        Me.url = unaUrl

        ' Limpiemos el slash de la derecha
        Do While Right(Me.url, 1) = "/"
            Me.url = Left(Me.url, Me.url.Length - 1)
        Loop

    End Sub

End Class
