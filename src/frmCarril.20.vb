' Manages the lane form's shift state. It turns the booth's Turno rows into a table of time ranges
' tagged with a day offset, checks that the shifts chain round the clock, and maps an opening time
' to a shift and shift date. It also loads the newest DetalleTurno row into _sesion and the
' labels, checks for a recorded fund withdrawal, records an authorization, and writes an encrypted
' log line for a closed shift. CargaTurnos fills MatrizTurno and must run before
' CalcularFechaOperacion reads it. Option Compare Text applies to the string comparisons of
' six-digit HHMMSS values here; for equal-length digit strings that order matches time order.
Option Compare Text
Imports System.IO
Imports System.Drawing.Printing
Imports Negocio
Imports Negocio.Entidades
Imports Negocio.Enumeraciones
Imports Peaje.Base
Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

#End Region

    ''' <summary>
    ''' Acts only when OperacionID is 2 or 3. The query returns the newest DetalleTurno row only if
    ''' it is closed (Cerrado=1). When EsFuenteDatosValido rejects the result the method returns and
    ''' FolioApertura stays empty. Exceptions are reported through MostrarExcepcion rather than
    ''' raised.
    ''' </summary>
    Public Sub CrearLogTurnoCierre()
        Try
            If (_sesion.OperacionID = 2 OrElse _sesion.OperacionID = 3) Then
                Dim datos1 As New DataSet
                ' Cleared first so that an early exit leaves no earlier folio in the session.
                _sesion.FolioApertura = ""
                ' The folio joins year, two-digit month and day, lane, body and shift; only the
                ' date has fixed widths.
                _consulta = "select D.TurnoID,D.CasetaID,D.TramoID,D.CarrilID,D.Cuerpo,D.UsuarioID,D.FechaOperacion,D.FechaTurno,D.HoraInicio,
                             D.FechaFin,D.HoraFin,D.Cerrado,D.OperacionID,D.Operacion,Cast(YEAR(D.FechaOperacion) as varchar(4)) 
                            + Right('0' + CAST(MONTH(D.FechaOperacion) AS VARCHAR(2)), 2)
                            + Right('0' + CAST(DAY(D.FechaOperacion) AS VARCHAR(2)), 2) + Cast(D.CarrilID As Varchar(2)) + Cast(Ltrim(Rtrim(D.Cuerpo)) as varchar(2)) + CAST(D.TurnoID As varchar(2))  as Folio
                            From detalleTurno D INNER JOIN Usuario U ON D.UsuarioID=U.UsuarioID where DetalleTurnoID In (Select Max(DetalleTurnoID) From DetalleTurno)  and Cerrado=1"
                datos1 = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

                If Not _conexionDatos.EsFuenteDatosValido(datos1) Then
                    Exit Sub
                End If
                ' The line holds thirteen pipe-separated fields in the query's column order, from
                ' TurnoID to Operacion, leaving out UsuarioID.
                Dim linea As String
                'Construimos la linea con el formato especificado 
                linea = datos1.Tables(0).Rows(0)("TurnoID") & "|" & datos1.Tables(0).Rows(0)("CasetaID") & "|" & datos1.Tables(0).Rows(0)("TramoID") & "|" & datos1.Tables(0).Rows(0)("CarrilID") & "|" & datos1.Tables(0).Rows(0)("Cuerpo") & "|" &
                    datos1.Tables(0).Rows(0)("FechaOperacion") & "|" & datos1.Tables(0).Rows(0)("FechaTurno") & "|" & datos1.Tables(0).Rows(0)("HoraInicio") & "|" &
                    datos1.Tables(0).Rows(0)("FechaFin") & "|" & datos1.Tables(0).Rows(0)("HoraFin") & "|" & datos1.Tables(0).Rows(0)("Cerrado") & "|" &
                datos1.Tables(0).Rows(0)("OperacionID") & "|" & datos1.Tables(0).Rows(0)("Operacion")
                ' Read before Clear, which empties the table the folio comes from.
                _sesion.FolioApertura = datos1.Tables(0).Rows(0)("Folio")
                datos1.Clear()
                _log = New LogTxt
                _encriptar = New Encriptar
                ' The file name is the folio plus "_DT", with no extension, placed under the
                ' session's UnidadUSB path; only the encrypted text is passed to GenerarLog.
                _log.GenerarLog(_encriptar.Encriptar(linea), Path.Combine(_sesion.UnidadUSB, _sesion.FolioApertura & "_DT"))

            End If

        Catch ex As Exception
            MostrarExcepcion(ex.ToString, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Uses only the first Autorizacion row for the session's lane. It inserts a
    ''' DetalleAutorizacion for that user and lane, sets Autorizado=1 on the matching Autorizacion
    ''' row, and stores the user as JefeTurnoID. Actualizar returning anything other than Nothing
    ''' counts as a failure. That shows a notice, but the next step still runs, and JefeTurnoID is
    ''' set either way. There is no Try, so exceptions reach the caller.
    ''' </summary>
    Private Sub GuardarDetalleAutorizacion()
        Dim dtsAutorizacion As New DataSet
        _consulta = "Select * from Autorizacion where CarrilID=" & _sesion.CarrilID
        dtsAutorizacion = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        If Not _conexionDatos.EsFuenteDatosValido(dtsAutorizacion) Then
            _datosAviso.Espera = 2
            _datosAviso.Mensaje = "Autorización no encontrada."
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        Else
            Dim Result = Nothing
            _consulta = "Insert Into DetalleAutorizacion (UsuarioID,CarrilID) values (" & _
                                   dtsAutorizacion.Tables(0).Rows(0)("UsuarioID") & "," & _
                                   dtsAutorizacion.Tables(0).Rows(0)("CarrilID") & ")"
            Result = _conexionDatos.Actualizar(_consulta)
            If Result IsNot Nothing Then
                _datosAviso.Espera = 2
                _datosAviso.Mensaje = "Falla al insertar el detalle de autorizacipon."
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
            End If
            Result = Nothing
            _consulta = "Update Autorizacion Set Autorizado=1 where  UsuarioID=" & dtsAutorizacion.Tables(0).Rows(0)("UsuarioID") & " and CarrilID=" & dtsAutorizacion.Tables(0).Rows(0)("CarrilID")
            Result = _conexionDatos.Actualizar(_consulta)
            If Result IsNot Nothing Then
                _datosAviso.Espera = 2
                _datosAviso.Mensaje = "Falla eliminar la autorización."
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
            End If

            ' Trimmed because the column value may carry padding.
            _sesion.JefeTurnoID = dtsAutorizacion.Tables(0).Rows(0)("UsuarioID").ToString.Trim
            dtsAutorizacion = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Leaves Hilos.MostrarLogin False only when a FONDO operation with RetiroFondo=1 exists for
    ''' the session's operation date, start time and shift; otherwise it sets it True. If parsing or
    ''' the query throws, the flag stays False and the error is shown.
    ''' </summary>
    Private Sub ValidarFondoInicial()
        Try
            Hilos.MostrarLogin = False
            Dim excepcion As Exception = Nothing

            _formato = New Formatos
            _formato.FormatearFecha(_sesion.FechaOperacion)


            Dim fechaSQL As String = _formato.FechaSQL
            ' HoraInicio must be six-digit HHMMSS. For example "073000" becomes "07:30:00", is
            ' parsed to a Date, and then goes through the TimeSpan back to zero-padded "07:30:00"
            ' for the query.
            Dim dtS As Date = Microsoft.VisualBasic.Left(_sesion.HoraInicio, 2) & ":" & _sesion.HoraInicio.Substring(2, 2) & ":" & Microsoft.VisualBasic.Right(_sesion.HoraInicio, 2)
            Dim Hora As New TimeSpan(dtS.Hour.ToString.PadLeft(2, "0"), dtS.Minute.ToString.PadLeft(2, "0"), dtS.Second.ToString.PadLeft(2, "0"))


            _consulta = "Select * From Operacion where FechaOperacion='" & fechaSQL & "' and HoraInicio='" & Hora.Hours.ToString.PadLeft(2, "0") & ":" & Hora.Minutes.ToString.PadLeft(2, "0") & ":" & Hora.Seconds.ToString.PadLeft(2, "0") & "' and TurnoID=" & _sesion.TurnoID & " and TipoOperacion='FONDO' and RetiroFondo=1"

            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            If Not EsFuenteDatosValido(_dataSet) Then
                Hilos.MostrarLogin = True
            End If

            _dataSet = Nothing

        Catch ex As Exception
            MostrarExcepcion(ex.ToString, 2)

        End Try
    End Sub

    ''' <summary>
    ''' Scans MatrizTurno from row 0 and stops at the first row with an empty TurnoID. The first row
    ''' whose inclusive range holds horaApertura sets the session shift, its label and FechaTurno.
    ''' If no row matches, the session is left unchanged. Neither ByRef argument is modified.
    ''' </summary>
    Private Sub CalcularFechaOperacion(ByRef fechaApertura As Date, ByRef horaApertura As String)
        Try
            Dim iMatriz, iMatrizMax As Int16
            iMatrizMax = UBound(MatrizTurno)
            For iMatriz = 0 To iMatrizMax
                If MatrizTurno(iMatriz, 0) = "" Then
                    Exit For
                End If

                'Si se encontro un turno que su hora inicio depende de la fecha de apertura del dia anterior o la mism
                If horaApertura >= MatrizTurno(iMatriz, 1) And horaApertura <= MatrizTurno(iMatriz, 2) Then

                    ' Example: rows ("1","220000","235959","UnDiaDespues") and
                    ' ("1","000000","055959","MismoDia") with horaApertura "230000" match the
                    ' first row, so FechaTurno becomes fechaApertura plus one day.
                    _sesion.TurnoID = MatrizTurno(iMatriz, 0)
                    lblTurno.Text = _sesion.TurnoID
                    If MatrizTurno(iMatriz, 3) = "MismoDia" Then
                        _sesion.FechaTurno = fechaApertura
                    End If
                    If MatrizTurno(iMatriz, 3) = "UnDiaDespues" Then
                        ' Adding or subtracting 1 in the OLE Automation day count moves the date
                        ' by one day and keeps its time of day.
                        _sesion.FechaTurno = System.DateTime.FromOADate(CDbl(fechaApertura.ToOADate) + 1)
                    End If
                    If MatrizTurno(iMatriz, 3) = "UnDiaAntes" Then
                        _sesion.FechaTurno = System.DateTime.FromOADate(CDbl(fechaApertura.ToOADate) - 1)
                    End If
                    ' Stored as MMDDYYYY, with month and day padded to two digits and year to
                    ' four.
                    _sesion.fecha_operStr = _sesion.FechaTurno.Month.ToString.PadLeft(2, "0") + _sesion.FechaTurno.Day.ToString.PadLeft(2, "0") + _sesion.FechaTurno.Year.ToString.PadLeft(4, "0")
                    Exit For

                End If
            Next iMatriz


        Catch ex As Exception
            ' End follows the message, so a failure here terminates the application instead of
            ' returning.
            MostrarExcepcion("Falla  Causa:  " & ex.Message, 2)
            End

        End Try
    End Sub

    ''' <summary>
    ''' Loads the newest DetalleTurno row joined with Usuario into _sesion and the labels. If no row
    ''' comes back, both are left unchanged. MostrarDetectadosPRE and MostrarOrigenTurnoPago run
    ''' whether or not a row was found. Any exception ends the application after the message.
    ''' </summary>
    Private Sub CargarDetalleTurno()
        Try
            Dim consulta As String = "Select *,* From DetalleTurno  Inner join Usuario On DetalleTurno.UsuarioID=Usuario.UsuarioID where DetalleTurnoID =(Select Max(DetalleTurnoID)  From DetalleTurno)"
            Dim datos1 As New DataSet

            datos1 = _conexionDatos.ObtenerFuenteDeDatos(consulta)
            If datos1.Tables(0).Rows.Count > 0 Then
                _sesion.TurnoID = datos1.Tables(0).Rows(0)("TurnoID")
                _sesion.CarrilID = datos1.Tables(0).Rows(0)("CarrilID")
                _sesion.Cuerpo = datos1.Tables(0).Rows(0)("Cuerpo").ToString.Trim.TrimEnd.TrimStart
                _sesion.CuerpoEmergente = datos1.Tables(0).Rows(0)("Cuerpo").ToString.Trim.TrimEnd.TrimStart
                _sesion.UsuarioID = datos1.Tables(0).Rows(0)("UsuarioID")
                _sesion.UsuarioNombre = datos1.Tables(0).Rows(0)("Nombre") & Space(2) & datos1.Tables(0).Rows(0)("ApellidoPaterno")

                _sesion.FechaOperacion = datos1.Tables(0).Rows(0)("fechaOperacion")
                _sesion.FechaTurno = datos1.Tables(0).Rows(0)("fechaTurno")
                _sesion.HoraInicio = datos1.Tables(0).Rows(0)("HoraInicio")

                _sesion.Cerrado = datos1.Tables(0).Rows(0)("Cerrado")
                _sesion.Operacion = datos1.Tables(0).Rows(0)("Operacion")
                _sesion.EstatusCarril = datos1.Tables(0).Rows(0)("EstatusCarril")
                _sesion.OperacionID = datos1.Tables(0).Rows(0)("OperacionID")

                ' Example: Nombre "Aa", ApellidoPaterno "Bb", ApellidoMaterno "Cc" give CRInicial
                ' "ABC" and CRAbreviado "A.Bb".
                _sesion.CRInicial = Microsoft.VisualBasic.Left(datos1.Tables(0).Rows(0)("Nombre").ToString.Trim, 1) & Microsoft.VisualBasic.Left(datos1.Tables(0).Rows(0)("ApellidoPaterno").ToString.Trim, 1) & Microsoft.VisualBasic.Left(datos1.Tables(0).Rows(0)("ApellidoMaterno").ToString.Trim, 1)
                _sesion.CRAbreviado = Microsoft.VisualBasic.Left(datos1.Tables(0).Rows(0)("Nombre").ToString.Trim, 1) & "." & datos1.Tables(0).Rows(0)("ApellidoPaterno").ToString.Trim


                _consulta = String.Empty
                If _sesion.Cerrado Then
                    lblFechaCierreTexto.Text = "Cerrado el día :"
                    ' HoraFin is taken as HHMMSS, so "183045" is shown as "18:30:45" after
                    ' FechaFin.
                    lblFechaCierre.Text = datos1.Tables(0).Rows(0)("FechaFin") & " " & Mid(datos1.Tables(0).Rows(0)("HoraFin"), 1, 2) & ":" & Mid(datos1.Tables(0).Rows(0)("HoraFin"), 3, 2) & ":" & Mid(datos1.Tables(0).Rows(0)("HoraFin"), 5, 2)
                    _sesion.TurnoAbierto = False
                Else
                    _sesion.TurnoAbierto = True
                End If
                lblPlazaCobro.Text = _sesion.CasetaID & Space(2) & _sesion.Caseta

                lblTurno.Text = _sesion.TurnoID
                lblCarril.Text = _sesion.CarrilID & Space(2) & _sesion.Cuerpo
                lblOperador.Text = _sesion.UsuarioID.ToString.Trim.TrimEnd.TrimStart & Space(1) & _sesion.UsuarioNombre
                lblTipoOperacion.Text = _sesion.Operacion
                lblCierraTurno.Text = "Realizar corte,Turno vencido el día: " & vbNewLine & _sesion.FecHrDebeCerrar
                PanelConfiguracion2.Visible = False

                If _sesion.MostrarConfiguracion Then
                    PanelConfiguracion2.Visible = True
                End If
            End If
            datos1.Clear()
            datos1 = Nothing

            MostrarDetectadosPRE()
            MostrarOrigenTurnoPago()

        Catch ex As Exception
            MostrarExcepcion("Falla detalle turno. causa: " & ex.ToString, 2)
            End

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' MostrarOrigen is set False first and becomes True only when EsFuenteDatosValido accepts the
    ''' active CasetaTramo rows other than TramoID 66. Exceptions are swallowed, so any failure
    ''' leaves it False.
    ''' </summary>
    Private Sub MostrarOrigenTurnoPago()
        _sesion.MostrarOrigen = False
        Try


            Dim consulta As String = "Select CT.CasetaID,CT.TramoID,T.Descripcion From CasetaTramo as CT INNER JOIN Tramo T On CT.TramoID=T.TramoID where Activo=1 And CT.TramoID <> 66"
            Dim dtsTramo As New DataSet
            dtsTramo = _conexionDatos.ObtenerFuenteDeDatos(consulta)
            If Not _conexionDatos.EsFuenteDatosValido(dtsTramo) Then
                Exit Sub
            End If
            _sesion.MostrarOrigen = True
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Returns "OK" only for a six-character numeric string with hours up to 23 and minutes and
    ''' seconds up to 59. For example "235960" gives "Error".
    ''' </summary>
    Private Function ValidaHoraAct(hora As String) As String

        If Len(hora) <> 6 Then Return "Error"
        If Not IsNumeric(hora) Then Return "Error"
        If CInt(Mid(hora, 1, 2)) > 23 Or CInt(Mid(hora, 3, 2)) > 59 Or CInt(Mid(hora, 5, 2)) > 59 Then
            Return "Error"
        End If
        Return "OK"

    End Function
    ''' <summary>
    ''' Reads the booth's Turno rows in ascending order of the first column. Both times in each row
    ''' must pass ValidaHoraAct. Each start must be exactly one second after the previous row's end,
    ''' and the last end plus one second must equal the first start, so the shifts cover the day
    ''' with no gap or overlap. An empty table returns "OK".
    ''' </summary>
    Public Function ValidaTurno() As String
        Dim HoraInicial As String = ""
        Dim ContadorTurno As Int16
        Dim HoraFinal As String = ""
        _consulta = "select * from Turno where CasetaID=" & _sesion.CasetaID & " order by 1 asc"
        Dim dtsTurno = Nothing
        dtsTurno = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        Dim TurnoTemp As String = ""
        For Each row As DataRow In dtsTurno.Tables(0).Rows
            If ValidaHoraAct(row("HoraInicio")) = "Error" Or ValidaHoraAct(row("HoraFinal")) = "Error" Then
                Return "Error"
            End If
            ContadorTurno += 1
            If ContadorTurno = 1 Then
                HoraInicial = row("HoraInicio")
            End If

            If ContadorTurno > 1 Then
                ' Rebuilding HHMMSS from Hour, Minute and Second drops the day carry, so an end of
                ' "235959" plus one second becomes "000000" and can match a following midnight
                ' start.
                TurnoTemp = DateAdd(DateInterval.Second, 1, ConvAHora(HoraFinal)).Hour.ToString.PadLeft(2, "0") & DateAdd(DateInterval.Second, 1, ConvAHora(HoraFinal)).Minute.ToString.ToString.PadLeft(2, "0") & DateAdd(DateInterval.Second, 1, ConvAHora(HoraFinal)).Second.ToString.PadLeft(2, "0")
                If ConvAHora(TurnoTemp) <> ConvAHora(row("HoraInicio")) Then
                    Return "Error"
                End If
            End If
            HoraFinal = row("HoraFinal")

            ' Example: 060000-135959, 140000-215959 and 220000-055959 pass, since 055959 plus one
            ' second equals the first start 060000.
            If ContadorTurno = dtsTurno.Tables(0).Rows.Count Then
                TurnoTemp = DateAdd(DateInterval.Second, 1, ConvAHora(row("HoraFinal"))).Hour.ToString.PadLeft(2, "0") & DateAdd(DateInterval.Second, 1, ConvAHora(row("HoraFinal"))).Minute.ToString.ToString.PadLeft(2, "0") & DateAdd(DateInterval.Second, 1, ConvAHora(row("HoraFinal"))).Second.ToString.PadLeft(2, "0")
                If ConvAHora(TurnoTemp) <> ConvAHora(HoraInicial) Then
                    Return "Error"
                End If
            End If


        Next
        Return "OK"
    End Function
    ''' <summary>
    ''' Fills MatrizTurno with one row per shift: TurnoID, start, end, day-offset tag and part
    ''' number. Shifts crossing midnight take two rows. It runs the same Turno query as ValidaTurno.
    ''' The application ends if there are no shifts or if the chain check fails. MatrizTurno must
    ''' have room for the extra rows.
    ''' </summary>
    Private Sub CargaTurnos()
        Try
            Dim Temp As Int16, INDICE As Int16
            Dim TurnoDiaAntes As String = ""
            Dim TurnoHoraAnt As String = ""

            Dim dtsTurno As New DataSet
            Dim consulta As String = "select * from Turno where CasetaID=" & _sesion.CasetaID & " order by 1 asc"

            dtsTurno = _conexionDatos.ObtenerFuenteDeDatos(consulta)
            If Not EsFuenteDatosValido(dtsTurno) Then
                MostrarExcepcion("No existen turnos.", 2)
                End
            End If

            If ValidaTurno() <> "OK" Then
                MostrarExcepcion("Captura de turnos incorrectos", 2)
                End
            End If

            INDICE = 0

            For Each row As DataRow In dtsTurno.Tables(0).Rows

                Temp += 1

                ' The first shift sets the reference: a start at or after "120000" means it
                ' belongs to the previous day, and its start becomes the pivot for tagging the
                ' later shifts.
                If Temp = 1 Then
                    If row("HoraInicio") >= "120000" Then
                        TurnoDiaAntes = "UnDiaAntes"
                    Else
                        TurnoDiaAntes = "MismoDia"
                    End If

                    TurnoHoraAnt = row("HoraInicio")
                End If

                ' A start later than its end means the shift crosses midnight. It is split into
                ' start-235959 (part 1) and 000000-end (part 2). Example: with reference
                ' "MismoDia", a 220000-055959 shift yields "MismoDia" then "UnDiaAntes"; with
                ' reference "UnDiaAntes" it yields "UnDiaDespues" then "MismoDia".
                If row("HoraInicio") > row("HoraFinal") Then
                    MatrizTurno(INDICE, 0) = row("TurnoID").ToString
                    MatrizTurno(INDICE, 1) = row("HoraInicio")
                    MatrizTurno(INDICE, 2) = "235959"
                    MatrizTurno(INDICE, 4) = 1
                    If TurnoDiaAntes = "MismoDia" Then
                        MatrizTurno(INDICE, 3) = "MismoDia"
                    End If
                    If TurnoDiaAntes = "UnDiaAntes" Then
                        MatrizTurno(INDICE, 3) = "UnDiaDespues"
                    End If

                    INDICE = INDICE + 1
                    MatrizTurno(INDICE, 0) = row("TurnoID").ToString
                    MatrizTurno(INDICE, 1) = "000000"
                    MatrizTurno(INDICE, 2) = row("HoraFinal")
                    MatrizTurno(INDICE, 4) = 2
                    If TurnoDiaAntes = "MismoDia" Then
                        MatrizTurno(INDICE, 3) = "UnDiaAntes"
                    End If
                    If TurnoDiaAntes = "UnDiaAntes" Then
                        MatrizTurno(INDICE, 3) = "MismoDia"
                    End If
                Else
                    MatrizTurno(INDICE, 0) = row("TurnoID").ToString
                    MatrizTurno(INDICE, 1) = row("HoraInicio")
                    MatrizTurno(INDICE, 2) = row("HoraFinal")
                    MatrizTurno(INDICE, 4) = 1

                    ' A start at or after the first shift's start is tagged relative to the
                    ' reference, and an earlier start is taken as past midnight. Example: with the
                    ' first shift 220000-055959 (reference "UnDiaAntes"), a shift 060000-135959
                    ' starts before 220000 and is tagged "MismoDia".
                    If TurnoDiaAntes = "MismoDia" And MatrizTurno(INDICE, 1) >= TurnoHoraAnt And MatrizTurno(INDICE, 1) <= "235959" Then
                        MatrizTurno(INDICE, 3) = "MismoDia"
                    End If
                    If TurnoDiaAntes = "MismoDia" And MatrizTurno(INDICE, 1) >= "000000" And MatrizTurno(INDICE, 1) < TurnoHoraAnt Then
                        MatrizTurno(INDICE, 3) = "UnDiaAntes"
                    End If
                    If TurnoDiaAntes = "UnDiaAntes" And MatrizTurno(INDICE, 1) >= TurnoHoraAnt And MatrizTurno(INDICE, 1) <= "235959" Then
                        MatrizTurno(INDICE, 3) = "UnDiaDespues"
                    End If
                    If TurnoDiaAntes = "UnDiaAntes" And MatrizTurno(INDICE, 1) >= "000000" And MatrizTurno(INDICE, 1) < TurnoHoraAnt Then
                        MatrizTurno(INDICE, 3) = "MismoDia"
                    End If

                End If

                INDICE = INDICE + 1

            Next row
            dtsTurno.Clear()
            dtsTurno = Nothing
        Catch ex As Exception
            MostrarExcepcion("Falla carga turno causa: " & ex.ToString, 2)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a time-of-day Date from six-digit HHMMSS by converting each two-character part to a
    ''' number, so "140000" gives 14:00:00. Non-numeric input makes the conversion throw.
    ''' </summary>
    Private Function ConvAHora(ByVal Hora As String) As Date
        ConvAHora = TimeSerial(Mid(Hora, 1, 2), Mid(Hora, 3, 2), Mid(Hora, 5, 2))
    End Function

#Region " Definicion de propiedades "

#End Region

End Class
