' Records one toll payment for the lane form. It checks the payment type, the ticket setup and the
' folio, then fills the shared _clase and _ticktes objects and builds an electronic signature
' chosen by _firma.Marca. The record goes through _conexionDatos to the temporary or final aforo
' save, depending on the Aforo mode and simulaPOS. After that it stores the folio, prints from the
' ticket template, runs titulación, photos, transactions and counters, updates IAV/TLP tag
' balances, and drives the barrier relays or the serial console. Form fields such as
' _pagandoTemporal, _insercionExitosa, _folio, _clase and _ticktes carry state across these steps.
' The Finally block resets the display and the vehicle data on every exit, while GuaradarSansiones
' runs only when no Exit Sub or Return was taken.
Option Compare Text
Imports Negocio.Conexion
Imports Negocio.Entidades
Imports System.Threading
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Negocio.Librerias
Imports Negocio.Utilerias
Imports System.Speech.Synthesis
Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the vehicle class picked for the crossing, copies it into the form-level _clase and
    ''' runs the whole payment sequence. Each validation failure shows _frmAviso, writes an access
    ''' log entry and usually an alarm, then leaves with Exit Sub. Those exits sit inside the Try,
    ''' so the Finally block still runs, but the GuaradarSansiones call after End Try is skipped.
    ''' </summary>
    Private Sub GuardarDatosAforoTemporal(claseVehiculo As ClaseVehicular)
        ' _pagandoTemporal marks a payment in progress. It is cleared on several failure paths,
        ' again after the barrier step, and unconditionally in Finally.
        _pagandoTemporal = True
        ' _mostrarsaldoDisplya starts False and becomes True only when a tag balance is
        ' recalculated for an IAV or TLP payment.
        _mostrarsaldoDisplya = False
        ' TextBox7 is emptied so it shows only this payment's timestamped step trace; each step is
        ' also written to the collection log through GuardarLogCobro.
        TextBox7.Text = ""
        Dim tiempoCobro As String = ""


        GuardarLogCobro("------------------")
        tiempoCobro = "Inicia Pago"
        TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
        GuardarLogCobro(tiempoCobro)
        VerLogSerial("IniciaAforoT")

        ' numTag and importeTag are later filled with the trimmed tag number and the charged
        ' total, and they are the values used to compute and store the new tag balance.
        Dim numTag As String = ""
        Dim importeTag As Decimal = 0.0
        Dim reduceSaldoReal As String = ""
        ' esClaseMayor starts True and is turned off only for DE, ELU and MAN payments near the
        ' end. If the method exits earlier, it is still True when Finally reads it.
        Dim esClaseMayor = True
        Dim importeAPagar As Decimal = 0.0
        Dim newSaldo As String = ""
        ' OperadorTLP keeps the original PagoID when that is IAV or TLP; Finally reads it even
        ' after an exception or early exit.
        Dim OperadorTLP As String = ""
        _claseCobrada = ""

        Try
            ' Reset before any work, so Finally sees False unless the aforo insert below succeeds.
            _insercionExitosa = False

            ' A reversible session leaves right away; the Finally block still resets the colors,
            ' the display and the vehicle data.
            If _sesion.EsReversible Then
                Return
            End If
            ' The notice form is recreated for each payment after the previous instance is
            ' disposed, and Espera is set to 2 before any message can be shown.
            _datosAviso.Espera = 2
            If _frmAviso IsNot Nothing Then _frmAviso.Dispose()
            _frmAviso = New frmAviso
            ''''VALIDACIONES
            If claseVehiculo.VehiculoID_CR.Length <= 0 And _sesion.Aforo = "POS" Then
                _datosAviso.Mensaje = "Imposible realizar pago. Debe seleccionar un vehiculo."
                Dim accion As String = _datosAviso.Mensaje
                GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                _frmAviso.ShowDialog()
                GuardarAlarma(1, _datosAviso.Mensaje, _sesion.UsuarioID)
                Exit Sub
            End If

            ' Importe_CR is turned into trimmed text, and a POS payment stops when that text is
            ' empty.
            If claseVehiculo.Importe_CR.ToString().Trim().Length <= 0 And _sesion.Aforo = "POS" Then
                _datosAviso.Mensaje = "Imposible realizar pago. la tarifa: " & claseVehiculo.Importe_ECT & " no es válido. "
                Dim accion As String = _datosAviso.Mensaje
                GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                _frmAviso.ShowDialog()
                GuardarAlarma(1, _datosAviso.Mensaje, _sesion.UsuarioID)
                Exit Sub
            End If
            ' Telepeaje fields on the incoming object are blanked first, so operator, type,
            ' category and status from an earlier tag cannot reach _clase when no valid tag row is
            ' found.
            claseVehiculo.operadorTLP = ""
            claseVehiculo.tipoTLP = ""
            claseVehiculo.categoriaTLP = ""
            claseVehiculo.estatusTLP = False
            ' When TipoAccionID is 28, PagoID is forced to MAN before the detail-type and ticket
            ' lookups, so both tables are then queried with MAN.
            If _sesion.TipoAccionID = 28 Then
                claseVehiculo.PagoID = "MAN"
            End If

            ' With TelepeajePRE set to 1 and an IAV or TLP payment, the row from
            ' SeleccionarTagValido supplies operator, type, category and status; a Nothing row
            ' leaves the blanked values.
            If _iniLog.TelepeajePRE = 1 Then
                Dim drTLP As DataRow = Nothing

                If claseVehiculo.PagoID = "IAV" OrElse claseVehiculo.PagoID = "TLP" Then
                    OperadorTLP = claseVehiculo.PagoID
                    Try

                        drTLP = SeleccionarTagValido()

                        If drTLP IsNot Nothing Then
                            claseVehiculo.operadorTLP = drTLP("OperadorTLP").ToString()
                            claseVehiculo.tipoTLP = drTLP("TipoTLP").ToString()
                            claseVehiculo.categoriaTLP = drTLP("CategoriaTLP").ToString()
                            ' EstatusTLP is parsed as an integer and any non-zero value becomes
                            ' True, so 0 gives False and 3 gives True. Text that is not a number
                            ' throws and is handled by the Catch below.
                            claseVehiculo.estatusTLP = Int32.Parse(CStr(drTLP("EstatusTLP"))) <> 0
                        End If

                    Catch ex As Exception
                        ' A failure while reading the tag is only reported to the operator. The
                        ' payment goes on with the blanked telepeaje fields, and no alarm is
                        ' written.
                        _datosAviso.Mensaje = ex.Message
                        Dim accion As String = _datosAviso.Mensaje
                        GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                        _frmAviso.ShowDialog()

                    End Try
                End If
            End If


            Dim DrTransaccion() As DataRow = Nothing

            ' The PagoID and the catalog vehicle ID must appear together in the detail-type table.
            ' The filter is built by joining both trimmed values into a DataTable.Select
            ' expression.
            DrTransaccion = _dataSetDetalleTipoPago.Tables(0).Select("TipoPagoID='" & claseVehiculo.PagoID.Trim() & "' And VehiculoID='" & claseVehiculo.VehiculoID_CR_Catalogo.Trim() & "'")

            ' No matching row means the payment type is not configured for this vehicle, so the
            ' payment is aborted with an alarm before a folio is taken.
            If DrTransaccion.Length <= 0 Then
                _datosAviso.Mensaje = "Imposible realizar pago. El tipo de pago " & claseVehiculo.PagoID & " para el vehiculoID " & claseVehiculo.VehiculoID_CR + claseVehiculo.TipoVehiculo_CR & " no es válido. "
                Dim accion As String = _datosAviso.Mensaje
                GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                _frmAviso.ShowDialog()
                _pagandoTemporal = False
                GuardarAlarma(1, _datosAviso.Mensaje, _sesion.UsuarioID)
                Exit Sub
            End If

            Dim drFolio As DataSet = New DataSet
            ' ObtenerFolio supplies the last stored folio and sequential. Both form values are
            ' zeroed first so a failed read cannot leave the previous payment's numbers.
            drFolio = ObtenerFolio()
            _folio.secuencial = 0
            _folio.Folio = 0
            ' Without a usable folio dataset no numbers can be assigned, so the payment stops and
            ' raises an alarm.
            If Not EsFuenteDatosValido(drFolio) Then

                _datosAviso.Mensaje = "Imposible realizar pago. Falla en asignación de folio. "
                Dim accion As String = _datosAviso.Mensaje
                GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                _pagandoTemporal = False
                _frmAviso.ShowDialog()

                GuardarAlarma(1, _datosAviso.Mensaje, _sesion.UsuarioID)
                Exit Sub
            End If

            ' The next numbers are the stored ones plus one, so a stored Folio 41 and Secuencial
            ' 900 become 42 and 901. GuardarDatosFolio writes them only after the aforo is saved.
            _folio.Folio = Integer.Parse(drFolio.Tables(0).Rows(0)("Folio")) + 1
            _folio.secuencial = Integer.Parse(drFolio.Tables(0).Rows(0)("Secuencial")) + 1

            ' The folio dataset is released as soon as both numbers are read.
            drFolio.Clear()
            drFolio = Nothing

            Dim DrTicket() As DataRow = Nothing

            ' The ticket configuration row for the payment type decides whether a folio is
            ' generated, whether the barrier opens, whether a ticket prints and which template is
            ' used.
            DrTicket = _dataSetTickets.Tables(0).Select("TipoPagoID='" & claseVehiculo.PagoID.Trim() & "'")

            If DrTicket.Length <= 0 Then
                _datosAviso.Mensaje = "Imposible realizar pago. El detalle de pago " & claseVehiculo.PagoID & " no está configurado. en la tabla Tickets "
                Dim accion As String = _datosAviso.Mensaje
                GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                _frmAviso.ShowDialog()
                _pagandoTemporal = False
                GuardarAlarma(1, _datosAviso.Mensaje, _sesion.UsuarioID)
                Exit Sub
            End If
            ' When GeneraFolio is false the folio becomes 0 while the sequential keeps its
            ' increment. A zero folio later empties the electronic signature.
            If Not CBool(DrTicket(0)("GeneraFolio")) Then
                _folio.Folio = 0
            End If
            ' AbreBarrera from the ticket row later gates both the relay commands and the console
            ' barrier commands.
            _ticktes.AbreBarrera = DrTicket(0)("AbreBarrera")

            Dim fechaActual As DateTime = Now
            ' tiempo keeps only the hours, minutes and seconds of the same instant, without
            ' fractions, and is the time value passed to the save calls.
            Dim tiempo As TimeSpan = New TimeSpan(fechaActual.Hour, fechaActual.Minute, fechaActual.Second)

            ' Every _clase field is blanked and then copied from claseVehiculo, so the shared
            ' object reflects only this payment. The EAP group below is set to zeros and empty
            ' strings instead of being copied.
            _clase.VehiculoID_ECT = String.Empty
            _clase.TipoVehiculo_ECT = String.Empty
            _clase.Importe_ECT = 0.0
            _clase.TipoEje_ECT = String.Empty
            _clase.TarifaEE_ECT = 0.0
            _clase.CantidadEje_ECT = 0
            _clase.ImporteEE_ECT = 0.0

            _clase.VehiculoID_CR = String.Empty
            _clase.TipoVehiculo_CR = String.Empty
            _clase.Importe_CR = 0.0
            _clase.TipoEje_CR = String.Empty
            _clase.TarifaEE_CR = 0.0
            _clase.CantidadEje_CR = 0
            _clase.ImporteEE_CR = 0.0

            _clase.ExcentoID = 0
            _clase.PagoID = String.Empty
            _clase.DescripcionVehiculo = String.Empty

            _clase.VehiculoID_ECT = claseVehiculo.VehiculoID_ECT
            _clase.TipoVehiculo_ECT = claseVehiculo.TipoVehiculo_ECT
            _clase.Importe_ECT = claseVehiculo.Importe_ECT
            _clase.TipoEje_ECT = claseVehiculo.TipoEje_ECT
            _clase.TarifaEE_ECT = claseVehiculo.TarifaEE_ECT
            _clase.CantidadEje_ECT = claseVehiculo.CantidadEje_ECT
            _clase.ImporteEE_ECT = claseVehiculo.ImporteEE_ECT

            _clase.VehiculoID_CR = claseVehiculo.VehiculoID_CR
            _clase.TipoVehiculo_CR = claseVehiculo.TipoVehiculo_CR
            _clase.Importe_CR = claseVehiculo.Importe_CR
            _clase.TipoEje_CR = claseVehiculo.TipoEje_CR
            _clase.TarifaEE_CR = claseVehiculo.TarifaEE_CR
            _clase.CantidadEje_CR = claseVehiculo.CantidadEje_CR
            _clase.ImporteEE_CR = claseVehiculo.ImporteEE_CR

            _clase.ExcentoID = claseVehiculo.ExcentoID
            _clase.PagoID = claseVehiculo.PagoID
            _clase.DescripcionVehiculo = claseVehiculo.DescripcionVehiculo
            _clase.TramoIDOrigen = claseVehiculo.TramoIDOrigen
            ' An empty TramoOrigen on the vehicle falls back to the session's Tramo.
            _clase.TramoOrigen = IIf(claseVehiculo.TramoOrigen.Trim().Length > 0, claseVehiculo.TramoOrigen.Trim(), _sesion.Tramo)

            ' When the vehicle has no plate, the OCR plate from Hilos is used, or an empty string
            ' if that is also Nothing.
            If String.IsNullOrEmpty(claseVehiculo.Placa) Then
                _clase.Placa = IIf(Hilos.PlacaOCR Is Nothing, "", Hilos.PlacaOCR)
            Else
                _clase.Placa = IIf(claseVehiculo.Placa Is Nothing, "", claseVehiculo.Placa)
            End If

            ' SubTotal on _clase is the CR class amount alone, without the extra-axle amount.
            _clase.SubTotal = _clase.Importe_CR

            _clase.Importe_EAP = 0.0
            _clase.TipoEje_EAP = ""
            _clase.CantidadEje_EAP = 0
            _clase.TarifaEE_EAP = 0.0
            _clase.ImporteEE_EAP = 0.0
            _clase.VehiculoID_EAP = ""
            _clase.TipoVehiculo_EAP = ""

            _clase.NumeroTarjeta = claseVehiculo.NumeroTarjeta
            _clase.TipoTarjeta = claseVehiculo.TipoTarjeta
            _clase.NombreResidente = claseVehiculo.NombreResidente
            _clase.filaTLP = claseVehiculo.filaTLP
            _clase.autorizacionTarjeta = claseVehiculo.autorizacionTarjeta
            _clase.importeTarjeta = claseVehiculo.importeTarjeta
            _clase.operadorTLP = claseVehiculo.operadorTLP
            _clase.tipoTLP = claseVehiculo.tipoTLP
            _clase.categoriaTLP = claseVehiculo.categoriaTLP
            _clase.estatusTLP = claseVehiculo.estatusTLP
            _clase.TagID = claseVehiculo.TagID
            _clase.EstatusTag = claseVehiculo.EstatusTag
            _clase.DescripcionTag = claseVehiculo.DescripcionTag
            _clase.SaldoTag = claseVehiculo.SaldoTag
            _clase.DetectadosPREID = claseVehiculo.DetectadosPREID

            Dim fechaAforo As String = "2000-01-01 00:00:00"
            ' importePagado adds the class amount and the extra-axle amount, for example 80 + 20 =
            ' 100. It becomes the ticket total and the base for the tax split.
            Dim importePagado As Decimal = claseVehiculo.Importe_CR + claseVehiculo.ImporteEE_CR
            ' _hora is zero-padded HH:mm:ss text of the same instant, so 9:05:03 becomes 09:05:03.
            ' It is used for the signature, the ticket and the later date parsing.
            Dim _hora As String = tiempo.Hours.ToString().PadLeft(2, "0") & ":" & tiempo.Minutes.ToString().PadLeft(2, "0") & ":" & tiempo.Seconds.ToString().PadLeft(2, "0")
            Dim secuencial As Integer = 0
            ' The signature depends on _firma.Marca. The first case and any unlisted value set
            ' nothing here, so FirmaElectronica keeps whatever value _clase already held.
            Select Case _firma.Marca
                Case "CapufeV1"
                Case "CAPUFE16"

                    Dim strClasePAgoCAPUFE16 As String
                    Dim strCajaCapufe16 As String
                    Dim strCarrilCapufe16 As Integer

                    ' The payment type maps to a one-character code: NOR and EXT give 0, TDC gives
                    ' 1, TDD gives 2 and anything else gives X.
                    Select Case _clase.PagoID
                        Case "NOR"
                            strClasePAgoCAPUFE16 = "0"
                        Case "TDC"
                            strClasePAgoCAPUFE16 = "1"
                        Case "TDD"
                            strClasePAgoCAPUFE16 = "2"
                        Case "EXT"
                            strClasePAgoCAPUFE16 = "0"
                        Case Else
                            strClasePAgoCAPUFE16 = "X"
                    End Select
                    ' The alternate caseta and carril override the session values when set; an
                    ' empty string or 0 means there is no alternate.
                    strCajaCapufe16 = IIf(_sesion.CasetaIDAlterna = "", _sesion.CasetaID, _sesion.CasetaIDAlterna)
                    strCarrilCapufe16 = IIf(_sesion.CarrilIDAlterno = 0, _sesion.CarrilID, _sesion.CarrilIDAlterno)

                    'caja(4)+carril(4)+fechahora(12)+$(6)+tipo de pago(1)+control(2)
                    _clase.FirmaElectronica = CInt(strCajaCapufe16).ToString().PadLeft(4, " ") + _
                                              strCarrilCapufe16.ToString().PadLeft(4, "0") + _
                                              Format(fechaActual, "ddMMyyHHmmss") + _
                                              (_clase.Importe_CR + _clase.ImporteEE_CR).ToString("0000.0") + _
                                              strClasePAgoCAPUFE16
                    ' Before encryption, the plain text is the caseta padded with spaces to 4, the
                    ' carril zero-padded to 4, ddMMyyHHmmss, the total formatted as 0000.0 and the
                    ' payment code. For example, caseta 12, carril 3, total 55 and TDC give "
                    ' 12", "0003", twelve date digits, "0055.0" and "1". The caseta must be
                    ' numeric text because it passes through CInt.
                    Dim ClaseCapufeInterop As New ProyectoCAPUFE.CAPUFE

                    Dim StrFirma As String = ""
                    ' cifraCadena returns the encrypted text through its second argument.
                    ClaseCapufeInterop.cifraCadena(_clase.FirmaElectronica, StrFirma)
                    _clase.FirmaElectronica = StrFirma
                    ' The bar code takes the encrypted text before any spaces are added.
                    _ticktes.CodigoBarras = _clase.FirmaElectronica
                    ' The displayed signature groups the first 20 characters into five blocks of
                    ' four separated by spaces, so ABCDEFGHIJKLMNOPQRST becomes ABCD EFGH IJKL
                    ' MNOP QRST.
                    _clase.FirmaElectronica = Mid(_clase.FirmaElectronica, 1, 4) & " " & Mid(_clase.FirmaElectronica, 5, 4) & " " & Mid(_clase.FirmaElectronica, 9, 4) & " " & Mid(_clase.FirmaElectronica, 13, 4) & " " & Mid(_clase.FirmaElectronica, 17, 4)
                Case "CIFRADO64"
                    ' The date is formatted as yyyy-MM-dd and converted back, so only the day
                    ' reaches GenerarFirmaElectronica; the time goes separately as _hora.
                    _clase.FirmaElectronica = GenerarFirmaElectronica(_sesion.CasetaID, _sesion.CasetaID, _sesion.TurnoID, CDate(fechaActual.Date.ToString("yyyy-MM-dd")), _hora)
                Case "KZ32"

                    ' Plaza, carril, date, time, origin tramo and vehicle class are all loaded
                    ' onto the encryption object before Encriptar is called.
                    _dllEncriptadoAforo.P1Plaza = _sesion.CasetaID
                    _dllEncriptadoAforo.P1Carr = _sesion.CarrilID
                    _dllEncriptadoAforo.P1FecUltOper = fechaActual.Date
                    _dllEncriptadoAforo.P1HoraUltOper = tiempo.ToString()
                    _dllEncriptadoAforo.P1Tramo = _sesion.TramoIDOrigen
                    Dim claseCarril As Byte = 0


                    If Not String.IsNullOrEmpty(_clase.VehiculoID_CR) Then
                        ' The two characters after the first one in VehiculoID_CR are converted
                        ' implicitly to a number and added to CantidadEje_CR. For example, T01A
                        ' with 2 extra axles gives 1 + 2 = 3. The sum must fit in a Byte.
                        claseCarril = _clase.VehiculoID_CR.Substring(1, 2) + _clase.CantidadEje_CR
                    End If

                    ' The folio is padded on the right to at least two characters, and its last
                    ' two prefix the encrypted text. So folio 7 gives 70 and folio 1234 gives 34.
                    Dim strFolio As String = _folio.Folio.ToString().PadRight(2, "0")
                    _dllEncriptadoAforo.P1ClaseVeh = claseCarril

                    _clase.FirmaElectronica = Strings.Right(strFolio, 2) & _dllEncriptadoAforo.Encriptar()
            End Select


            ' In PRE mode with simulaPOS equal to 1, pending transactions are sent before this
            ' payment is marked paid and saved.
            If _sesion.Aforo = "PRE" And _iniLog.simulaPOS = 1 Then

                EnviarTransacciones()
            End If

            MarcarPagadoAforo()
            ' A zero folio, which comes from GeneraFolio being false, leaves the record and the
            ' ticket with no signature.
            If _folio.Folio = 0 Then
                _clase.FirmaElectronica = String.Empty
            End If
            ' The cuerpo is computed once and reused for the aforo save, the folio save and the
            ' ticket, so all three carry the same value.
            Dim cuerpoTemp As String = EscuerpoEmergente()
            ' USBTemp joins the USB unit with the opening folio plus _AF; only the temporary-save
            ' calls receive it.
            Dim USBTemp As String = IO.Path.Combine(_sesion.UnidadUSB, _sesion.FolioApertura & "_AF")
            Dim Excepcion As Exception = Nothing
            Dim index As Integer = 0
            Dim TagNuevo As String = ""

            ' The card number is trimmed in place, and numTag takes this trimmed value before any
            ' dot suffix is removed below.
            _clase.NumeroTarjeta = _clase.NumeroTarjeta.Trim()
            numTag = _clase.NumeroTarjeta
            importeTag = _clase.Importe_CR + _clase.ImporteEE_CR
            If _clase.NumeroTarjeta.Length >= 12 Then


                ' For numbers of 12 or more characters ending in two dots, everything from the
                ' first dot on is dropped, so 123456789012.. becomes 123456789012. The record and
                ' ticket use the shortened number, while numTag keeps the dotted one for the
                ' balance update.
                If Strings.Right(_clase.NumeroTarjeta.Trim(), 2) = ".." Then
                    index = _clase.NumeroTarjeta.IndexOf(".")
                    TagNuevo = _clase.NumeroTarjeta.Substring(0, index)
                    _clase.NumeroTarjeta = TagNuevo
                End If

            End If

            ' strNomFoto is caseta, carril and session cuerpo, then a yyyyMMddHHmmss stamp and
            ' .jpg. The same name goes to the save call and to EditarFoto.
            Dim strNomFoto As String = _sesion.CasetaID & _sesion.CarrilID & _sesion.Cuerpo & fechaActual.ToString("yyyyMMddHHmmss") & ".jpg"
            ' The save depends on Aforo. PRE with simulaPOS 1 and POS use
            ' GuardarDatosAforoTemporal, and PRE with simulaPOS 0 uses GuardarDatosAforo. Any
            ' other combination saves nothing and leaves Excepcion as Nothing, so the flow
            ' continues.
            Select Case _sesion.Aforo
                Case "PRE"
                    If _iniLog.simulaPOS = 1 Then
                        ' The temporary save receives the ECT, CR and EAP groups, payment data,
                        ' signature, plate, telepeaje fields, the USB path and the photo name. The
                        ' order must match the data-layer signature, and here TipoVehiculo_CR
                        ' comes before Importe_CR.
                        Excepcion = _conexionDatos.GuardarDatosAforoTemporal(_clase.DetectadosPREID, _
                                                                        _sesion.CasetaID, _
                                                                       fechaActual.Date, _
                                                                       _sesion.FechaTurno, CInt(_sesion.TurnoID), _
                                                                       tiempo, _
                                                                       _sesion.TramoID, _
                                                                       _sesion.CarrilID, _
                                                                       cuerpoTemp, _
                                                                       _folio.secuencial, _
                                                                       _folio.Folio, _
                                                                       _clase.VehiculoID_ECT, _
                                                                       _clase.TipoVehiculo_ECT, _
                                                                       _clase.Importe_ECT, _
                                                                       _clase.TarifaEE_ECT, _
                                                                       _clase.TipoEje_ECT, _
                                                                       _clase.CantidadEje_ECT, _
                                                                       _clase.ImporteEE_ECT, _
                                                                       _clase.VehiculoID_CR, _
                                                                       _clase.TipoVehiculo_CR, _
                                                                       _clase.Importe_CR, _
                                                                       _clase.TarifaEE_CR, _
                                                                       _clase.TipoEje_CR, _
                                                                       _clase.CantidadEje_CR, _
                                                                       _clase.ImporteEE_CR, _
                                                                       _clase.PagoID, _
                                                                       _clase.ExcentoID, _
                                                                       _sesion.UsuarioID, _
                                                                       _clase.NumeroTarjeta, _
                                                                       _clase.TipoTarjeta, _
                                                                       _clase.FechaMarcacionCR, _
                                                                       _clase.FirmaElectronica, _
                                                                       True, _clase.Importe_EAP, _
                                                                       _clase.TipoEje_EAP, _
                                                                       _clase.CantidadEje_EAP, _
                                                                       _clase.TarifaEE_EAP, _clase.ImporteEE_EAP, fechaAforo, _clase.FechaDeteccionECT, _clase.VehiculoID_EAP, _clase.TipoVehiculo_EAP, _clase.Placa, _clase.TramoIDOrigen, _sesion.OperacionID, USBTemp, _clase.NombreResidente, _clase.autorizacionTarjeta, _clase.importeTarjeta, _clase.operadorTLP, _clase.tipoTLP, _clase.categoriaTLP, _clase.estatusTLP, strNomFoto)

                    End If
                    If _iniLog.simulaPOS = 0 Then
                        Dim flagDetectadosPaso As Byte = 1
                        ' Aforo is already PRE and simulaPOS already 0 in this branch, so only
                        ' TipoDeteccion matters: PRECRPOS sends 0 as the detected flag and any
                        ' other value sends 1.
                        If _sesion.Aforo = "PRE" AndAlso _iniLog.simulaPOS = 0 AndAlso _sesion.TipoDeteccion = "PRECRPOS" Then
                            flagDetectadosPaso = 0
                        End If
                        ' GuardarDatosAforo takes Importe_CR before TipoVehiculo_CR, the opposite
                        ' of the temporary save. It also takes FechaMarcacionCR a second time and
                        ' has no USB path, so keep each argument list in its own order when
                        ' editing.
                        Excepcion = _conexionDatos.GuardarDatosAforo(_clase.DetectadosPREID, _sesion.CasetaID, fechaActual.Date, _
                                                                       _sesion.FechaTurno, CInt(_sesion.TurnoID), _
                                                                       tiempo, _sesion.TramoID, _
                                                                       _sesion.CarrilID, _
                                                                       cuerpoTemp, _
                                                                       _folio.secuencial, _
                                                                       _folio.Folio, _
                                                                       _clase.VehiculoID_ECT, _
                                                                       _clase.TipoVehiculo_ECT, _
                                                                       _clase.Importe_ECT, _
                                                                       _clase.TarifaEE_ECT, _
                                                                       _clase.TipoEje_ECT, _
                                                                       _clase.CantidadEje_ECT, _
                                                                       _clase.ImporteEE_ECT, _
                                                                       _clase.VehiculoID_CR, _
                                                                       _clase.Importe_CR, _
                                                                       _clase.TipoVehiculo_CR, _
                                                                       _clase.TarifaEE_CR, _
                                                                       _clase.TipoEje_CR, _
                                                                       _clase.CantidadEje_CR, _
                                                                       _clase.ImporteEE_CR, _
                                                                       _clase.PagoID, _
                                                                       _clase.ExcentoID, _
                                                                       _sesion.UsuarioID, _
                                                                       _clase.NumeroTarjeta, _
                                                                       _clase.TipoTarjeta, _
                                                                       _clase.FechaMarcacionCR, _
                                                                       _clase.FirmaElectronica, _
                                                                       CType(flagDetectadosPaso, Short), _
                                                                       _clase.Importe_EAP, _
                                                                       _clase.TipoEje_EAP, _
                                                                       _clase.CantidadEje_EAP, _
                                                                       _clase.TarifaEE_EAP, _clase.ImporteEE_EAP, fechaAforo, _clase.FechaDeteccionECT, _clase.VehiculoID_EAP, _clase.TipoVehiculo_EAP, _clase.FechaMarcacionCR, _clase.Placa, _clase.TramoIDOrigen, _sesion.OperacionID, _clase.NombreResidente, _clase.autorizacionTarjeta, _clase.importeTarjeta, _clase.operadorTLP, _clase.tipoTLP, _clase.categoriaTLP, _clase.estatusTLP, strNomFoto)
                    End If

                Case "POS"
                    ' POS mode always uses the temporary save with True as the detected flag and
                    ' the same argument list as the PRE simulation call.
                    Excepcion = _conexionDatos.GuardarDatosAforoTemporal(_clase.DetectadosPREID, _
                                                                        _sesion.CasetaID, _
                                                                       fechaActual.Date, _
                                                                       _sesion.FechaTurno, CInt(_sesion.TurnoID), _
                                                                       tiempo, _
                                                                       _sesion.TramoID, _
                                                                       _sesion.CarrilID, _
                                                                       cuerpoTemp, _
                                                                       _folio.secuencial, _
                                                                       _folio.Folio, _
                                                                       _clase.VehiculoID_ECT, _
                                                                       _clase.TipoVehiculo_ECT, _
                                                                       _clase.Importe_ECT, _
                                                                       _clase.TarifaEE_ECT, _
                                                                       _clase.TipoEje_ECT, _
                                                                       _clase.CantidadEje_ECT, _
                                                                       _clase.ImporteEE_ECT, _
                                                                       _clase.VehiculoID_CR, _
                                                                       _clase.TipoVehiculo_CR, _
                                                                       _clase.Importe_CR, _
                                                                       _clase.TarifaEE_CR, _
                                                                       _clase.TipoEje_CR, _
                                                                       _clase.CantidadEje_CR, _
                                                                       _clase.ImporteEE_CR, _
                                                                       _clase.PagoID, _
                                                                       _clase.ExcentoID, _
                                                                       _sesion.UsuarioID, _
                                                                       _clase.NumeroTarjeta, _
                                                                       _clase.TipoTarjeta, _
                                                                       _clase.FechaMarcacionCR, _
                                                                       _clase.FirmaElectronica, _
                                                                       True, _clase.Importe_EAP, _
                                                                       _clase.TipoEje_EAP, _
                                                                       _clase.CantidadEje_EAP, _
                                                                       _clase.TarifaEE_EAP, _clase.ImporteEE_EAP, fechaAforo, _clase.FechaDeteccionECT, _clase.VehiculoID_EAP, _clase.TipoVehiculo_EAP, _clase.Placa, _clase.TramoIDOrigen, _sesion.OperacionID, USBTemp, _clase.NombreResidente, _clase.autorizacionTarjeta, _clase.importeTarjeta, _clase.operadorTLP, _clase.tipoTLP, _clase.categoriaTLP, _clase.estatusTLP, strNomFoto)
            End Select

            ' A returned exception aborts the payment before the folio is written or a ticket is
            ' printed, and _insercionExitosa stays False.
            If Not Excepcion Is Nothing Then
                _datosAviso.Mensaje = "Imposible realizar pago.en datos aforo temporal. Causa: " & Excepcion.Message
                Dim accion As String = _datosAviso.Mensaje
                GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                _frmAviso.ShowDialog()

                GuardarAlarma(1, _datosAviso.Mensaje, _sesion.UsuarioID)
                Exit Sub
            End If

            'Actualiza los vehiculos detectados
            _conexionDatos.GuardarDetectadosTemporal(1, _clase.FechaMarcacionCR, _clase.PagoID)
            ' GuardarDetectadosTemporal is called with 1 and then with 2, both times with the same
            ' marking time and payment type.
            _conexionDatos.GuardarDetectadosTemporal(2, _clase.FechaMarcacionCR, _clase.PagoID)

            MostrarTagManual(False)
            ' Set once the aforo is stored. It stays True even if the folio save below fails, and
            ' Finally uses it to decide whether the crossing-wait window opens.
            _insercionExitosa = True
            Excepcion = Nothing
            ' GuardarDatosFolio writes the folio and sequential obtained above together with
            ' GeneraFolio, the operation and the cuerpo, so the stored numbers match this ticket.
            Excepcion = _conexionDatos.GuardarDatosFolio(_folio.Folio, _
                                                         _folio.secuencial, _clase.PagoID, DrTicket(0)("GeneraFolio"), _sesion.OperacionID, cuerpoTemp)
            If Not Excepcion Is Nothing Then
                _datosAviso.Mensaje = "Imposible realizar pago.en datos folio. Causa: " & Excepcion.Message
                Dim accion As String = _datosAviso.Mensaje
                GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                _frmAviso.ShowDialog()
                _pagandoTemporal = False
                GuardarAlarma(1, _datosAviso.Mensaje, _sesion.UsuarioID)
                Exit Sub
            End If
            ' _ultimoTagValido takes the number from the incoming object, and the last-read time
            ' is refreshed only when that number is not empty.
            _ultimoTagValido = claseVehiculo.NumeroTarjeta
            If Not String.IsNullOrEmpty(_ultimoTagValido) Then
                _ultimaFechaLecturaValida = Now
            End If

            'LLENADO DE TICKETERA 
            _ticktes.Cuerpo = cuerpoTemp
            _ticktes.Secuencial = _folio.secuencial
            ' NvoSeqEAP receives the same sequential as the ticket.
            NvoSeqEAP = _folio.secuencial
            _ticktes.Folio = _folio.Folio
            _ticktes.Fecha = fechaActual.Date
            _ticktes.Hora = _hora
            _ticktes.Importe = importePagado
            ' ValorIVA is a divisor that includes the tax. If it is 1.16, a 116.00 payment splits
            ' into a 100.00 subtotal and 16.00 of tax. A zero ValorIVA makes the Decimal division
            ' throw, which lands in the outer Catch.
            Dim subTotal As Decimal = importePagado / _sesion.ValorIVA
            Dim iva As Decimal = importePagado - subTotal


            ' Both amounts are stored as text with group separators and two decimals, so 1234.5
            ' becomes 1,234.50.
            _ticktes.SubTotal = subTotal.ToString("##,##0.00")
            _ticktes.Iva = iva.ToString("##,##0.00")
            _ticktes.ImporteSinIva = 0
            _ticktes.CarrilNacional = _sesion.CarrilNacional
            _ticktes.CarrilID = _sesion.CarrilID
            ' The ticket vehicle IDs join the class ID with its type letter.
            _ticktes.VehiculoID_CR = _clase.VehiculoID_CR & _clase.TipoVehiculo_CR
            _ticktes.VehiculoID_ECT = _clase.VehiculoID_ECT & _clase.TipoVehiculo_ECT
            _ticktes.PagoID = _clase.PagoID

            ' If the class lookup throws, it is tried once more; a second exception goes to the
            ' outer Catch and skips the rest of the payment.
            Try
                _ticktes.VehiculoSCT = _transaciones.ObtenerClase(_ticktes.VehiculoID_CR)
            Catch ex As Exception
                _ticktes.VehiculoSCT = _transaciones.ObtenerClase(_ticktes.VehiculoID_CR)
            End Try
            _ticktes.CRInicial = _sesion.CRInicial
            _ticktes.CRAbreviado = _sesion.CRAbreviado.Trim()
            _ticktes.Tarjeta = _clase.NumeroTarjeta
            _ticktes.Obervaciones = String.Empty
            _ticktes.FirmaElectronica = _clase.FirmaElectronica

            ' The bar code is replaced by the current signature text, or an empty string when the
            ' signature is Nothing.
            _ticktes.CodigoBarras = IIf(_ticktes.FirmaElectronica Is Nothing, "", _ticktes.FirmaElectronica)
            _ticktes.DescVehiculo = _clase.DescripcionVehiculo
            _ticktes.VehiculoID_EAP = String.Empty

            _ticktes.Placas = IIf(_clase.Placa Is Nothing, "", _clase.Placa)
            _ticktes.TramoIDOrigen = _clase.TramoIDOrigen
            _ticktes.TramoOrigen = _clase.TramoOrigen
            _ticktes.Residente = _clase.NombreResidente
            _ticktes.NumeroAutorizacion = _clase.autorizacionTarjeta

            ' _cadenaBoleto is the ticket template text from the configuration row, and it is what
            ' ImprimeBoleto receives.
            _cadenaBoleto = DrTicket(0)("Ticket").ToString()

            tiempoCobro = "Imprime Boleto" & "-" & _folio.secuencial & "-" & _ticktes.PagoID
            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
            GuardarLogCobro(tiempoCobro)
            ' The operation log line records payment type, time, sequential, vehicle and whether
            ' the marking was manual.
            tiempoCobro = "Cobro : " & _ticktes.PagoID & " Hora: " & _ticktes.Hora & " Sec: " & _ticktes.Secuencial & " Vehiculo: " & _ticktes.VehiculoID_CR & " Modo: " & IIf(_esMarcacionManual, "Manual", "Automatico")
            GuardarLogOperacionTLP(tiempoCobro)
            GuardarLogAccess("Cobro", tiempoCobro, String.Empty)

            Dim _aforoResidentes As AforoResidentes
            Try
                ' A residents record is written only for payments that carry a tag number. Any
                ' error here is swallowed so printing and the barrier steps still run.
                If Not String.IsNullOrEmpty(_ticktes.Tarjeta) Then 'Tag Residente
                    _aforoResidentes = New AforoResidentes
                    _aforoResidentes.CasetaID = _sesion.CasetaID
                    _aforoResidentes.FechaOperacion = CDate(_ticktes.Fecha)
                    _aforoResidentes.CarrilID = _sesion.CarrilID
                    _aforoResidentes.Cuerpo = _sesion.Cuerpo
                    _aforoResidentes.Secuencial = _ticktes.Secuencial
                    _aforoResidentes.NumeroTarjeta = _ultimoTagValido
                    ' A Nothing TipoTarjeta is stored as an empty string.
                    _aforoResidentes.TipoTarjeta = IIf(_ticktes.TipoTarjeta Is Nothing, "", _ticktes.TipoTarjeta)
                    _aforoResidentes.FechaMarcacionCR = _clase.FechaMarcacionCR
                    GuardarAforoResidentes(_aforoResidentes)
                End If
            Catch ex As Exception

            End Try

            tiempoCobro = ""


            ''imprimiendo ticket
            Dim esImprimeBoleto As Boolean = CBool(DrTicket(0)("ImprimeBoleto"))
            ' ImprimeBoleto from the ticket row controls printing and also whether the reprint
            ' panel may appear further down.
            If esImprimeBoleto Then
                _ticktes.Cuerpo = cuerpoTemp

                ' With TipoTXT PSM, CRE payments for catalog vehicles T01A or T01M print nothing;
                ' every other combination prints the template.
                If _sesion.TipoTXT = "PSM" Then
                    If _clase.PagoID = "CRE" And claseVehiculo.VehiculoID_CR_Catalogo = "T01A" Then

                    ElseIf _clase.PagoID = "CRE" And claseVehiculo.VehiculoID_CR_Catalogo = "T01M" Then

                    Else
                        ImprimeBoleto(_cadenaBoleto, "", False)
                    End If

                Else
                    ImprimeBoleto(_cadenaBoleto, "", False)
                End If

            End If


            tiempoCobro = "Fin Imprime Boleto"
            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
            GuardarLogCobro(tiempoCobro)

            ''termino de imprimir
            'actualizar consecutivo
            SumaFolio()

            'despues de imprimir lanza titulacion hacia el ISBC
            ObtenerCadenaTitulacion(_clase.PagoID)

            ' SumaFolio and ObtenerCadenaTitulacion run just above, after printing and before
            ' GenerarTitulacion.
            tiempoCobro = "IniciaTitulacion" & "-" & _folio.secuencial & "-" & _ticktes.PagoID
            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
            GuardarLogCobro(tiempoCobro)
            GenerarTitulacion(1, "", 1)

            tiempoCobro = "FinTitulacion"
            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
            GuardarLogCobro(tiempoCobro)
            ' FechaCobro is rebuilt from the ticket date and the _hora text, giving the payment
            ' instant to the second for the photo names.
            Dim FechaCobro As Date = CDate((_ticktes.Fecha & " " & _ticktes.Hora))
            Try

                ' rutaFoto combines the local FTP folder with caseta, ticket carril, cuerpo and
                ' the yyyyMMddHHmmss stamp. GenerarTitulacionConFoto receives it whether or not a
                ' photo is taken.
                Dim rutaFoto As String = _sesion.IPFTPLocal & "\" & _sesion.CasetaID & _ticktes.CarrilID & _ticktes.Cuerpo & FechaCobro.ToString("yyyyMMddHHmmss") & ".jpg"
                GenerarTitulacionConFoto(rutaFoto)
                ' The photo is captioned and saved only when the session takes photos and the
                ' vehicle has one. The caption carries caseta, carril, sequential, payment type,
                ' amount, class, date, time and origin. A photo error is swallowed and does not
                ' stop the remaining steps.
                If _sesion.TomarFoto And claseVehiculo.TomoFoto Then
                    Dim StrNombreFotoAForo As String = _sesion.CasetaID & _ticktes.CarrilID & _ticktes.Cuerpo & FechaCobro.ToString("yyyyMMddHHmmss") & ".jpg"
                    Dim DatosFotoAforo As String = _sesion.CasetaID & " " & _sesion.Caseta & "| C:" & _sesion.CarrilID & _sesion.Cuerpo & " | Sec:" & _ticktes.Secuencial & " |" & _ticktes.PagoID & " $:" & _ticktes.Importe & vbCrLf & "CR:" & _ticktes.CRInicial & " " & _ticktes.VehiculoID_CR & "| " & _ticktes.Fecha & " " & _ticktes.Hora & vbCrLf & "Origen: " & _ticktes.TramoOrigen
                    Dim PicboxFotoAforo As New PictureBox
                    PicboxFotoAforo.Image = claseVehiculo.PictureFoto.Image
                    EditarFoto(strNomFoto, DatosFotoAforo, PicboxFotoAforo, fechaActual, FechaCobro)
                End If
            Catch ex As Exception

            End Try

            ''envio de transacciones
            If _sesion.Operacion.ToUpper() = "ANTICIPADO" Or _sesion.Operacion.ToUpper() = "EMERGENTE" Then
                EnviarTransacciones()
            End If
            ''''''''''''''''''''''''
            ContabilizarCobros()

            ' The aforo grid row shows the CR class, or the ECT class when CR is blank.
            LlenarTablaAforo(_ticktes.Hora, IIf(_ticktes.VehiculoID_CR.Trim().Length > 0, _ticktes.VehiculoID_CR.Trim(), _ticktes.VehiculoID_ECT), _
                             _ticktes.PagoID, _
                             _ticktes.Tarjeta, _
                             _ticktes.Secuencial)

            ' In Anticipado mode with a printed ticket, the catalog row for that mode decides
            ' whether the reprint panel opens. More than one impression shows it, and
            ' _fechaInicioReimpresion records when. A missing row ends the method here and skips
            ' the display, balance and barrier steps, while Finally still runs.
            _reclasificando = False
            If _sesion.Operacion.ToUpper() = "ANTICIPADO" And esImprimeBoleto Then
                Dim DrTipoOperacion() As DataRow
                DrTipoOperacion = _sesion.CatalogoModoOperacion.Tables(0).Select("Operacion='Anticipado'")

                If DrTipoOperacion.Length <= 0 Then
                    _pagandoTemporal = False
                    Dim accion As String = "Modo operación Anticipado no válido."
                    GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)

                    Exit Sub
                End If

                If Convert.ToInt16(DrTipoOperacion(0)("Impresiones")) > 1 Then
                    PanelReImprimir.Visible = True
                    _fechaInicioReimpresion = Now
                End If
            End If

            ' The same check applies to Emergente mode with its own catalog row; a missing row
            ' also ends the method here.
            If _sesion.Operacion.ToUpper() = "EMERGENTE" And esImprimeBoleto Then

                Dim DrTipoOperacion() As DataRow
                DrTipoOperacion = _sesion.CatalogoModoOperacion.Tables(0).Select("Operacion='Emergente'")

                If DrTipoOperacion.Length <= 0 Then
                    _pagandoTemporal = False
                    Dim accion As String = "Modo operación Emergente no válido."
                    GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)

                    Exit Sub
                End If

                If Convert.ToInt16(DrTipoOperacion(0)("Impresiones")) > 1 Then
                    PanelReImprimir.Visible = True
                    _fechaInicioReimpresion = Now
                End If

            End If
            ' Keyboard, NFC, console and resident input buffers are emptied so the next vehicle
            ' starts with none of this payment's input, and _ultimoPago records this payment's
            ' time.
            _existeVehiculo = False
            _lecturaNFC = ""
            _combinacionTecla = String.Empty
            _acomulaConsola = String.Empty
            _sesion.OperacionTemp = ""
            _acomulaConsola = ""
            NumerosTeclado = ""
            LblNumerosTecleados.Text = ""
            LblRespuesta.Text = ""
            _tarjetaResidente = String.Empty
            _tipoTag = String.Empty

            _nombreResidente = String.Empty
            _ultimoPago = Now

            VerLogSerial("GuardaAforoT")

            ''PLacas contador
            LimpiarPlacas()
            ' The semaphore shows the farewell. The serial message is skipped for the display
            ' brand that takes numbered rows, which receives its text in Finally.
            EstatusSemaforo("Buen viaje", "Siga")
            VerLogSerial("Display")

            If _displayPos.Marca <> "DISPLAYKZS" Then
                EnviarDatosDisplaySerial("Buen viaje", False)
            End If

            VerLogSerial("FinDisplay")

            EnviarMensajeDisplaySimex("Gracias por su pago", 91)

            'actualizar nuevo saldo
            If _iniLog.TelepeajePRE = 1 Then
                ' For IAV and TLP with TelepeajePRE on, the new balance is the tag balance minus
                ' the charged amount, for example 250 - 45 = 205, shown as Saldo:205. It is then
                ' stored with GuardarNuevoSaldoTLP.
                If _clase.PagoID = "IAV" Or _clase.PagoID = "TLP" Then

                    Dim nuevoSaldoCalculo As Decimal = 0.0
                    VerLogSerial("IniciaNuevoSaldo")
                    Try

                        ' In manual telepeaje the balance is first re-read with
                        ' RecalcularSaldoTelpeajeManual from the trimmed tag number; otherwise the
                        ' SaldoTag already on the vehicle is used.
                        If _telepeajeManual Then
                            tiempoCobro = "ReCalculaSaldo"
                            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                            GuardarLogCobro(tiempoCobro)
                            claseVehiculo.SaldoTag = RecalcularSaldoTelpeajeManual(numTag.Trim())
                            nuevoSaldoCalculo = claseVehiculo.SaldoTag - importeTag


                            _msj = "Saldo:" & nuevoSaldoCalculo
                            newSaldo = "Saldo:" & nuevoSaldoCalculo
                            reduceSaldoReal = _msj


                            _mostrarsaldoDisplya = True
                            _conexionDatos.GuardarNuevoSaldoTLP(numTag.Trim(), nuevoSaldoCalculo)
                            GuardarLogOperacionTLP("COBRO   Tag: " & numTag.Trim() & "  QR")

                            tiempoCobro = "FinReCalculaSaldo"
                            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                            GuardarLogCobro(tiempoCobro)
                            tiempoCobro = "DisplaySaldo"
                            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                            GuardarLogCobro(tiempoCobro)
                            ' The numbered-row display gets the balance on row 1 and blanks on
                            ' rows 2 and 3; other displays get the plain text.
                            If _displayPos.Marca = "DISPLAYKZS" Then
                                EnviarDisplayxSerial("1" & newSaldo, 0)
                                EnviarDisplayxSerial("2 ", 0)
                                EnviarDisplayxSerial("3 ", 0)
                            Else
                                EnviarDisplayxSerial(newSaldo, 0)
                            End If

                            tiempoCobro = "FinDisplaySaldo"
                            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                            GuardarLogCobro(tiempoCobro)
                        Else
                            tiempoCobro = "DisplaySaldoA"
                            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                            GuardarLogCobro(tiempoCobro)
                            GuardarLogOperacionTLP("COBRO   Tag: " & numTag.Trim() & "  TLP")

                            nuevoSaldoCalculo = claseVehiculo.SaldoTag - importeTag


                            _msj = "Saldo:" & nuevoSaldoCalculo
                            newSaldo = "Saldo:" & nuevoSaldoCalculo
                            reduceSaldoReal = _msj


                            _mostrarsaldoDisplya = True
                            _conexionDatos.GuardarNuevoSaldoTLP(numTag.Trim(), nuevoSaldoCalculo)
                            If _displayPos.Marca = "DISPLAYKZS" Then
                                EnviarDisplayxSerial("1" & newSaldo, 0)
                                EnviarDisplayxSerial("2 ", 0)
                                EnviarDisplayxSerial("3 ", 0)
                            Else
                                EnviarDisplayxSerial(newSaldo, 0)
                            End If
                            tiempoCobro = "DinDisplaySaldoA"
                            TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                            GuardarLogCobro(tiempoCobro)
                        End If
                    Catch ex As Exception
                        ' A balance error is shown and logged, but cleanup and the barrier steps
                        ' still run.
                        MostrarExcepcion("Actualizacion TLP: " & ex.Message, 2)
                        Dim accion As String = "Actualizacion TLP: " & ex.Message
                        GuardarLogAccess("Cobro", GenerarComando() & Space(1) & accion, String.Empty)
                    End Try
                    VerLogSerial("FinNuevoSaldo")
                End If
            End If


            VerLogSerial("IniciaLimpia")
            ' Automatic detection deletes the detected PRE record and updates the PRE logs, and DE
            ' and ELU use their own processed update. Manual keyboard mode instead clears the
            ' first PRE image slot and the tariff and vehicle labels.
            If Not _esTecladoManual Then
                _deteccionAutomatico = True
                EliminarDetectadoPRE()
                ActualizarSalidaPreLogDesfasados()

                If _clase.PagoID = "DE" Or _clase.PagoID = "ELU" Then
                    ActualizarProcesadoPreLogDE()
                Else
                    ActualizarProcesadoPreLog()
                End If
            Else
                _deteccionAutomatico = False

                Dim mostrarDisplayEspera As Boolean
                mostrarDisplayEspera = True
                If _ticktes.PagoID = "DE" OrElse _ticktes.PagoID = "ELU" Then
                    mostrarDisplayEspera = False
                End If


                _listaImgPre(0).Image = Nothing
                lblTarifa.Text = String.Empty
                lblTipoAuto.Text = String.Empty
                lblVehiculoPRE.Text = String.Empty
            End If
            '----------------------------------------
            '''envio de datos simex
            If Not (_clase.filaTLP Is Nothing) Then
                ' Only a telepeaje row from the one CompaniaGral value tested here, with a card
                ' number and an IAV payment, produces a framed message that GuardarDetalleTLP
                ' stores.
                If _clase.filaTLP("CompaniaGral").ToString().ToUpper().Trim().TrimEnd().TrimStart() = "TEDISA" And _clase.filaTLP("n_tarjeta").ToString().Trim().TrimEnd().TrimStart().Length > 0 And _clase.PagoID = "IAV" Then
                    Dim CantEjes As Byte = 0
                    Dim CveVehiculoT As String = ""
                    Dim CveVehiculoB As String = "0"
                    ' When TipoEje_CR is L, the axle count is the two digits after the first
                    ' character of VehiculoID_CR plus CantidadEje_CR, and the truck flag becomes
                    ' 1. For example, T05 with 2 extra axles gives 7. Otherwise the count stays 0
                    ' and the flag stays empty.
                    If _clase.TipoEje_CR = "L" Then
                        CantEjes = 2 + _clase.CantidadEje_CR
                        CveVehiculoT = "0"
                        CantEjes = Integer.Parse(Mid(_clase.VehiculoID_CR, 2, 2)) + _clase.CantidadEje_CR
                        CveVehiculoT = "1"
                    End If
                    ' Vehicle type B sets the second flag to 1.
                    If _clase.TipoVehiculo_CR.ToUpper().Trim().TrimEnd().TrimStart() = "B" Then
                        CveVehiculoB = "1"
                    End If
                    ' The frame is STX, then 1, then Carril and Secuencia zero-padded to 4, the
                    ' sequential to 10 and the axles to 2, then both flags and the turno. The
                    ' EsCadenaValido result and ETX are appended next. For example, sequential 901
                    ' is sent as 0000000901.
                    Dim strMensaje As String = Chr(2) & "1" & _clase.filaTLP("Carril").ToString().PadLeft(4, "0") & _clase.filaTLP("Secuencia").ToString().PadLeft(4, "0") & _folio.secuencial.ToString().PadLeft(10, "0") & CantEjes.ToString().PadLeft(2, "0") & CveVehiculoT & CveVehiculoB & _sesion.TurnoID.ToString()
                    strMensaje = strMensaje & EsCadenaValido(strMensaje) & Chr(3)
                    Dim FechFormat As String = fechaActual.Date.ToString("yyyy-MM-dd") & " " & _hora

                    Dim OperadorTelepeaje As String = ""
                    ' A DBNull operator is saved as an empty string.
                    If _clase.filaTLP("OperadorTLP") Is DBNull.Value Then
                        OperadorTelepeaje = ""
                    Else
                        OperadorTelepeaje = _clase.filaTLP("OperadorTLP").ToString().Trim()
                    End If
                    GuardarDetalleTLP(FechFormat, strMensaje, String.Empty, 0, _clase.filaTLP("CompaniaGral").ToString().Trim().TrimEnd().TrimStart(), _folio.secuencial, OperadorTelepeaje, _clase.filaTLP("ClaseAutorizada").ToString().Trim(), _clase.filaTLP("TipoTag").ToString().Trim())
                End If
            End If


            Dim cadenaTLP As String = ""
            Select Case _clase.PagoID
                Case "IAV", "TLP"
                    ' The charged tag is removed from LecturaTLP only when the session's
                    ' TelepeajePRE is 0, a tag number is present and the table has rows.
                    If LecturaTLP IsNot Nothing And _sesion.TelepeajePRE = 0 Then

                        If Not String.IsNullOrEmpty(_clase.NumeroTarjeta) Then
                            If LecturaTLP.Rows.Count > 0 Then
                                EliminarTagCobrado()
                            End If
                        End If
                    End If

                Case "DE"
            End Select

            ' The tag table is cleared for every payment type.
            LimpiarTablaTags()

            ' A finished reclassification puts the button and panel back to their normal colors
            ' and text.
            If btnReclasificacion.Text = "Reclasificado" Then
                PanelPagoPre.BackColor = Color.White
                btnReclasificacion.Text = "Reclasificar"
                btnReclasificacion.BackColor = Color.FromArgb(231, 234, 241)
            End If
            ' With no active console in PRE mode, the lane returns to automatic marking and
            ' reclassification is enabled again.
            If Not _consola.Activo And _sesion.Aforo = "PRE" Then
                _esTecladoManual = False
                _reclasificando = False
                btnReclasificacion.Enabled = True
                PictureCambio.Enabled = True

                CambiarColorPanel("Automatico")
            End If
            If _sesion.Operacion.ToUpper() = "MODAL" OrElse _sesion.Operacion.ToUpper() = "MULTIMODAL" And _sesion.Aforo = "PRE" And _iniLog.simulaPOS = 0 Then
                If _iniLog.ActivarLogECTR = 1 Then
                End If
            End If
            VerLogSerial("FinLimpia")
            VerLogSerial("AbreBarrera")

            ' The condition holds for Modal, Multimodal, Exclusivo and Emergente operations; any
            ' other operation opens no barrier here.
            If Not (_sesion.Operacion.ToUpper() <> "MODAL" AndAlso _sesion.Operacion.ToUpper() <> "MULTIMODAL" AndAlso _sesion.Operacion.ToUpper() <> "EXCLUSIVO") OrElse (_sesion.Operacion.ToUpper() = "EMERGENTE") Then

                ' This relay path needs the ticket row to allow opening and the card brand tested
                ' here. SinPulso 0 with UnSoloPulso 1 sends a single 200 ms pulse, either as a
                ' special command when ControlTarjeta is 1 or through the open relay. UnSoloPulso
                ' 0 turns the relay on for 200 ms and off for 100 ms. A non-zero SinPulso sets the
                ' relay with comandoAbre and switches on the go semaphore.
                If _ticktes.AbreBarrera And _tarjeta.Marca = "NANO1" Then
                    If _iniLog.SinPulso = 0 Then
                        If _iniLog.UnSoloPulso = 1 Then
                            If _iniLog.ControlTarjeta = 1 Then
                                ' With OperacionID 4, only IAV sends cmd1 and only RHZ sends cmd3;
                                ' other payment types send no command in this branch.
                                If _sesion.OperacionID = 4 Then

                                    '100 mseg abierto y 100 miliegundos cerrado para que no abra continuamente
                                    If _clase.PagoID = "IAV" Then
                                        ActivarComandoEspecial("cmd1", 200, _tarjeta.porIP)
                                        GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & "cmd1", String.Empty)

                                    ElseIf _clase.PagoID = "RHZ" Then
                                        ActivarComandoEspecial("cmd3", 200, _tarjeta.porIP)
                                        GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & "cmd3", String.Empty)

                                    End If
                                Else


                                    Dim comando As String

                                    comando = Now.ToString("HH:mm:ss") & Space(5) & "AbreBarrera:" & Space(5) & "cmd1"
                                    TextBox1.AppendText(comando & vbCrLf)
                                    GuardarLogTarjeta(comando)
                                    tiempoCobro = "Inicia Envio cmd"
                                    TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                                    GuardarLogCobro(tiempoCobro)
                                    ActivarComandoEspecial("cmd1", 200, _tarjeta.porIP)

                                    tiempoCobro = "Fin Envio cmd1"
                                    TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                                    GuardarLogCobro(tiempoCobro)
                                    GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & "cmd1", String.Empty)

                                End If
                            Else
                                '200 mseg abierto y 100 miliegundos cerrado para que no abra continuamente
                                ActivarRelevador(_tarjeta.BarreraPosAbre, 1, "BarreraPosAbre", 200, _tarjeta.porIP)
                                GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & _tarjeta.BarreraPosAbre & 1, String.Empty)

                            End If
                            ' The barrier opening is added to its table only in the single-pulse
                            ' branch.
                            LlenarTablaAperturaBarrera(_ticktes.Secuencial, _ticktes.PagoID, Now.ToString("yyyy-MM-dd HH:mm:ss"))
                        Else
                            ActivarRelevador(_tarjeta.BarreraPosAbre, 1, "BarreraPosAbre", 200, _tarjeta.porIP)
                            GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & _tarjeta.BarreraPosAbre & 1, String.Empty)

                            ActivarRelevador(_tarjeta.BarreraPosAbre, 0, "BarreraPosAbre", 100, _tarjeta.porIP)
                            GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & _tarjeta.BarreraPosAbre & 0, String.Empty)

                        End If

                        'NANO 1 y 2
                        If _iniLog.ControlTarjeta = 0 Then
                            ' When ControlTarjeta is 0, the go semaphore relay is also set after
                            ' the pulses.
                            ActivarRelevador(_tarjeta.SemaforoSigue, _tarjeta.comandoAbre, "SemaforoSigue", 0, _tarjeta.porIP)
                            GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & _tarjeta.SemaforoSigue & _tarjeta.comandoAbre, String.Empty)

                        End If
                    Else
                        '200 mseg abierto y 100 miliegundos cerrado para que no abra continuamente
                        ActivarRelevador(_tarjeta.BarreraPosAbre, _tarjeta.comandoAbre, "BarreraPosAbre", 200, _tarjeta.porIP)
                        GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & _tarjeta.BarreraPosAbre & _tarjeta.comandoAbre, String.Empty)
                        ActivarRelevador(_tarjeta.SemaforoSigue, 1, "SemaforoSigue", 0, _tarjeta.porIP)
                        GuardarLogAccess("Relevadores", GenerarComando() & Space(1) & _tarjeta.SemaforoSigue & 1, String.Empty)

                    End If
                    ' SemaforoPorTiempo starts the semaphore timer, and _fechaAbreBarrera records
                    ' the opening in this relay path whether or not the timer starts.
                    If _iniLog.SemaforoPorTiempo = 1 Then
                        SEMAFORO = True
                        tmSemaforo.Enabled = True
                    End If
                    _fechaAbreBarrera = Now


                End If
                ' With an active console and an open port, the open command is sent three times
                ' and then the close command three times, each followed by 100 ms, and finally the
                ' go semaphore. A closed port sends nothing, and an error only writes a note to
                ' txtTexto.
                If _ticktes.AbreBarrera And _consola.Activo Then
                    Try

                        If _puertoConsola.IsOpen Then


                            ' Each command is the prefix, the device position and the open or
                            ' close code, trimmed before it is written.
                            Dim comandoBarrera As String = _consola.comandoPrefijo & _consola.BarreraPosAbre & _consola.comandoAbre

                            _puertoConsola.WriteLine(comandoBarrera.Trim())
                            Thread.Sleep(100)
                            _puertoConsola.WriteLine(comandoBarrera.Trim())
                            Thread.Sleep(100)
                            _puertoConsola.WriteLine(comandoBarrera.Trim())
                            Thread.Sleep(100)
                            comandoBarrera = _consola.comandoPrefijo & _consola.BarreraPosAbre & _consola.comandoCierre
                            _puertoConsola.WriteLine(comandoBarrera.Trim())
                            Thread.Sleep(100)
                            _puertoConsola.WriteLine(comandoBarrera.Trim())
                            Thread.Sleep(100)
                            _puertoConsola.WriteLine(comandoBarrera.Trim())
                            Thread.Sleep(100)
                            comandoBarrera = _consola.comandoPrefijo & _consola.SemaforoSigue & _consola.comandoAbre
                            _puertoConsola.WriteLine(comandoBarrera.Trim())
                            SEMAFORO = True
                            tmSemaforo.Enabled = True
                            _fechaAbreBarrera = Now
                        End If
                    Catch ex As Exception
                        txtTexto.AppendText("Tarjeta Serial no activo." & Now.ToString() & vbCrLf)
                    End Try

                End If

            End If

            ' Telepeaje PRE data is cleared only after the barrier step.
            If _iniLog.TelepeajePRE = 1 Then
                LimpiarDatosTelpeajePRE()
            End If

            ' Both flags are cleared here on the normal path, and Finally clears _pagandoTemporal
            ' again on every path.
            _esEludido = False
            _pagandoTemporal = False

            ''''''solo entra si no es de detectado de camaras
            If Not (_ticktes.PagoID <> "DE" AndAlso _ticktes.PagoID <> "ELU") OrElse _ticktes.PagoID = "MAN" Then
                esClaseMayor = False
            End If

            ' For TipoTXT CHI, the remaining payment types are added to the collected table, and
            ' _claseCobrada keeps the charged class.
            If esClaseMayor And _sesion.TipoTXT = "CHI" Then
                LlenarTablaCobrados(_ticktes.Secuencial, _ticktes.PagoID, _
                                    Now.ToString("yyyy-MM-dd HH:mm:ss"), _ticktes.VehiculoID_CR, _esTecladoManual)
                _claseCobrada = _ticktes.VehiculoID_CR
            End If

            VerLogSerial("FinAbreBarrera")
        Catch ex As Exception
            ' An unexpected error clears the payment flag, writes a detail alarm from the session
            ' data and shows the full exception text. Execution then continues after End Try to
            ' GuaradarSansiones.
            _pagandoTemporal = False
            _datosAviso.Mensaje = "Falla GuardaAforoTemporal Causa: " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _
                                                              _sesion.Cuerpo, _
                                                              _sesion.CarrilID, _
                                                              _sesion.CarrilNacional, _
                                                              1, _
                                                              _sesion.CasetaID, _
                                                              _sesion.descripcion, _
                                                              _sesion.TurnoID)

            If Not _excepcion Is Nothing Then
            End If

            MostrarExcepcion("Falla Guardar aforo Temporal: " & ex.ToString, 2)
        Finally
            ' Finally runs on every exit, including the validation Exit Sub paths, the reversible
            ' Return and exceptions, so the highlight colors, the display and the vehicle reset
            ' happen each time.
            _pagandoTemporal = False
            PictureResaltaTelepeaje.BackColor = Color.White
            groCobro.BackColor = Color.White

            Dim esTEleEludido As Boolean = False

            ' esTEleEludido depends on the PagoID captured at the start, not on the final _clase,
            ' so it is set even when the payment stopped early.
            If OperadorTLP = "IAV" Or OperadorTLP = "TLP" Then
                esTEleEludido = True
            End If

            Dim esperaCruceCarril As Boolean = False
            If _iniLog.EsperarCruce = 0 And esTEleEludido And _insercionExitosa And _sesion.TLPCobroAutomatico = 1 And Not (_sesion.OperacionID = 4) Then
                esperaCruceCarril = True
            End If


            ' With esClaseMayor True and EsperarCruce 1, the balance and farewell are shown and
            ' frmEsperando opens only when there is no active console, the operation is not
            ' Exclusivo and the insert succeeded. If any of those fails, this combination shows
            ' nothing here.
            If esClaseMayor And _iniLog.EsperarCruce = 1 Then

                If Not _consola.Activo And _sesion.Operacion.ToUpper() <> "EXCLUSIVO" And _
                   _insercionExitosa Then
                    lblNuevoDisplay.Text = newSaldo & vbCrLf & "Buen Viaje"
                    CambiarFormatoDisplay(True, False)
                    ''enviando despues cobrar cruce carril
                    If _displayPos.Marca = "DISPLAYKZS" Then
                        EnviarDisplayxSerial("1" & newSaldo, 0)
                        EnviarDisplayxSerial("2" & "Buen Viaje", 0)
                        EnviarDisplayxSerial("3 ", 0)
                    Else
                        EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                    End If

                    _espararCruce = True
                    If _espararCruce Then
                        ' A positive TiempoEsperaCruce opens a timed wait window; zero or less
                        ' opens it with the second argument True.
                        If _iniLog.TiempoEsperaCruce > 0 Then
                            _frmEsperando = New frmEsperando(Me, False, _iniLog.TiempoEsperaCruce)
                            _frmEsperando.Show()
                        Else

                            _frmEsperando = New frmEsperando(Me, True, _iniLog.TiempoEsperaCruce)
                            _frmEsperando.Show()
                        End If

                    End If
                End If
            Else


                ' Otherwise the farewell and any balance text go to the display, the thread sleeps
                ' one second, and MostrarDetectadosPRE looks for the next queued vehicle. This
                ' path can also run after a payment that stopped early.
                VerLogSerial("IniciaDisplayFinal")
                tiempoCobro = "Display Buen viaje"
                TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                GuardarLogCobro(tiempoCobro)
                ''enviando despues cobrar cruce carril
                lblNuevoDisplay.Text = newSaldo & vbCrLf & "Buen Viaje"

                If _displayPos.Marca = "DISPLAYKZS" Then
                    EnviarDisplayxSerial("1" & newSaldo, 0)
                    EnviarDisplayxSerial("2" & "Buen Viaje", 0)
                    EnviarDisplayxSerial("3 ", 0)
                Else
                    EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                End If

                tiempoCobro = "FinDisplay Buen viaje"
                TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                GuardarLogCobro(tiempoCobro)
                tiempoCobro = "Espera 2 seg"
                TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                GuardarLogCobro(tiempoCobro)

                VerLogSerial("FinDisplayFinal")
                Thread.Sleep(1000)
                VerLogSerial("Busca Cola Vehiculo")
                tiempoCobro = "Inicia Cola"
                TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                GuardarLogCobro(tiempoCobro)
                MostrarDetectadosPRE()
                tiempoCobro = "Fin cola"
                TextBox7.AppendText(Now.ToString("HH:mm:ss") & " " & tiempoCobro & vbCrLf)
                GuardarLogCobro(tiempoCobro)
                VerLogSerial("Fin Busca Cola Vehiculo")
            End If

            ' Vehicle data is cleared on every exit so the next crossing does not inherit this
            ' one.
            LimpiarClaseVehicular()

            ' _conteoManual counts consecutive payments finished in manual mode and goes back to 0
            ' after an automatic one. _deteccionAutomatico keeps its earlier value when the method
            ' left before setting it.
            If Not _deteccionAutomatico Then
                _conteoManual += 1
            Else
                _conteoManual = 0
            End If
        End Try
        ' Reached only when the Try finished or the Catch handled an error; the Exit Sub and
        ' Return paths skip it.
        GuaradarSansiones()


    End Sub


End Class
