' Charges the oldest pending eluded-vehicle record in DetectadosPRELog, saves the matching aforo
' and folio rows, builds ticket and titulation data, and drives the post-barrier and traffic-light
' relays. ProcesarDetectadoCRPRE reads the record, prices it, and fills _detectadosEAP and a
' ClaseVehicular. It then calls GuardarDatosAforoTemporal_DE. That method reports success only
' through the shared _cobroDEGuardado flag, and the caller must check the flag before marking the
' record as exited. Option Compare Text makes every string "=" and Select Case in this file
' case-insensitive, so "pre", "rvs" or "nano1" match as well.
Option Compare Text

Imports System.Deployment.Internal.CodeSigning
Imports Negocio
Imports Negocio.Formatos
Imports Negocio.Entidades.Extensiones
Imports AForge.Video.DirectShow
Imports AForge.Video
Imports System.Threading
Imports System.IO
Imports System.Drawing
Imports System.IO.Ports
Imports System.Speech.Synthesis
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Success flag for GuardarDatosAforoTemporal_DE. It is set False on entry and True only after
    ''' the last step, so any early exit or caught exception leaves it False for
    ''' ProcesarDetectadoCRPRE to see.
    ''' </summary>
    Private _cobroDEGuardado As Boolean


    ''' <summary>
    ''' Handles one pending record per call. The incoming Entrada value is replaced by the record's
    ''' own vehicle id and type, so the result depends only on the database row.
    ''' </summary>
    Private Sub ProcesarDetectadoCRPRE(ByRef Entrada As String)
        Try
            Dim entradaUsada As String = Entrada
            Dim resultadoELU As New DataSet
            Dim resultadoCR As New DataSet
            Dim resultado As New DataSet
            Dim PagoID As String = String.Empty
            Dim stFechaMarcacionCR As DateTime = Now
            Dim stFechaDeteccionCR As DateTime = Now
            Dim VehiculoID_EAP As String = ""
            Dim dr() As DataRow = Nothing
            Dim _VehiculoPrevio As String = ""
            Dim _VehiculoPost As String = ""
            Dim fechaDeteTxt As DateTime = Now
            Dim fechaDeteStr As String = ""
            Dim eventException As Exception = Nothing
            ' Current time truncated to whole seconds.
            Dim ahora As New DateTime(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)

            'se valida que hubiera detectado EAP en cola para procesar JALO EN CASO DE QUE SE FUERA EL AUTO
            If DateDiff(DateInterval.Second, _detectadosEAP.Fecha, ahora) < _sesion.TiempoEAP Then
                'par nuevo EAP
            End If
            Dim ultimoVehiculoMarcadoEAP As Boolean = False
            Dim SeqEAP As Long = 0
            resultadoELU = New DataSet
            Dim Posicion As Integer = 0
            Dim salir As Boolean = False
            Dim VehiculoEncontrado As Boolean = False
            Dim query As String = ""

            ' Selects the pending row with the lowest DetectadosPREID among those with Salida=0.
            ' Both later updates find the row again through the same subselect, not through a
            ' stored id.
            _consulta = "SELECT * FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
            resultadoELU = New DataSet
            resultadoELU.Clear()
            resultadoELU = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If _conexionDatos.EsFuenteDatosValido(resultadoELU) = True Then

                ' A row already flagged Procesado is only marked exited and is not charged again.
                ' The method returns, so the next call moves on to the next pending row.
                If resultadoELU.Tables(0).Rows(0).Item("Procesado") = True Then
                    query = "Update DetectadosPRELog Set Salida=1,Procesado=1 FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
                    eventException = _conexionDatos.Actualizar(query)
                    If eventException IsNot Nothing Then
                        txtEstatusNFC.AppendText("Falla Actualiza ELU:  " + Now.ToString("HH:mm:ss") + ControlChars.NewLine)
                    End If
                    Exit Sub
                End If
            Else
                ' An empty or invalid result means nothing is pending. The method logs this and
                ' returns without touching tariff, aforo or relays.
                txtEstatusNFC.AppendText("No hay Eludidos:  " + Now.ToString("HH:mm:ss") + ControlChars.NewLine)
                Exit Sub
            End If
            PagoID = "ELU"

            entradaUsada = ""
            ' Joins the vehicle id with its one-character type. For example, id "12" and type "C"
            ' give "12C". The Substring and Right calls below split it back into "12" and "C" on
            ' the assumption that the type is exactly one character. An empty result would make
            ' Substring throw, and the Catch below handles that.
            entradaUsada = resultadoELU.Tables(0).Rows(0).Item("VehiculoID_ECT") & resultadoELU.Tables(0).Rows(0).Item("TipoVehiculo_ECT")

            _tarifa = New Negocio.Tarifa
            ' The tariff is computed with payment type "ELU" and is stored in _tarifa. Its
            ' importe, axle count and EE values are copied into _detectadosEAP just below.
            _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, entradaUsada.Trim.TrimEnd.TrimStart, PagoID, _dataSetTarifa, "")
            'vehiculo - Tipo
            _detectadosEAP.VehiculoID_EAP = entradaUsada.Substring(0, entradaUsada.Length - 1)
            _detectadosEAP.TipoVehiculo_EAP = Microsoft.VisualBasic.Right(entradaUsada, 1)
            _detectadosEAP.Importe_EAP = _tarifa.ImporteVehiculo
            ' Axle type is "P" for vehicle type "C" and "L" for every other type.
            _detectadosEAP.TipoEje_EAP = IIf(_detectadosEAP.TipoVehiculo_EAP = "C", "P", "L")
            _detectadosEAP.CantidadEje_EAP = _tarifa.CantidadEjesEE
            _detectadosEAP.TarifaEE_EAP = _tarifa.TarifaEE
            _detectadosEAP.ImporteEE_EAP = _tarifa.ImporteEjesEE


            fechaDeteTxt = Now
            fechaDeteStr = fechaDeteTxt.ToString("yyyy-MM-dd HH:mm:ss")

            _detectadosEAP.FechaDeteccionEAP = fechaDeteStr
            _detectadosEAP.CasetaID = _sesion.CasetaID
            _detectadosEAP.FechaOperacion = _sesion.FechaOperacion
            _detectadosEAP.FechaTurno = _sesion.FechaTurno
            _detectadosEAP.TurnoID = _sesion.TurnoID
            _detectadosEAP.HoraEvento = fechaDeteTxt.ToString("HH:mm:ss")
            _detectadosEAP.TramoID = _sesion.TramoID
            _detectadosEAP.CarrilID = _sesion.CarrilID
            _detectadosEAP.Cuerpo = _sesion.Cuerpo
            _detectadosEAP.PagoID = PagoID
            ' Takes sequence and folio from the last printed ticket, or 0 when none has been set
            ' yet.
            _detectadosEAP.Secuencial = IIf(_ticktes.Secuencial Is Nothing, 0, _ticktes.Secuencial)
            _detectadosEAP.Folio = IIf(_ticktes.Folio Is Nothing, 0, _ticktes.Folio)
            UltSeqEAPGrabado = UltSeqEAP
            _detectadosEAP.Fecha = fechaDeteTxt

            ' Builds the class record for the charge. ECT fields come from the pending row, CR
            ' fields are copied from ECT so that the charged class equals the detected class, and
            ' EAP fields come from the tariff just computed.
            Dim _clase1 As New Entidades.ClaseVehicular
            _clase1.VehiculoID_ECT = resultadoELU.Tables(0).Rows(0).Item("VehiculoID_ECT").ToString.Trim
            _clase1.TipoVehiculo_ECT = resultadoELU.Tables(0).Rows(0).Item("TipoVehiculo_ECT").ToString.Trim
            _clase1.Importe_ECT = resultadoELU.Tables(0).Rows(0).Item("Importe_ECT").ToString.Trim
            _clase1.TarifaEE_ECT = resultadoELU.Tables(0).Rows(0).Item("TarifaEE_ECT")
            _clase1.TipoEje_ECT = resultadoELU.Tables(0).Rows(0).Item("TipoEje_ECT").ToString.Trim
            _clase1.CantidadEje_ECT = resultadoELU.Tables(0).Rows(0).Item("CantidadEje_ECT")
            _clase1.ImporteEE_ECT = resultadoELU.Tables(0).Rows(0).Item("ImporteEE_ECT")
            _clase1.FechaDeteccionECT = resultadoELU.Tables(0).Rows(0).Item("FechaDeteccionECT")
            _clase1.FechaMarcacionCR = resultadoELU.Tables(0).Rows(0).Item("FechaMarcacionCR")
            _clase1.ImporteEE_EAP = 0

            _clase1.VehiculoID_CR = _clase1.VehiculoID_ECT
            _clase1.TipoVehiculo_CR = _clase1.TipoVehiculo_ECT.ToString.Trim
            _clase1.Importe_CR = _clase1.Importe_ECT
            _clase1.TarifaEE_CR = _clase1.TarifaEE_ECT
            _clase1.ImporteEE_CR = _clase1.ImporteEE_ECT
            _clase1.TipoEje_CR = _clase1.TipoEje_ECT
            _clase1.CantidadEje_CR = _clase1.CantidadEje_ECT
            _clase1.ExcentoID = 0


            _clase1.VehiculoID_EAP = _detectadosEAP.VehiculoID_EAP
            _clase1.TipoVehiculo_EAP = _detectadosEAP.TipoVehiculo_EAP
            _clase1.Importe_EAP = _detectadosEAP.Importe_EAP
            _clase1.TarifaEE_EAP = _detectadosEAP.TarifaEE_EAP
            _clase1.ImporteEE_EAP = _detectadosEAP.ImporteEE_EAP
            _clase1.TipoEje_EAP = _detectadosEAP.TipoEje_EAP
            _clase1.CantidadEje_EAP = _detectadosEAP.CantidadEje_EAP
            _clase1.TramoOrigen = _detectadosEAP.TramoID

            ' The ECT importe is passed as the tariff text and the exento id is 0. The call
            ' returns nothing, so the outcome is read from _cobroDEGuardado.
            GuardarDatosAforoTemporal_DE(_clase1.Importe_ECT, PagoID, _detectadosEAP.VehiculoID_EAP + _detectadosEAP.TipoVehiculo_EAP, 0, _clase1)
            ' On failure the row keeps Salida=0, so the next call retries the same row.
            If Not _cobroDEGuardado Then
                txtEstatusNFC.AppendText("Falla Cobro ELU:  " + Now.ToString("HH:mm:ss") + ControlChars.NewLine)
                Exit Sub
            End If

            'Al procesarlo se cambia la bandera para que pase al historico
            query = "Update DetectadosPRELog Set salida=1,Procesado=1 FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
            ' Marks the charged row as exited and processed so it is not picked up again. A failed
            ' update is only logged, and the charge already saved is kept.
            eventException = _conexionDatos.Actualizar(query)
            If eventException IsNot Nothing Then
                txtEstatusNFC.AppendText("Falla Actualiza ELU:  " + Now.ToString("HH:mm:ss") + ControlChars.NewLine)
            End If

            ' Post-charge steps: remove the PRE detection, pulse the alarm relay, clear the cached
            ' titulation string, mark the aforo paid and recount totals. The queue display is
            ' refreshed last so it shows the updated state.
            EliminarDetectadoPRE()
            ActivarRelevador(_tarjeta.SonidoAlarma, "2", "SonidoAlarma", 200, _tarjeta.porIP)
            _ultimaCadenaTitulacionPos = String.Empty
            MarcarPagadoAforo()
            ContabilizarCobros()
            MostrarDetectadosPRE()
        Catch ex As Exception
            ' Any exception is stored as an alarm with the session's lane, shift and user data,
            ' then shown to the operator with level 2.
            _datosAviso.Mensaje = "Falla " + ex.Source + " Causa:" + ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            MostrarExcepcion("Alta EAP Causa: " + ex.ToString, 2)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the barrier by sending the close command to the BarreraPosCierra output, using 100
    ''' where opening uses 200.
    ''' </summary>
    Private Sub CerrarBarrera()
        ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoCierre, "BarreraPosCierra", 100, _tarjeta.porIP)
    End Sub

    Private Sub AbrirBarrera()
        ' Uses the same BarreraPosCierra output as closing but sends the open command. It passes
        ' True instead of the board's porIP setting.
        ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoAbre, "BarreraPosCierra", 200, True)
    End Sub

    ''' <summary>
    ''' Acts only when the board brand is "NANO1"; any other brand does nothing. The SinPulso,
    ''' UnSoloPulso and ControlTarjeta settings choose between a special command, a single relay
    ''' write and an on/off pulse.
    ''' </summary>
    Private Sub AbrirBareraPosRemoto(comando As String)
        Try
            If _tarjeta.Marca = "NANO1" Then
                If _iniLog.SinPulso = 0 Then
                    ' Single-pulse mode writes 1 once, either as a special command when
                    ' ControlTarjeta is 1 or directly to BarreraPosAbre. Otherwise BarreraPosAbre
                    ' is written 1 and then 0, which makes a pulse.
                    If _iniLog.UnSoloPulso = 1 Then
                        If _iniLog.ControlTarjeta = 1 Then
                            ActivarComandoEspecial(comando, 200, _tarjeta.porIP)
                        Else
                            ActivarRelevador(_tarjeta.BarreraPosAbre, 1, "BarreraPosAbre", 200, _tarjeta.porIP)
                        End If
                    Else
                        ActivarRelevador(_tarjeta.BarreraPosAbre, 1, "BarreraPosAbre", 200, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.BarreraPosAbre, 0, "BarreraPosAbre", 100, _tarjeta.porIP)
                    End If
                    ' The go light is switched here only when the card is not in control mode; in
                    ' control mode the special command is expected to handle it.
                    If _iniLog.ControlTarjeta = 0 Then
                        ActivarRelevador(_tarjeta.SemaforoSigue, _tarjeta.comandoAbre, "SemaforoSigue", 0, _tarjeta.porIP)
                    End If
                Else
                    ' With SinPulso set, the board's open command is sent and the go light is set
                    ' to 1 directly.
                    ActivarRelevador(_tarjeta.BarreraPosAbre, _tarjeta.comandoAbre, "BarreraPosAbre", 200, _tarjeta.porIP)
                    ActivarRelevador(_tarjeta.SemaforoSigue, 1, "SemaforoSigue", 0, _tarjeta.porIP)
                End If
                ' Timed-light mode raises SEMAFORO and starts tmSemaforo after any open path.
                If _iniLog.SemaforoPorTiempo = 1 Then
                    SEMAFORO = True
                    tmSemaforo.Enabled = True
                End If
            End If
        Catch ex As Exception
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the input, takes the next sequential number, writes the aforo row for the lane's
    ''' mode (PRE or POS) and the folio, fills _ticktes, loads the ticket template and generates the
    ''' titulation. It then resets the per-vehicle UI state. Each early exit leaves _cobroDEGuardado
    ''' False.
    ''' </summary>
    Private Sub GuardarDatosAforoTemporal_DE(tarifa As String, pagoID As String, vehiculoID As String, excentoID As String, clase As Entidades.ClaseVehicular)
        Try
            _cobroDEGuardado = False
            TextBox7.Text = ""

            Dim texto As String = ""
            GuardarLogCobro("------------------")
            texto = "Inicia Pago DE"
            TextBox7.AppendText(Now.ToString("HH:mm:ss") + " " + texto + ControlChars.NewLine)
            GuardarLogCobro(texto)
            If vehiculoID.Length <= 0 Then
                lblEstatus.AppendText("Debe seleccionar un vehiculo. " & Now & ControlChars.NewLine)
                Exit Sub
            End If

            ' An empty tariff stops the charge. Non-numeric text passes this check and fails later
            ' at CDec, which the Catch handles.
            If tarifa.Length <= 0 Then
                lblEstatus.AppendText("la tarifa: " & tarifa & " no es válido. " & Now & ControlChars.NewLine)
                Exit Sub
            End If

            If vehiculoID.Length <= 0 Then
                lblEstatus.AppendText("la tarifa: " & vehiculoID & " no es válido. " & Now & ControlChars.NewLine)
                Exit Sub
            End If

            Dim resultado As New DataSet
            ' The new sequential is the stored one plus one, so a stored 41 gives 42. Folio is
            ' reset to 0 and is saved as 0 by the calls below.
            resultado = ObtenerFolio()
            _folio.Secuencial = 0
            _folio.Folio = 0
            If EsFuenteDatosValido(resultado) = False Then
                Exit Sub
            End If

            _folio.Secuencial = Integer.Parse(CStr(resultado.Tables(0).Rows(0).Item("Secuencial"))) + 1
            resultado.Clear()

            Dim importe As Decimal = CDec(tarifa)
            Dim stFechaAforo As DateTime = Now
            _formato = New Formatos
            _formato.FormatearFecha(stFechaAforo)
            Dim fechaAforoSQLStr As String = _formato.FechaSQLLongIso
            Dim horaDetectado As New TimeSpan(stFechaAforo.Hour, stFechaAforo.Minute, stFechaAforo.Second)
            Dim rutaUSB As String = Path.Combine(_sesion.UnidadUSB, _sesion.FolioApertura)
            Dim imagenFachadaTmp As String = String.Empty
            Dim imagenTraseraTmp As String = String.Empty
            Dim imagenPlacaTmp As String = String.Empty
            Dim cuerpoCobro As String = EscuerpoEmergente()
            Dim eventException As Exception = Nothing
            ' Reversal payments store a fixed aforo date string instead of the current time.
            If pagoID = "RVS" Then
                fechaAforoSQLStr = "2000-01-01" + " " + "00:00:00"
            End If

            ' When the session action id is 28, the payment is saved as "MAN" rather than the
            ' caller's id. This also changes the folio record and the Tickets lookup below.
            If _sesion.TipoAccionID = 28 Then
                pagoID = "MAN"
            End If


            '*** Aqui guarda tabla aforo 
            _guardaAforoTemporalDE = True

            ' PRE lanes write the definitive aforo and POS lanes write the temporary one. Any
            ' other Aforo value writes nothing and leaves eventException Nothing, so execution
            ' goes on to the folio. The two calls order CR importe and CR type differently, so
            ' each argument list must match its own method.
            Select Case _sesion.Aforo

                Case "PRE"
                    eventException = _conexionDatos.GuardarDatosAforo(0, _sesion.CasetaID, stFechaAforo.Date, _sesion.FechaTurno, _sesion.TurnoID,
                                                              horaDetectado, _sesion.TramoID, _sesion.CarrilID,
                                                              cuerpoCobro, _folio.Secuencial, _folio.Folio, clase.VehiculoID_ECT, clase.TipoVehiculo_ECT,
                                                              clase.Importe_ECT, clase.TarifaEE_ECT, clase.TipoEje_ECT,
                                                              clase.CantidadEje_ECT, clase.ImporteEE_ECT, clase.VehiculoID_CR, clase.Importe_CR,
                                                              clase.TipoVehiculo_CR, clase.TarifaEE_CR, clase.TipoEje_CR, clase.CantidadEje_CR, clase.ImporteEE_CR, pagoID, clase.ExcentoID, _sesion.UsuarioID, clase.NumeroTarjeta, clase.TipoTarjeta,
                                                              clase.FechaMarcacionCR, clase.FirmaElectronica, 1, clase.Importe_EAP, clase.TipoEje_EAP, clase.CantidadEje_EAP,
                                                              clase.TarifaEE_EAP, clase.ImporteEE_EAP, fechaAforoSQLStr, clase.FechaDeteccionECT, clase.VehiculoID_EAP, clase.TipoVehiculo_EAP, clase.FechaMarcacionCR,
                                                              clase.Placa, clase.TramoIDOrigen, _sesion.OperacionID, clase.NombreResidente, clase.autorizacionTarjeta, clase.importeTarjeta, clase.operadorTLP, clase.tipoTLP, clase.categoriaTLP, clase.estatusTLP, clase.NuevaImagen)

                Case "POS"
                    ' The POS path uses the excentoID parameter instead of clase.ExcentoID and
                    ' passes empty image paths. It also passes a fixed ECT detection date and the
                    ' current time in the marking-date position.
                    eventException = _conexionDatos.GuardarDatosAforoTemporal(0, _sesion.CasetaID, stFechaAforo.Date, _sesion.FechaTurno, _sesion.TurnoID,
                                                                              horaDetectado, _sesion.TramoID, _sesion.CarrilID,
                                                                              cuerpoCobro, _folio.Secuencial, _folio.Folio, clase.VehiculoID_ECT, clase.TipoVehiculo_ECT,
                                                                              clase.Importe_ECT, clase.TarifaEE_ECT, clase.TipoEje_ECT,
                                                                              clase.CantidadEje_ECT, clase.ImporteEE_ECT, clase.VehiculoID_CR, clase.TipoVehiculo_CR, clase.Importe_CR,
                                                                              clase.TarifaEE_CR, clase.TipoEje_CR, clase.CantidadEje_CR, clase.ImporteEE_CR, pagoID, excentoID, _sesion.UsuarioID, imagenFachadaTmp, imagenTraseraTmp,
                                                                              Now, CodigoFacturacion, True, clase.Importe_EAP, clase.TipoEje_EAP, clase.CantidadEje_EAP,
                                                                              clase.TarifaEE_EAP, clase.ImporteEE_EAP, fechaAforoSQLStr, "2000-01-01 00:00:00", clase.VehiculoID_EAP, clase.TipoVehiculo_EAP,
                                                                              clase.Placa, clase.TramoOrigen, _sesion.OperacionID, rutaUSB, imagenPlacaTmp, clase.autorizacionTarjeta, clase.importeTarjeta, clase.operadorTLP, clase.tipoTLP, clase.categoriaTLP, clase.estatusTLP, clase.NuevaImagen)
            End Select



            ' If the aforo save fails, the error is logged and raised as an alarm and the method
            ' returns. The folio is therefore written only after the aforo succeeds.
            If eventException IsNot Nothing Then
                lblEstatus.AppendText(eventException.Message & " " & Now & ControlChars.NewLine)
                _guardaAforoTemporalDE = False
                GuardarAlarma(1, eventException.Message, _sesion.UsuarioID)
                Exit Sub
            End If
            eventException = Nothing
            ' Records the folio and sequential under the final payment id and the body returned by
            ' EscuerpoEmergente.
            eventException = _conexionDatos.GuardarDatosFolio(_folio.Folio, _folio.Secuencial, pagoID, False, _sesion.OperacionID, cuerpoCobro)
            If eventException IsNot Nothing Then
                lblEstatus.AppendText(eventException.Message & " " & Now & ControlChars.NewLine)
                _guardaAforoTemporalDE = False
                GuardarAlarma(1, eventException.Message, _sesion.UsuarioID)
                Exit Sub
            End If

            'ImprimirTicket
            Dim horaTit As String = horaDetectado.Hours.ToString.PadLeft(2, "0") & ":" & horaDetectado.Minutes.ToString.PadLeft(2, "0") & ":" & horaDetectado.Seconds.ToString.PadLeft(2, "0")

            _ticktes.Cuerpo = cuerpoCobro
            _ticktes.Secuencial = _folio.Secuencial
            ' Publishes the new sequential through NvoSeqEAP.
            NvoSeqEAP = _folio.Secuencial
            _ticktes.Folio = _folio.Folio
            _ticktes.Fecha = _sesion.FechaOperacion.Date
            _ticktes.Hora = horaTit
            _ticktes.Importe = importe
            ' SubTotal comes from the form's _clase field, not from the clase parameter.
            _ticktes.SubTotal = _clase.SubTotal
            _ticktes.Iva = 0
            _ticktes.ImporteSinIva = 0
            _ticktes.CarrilNacional = _sesion.CarrilNacional
            _ticktes.CarrilID = _sesion.CarrilID
            ' Both the CR and ECT vehicle ids on the ticket come from clase.VehiculoID_ECT.
            _ticktes.VehiculoID_CR = clase.VehiculoID_ECT
            _ticktes.VehiculoID_ECT = clase.VehiculoID_ECT
            _ticktes.PagoID = pagoID
            _ticktes.Tarjeta = ""
            _ticktes.Obervaciones = String.Empty
            _ticktes.FirmaElectronica = ""
            _ticktes.CodigoBarras = ""
            _ticktes.DescVehiculo = clase.DescripcionVehiculo
            _ticktes.VehiculoID_EAP = String.Empty
            _ticktes.Placas = IIf(clase.Placa Is Nothing, "", clase.Placa)
            _ticktes.TramoIDOrigen = clase.TramoIDOrigen
            _ticktes.TramoOrigen = clase.TramoOrigen
            _ticktes.Residente = clase.NombreResidente

            GuardarLogOperacionTLP("Cobro : " & _ticktes.PagoID & " Hora: " & _ticktes.Hora & " Sec: " & _ticktes.Secuencial & " Vehiculo: " & _ticktes.VehiculoID_CR)
            ' Adds the charge to the on-screen aforo table. The vehicle id is shown with the ECT
            ' type appended.
            LlenarTablaAforo(_ticktes.Hora, _ticktes.VehiculoID_CR & clase.TipoVehiculo_ECT, _ticktes.PagoID, _ticktes.Tarjeta, _ticktes.Secuencial)
            ' Looks up the ticket template for this plaza and payment type, with single quotes
            ' doubled in pagoID.
            _consulta = "Select * From Tickets where CasetaID=" & _sesion.CasetaID & " And TipoPagoID='" & Replace(pagoID, "'", "''") & "'"
            Dim resultadoBoleto As New DataSet
            resultadoBoleto = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            ' A missing template stops the charge with a modal notice and an alarm. The aforo and
            ' folio rows are already written at this point, and _cobroDEGuardado stays False.
            If EsFuenteDatosValido(resultadoBoleto) = False Then
                _datosAviso.Mensaje = "Imposible realizar pago DE no está configurado. en la tabla Tickets "
                _frmAviso.ShowDialog()
                _guardaAforoTemporalDE = False
                GuardarAlarma(1, _datosAviso.Mensaje, _sesion.UsuarioID)
                Exit Sub
            End If
            _cadenaBoleto = resultadoBoleto.Tables(0).Rows(0).Item("Ticket").ToString
            ' Advances the folio, then builds and generates the titulation for this payment type
            ' using the template and the _ticktes values set above.
            SumaFolio()
            ObtenerCadenaTitulacion(pagoID)
            texto = "IniciaTitulacion-" + _ticktes.Secuencial
            TextBox7.AppendText(Now.ToString("HH:mm:ss") + " " + texto + ControlChars.NewLine)
            GuardarLogCobro(texto)

            GenerarTitulacion(1, "", 1)
            texto = "IniciaTitulacion"
            TextBox7.AppendText(Now.ToString("HH:mm:ss") + " " + texto + ControlChars.NewLine)
            GuardarLogCobro(texto)

            ContabilizarCobros()
            ' Reversal cleanup runs only for clase.PagoID "RVS" on PRE lanes. It tests the class's
            ' payment id, not the pagoID parameter.
            If clase.PagoID = "RVS" And _sesion.Aforo = "PRE" Then
                EliminarDetectadoReversa()
                EliminarDetectadoReversaLog()
            End If
            ' Clears the per-vehicle input state (NFC reading, key combination, console buffer,
            ' typed digits, resident tag and plates) so the next vehicle starts empty. It also
            ' stamps _ultimoPago.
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
            LimpiarPlacas()

            ' Undoes reclassification styling if this charge was reclassified.
            If btnReclasificacion.Text = "Reclasificado" Then
                PanelPagoPre.BackColor = Color.White
                btnReclasificacion.Text = "Reclasificar"
                btnReclasificacion.BackColor = Color.FromArgb(231, 234, 241)
            End If

            ' On PRE lanes with no active console, the lane returns to automatic mode and the
            ' reclassify controls are enabled again.
            If _consola.Activo = False And _sesion.Aforo = "PRE" Then
                _esTecladoManual = False
                _reclasificando = False
                btnReclasificacion.Enabled = True
                PictureCambio.Enabled = True
                CambiarColorPanel("Automatico")
            End If

            ' Clears the PRE preview image and the tariff and vehicle labels for the next
            ' detection.
            _listaImgPre(0).Image = Nothing
            lblTarifa.Text = String.Empty
            lblTipoAuto.Text = String.Empty
            lblVehiculoPRE.Text = String.Empty
            groCobro.BackColor = System.Drawing.Color.White
            PictureResaltaTelepeaje.BackColor = System.Drawing.Color.White

            texto = "IniciaCola"
            TextBox7.AppendText(Now.ToString("HH:mm:ss") + " " + texto + ControlChars.NewLine)
            GuardarLogCobro(texto)
            MostrarDetectadosPRE()
            texto = "FinCola"
            TextBox7.AppendText(Now.ToString("HH:mm:ss") + " " + texto + ControlChars.NewLine)
            GuardarLogCobro(texto)

            _guardaAforoTemporalDE = False
            ' The only place the flag is set True, reached after every step above has run.
            _cobroDEGuardado = True

        Catch ex As Exception
            ' Exceptions are stored as an alarm without a dialog. _cobroDEGuardado keeps the False
            ' set on entry.
            _guardaAforoTemporalDE = False
            _datosAviso.Mensaje = "Falla GuardarDatosAforoTemporal_DE Causa:" + ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
        End Try
    End Sub

End Class
