' Handles the lane form's payment buttons and keeps the pre-detection log in step. EnlazarPagos
' takes the clicked button's Name as the payment code and checks lane state. It then resets or
' fills shared form fields (_pagoID, _excentoID, _placaManual, _tipoExcento, the resident and tag
' fields, and the session's origin section) before it calls RealizarOtrosPagos. Card codes first
' go through either a pinpad dialog, whose result is written to DetalleTPV, or a manual
' authorization dialog. The two update methods flag the oldest pending DetectadosPRELog row.
' Option Compare Text makes the string comparisons here, such as the Select Case on the button
' name and the "PRE" and "OK" checks, case-insensitive.
Option Compare Text
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports Ensamblado
Imports IniLog
Imports Negocio
Imports Negocio.Entidades
Imports System.Data.Odbc
Imports Peaje.DLogImagen
Imports Peaje.RegistroLog
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Peaje.DllWebService

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless the sender is a Button, because the Button's Name is the payment code
    ''' that drives the Select Case. Each accepted case leaves the shared payment fields set and
    ''' then calls RealizarOtrosPagos, except "IAV", which charges through EjecutarTLP instead. Any
    ''' guard that fails shows a message and returns before RealizarOtrosPagos runs.
    ''' </summary>
    Private Sub EnlazarPagos(sender As Object, e As EventArgs)
        ' Always True. It is compared only with _sesion.ManualTPV, so the ElseIf branches in the
        ' card cases run exactly when ManualTPV is True.
        Dim _yaExento As Boolean = True
        If TypeOf sender Is Button Then
            Dim frm As New frmDatosTarjeta
            Dim matriz() As DataRow

            Dim _comisionPorcentaje As Decimal = 0
            ' An empty tariff label gives 0. Any other text is converted to Decimal, and that
            ' conversion throws if the label does not hold a number.
            Dim _importeTarifa As Decimal = IIf(lblTarifa.Text = "", 0, lblTarifa.Text)
            Dim _importeComision As Decimal = 0

            Dim _img() As String = Nothing
            Dim _decimales As Integer = 0

            ' Clears the card authorization and amount left by an earlier payment, so a non-card
            ' payment never carries old card values into RealizarOtrosPagos.
            _autorizacionTarjeta = ""
            _importeTarjeta = 0
            'Pago ID
            _pagoID = CType(sender, Button).Name
            _frmAviso = New frmAviso
            ' A vehicle must be shown in the pre-detection label before any payment can be taken.
            If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then
                MostrarExcepcion("No existe vehiculo", 2)
                Exit Sub
            End If
            ' Payments are refused while a shift close is running in the background.
            If Hilos.CorteEnCurso Then
                MostrarExcepcion("Favor de Esperar la finalización del Turno.", 2)
                Exit Sub
            End If
            ' Button names that match no case fall through, and nothing further happens.
            Select Case _pagoID
                Case "VSC" ' Categoria A
                    ' Refused only when manual marking and the eluded flag are both set; either
                    ' flag alone does not block this code.
                    If _esMarcacionManual And _esEludido Then
                        MostrarExcepcion("Marcación Manual no permitida.", 2)
                        Exit Sub
                    End If
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "VSC"
                    ' When the console is active, the exemption dialog is skipped and the payment
                    ' goes through with no exemption, plate or exemption type.
                    If _consola.Activo Then
                        _excentoID = 0
                        _placaManual = String.Empty
                        _tipoExcento = String.Empty
                    Else

                        ' SolicitarDatos decides whether the exemption dialog is shown for this
                        ' code. When it is not, _excentoID is set to the fixed value 21 with no
                        ' plate or type.
                        If SolicitarDatos(_pagoID) Then
                            Dim x = New frmExcentos(_sesion.SolicitarPlacas, _iniLog.PosicionXExcentos, _iniLog.PosicionYExcentos, _sesion.CasetaID)
                            x.ShowDialog()
                            _excentoID = x._excentoID
                            _placaManual = x._placas
                            _tipoExcento = x._tipoExcento
                        Else
                            _excentoID = 21
                        End If

                    End If
                    ' A negative exemption ID from the dialog is treated as a cancel, and the
                    ' payment is abandoned.
                    If _excentoID < 0 Then
                        Exit Sub
                    End If
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    ' Sets the origin section to the lane's own section and blanks its name, as
                    ' the other one-step cases also do.
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    RealizarOtrosPagos()
                ' Unlike most cases, this one leaves _excentoID, _placaManual and _tipoExcento as
                ' they already were when RealizarOtrosPagos is called.
                Case "EXE" ' Exentos
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _pagoID = "EXE"
                    RealizarOtrosPagos()
                ' Resets the exemption ID but keeps any earlier _placaManual and _tipoExcento
                ' values.
                Case "ELU"
                    _excentoID = 0
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _pagoID = "ELU"
                    RealizarOtrosPagos()
                Case "DE" ' Automodilista
                    ' This code is blocked whenever the manual keyboard mode is on, whatever the
                    ' eluded flag says.
                    If _esTecladoManual Then
                        MostrarExcepcion("Marcación manual no permitido.", 2)
                        Exit Sub
                    End If
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty

                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "DE"
                    RealizarOtrosPagos()
                ' Always opens the exemption dialog with plate entry forced on when SolicitarDatos
                ' allows it. This case does not reset the resident, tag or origin-section fields.
                Case "VSO" ' Categoria A
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    If SolicitarDatos("VSO") Then
                        Dim x = New frmExcentos(True, _iniLog.PosicionXExcentos, _iniLog.PosicionYExcentos, _sesion.CasetaID)
                        x.ShowDialog()
                        _excentoID = x._excentoID
                        _placaManual = x._placas
                        _tipoExcento = x._tipoExcento
                        ' Here a negative ID from the dialog cancels the payment. In the else
                        ' branch the fields are cleared again and the payment goes ahead.
                        If _excentoID < 0 Then
                            Exit Sub
                        End If
                    Else
                        _excentoID = 0
                        _placaManual = ""
                        _tipoExcento = ""
                    End If
                    RealizarOtrosPagos()
                Case "CRE" ' Categoria A
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "CRE"
                    RealizarOtrosPagos()
                Case "TE"
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "TE"
                    RealizarOtrosPagos()
                Case "RPI"
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "RPI"
                    RealizarOtrosPagos()
                Case "IAV"
                    ' When the session charges electronic tolls automatically, a manual toll-tag
                    ' charge from this button is rejected.
                    If _sesion.TLPCobroAutomatico = 1 Then
                        MostrarExcepcion("Telepeaje Manual no válido.Debe cobrarse de modo Automático.", 2)
                        Exit Sub
                    End If
                    If _esMarcacionManual And _esEludido Then
                        MostrarExcepcion("Marcación Manual no permitida.", 2)
                        Exit Sub
                    End If
                    ' The tag has to be scanned. The manual keyboard mode blocks this code
                    ' whatever the eluded flag says.
                    If _esTecladoManual Then
                        MostrarExcepcion("Favor de Escanear el Tag o Cancelar el Modo Manual.", 2)
                        Exit Sub
                    End If
                    ' Reads the oldest DetectadosPRE row and requires its EstatusTag text to parse
                    ' as True. With no row, _eAVI stays False and the charge is rejected. Text
                    ' other than True or False makes Boolean.Parse throw.
                    _consulta = "Select top 1 * from DetectadosPRE order by DetectadosPREID asc"
                    Dim _dsDetected As New DataSet
                    Dim _eAVI As Boolean = False
                    _dsDetected = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                    If _conexionDatos.EsFuenteDatosValido(_dsDetected) Then
                        _eAVI = Boolean.Parse(CStr(_dsDetected.Tables(0).Rows(0)("EstatusTag")))
                    End If

                    If _eAVI = False Then

                        MostrarExcepcion("Cobro no válido.", 2)
                        Exit Sub
                    End If

                    ' _sinSaldo is cleared before EjecutarTLP and read afterwards to decide
                    ' whether the read tag is removed.
                    _sinSaldo = False
                    _excentoID = 0
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _placaManual = ""
                    _tipoExcento = ""
                    ' The wait cursor covers the call to EjecutarTLP. This case never calls
                    ' RealizarOtrosPagos.
                    Cursor = Cursors.WaitCursor
                    EjecutarTLP(False)
                    Cursor = Cursors.Default
                    ' EliminarTag is called only when the TelepeajePRE setting is not 1, _sinSaldo
                    ' is set, and LecturaTLP holds at least one row.
                    If _iniLog.TelepeajePRE <> 1 Then
                        If _sinSaldo Then
                            If LecturaTLP IsNot Nothing Then
                                If LecturaTLP.Rows.Count > 0 Then
                                    EliminarTag()
                                End If
                            End If
                        End If
                    End If
                Case "RSP"
                    If _esMarcacionManual And _esEludido Then
                        MostrarExcepcion("Marcación Manual no permitida.", 2)
                        Exit Sub
                    End If
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "RSP"
                    RealizarOtrosPagos()
                Case "TAG"
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "TAG"
                    RealizarOtrosPagos()
                Case "TDD"
                    If _esMarcacionManual And _esEludido Then
                        MostrarExcepcion("Marcación Manual no permitida.", 2)
                        Exit Sub
                    End If
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    'Obtenemos la comision bancaria y el consumo de tarjeta.
                    matriz = _dataSetComisionBancaria.Tables(0).Select("Tarjeta='" & _pagoID & "'")
                    ' Looks up the commission row whose Tarjeta matches the code "TDD". For
                    ' example, a tariff of 50 and a commission of 0.03 give _importeComision 1.50.
                    ' The text "0.03" splits into "03", so _decimales becomes 3. A commission with
                    ' no "." in its current-culture text, such as 2, sets _decimales to 0 and the
                    ' commission amount to the whole tariff. With no matching row, both stay 0.
                    If matriz.Length > 0 Then
                        _comisionPorcentaje = Convert.ToDecimal(matriz(0).Item("Comision"))
                        _importeComision = _importeTarifa * _comisionPorcentaje  'tarifa * comision
                        If InStr(_comisionPorcentaje.ToString(), ".", CompareMethod.Text) > 0 Then
                            _img = Split(_comisionPorcentaje.ToString(), ".", -1, CompareMethod.Text)
                            _decimales = _img(1)
                        Else
                            _decimales = 0
                            _importeComision = _importeTarifa
                        End If
                    End If
                    ' ManualTPV False means the pinpad path. ManualTPV True means the operator
                    ' types the card authorization in frmDatosTarjeta.
                    If _sesion.ManualTPV = False Then
                        Dim _estatus As String = "NOTOK"
                        ' The pinpad path needs a tariff that is present and not zero.
                        If lblTarifa.Text.Trim.Length <= 0 Then
                            MostrarExcepcion("Tarifa no válido.", 2)
                            Exit Sub
                        End If
                        If CDbl(lblTarifa.Text) = 0 Then
                            MostrarExcepcion("Tarifa no válido.", 2)
                            Exit Sub
                        End If
                        If _tpvConectado <> "OK" Then
                            MostrarExcepcion("Pinpad desconectado.", 2)
                            Exit Sub
                        End If
                        ' The folio is built from the booth, lane and body IDs plus a timestamp to
                        ' the second. Two pinpad payments in the same lane within one second
                        ' therefore get the same folio.
                        Dim tarjetaId As String = _sesion.CasetaID & _sesion.CarrilID & _sesion.Cuerpo & Now.ToString("yyyyMMddHHmmss")
                        ' frmTPV receives a list with the amount at index 0 and the folio at index
                        ' 1.
                        Dim _montoAutorizado As Decimal = CDec(lblTarifa.Text)
                        _listaTPV = New ArrayList
                        _listaTPV.Add(_montoAutorizado)
                        _listaTPV.Add(tarjetaId)
                        Dim frmx As New frmTPV(_listaTPV)
                        frmx.ShowDialog()
                        Dim _estatusPago = New ArrayList

                        ' The dialog's result list is read after it closes. Nothing means no
                        ' result and ends the payment, and an empty list does the same at the Else
                        ' below.
                        _estatusPago = frmx._listaEstatus

                        If _estatusPago Is Nothing Then
                            Exit Sub
                        End If

                        ' Result indexes used here: 0 is status (1 means approved), 9 is amount,
                        ' 10 is date, 13 is voucher, 14 is message and 15 is card ID. The rest go
                        ' into DetalleTPV columns.
                        If _estatusPago.Count > 0 Then
                            ' A declined result still falls through and is written to DetalleTPV
                            ' before the approval check further down exits.
                            If Int(_estatusPago(0)) <> 1 Then
                                MostrarExcepcion(_estatusPago(14), 3)
                            End If
                            _tarjetaResidente = ""
                            _tipoTag = ""
                            _nombreResidente = ""
                            Dim _fechaOperacion As DateTime = Now
                            Dim _fechapagoString As String = _estatusPago(10).ToString.Trim()
                            ' The pinpad's date text is joined with the current clock time. An
                            ' empty date uses the current moment instead.
                            If _fechapagoString.Trim.Length > 0 Then
                                _fechaOperacion = CDate(_fechapagoString & " " & Now.ToString("HH:mm:ss"))
                            Else
                                _fechaOperacion = CDate(Now.ToString)
                            End If
                            Dim _montoTarjeta As Decimal = 0
                            ' An empty amount from the pinpad is stored as 0.
                            If _estatusPago(9).ToString.Trim.Length > 0 Then
                                _montoTarjeta = CDec(_estatusPago(9).ToString.Trim())
                            Else
                                _montoTarjeta = 0
                            End If
                            Dim fechapago = _fechaOperacion.ToString("yyyy-MM-dd HH:mm:ss")
                            ' Each text value has its single quotes doubled before it goes into
                            ' the SQL. Index 3 fills Operacion and index 4 fills Autorizacion,
                            ' while the folio fills Folio and the card ID fills TarjetaID.
                            Dim _consulta As String = "INSERT INTO [DetalleTPV] (TarjetaID,Folio,[Descripcion],[Estatus],[Operacion],
                                                     [Autorizacion],[Referencia],[Arq],[Monto],[Fecha],AID,Tipo,Producto,Error) VALUES ('" & _estatusPago(15).ToString().Replace("'", "''") & "','" & tarjetaId & "','" & _estatusPago(1).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(2).ToString.Trim().Replace("'", "''") & "','" &
                                                   _estatusPago(3).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(4).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(5).ToString.Trim().Replace("'", "''") & "','" & Replace(_estatusPago(6) & "", "'", "''") & "'," & _montoTarjeta & ",'" & fechapago &
                                                     "','" & _estatusPago(7).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(8).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(11).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(12).ToString.Trim().Replace("'", "''") & "');"
                            ' If the insert fails, an alarm is saved and the payment still
                            ' continues.
                            Dim excepcion As Exception = _conexionDatos.Actualizar(_consulta)
                            If excepcion IsNot Nothing Then
                                _sesion.descripcion = "Falla guardar datos tpv."
                                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            End If
                            MostrarExcepcion(_estatusPago(14).ToString, 3)
                            ' Only an approved status (index 0 equal to 1) gets past this point.
                            If _estatusPago(0) <> 1 Then
                                Exit Sub
                            End If
                            ' Stores the approved values for later steps. _autorizacionTarjeta
                            ' takes the generated folio, not the pinpad's authorization, and
                            ' _numeroAutorizacion takes index 3.
                            _voucher = _estatusPago(13)
                            _numeroAutorizacion = _estatusPago(3)
                            _referencia = _estatusPago(5)
                            _fechaPago = fechapago
                            _autorizacionTarjeta = tarjetaId
                            _importeTarjeta = _montoTarjeta
                            _tarjetaResidente = _estatusPago(15).ToString.Trim()
                            ' _estatusPago is the same list object the dialog exposes, so clearing
                            ' it also empties frmx._listaEstatus.
                            _estatusPago.Clear()
                        Else
                            Exit Sub
                        End If
                    ElseIf _sesion.ManualTPV = _yaExento Then
                        ' Prefills the manual card form with the commission amount rounded to 2
                        ' places and the percentage text. With the 0.03 example this is 1.50 and
                        ' "3 %".
                        frm.txtImporte.Text = Decimal.Round(_importeComision, 2)
                        frm.txtComision.Text = Integer.Parse(_decimales).ToString & " %"
                        frm.ShowDialog()
                        ' Closing the form without accepting cancels the payment with a message.
                        If Not frm._aceptar Then
                            MostrarExcepcion("Importe comisión bancaria no válido.", 2)
                            Exit Sub
                        End If
                        _autorizacionTarjeta = frm.txtAutorizacion.Text
                        _importeTarjeta = CDec(frm.txtImporte.Text)
                        ' The manual path needs a non-blank authorization and an amount above 0,
                        ' and it returns silently otherwise.
                        If _autorizacionTarjeta.Trim.Length <= 0 Then
                            Exit Sub
                        End If
                        If _importeTarjeta <= 0 Then
                            Exit Sub
                        End If
                        _tarjetaResidente = ""
                        _tipoTag = ""
                        _nombreResidente = ""
                    End If
                    ' Both card paths end by resetting origin and exemption data and setting the
                    ' code back to "TDD" before RealizarOtrosPagos.
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "TDD"
                    RealizarOtrosPagos()
                ' Works like "TDD" but looks up the "TDC" commission row. In the manual path it
                ' cancels with no message, and it does not clear the resident, tag or name fields
                ' again after the dialog.
                Case "TDC"
                    If _esMarcacionManual And _esEludido Then
                        MostrarExcepcion("Marcación Manual no permitida.", 2)
                        Exit Sub
                    End If
                    _tarjetaResidente = ""
                    _tipoTag = ""
                    _nombreResidente = ""
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    'Obtenemos la comision bancaria y el consumo de tarjeta.
                    matriz = _dataSetComisionBancaria.Tables(0).Select("Tarjeta='" & _pagoID & "'")
                    If matriz.Length > 0 Then
                        _comisionPorcentaje = Convert.ToDecimal(matriz(0).Item("Comision"))
                        _importeComision = _importeTarifa * _comisionPorcentaje  'tarifa * comision
                        If InStr(_comisionPorcentaje.ToString(), ".", CompareMethod.Text) > 0 Then
                            _img = Split(_comisionPorcentaje.ToString(), ".", -1, CompareMethod.Text)
                            _decimales = _img(1)
                        Else
                            _decimales = 0
                            _importeComision = _importeTarifa
                        End If
                    End If
                    ' Pinpad path for credit cards, following the same steps and result indexes as
                    ' the debit case.
                    If _sesion.ManualTPV = False Then
                        Dim _estatus As String = "NOTOK"
                        If lblTarifa.Text.Trim.Length <= 0 Then
                            MostrarExcepcion("Tarifa no válido.", 2)
                            Exit Sub
                        End If
                        If CDbl(lblTarifa.Text) = 0 Then
                            MostrarExcepcion("Tarifa no válido.", 2)
                            Exit Sub
                        End If
                        If _tpvConectado <> "OK" Then
                            MostrarExcepcion("Pinpad desconectado.", 2)
                            Exit Sub
                        End If
                        Dim tarjetaId As String = _sesion.CasetaID & _sesion.CarrilID & _sesion.Cuerpo & Now.ToString("yyyyMMddHHmmss")
                        Dim _montoAutorizado As Decimal = CDec(lblTarifa.Text)
                        _listaTPV = New ArrayList
                        _listaTPV.Add(_montoAutorizado)
                        _listaTPV.Add(tarjetaId)
                        Dim frmx As New frmTPV(_listaTPV)
                        frmx.ShowDialog()
                        Dim _estatusPago = New ArrayList

                        _estatusPago = frmx._listaEstatus

                        If _estatusPago Is Nothing Then
                            Exit Sub
                        End If

                        If _estatusPago.Count > 0 Then
                            ' This compares the status element directly, without the Int wrapper
                            ' the "TDD" case uses.
                            If _estatusPago(0) <> 1 Then
                                MostrarExcepcion(_estatusPago(14), 3)
                            End If
                            _tipoTag = ""
                            _nombreResidente = ""
                            Dim _fechaOperacion As DateTime = Now
                            Dim _fechapagoString As String = _estatusPago(10).ToString.Trim()
                            If _fechapagoString.Trim.Length > 0 Then

                                _fechaOperacion = CDate(_fechapagoString & " " & Now.ToString("HH:mm:ss"))
                            Else
                                _fechaOperacion = CDate(Now.ToString)
                            End If
                            Dim _montoTarjeta As Decimal = 0
                            If _estatusPago(9).ToString.Trim.Length > 0 Then
                                _montoTarjeta = CDec(_estatusPago(9).ToString.Trim())
                            Else
                                _montoTarjeta = 0
                            End If

                            Dim fechapago = _fechaOperacion.ToString("yyyy-MM-dd HH:mm:ss")
                            ' Writes the same DetalleTPV row layout as the debit case, with quotes
                            ' doubled in the text values.
                            Dim _consulta As String = "INSERT INTO [DetalleTPV] (TarjetaID,Folio,[Descripcion],[Estatus],[Operacion],
                                                     [Autorizacion],[Referencia],[Arq],[Monto],[Fecha],AID,Tipo,Producto,Error) VALUES ('" & _estatusPago(15).ToString().Replace("'", "''") & "','" & tarjetaId & "','" & _estatusPago(1).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(2).ToString.Trim().Replace("'", "''") & "','" &
                                                   _estatusPago(3).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(4).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(5).ToString.Trim().Replace("'", "''") & "','" & Replace(_estatusPago(6) & "", "'", "''") & "'," & _montoTarjeta & ",'" & fechapago &
                                                     "','" & _estatusPago(7).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(8).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(11).ToString.Trim().Replace("'", "''") & "','" & _estatusPago(12).ToString.Trim().Replace("'", "''") & "');"
                            Dim excepcion As Exception = _conexionDatos.Actualizar(_consulta)
                            If excepcion IsNot Nothing Then
                                _sesion.descripcion = "Falla guardar datos tpv."
                                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            End If
                            MostrarExcepcion(_estatusPago(14).ToString, 3)
                            ' Declined results have already been logged and shown, and stop here.
                            If _estatusPago(0) <> 1 Then
                                Exit Sub
                            End If
                            _voucher = _estatusPago(13)
                            _numeroAutorizacion = _estatusPago(3)
                            _referencia = _estatusPago(5)
                            _fechaPago = fechapago
                            _autorizacionTarjeta = tarjetaId
                            _importeTarjeta = _montoTarjeta
                            ' Keeps the card ID from index 15 in _tarjetaResidente for the later
                            ' payment step.
                            _tarjetaResidente = _estatusPago(15).ToString.Trim()
                            _estatusPago.Clear()
                        Else
                            Exit Sub
                        End If
                    ElseIf _sesion.ManualTPV = _yaExento Then
                        ' Manual credit path. The form is prefilled with the commission amount and
                        ' percentage, then needs a non-blank authorization and a positive amount.
                        frm.txtImporte.Text = Decimal.Round(_importeComision, 2)
                        frm.txtComision.Text = Integer.Parse(_decimales).ToString & " %"
                        frm.ShowDialog()
                        If Not frm._aceptar Then
                            Exit Sub
                        End If
                        _autorizacionTarjeta = frm.txtAutorizacion.Text
                        _importeTarjeta = CDec(frm.txtImporte.Text)
                        If _autorizacionTarjeta.Trim.Length <= 0 Then
                            Exit Sub
                        End If
                        If _importeTarjeta <= 0 Then
                            Exit Sub
                        End If
                    End If
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "TDC"
                    ' Runs the shared payment step with the "TDC" code.
                    RealizarOtrosPagos()
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Runs only when the session's count mode is "PRE". It marks as processed the oldest
    ''' DetectadosPRELog row that is neither processed nor exited. If no row qualifies, the subquery
    ''' returns NULL and no row changes.
    ''' </summary>
    Private Sub ActualizarProcesadoPreLog()
        Try
            If _sesion.Aforo <> "PRE" Then
                Exit Sub
            End If
            _consulta = "Update DetectadosPRELog SET Procesado=1 
                        where DetectadosPREID =(Select MIN(DetectadosPREID) 
                        from DetectadosPRELog where Procesado=0 And Salida=0);"

            ' A failed update is appended to the status box with its cause and the current time.
            ' Exceptions from this method are caught and dropped.
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.AppendText("Falla al actualizar detectadosPRE. Causa: " & _excepcion.ToString & Space(1) & Now & Space(1) & vbCrLf)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Like ActualizarProcesadoPreLog, but it also sets Salida to 1 on the oldest pending row. Both
    ''' methods pick rows with Procesado=0 and Salida=0, so a row is flagged by only one of them.
    ''' </summary>
    Private Sub ActualizarProcesadoPreLogDE()
        Try
            If _sesion.Aforo <> "PRE" Then
                Exit Sub
            End If
            _consulta = "Update DetectadosPRELog SET Procesado=1,Salida=1 
                        where DetectadosPREID =(Select MIN(DetectadosPREID) 
                        from DetectadosPRELog where Procesado=0 And Salida=0);"

            ' Update failures are shown in the status box, and any exception is swallowed by the
            ' empty Catch.
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.AppendText("Falla al actualizar detectadosPRE. Causa: " & _excepcion.ToString & Space(1) & Now & Space(1) & vbCrLf)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
