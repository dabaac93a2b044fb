Imports System.Security.Cryptography

<Assembly: Runtime.CompilerServices.InternalsVisibleTo("Peaje.Tests")>

''' <summary>
''' Electronic signature of a ticket ("KZ32"): plaza, lane, section, class and the date and time of
''' the charge, enciphered and signed, as 24 Base32 characters (A-Z, 2-7).
''' Layout of the 15 bytes: a 4-byte HMAC-SHA256 of the 11 data bytes, then the data bytes XOR a
''' keystream drawn from that HMAC. Data: seconds since 2000-01-01 (4), plaza (2), lane (2),
''' section (2), class (1); plaza, lane and section 0-65535.
''' </summary>
Public Class Boleto

    Private Const Base32 As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ234567"
    Private Shared ReadOnly Clave As Byte() = Text.Encoding.ASCII.GetBytes("DllEncriptadoAforo.Boleto.KZ32")
    Private Shared ReadOnly FechaBase As New Date(2000, 1, 1)

    Public Property P1Plaza As Integer
    Public Property P1Carr As Integer
    Public Property P1Tramo As Integer
    Public Property P1ClaseVeh As Byte
    Public Property P1FecUltOper As Date
    ''' <summary>Time of the charge as "HH:mm:ss".</summary>
    Public Property P1HoraUltOper As String

    ''' <summary>The signature of the properties. A value outside its range throws.</summary>
    Public Function Encriptar() As String
        Dim datos(10) As Byte
        BitConverter.GetBytes(CUInt((P1FecUltOper.Date + TimeSpan.Parse(P1HoraUltOper) - FechaBase).TotalSeconds)).CopyTo(datos, 0)
        BitConverter.GetBytes(CUShort(P1Plaza)).CopyTo(datos, 4)
        BitConverter.GetBytes(CUShort(P1Carr)).CopyTo(datos, 6)
        BitConverter.GetBytes(CUShort(P1Tramo)).CopyTo(datos, 8)
        datos(10) = P1ClaseVeh
        Dim firma As Byte() = Hmac(datos).Take(4).ToArray()
        Dim flujo As Byte() = Hmac(firma)
        Return ABase32(firma.Concat(datos.Select(Function(b, i) b Xor flujo(i))).ToArray())
    End Function

    ''' <summary>
    ''' Reads a signature back into the properties (as an auditor would). False, with the properties
    ''' unchanged, for a signature that is not one of these.
    ''' </summary>
    Friend Function Desencriptar(codigo As String) As Boolean
        Dim bytes As Byte() = DeBase32(codigo)
        If bytes Is Nothing OrElse bytes.Length <> 15 Then Return False
        Dim firma As Byte() = bytes.Take(4).ToArray()
        Dim flujo As Byte() = Hmac(firma)
        Dim datos As Byte() = bytes.Skip(4).Select(Function(b, i) b Xor flujo(i)).ToArray()
        If Not Hmac(datos).Take(4).SequenceEqual(firma) Then Return False
        Dim fecha As Date = FechaBase.AddSeconds(BitConverter.ToUInt32(datos, 0))
        P1FecUltOper = fecha.Date
        P1HoraUltOper = fecha.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        P1Plaza = BitConverter.ToUInt16(datos, 4)
        P1Carr = BitConverter.ToUInt16(datos, 6)
        P1Tramo = BitConverter.ToUInt16(datos, 8)
        P1ClaseVeh = datos(10)
        Return True
    End Function

    Private Shared Function Hmac(datos As Byte()) As Byte()
        Using h As New HMACSHA256(Clave)
            Return h.ComputeHash(datos)
        End Using
    End Function

    ''' <summary>RFC 4648 Base32 without padding; 15 bytes give 24 characters.</summary>
    Private Shared Function ABase32(bytes As Byte()) As String
        Dim texto As New Text.StringBuilder
        Dim acumulado As Integer = 0, bits As Integer = 0
        For Each b As Byte In bytes
            acumulado = (acumulado << 8 Or b) And &HFFF
            bits += 8
            While bits >= 5
                bits -= 5
                texto.Append(Base32(acumulado >> bits And 31))
            End While
        Next
        If bits > 0 Then texto.Append(Base32(acumulado << (5 - bits) And 31))
        Return texto.ToString()
    End Function

    ''' <summary>Reverse of ABase32; Nothing for a character outside the alphabet.</summary>
    Private Shared Function DeBase32(texto As String) As Byte()
        If texto Is Nothing Then Return Nothing
        Dim bytes As New List(Of Byte)
        Dim acumulado As Integer = 0, bits As Integer = 0
        For Each c As Char In texto
            Dim valor As Integer = Base32.IndexOf(c)
            If valor < 0 Then Return Nothing
            acumulado = (acumulado << 5 Or valor) And &HFFF
            bits += 5
            If bits >= 8 Then
                bits -= 8
                bytes.Add(CByte(acumulado >> bits And 255))
            End If
        Next
        Return bytes.ToArray()
    End Function

End Class
