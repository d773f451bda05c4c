Imports System.Text
Imports System.Security.Cryptography
Public Class clsSesionRSA

    Private mPublicKey As String
    Private mCompleteKey As String
    Private RSAalg As RSACryptoServiceProvider

    ''' <summary>
    ''' Convierte los datos binarios a una cadena de caracteres
    ''' </summary>
    ''' <param name="Datos"></param>
    ''' <returns></returns>
    ''' <remarks>Se generó para guardar el certificado en un fichero de texto.</remarks>
    Private Function GetTXTBinData(ByVal Datos As String) As String
        Try
            ' Each ASCII byte is written as its decimal value followed by ";", so "AB" becomes
            ' "65;66" once the trailing separator is cut. Characters outside ASCII become "?"
            ' (63).
            Dim PlainData() As Byte = ASCIIEncoding.ASCII.GetBytes(Datos, 0, Datos.Length)
            Dim indice As Long
            GetTXTBinData = ""
            For indice = 0 To PlainData.Length - 1
                GetTXTBinData += PlainData(indice) & ";"
            Next
            ' On empty input the length is 0, so Left gets -1 and throws; the catch then returns
            ' "".
            GetTXTBinData = Left(GetTXTBinData, GetTXTBinData.Length - 1)
        Catch ERR1 As CryptographicException
            GetTXTBinData = ""
        Catch ERR2 As Exception
            GetTXTBinData = ""
        End Try
    End Function

    ''' <summary>
    ''' Byte-array form of the same "n;n;n" text, used for CSP key blobs.
    ''' </summary>
    Private Function GetTXTBinData(ByVal PlainData() As Byte) As String
        Try
            Dim indice As Long
            GetTXTBinData = ""
            For indice = 0 To PlainData.Length - 1
                GetTXTBinData += PlainData(indice) & ";"
            Next
            GetTXTBinData = Left(GetTXTBinData, GetTXTBinData.Length - 1)
        Catch ERR1 As CryptographicException
            GetTXTBinData = ""
        Catch ERR2 As Exception
            GetTXTBinData = ""
        End Try
    End Function

    ''' <summary>
    ''' Convierte los datos de una cadena de caracteres a binarios.
    ''' </summary>
    ''' <param name="Datos"></param>
    ''' <returns></returns>
    ''' <remarks>Se generó para leer el fichero texto con el certificado.</remarks>
    Private Function GetBinTXTData(ByVal Datos As String) As Byte()
        Try
            Dim indice As Integer
            ' Reverses GetTXTBinData. Val reads each part as a number, and CByte throws for values
            ' above 255, which falls into the catch.
            Dim tmp() As String = Split(Datos, ";")
            ' The upper bound is tmp.Length - 1, so the array has one element per part.
            Dim PlainData(tmp.Length - 1) As Byte
            For indice = 0 To tmp.Length - 1
                PlainData(indice) = CByte(Val(tmp(indice)))
            Next
            GetBinTXTData = PlainData
        Catch ERR1 As CryptographicException
            ' On failure this returns a two-byte array of zeros instead of throwing.
            Dim PlainData(1) As Byte
            PlainData(0) = 0
            GetBinTXTData = PlainData
        Catch ERR2 As Exception
            Dim PlainData(1) As Byte
            PlainData(0) = 0
            GetBinTXTData = PlainData
        End Try
    End Function

    Public Function GetPkey() As String
        Try
            Dim pk() As Byte
            ' True includes the private key, so the returned text holds the complete key pair.
            pk = RSAalg.ExportCspBlob(True)
            GetPkey = GetTXTBinData(pk)
        Catch ERR1 As CryptographicException
            GetPkey = ""
        Catch ERR As Exception
            GetPkey = ""
        End Try
    End Function

    ''' <summary>
    ''' Every session method replaces RSAalg with a new 2048-bit key in the machine key store. A
    ''' call to one of them must come before any other member that uses RSAalg.
    ''' </summary>
    Public Function IniciarSesion(Optional ByVal pkey As String = "") As Boolean
        ' Create a new CspParameters object to specify a key container.
        Dim cspParams As New CspParameters With {.Flags = CspProviderFlags.UseMachineKeyStore}

        ' Create a new RSA key and save it in the container.
        RSAalg = New RSACryptoServiceProvider(2048, cspParams)
        Try

            ' A non-empty pkey must be the "n;n;n" blob text from GetPkey or CompleteKey.
            ' Importing it replaces the key just generated.
            If pkey <> "" Then
                Dim cbpkey() As Byte
                cbpkey = GetBinTXTData(pkey)
                RSAalg.ImportCspBlob(cbpkey)
            End If

            'LECTURA DE CLAVE PUBLICA
            mPublicKey = RSAalg.ToXmlString(False)

        Catch ERR1 As CryptographicException
            Return False

        Catch ERR As Exception
            Return False

        End Try
        Return True
    End Function

    Public Function IniciarSesionCompleta(Optional ByVal pkey As String = "") As Boolean

        ' Create a new CspParameters object to specify a key container.
        Dim cspParams As New CspParameters With {.Flags = CspProviderFlags.UseMachineKeyStore}

        ' Create a new RSA key and save it in the container.
        RSAalg = New RSACryptoServiceProvider(2048, cspParams)

        Try
            ' mPublicKey and mCompleteKey are reassigned after this block, so both end up holding
            ' blob text taken from RSAalg.
            If pkey <> "" Then
                'LECTURA DE CLAVE PUBLICA
                mCompleteKey = pkey
                Dim cbpkey() As Byte
                cbpkey = GetBinTXTData(pkey)
                RSAalg.ImportCspBlob(cbpkey)
                mPublicKey = GetTXTBinData(RSAalg.ExportCspBlob(False))

            End If

            mPublicKey = GetTXTBinData(RSAalg.ExportCspBlob(False))
            mCompleteKey = GetTXTBinData(RSAalg.ExportCspBlob(True))

        Catch ERR1 As CryptographicException
            Return False

        Catch ERR As Exception
            Return False

        End Try
        Return True
    End Function

    Public Function IniciarSesionCompletaFichero(Optional ByVal pkey As String = "") As Boolean
        ' Create a new CspParameters object to specify a key container.
        Dim cspParams As New CspParameters With {.Flags = CspProviderFlags.UseMachineKeyStore}

        ' Create a new RSA key and save it in the container.
        RSAalg = New RSACryptoServiceProvider(2048, cspParams)
        Dim NombreFichero As String = System.AppDomain.CurrentDomain.BaseDirectory
        Try
            ' This variant only accepts a freshly generated key, and any pkey makes it return
            ' False.
            If pkey <> "" Then
                Return False
            End If

            mPublicKey = GetTXTBinData(RSAalg.ExportCspBlob(False))
            mCompleteKey = GetTXTBinData(RSAalg.ExportCspBlob(True))

        Catch ERR1 As CryptographicException
            Return False
        Catch ERR As Exception
            Return False
        End Try
        Return True
    End Function

    Public Sub cerrarSesion()
        ' RSAalg is Nothing until a session method runs, so calling this first throws.
        RSAalg.Clear()
    End Sub

    Public Property PublicKey() As String
        Get
            Return mPublicKey
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored. Anything else is RSA XML, as IniciarSesion stores here,
            ' or the blob text that the IniciarSesionCompleta methods store.
            If Value = "" Then Exit Property
            mPublicKey = Value
            If Value.StartsWith("<") Then RSAalg.FromXmlString(Value) Else RSAalg.ImportCspBlob(GetBinTXTData(Value))
        End Set
    End Property

    Public Property CompleteKey() As String
        Get
            Return mCompleteKey
        End Get
        Set(ByVal Value As String)
            If Value = "" Then Exit Property

        End Set
    End Property

    Public Function Cifrar(ByVal Datos As String) As String
        Dim PlainData() As Byte = ASCIIEncoding.ASCII.GetBytes(Datos, 0, Datos.Length)
        Dim encryptedData() As Byte

        Try
            ' Encrypt the data.
            encryptedData = RSAalg.Encrypt(PlainData, False)
            Return GetTXTBinData(encryptedData)

        Catch ERR1 As CryptographicException
            Dim msgexc As String
            msgexc = ERR1.Message
            Return ""

        Catch ERR As Exception
            Dim msgexc As String
            msgexc = ERR.Message
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' This overload has no Try, so oversized input or a missing key throws to the caller.
    ''' </summary>
    Public Function Cifrar(ByVal PlainData() As Byte) As Byte()
        Dim encryptedData() As Byte

        ' Encrypt the data.
        encryptedData = RSAalg.Encrypt(PlainData, False)

        Return encryptedData
    End Function

    Public Function DesCifrar(ByVal Datos As String) As String

        Dim plainData() As Byte
        Try
            Dim encrypted() As Byte = GetBinTXTData(Datos)

            ' Decrypt the data.
            plainData = RSAalg.Decrypt(encrypted, False)

            Return ASCIIEncoding.ASCII.GetString(plainData)

        Catch ERR1 As CryptographicException
            Return ""
        Catch ERR As Exception
            Return ""
        End Try

    End Function

    Public Function DesCifrarToSTR(ByVal encryptedData As Byte()) As String
        Dim plainData() As Byte
        Try
            plainData = RSAalg.Decrypt(encryptedData, False)

            Return ASCIIEncoding.ASCII.GetString(plainData)

        Catch ERR1 As CryptographicException
            Return ""
        Catch ERR As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' On failure this returns a two-byte array of zeros instead of throwing.
    ''' </summary>
    Public Function DesCifrar(ByVal encryptedData As Byte()) As Byte()
        Dim PlainData() As Byte
        Try
            PlainData = RSAalg.Decrypt(encryptedData, False)
            Return PlainData
        Catch ERR1 As CryptographicException
            Dim PlainData1(1) As Byte
            PlainData1(0) = 0
            Return PlainData1
        Catch ERR As Exception
            Dim PlainData1(1) As Byte
            PlainData1(0) = 0
            Return PlainData1
        End Try
    End Function


    Public Function GetPWDRSA() As String
        Dim pwd As String = ""
        Try
            Dim TextoPrueba As String = "1234567890123456789012345678901234567890"

            Dim dataToEncrypt As Byte() = New Byte(32) {}

            ' Create byte arrays to hold original, encrypted, and decrypted data.
            Dim decryptedData As Byte()
            Dim encryptedData As Byte()

            Console.WriteLine("Original Data: {0}", TextoPrueba)

            ' Convert the data to a byte array.

            dataToEncrypt = ASCIIEncoding.ASCII.GetBytes(TextoPrueba, 0, TextoPrueba.Length)

            'Enlazamos la clave simetrica
            Dim ObjClaveSimetrica As RijndaelManaged = New RijndaelManaged()

            'Obtenemos las claves del emisor
            Dim clavePublica As String = RSAalg.ToXmlString(False)
            Dim clavePrivada As String = RSAalg.ToXmlString(True)

            ' Encrypt the symmetric key su ivector.
            Dim EncryptedDataKey As Byte() = RSAalg.Encrypt(ObjClaveSimetrica.Key, False)
            Dim EncryptedDataIV As Byte() = RSAalg.Encrypt(ObjClaveSimetrica.IV, False)

            'Enlazamos los datos cifrados con la clave
            encryptedData = RSAalg.Encrypt(dataToEncrypt, False)
            encryptedData = RSAalg.Encrypt(dataToEncrypt, False)
            ' Encrypt the data.
            Console.WriteLine("Encrypted Data: {0}", encryptedData.ToString)


            ' Clear releases the session key, which is reloaded below from the exported XML.
            RSAalg.Clear()

            ' Create a new CspParameters object to specify a key container.
            Dim cspParams As New CspParameters With {.Flags = CspProviderFlags.UseMachineKeyStore}
            RSAalg = New RSACryptoServiceProvider(2048, cspParams)
            RSAalg.FromXmlString(clavePrivada)
            Dim RSAalg2 As New RSACryptoServiceProvider(2048, cspParams)

            ' Decryption works only because the private key was exported as XML before Clear.
            RSAalg2.FromXmlString(clavePrivada)
            decryptedData = RSAalg2.Decrypt(encryptedData, False)

            Console.WriteLine("Decrypted plaintext: {0}", decryptedData.ToString)
            RSAalg2.Clear()


            pwd = GetTXTBinData(encryptedData)

        Catch ERR1 As CryptographicException
            pwd = ""
        Catch ERR As Exception
            pwd = ""
        End Try

        Return pwd
    End Function


End Class
