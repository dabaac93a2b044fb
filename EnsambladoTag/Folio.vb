Imports System.Security.Cryptography

<Assembly: Runtime.CompilerServices.InternalsVisibleTo("Peaje.Tests")>

''' <summary>
''' Sequential folio of a tag, stored on the tag as 12 enciphered decimal digits: the folio in 10
''' digits and a 2-digit keyed check (see CifradoDigitos).
''' </summary>
Public Class Folio

    Private Const Patron As String = "EnsambladoTag.Folio"

    ''' <summary>Pattern noted by the lane after a read (the folio just read).</summary>
    Public Property PatronEncriptacion As String

    ''' <summary>The folio of the 12 digits read, or 0 when they are not a valid folio.</summary>
    Public Function DesEncriptar(cifrado As String) As Long
        Dim datos As String = CifradoDigitos.Descifrar(cifrado, Patron, 2)
        If datos Is Nothing Then Return 0
        Return Long.Parse(datos)
    End Function

    ''' <summary>The 12 digits a tag writer stores for a folio of up to 10 digits.</summary>
    Friend Shared Function Encriptar(folio As Long) As String
        Return CifradoDigitos.Cifrar(folio.ToString("0000000000"), Patron, 2)
    End Function

End Class

''' <summary>
''' Digit cipher of the tag data: the data digits and a check of n digits (an HMAC-SHA256 of the
''' data under the pattern, modulo 10^n) are enciphered one by one, each digit shifted by a digit of
''' the pattern's key (SHA-256 of the pattern) and by the previous enciphered digit, so a changed
''' digit also changes every digit after it once deciphered.
''' </summary>
Friend Module CifradoDigitos

    Friend Function Cifrar(datos As String, patron As String, digitosControl As Integer) As String
        Dim claro As String = datos & Control(datos, patron, digitosControl)
        Dim clave As Byte() = ClaveDe(patron)
        Dim cifrado As New Text.StringBuilder
        Dim previo As Integer = 0
        For i As Integer = 0 To claro.Length - 1
            previo = (AscW(claro(i)) - 48 + clave(i Mod clave.Length) Mod 10 + previo) Mod 10
            cifrado.Append(ChrW(48 + previo))
        Next
        Return cifrado.ToString()
    End Function

    ''' <summary>The data digits, or Nothing when the text is not digits or the check fails.</summary>
    Friend Function Descifrar(cifrado As String, patron As String, digitosControl As Integer) As String
        If cifrado Is Nothing OrElse cifrado.Length <= digitosControl OrElse
           Not cifrado.All(Function(c) c >= "0"c AndAlso c <= "9"c) Then Return Nothing
        Dim clave As Byte() = ClaveDe(patron)
        Dim claro As New Text.StringBuilder
        Dim previo As Integer = 0
        For i As Integer = 0 To cifrado.Length - 1
            Dim digito As Integer = AscW(cifrado(i)) - 48
            claro.Append(ChrW(48 + (digito - clave(i Mod clave.Length) Mod 10 - previo + 20) Mod 10))
            previo = digito
        Next
        Dim datos As String = claro.ToString(0, claro.Length - digitosControl)
        If claro.ToString(datos.Length, digitosControl) <> Control(datos, patron, digitosControl) Then Return Nothing
        Return datos
    End Function

    Private Function ClaveDe(patron As String) As Byte()
        Using sha As SHA256 = SHA256.Create()
            Return sha.ComputeHash(Text.Encoding.UTF8.GetBytes(patron))
        End Using
    End Function

    Private Function Control(datos As String, patron As String, digitos As Integer) As String
        Using hmac As New HMACSHA256(Text.Encoding.UTF8.GetBytes(patron))
            Dim valor As ULong = BitConverter.ToUInt64(hmac.ComputeHash(Text.Encoding.ASCII.GetBytes(datos)), 0)
            Return (valor Mod CULng(10 ^ digitos)).ToString().PadLeft(digitos, "0"c)
        End Using
    End Function

End Module
