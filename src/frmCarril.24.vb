' Handles two lane events: a vehicle classification string arriving at the lane, and the charging
' of the oldest pending DetectadosPRELog row. Both turn a class string into a tariff with
' Negocio.Tarifa, fill the shared _detectadosEAP record, and then either insert a temporary aforo
' row through GuardarDatosAforoTemporal_DE or update the row the vehicle already has.
' ProcesarDetectadoEAP makes that choice by reading AforoTemporal or DetectadosTemporal, depending
' on _sesion.Aforo, and then drives the barrier, light and display. _detectadosEAP.Fecha is shared
' state: it is written after a save and read at the start of each call as the time of the last
' detection. Option Compare Text makes every string comparison here case-insensitive, including
' the Select Case labels, so "t1m" matches "T1M" and "pos" matches "POS".
Option Compare Text

Imports System.Data.sqlClient
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Timers
Imports System.Speech.Synthesis

Imports Negocio.clases
Imports InputJack.RFIDTarget


Imports Negocio.Entidades
Imports System.Net.WebRequestMethods


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Entrada is a raw class frame such as "T05" or "T1M". The method maps it to a full
    ''' classification, rates it, saves it as a detection, and then either creates or updates the
    ''' aforo record for the vehicle. After a successful update it also operates the lane relays.
    ''' </summary>
    Public Sub ProcesarDetectadoEAP(ByRef Entrada As String)
        ' Its value is True, so below it labels the branch taken when EsFuenteDatosValido returns
        ' True, which is the branch that reads row 0 of the result.
        Const HUBO_ERROR As Boolean = True
        ' This stays empty unless the mapping below fills it. The later Substring call then fails,
        ' which routes an unmapped frame to the Catch block.
        Dim _clasificacionVehicular As String = ""
        Dim _dsAlta As DataSet = New DataSet
        Dim _dsAltaPre As DataSet = New DataSet
        Dim _tipoailers = String.Empty
        Dim _FechaMarcacionCR As Date = Now
        Dim _FechaMarcacionCrText As String = ""
        Dim drBusqueda() As DataRow = Nothing
        Dim _varImporteCR As String = ""
        Dim tag As String = ""
        Dim pagoId As String = ""
        Dim _pagadoPRE As Boolean = False
        Dim FechaDetectadoPRE As Date
        ' This is filled only in the PRE mode, when DetectadosTemporal has a row, and is 0 in
        ' every other case.
        Dim PreId As Long = 0


        Try

            ' The "peana" mode does no mapping here, so in that mode the classification stays
            ' empty.
            If _iniLog.TipoClasificacion = "peana" Then

            ElseIf _iniLog.TipoClasificacion = "eap" Then
                ' Only frames whose first character is T are mapped. Any other first character
                ' leaves the classification empty.
                Select Case Mid(Entrada, 1, 1)
                    Case "T" 'Vehículo clase 1
                        ' Three-character frames are mapped. A longer input is already a full
                        ' class, as the simulator (frmPruebas) sends it, and is taken as it is.
                        ' Shorter ones leave the classification empty.
                        If Len(Entrada) > 3 Then _clasificacionVehicular = Entrada
                        If Len(Entrada) = 3 Then
                            Select Case Entrada 'Clasificación vehicular
                                Case "T1M"
                                    _clasificacionVehicular = "T01M"
                                Case Else
                                    'Clase 1
                                    If Not Char.IsLetter(CChar(Mid(Entrada, 2, 1))) And Not Char.IsLetter(CChar(Mid(Entrada, 3, 1))) Then
                                        ' A worked example of the mapping: "T01" gives 1 and
                                        ' becomes "T01A", "T05" becomes "T05C", "T10" becomes
                                        ' "T09P01C", and "T13" becomes "T01L03A" because 13 minus
                                        ' 10 is 3. "T00" falls into the Is < 10 case and becomes
                                        ' "T00C". Numbers from 20 to 99 match no case and leave
                                        ' the classification empty.
                                        Select Case Int(Microsoft.VisualBasic.Right(Entrada, 2))
                                            Case 1
                                                _clasificacionVehicular = "T01A"
                                            Case Is < 10
                                                _clasificacionVehicular = String.Concat(Entrada, "C")
                                            Case Is = 10
                                                _clasificacionVehicular = "T09P01C"
                                            Case 11 To 19
                                                _clasificacionVehicular = String.Concat("T01L", Format(Int(Microsoft.VisualBasic.Right(Entrada, 2)) - 10, "00"), "A")
                                        End Select
                                    End If
                            End Select

                        End If
                End Select
            End If

            'Instrucciones del alta
            Dim _fechaact1 = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)
            ' The current time is truncated to whole seconds, and DateDiff counts the second
            ' boundaries since the last saved detection.
            Dim _intTotalSegundos1 As Long = DateDiff(DateInterval.Second, _detectadosEAP.Fecha, _fechaact1)
            ' This is a debounce. A frame that arrives within TiempoEAP seconds of the previous
            ' saved detection is dropped with no record and no relay action.
            If _intTotalSegundos1 < _sesion.TiempoEAP Then
                Exit Sub
            End If
            PreId = 0
            Select Case _sesion.Aforo
                Case "POS"
                    ' In the POS mode, only the newest AforoTemporal row, the one with the highest
                    ' Consecutivo, is considered. The Update branch later reuses its Consecutivo.
                    _consulta = "Select * From AforoTemporal where Consecutivo=(Select Max(Consecutivo) As Maximo From AforoTemporal)"
                    _dsAlta = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                    Select Case _conexionDatos.EsFuenteDatosValido(_dsAlta)
                        Case 0
                            ' An empty AforoTemporal means there is no earlier record for this
                            ' vehicle, so it is treated as DE.
                            _tipoailers = "DE"
                        Case HUBO_ERROR
                            tag = CType(IIf(IsDBNull(_dsAlta.Tables(0).Rows(0).Item("VehiculoID_ECT")), "", _dsAlta.Tables(0).Rows(0).Item("VehiculoID_ECT")), String)
                            pagoId = CType(IIf(IsDBNull(_dsAlta.Tables(0).Rows(0).Item("VehiculoID_CR")), "", _dsAlta.Tables(0).Rows(0).Item("VehiculoID_CR").ToString), String)
                            If Not String.IsNullOrEmpty(tag) And String.IsNullOrEmpty(pagoId) > 0 Then
                                _tipoailers = "ELU"
                            ElseIf String.IsNullOrEmpty(tag) And String.IsNullOrEmpty(pagoId) Then
                                _tipoailers = "DE"
                            Else
                                ' Any combination not caught above is NOR, which later sends the
                                ' flow to the update branch instead of the insert branch.
                                _tipoailers = "NOR"
                            End If
                    End Select
                Case "PRE"
                    _consulta = "select * from DetectadosTemporal;"
                    _dsAlta = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                    Select Case _conexionDatos.EsFuenteDatosValido(_dsAlta)
                        ' With no DetectadosTemporal row, the result starts as DE and is upgraded
                        ' to ELU when DetectadosPRE has any row. _dsAltaPre keeps the row with the
                        ' lowest ID, and the ELU insert below reads its ECT fields.
                        Case 0 'No hay DE
                            _tipoailers = "DE"
                            _consulta = "Select * From DetectadosPRE Where DetectadosPREID In (Select MIN(DetectadosPREID) from DetectadosPRE);"
                            _dsAltaPre = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                            If _conexionDatos.EsFuenteDatosValido(_dsAltaPre) Then
                                _tipoailers = "ELU"
                            End If
                        Case HUBO_ERROR 'No hay pos pre
                            ' Here the category is taken directly from the row's PagoID. The
                            ' marking time is kept as yyyy-MM-dd HH:mm:ss text, because
                            ' ActualizarAforo uses it to find the row to update.
                            _tipoailers = _dsAlta.Tables(0).Rows(0).Item("PagoID")
                            _FechaMarcacionCR = _dsAlta.Tables(0).Rows(0).Item("FechaMarcacionCR")
                            _FechaMarcacionCrText = _FechaMarcacionCR.ToString("yyyy-MM-dd HH:mm:ss")
                            PreId = _dsAlta.Tables(0).Rows(0).Item("DetectadosPREID")
                    End Select

            End Select

            If _tipoailers = "DE" Then

            End If
            'Instrucciones al grabar el detectado
            _tarifa = New Negocio.Tarifa
            ' The tariff depends on the category as well as the class, so the category must be
            ' settled before this call.
            _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, _clasificacionVehicular.Trim.TrimEnd.TrimStart, _tipoailers, _dataSetTarifa)
            ' The last character is split off as the vehicle type. For example, "T05C" gives the
            ' ID "T05" and the type "C", and "T01L03A" gives "T01L03" and "A".
            _detectadosEAP.VehiculoID_EAP = _clasificacionVehicular.Substring(0, _clasificacionVehicular.Length - 1)
            _detectadosEAP.TipoVehiculo_EAP = Microsoft.VisualBasic.Right(_clasificacionVehicular, 1)
            _detectadosEAP.Importe_EAP = _tarifa.ImporteVehiculo
            ' Type C gives axle type P. Every other type, for example the A in "T01A", gives L.
            _detectadosEAP.TipoEje_EAP = IIf(_detectadosEAP.TipoVehiculo_EAP = "C", "P", "L")
            _detectadosEAP.CantidadEje_EAP = _tarifa.CantidadEjesEE
            _detectadosEAP.TarifaEE_EAP = _tarifa.TarifaEE
            _detectadosEAP.ImporteEE_EAP = _tarifa.ImporteEjesEE

            Dim _fecha = Now
            Dim _FechaDeteccionEAPText = _fecha.ToString("yyyy-MM-dd HH:mm:ss")
            _detectadosEAP.FechaDeteccionEAP = _FechaDeteccionEAPText
            _detectadosEAP.CasetaID = _sesion.CasetaID
            _detectadosEAP.FechaOperacion = _sesion.FechaOperacion
            _detectadosEAP.FechaTurno = _sesion.FechaTurno
            _detectadosEAP.TurnoID = _sesion.TurnoID
            _detectadosEAP.HoraEvento = _fecha.ToString("HH:mm:ss")
            _detectadosEAP.TramoID = _sesion.TramoID
            _detectadosEAP.CarrilID = _sesion.CarrilID
            _detectadosEAP.Cuerpo = _sesion.Cuerpo
            _detectadosEAP.PagoID = _tipoailers
            ' When the ticket sequence or folio is not set, 0 is stored.
            _detectadosEAP.Secuencial = IIf(_ticktes.Secuencial Is Nothing, 0, _ticktes.Secuencial)
            _detectadosEAP.Folio = IIf(_ticktes.Folio Is Nothing, 0, _ticktes.Folio)
            _conexionDatos.GuardarDetectadosEAP(_detectadosEAP)

            ' A response ID of 1 is taken as a successful save. Only then does Fecha move forward
            ' for the debounce. On any other result, no aforo work is done, but the display reset
            ' and the refresh calls after this block still run.
            If _conexionDatos._respuestaID = 1 Then
                UltSeqEAPGrabado = UltSeqEAP
                _detectadosEAP.Fecha = _fecha
                ' DE and ELU vehicles have no aforo row yet, so a new one is built. Every other
                ' category updates an existing row.
                If _tipoailers = "DE" Or _tipoailers = "ELU" Then
                    'Inserta eout aforo a tiempo real
                    Dim _clasivehicular As New ClaseVehicular
                    ' For DE, the ECT side has no data, so it is blanked, and the axle count is
                    ' set to 0.
                    If _tipoailers = "DE" Then
                        _clasivehicular.VehiculoID_ECT = String.Empty
                        _clasivehicular.TipoVehiculo_ECT = String.Empty
                        _clasivehicular.Importe_ECT = Nothing
                        _clasivehicular.TarifaEE_ECT = Nothing
                        _clasivehicular.TipoEje_ECT = String.Empty
                        _clasivehicular.CantidadEje_ECT = 0
                        _clasivehicular.ImporteEE_ECT = Nothing
                    ElseIf _tipoailers = "ELU" Then
                        ' For ELU, the ECT side is copied from the DetectadosPRE row that was
                        ' fetched during the PRE mode check.
                        _clasivehicular.VehiculoID_ECT = _dsAltaPre.Tables(0).Rows(0).Item("VehiculoID_ECT").ToString.Trim
                        _clasivehicular.TipoVehiculo_ECT = _dsAltaPre.Tables(0).Rows(0).Item("TipoVehiculo_ECT").ToString.Trim
                        _clasivehicular.Importe_ECT = _dsAltaPre.Tables(0).Rows(0).Item("Importe_ECT").ToString.Trim
                        _clasivehicular.TarifaEE_ECT = _dsAltaPre.Tables(0).Rows(0).Item("TarifaEE_ECT")
                        _clasivehicular.TipoEje_ECT = _dsAltaPre.Tables(0).Rows(0).Item("TipoEje_ECT").ToString
                        _clasivehicular.CantidadEje_ECT = _dsAltaPre.Tables(0).Rows(0).Item("CantidadEje_ECT")
                        _clasivehicular.ImporteEE_ECT = _dsAltaPre.Tables(0).Rows(0).Item("ImporteEE_ECT")
                    End If
                    _clasivehicular.ImporteEE_EAP = Nothing
                    ' The CR fields are left blank for this new row, and ExcentoID is set to -1.
                    _clasivehicular.VehiculoID_CR = String.Empty
                    _clasivehicular.TipoVehiculo_CR = String.Empty
                    _clasivehicular.Importe_CR = Nothing
                    _clasivehicular.TarifaEE_CR = Nothing
                    _clasivehicular.ImporteEE_CR = Nothing
                    _clasivehicular.TipoEje_CR = String.Empty
                    _clasivehicular.CantidadEje_CR = 0
                    _clasivehicular.ExcentoID = -1
                    _clasivehicular.VehiculoID_EAP = _detectadosEAP.VehiculoID_EAP
                    _clasivehicular.TipoVehiculo_EAP = _detectadosEAP.TipoVehiculo_EAP
                    _clasivehicular.Importe_EAP = _detectadosEAP.Importe_EAP
                    _clasivehicular.TarifaEE_EAP = _detectadosEAP.TarifaEE_EAP
                    _clasivehicular.ImporteEE_EAP = _detectadosEAP.ImporteEE_EAP
                    _clasivehicular.TipoEje_EAP = _detectadosEAP.TipoEje_EAP
                    _clasivehicular.CantidadEje_EAP = _detectadosEAP.CantidadEje_EAP
                    _clasivehicular.TramoOrigen = _detectadosEAP.TramoID
                    ' The stored class is rebuilt from the ID and the type, for example "T05" plus
                    ' "C" gives "T05C".
                    GuardarDatosAforoTemporal_DE(PreId, _tipoailers, _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0, _clasivehicular)
                    GenerarTitulacion(3, "POS: " & _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0)

                Else 'Actualizar POS
                    Dim _exception As Exception = Nothing
                    Dim _tabla As String = ""
                    Select Case _sesion.Aforo
                        Case "POS"
                            _tabla = "AforoTemporal"
                            ' The update targets the same newest AforoTemporal row that the
                            ' category was read from, using its Consecutivo.
                            _exception = _conexionDatos.ActualizarAforoTemporal_EAP(_tabla, _detectadosEAP.VehiculoID_EAP, _detectadosEAP.TipoVehiculo_EAP,
                                                                                    _detectadosEAP.Importe_EAP, _detectadosEAP.TipoEje_EAP, _detectadosEAP.CantidadEje_EAP,
                                                                                    _detectadosEAP.TarifaEE_EAP, CInt(_dsAlta.Tables(0).Rows(0).Item("Consecutivo")), _detectadosEAP.ImporteEE_EAP, _FechaDeteccionEAPText)
                        Case "PRE"
                            _tabla = "Aforo"
                            ' In the PRE mode, the Aforo row is identified by the marking time
                            ' text read from DetectadosTemporal, together with the new detection
                            ' time.
                            _exception = _conexionDatos.ActualizarAforo(_tabla, _detectadosEAP.VehiculoID_EAP, _detectadosEAP.TipoVehiculo_EAP,
                                                           _detectadosEAP.Importe_EAP, _detectadosEAP.TipoEje_EAP, _detectadosEAP.CantidadEje_EAP,
                                                           _detectadosEAP.TarifaEE_EAP, _detectadosEAP.ImporteEE_EAP, _FechaDeteccionEAPText, _FechaMarcacionCrText)

                    End Select

                    ' If the update fails, an alarm is logged and the method returns. In that case
                    ' the relays, the display reset and the refresh calls below are skipped.
                    If Not _exception Is Nothing Then
                        _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 2, _sesion.CasetaID, "Falla al guardar " & _tabla, _sesion.TurnoID)
                        Exit Sub
                    End If


                    '+++++++ OPERACION CON ELU DE


                    _conexionDatos.GuardarDetectadosTemporal(1, Now, "DE")
                    GenerarTitulacion(3, "POS: " & _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0)
                    EstatusSemaforo("", "Alto")

                    ' The condition is true when the operation is MODAL, MULTIMODAL, EXCLUSIVO or
                    ' EMERGENTE, ignoring case. Only these modes pulse the BarreraPosCierra relay
                    ' with the open command and then the close command, and then set the stop
                    ' light.
                    If Not (_sesion.Operacion.ToUpper <> "MODAL" AndAlso _sesion.Operacion.ToUpper <> "MULTIMODAL" AndAlso _sesion.Operacion.ToUpper <> "EXCLUSIVO") OrElse _sesion.Operacion.ToUpper = "EMERGENTE" Then
                        ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoAbre, "BarreraPosCierra", 200, True)
                        ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoCierre, "BarreraPosCierra", 100, True)
                        ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", 0, True)
                    End If


                    ' For the T01M class, the barrier is also closed after a one-second pause.
                    ' Thread.Sleep blocks the calling thread for that second.
                    If _clasificacionVehicular = "T01M" Then
                        System.Threading.Thread.Sleep(1000)
                        CerrarBarrera()

                    End If

                End If
            End If

            ' The lane is reset for the next vehicle whichever branch ran, provided no exception
            ' occurred and the update branch did not return early.
            _ultimaCadenaTitulacionPos = String.Empty
            VehiculoPos = ""

            EnviarDatosDisplaySerial("Bienvenido", False)
            EnviarTransacciones()
            MarcarPagadoAforo()
            MarcarPagadoAforo()

            ContabilizarCobros()

            MostrarDetectadosPRE()

        Catch ex As Exception
            ' Any exception reaches this point, including a failed Substring on an empty
            ' classification or a missing table or row. It is shown with the full exception text,
            ' and nothing after it runs.
            MostrarExcepcion("Alta EAP Causa: " & ex.ToString, 2)
        End Try

    End Sub





    ''' <summary>
    ''' This charges the oldest DetectadosPRELog entry that is still not out (Salida=0) as ELU, at
    ''' its own ECT class, and then marks it out. The Entrada argument is overwritten before it is
    ''' used. When there is no such entry, the method only logs and returns, and
    ''' MostrarDetectadosPRE is not called.
    ''' </summary>
    Private Sub InsertarEludido(ByRef Entrada As String)
        Try
            Dim _clasificacionVehicular As String = Entrada
            Dim _dsAlta As DataSet = New DataSet
            Dim _dsCR As DataSet = New DataSet
            Dim _dsPRELOG As DataSet = New DataSet

            Dim _tipoailers = String.Empty
            Dim _fechaActVB = Now
            Dim _fechaMarcacionCRVB = Now
            Dim _varImporteCR As String = ""
            Dim _FechaMarcacionCrText As String = ""
            Dim drBusqueda() As DataRow = Nothing
            Dim _FechaDeteccionEAPText As String = ""
            Dim _excepcion_ As Exception = Nothing

            'Instrucciones del alta
            Dim _fechaAct = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)
            'Comparar nn el tiempo del segundo marca para no dar dos altas consecutivas
            Dim _intTotalSegundos As Long = DateDiff(DateInterval.Second, _detectadosEAP.Fecha, _fechaAct)
            If _intTotalSegundos < _sesion.TiempoEAP Then
            End If
            'Instrucciones del alta
            Dim _vacio As Boolean = False
            Dim _pagoID As Long = 0
            Dim _dsConsultaDetectadosPRE As DataSet = New DataSet
            Dim _linea As Integer = 0
            Dim _searchout As Boolean = False
            Dim _salir As Boolean = False

            Dim _consultaActualizaDetectadosPRELog As String = ""


            ' The oldest pending entry is the one with the lowest DetectadosPREID whose Salida is
            ' 0. Both updates below select the same row again with the same subquery.
            _consulta = "SELECT * FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
            _dsConsultaDetectadosPRE = New DataSet
            _dsConsultaDetectadosPRE.Clear()
            _dsConsultaDetectadosPRE = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dsConsultaDetectadosPRE) Then
                txtEstatusNFC.AppendText("No hay Eludidos:  " & Now.ToString("HH:mm:ss") & vbNewLine)
                Exit Sub
            Else
                ' An entry that is already processed is only marked out, with Salida=1, and
                ' nothing is charged. This is what moves the queue forward to the next entry on
                ' the following call.
                If _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("Procesado") = True Then
                    _consultaActualizaDetectadosPRELog = "Update DetectadosPRELog Set Salida=1,Procesado=1 FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
                    _excepcion_ = _conexionDatos.Actualizar(_consultaActualizaDetectadosPRELog)
                    If Not _excepcion_ Is Nothing Then
                        txtEstatusNFC.AppendText("Falla Actualiza ELU:  " & Now.ToString("HH:mm:ss") & vbNewLine)
                    End If
                    Exit Sub
                Else
                    _tipoailers = "ELU"
                    _clasificacionVehicular = ""
                    ' The classification is rebuilt from the entry, for example VehiculoID_ECT
                    ' "T02" with TipoVehiculo_ECT "C" gives "T02C". It is then split back the same
                    ' way as in ProcesarDetectadoEAP.
                    _clasificacionVehicular = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("VehiculoID_ECT") & _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("TipoVehiculo_ECT")

                    _tarifa = New Negocio.Tarifa
                    _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, _clasificacionVehicular.Trim.TrimEnd.TrimStart, _tipoailers, _dataSetTarifa)
                    _detectadosEAP.VehiculoID_EAP = _clasificacionVehicular.Substring(0, _clasificacionVehicular.Length - 1)
                    _detectadosEAP.TipoVehiculo_EAP = Microsoft.VisualBasic.Right(_clasificacionVehicular, 1)
                    _detectadosEAP.Importe_EAP = _tarifa.ImporteVehiculo
                    _detectadosEAP.TipoEje_EAP = IIf(_detectadosEAP.TipoVehiculo_EAP = "C", "P", "L")
                    _detectadosEAP.CantidadEje_EAP = _tarifa.CantidadEjesEE
                    _detectadosEAP.TarifaEE_EAP = _tarifa.TarifaEE
                    _detectadosEAP.ImporteEE_EAP = _tarifa.ImporteEjesEE

                    Dim _fecha = Now
                    _FechaDeteccionEAPText = _fecha.ToString("yyyy-MM-dd HH:mm:ss")
                    _detectadosEAP.FechaDeteccionEAP = _FechaDeteccionEAPText
                    _detectadosEAP.CasetaID = _sesion.CasetaID
                    _detectadosEAP.FechaOperacion = _sesion.FechaOperacion
                    _detectadosEAP.FechaTurno = _sesion.FechaTurno
                    _detectadosEAP.TurnoID = _sesion.TurnoID
                    _detectadosEAP.HoraEvento = _fecha.ToString("HH:mm:ss")
                    _detectadosEAP.TramoID = _sesion.TramoID
                    _detectadosEAP.CarrilID = _sesion.CarrilID
                    _detectadosEAP.Cuerpo = _sesion.Cuerpo
                    _detectadosEAP.PagoID = _tipoailers
                    _detectadosEAP.Secuencial = IIf(_ticktes.Secuencial Is Nothing, 0, _ticktes.Secuencial)
                    _detectadosEAP.Folio = IIf(_ticktes.Folio Is Nothing, 0, _ticktes.Folio)

                    ' Unlike ProcesarDetectadoEAP, no GuardarDetectadosEAP call is made. Fecha
                    ' still moves forward, and that affects the debounce of the next
                    ' classification.
                    UltSeqEAPGrabado = UltSeqEAP
                    _detectadosEAP.Fecha = _fecha

                    Dim _clasivehicular As New ClaseVehicular
                    _clasivehicular.VehiculoID_ECT = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("VehiculoID_ECT").ToString.Trim
                    _clasivehicular.TipoVehiculo_ECT = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("TipoVehiculo_ECT").ToString.Trim
                    _clasivehicular.Importe_ECT = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("Importe_ECT").ToString.Trim
                    _clasivehicular.TarifaEE_ECT = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("TarifaEE_ECT")
                    _clasivehicular.TipoEje_ECT = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("TipoEje_ECT").ToString.Trim

                    _clasivehicular.CantidadEje_ECT = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("CantidadEje_ECT")
                    _clasivehicular.ImporteEE_ECT = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("ImporteEE_ECT")
                    _clasivehicular.FechaDeteccionECT = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("FechaDeteccionECT")
                    _clasivehicular.FechaMarcacionCR = _dsConsultaDetectadosPRE.Tables(0).Rows(0).Item("FechaMarcacionCR")

                    _clasivehicular.ImporteEE_EAP = Nothing
                    ' The CR side is a copy of the ECT side, so the vehicle is charged at the
                    ' class it was read at, with ExcentoID set to 0.
                    _clasivehicular.VehiculoID_CR = _clasivehicular.VehiculoID_ECT
                    _clasivehicular.TipoVehiculo_CR = _clasivehicular.TipoVehiculo_ECT.ToString.Trim
                    _clasivehicular.Importe_CR = _clasivehicular.Importe_ECT
                    _clasivehicular.TarifaEE_CR = _clasivehicular.TarifaEE_ECT
                    _clasivehicular.ImporteEE_CR = _clasivehicular.ImporteEE_ECT
                    _clasivehicular.TipoEje_CR = _clasivehicular.TipoEje_ECT
                    _clasivehicular.CantidadEje_CR = _clasivehicular.CantidadEje_ECT
                    _clasivehicular.ExcentoID = 0
                    _clasivehicular.VehiculoID_EAP = _detectadosEAP.VehiculoID_EAP
                    _clasivehicular.TipoVehiculo_EAP = _detectadosEAP.TipoVehiculo_EAP
                    _clasivehicular.Importe_EAP = _detectadosEAP.Importe_EAP
                    _clasivehicular.TarifaEE_EAP = _detectadosEAP.TarifaEE_EAP
                    _clasivehicular.ImporteEE_EAP = _detectadosEAP.ImporteEE_EAP
                    _clasivehicular.TipoEje_EAP = _detectadosEAP.TipoEje_EAP
                    _clasivehicular.CantidadEje_EAP = _detectadosEAP.CantidadEje_EAP
                    _clasivehicular.TramoOrigen = _detectadosEAP.TramoID

                    GuardarDatosAforoTemporal_DE(_clasivehicular.Importe_ECT, _tipoailers, _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0, _clasivehicular)
                    ' _cobroDEGuardado is read right after the insert. When it is False, the entry
                    ' keeps Salida=0, so the next call picks the same entry again.
                    If Not _cobroDEGuardado Then
                        txtEstatusNFC.AppendText("Falla Cobro ELU:  " & Now.ToString("HH:mm:ss") & vbNewLine)
                        Exit Sub
                    End If

                    'Actualiza Eludido
                    _consultaActualizaDetectadosPRELog = "Update DetectadosPRELog Set salida=1,Procesado=1 FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
                    _excepcion_ = _conexionDatos.Actualizar(_consultaActualizaDetectadosPRELog)
                    If Not _excepcion_ Is Nothing Then
                        txtEstatusNFC.AppendText("Falla Actualiza ELU:  " & Now.ToString("HH:mm:ss") & vbNewLine)
                    End If
                    'Elimina De
                    EliminarDetectadoPRE()
                    ' The SonidoAlarma relay is pulsed with command "2". The last argument is
                    ' _tarjeta.porIP, where ProcesarDetectadoEAP passes a fixed True.
                    ActivarRelevador(_tarjeta.SonidoAlarma, "2", "SonidoAlarma", 200, _tarjeta.porIP)
                    _ultimaCadenaTitulacionPos = String.Empty
                    MarcarPagadoAforo()
                    ContabilizarCobros()


                End If
            End If

            MostrarDetectadosPRE()
        Catch ex As Exception
            ' The error is saved as an alarm, using the source and message in _sesion.descripcion,
            ' before it is shown. A failure to save that alarm is not acted on.
            With _datosAviso
                .Mensaje = "Falla " & ex.Source & " Causa:" & ex.Message
            End With
            With _sesion
                .descripcion = _datosAviso.Mensaje
            End With
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID,
                                                              _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If Not _excepcion Is Nothing Then
            End If
            MostrarExcepcion("Alta EAP Causa: " & ex.ToString, 2)
        Finally
        End Try
    End Sub




End Class
