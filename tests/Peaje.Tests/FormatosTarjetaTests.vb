Imports System.IO
Imports System.Net
Imports System.Threading.Tasks

''' <summary>
''' Card, tag and ticket data formats (Ensamblado, EnsambladoTag, DllEncriptadoAforo) and the caption
''' camera call (DllAxis), read and written the way the lane does.
''' </summary>
Public Class FormatosTarjetaTests

    ''' <summary>General data written as the lane writes them (EncriptaDG, AsciiADec) and read back
    ''' as it reads pages 4-5 (36 digits, DecAAscii, DesEncriptaDG).</summary>
    <Fact>
    Public Sub DatosGeneralesSeLeenComoSeEscribieron()
        ' The written date carries a time of day, but the read-back expects only its date part.
        ' The hour travels separately as text in P1HoraUltOper, so the two fields are encoded
        ' independently.
        Dim escritor As New Ensamblado.EncriptadoNFC With {.P1ClaseVeh = 5, .P1Carr = 12, .P1Plaza = 4021, .P1Tramo = 350,
                                                            .P1FecUltOper = New Date(2024, 2, 29, 17, 1, 2), .P1HoraUltOper = "09:05:03"}
        ' EncriptaDG builds the text and AsciiADec turns it into a page of decimal digits. The
        ' page must be exactly 36 characters, the width the reader takes for pages 4-5.
        Dim pagina As String = escritor.AsciiADec(escritor.EncriptaDG())
        Assert.Equal(36, pagina.Length)

        ' A fresh instance does the reading, so nothing set on the writer can reach the asserts.
        ' The page string is the only carrier of the data.
        Dim lector As New Ensamblado.EncriptadoNFC
        Dim texto As String = lector.DecAAscii(pagina)
        Assert.True(Char.IsLetterOrDigit(texto(0)))
        ' DesEncriptaDG returns "OK" and fills the P1 properties as a side effect. It must run
        ' before the property asserts that follow.
        Assert.Equal("OK", lector.DesEncriptaDG(texto))
        Assert.Equal({5, 12, 4021, 350}, {lector.P1ClaseVeh, lector.P1Carr, lector.P1Plaza, lector.P1Tramo})
        Assert.Equal(New Date(2024, 2, 29), lector.P1FecUltOper)
        Assert.Equal("09:05:03", lector.P1HoraUltOper)
    End Sub

    ''' <summary>
    ''' An all-zero page stands for a blank card, and it must not decode to "OK".
    ''' </summary>
    <Fact>
    Public Sub DatosGeneralesDeTarjetaEnBlancoNoSeLeen()
        Dim lector As New Ensamblado.EncriptadoNFC
        ' "0".PadLeft(36, "0"c) gives 36 zeros, the same width as a real page, so the rejection
        ' comes from the content and not from the length.
        Assert.NotEqual("OK", lector.DesEncriptaDG(lector.DecAAscii("0".PadLeft(36, "0"c))))
    End Sub

    ''' <summary>
    ''' The bad value is rejected when writing: EncriptaDG throws ArgumentOutOfRangeException
    ''' instead of returning a page.
    ''' </summary>
    <Fact>
    Public Sub DatoGeneralFueraDeRangoNoSeEscribe()
        ' Only P1Plaza is out of range here. The date and hour are ordinary values, so the
        ' exception can only come from the plaza.
        Dim escritor As New Ensamblado.EncriptadoNFC With {.P1Plaza = 4096, .P1FecUltOper = Now, .P1HoraUltOper = "10:00:00"}
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() escritor.EncriptaDG())
    End Sub

    ''' <summary>Balances written as the lane writes pages 8-10 and read back as it reads them.</summary>
    <Fact>
    Public Sub SaldosSeLeenComoSeEscribieron()
        ' P2TpoTaj holds a character code: Asc("a") is 97.
        Dim escritor As New Ensamblado.EncriptadoNFC With {.P2SaldoAnt = 15000, .P2SaldoNvo = 12550, .P2TpoTaj = Asc("a"),
                                                            .P2FecHr = New Date(2025, 1, 31, 23, 59, 58)}
        ' EncSaldos fills both strings through ByRef and returns "OK". Both start empty, so
        ' whatever they hold afterwards came from that call.
        Dim pagina As String = "", paginaSig As String = ""
        Assert.Equal("OK", escritor.EncSaldos(pagina, paginaSig))
        ' The two pages are joined into one 72-digit string, the way the lane reads pages 8-10 in
        ' a single run.
        Dim paginas As String = escritor.AsciiADec(pagina) & escritor.AsciiADec(paginaSig)

        Dim lector As New Ensamblado.EncriptadoNFC
        ' Mid is 1-based: Mid(paginas, 1, 36) is the first page and Mid(paginas, 37, 36) is the
        ' second. Each page is turned back to text with DecAAscii before DesEncSaldos pairs them.
        Assert.Equal("OK", lector.DesEncSaldos(lector.DecAAscii(Mid(paginas, 1, 36)), lector.DecAAscii(Mid(paginas, 37, 36))))
        Assert.Equal({15000, 12550, Asc("a")}, {lector.P2SaldoAnt, lector.P2SaldoNvo, lector.P2TpoTaj})
        ' Unlike the general data, the balance timestamp comes back with hours, minutes and
        ' seconds.
        Assert.Equal(New Date(2025, 1, 31, 23, 59, 58), lector.P2FecHr)
    End Sub

    ''' <summary>The two balance texts must come from one writing; a failed read leaves no tag type
    ''' of an earlier card behind.</summary>
    <Fact>
    Public Sub SaldosDeDosEscriturasNoSeLeen()
        ' One instance writes twice and only P2SaldoNvo changes in between. The a-pair and the
        ' b-pair therefore differ only by that balance.
        Dim tarjeta As New Ensamblado.EncriptadoNFC With {.P2SaldoNvo = 100, .P2TpoTaj = Asc("a"), .P2FecHr = Now}
        Dim a1 As String = "", a2 As String = "", b1 As String = "", b2 As String = ""
        tarjeta.EncSaldos(a1, a2)
        tarjeta.P2SaldoNvo = 999999
        tarjeta.EncSaldos(b1, b2)

        Assert.Equal("OK", tarjeta.DesEncSaldos(a1, a2))
        ' Pairing the first text of one writing with the second text of another is rejected.
        Assert.NotEqual("OK", tarjeta.DesEncSaldos(a1, b2))
        ' Before the failed read, P2TpoTaj was 97 from the object initializer and from the
        ' successful read. Only a reset on failure can make it 0 here.
        Assert.Equal(0, tarjeta.P2TpoTaj)
    End Sub

    <Fact>
    Public Sub FolioSeLeeComoSeEscribio()
        ' Folio.Encriptar is Shared and returns 12 digits.
        Dim digitos As String = EnsambladoTag.Folio.Encriptar(1234567L)
        Assert.Equal(12, digitos.Length)
        ' Strings.Right keeps only the last 12 characters. The 6-character "OK" & "0000" prefix is
        ' dropped and DesEncriptar gets exactly the 12 digits.
        Assert.Equal(1234567L, New EnsambladoTag.Folio().DesEncriptar(Strings.Right("OK" & "0000" & digitos, 12)))
    End Sub

    <Fact>
    Public Sub FolioConUnDigitoCambiadoEsCero()
        Dim digitos As String = EnsambladoTag.Folio.Encriptar(1234567L)
        ' AscW(c) - 47 is the digit's value plus one, because '0' is code 48; Mod 10 wraps 9 to 0.
        ' For example, '7' (55) becomes 8, so the digit at index 5 always changes and stays a
        ' digit.
        Dim cambiado As String = digitos.Substring(0, 5) & ((AscW(digitos(5)) - 47) Mod 10).ToString() & digitos.Substring(6)
        ' An altered folio reads as 0, not as some other number.
        Assert.Equal(0L, New EnsambladoTag.Folio().DesEncriptar(cambiado))
    End Sub

    <Fact>
    Public Sub VigenciaSeLeeComoSeEscribio()
        ' The second argument names a pattern. The same pattern must be given when reading back.
        Dim digitos As String = EnsambladoTag.Vigencia.Encriptar(New Date(2026, 12, 31), "fecha")
        Assert.Equal(20, digitos.Length)
        Dim leida As String = New EnsambladoTag.Vigencia().DesEncriptar(digitos, "fecha")
        Assert.True(IsDate(leida))
        Assert.Equal(New Date(2026, 12, 31), DateTime.Parse(leida))
    End Sub

    <Fact>
    Public Sub VigenciaBajoOtroPatronNoEsFecha()
        Dim digitos As String = EnsambladoTag.Vigencia.Encriptar(New Date(2026, 12, 31), "fecha")
        ' Reading with "folio" instead of the "fecha" used for writing gives text that IsDate
        ' rejects.
        Assert.False(IsDate(New EnsambladoTag.Vigencia().DesEncriptar(digitos, "folio")))
    End Sub

    ''' <summary>The KZ32 signature as frmCarril.26 builds it, read back.</summary>
    <Fact>
    Public Sub FirmaDeBoletoSeLeeComoSeEscribio()
        ' New TimeSpan(14, 35, 9).ToString() gives "14:35:09", the same hh:mm:ss text the other
        ' test sets directly.
        Dim boleto As New DllEncriptadoAforo.Boleto With {.P1Plaza = 101, .P1Carr = 3, .P1Tramo = 7, .P1ClaseVeh = 5,
                                                          .P1FecUltOper = New Date(2025, 6, 1), .P1HoraUltOper = New TimeSpan(14, 35, 9).ToString()}
        Dim firma As String = boleto.Encriptar()
        ' The signature is 24 characters from the Base32 alphabet (A-Z and 2-7).
        Assert.Matches("^[A-Z2-7]{24}$", firma)

        Dim leido As New DllEncriptadoAforo.Boleto
        Assert.True(leido.Desencriptar(firma))
        ' CInt makes the array all Integer so it can be compared with the literal array.
        Assert.Equal({101, 3, 7, 5}, {leido.P1Plaza, leido.P1Carr, leido.P1Tramo, CInt(leido.P1ClaseVeh)})
        Assert.Equal(New Date(2025, 6, 1), leido.P1FecUltOper)
        Assert.Equal("14:35:09", leido.P1HoraUltOper)
    End Sub

    <Fact>
    Public Sub FirmaDeBoletoAlteradaNoSeLee()
        Dim boleto As New DllEncriptadoAforo.Boleto With {.P1Plaza = 101, .P1Carr = 3, .P1Tramo = 7, .P1ClaseVeh = 5,
                                                          .P1FecUltOper = New Date(2025, 6, 1), .P1HoraUltOper = "14:35:09"}
        Dim firma As String = boleto.Encriptar()
        ' The character at index 10 is swapped for "B" if it is "A", and for "A" otherwise. The
        ' signature always changes and stays within the alphabet.
        Dim alterada As String = firma.Substring(0, 10) & If(firma(10) = "A"c, "B", "A") & firma.Substring(11)
        ' A tampered signature makes Desencriptar return False rather than throw.
        Assert.False(New DllEncriptadoAforo.Boleto().Desencriptar(alterada))
    End Sub

    <Fact>
    Public Sub TitulacionAIXSeEnviaConCredencialesYQuedaOK()
        Dim url As String = Nothing
        ' ServirCamara fills url through ByRef, and its task completes once one request has been
        ' answered.
        Dim camara As Task(Of String()) = ServirCamara("OK", url)
        ' _respuesta starts as "NOTOK", so "OK" can only come from handling the camera's reply.
        Dim aix As New DllAxis.DllTitulacionAIX With {._respuesta = "NOTOK"}
        aix.EnviarTitulacion("usuario", "clave", url, "{""text"":""C:1A Barrera Manual""}")

        ' Wait returns False if no request arrived within 10 seconds. Result is read only after
        ' the wait succeeds.
        Assert.True(camara.Wait(10000))
        Dim peticion As String() = camara.Result
        Assert.Equal("OK", aix._respuesta)
        Assert.Equal("POST", peticion(0))
        ' Basic authentication is "Basic " followed by the Base64 of the ASCII text
        ' "user:password".
        Assert.Equal("Basic " & Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("usuario:clave")), peticion(1))
        Assert.Equal("application/json", peticion(2))
        Assert.Equal("{""text"":""C:1A Barrera Manual""}", peticion(3))
    End Sub

    <Fact>
    Public Sub TitulacionAIXRechazadaNoQuedaOK()
        Dim url As String = Nothing
        ' The listener answers with its default status 200, so the rejection is carried only by
        ' this JSON body.
        Dim camara As Task(Of String()) = ServirCamara("{""error"":{""code"":2002,""message"":""Invalid text""}}", url)
        Dim aix As New DllAxis.DllTitulacionAIX With {._respuesta = "NOTOK"}
        aix.EnviarTitulacion("usuario", "clave", url, "{}")
        Assert.True(camara.Wait(10000))
        Assert.NotEqual("OK", aix._respuesta)
    End Sub

    ''' <summary>A one-request HTTP camera on loopback; the task gives method, Authorization, content
    ''' type and body of the request.</summary>
    Private Shared Function ServirCamara(respuesta As String, ByRef url As String) As Task(Of String())
        ' HttpListener only accepts prefixes that end with "/".
        url = "http://127.0.0.1:" & PuertoLibre() & "/titulacion/"
        Dim oyente As New HttpListener
        oyente.Prefixes.Add(url)
        ' The listener starts before the function returns. The caller's request is sent after the
        ' listener is already accepting.
        oyente.Start()
        Return Task.Run(Function()
                            ' GetContext blocks until one request arrives, and only that one
                            ' request is served.
                            Dim contexto As HttpListenerContext = oyente.GetContext()
                            Dim peticion As String() = {contexto.Request.HttpMethod, contexto.Request.Headers("Authorization"),
                                                        contexto.Request.ContentType, New StreamReader(contexto.Request.InputStream).ReadToEnd()}
                            Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(respuesta)
                            ' ContentLength64 is set before the first write to the output stream.
                            contexto.Response.ContentLength64 = bytes.Length
                            contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
                            contexto.Response.Close()
                            ' The listener stops after the single reply, so a second request to
                            ' the same url gets no answer.
                            oyente.Stop()
                            Return peticion
                        End Function)
    End Function

End Class
