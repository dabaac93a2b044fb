' Turns lane detector readings into vehicle classes and records them against the lane's latest
' traffic record. It also stores a reversal built from the newest pre-detection row and guards the
' manual "PRE" payment button. ObtenerClasificacionEAPT reads the latest AforoTemporal row to
' decide its path: with no row it inserts a new one as "ELU", otherwise it updates that row's EAP
' columns and reissues the ticket. It shares state with the rest of the form through fields such
' as _detectadosEAP, _ticktes, _tarifa, _clase, _pagoID and _sesion. Option Compare Text makes
' every string comparison here case-insensitive, so "t1m" matches "T1M".
Option Compare Text

Imports Negocio
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System
Imports Negocio.Entidades
Imports System.Security
Imports AxisUt


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Atributos"

#End Region

#Region "Metodos y Funciones"

    ''' <summary>
    ''' Accepts only strings starting with "T" (or "t", because of Option Compare Text). Without
    ''' "peana" mode, a three-character code is mapped by its last two digits. "T1M" becomes "T01M".
    ''' A value of 1 gives "T01A", and 0 or 2–9 append "C", so "T05" becomes "T05C". A value of 10
    ''' gives "T09P01C", and 11–19 give "T01L" plus (n−10) plus "A", so "T13" becomes "T01L03A".
    ''' Values of 20 or more leave the class empty, so nothing is recorded.
    ''' </summary>
    Private Sub ObtenerClasificacionEAPT(ByVal vehiculo As String)
        Try
            Dim vclasificacionEAP As String = ""
            Dim ds As New DataSet
            Dim pagoID As String = String.Empty
            Dim mensaje As String = ""
            Dim importeTotal As String = ""
            Dim cancelarPaseCorto As Boolean = False

            If String.IsNullOrEmpty(vehiculo) Then
                ' An empty reading is only logged to the serial view; no class is produced.
                VerLogSerial("vehiculovacio")
                Exit Sub
            End If
            If Mid(vehiculo, 1, 1) <> "T" Then Exit Sub

            'Modificacion para tomar configuracion en el ini
            If _iniLog.TipoClasificacion = "peana" Then

                ' In "peana" mode the class comes entirely from ObtenerClasificacionVehicular, and
                ' the three-character rules below are skipped.
                vclasificacionEAP = ObtenerClasificacionVehicular(vehiculo, cancelarPaseCorto)
            Else
                If Len(vehiculo) <> 3 Then Exit Sub

                'clasificacion desde str
                If vehiculo = "T1M" Then
                    vclasificacionEAP = "T01M"

                Else
                    ' A letter in position 2 or 3 rejects the reading, because only "T1M" may
                    ' contain one and it was handled above.
                    If Char.IsLetter(Mid(vehiculo, 2, 1)) Or Char.IsLetter(Mid(vehiculo, 3, 1)) Then Exit Sub
                    If Not IsNumeric(Microsoft.VisualBasic.Right(vehiculo, 2)) Then Exit Sub

                    Select Case Int(CDbl(Microsoft.VisualBasic.Right(vehiculo, 2)))
                        Case Is = 1 : vclasificacionEAP = "T01A"
                        Case Is < 10 : vclasificacionEAP = vehiculo & "C"
                        Case Is = 10 : vclasificacionEAP = "T09P01C"
                        Case 11 To 19 : vclasificacionEAP = "T01L" & Format(Int(CDbl(Microsoft.VisualBasic.Right(vehiculo, 2))) - 10, "00") & "A"
                    End Select
                End If

            End If
            'Segmento para probar la deteccion


            txtResultado.AppendText(vclasificacionEAP & " " & Now.ToString("HH:mm:ss"))

            ' All recording work depends on a non-empty class; an unmatched reading only leaves
            ' its timestamp in txtResultado.
            If vclasificacionEAP.Trim().TrimEnd().TrimStart().Length > 0 Then

                Dim FechaActual As New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)
                ' Throttles repeated detections: if fewer than TiempoEAP seconds have passed since
                ' the last recorded detection (Fecha, set further down), the reading is dropped.
                ' For example, with TiempoEAP = 3, a reading 2 seconds after the previous one is
                ' ignored.
                If DateDiff(DateInterval.Second, _detectadosEAP.Fecha, FechaActual) < _iniLog.TiempoEAP Then
                    Exit Sub
                End If
                ' The row with the highest Consecutivo is the lane's latest transaction; its
                ' PagoID decides whether to insert a new record or update this one.
                _consulta = "Select * From AforoTemporal where Consecutivo=(Select Max(Consecutivo) As Maximo From AforoTemporal)"
                ds = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If _conexionDatos.EsFuenteDatosValido(ds) = True Then
                    pagoID = ds.Tables(0).Rows(0)("PagoID").ToString.Trim()
                Else
                    ' With no row at all, the detection is treated as "ELU", which sends it down
                    ' the insert branch below.
                    pagoID = "ELU"
                End If
                ' A fresh Tarifa instance is created for each detection, so values from an earlier
                ' calculation cannot leak into these amounts.
                _tarifa = New Tarifa

                _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, vclasificacionEAP.Trim().TrimEnd().TrimStart(), pagoID, _dataSetTarifa, "")

                _detectadosEAP.Importe_EAP = 0
                _detectadosEAP.TipoEje_EAP = ""
                _detectadosEAP.CantidadEje_EAP = 0
                _detectadosEAP.TarifaEE_EAP = 0
                _detectadosEAP.ImporteEE_EAP = 0


                ' Splits the class into its ID and its one-letter type. "T05C" gives "T05" and
                ' "C", and "T01L03A" gives "T01L03" and "A".
                _detectadosEAP.VehiculoID_EAP = vclasificacionEAP.Substring(0, vclasificacionEAP.Length - 1)
                _detectadosEAP.TipoVehiculo_EAP = Microsoft.VisualBasic.Right(vclasificacionEAP, 1)
                _detectadosEAP.Importe_EAP = _tarifa.ImporteVehiculo

                ' Type "C" maps to axle type "P"; every other type maps to "L".
                _detectadosEAP.TipoEje_EAP = IIf(_detectadosEAP.TipoVehiculo_EAP = "C", "P", "L")
                _detectadosEAP.CantidadEje_EAP = _tarifa.CantidadEjesEE
                _detectadosEAP.TarifaEE_EAP = _tarifa.TarifaEE
                _detectadosEAP.ImporteEE_EAP = _tarifa.ImporteEjesEE

                Dim FechaEvento As DateTime = Now
                Dim FechaDeteccionEAP = FechaEvento.ToString("yyyy-MM-dd HH:mm:ss")
                _detectadosEAP.FechaDeteccionEAP = FechaDeteccionEAP
                _detectadosEAP.CasetaID = _sesion.CasetaID
                _detectadosEAP.FechaOperacion = _sesion.FechaOperacion
                _detectadosEAP.FechaTurno = _sesion.FechaTurno
                _detectadosEAP.TurnoID = CStr(_sesion.TurnoID)
                _detectadosEAP.HoraEvento = FechaEvento.ToString("HH:mm:ss")
                _detectadosEAP.TramoID = _sesion.TramoID
                _detectadosEAP.CarrilID = _sesion.CarrilID
                _detectadosEAP.Cuerpo = _sesion.Cuerpo
                _detectadosEAP.PagoID = pagoID
                ' Missing ticket sequence or folio values are stored as 0.
                _detectadosEAP.Secuencial = IIf(_ticktes.Secuencial Is Nothing, 0, _ticktes.Secuencial)
                _detectadosEAP.Folio = IIf(_ticktes.Folio Is Nothing, 0, _ticktes.Folio)
                UltSeqEAPGrabado = UltSeqEAP
                ' The throttle timestamp is updated here, before anything is persisted. A later
                ' failure still suppresses detections for the next TiempoEAP seconds.
                _detectadosEAP.Fecha = FechaEvento

                ' The "ELU" path inserts a new temporary traffic record. Only EAP values are
                ' filled in; ECT and CR values are blank or zero, and ExcentoID is -1.
                If pagoID = "ELU" Then
                    Dim clase As New ClaseVehicular
                    clase.VehiculoID_ECT = ""
                    clase.TipoVehiculo_ECT = ""
                    clase.Importe_ECT = 0
                    clase.TarifaEE_ECT = 0
                    clase.TipoEje_ECT = ""
                    clase.CantidadEje_ECT = 0
                    clase.ImporteEE_ECT = 0
                    clase.ImporteEE_EAP = 0

                    clase.VehiculoID_CR = String.Empty
                    clase.TipoVehiculo_CR = String.Empty
                    clase.Importe_CR = 0
                    clase.TarifaEE_CR = 0
                    clase.ImporteEE_CR = 0
                    clase.TipoEje_CR = String.Empty
                    clase.CantidadEje_CR = 0
                    clase.ExcentoID = -1

                    clase.VehiculoID_EAP = _detectadosEAP.VehiculoID_EAP
                    clase.TipoVehiculo_EAP = _detectadosEAP.TipoVehiculo_EAP
                    clase.Importe_EAP = _detectadosEAP.Importe_EAP
                    clase.TarifaEE_EAP = _detectadosEAP.TarifaEE_EAP
                    clase.TipoEje_EAP = _detectadosEAP.TipoEje_EAP
                    clase.CantidadEje_EAP = _detectadosEAP.CantidadEje_EAP
                    clase.ImporteEE_EAP = _detectadosEAP.ImporteEE_EAP
                    clase.TramoOrigen = _detectadosEAP.TramoID

                    Dim importeVehiculo As Boolean = False
                    Dim importeEE As Boolean = False
                    Dim valorImporteVehiculoVal As Decimal = 0
                    Dim valorImporteEEVal As Decimal = 0

                    Try
                        ' Non-numeric amounts are reset to 0 so that the sum below can parse them.
                        importeVehiculo = Decimal.TryParse(_detectadosEAP.Importe_EAP, valorImporteVehiculoVal)
                        If importeVehiculo = False Then
                            _detectadosEAP.Importe_EAP = 0
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        importeEE = Decimal.TryParse(_detectadosEAP.ImporteEE_EAP, valorImporteEEVal)
                        If importeVehiculo = False Then
                            _detectadosEAP.ImporteEE_EAP = 0
                        End If

                    Catch ex As Exception
                    End Try

                    ' The stored total is the vehicle amount plus the extra-axle amount. For
                    ' example, 50 + 20 gives 70. Any parse failure stores 0 instead.
                    Dim ImporteTotalEAP As Decimal = 0
                    Try
                        ImporteTotalEAP = Decimal.Add(Decimal.Parse(_detectadosEAP.Importe_EAP), Decimal.Parse(_detectadosEAP.ImporteEE_EAP))
                    Catch ex As Exception
                        ImporteTotalEAP = 0
                    End Try

                    GuardarDatosAforoTemporal_DE(CStr(ImporteTotalEAP), pagoID, _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0, clase)
                    GenerarTitulacion(3, "POS: " & _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0)

                    ' On the insert path, transactions are sent only when the session's Aforo mode
                    ' is "POS".
                    If _sesion.Aforo = "POS" Then
                        EnviarTransacciones()
                    End If

                Else
                    Dim ds2 As New DataSet
                    ' Reads the CR class and the combined CR amount from the same row that is
                    ' about to be updated, so the reissued ticket shows the cashier's charge next
                    ' to the detected class.
                    _consulta = "select (VehiculoID_CR+TipoVehiculo_CR) as TipoVehiculoCR,PagoID,FechaOperacion,HoraEvento,Secuencial,Folio,Importe_CR + ImporteEE_CR as ImporteCR from AforoTemporal where Consecutivo=" & ds.Tables(0).Rows(0)("Consecutivo")
                    ds2 = _conexionDatos.ObtenerFuenteDeDatos(_consulta)


                    ' Writes the EAP detection onto the existing row, identified by its
                    ' Consecutivo, instead of inserting a new one.
                    Dim ex As Exception = _conexionDatos.ActualizarAforoTemporal_EAP("AforoTemporal", _detectadosEAP.VehiculoID_EAP, _detectadosEAP.TipoVehiculo_EAP, _detectadosEAP.Importe_EAP, _detectadosEAP.TipoEje_EAP, _detectadosEAP.CantidadEje_EAP, _detectadosEAP.TarifaEE_EAP, ds.Tables(0).Rows(0)("Consecutivo"), _detectadosEAP.ImporteEE_EAP, FechaDeteccionEAP)

                    ' A failed update records a level-2 alarm and stops here, so no ticket,
                    ' transaction or display message is produced for this detection.
                    If ex IsNot Nothing Then
                        _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 2, _sesion.CasetaID, "Falla al guardar aforo temporal EAP", _sesion.TurnoID)
                        Exit Sub
                    End If

                    ' The ticket takes its amount, payment type, date, time, sequence and folio
                    ' from the stored CR data. Only VehiculoID_EAP comes from the new detection.
                    _ticktes.VehiculoID_ECT = ""
                    _ticktes.VehiculoID_EAP = _detectadosEAP.VehiculoID_EAP.ToString + _detectadosEAP.TipoVehiculo_EAP.ToString
                    _ticktes.VehiculoID_CR = ds2.Tables(0).Rows(0)("TipoVehiculoCR").ToString
                    _ticktes.Importe = ds2.Tables(0).Rows(0)("ImporteCR")
                    _ticktes.PagoID = ds2.Tables(0).Rows(0)("PagoID")
                    _ticktes.Fecha = ds2.Tables(0).Rows(0)("FechaOperacion")
                    _ticktes.Hora = ds2.Tables(0).Rows(0)("HoraEvento").ToString()
                    _ticktes.Secuencial = ds2.Tables(0).Rows(0)("Secuencial")
                    _ticktes.Folio = ds2.Tables(0).Rows(0)("Folio")
                    MarcaInsertador = "MADISE"

                    If MarcaInsertador = "INGLES" Then
                        GenerarTitulacion(1, "", 1)
                    ElseIf MarcaInsertador = "MADISE" Then
                        GenerarTitulacion(3, "POS: " & _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0)
                    End If

                    ' The pending POS caption and vehicle are cleared before sending, so the next
                    ' caption starts empty.
                    _ultimaCadenaTitulacionPos = String.Empty
                    VehiculoPos = ""
                    EnviarTransacciones()

                    ' After the transactions are sent, the record is marked as paid and the lane
                    ' display shows the welcome message.
                    MarcarPagadoAforo()
                    EnviarMensajeDisplaySimex("BIENVENIDO", 4 + 88)

                End If

                ' Charges are counted on both paths, but only for detections that pass the
                ' throttle.
                ContabilizarCobros()
            End If
        Catch ex As Exception
            _datosAviso.Mensaje = "Falla ObtenerClasificacion Causa: " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            ' Errors are recorded as level-1 alarms, appended to the status box and shown to the
            ' operator; the exception is not rethrown.
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If

            lblEstatus.AppendText("Falla al obtener clasificacion. Causa: " & ex.Message & Space(1) & Now & Space(1) & vbCrLf)
            MostrarExcepcion("Falla ObtenerClasificacion Causa: " & ex.Message, 2)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when the session is flagged reversible or no vehicle is given. It uses the
    ''' shared _tarifa as it stands, so that field must already hold an instance.
    ''' </summary>
    Private Sub GuardarReversa(ByVal vehiculo As String, pagoID As String)
        Try
            If _sesion.EsReversible Then
                Exit Sub
            End If
            If String.IsNullOrEmpty(vehiculo) Then
                Exit Sub
            End If

            Dim tipoVehiculoNor As String = ""
            Dim tipoTiempoNor As String = ""
            Dim datosModela As New DataSet
            Dim detectadoPRE As New DetectadoPRE()
            Dim consulta As String = ""

            Dim strvehiculoNOR As String = vehiculo
            Dim importeEje As Decimal = 0
            ' The given payment type is kept in the shared _pagoID, which is also written into
            ' _clase below.
            _pagoID = pagoID

            ' Takes the newest pre-detection row, ordered descending by its first column.
            consulta = "Select Top 1 * from DetectadosPRE order by 1 desc;"
            datosModela = _conexionDatos.ObtenerFuenteDeDatos(consulta)
            If Not _conexionDatos.EsFuenteDatosValido(datosModela) Then
                ' With no pre-detection row, the manual payment is closed and no reversal is
                ' stored.
                CerrarPagoManual()
                Exit Sub
            End If

            detectadoPRE.Procesado = False
            detectadoPRE.DetectadosPREID = datosModela.Tables(0).Rows(0)("DetectadosPREID")

            detectadoPRE.VehiculoID_ECT = datosModela.Tables(0).Rows(0)("VehiculoID_ECT").ToString.Trim().TrimEnd().TrimStart()
            detectadoPRE.TipoVehiculo_ECT = datosModela.Tables(0).Rows(0)("TipoVehiculo_ECT").ToString.Trim().TrimEnd().TrimStart()
            detectadoPRE.Importe_ECT = datosModela.Tables(0).Rows(0)("Importe_ECT").ToString
            detectadoPRE.TipoEje_ECT = datosModela.Tables(0).Rows(0)("TipoEje_ECT").ToString.Trim().TrimEnd().TrimStart()
            detectadoPRE.CantidadEje_ECT = datosModela.Tables(0).Rows(0)("CantidadEje_ECT").ToString.Trim()
            detectadoPRE.TarifaEE_ECT = datosModela.Tables(0).Rows(0)("TarifaEE_ECT").ToString.Trim()
            detectadoPRE.ImporteEE_ECT = datosModela.Tables(0).Rows(0)("ImporteEE_ECT").ToString.Trim()

            ' The tariff is calculated only to validate the vehicle and payment type. Of the
            ' result, only Msj is checked here, and anything other than "OK" aborts with a
            ' message.
            _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, strvehiculoNOR, _pagoID, _dataSetTarifa, "")
            If _tarifa.Msj <> "OK" Then
                MostrarExcepcion(_tarifa.Msj, 2)
                Exit Sub
            End If

            detectadoPRE.VehiculoID_CR = ""
            detectadoPRE.TipoVehiculo_CR = ""
            detectadoPRE.Importe_CR = 0
            detectadoPRE.TipoEje_CR = ""
            detectadoPRE.CantidadEje_CR = 0
            detectadoPRE.TarifaEE_CR = 0
            detectadoPRE.ImporteEE_CR = 0
            detectadoPRE.FechaDeteccionECT = datosModela.Tables(0).Rows(0)("FechaDeteccionECT").ToString.Trim()

            ' Operation 4 keeps the marking time already stored on the row; any other operation
            ' stamps the current time.
            If _sesion.OperacionID = 4 Then
                detectadoPRE.FechaMarcacionCR = datosModela.Tables(0).Rows(0)("FechaMarcacionCR").ToString.Trim()
            Else
                detectadoPRE.FechaMarcacionCR = Now.ToString("yyyy-MM-dd HH:mm:ss")
            End If

            ' Fills the shared _clase with the ECT values from the row and blank CR values, then
            ' adds the session, plate and exemption details.
            _clase.DetectadosPREID = detectadoPRE.DetectadosPREID
            _clase.VehiculoID_ECT = detectadoPRE.VehiculoID_ECT
            _clase.TipoVehiculo_ECT = detectadoPRE.TipoVehiculo_ECT
            _clase.Importe_ECT = detectadoPRE.Importe_ECT
            _clase.TarifaEE_ECT = detectadoPRE.TarifaEE_ECT
            _clase.ImporteEE_ECT = detectadoPRE.ImporteEE_ECT
            _clase.TipoEje_ECT = detectadoPRE.TipoEje_ECT
            _clase.CantidadEje_ECT = detectadoPRE.CantidadEje_ECT

            _clase.VehiculoID_CR = detectadoPRE.VehiculoID_CR
            _clase.TipoVehiculo_CR = detectadoPRE.TipoVehiculo_CR
            _clase.Importe_CR = detectadoPRE.Importe_CR
            _clase.TarifaEE_CR = detectadoPRE.TarifaEE_CR
            _clase.ImporteEE_CR = detectadoPRE.ImporteEE_CR
            _clase.TipoEje_CR = detectadoPRE.TipoEje_CR
            _clase.CantidadEje_CR = detectadoPRE.CantidadEje_CR

            _clase.FechaMarcacionCR = detectadoPRE.FechaMarcacionCR
            _clase.FechaDeteccionECT = detectadoPRE.FechaDeteccionECT
            _clase.Placa = lblPlacas.Text
            _clase.ExcentoID = _excentoID
            _clase.VehiculoID_CR_Catalogo = ""
            _clase.PagoID = _pagoID
            _clase.DescripcionVehiculo = ""
            _clase.TramoIDOrigen = _sesion.TramoIDOrigen
            _clase.TramoOrigen = IIf(_sesion.TramoOrigen Is Nothing, "", _sesion.TramoOrigen)
            _clase.NumeroTarjeta = String.Empty
            _clase.TipoTarjeta = String.Empty

            _clase.NombreResidente = ""
            _clase.autorizacionTarjeta = ""
            _clase.importeTarjeta = 0

            'Campos de TLP
            _clase.operadorTLP = String.Empty
            _clase.tipoTLP = String.Empty
            _clase.categoriaTLP = String.Empty
            _clase.estatusTLP = False

            _clase.VehiculoID_ECT = detectadoPRE.VehiculoID_ECT
            _clase.TipoVehiculo_ECT = detectadoPRE.TipoVehiculo_ECT
            ' The reversal is saved with an amount of 0, under the ECT class from the
            ' pre-detection row.
            GuardarDatosAforoTemporal_DE(0, _pagoID, _clase.VehiculoID_ECT & _clase.TipoVehiculo_ECT, 0, _clase)

            GenerarTitulacion(3, "POS: " & _clase.VehiculoID_ECT & _clase.TipoVehiculo_ECT, 0)
        Catch ex As Exception
            _datosAviso.Mensaje = "Falla guardar reversa causa:" & ex.ToString
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            MostrarExcepcion("Falla guardar reversa causa:" & ex.ToString, 2)
        End Try
    End Sub
    ''' <summary>
    ''' Debounces payments: the payment type is set to "NOR", and a press within 5 seconds of
    ''' _ultimoPago is logged and ignored. For example, a press at 10:00:03 after a payment at
    ''' 10:00:00 gives a difference of 3, so it is ignored.
    ''' </summary>
    Private Sub PagarBotonPre(Optional billete As Decimal = 0)

        _pagoID = "NOR"

        If DateDiff(DateInterval.Second, _ultimoPago, Now) < 5 Then
            Dim vehiculoPago = lblSecuencial.Text & Space(1) & lblVehiculoPRE.Text & Space(1) & _pagoID & Space(1) & "Menor a 5  seg"
            GuardarLogAccess("Cobro", vehiculoPago, String.Empty)
            Exit Sub
        Else
            PagarPRE(billete)
        End If

    End Sub
    Private Sub PictureVehiculoDetectado_Click(sender As Object, e As EventArgs) Handles PictureVehiculoDetectado.Click

        ' A manual marking on an evaded vehicle is refused and logged instead of being charged.
        If _esMarcacionManual And _esEludido Then
            Dim mensaje = "Marcación Manual no permitida."
            MostrarExcepcion(mensaje, 2)
            GuardarLogAccess("Cobro", GenerarComando(), String.Empty)
            Exit Sub
        End If

        ' Payments are blocked while a shift close is in progress.
        If CorteEnCurso Then
            Dim msj = "Favor de esperar la finalización del Turno."
            MostrarExcepcion(msj, 2)
            GuardarLogAccess("Cobro", GenerarComando() & Space(1) & msj, String.Empty)
            Exit Sub
        End If

        PagarBotonPre(0)

    End Sub
    ''' <summary>
    ''' Requires a detected vehicle in lblVehiculoPRE before it charges anything.
    ''' </summary>
    Public Sub RealizarPagoPRE(Optional billete As Decimal = 0)

        If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then
            Dim msj = "No existe vehiculo"
            MostrarExcepcion(msj, 2)
            GuardarLogAccess("Cobro", GenerarComando() & Space(1) & msj, String.Empty)
            Exit Sub 'no hay Vehiculo que cobrar 
        End If

        Dim tipoTXT = _sesion.TipoTXT.ToUpper()

        ' The condition holds when the uppercased TipoTXT is PLB, PSB, PSL, PCA or PAH. Only those
        ' types must pass EsVehiculoValidoNOR. For example, "psb" becomes "PSB" and is checked,
        ' while "ABC" skips the check.
        If Not (tipoTXT <> "PLB" AndAlso tipoTXT <> "PSB" AndAlso tipoTXT <> "PSL" AndAlso tipoTXT <> "PCA") OrElse tipoTXT = "PAH" Then
            If Not EsVehiculoValidoNOR() Then ' el vehiculo es con rem
                Dim msj = "Marcación no Válida. Vehículo con Remolque marque la opción CRE."
                MostrarExcepcion(msj, 2)
                GuardarLogAccess("Cobro", GenerarComando() & Space(1) & msj, String.Empty)
                Exit Sub
            End If
        End If

        ' The vehicle picture is disabled while GuardarPRE runs, so a second click cannot start
        ' another charge. The exemption and the manual plate are reset first, so the charge uses
        ' defaults.
        PictureVehiculoDetectado.Enabled = False
        _excentoID = 0
        _placaManual = ""
        GuardarPRE(billete)
        PictureVehiculoDetectado.Enabled = True

    End Sub

#End Region

End Class
