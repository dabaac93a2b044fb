' Fills the form's in-memory DataTables with payment, title and received-command rows, trims the
' flow table, and clears the tag view. It also opens, closes or reconnects the card device and the
' floor sensor, using the active rows of the first devices table. The card routines share _fila,
' _tarjeta, _ultimoEvento and Hilos.BarreraActiva. AperturaTarjeta(True) copies the device row
' into _tarjeta and marks it open, and both reconnect routines later test _tarjeta.Abierto and
' _tarjeta.porIP before calling ConectarTarjeta again. Failures are reported on lblEstatus,
' txtEstatusNFC, a daily log file, a modal frmAviso or an alarm record, and are not rethrown.
Option Compare Text

Imports Negocio

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps a single row: any earlier row is cleared first, so the table holds only the latest
    ''' manually processed payment, stamped EstatusID 0.
    ''' </summary>
    Private Sub LlenarTablaProcesadoManual(secuencial As Integer, pagoID As String, fecha As String)
        If _tablaProcesadosManual.Rows.Count > 0 Then
            _tablaProcesadosManual.Rows.Clear()
        End If

        Dim filaTablaCobrados As DataRow = _tablaProcesadosManual.NewRow
        filaTablaCobrados("ID") = secuencial
        filaTablaCobrados("PagoID") = pagoID
        filaTablaCobrados("Fecha") = fecha
        filaTablaCobrados("EstatusID") = 0
        _tablaProcesadosManual.Rows.Add(filaTablaCobrados)
    End Sub

    ''' <summary>
    ''' Unlike the manual table, this one appends, so rows accumulate. Each row is stamped EstatusID
    ''' 1 and records whether the charge was manual.
    ''' </summary>
    Private Sub LlenarTablaCobrados(secuencial As Integer, pagoID As String, fecha As String, claseID As String, esManual As Boolean)
        Dim filaTablaCobrados As DataRow = _tablaCobrados.NewRow
        filaTablaCobrados("Secuencial") = secuencial
        filaTablaCobrados("PagoID") = pagoID
        filaTablaCobrados("Fecha") = fecha
        filaTablaCobrados("ClaseID") = claseID
        filaTablaCobrados("EsManual") = esManual
        filaTablaCobrados("EstatusID") = 1
        _tablaCobrados.Rows.Add(filaTablaCobrados)
    End Sub

    ''' <summary>
    ''' Appends one row per call with no clearing or duplicate check, so the same date and text can
    ''' appear more than once.
    ''' </summary>
    Private Sub LlenarTablaTitulados(fecha As String, texto As String)
        Dim filaTablaTitulados As DataRow = _tablaTitulados.NewRow
        filaTablaTitulados("Fecha") = fecha
        filaTablaTitulados("Texto") = texto

        _tablaTitulados.Rows.Add(filaTablaTitulados)
    End Sub

    ''' <summary>
    ''' Queues a received command as unprocessed (Procesado 0), stamped with the current time
    ''' instead of a date passed in by the caller.
    ''' </summary>
    Private Sub LlenarTablaRecibidosTarjeta(texto As String)
        Try
            Dim filaTablaRecibidosTarjeta As DataRow = _tablaRecibidosTarjeta.NewRow
            filaTablaRecibidosTarjeta("Comando") = texto
            filaTablaRecibidosTarjeta("Procesado") = 0
            filaTablaRecibidosTarjeta("Fecha") = Date.Now

            _tablaRecibidosTarjeta.Rows.Add(filaTablaRecibidosTarjeta)
        Catch ex As Exception
            Dim registraFallaRecibidos As New LogTxt
            With Date.Now
                ' The name is the four-digit year, then the month and day padded to two digits,
                ' then the fixed suffix. For example, month 3 and day 5 become 03 and 05, giving
                ' the year followed by 0305FallaRecibidos.dat.
                registraFallaRecibidos.RutaArch = .Year.ToString & .Month.ToString.PadLeft(2, "0"c) & .Day.ToString.PadLeft(2, "0"c) & "FallaRecibidos.dat"
            End With

            registraFallaRecibidos.Renglon = "Falla Recibe Causa: " & ex.Source & " - " & ex.Message & " " & Now.ToString
            registraFallaRecibidos.GuardaEnArch()
        End Try
    End Sub

    ''' <summary>
    ''' Returns quietly if either the table or its grid is missing. It deletes at most one row, the
    ''' one at index 0, and only when more than two rows are present. Trimming is therefore gradual,
    ''' one row per call: five rows become four.
    ''' </summary>
    Private Sub LimpiarTablaAforo()
        If _tablaAforo Is Nothing Then
            Exit Sub
        End If
        If dgvAforo Is Nothing Then
            Exit Sub
        End If
        If _tablaAforo.Rows.Count > 2 Then
            _tablaAforo.Rows(0).Delete()
        End If
    End Sub

    ''' <summary>
    ''' Clears both status text boxes and empties _tablaTags, then detaches dgvTag from its data
    ''' source so the grid stops showing the table.
    ''' </summary>
    Private Sub LimpiarTablaTags()
        txtEstatusNFC.Text = ""
        txtTagID.Text = ""
        _tablaTags.Rows.Clear()
        dgvTag.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' With Abrir False it only acts when _tarjeta is marked open: it sends comandoCierre with the
    ''' configured Retardo to the operation, CR and IAV marquee relays. With Abrir True it reads the
    ''' active card row, opens the serial port or TCP link, and loads _tarjeta.
    ''' </summary>
    Private Sub AperturaTarjeta(Abrir As Boolean)
        Dim Porip As Boolean = True ' Usa TCP / IP transmision
        Dim ExcepcionPuerto As Exception
        If Abrir = False Then
            If _tarjeta.Abierto Then
                ' The two branches send the same three relay commands. They differ only in that
                ' the serial one closes PtoTarjeta afterwards.
                Select Case _tarjeta.porIP
                    Case False
                        ' NameOf yields the literal text "MarquesinaOperacion", so
                        ' ActivarRelevador receives the member's name alongside its value.
                        ActivarRelevador(_tarjeta.MarquesinaOperacion, _tarjeta.comandoCierre, NameOf(_tarjeta.MarquesinaOperacion), _tarjeta.Retardo, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.MarquesinaCR, _tarjeta.comandoCierre, NameOf(_tarjeta.MarquesinaCR), _tarjeta.Retardo, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.MarquesinaIAV, _tarjeta.comandoCierre, NameOf(_tarjeta.MarquesinaIAV), _tarjeta.Retardo, _tarjeta.porIP)
                        PtoTarjeta.Close()
                    Case True
                        ActivarRelevador(_tarjeta.MarquesinaOperacion, _tarjeta.comandoCierre, NameOf(_tarjeta.MarquesinaOperacion), _tarjeta.Retardo, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.MarquesinaCR, _tarjeta.comandoCierre, NameOf(_tarjeta.MarquesinaCR), _tarjeta.Retardo, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.MarquesinaIAV, _tarjeta.comandoCierre, NameOf(_tarjeta.MarquesinaIAV), _tarjeta.Retardo, _tarjeta.porIP)
                End Select
            End If
        Else
            Try
                ' Only the first matching active TARJETA row is used; any further matches are
                ' ignored.
                _fila = _dataSetDispositivos.Tables(0).Select("Dispositivo='TARJETA' And Activo=1")

                If _fila.Length > 0 Then
                    ' Boolean.Parse needs the IP column to read as "True" or "False". A value such
                    ' as "1" throws and ends in the Catch that shows frmAviso.
                    Select Case Boolean.Parse(_fila(0)("IP"))
                        Case False
                            ' The off icon stays visible if OpenSerialPort throws, because the
                            ' icons are only swapped back once the port is open.
                            PictureTarjetaActivo.Visible = False
                            PictureTarjetaApagado.Visible = True
                            ' The port name is "COM" plus the trimmed SerialInferior, so " 3 "
                            ' becomes COM3. Velocidad is passed as text and converted to the baud
                            ' rate, with 8 data bits, no parity and one stop bit.
                            PtoTarjeta = My.Computer.Ports.OpenSerialPort("COM" & _fila(0)("SerialInferior").ToString.Trim.TrimEnd.TrimStart, _fila(0)("Velocidad").ToString.Trim.TrimEnd.TrimStart, _
                                                                          IO.Ports.Parity.None, 8, _
                                                                          IO.Ports.StopBits.One)
                            lblEstatus.AppendText("Apertura Tarjeta serial a bierto. " & Now.ToString & vbCrLf)

                            PtoTarjeta.Handshake = IO.Ports.Handshake.None

                            Hilos.BarreraActiva = True ' Es seguro hay comunicacion con el hardware
                            PictureTarjetaActivo.Visible = True
                            PictureTarjetaApagado.Visible = False
                        Case True
                            ' https://www.bestprogramming.net/es/escribir-comandos-telnet-en-c-con-ejemplo/
                            ExcepcionPuerto = ConectarTarjeta(_fila(0)("IPInterna").ToString.Trim.TrimEnd.TrimStart, _fila(0)("TCP").ToString.Trim.TrimEnd.TrimStart)
                            ' A failed IP connect exits before _tarjeta is filled, so Abierto,
                            ' porIP and BarreraActiva are left as they were.
                            If Not ExcepcionPuerto Is Nothing Then
                                lblEstatus.AppendText(ExcepcionPuerto.ToString & vbCr & vbCrLf)
                                Exit Sub
                            End If
                    End Select
                    ' Reached after either a successful serial open or a successful IP connect.
                    lblEstatus.AppendText(_fila(0)("Marca") & " abierto a las " & Now.ToString & vbCrLf)
                    ' Trim already strips both ends, so the TrimEnd and TrimStart calls that
                    ' follow leave the value unchanged.
                    _tarjeta.DispositivoID = _fila(0)("DispositivoID").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.Dispositivo = _fila(0)("Dispositivo").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.SubMarca = _fila(0)("SubMarca").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.Marca = _fila(0)("Marca").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.Activo = _fila(0)("Activo").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.IPInterna = _fila(0)("IPInterna").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.IPExterna = _fila(0)("IPExterna").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.TCP = _fila(0)("TCP").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.FTP = _fila(0)("FTP").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.SerialSuperior = _fila(0)("SerialSuperior").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.SerialInferior = _fila(0)("SerialInferior").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.Velocidad = _fila(0)("Velocidad").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.Catalogo = _fila(0)("Catalogo").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.ClaveID = _fila(0)("ClaveID").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.Password = _fila(0)("Password").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.BarreraPosAbre = _fila(0)("BarreraPosAbre").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.BarreraPre = _fila(0)("BarreraPre").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.BarreraPosCierra = _fila(0)("BarreraPosCierra").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.SemaforoAlto = _fila(0)("SemaforoAlto").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.SemaforoSigue = _fila(0)("SemaforoSigue").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.MarquesinaCR = _fila(0)("MarquesinaCR").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.MarquesinaIAV = _fila(0)("MarquesinaIAV").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.MarquesinaOperacion = _fila(0)("MarquesinaOperacion").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.Retardo = _fila(0)("Retardo").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.comandoPrefijo = _fila(0)("comandoPrefijo").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.comandoAbre = _fila(0)("comandoAbre").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.comandoCierre = _fila(0)("comandoCierre").ToString.Trim.TrimEnd.TrimStart
                    _tarjeta.SonidoAlarma = _fila(0)("SonidoAlarma").ToString.Trim.TrimEnd.TrimStart
                    ' Abierto and porIP are what the close branch and both reconnect routines test
                    ' later.
                    _tarjeta.Abierto = True
                    _tarjeta.porIP = Boolean.Parse(_fila(0)("IP"))
                    Hilos.BarreraActiva = True

                Else
                    ' With no active card row, _tarjeta and BarreraActiva are left untouched.
                    lblEstatus.AppendText("Tarjeta no activada." & Space(1) & Now & vbCrLf)
                End If
            Catch ex As Exception
                ' The notice data goes into the shared _datosAviso before frmAviso is created. The
                ' dialog is modal, so BarreraActiva is cleared only after the operator dismisses
                ' it.
                _datosAviso.Espera = 1
                _datosAviso.Mensaje = "Falla apertura Tarjeta Causa:" & ex.Message
                _datosAviso.TxtBoton = "Aceptar"
                _datosAviso.ColorF = SystemColors.GradientActiveCaption
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Hilos.BarreraActiva = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until the form is loaded. It then reconnects at most once per
    ''' _iniLog.ReaperturaTarjeta minutes, measured from _ultimoEvento.
    ''' </summary>
    Private Sub ValidarReaperturaTarjeta()
        Dim ExcepcionPuerto As Exception
        Try
            If _cargado = False Then
                Exit Sub
            End If

            ' La reapertura por TCP, solamente aplica que esté cerrada y conectado por IP.
            If _tarjeta.Abierto = True AndAlso _tarjeta.porIP = False Then
                Exit Sub
            End If
            ' For example, with a setting of 5, a last event 4 minutes ago returns at the next
            ' check, while 5 minutes lets the attempt continue.
            Dim transcurridoUltimoEvento As Long = DateDiff(DateInterval.Minute, _ultimoEvento, Now)
            If transcurridoUltimoEvento < _iniLog.ReaperturaTarjeta Then
                Exit Sub
            End If
            ' ConsultarDispositvo
            _fila = _dataSetDispositivos.Tables(0).Select("Dispositivo='TARJETA' And Activo=1")

            If _fila.Length > 0 Then
                ExcepcionPuerto = Nothing

                Dim esPorIP As Boolean = Boolean.Parse(_fila(0)("IP"))

                ' While a payment is in progress, the attempt is postponed by restarting the
                ' clock, so the next try waits a full interval again.
                If _pagandoTemporal Then
                    _ultimoEvento = Now
                    Exit Sub
                End If
                If _pagando Then
                    _ultimoEvento = Now
                    Exit Sub
                End If
                ' For a serial configuration nothing is reopened here; the flow falls through to
                ' the status update below.
                If esPorIP = True Then
                    ExcepcionPuerto = ConectarTarjeta(_fila(0)("IPInterna").ToString.Trim.TrimEnd.TrimStart, _fila(0)("TCP").ToString.Trim.TrimEnd.TrimStart)
                    If Not ExcepcionPuerto Is Nothing Then
                        txtEstatusNFC.Text = ExcepcionPuerto.Message
                        _ultimoEvento = Now
                        Exit Sub
                    End If
                End If
            Else
                txtEstatusNFC.Text = "Tarjeta no activada."
                _ultimoEvento = Now
                Exit Sub
            End If

            ' Every exit after the interval check resets _ultimoEvento, including failures and the
            ' Catch, so attempts stay at least one interval apart.
            _ultimoEvento = Now
            txtEstatusNFC.Text = "ReaperturaTarjeta."
        Catch ex As Exception
            _ultimoEvento = Now
            txtEstatusNFC.Text = "Falla reapertura: Causa: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ValidarReaperturaTarjeta, this has no time gate and no payment check. It reconnects
    ''' only when _tarjeta is already marked open over IP and the host answers a ping.
    ''' </summary>
    Private Sub ReaperturaTarjetaAutomatico()
        Dim ExcepcionPuerto As Exception
        Try
            If _cargado = False Then
                Exit Sub
            End If

            ' ConsultarDispositvo
            _fila = _dataSetDispositivos.Tables(0).Select("Dispositivo='TARJETA' And Activo=1")

            If _fila.Length > 0 Then
                ExcepcionPuerto = Nothing

                Dim esPorIP As Boolean = Boolean.Parse(_fila(0)("IP"))

                Dim iPinterna As String
                iPinterna = _fila(0)("IPInterna").ToString.Trim.TrimEnd.TrimStart
                ' An IP configuration with an empty IPInterna is skipped, since there is no host
                ' to ping or connect to.
                If esPorIP = True And iPinterna.Trim.Length <= 0 Then
                    Exit Sub
                End If

                ' _tarjeta.porIP comes from the row read at opening, while esPorIP is read from
                ' the current row. The connect below therefore also needs the current row to still
                ' say IP.
                If _tarjeta.Abierto = True AndAlso _tarjeta.porIP = True Then
                    ' https://docs.microsoft.com/es-es/dotnet/api/microsoft.visualbasic.devices.network.ping?view=netframework-4.5
                    Dim puertoEnLinea As Boolean = My.Computer.Network.IsAvailable
                    ' AndAlso skips the ping when no network is available. A ping with no reply
                    ' within 200 ms leaves the status and icons unchanged.
                    If puertoEnLinea = True AndAlso My.Computer.Network.Ping(iPinterna.Trim, 200) Then
                        If esPorIP = True Then
                            ExcepcionPuerto = ConectarTarjeta(iPinterna.Trim, _fila(0)("TCP").ToString.Trim.TrimEnd.TrimStart)
                            If Not ExcepcionPuerto Is Nothing Then
                                txtEstatusNFC.Text = ExcepcionPuerto.Message
                                Exit Sub
                            End If

                        End If

                        ' After a successful reconnect, the status text is set and the icons show
                        ' the card as active.
                        txtEstatusNFC.Text = "ReaperturaTarjeta."

                        PictureTarjetaActivo.Visible = True
                        PictureTarjetaApagado.Visible = False
                        ' Una vez reconectado, marco la hora, para que no consuma recursos ocupando el buffer del puerto
                        _ultimaRevisionReveladores = Now
                    End If
                End If

            Else
                txtEstatusNFC.Text = "Tarjeta no activada."
                Exit Sub
            End If
        Catch ex As Exception
            txtEstatusNFC.Text = "Falla reapertura: Causa: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Only a "BANDA" row does anything; "SCANER" and "PEANA" rows are matched but ignored. Abrir
    ''' False closes PuertoPiso if it is open.
    ''' </summary>
    Private Sub AperturaPiso(Abrir As Boolean)
        Try
            _fila = _dataSetDispositivos.Tables(0).Select("Dispositivo='PISO' And Activo=1")

            If _fila.Length > 0 Then
                ' Option Compare Text makes this Select Case ignore case, so a Marca of "banda"
                ' still matches "BANDA".
                Select Case _fila(0)("Marca")
                    Case "BANDA"
                        If Abrir = False Then
                            If PuertoPiso.IsOpen Then
                                PuertoPiso.Close()
                            End If
                            lblEstatus.AppendText("Piso cerrado con exito. " & Space(1) & Now & Space(1) & vbCrLf)
                        Else
                            Try
                                ' A non-numeric value in any of these three columns throws into
                                ' the inner Catch, which records an alarm.
                                Dim Banda As Integer = Integer.Parse(_fila(0)("SerialInferior"))
                                Dim Detectores As Integer = Integer.Parse(_fila(0)("SerialSuperior"))
                                Dim Velocidad As Integer = Integer.Parse(_fila(0)("Velocidad"))

                                Dim numMetrodoro As Integer = 0
                                ' Banda takes priority when positive, otherwise Detectores is
                                ' used. For example, Banda 2 with Detectores 4 opens COM2, and
                                ' Banda 0 with Detectores 4 opens COM4. When both are zero or
                                ' less, an alarm is recorded and the method returns before _piso
                                ' is filled.
                                If Banda <= 0 And Detectores <= 0 Then

                                    lblEstatus.AppendText("Detector piso no activo" & Space(1) & Now & vbCrLf)
                                    _sesion.descripcion = "Detector piso no activo"
                                    ' Records the alarm with the current session's user, carril,
                                    ' caseta and turno, passing the fixed value 1.
                                    Dim resultado = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                    If Not resultado Is Nothing Then
                                    End If
                                    Exit Sub

                                ElseIf Banda > 0 Then
                                    numMetrodoro = Banda
                                ElseIf Banda <= 0 And Detectores > 0 Then
                                    numMetrodoro = Detectores
                                End If

                                ' The off icon is hidden before opening, so the Catch below has to
                                ' restore it if the open fails.
                                PicturePisoApagado.Visible = False

                                ' The port name is built from the chosen number, for example COM4,
                                ' using the parsed Velocidad with 8 data bits, no parity and one
                                ' stop bit.
                                PuertoPiso = My.Computer.Ports.OpenSerialPort("COM" & numMetrodoro, Velocidad, _
                                      IO.Ports.Parity.None, 8, _
                                      IO.Ports.StopBits.One)
                                lblEstatus.AppendText("apertura piso " & _fila(0)("Marca") & Now & Space(1) & vbCrLf)
                                lblEstatus.AppendText(_fila(0)("Marca") & " abierto a las " & Now.ToString & vbCrLf)
                                PicturePisoActivo.Visible = True
                            Catch ex As Exception
                                PicturePisoApagado.Visible = True
                                PicturePisoActivo.Visible = False

                                lblEstatus.AppendText("Falla en la apertura piso. Causa: " & ex.ToString & Space(1) & _fila(0)("Marca") & Now & Space(1) & vbCrLf)
                                _sesion.descripcion = "Falla en la apertura piso. Causa: " & ex.Message
                                Dim resultado = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                If Not resultado Is Nothing Then
                                End If
                            End Try
                            ' The _piso assignments below run whether or not the port opened, so
                            ' _piso is filled even when the inner catch ran.
                            _piso.Marca = _fila(0)("Marca").ToString.Trim.TrimEnd.TrimStart
                            _piso.Activo = _fila(0)("Activo").ToString.Trim.TrimEnd.TrimStart
                            _piso.SerialSuperior = _fila(0)("SerialSuperior").ToString.Trim.TrimEnd.TrimStart
                            _piso.SerialInferior = _fila(0)("SerialInferior").ToString.Trim.TrimEnd.TrimStart
                            _piso.Velocidad = _fila(0)("Velocidad").ToString.Trim.TrimEnd.TrimStart
                        End If
                    Case "SCANER"
                    Case "PEANA"
                End Select
            Else
                lblEstatus.AppendText("Tarjeta no activada." & Space(1) & Now & vbCrLf)
            End If
        Catch ex As Exception
            ' Failures not handled inside, such as the device query or closing the port, clear
            ' BarreraActiva and are reported through MostrarExcepcion.
            Hilos.BarreraActiva = False
            MostrarExcepcion("Falla Piso Causa: " & ex.Message, 2)
        End Try
    End Sub

End Class
