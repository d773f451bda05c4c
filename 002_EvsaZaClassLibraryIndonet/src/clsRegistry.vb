''' <summary>
''' Reads and writes one string value under HKEY_LOCAL_MACHINE. A value that cannot be written
''' throws to the caller; the other failures are swallowed.
''' </summary>
Public Class clsRegistry

    ''' <summary>
    ''' Both settings are plain fields, so the setters must run before anyadeKey, anyadeValor or
    ''' getValor to address another key or value.
    ''' </summary>
    Private mKeyPath As String = "Software\Cylarel\WSDataFeed"
    Private mNombreKey As String = "cryptedPwd"

    Public Function getkeypath() As String
        Return mKeyPath
    End Function
    Public Sub setkeypath(ByVal keypath As String)
        mKeyPath = keypath
    End Sub
    Public Function getnombrekey() As String
        Return mNombreKey
    End Function
    Public Sub setnombrekey(ByVal nombrekey As String)
        mNombreKey = nombrekey
    End Sub
    Public Sub anyadeKey()
        CrearKey(mKeyPath)
    End Sub
    Public Sub anyadeValor(ByVal value As String)
        CreaParNombreValor(mKeyPath, mNombreKey, value)
    End Sub
    Public Function getValor() As String
        Dim sEncryptedPassword As String = ""
        Try
            ' OpenSubKey returns Nothing for a missing key; the resulting exception is swallowed
            ' below, so a missing key or unreadable value yields the empty string.
            Using colKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(mKeyPath, False)
                sEncryptedPassword = CStr(colKey.GetValue(mNombreKey))
            End Using

        Catch e As Exception

        End Try

        Return sEncryptedPassword
    End Function

    Private Sub CrearKey(ByVal keyPath As String)
        Try
            Microsoft.Win32.Registry.LocalMachine.CreateSubKey(keyPath)
        Catch e As Exception

        End Try

    End Sub

    Private Sub CreaParNombreValor(ByVal keypath As String, ByVal nombre As String, ByVal valor As String)
        Try
            ' The key must already exist, so anyadeKey must run first; otherwise colKey is Nothing
            ' and the resulting exception is rethrown with its stack trace intact.
            Using colKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keypath, True)
                colKey.SetValue(nombre, valor, Microsoft.Win32.RegistryValueKind.String)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
