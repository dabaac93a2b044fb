Imports System.Security.Cryptography

''' <summary>
''' Data format of the electronic payment (NFC/MIFARE) card.
''' The reader hands each block over as decimal text, three digits per character (DecAAscii and
''' AsciiADec convert). On the card:
''' - "datos generales" (blocks 4-5, 36 digits = 12 characters): the last operation, P1*.
''' - "saldos" (blocks 8-10, 72 digits = two texts of 12 characters): balances and tag type, P2*.
''' Each 12-character text is one 8-byte block enciphered with Triple DES and written as 11 base-62
''' characters (0-9, A-Z, a-z) plus one check character, so a blank (all-zero) card never decodes.
''' The balance blocks are enciphered together (CBC) and carry a 3-byte hash, so the two texts must
''' belong together. Ranges of the general data: plaza 0-4095, tramo 0-1023, carril 0-63, clase 0-15,
''' date and time from 2000-01-01 on, to the second.
''' </summary>
Public Class EncriptadoNFC

    Private Const Alfabeto As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    Private Shared ReadOnly Clave As Byte() = Text.Encoding.ASCII.GetBytes("PeajeNFC-DatosTarjeta-24")
    Private Shared ReadOnly FechaBase As New Date(2000, 1, 1)

    Public Property P1ClaseVeh As Integer
    Public Property P1Carr As Integer
    Public Property P1Plaza As Integer
    Public Property P1Tramo As Integer
    Public Property P1FecUltOper As Date
    ''' <summary>Time of the last operation as "HH:mm:ss".</summary>
    Public Property P1HoraUltOper As String

    ''' <summary>Balances in cents.</summary>
    Public Property P2SaldoAnt As Integer
    Public Property P2SaldoNvo As Integer
    ''' <summary>Tag type as a character code: Asc("a") reference tag, Asc("b") other.</summary>
    Public Property P2TpoTaj As Integer
    Public Property P2FecHr As Date

    ''' <summary>Decimal text, three digits per character, to characters: "065066" gives "AB".</summary>
    Public Function DecAAscii(decimales As String) As String
        Dim texto As New Text.StringBuilder
        For i As Integer = 0 To decimales.Length - 3 Step 3
            texto.Append(ChrW(Integer.Parse(decimales.Substring(i, 3), Globalization.NumberStyles.None)))
        Next
        Return texto.ToString()
    End Function

    ''' <summary>Characters to decimal text, three digits each: "AB" gives "065066".</summary>
    Public Function AsciiADec(texto As String) As String
        Dim decimales As New Text.StringBuilder
        For Each c As Char In texto
            decimales.Append(AscW(c).ToString("000"))
        Next
        Return decimales.ToString()
    End Function

    ''' <summary>
    ''' Enciphers P1* into the 12 characters of the general data. A field outside its range throws.
    ''' </summary>
    Public Function EncriptaDG() As String
        Dim campos As UInteger = Campo(P1Plaza, 12, "P1Plaza") << 20 Or Campo(P1Tramo, 10, "P1Tramo") << 10 Or
                                 Campo(P1Carr, 6, "P1Carr") << 4 Or Campo(P1ClaseVeh, 4, "P1ClaseVeh")
        Dim claro(7) As Byte
        BitConverter.GetBytes(Segundos(P1FecUltOper.Date + TimeSpan.Parse(P1HoraUltOper))).CopyTo(claro, 0)
        BitConverter.GetBytes(campos).CopyTo(claro, 4)
        Return BloqueATexto(Cifrar(claro, False), 0)
    End Function

    ''' <summary>
    ''' Reads the 12 characters of the general data into P1*. Returns "OK", or an error text with
    ''' P1* unchanged.
    ''' </summary>
    Public Function DesEncriptaDG(texto As String) As String
        Dim cifrado(7) As Byte
        If Not TextoABloque(texto, cifrado, 0) Then Return "Datos generales inválidos"
        Dim claro As Byte() = Cifrar(cifrado, True)
        Dim fecha As Date = FechaBase.AddSeconds(BitConverter.ToUInt32(claro, 0))
        Dim campos As UInteger = BitConverter.ToUInt32(claro, 4)
        P1FecUltOper = fecha.Date
        P1HoraUltOper = fecha.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        P1Plaza = CInt(campos >> 20)
        P1Tramo = CInt(campos >> 10 And &H3FFUI)
        P1Carr = CInt(campos >> 4 And &H3FUI)
        P1ClaseVeh = CInt(campos And &HFUI)
        Return "OK"
    End Function

    ''' <summary>
    ''' Enciphers P2* into the two 12-character texts of the balance blocks. Returns "OK".
    ''' </summary>
    Public Function EncSaldos(ByRef pagina As String, ByRef paginaSig As String) As String
        Dim claro(15) As Byte
        BitConverter.GetBytes(P2SaldoNvo).CopyTo(claro, 0)
        BitConverter.GetBytes(P2SaldoAnt).CopyTo(claro, 4)
        BitConverter.GetBytes(Segundos(P2FecHr)).CopyTo(claro, 8)
        claro(12) = CByte(P2TpoTaj)
        Array.Copy(Resumen(claro), 0, claro, 13, 3)
        Dim cifrado As Byte() = Cifrar(claro, False)
        pagina = BloqueATexto(cifrado, 0)
        paginaSig = BloqueATexto(cifrado, 8)
        Return "OK"
    End Function

    ''' <summary>
    ''' Reads the two balance texts into P2*. Returns "OK"; on bad data returns an error text and
    ''' clears P2* (tag type 0 matches no known type).
    ''' </summary>
    Public Function DesEncSaldos(pagina As String, paginaSig As String) As String
        P2SaldoNvo = 0
        P2SaldoAnt = 0
        P2TpoTaj = 0
        P2FecHr = Nothing
        Dim cifrado(15) As Byte
        If Not (TextoABloque(pagina, cifrado, 0) AndAlso TextoABloque(paginaSig, cifrado, 8)) Then Return "Saldos inválidos"
        Dim claro As Byte() = Cifrar(cifrado, True)
        Dim resumenLeido(2) As Byte
        Array.Copy(claro, 13, resumenLeido, 0, 3)
        If Not resumenLeido.SequenceEqual(Resumen(claro).Take(3)) Then Return "Saldos inválidos"
        P2SaldoNvo = BitConverter.ToInt32(claro, 0)
        P2SaldoAnt = BitConverter.ToInt32(claro, 4)
        P2FecHr = FechaBase.AddSeconds(BitConverter.ToUInt32(claro, 8))
        P2TpoTaj = claro(12)
        Return "OK"
    End Function

    Private Shared Function Campo(valor As Integer, bits As Integer, nombre As String) As UInteger
        If valor < 0 OrElse valor >= 1 << bits Then Throw New ArgumentOutOfRangeException(nombre, valor, "No cabe en la tarjeta.")
        Return CUInt(valor)
    End Function

    Private Shared Function Segundos(fecha As Date) As UInteger
        Return CUInt((fecha - FechaBase).TotalSeconds)
    End Function

    ''' <summary>SHA-256 of the first 13 bytes (balances, date and tag type).</summary>
    Private Shared Function Resumen(claro As Byte()) As Byte()
        Using sha As SHA256 = SHA256.Create()
            Return sha.ComputeHash(claro, 0, 13)
        End Using
    End Function

    ''' <summary>Triple DES, CBC with a zero IV, on whole 8-byte blocks.</summary>
    Private Shared Function Cifrar(datos As Byte(), descifrar As Boolean) As Byte()
        Using tdes As TripleDES = TripleDES.Create()
            tdes.Key = Clave
            tdes.IV = New Byte(7) {}
            tdes.Mode = CipherMode.CBC
            tdes.Padding = PaddingMode.None
            Using transformador As ICryptoTransform = If(descifrar, tdes.CreateDecryptor(), tdes.CreateEncryptor())
                Return transformador.TransformFinalBlock(datos, 0, datos.Length)
            End Using
        End Using
    End Function

    ''' <summary>8 bytes from inicio as 11 base-62 characters and a check character.</summary>
    Private Shared Function BloqueATexto(bloque As Byte(), inicio As Integer) As String
        Dim valor As ULong = BitConverter.ToUInt64(bloque, inicio)
        Dim texto(11) As Char
        For i As Integer = 10 To 0 Step -1
            texto(i) = Alfabeto(CInt(valor Mod 62UL))
            valor \= 62UL
        Next
        texto(11) = Alfabeto(Control(texto))
        Return New String(texto)
    End Function

    ''' <summary>Reverse of BloqueATexto; False for a wrong length, character or check character.</summary>
    Private Shared Function TextoABloque(texto As String, bloque As Byte(), inicio As Integer) As Boolean
        If texto Is Nothing OrElse texto.Length <> 12 Then Return False
        Dim valor As Decimal = 0
        For i As Integer = 0 To 10
            Dim digito As Integer = Alfabeto.IndexOf(texto(i))
            If digito < 0 Then Return False
            valor = valor * 62 + digito
        Next
        If valor > ULong.MaxValue OrElse Alfabeto.IndexOf(texto(11)) <> Control(texto.ToCharArray()) Then Return False
        BitConverter.GetBytes(CULng(valor)).CopyTo(bloque, inicio)
        Return True
    End Function

    ''' <summary>
    ''' Weighted sum of the first 11 characters modulo 62. The odd weights share no factor with 62, so
    ''' any single changed character changes the check.
    ''' </summary>
    Private Shared Function Control(texto As Char()) As Integer
        Dim suma As Integer = 0
        For i As Integer = 0 To 10
            suma += (2 * i + 1) * Alfabeto.IndexOf(texto(i))
        Next
        Return suma Mod 62
    End Function

End Class
