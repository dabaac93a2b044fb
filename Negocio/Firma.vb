Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Electronic signature of a ticket ("CIFRADO64"): an HMAC-SHA256 over the plaza, lane, shift,
''' date and time of the charge, of which the first 15 bytes are written as 20 Base64 characters.
''' The same inputs always give the same signature, so an auditor holding the key can check it.
''' </summary>
Public Class Firma

    Private Shared ReadOnly Clave As Byte() = Encoding.ASCII.GetBytes("Negocio.Firma.CIFRADO64")

    ''' <summary>
    ''' hora is HHmmss.
    ''' </summary>
    Public Function EncriptarFirmaElectronica(claveCaseta As String, idCarril As String, turno As Integer, fechaCorte As Date, hora As String) As String
        Dim datos As String = String.Join("|", claveCaseta.Trim(), idCarril.Trim(), turno.ToString(CultureInfo.InvariantCulture),
                                          fechaCorte.ToString("yyyyMMdd", CultureInfo.InvariantCulture), hora.Trim())
        Using hmac As New HMACSHA256(Clave)
            Return Convert.ToBase64String(hmac.ComputeHash(Encoding.UTF8.GetBytes(datos)), 0, 15)
        End Using
    End Function

End Class
