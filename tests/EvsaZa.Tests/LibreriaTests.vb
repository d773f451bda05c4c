Imports System.Text
Imports EvsaZa.ClassLibraryIndonet
Imports EvsaZa.ClassLibraryIndonet.Estructuras

''' <summary>
''' Library checks that need no running agent: field validation messages read through the default
''' indexer, an RSA session round trip, and a registry key written and read back.
''' </summary>
Public Class LibreriaTests

    <Fact>
    Public Sub ValidacionOjo_DaElMensajeDeLiterales()
        Dim ojo As New clsZES_OJO_INPUT()
        ojo.ESFERA = "2.75"
        ojo.EJE = "90"
        ' The indexer returns an empty string for a valid field and the error text otherwise;
        ' IsValid is true here because both fields that were set pass.
        Assert.Equal("", ojo.Item("ESFERA"))
        Assert.Equal("", ojo.Item("EJE"))
        Assert.True(ojo.IsValid)
        ' A fractional axis fails the format check, so the malformed message comes before any
        ' range or step message.
        ojo.EJE = "90.5"
        Assert.Equal("no está bien formado", ojo.Item("EJE"))
        Assert.False(ojo.IsValid)
        ojo.ESFERA = "1.2.3"
        Assert.Equal("no está bien formado", ojo.Item("ESFERA"))
        ' 2.80 parses, but 2.80 / 0.25 = 11.2 is not whole, so the step check rejects it.
        ojo.ESFERA = "2.80"
        Assert.Equal("no es múltiplo de 0.25", ojo.Item("ESFERA"))
        ' 181 is well formed and whole, so only the upper bound of 180 rejects it.
        ojo.EJE = "181"
        Assert.Equal("el valor máximo es 180", ojo.Item("EJE"))
    End Sub

    <Fact>
    Public Sub ValidacionEspesor_InferiorAlMinimo()
        Dim esp As New clsZES_INET_ESPCLI()
        ' Espesores_INIT runs before any read, so the untouched border thickness validates as
        ' empty.
        esp.Espesores_INIT()
        Assert.Equal("", esp("ESP_BORDE"))
        esp.ESP_BORDE = "0.4"
        Assert.Equal("espesor inferior al recomendado", esp("ESP_BORDE"))
        esp.ESP_BORDE = "x"
        Assert.Equal("no está bien formado", esp("ESP_BORDE"))

        ' The flat-base thickness is asked for by its own name.
        Dim cli As New clsZZDETITCLI_NET9()
        cli.Configuracion_INIT()
        cli.ESP_B_PLANO_CTE = "1.0"
        Assert.Equal("espesor inferior al recomendado", cli("ESP_B_PLANO_CTE"))

        ' A decimal comma where the culture's separator is the point.
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        ' en-GB uses the point as its decimal separator, so "0,4" checks that the comma is still
        ' read as a decimal mark; the Finally puts back the thread's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            esp.ESP_BORDE = "0,4"
            Assert.Equal("espesor inferior al recomendado", esp("ESP_BORDE"))
            Dim ojo As New clsZES_OJO_INPUT() With {.ESFERA = "2,80"}
            ' The step message, not the malformed one, shows that "2,80" was read as 2.80.
            Assert.Equal("no es múltiplo de 0.25", ojo.Item("ESFERA"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    <Fact>
    Public Sub ValidacionCorreo()
        Dim det As New clsZZDETAVCLI()
        det.EMAIL = "ana.perez@optica.example"
        Assert.Equal("", det("EMAIL"))
        ' An address with nothing after the @ is reported as malformed.
        det.EMAIL = "ana@"
        Assert.Equal("la dirección de correo no está bien formada", det("EMAIL"))
    End Sub

    <Fact>
    Public Sub SesionRSA_CifraYDescifra()
        Dim sesion As New clsSesionRSA()
        Assert.True(sesion.IniciarSesion())
        Dim cifrado = sesion.Cifrar(Encoding.ASCII.GetBytes("trazador 42"))
        ' The ciphered bytes must differ from the plain ones; the lines below check that the byte
        ' and string overloads each round-trip.
        Assert.NotEqual(Encoding.ASCII.GetBytes("trazador 42"), cifrado)
        Assert.Equal("trazador 42", sesion.DesCifrarToSTR(cifrado))
        Assert.Equal("trazador 42", sesion.DesCifrar(sesion.Cifrar("trazador 42")))
        ' GetPWDRSA returns a value that this session deciphers to a fixed 40-digit text.
        Assert.Equal("1234567890123456789012345678901234567890", sesion.DesCifrar(sesion.GetPWDRSA()))
        Assert.Equal("trazador 42", sesion.DesCifrarToSTR(sesion.Cifrar(Encoding.ASCII.GetBytes("trazador 42"))))

        ' The exported key pair, imported in a new session, deciphers the same text.
        Dim otra As New clsSesionRSA()
        ' GetPkey exports enough of the key pair for a second session to decipher what the first
        ' one ciphered.
        Assert.True(otra.IniciarSesion(sesion.GetPkey()))
        Assert.Equal("trazador 42", otra.DesCifrarToSTR(cifrado))

        ' The public key of a complete session, given to another, ciphers for the first.
        Dim completa As New clsSesionRSA()
        Assert.True(completa.IniciarSesionCompleta())
        ' Only the public key is handed over, so otra can cipher but only completa can decipher.
        otra.PublicKey = completa.PublicKey
        Assert.Equal("trazador 42", completa.DesCifrar(otra.Cifrar("trazador 42")))
    End Sub

    <Fact>
    Public Sub Registro_EscribeYLee()
        Dim reg As New clsRegistry()
        ' A new GUID path on each run keeps keys from earlier runs out of the test.
        reg.setkeypath("Software\EvsaZaPruebas\" & Guid.NewGuid().ToString("N"))
        reg.setnombrekey("valor")
        ' Writing a value before anyadeKey has created the key throws, so the order is setkeypath,
        ' setnombrekey, anyadeKey, anyadeValor.
        Assert.ThrowsAny(Of Exception)(Sub() reg.anyadeValor("abc123"))
        reg.anyadeKey()
        reg.anyadeValor("abc123")
        Assert.Equal("abc123", reg.getValor())
    End Sub

End Class
