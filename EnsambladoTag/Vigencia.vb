Imports System.Globalization

''' <summary>
''' Validity date of a tag, stored on the tag as 20 enciphered decimal digits: the date and time as
''' yyyyMMddHHmmss and a 6-digit keyed check, enciphered under the pattern the reader names (see
''' CifradoDigitos).
''' </summary>
Public Class Vigencia

    ''' <summary>
    ''' The validity as "yyyy-MM-dd HH:mm:ss", or "" when the 20 digits are not a valid date under
    ''' this pattern.
    ''' </summary>
    Public Function DesEncriptar(cifrado As String, patron As String) As String
        Dim datos As String = CifradoDigitos.Descifrar(cifrado, patron, 6)
        Dim fecha As Date
        If datos Is Nothing OrElse Not Date.TryParseExact(datos, "yyyyMMddHHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, fecha) Then Return ""
        Return fecha.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The 20 digits a tag writer stores for a validity date.</summary>
    Friend Shared Function Encriptar(fecha As Date, patron As String) As String
        Return CifradoDigitos.Cifrar(fecha.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture), patron, 6)
    End Function

End Class
