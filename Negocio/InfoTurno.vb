''' <summary>
''' When a shift must close, from the lane's shift matrix (frmCarril.CargaTurnos). Each matrix row
''' is one stretch of a shift within a calendar day: TurnoID, start and end as HHmmss, how the
''' shift date relates to that day ("MismoDia", "UnDiaDespues": the shift date is the next day,
''' "UnDiaAntes": the previous day) and the part (1, or 2 for the after-midnight part of a shift
''' that crosses midnight). Rows with an empty TurnoID are unused.
''' </summary>
Public Class InfoTurno

    Public Property Turnos As String(,)

    ''' <summary>
    ''' Date and time the shift of that shift date ends: the end of its last part, on the calendar
    ''' day of that part. Throws when the matrix has no such shift.
    ''' </summary>
    Public Function FecHoraFinal(fechaTurno As Date, turnoID As Integer) As Date
        Dim fila As Integer = -1
        For i As Integer = 0 To Turnos.GetUpperBound(0)
            If String.IsNullOrEmpty(Turnos(i, 0)) Then Exit For
            If Turnos(i, 0).Trim() = CStr(turnoID) AndAlso (fila < 0 OrElse Val(Turnos(i, 4)) > Val(Turnos(fila, 4))) Then
                fila = i
            End If
        Next
        If fila < 0 Then Throw New ArgumentException("Turno no configurado: " & turnoID)

        Dim dia As Date = fechaTurno.Date
        Select Case Turnos(fila, 3)
            Case "UnDiaDespues"
                dia = dia.AddDays(-1)
            Case "UnDiaAntes"
                dia = dia.AddDays(1)
        End Select
        Dim fin As String = Turnos(fila, 2)
        Return dia.Add(New TimeSpan(CInt(fin.Substring(0, 2)), CInt(fin.Substring(2, 2)), CInt(fin.Substring(4, 2))))
    End Function

End Class
