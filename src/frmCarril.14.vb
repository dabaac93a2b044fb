' Drives a toll lane's barrier and I/O board from the form. ProcesarEntradaTarjeta logs each
' string the board sends, folds any "E" followed later by "1" into the token "E1", and dispatches
' on the token. In PRECR mode, an "E1" first consumes one queued entry of _tablaCobrados if any
' exists. Otherwise it takes the oldest DetectadosPRE row, or a default T01M record when that
' table is empty, reprices it under pago "ELU", saves it through GuardarDatosAforoTemporal_DE,
' closes the oldest open DetectadosPRELog row and refreshes the counters and the pending list.
' "EP1"/"EP0" answer the tag panel through the ExclusivoTagPanel relay from that same oldest
' DetectadosPRE row; ProcesarBajaBarrera closes the barrier and resets presence state, and
' ActualizarPlacasPost writes a late plate read onto the newest IAV Aforo row. Option Compare Text
' makes every string = and Select Case comparison here case-insensitive.
Option Compare Text

Imports System.Threading
Imports Negocio.Entidades
Imports Negocio

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the keypad buffer, the current key, the cut-in-progress flag, the session's temporary
    ''' operation and the accumulated console cut text, so the next keystroke sequence starts from
    ''' empty.
    ''' </summary>
    Sub ResetTecla()

        NumerosTeclado = ""
        _tecla = ""
        _enProcesoCorte = False
        _sesion.OperacionTemp = ""
        _acomuladoCorteConsola = ""
    End Sub

    ''' <summary>
    ''' Shows msj in a new modal frmAviso; espera defaults to 2 and, being a Byte, is limited to
    ''' 0–255.
    ''' </summary>
    Sub MostrarExcepcion(ByVal msj As String, Optional ByVal espera As Byte = 2)

        ' Wait time and message go into the shared _datosAviso before the dialog is created and
        ' shown; ShowDialog then blocks the caller until the dialog closes.
        _datosAviso.Espera = espera
        _frmAviso = New Peaje.frmAviso
        _datosAviso.Mensaje = msj
        _frmAviso.ShowDialog()

    End Sub

    ''' <summary>
    ''' Acts only when the session's detection type is "PRECR"; in any other mode it does nothing,
    ''' including the presence reset at the end.
    ''' </summary>
    Private Sub ProcesarBajaBarrera()

        Dim estatus As Integer = 0

        If _sesion.TipoDeteccion = "PRECR" Then
            ' With ControlTarjeta = 1 the pending barrier-opening queue is simply discarded and no
            ' relay is driven here.
            If _iniLog.ControlTarjeta = 1 Then
                _tablaAperturaBarrea.Rows.Clear()
                _msj = "Bienvenido"
                ' When a vehicle type is shown, the message becomes type, line break, "$" and
                ' tariff, e.g. "Auto" CRLF "$45.00"; otherwise it stays "Bienvenido".
                If lblTipoAuto.Text.Trim().Length > 0 Then _msj = lblTipoAuto.Text & vbCrLf & "$" & lblTarifa.Text
            Else
                ' The barrier is only lowered once no barrier openings remain queued; with rows
                ' still pending, only the reset below runs.
                If _tablaAperturaBarrea.Rows.Count <= 0 Then
                    ' A vehicle last charged as the default T01M class gets an extra wait of
                    ' RetardoBajaBarrera milliseconds before closing, blocking the calling thread
                    ' for that time.
                    If _claseCobrada = "T01M" Then
                        Thread.Sleep(_iniLog.RetardoBajaBarrera)
                    End If

                    ' Relays are driven only for ControlTarjeta = 0; any other value besides 1
                    ' skips the hardware but still sets the message.
                    If _iniLog.ControlTarjeta = 0 Then
                        ' Closes the barrier first (200 passed as the delay argument, addressed as
                        ' _tarjeta.porIP says), then turns the light to stop on the board's IP
                        ' path and updates the on-screen light state.
                        ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoCierre, "BarreraPosCierra", 200, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", 0, True)
                        EstatusSemaforo("", "Alto")

                        EnviarDatosDisplaySerial("Bienvenido", False)
                    End If

                    _msj = "Bienvenido"

                    If lblTipoAuto.Text.Trim().Length > 0 Then _msj = lblTipoAuto.Text & vbCrLf & "$" & lblTarifa.Text

                End If
            End If

            ' Every PRECR pass clears the charged class and presence state: the presence start is
            ' pushed forward to 1 Jan 2100 and the vehicle count goes to zero.
            _claseCobrada = ""

            _IniciaPrescencia = #1/1/2100#
            _totalVehiculos = 0
            _presenciaVeh = False

        End If

    End Sub

    ''' <summary>
    ''' Appends one line to the board log only when GuardarLogTarjeta = 1 in the settings; callers
    ''' supply their own timestamp. Write errors are shown in txtEstatusNFC and swallowed, so
    ''' logging never stops the caller.
    ''' </summary>
    Private Sub GuardarLogTarjeta(ByVal texto As String)
        Try

            If _iniLog.GuardarLogTarjeta = 1 Then
                _logTarjeta.Renglon = texto
                _logTarjeta.GuardaEnArch()
            End If
        Catch ex As Exception
            txtEstatusNFC.Text = ex.Message

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as GuardarLogTarjeta but for the charge log, gated by GuardarLogCobro = 1, and
    ''' this method adds the "yyyy-MM-dd HH:mm:ss" timestamp and five spaces itself.
    ''' </summary>
    Private Sub GuardarLogCobro(ByVal texto As String)
        Try

            If _iniLog.GuardarLogCobro = 1 Then
                _logCobro.Renglon = Now.ToString("yyyy-MM-dd HH:mm:ss") & Space(5) & texto
                _logCobro.GuardaEnArch()
            End If
        Catch ex As Exception
            txtEstatusNFC.Text = ex.Message

        End Try

    End Sub

    ''' <summary>
    ''' Entry point for each string from the I/O board: echoes and logs it, normalises it, then acts
    ''' on the trimmed token. Any exception anywhere in the dispatch lands in the outer handler,
    ''' which shows and logs it as "Falla:".
    ''' </summary>
    Private Sub ProcesarEntradaTarjeta(ByVal cadena As String)
        Try

            ' The raw string is always echoed with a short time and logged with the full date
            ' before any normalisation.
            TextBox1.AppendText(Now().ToString("HH:mm:ss") & Space(5) & "Recibe:" & Space(5) & cadena & vbCrLf)
            Dim txt As String = Now().ToString("yyyy-MM-dd HH:mm:ss") & Space(5) & "Recibe:" & Space(5) & cadena
            GuardarLogTarjeta(txt)
            Dim primerCaracter As String = ""
            ' Strings containing "rele", and the tag panel's "EP" signals, skip this scan. Because
            ' of Option Compare Text, the match ignores case.
            If Not InStr(cadena, "rele", CompareMethod.Text) > 0 And Not InStr(cadena, "EP", CompareMethod.Text) > 0 Then

                ' Scans the trimmed string: after an "E" (or "e") is seen, the first later "1"
                ' replaces the whole string with "E1". The flag is never cleared by other
                ' characters, so "xE7a1" becomes "E1", while "1E" does not.
                Dim c As String = cadena.Trim()
                For Each caracter As Char In c
                    If caracter.ToString = "E" Then
                        primerCaracter = "E"
                    Else
                        If primerCaracter = "E" And caracter.ToString = "1" Then
                            ' The rewritten token is logged a second time so the log shows both
                            ' the raw input and the "E1" it became.
                            cadena = "E1"
                            TextBox1.AppendText(Now().ToString("HH:mm:ss") & Space(5) & "Recibe:" & Space(5) & cadena & vbCrLf)
                            txt = Now().ToString("yyyy-MM-dd HH:mm:ss") & Space(5) & "Recibe:" & Space(5) & cadena
                            GuardarLogTarjeta(txt)
                            Exit For
                        End If
                    End If
                Next

            End If

            Select Case cadena.Trim()

                ' Tag panel query, handled only for OperacionID 4: the relay is sent command 3
                ' first, then again with 1 or 2 depending on the oldest pending detection.
                Case "EP1"

                    If _sesion.OperacionID = 4 Then

                        ActivarRelevador(_iniLog.ExclusivoTagPanel, 3, "ExclusivoTagPanelInValido", _iniLog.ExclusivoTagPanelRetardo, _tarjeta.porIP)

                        Dim consulta As String = "Select top 1 * from DetectadosPRE order by DetectadosPREID asc"
                        Dim dataSet As New DataSet

                        dataSet = _conexionDatos.ObtenerFuenteDeDatos(consulta)
                        If _conexionDatos.EsFuenteDatosValido(dataSet) Then
                            ' A non-numeric or out-of-Int16-range EstatusTag throws here and ends
                            ' processing in the outer handler.
                            Dim tagID As String = dataSet.Tables(0).Rows(0).Item("TagID").ToString()
                            Dim EstatusTag As Integer = Convert.ToInt16(dataSet.Tables(0).Rows(0).Item("EstatusTag").ToString())
                            Dim pre As String = dataSet.Tables(0).Rows(0).Item("VehiculoID_ECT").ToString() & dataSet.Tables(0).Rows(0).Item("TipoVehiculo_ECT").ToString()
                            Dim imp As String = ""
                            Dim msj As String = "Valido"
                            Dim subOpcion As String() = Nothing

                            ' A tag counts as valid only when PRE telepeaje is enabled, its status
                            ' is 1 and its ID is longer than 10 characters; any other row sends
                            ' command 2 and shows nothing.
                            If _iniLog.TelepeajePRE = 1 And EstatusTag = 1 And tagID.Length > 10 Then
                                lblNumeroTag.Text = tagID
                                lblNuevoDisplay.Text = msj & vbCrLf & tagID
                                ' A DISPLAYKZS display receives three lines, each prefixed with
                                ' its line number: "1" plus the class description for the
                                ' VehiculoID+TipoVehiculo key, "2" plus the tag ID, "3" plus
                                ' "Valido". Other display brands receive only "Valido".
                                If _displayPos.Marca = "DISPLAYKZS" Then
                                    imp = _validacion.ObtenerDescripcion(pre)
                                    Dim ln1 As String = ""
                                    Dim ln2 As String = ""
                                    Dim ln3 As String = ""
                                    ln1 = "1" & imp
                                    ln2 = "2" & tagID
                                    ln3 = "3" & msj

                                    EnviarDisplayxSerial(ln1, 0)
                                    EnviarDisplayxSerial(ln2, 0)
                                    EnviarDisplayxSerial(ln3, 0)

                                Else
                                    EnviarDisplayxSerial(msj, 0)
                                End If

                                CambiarFormatoDisplay(False, False)

                                ActivarRelevador(_iniLog.ExclusivoTagPanel, 1, "ExclusivoTagPanelInValido", _iniLog.ExclusivoTagPanelRetardo, _tarjeta.porIP)
                            Else
                                ActivarRelevador(_iniLog.ExclusivoTagPanel, 2, "ExclusivoTagPanelInValido", _iniLog.ExclusivoTagPanelRetardo, _tarjeta.porIP)
                            End If

                        End If

                    End If


                ' With no pending detection the panel gets command 3 and processing ends; when a
                ' detection exists nothing is sent.
                Case "EP0"

                    If _sesion.OperacionID = 4 Then

                        Dim consulta As String = "Select top 1 * from DetectadosPRE order by DetectadosPREID asc"
                        Dim dataSet As New DataSet

                        dataSet = _conexionDatos.ObtenerFuenteDeDatos(consulta)
                        If Not _conexionDatos.EsFuenteDatosValido(dataSet) Then

                            ActivarRelevador(_iniLog.ExclusivoTagPanel, 3, "ExclusivoTagPanelInValido", _iniLog.ExclusivoTagPanelRetardo, _tarjeta.porIP)
                            Exit Sub
                        End If
                    End If

                ' These board tokens are accepted and need no action here.
                Case "BR1", "BR0", "BV1", "BV0", "L1"

                ' A crossing signal refreshes the pending list only when a refresh is awaited, and
                ' clears that wait flag first so it runs once per wait.
                Case "S1"
                    If _espararCruce Then
                        _espararCruce = False
                        MostrarDetectadosPRE()
                    End If
                ' Lane-sensor token, accepted with no action.
                Case "LS1", "LS1"

                ' Vehicle exit event; it is handled only in PRECR mode with the shift open.
                Case "E1"

                    If _sesion.TipoDeteccion = "PRECR" Then


                        ' Set before anything else; the empty-table branch below overrides it with
                        ' "T01M" and the data branch with the detected class.
                        VehiculoPos = "T01A"

                        If _sesion.TurnoAbierto = True Then


                            ' Releases one queued barrier opening: the whole queue under
                            ' ControlTarjeta = 1, otherwise only the row at index 0 (the sort is
                            ' applied to the DefaultView only), followed by switching the alarm
                            ' relay off.
                            If _iniLog.ControlTarjeta = 1 Then
                                _tablaAperturaBarrea.Rows.Clear()
                            Else
                                If _tablaAperturaBarrea.Rows.Count > 0 Then
                                    _tablaAperturaBarrea.DefaultView.Sort = "ID ASC"
                                    _tablaAperturaBarrea.Rows(0).Delete()
                                End If


                                txtTexto.AppendText("Reinicia alarma " & Now().ToString("HH:mm:ss") & vbCrLf)

                                ActivarRelevador(_tarjeta.SonidoAlarma, "0", "SonidoAlarma", 200, _tarjeta.porIP)

                            End If

                            Dim clase As String = ""
                            Dim pago As String = ""
                            Dim importe As Decimal = 0.0
                            Dim tarifaEE As Decimal = 0.0
                            Dim tipoEje As String = ""
                            Dim cantidadEje As Integer = 0
                            Dim importeEE As Decimal = 0.0
                            Dim fechaDeteccionEAP As Date = Now()
                            Dim fechaEvento As Date = Now()
                            Dim cobrados As Integer = 0
                            Dim procesado As Boolean = False
                            Dim dejarTag As Boolean = False


                            ' Rows queued in _tablaCobrados stand for vehicles already charged:
                            ' each E1 removes one, logs how many remain and stops, so no new
                            ' record is created for that crossing.
                            cobrados = _tablaCobrados.Rows.Count
                            Select Case cobrados
                                Case Is > 0
                                    _tablaCobrados.Rows(0).Delete()
                                    txt = Now().ToString("yyyy-MM-dd HH:mm:ss") & Space(5) & "Pendinte:" & Space(5) & _tablaCobrados.Rows.Count
                                    TextBox1.AppendText(Now().ToString("yyyy-MM-dd HH:mm:ss") & Space(5) & "Pendinte:" & Space(5) & _tablaCobrados.Rows.Count & vbCrLf)
                                    GuardarLogTarjeta(txt)
                                    Exit Sub
                                Case 0

                                    ' With the session's Aforo set to "POS", an exit with nothing
                                    ' queued is ignored entirely.
                                    If _sesion.Aforo = "POS" Then Exit Sub

                                    _consulta = "Select top 1 * from DetectadosPRE order by DetectadosPREID asc"
                                    Dim dataSet As New DataSet
                                    dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

                                    ' No pending detection: the vehicle is recorded as class T01
                                    ' with pago "M", all amounts zero and the current time,
                                    ' truncated to whole seconds by the string round-trip.
                                    If Not _conexionDatos.EsFuenteDatosValido(dataSet) Then

                                        VehiculoPos = "T01M"
                                        clase = "T01"
                                        pago = "M"
                                        importe = 0.0
                                        tarifaEE = 0.0
                                        tipoEje = ""
                                        cantidadEje = 0
                                        importeEE = 0.00
                                        fechaDeteccionEAP = CDate(Now.ToString("yyyy-MM-dd HH:mm:ss"))

                                        fechaEvento = fechaDeteccionEAP
                                        procesado = False
                                        dejarTag = False

                                    Else

                                        ' With a detection present, its class and payment type
                                        ' build VehiculoPos, e.g. "T02" and "C" give "T02C"; all
                                        ' detected amounts and dates are copied, and dejarTag
                                        ' marks the row for deletion once saved.
                                        VehiculoPos = dataSet.Tables(0).Rows(0).Item("VehiculoID_ECT").ToString().Trim() & dataSet.Tables(0).Rows(0).Item("TipoVehiculo_ECT").ToString().Trim()
                                        clase = dataSet.Tables(0).Rows(0).Item("VehiculoID_ECT").ToString().Trim()
                                        pago = dataSet.Tables(0).Rows(0).Item("TipoVehiculo_ECT").ToString().Trim()
                                        importe = CDec(dataSet.Tables(0).Rows(0).Item("Importe_ECT").ToString().Trim())
                                        tarifaEE = CDec(dataSet.Tables(0).Rows(0).Item("TarifaEE_ECT"))
                                        tipoEje = dataSet.Tables(0).Rows(0).Item("TipoEje_ECT").ToString().Trim()
                                        cantidadEje = CInt(dataSet.Tables(0).Rows(0).Item("CantidadEje_ECT"))
                                        importeEE = CDec(dataSet.Tables(0).Rows(0).Item("ImporteEE_ECT"))
                                        fechaDeteccionEAP = CDate(dataSet.Tables(0).Rows(0).Item("FechaDeteccionECT"))
                                        fechaEvento = CDate(dataSet.Tables(0).Rows(0).Item("FechaMarcacionCR"))
                                        procesado = Boolean.Parse(dataSet.Tables(0).Rows(0).Item("Procesado"))
                                        dejarTag = True

                                    End If
                                    Try

                                        Dim pagoID As String = String.Empty
                                        Dim fechaEvt As Date = Now()


                                        Dim _FechaEVT As String = ""
                                        Dim ex As Exception = Nothing
                                        Dim consultaCambioELU = ""

                                        pagoID = "ELU"
                                        _tarifa = New Tarifa
                                        ' Reprices the vehicle under pago "ELU" for this toll
                                        ' plaza and section; the results feed the _detectadosEAP
                                        ' importe, axle count and extra-axle fields just below.
                                        _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, VehiculoPos.Trim.TrimEnd.TrimStart, pagoID, _dataSetTarifa, "")

                                        ' Splits VehiculoPos into class and one-letter type:
                                        ' "T02C" gives "T02" and "C", and the axle type becomes
                                        ' "P" only for type "C", otherwise "L". VehiculoPos must
                                        ' have at least one character or Substring throws.
                                        _detectadosEAP.VehiculoID_EAP = VehiculoPos.Substring(0, VehiculoPos.Length - 1)
                                        _detectadosEAP.TipoVehiculo_EAP = Microsoft.VisualBasic.Right(VehiculoPos, 1)
                                        _detectadosEAP.Importe_EAP = _tarifa.ImporteVehiculo
                                        _detectadosEAP.TipoEje_EAP = IIf(_detectadosEAP.TipoVehiculo_EAP = "C", "P", "L")
                                        _detectadosEAP.CantidadEje_EAP = _tarifa.CantidadEjesEE
                                        _detectadosEAP.TarifaEE_EAP = _tarifa.TarifaEE
                                        _detectadosEAP.ImporteEE_EAP = _tarifa.ImporteEjesEE
                                        fechaEvt = Now()
                                        _FechaEVT = fechaEvt.ToString("yyyy-MM-dd HH:mm:ss")
                                        _detectadosEAP.FechaDeteccionEAP = _FechaEVT
                                        _detectadosEAP.CasetaID = _sesion.CasetaID
                                        _detectadosEAP.FechaOperacion = _sesion.FechaOperacion
                                        _detectadosEAP.FechaTurno = _sesion.FechaTurno
                                        _detectadosEAP.TurnoID = _sesion.TurnoID
                                        _detectadosEAP.HoraEvento = fechaEvt.ToString("HH:mm:ss")
                                        _detectadosEAP.TramoID = _sesion.TramoID
                                        _detectadosEAP.CarrilID = _sesion.CarrilID
                                        _detectadosEAP.Cuerpo = _sesion.Cuerpo
                                        _detectadosEAP.PagoID = pagoID
                                        ' Missing ticket sequence or folio numbers are recorded as
                                        ' 0.
                                        _detectadosEAP.Secuencial = IIf(_ticktes.Secuencial Is Nothing, 0, _ticktes.Secuencial)
                                        _detectadosEAP.Folio = IIf(_ticktes.Folio Is Nothing, 0, _ticktes.Folio)

                                        UltSeqEAPGrabado = UltSeqEAP

                                        _detectadosEAP.Fecha = fechaEvt


                                        Dim claseVeh As New ClaseVehicular

                                        ' Builds the record passed to the save: detected (ECT)
                                        ' values are also copied as the CR values, exemption is 0,
                                        ' and the EAP values come from the "ELU" repricing.
                                        With claseVeh
                                            .VehiculoID_ECT = clase
                                            .TipoVehiculo_ECT = pago
                                            .Importe_ECT = importe
                                            .TarifaEE_ECT = tarifaEE
                                            .TipoEje_ECT = tipoEje
                                            .CantidadEje_ECT = cantidadEje
                                            .ImporteEE_ECT = importeEE
                                            .FechaDeteccionECT = fechaDeteccionEAP
                                            .FechaMarcacionCR = fechaEvento
                                            .ImporteEE_EAP = 0.0#
                                            .VehiculoID_CR = .VehiculoID_ECT
                                            .TipoVehiculo_CR = .TipoVehiculo_ECT.ToString.Trim
                                            .Importe_CR = .Importe_ECT
                                            .TarifaEE_CR = .TarifaEE_ECT
                                            .ImporteEE_CR = .ImporteEE_ECT
                                            .TipoEje_CR = .TipoEje_ECT
                                            .CantidadEje_CR = .CantidadEje_ECT
                                            .ExcentoID = 0
                                            .VehiculoID_EAP = _detectadosEAP.VehiculoID_EAP
                                            .TipoVehiculo_EAP = _detectadosEAP.TipoVehiculo_EAP
                                            .Importe_EAP = _detectadosEAP.Importe_EAP
                                            .TarifaEE_EAP = _detectadosEAP.TarifaEE_EAP
                                            .ImporteEE_EAP = _detectadosEAP.ImporteEE_EAP
                                            .TipoEje_EAP = _detectadosEAP.TipoEje_EAP
                                            .CantidadEje_EAP = _detectadosEAP.CantidadEje_EAP
                                            .TramoOrigen = _detectadosEAP.TramoID
                                        End With

                                        GuardarDatosAforoTemporal_DE(claseVeh.Importe_ECT, pagoID, (_detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP), 0, claseVeh)


                                        ' Closes the oldest DetectadosPRELog row still at Salida =
                                        ' 0 by setting Salida and Procesado to 1; when none is
                                        ' open nothing changes. A failed update only appends a
                                        ' note and processing continues.
                                        consultaCambioELU = "Update DetectadosPRELog Set salida=1,Procesado=1 FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
                                        ex = _conexionDatos.Actualizar(consultaCambioELU)
                                        If ex IsNot Nothing Then

                                            txtEstatusNFC.AppendText("Falla Actualiza ELU: " & " " & Now().ToString("HH:mm:ss") & vbCrLf)

                                        End If

                                        txt = Now().ToString("yyyy-MM-dd HH:mm:ss" & Space(5) & "ELU:" & Space(5))
                                        GuardarLogTarjeta(txt)


                                        ' The DetectadosPRE row is removed only when one was
                                        ' actually read above, after the record has been saved.
                                        If dejarTag = True Then
                                            EliminarDetectadoPRE()
                                        End If
                                        ' Pulses the alarm: on, hold for TiempoSonidoAlarma
                                        ' milliseconds on the calling thread, then off.
                                        If _iniLog.ControlTarjeta = 0 Then
                                            txtTexto.AppendText("Envia Sonido alarma: " & Now().ToString("HH:mm:ss") & vbCrLf)
                                            ActivarRelevador(_tarjeta.SonidoAlarma, "1", "SonidoAlarma", 200, _tarjeta.porIP)

                                            Thread.Sleep(_iniLog.TiempoSonidoAlarma)

                                            ActivarRelevador(_tarjeta.SonidoAlarma, "0", "SonidoAlarma", 200, _tarjeta.porIP)
                                            txtTexto.AppendText("Apaga Sonido alarma: " & " " & Now().ToString("HH:mm:ss") & vbCrLf)

                                        End If

                                        _ultimaCadenaTitulacionPos = String.Empty


                                        ' Refreshes state in this order once the crossing is
                                        ' recorded: mark paid in the count table, recount charges,
                                        ' then redraw the pending detections.
                                        MarcarPagadoAforo()
                                        ContabilizarCobros()
                                        MostrarDetectadosPRE()


                                    Catch ex As Exception
                                        ' A failure while recording is saved as an alarm entry
                                        ' under the current user, lane and shift, the alarm relay
                                        ' is switched off so it cannot stay sounding, and the full
                                        ' exception text is shown for 2 seconds.
                                        _datosAviso.Mensaje = "Falla " & ex.Source & " Causa:" & ex.Message
                                        _sesion.descripcion = _datosAviso.Mensaje
                                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)

                                        If _excepcion IsNot Nothing Then
                                        End If


                                        If _iniLog.ControlTarjeta = 0 Then
                                            ActivarRelevador(_tarjeta.SonidoAlarma, "0", "SonidoAlarma", 200, _tarjeta.porIP)
                                        End If
                                        MostrarExcepcion("Alta EAP Causa: " & ex.ToString, 2)

                                    End Try

                            End Select

                        End If
                    End If




                ' Tokens accepted with no action.
                Case "LC0"

                Case "LC1"

            End Select


        Catch ex As Exception
            txtEstatusNFC.Text = ex.Message
            GuardarLogTarjeta(Now().ToString("yyyy-MM-dd HH:mm:ss") & Space(5) & "Falla:" & Space(5) & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Attaches a plate read late from the plate camera to the newest Aforo record, only when plate
    ''' reading is active, the shift is open and the session is not locked. Whitespace-only reads
    ''' are ignored.
    ''' </summary>
    Private Sub ActualizarPlacasPost()

        Try
            If _placas.Activo Then

                If _sesion.TurnoAbierto Then
                    If Not _sesion.bloqueado Then
                        Dim leerPlaca As String = ""
                        leerPlaca = _camaraPlacas.LeerPlacaPost
                        If Not String.IsNullOrEmpty(leerPlaca) Then
                            If leerPlaca.Trim.Length > 0 Then
                                lblPlacas.Text = leerPlaca
                                ' Matches only when the newest Aforo row by Consecutivo is an IAV
                                ' payment with no plate yet; an empty Aforo table yields 0 and
                                ' matches nothing, leaving the plate label cleared.
                                Dim consulta As String = "Select Consecutivo,Replicado,CasetaID,CarrilID,Cuerpo,Secuencial,FechaOperacion,HoraEvento from Aforo 
                                      where LEN(Placas) <=0 AND PagoID='IAV' AND Consecutivo=(select IsNull(Max(Consecutivo),0) From Aforo);"

                                Dim dataSet As New DataSet
                                Dim exception As Exception = Nothing
                                dataSet = _conexionDatos.ObtenerFuenteDeDatos(consulta)

                                If _conexionDatos.EsFuenteDatosValido(dataSet) Then
                                    Dim consultaAforo As String = ""
                                    Dim replicado As Boolean = CBool(dataSet.Tables(0).Rows(0).Item("Replicado"))

                                    ' Not-yet-replicated rows are updated locally by Consecutivo.
                                    ' Replicated rows are updated through _transaciones, matched
                                    ' by plaza, body, sequence, operation date and event time, and
                                    ' only when the network is up and _ipmysql answers a ping
                                    ' within 300 ms; otherwise that update is skipped without
                                    ' notice.
                                    If replicado = False Then

                                        ' Single quotes in the plate are doubled before being
                                        ' placed in the SQL text literal.
                                        consultaAforo = "Update Aforo Set Placas='" & leerPlaca.Trim.Replace("'", "''") & "' where Consecutivo=" & dataSet.Tables(0).Rows(0).Item("Consecutivo")
                                        exception = _conexionDatos.Actualizar(consultaAforo)
                                    Else
                                        Dim f As Date
                                        f = CDate(dataSet.Tables(0).Rows(0).Item("FechaOperacion"))
                                        consultaAforo = "Update Aforo Set Placas='" & leerPlaca.Trim.Replace("'", "''") & "' where CasetaID=" & dataSet.Tables(0).Rows(0).Item("CasetaID") & " And Cuerpo='" & dataSet.Tables(0).Rows(0).Item("Cuerpo").ToString.Trim & "' And Secuencial=" & dataSet.Tables(0).Rows(0).Item("Secuencial") & " And FechaOperacion='" & f.ToString("yyyy-MM-dd") & "' And HoraEvento='" & dataSet.Tables(0).Rows(0).Item("HoraEvento").ToString.Trim & "';"

                                        If My.Computer.Network.IsAvailable Then
                                            If My.Computer.Network.Ping(_ipmysql, 300) Then
                                                exception = _transaciones.Actualizar(consultaAforo)
                                            End If
                                        End If
                                    End If
                                Else
                                    lblPlacas.Text = ""
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            txtEstatusNFC.Text = ex.Message

        End Try
    End Sub

    ''' <summary>
    ''' Appends the given text with the current time to the results box.
    ''' </summary>
    Public Sub MostrarDetectadosTarjeta(texto As String)

        txtResultado.AppendText(texto & " " & Now().ToString("HH:mm:ss") & vbCrLf)

    End Sub



End Class
