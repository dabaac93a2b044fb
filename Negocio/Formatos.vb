Imports System.Globalization

''' <summary>
''' A date and time as the lane's SQL text and file names write them. FormatearFecha takes the
''' moment; the properties then give its parts: FechaSQL "yyyy-MM-dd", HoraSQL "HH:mm:ss",
''' FechaSQLLongIso "yyyy-MM-dd HH:mm:ss", FechaNumerica "yyyyMMdd" and HoraNumerica "HHmmss".
''' </summary>
Public Class Formatos

    Public ReadOnly Property FechaSQL As String = String.Empty
    Public ReadOnly Property HoraSQL As String = String.Empty
    Public ReadOnly Property FechaSQLLongIso As String = String.Empty
    Public ReadOnly Property FechaNumerica As String = String.Empty
    Public ReadOnly Property HoraNumerica As String = String.Empty

    Public Sub FormatearFecha(fecha As Date)
        _FechaSQL = fecha.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        _HoraSQL = fecha.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
        _FechaSQLLongIso = _FechaSQL & " " & _HoraSQL
        _FechaNumerica = fecha.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
        _HoraNumerica = fecha.ToString("HHmmss", CultureInfo.InvariantCulture)
    End Sub

End Class
