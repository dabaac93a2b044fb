' Drives a toll lane's relay board and the shift-change sequence. ActivarRelevador and
' ActivarComandoEspecial send text commands to a board of brand "NANO1", either through a socket
' or through EnviaPtoTarjeta. RealizarCorteTurno closes the latest open DetalleTurno row, prints
' the lane strip and/or TXT through ImprimirTiraCarril, and then inserts a new DetalleTurno row
' for the incoming user. CrearLogTurno writes an encrypted record of the open shift to the folder
' in _sesion.UnidadUSB. These methods share state in _sesion, _consulta, _dataSet, _datosAviso and
' _frmAviso, so the order of calls inside RealizarCorteTurno matters.
Option Compare Text

Imports System.Threading

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends one relay command built from the board's prefix, the relay number and the action, and
    ''' optionally echoes it to txtTexto with the current time.
    ''' </summary>
    Public Sub ActivarRelevador(numeroRelevador As String, accion As String, tipoRelevador As String, duracion As Integer, porIP As Boolean)
        If _iniLog.MostarLogRelevador = 1 Then
            txtTexto.AppendText(numeroRelevador + " " + accion + " " + tipoRelevador + Space(1) + Now.ToString("HH:mm:ss") + ControlChars.NewLine)
        End If
        ' Under Option Compare Text this Select Case ignores case, so "nano1" also matches. For
        ' any other brand the method does nothing.
        Select Case _tarjeta.Marca
            Case "NANO1"
                If porIP Then
                    Try
                        ' _ultimoEvento records the time of the last command before it is sent, on
                        ' both the socket path and the port path.
                        _ultimoEvento = Now
                        _socketTarjeta.EnviarDatos(_tarjeta.comandoPrefijo + numeroRelevador + accion)
                    Catch ex As Exception
                        ' A socket failure is only shown to the user, and the pause below still
                        ' runs.
                        MostrarExcepcion(ex.Message, 2)
                    End Try

                    ' Blocks the calling thread for duracion milliseconds after each socket
                    ' command, giving the relay time to act before the caller continues.
                    Thread.Sleep(duracion)
                Else
                    _ultimoEvento = Now
                    ' With ComandoConEspacio = 1, a space separates the prefix from the relay
                    ' number and no pause follows. For prefix P, relay "3" and action "1", this
                    ' sends "P 31". Otherwise it sends "P31" and then waits duracion milliseconds.
                    If _iniLog.ComandoConEspacio = 1 Then
                        EnviaPtoTarjeta(_tarjeta.comandoPrefijo + " " + numeroRelevador + accion)
                    Else
                        EnviaPtoTarjeta(_tarjeta.comandoPrefijo + numeroRelevador + accion)
                        Thread.Sleep(duracion)
                    End If
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Sends accion exactly as given, with no prefix or relay number, for board commands that do
    ''' not fit the relay format.
    ''' </summary>
    Public Sub ActivarComandoEspecial(accion As String, duracion As Integer, porIP As Boolean)
        Select Case _tarjeta.Marca
            Case "NANO1"
                ' Only the socket path updates _ultimoEvento and waits duracion milliseconds
                ' afterward.
                If porIP = True Then
                    _ultimoEvento = Now
                    _socketTarjeta.EnviarDatos(accion)
                    Thread.Sleep(duracion)
                Else
                    ' Both branches send the same text with no space handling and no pause, so
                    ' ComandoConEspacio has no effect here.
                    If _iniLog.ComandoConEspacio = 1 Then
                        EnviaPtoTarjeta(accion)
                    Else
                        EnviaPtoTarjeta(accion)
                    End If
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Produces the end-of-shift output for the most recently closed DetalleTurno row. It can print
    ''' a strip through GenerarArqueo and/or create a TXT through GenerarTXT. It depends on
    ''' RealizarCorteTurno having already stored the previous operation in _sesion.OpercionAnterior.
    ''' </summary>
    Private Sub ImprimirTiraCarril()
        Try
            ' Runs only when the shift just closed was ANTICIPADO or EMERGENTE, compared after
            ' trimming and uppercasing. VB's Or evaluates both sides. A Nothing value would throw
            ' and end up in the Catch below.
            If _sesion.OpercionAnterior.ToUpper.Trim = "ANTICIPADO" Or _sesion.OpercionAnterior.ToUpper.Trim = "EMERGENTE" Then
                If _sesion.ImprimirTira Then
                    ' Selects the single closed row with the highest DetalleTurnoID. The outer
                    ' ORDER BY has no effect on a one-row result.
                    _consulta = "select DetalleTurnoID as ID,TurnoID,CarrilID,Cuerpo,UsuarioID,FechaOperacion as FechaInicio,HoraInicio,FechaFin,HoraFin,Operacion From DetalleTurno where DetalleTurnoID In (Select Max(DetalleTurnoID) as DetalleTurnoID From DetalleTurno where Cerrado=1) order by DetalleTurnoID desc"
                    Dim _dataSetCorteTurno As New DataSet
                    _dataSetCorteTurno = Me._conexionDatos.ObtenerFuenteDeDatos(_consulta)
                    ' If no closed row exists, the method logs the reason and returns. Exit Sub
                    ' also skips the TXT step below.
                    If Not Me._conexionDatos.EsFuenteDatosValido(_dataSetCorteTurno) Then
                        MostrarExcepcion("No se generó la tira de carril. Causa: No existen eventos.", 2)
                        _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, "No se generó la tira de carril. Causa: No existen eventos.", _sesion.CarrilID, _sesion.Cuerpo)
                        Exit Sub
                    Else
                        _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, "Genera tira carril", _sesion.CarrilID, _sesion.Cuerpo)
                        ' The printer brand has to be placed in the session before OperacionCarril
                        ' builds the ticket from it.
                        _sesion.MarcaImpresora = _marcaImpresora
                        Me.Cursor = Cursors.WaitCursor
                        With _sesion
                            Dim _sesionTiraCorte As Negocio.Entidades.Sesion
                            _sesionTiraCorte = New Negocio.Entidades.Sesion
                            _sesionTiraCorte = _sesion
                            Dim _hora As String = ""
                            ' All values are read from the first row only. Columns come from the
                            ' query's aliases, so FechaInicio is FechaOperacion.
                            _sesionTiraCorte.TurnoID = _dataSetCorteTurno.Tables(0).Rows(0)("TurnoID")

                            _sesionTiraCorte.CarrilID = _dataSetCorteTurno.Tables(0).Rows(0)("CarrilID")
                            _sesionTiraCorte.Cuerpo = _dataSetCorteTurno.Tables(0).Rows(0)("Cuerpo").ToString.Trim().TrimEnd.TrimStart
                            _sesionTiraCorte.UsuarioID = _dataSetCorteTurno.Tables(0).Rows(0)("UsuarioID").ToString.Trim.TrimEnd.TrimStart
                            _sesionTiraCorte.FechaOperacion = CDate(_dataSetCorteTurno.Tables(0).Rows(0)("FechaInicio"))

                            _hora = _dataSetCorteTurno.Tables(0).Rows(0)("HoraInicio").ToString.Trim.TrimEnd.TrimStart
                            ' HoraInicio is stored as six digits HHMMSS and is turned into
                            ' HH:MM:SS, for example "073015" to "07:30:15". A value shorter than
                            ' four characters makes Substring throw, which ends in the outer
                            ' Catch.
                            _sesionTiraCorte.HoraInicio = Microsoft.VisualBasic.Left(_hora, 2) + ":" + _hora.Substring(2, 2) + ":" + Microsoft.VisualBasic.Right(_hora, 2)
                            _sesionTiraCorte.FechaFin = CDate(_dataSetCorteTurno.Tables(0).Rows(0)("FechaFin"))
                            _hora = _dataSetCorteTurno.Tables(0).Rows(0)("HoraFin").ToString.Trim.TrimEnd.TrimStart
                            _sesionTiraCorte.HoraFin = Microsoft.VisualBasic.Left(_hora, 2) + ":" + _hora.Substring(2, 2) + ":" + Microsoft.VisualBasic.Right(_hora, 2)
                            _sesionTiraCorte.TipoReporte = "tira"

                            _sesionTiraCorte.dsCancelados = _sesion.dsCancelados
                            ' The dataset is emptied only after every needed value has been copied
                            ' into the session.
                            _dataSetCorteTurno.Clear()

                            ' Clears the barcode held by _ticktes before the strip is generated.
                            _ticktes.CodigoBarras = ""
                            Dim _operar As Negocio.OperacionCarril
                            _operar = New Negocio.OperacionCarril(_sesionTiraCorte)
                            ' GenerarArqueo returns the strip text. Null or empty means failure,
                            ' and the reason is then in _operar._estatusTexto.
                            Dim _ticket As String = _operar.GenerarArqueo
                            ' Both outcomes ask the operator to cut the paper, but only a
                            ' non-empty ticket is actually printed through ImprimeBoleto.
                            If String.IsNullOrEmpty(_ticket) Then
                                _sesion.descripcion = "Falla al generar tira Carril Causa: " + _operar._estatusTexto
                                _datosAviso.Espera = 3
                                _datosAviso.Mensaje = "Favor de cortar la tira de carril"
                                _frmAviso = New frmAviso()
                                _frmAviso.ShowDialog()

                            Else
                                _sesion.descripcion = "Imprime Tira carril"
                                ImprimeBoleto(_ticket, "", 0)
                                _datosAviso.Espera = 3
                                _datosAviso.Mensaje = "Favor de cortar la tira de carril"
                                _frmAviso = New frmAviso()
                                _frmAviso.ShowDialog()
                            End If

                            ' Logs either the failure text or "Imprime Tira carril", then clears
                            ' descripcion so later log entries do not reuse it.
                            _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, _sesion.descripcion, _sesion.CarrilID, _sesion.Cuerpo)
                            _sesion.descripcion = ""
                            _sesionTiraCorte = Nothing

                            Me.Cursor = Cursors.Default

                        End With

                    End If
                End If
                ' The TXT step does not depend on ImprimirTira. It runs again with the same query
                ' and the same field mapping, but sets TipoReporte to "txt".
                If (_sesion.GenerarTXT) Then
                    _consulta = "Select DetalleTurnoID As ID,TurnoID,CarrilID,Cuerpo,UsuarioID,FechaOperacion As FechaInicio,HoraInicio,FechaFin,HoraFin,Operacion From DetalleTurno where DetalleTurnoID In (Select Max(DetalleTurnoID) As DetalleTurnoID From DetalleTurno where Cerrado=1) order by DetalleTurnoID desc"
                    Dim _dataSetCorteTurno As New DataSet
                    _dataSetCorteTurno = Me._conexionDatos.ObtenerFuenteDeDatos(_consulta)
                    ' Unlike the strip step, this failure is shown in a frmAviso dialog that waits
                    ' about three seconds, not through MostrarExcepcion.
                    If Not Me._conexionDatos.EsFuenteDatosValido(_dataSetCorteTurno) Then
                        _datosAviso.Espera = 3
                        _datosAviso.Mensaje = "No se generó el TXT . Causa: No existen eventos."
                        _frmAviso = New frmAviso()
                        _frmAviso.ShowDialog()
                        _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, "No se generó el TXT. Causa: No existen eventos.", _sesion.CarrilID, _sesion.Cuerpo)
                        Exit Sub
                    Else
                        _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, "Genera TXT", _sesion.CarrilID, _sesion.Cuerpo)
                        Me.Cursor = Cursors.WaitCursor
                        With _sesion
                            Dim _sesionTiraCorte As Negocio.Entidades.Sesion
                            _sesionTiraCorte = New Negocio.Entidades.Sesion
                            _sesionTiraCorte = _sesion
                            Dim _hora As String = ""
                            _sesionTiraCorte.TurnoID = _dataSetCorteTurno.Tables(0).Rows(0)("TurnoID")

                            _sesionTiraCorte.CarrilID = _dataSetCorteTurno.Tables(0).Rows(0)("CarrilID")
                            _sesionTiraCorte.Cuerpo = _dataSetCorteTurno.Tables(0).Rows(0)("Cuerpo").ToString.Trim().TrimEnd.TrimStart
                            _sesionTiraCorte.UsuarioID = _dataSetCorteTurno.Tables(0).Rows(0)("UsuarioID").ToString.Trim.TrimEnd.TrimStart
                            _sesionTiraCorte.FechaOperacion = CDate(_dataSetCorteTurno.Tables(0).Rows(0)("FechaInicio"))

                            _hora = _dataSetCorteTurno.Tables(0).Rows(0)("HoraInicio").ToString.Trim.TrimEnd.TrimStart
                            _sesionTiraCorte.HoraInicio = Microsoft.VisualBasic.Left(_hora, 2) + ":" + _hora.Substring(2, 2) + ":" + Microsoft.VisualBasic.Right(_hora, 2)
                            _sesionTiraCorte.FechaFin = CDate(_dataSetCorteTurno.Tables(0).Rows(0)("FechaFin"))
                            _hora = _dataSetCorteTurno.Tables(0).Rows(0)("HoraFin").ToString.Trim.TrimEnd.TrimStart
                            _sesionTiraCorte.HoraFin = Microsoft.VisualBasic.Left(_hora, 2) + ":" + _hora.Substring(2, 2) + ":" + Microsoft.VisualBasic.Right(_hora, 2)
                            _sesionTiraCorte.TipoReporte = "txt"


                            _dataSetCorteTurno.Clear()

                            Dim _operar As Negocio.OperacionCarril
                            _operar = New Negocio.OperacionCarril(_sesionTiraCorte)
                            ' GenerarTXT follows the same rule as GenerarArqueo: an empty result
                            ' is a failure. On success only a log entry is written and nothing is
                            ' printed.
                            Dim _ticket As String = _operar.GenerarTXT
                            If String.IsNullOrEmpty(_ticket) Then
                                _sesion.descripcion = "Falla al generar TXT Causa: " + _operar._estatusTexto
                                _datosAviso.Espera = 3
                                _datosAviso.Mensaje = "Falla al generar TXT Causa: " + _operar._estatusTexto
                                _frmAviso = New frmAviso()
                                _frmAviso.ShowDialog()

                            Else
                                _sesion.descripcion = "Genera TXT"
                            End If


                            _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, _sesion.descripcion, _sesion.CarrilID, _sesion.Cuerpo)
                            _sesion.descripcion = ""
                            _sesionTiraCorte = Nothing

                            Me.Cursor = Cursors.Default

                        End With

                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception in either step, including a bad time string, is reported as a strip
            ' failure.
            MostrarExcepcion("No se generó la tira de carril. Causa: " + ex.Message, 2)
        End Try

    End Sub

    ''' <summary>
    ''' Performs a shift cut. NumCR_Tecl is the user ID of the person taking over the lane. It first
    ''' sends pending POS payments. If the latest DetalleTurno row is still open, it closes it and
    ''' produces the strip. It then inserts a new DetalleTurno row and reloads the form's shift
    ''' state.
    ''' </summary>
    Private Sub RealizarCorteTurno(NumCR_Tecl As String)

        Dim _horaFin As DateTime
        ' Cleared first so ImprimirTiraCarril acts only on an operation read during this call.
        _sesion.OpercionAnterior = String.Empty
        Try

            ' Paid rows in AforoTemporal are sent with EnviarTransacciones and then marked by
            ' MarcarPagadoAforo. This happens only when the lane is POS or POS is simulated, and
            ' only if such rows exist.
            If _sesion.Aforo = "POS" Or Me._iniLog.simulaPOS = 1 Then
                'Transacciones
                _consulta = "Select * From AforoTemporal where Pagado=1"
                _dataSet = New DataSet
                _dataSet = Me._conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If EsFuenteDatosValido(_dataSet) Then
                    Me.Cursor = Cursors.WaitCursor
                    EnviarTransacciones()

                    MarcarPagadoAforo()
                    _dataSet.Clear()
                    _dataSet = Nothing
                    Me.Cursor = Cursors.Default
                End If
            End If
            'ACTUALIZAR DETALLE
            _consulta = " Select *,* From DetalleTurno  Inner join Usuario On DetalleTurno.UsuarioID=Usuario.UsuarioID where DetalleTurnoID =(Select Max(DetalleTurnoID)  From DetalleTurno)"
            _dataSet = New DataSet
            _dataSet = Me._conexionDatos.ObtenerFuenteDeDatos(_consulta)

            If EsFuenteDatosValido(_dataSet) Then
                _sesion.OpercionAnterior = _dataSet.Tables(0).Rows(0)("Operacion").ToString.Trim
                _sesion.OpercionIDAnterior = _dataSet.Tables(0).Rows(0)("OperacionID").ToString.Trim
                _sesion.UsuarioIDAnterior = _dataSet.Tables(0).Rows(0)("UsuarioID").ToString.TrimEnd.TrimStart
                ' Cerrado is read before any update. The value from before the cut is what later
                ' decides TurnoAbierto.
                _sesion.Cerrado = _dataSet.Tables(0).Rows(0)("Cerrado")
                _sesion.UsuarioNombreAnterior = _dataSet.Tables(0).Rows(0)("Nombre") + Space(1) + _dataSet.Tables(0).Rows(0)("ApellidoPaterno")
                ' The close branch runs only when the latest row is still open.
                If Not _sesion.Cerrado Then
                    With _sesion
                        Dim FHAC As DateTime = Now
                        .FechaFin = FHAC.Date
                        ' HoraFin is zero-padded HHMMSS, so 9:05:07 becomes "090507".
                        .HoraFin = FHAC.Hour.ToString.PadLeft(2, "0") & FHAC.Minute.ToString.PadLeft(2, "0") & FHAC.Second.ToString.PadLeft(2, "0")
                        Dim FO As String = _sesion.FechaOperacion
                        Dim FT As String = _sesion.FechaTurno
                        _formato.FormatearFecha(_sesion.FechaFin)
                        ' FolioCierre joins the numeric date from _formato, HoraFin, CasetaID,
                        ' TramoID, CarrilID and Cuerpo, with no separators.
                        .FolioCierre = _formato.FechaNumerica + .HoraFin + CStr(_sesion.CasetaID) + CStr(_sesion.TramoID) + CStr(_sesion.CarrilID) + .Cuerpo
                        Dim exc2 As System.Exception = Nothing
                        _sesion.OpercionAnterior = _dataSet.Tables(0).Rows(0)("Operacion")
                        _sesion.OpercionIDAnterior = _dataSet.Tables(0).Rows(0)("OperacionID")
                        Dim _hora As String = FHAC.Hour.ToString.PadLeft(2, "0") & FHAC.Minute.ToString.PadLeft(2, "0") & FHAC.Second.ToString.PadLeft(2, "0")
                        ' Writes the end date, end time and closing folio into the open row. A
                        ' returned exception means the update failed. The method then stops before
                        ' any new shift is opened.
                        exc2 = _conexionDatos.ActualizarDetalleTurno(_dataSet.Tables(0).Rows(0)("DetalleTurnoID"), FHAC.Date, _hora, _sesion.FolioCierre)

                        If exc2 IsNot Nothing Then
                            MostrarExcepcion("Falla al realizar el corte, causa:" & exc2.Message, 2)
                            Exit Sub
                        End If
                        _sesion.descripcion = "Carril cerrado el día " & CStr(FHAC.Date) & " a las " & _hora

                        _esInsertar = False
                        _datosAviso.Espera = 1
                        _datosAviso.Mensaje = _sesion.descripcion
                        If _sesion.AccionRemota Then
                            ActualizarSolicitudRemoto()
                        End If

                        ' The closing log and the "DE" detection entry are written before the
                        ' notice dialog, so they are saved even if the operator is slow to dismiss
                        ' it.
                        CrearLogTurnoCierre()
                        _conexionDatos.GuardarDetectadosTemporal(1, Now, "DE")

                        _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, .descripcion, _sesion.CarrilID, _sesion.Cuerpo)

                        _frmAviso = New frmAviso()
                        _frmAviso.ShowDialog()

                        If Me._iniLog.MostrarCancelados = 1 Then
                            LLamarCancelacion()
                        End If

                        ' The strip is generated here, after the row has been marked closed, so
                        ' its query for the newest closed row finds this shift. It uses
                        ' OpercionAnterior as set just above.
                        ImprimirTiraCarril()

                        ' The new shift starts one second after the close time, so its start never
                        ' equals the previous row's end.
                        _horaFin = DateAdd(DateInterval.Second, 1, FHAC)
                        _sesion.TurnoAbierto = False
                        CargarDetalleTurno()
                        ' When the same cashier continues, the method returns after
                        ' AbreCierraTurno and no new DetalleTurno row is inserted. Otherwise it
                        ' goes on to open a new shift.
                        If _corte.MismoCajero Then

                            AbreCierraTurno()
                            Exit Sub

                        Else

                            AbreCierraTurno()

                        End If
                        _dataSet = Nothing
                    End With

                End If
            End If


            ' Clears the end values so the new row is inserted with no end date and an empty
            ' HoraFin.
            _sesion.FechaFin = Nothing
            _sesion.HoraFin = String.Empty
            _sesion.UsuarioID = NumCR_Tecl
            ' A previous user of Nothing is compared as "". If the same user takes over a row that
            ' was already closed before this call, TurnoAbierto becomes False. In every other case
            ' it becomes True.
            If CStr(IIf(_sesion.UsuarioIDAnterior Is Nothing, "", _sesion.UsuarioIDAnterior)).Trim.TrimEnd.TrimStart = NumCR_Tecl.ToString.Trim Then
                If _sesion.Cerrado Then
                    _sesion.TurnoAbierto = False
                Else
                    _sesion.TurnoAbierto = True
                End If
            Else
                _sesion.TurnoAbierto = True
            End If

            ' EstatusCarril is "N" for open or "X" for closed, followed by Cuerpo, for example "N"
            ' plus the body code.
            _sesion.EstatusCarril = IIf(_sesion.TurnoAbierto, "N", "X") & _sesion.Cuerpo
            Dim fechahora As DateTime
            With _sesion
                ' _horaFin still holds the default DateTime when no close happened in this call.
                ' In that case the new shift starts now rather than one second after a close.
                If _horaFin = Nothing Then
                    fechahora = Now
                    .FechaOperacion = fechahora.Date
                    .HoraInicio = fechahora.Hour.ToString.PadLeft(2, "0") & fechahora.Minute.ToString.PadLeft(2, "0") & fechahora.Second.ToString.PadLeft(2, "0")
                Else
                    fechahora = _horaFin
                    .FechaOperacion = fechahora.Date
                    .HoraInicio = fechahora.Hour.ToString.PadLeft(2, "0") & fechahora.Minute.ToString.PadLeft(2, "0") & fechahora.Second.ToString.PadLeft(2, "0")
                End If


            End With
            ' CalcularFechaOperacion receives the start date and HHMMSS time and may set the
            ' session's operating date fields.
            CalcularFechaOperacion(fechahora.Date, fechahora.Hour.ToString.PadLeft(2, "0") & fechahora.Minute.ToString.PadLeft(2, "0") & fechahora.Second.ToString.PadLeft(2, "0"))
            ' Shows the start as a short date plus HH:MM:SS, cut from the six-digit HoraInicio.
            LblFecHrIni.Text = _sesion.FechaOperacion.ToShortDateString & " " & Mid(_sesion.HoraInicio, 1, 2) & ":" & Mid(_sesion.HoraInicio, 3, 2) & ":" & Mid(_sesion.HoraInicio, 5, 2)
            Dim ObjFecha As New Negocio.InfoTurno With {.Turnos = MatrizTurno}

            ' FecHrDebeCerrar is the time the new shift should end, worked out from the shift
            ' table MatrizTurno, FechaTurno and TurnoID.
            _sesion.FecHrDebeCerrar = ObjFecha.FecHoraFinal(_sesion.FechaTurno, _sesion.TurnoID)

            'OBTENER DATOS DEL CARRIL
            _consulta = "Select Top 1 Operacion,OperacionID From Carril where Activo=1;"
            _dataSet = New DataSet
            _dataSet = Me._conexionDatos.ObtenerFuenteDeDatos(_consulta)
            ' Without an active Carril row the lane cannot be opened. After the message, End
            ' terminates the whole application.
            If EsFuenteDatosValido(_dataSet) Then
            Else
                MostrarExcepcion("Falla al realizar el corte,Datos de carril no es válido.", 2)
                End
            End If
            _sesion.OperacionID = _dataSet.Tables(0).Rows(0)("OperacionID").ToString
            _sesion.Operacion = _dataSet.Tables(0).Rows(0)("Operacion").ToString
            Dim exc As System.Exception
            ' Inserts the new shift row. FecHrDebeCerrar is passed as text in "yyyy-MM-dd
            ' HH:mm:ss" format.
            exc = _conexionDatos.GuardarDatosDetalleTurno(_sesion.Cuerpo, _sesion.CasetaID, _sesion.TurnoID, _sesion.FechaOperacion.Date, _sesion.FechaTurno.Date, _sesion.HoraInicio,
                                                                                   _sesion.HoraFin, _sesion.EstatusCarril, _sesion.CarrilID, _sesion.TramoID, _sesion.UsuarioID, _sesion.FolioCierre,
                                                                                   0, _sesion.Operacion, _sesion.OperacionID, _sesion.JefeTurnoID, _sesion.FecHrDebeCerrar.ToString("yyyy-MM-dd HH:mm:ss"))
            ' "inicia nuevo Turno" is logged before exc is checked, so it appears even when the
            ' insert failed. In that case a failure entry follows and the application ends.
            _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, "inicia nuevo Turno", _sesion.CarrilID, _sesion.Cuerpo)
            If exc IsNot Nothing Then
                _sesion.Msj = "Falla al generar corte: Causa: " & exc.Message
                _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                MostrarExcepcion(_sesion.Msj, 2)
                End
            End If
            If _sesion.AccionRemota Then

                ActualizarSolicitudRemoto()
            End If


            ' When an initial fund is pending and required, it is recorded through RealizarRetiro.
            ' If the amount is zero, a second call records it as RETIRO/RET with the last argument
            ' set to True.
            If _corte.FondoInicialPendiente And _sesion.SolicitarFondoInicial Then
                RealizarRetiro(_corte.Importe, _corte.TipoMoneda, _corte.Pago, _corte.PagoID, False, False)
                If _corte.Importe = 0 Then
                    _corte.Pago = "RETIRO"
                    _corte.PagoID = "RET"

                    RealizarRetiro(_corte.Importe, _corte.TipoMoneda, _corte.Pago, _corte.PagoID, False, True)
                End If

            End If
            _esInsertar = False
            _sesion.descripcion = "Carril abierto el día " + CStr(_sesion.FechaOperacion) + " a las " + _sesion.HoraInicio + " operado como " + _sesion.Operacion
            _datosAviso.Espera = 1
            _datosAviso.Mensaje = _sesion.descripcion
            _frmAviso = New frmAviso()
            _frmAviso.ShowDialog()
            exc = Nothing
            ' Saves an alarm of type 3 with the opening description. A failure here is only logged
            ' and does not stop the shift.
            exc = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 3, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If exc IsNot Nothing Then
                _conexionDatos.GuardarDatosLog(Me._sesion.UsuarioID, 13, "Falla al guardar alarma. Causa: " & exc.Message, _sesion.CarrilID, _sesion.Cuerpo)
            End If

            ' Manual marking is disabled while the shift state is reloaded. The Catch re-enables
            ' it if any step throws.
            Me.Cursor = Cursors.WaitCursor
            PanelMarcacionManual.Enabled = False
            ' CrearLogTurno must run after the insert, because it reads the newest DetalleTurno
            ' row and requires it to be open.
            CrearLogTurno()
            CargarDetalleTurno()
            AbreCierraTurno()
            CargarDatosCarril()
            CargarTickts()
            ContabilizarCobros()
            ' ResetBaseMySQL runs only when the session asks for tariffs to be updated.
            If _sesion.ActualizarTarifas Then
                ResetBaseMySQL()
            End If

            Me.Cursor = Cursors.Default
            PanelMarcacionManual.Enabled = True

            ' An auditor whose shift ended closed is sent back to frmInicio instead of staying on
            ' the lane form.
            If Not _sesion.TurnoAbierto And _sesion.EsAuditor Then
                Me.Close()
                frmInicio.Show()
            End If

        Catch ex As Exception
            ' Restores the cursor and the panel so a failed cut does not leave the form locked.
            Me.Cursor = Cursors.Default
            PanelMarcacionManual.Enabled = True
            MostrarExcepcion("Falla al realizar corte. Causa:" + ex.Message, 5)
        End Try

    End Sub

    ''' <summary>
    ''' For anticipated or emergency operation (OperacionID 2 or 3), writes the still-open newest
    ''' shift as an encrypted, pipe-delimited line to a file named after its opening folio in
    ''' _sesion.UnidadUSB.
    ''' </summary>
    Public Sub CrearLogTurno()
        Try
            If _sesion.OperacionID = 2 OrElse _sesion.OperacionID = 3 Then 'Anticipado o Emergente
                Dim _dataSetTurno As New DataSet
                _sesion.FolioApertura = ""
                'ACTUALIZAR DETALLE
                _consulta = "select D.TurnoID,D.CasetaID,D.TramoID,D.CarrilID,D.Cuerpo,D.UsuarioID,D.FechaOperacion,D.FechaTurno,D.HoraInicio,
                             D.FechaFin,D.HoraFin,D.Cerrado,D.OperacionID,D.Operacion,Cast(YEAR(D.FechaOperacion) as varchar(4)) 
                            + Right('0' + CAST(MONTH(D.FechaOperacion) AS VARCHAR(2)), 2)
                            + Right('0' + CAST(DAY(D.FechaOperacion) AS VARCHAR(2)), 2) + Cast(D.CarrilID As Varchar(2)) + Cast(Ltrim(Rtrim(D.Cuerpo)) as varchar(2)) + CAST(D.TurnoID As varchar(2))  as Folio
                            From detalleTurno D INNER JOIN Usuario U ON D.UsuarioID=U.UsuarioID where DetalleTurnoID In (Select Max(DetalleTurnoID) From DetalleTurno)  and Cerrado=0"
                ' The query builds Folio from year, two-digit month and day, then lane, body and
                ' shift. So month 3 and day 5 contribute "0305". It returns a row only when the
                ' latest detail row is still open (Cerrado=0).
                _dataSetTurno = Me._conexionDatos.ObtenerFuenteDeDatos(_consulta)

                ' An empty result means the newest row is already closed, so nothing is written
                ' and FolioApertura stays empty.
                If Not Me._conexionDatos.EsFuenteDatosValido(_dataSetTurno) Then
                    Exit Sub
                Else

                    ' Fields are joined with "|" in a fixed order, from TurnoID through Operacion.
                    ' Dates are rendered by VB's default string conversion.
                    Dim CadenaTurno As String = _dataSetTurno.Tables(0).Rows(0)("TurnoID") & "|" & _dataSetTurno.Tables(0).Rows(0)("CasetaID") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("TramoID") & "|" & _dataSetTurno.Tables(0).Rows(0)("CarrilID") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("Cuerpo") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("FechaOperacion") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("FechaTurno") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("HoraInicio") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("FechaFin") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("HoraFin") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("Cerrado") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("OperacionID") & "|" &
                _dataSetTurno.Tables(0).Rows(0)("Operacion")

                    _sesion.FolioApertura = _dataSetTurno.Tables(0).Rows(0)("Folio")

                    _dataSetTurno.Clear()
                    ' The file is checked as Folio + "_DT.dat". When it already exists, it is left
                    ' unchanged and nothing new is written for that shift.
                    If Not System.IO.File.Exists(System.IO.Path.Combine(_sesion.UnidadUSB, _sesion.FolioApertura + "_DT.dat")) Then
                        _log = New Negocio.LogTxt
                        _encriptar = New Negocio.Encriptar

                        ' The encrypted line is written through LogTxt to the folio-based path in
                        ' the UnidadUSB folder.
                        _log.GenerarLog(_encriptar.Encriptar(CadenaTurno), System.IO.Path.Combine(_sesion.UnidadUSB, _sesion.FolioApertura + "_DT"))
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors such as a missing UnidadUSB folder are shown to the user and do not stop the
            ' calling shift cut.
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub
End Class
