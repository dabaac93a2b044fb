' Covers lane-level operations: logging alarms and operator actions, switching the lane between
' maintenance and normal mode, reading the current mode back, clearing classification and
' telepeaje screens, stopping the semaphore, storing an EAP vehicle class in the temporary count
' table, and running the payment dialog. Most methods share form state rather than parameters:
' _consulta and _excepcion hold the last SQL text and the error returned by _conexionDatos, while
' _sesion, _tarjeta and _clase supply lane, relay and class data. After a payment or an EAP save,
' the code sends transactions, then marks the count paid, then stores or updates the count record.
' Option Compare Text makes every "=" between strings here case-insensitive, including the
' button-text and exception-message checks.
Option Compare Text

Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Threading
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports Negocio
Imports Plugin_Emv
Imports EMVTag
Imports DllAxis

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Records an alarm against the current lane, booth, body and shift from _sesion. The error
    ''' returned by GuardarDetalleAlarmas stays in the shared _excepcion field, and thrown
    ''' exceptions are swallowed, so callers are never interrupted by a logging failure.
    ''' </summary>
    Public Sub GuardarAlarma(ByVal alarmaID As Integer, ByVal descripcion As String, ByVal usuarioID As Integer)
        Try
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(usuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), alarmaID, _sesion.CasetaID, descripcion, CInt(_sesion.TurnoID))
            If (_excepcion Is Nothing) Then

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Logs an operator action and, for ids 27 and 28, also changes the lane mode, drives relays
    ''' and displays, and announces the change to every configured overlay and titling service. For
    ''' any other id, the method only inserts the DetalleAccion history row.
    ''' </summary>
    Public Sub ActualizarAccionCarril(ByVal accionID As Integer, ByVal descripcion As String, ByVal usuarioID As Integer)
        Dim fecha As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim msj As String = ""
        Dim msjAIX As String = ""
        Dim msjAIXLigero As String = ""
        Dim msjAIXTitular As String = ""
        Dim accion As String = ""

        Try
            If accionID = 27 Or accionID = 28 Then
                ' The UPDATE has no WHERE clause, so it rewrites every row of Accion. Activar
                ' later reads the mode back with Top 1 from this table.
                _consulta = "Update Accion SET TipoAccionID=" & accionID & ", Fecha='" & fecha & "';"
                _excepcion = Nothing
                _excepcion = _conexionDatos.Actualizar(_consulta)
                If (_excepcion Is Nothing) Then
                    ' The cast is safe because only 27 or 28 reach this point.
                    _sesion.TipoAccionID = CByte(accionID)
                    ' Id 28 enters maintenance. Both marquees get value 0 and the pre-barrier gets
                    ' the close command. The Else branch handles id 27 with value 1 and the open
                    ' command.
                    If accionID = 28 Then
                        PictureMantenimiento.Visible = True
                        ActivarRelevador(_tarjeta.MarquesinaCR, 0, "MarquesinaCR", _tarjeta.Retardo, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.MarquesinaIAV, 0, "MarquesinaIAV", _tarjeta.Retardo, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoCierre, "BarreraPre", _tarjeta.Retardo, _tarjeta.porIP)

                        accion = "Carril Modo mantenimiento "
                        lblNuevoDisplay.Text = "Modo Mantenimiento"
                        Dim displaypanel1 As String
                        Dim displaypanel2 As String
                        Dim displaypanel3 As String
                        ' KZS displays take one line per call, with the panel line number as the
                        ' first character ("1", "2", "3"). Sending "3 " blanks the third line.
                        ' Other display brands receive the label text in a single call.
                        displaypanel1 = "1" & "Carril en"
                        displaypanel2 = "2" & "Modo Mantenimiento"
                        displaypanel3 = "3 "
                        If _displayPos.Marca = "DISPLAYKZS" Then
                            EnviarDisplayxSerial(displaypanel1, 0)
                            EnviarDisplayxSerial(displaypanel2, 0)
                            EnviarDisplayxSerial(displaypanel3, 0)
                        Else
                            EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                        End If
                        CambiarFormatoDisplay(True, False)
                        ' _abierto is set before AbrirMarquesinaOperacion is called, so any read
                        ' of the shared flag during that call sees the new mode.
                        _abierto = False
                        AbrirMarquesinaOperacion()
                    Else
                        PictureMantenimiento.Visible = False
                        ActivarRelevador(_tarjeta.MarquesinaCR, 1, "MarquesinaCR", _tarjeta.Retardo, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.MarquesinaIAV, 1, "MarquesinaIAV", _tarjeta.Retardo, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoAbre, "BarreraPre", _tarjeta.Retardo, _tarjeta.porIP)
                        accion = "Carril Modo Normal "
                        lblNuevoDisplay.Text = "Modo Normal"
                        Dim displaypanel1 As String
                        Dim displaypanel2 As String
                        Dim displaypanel3 As String
                        displaypanel1 = "1" & "Carril en"
                        displaypanel2 = "2" & "Modo Normal"
                        displaypanel3 = "3 "
                        If _displayPos.Marca = "DISPLAYKZS" Then
                            EnviarDisplayxSerial(displaypanel1, 0)
                            EnviarDisplayxSerial(displaypanel2, 0)
                            EnviarDisplayxSerial(displaypanel3, 0)
                        Else
                            EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                        End If
                        CambiarFormatoDisplay(True, False)
                        _abierto = True
                        AbrirMarquesinaOperacion()

                    End If
                    ' The same text is built with four separators because each destination expects
                    ' its own format. HikVision and Eclipse use ";", direct titling uses ",", AIX
                    ' uses spaces because the text is appended to _sesion.URL, and AIX365 gets
                    ' "\n", which VB treats as a literal backslash followed by n, not as a
                    ' newline.
                    msj = accion & ";" + Now.ToString("yyyy-MM-dd HH:mm:ss") + "; por: " & usuarioID
                    msjAIX = accion & "," + Now.ToString("yyyy-MM-dd HH:mm:ss") + ", por: " & usuarioID
                    msjAIXLigero = accion & " " & Now.ToString("yyyy-MM-dd HH:mm:ss") & " por: " & usuarioID.ToString.Trim
                    msjAIXTitular = accion & "\n" & Now.ToString("yyyy-MM-dd HH:mm:ss") & " \npor: " & usuarioID.ToString.Trim
                    EnviarTitulacionHikVisionPos(msj, ";")
                    EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL + msjAIXLigero)
                    GenerarTitulacionDirecta(msjAIX)
                    GenerarTitulacionDirectaEclipse(msj)
                    ' AIX365 is notified once per active inserter thread: through the internal
                    ' address for inserter 1 and the external address for inserter 2. Both may
                    ' fire.
                    If Hilos.Insertador1Activo Then
                        EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, msjAIXTitular)


                    End If
                    If Hilos.Insertador2Activo Then
                        EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, msjAIXTitular)


                    End If
                Else
                    ' If the Accion update fails, the method returns here, so no DetalleAccion
                    ' history row is written for the attempted change.
                    Return
                End If
            End If

            ' Every id that gets this far is logged with the user and the current time. For 27 and
            ' 28, that happens only after the mode update succeeded.
            _consulta = "Insert Into DetalleAccion(TipoAccionID,UsuarioID,Fecha) Values (" & accionID & "," & usuarioID & ",'" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "');"
            _excepcion = Nothing
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If (_excepcion Is Nothing) Then
            Else
            End If
        Catch ex As Exception
            ' Only thrown exceptions are shown. Errors that _conexionDatos returns in _excepcion
            ' are not reported to the operator.
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the lane mode stored in the first Accion row, as written by ActualizarAccionCarril.
    ''' A NULL value, a returned error or a thrown exception all give 0, so 0 also means "unknown".
    ''' </summary>
    Public Function Activar() As Byte
        Dim TipoAccionID As Byte
        TipoAccionID = 0
        Try
            _consulta = "select Top 1 IsNull(TipoAccionID,0) as TipoAccionID from Accion;"
            _excepcion = Nothing
            ' The value is read back from the TipoAccionID variable after Maximo runs. It stays 0
            ' if Maximo does not set it.
            _excepcion = _conexionDatos.Maximo(_consulta, TipoAccionID)
            If (_excepcion Is Nothing) Then
                Return TipoAccionID
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Asks the telepeaje server for a tag's current balance through the spToll_Tag procedure. An
    ''' unreachable server, an empty result or any exception all return 0, so callers cannot tell a
    ''' zero balance from a failure.
    ''' </summary>
    Private Function RecalcularSaldoTelpeajeManual(ByVal tagID As String) As Decimal
        Dim recalcularSaldoTelpeaje As Decimal
        recalcularSaldoTelpeaje = 0
        Try
            If Not ExisteComunicacionConServidor(_sesion.IPTelepeaje) Then
                Return recalcularSaldoTelpeaje
            End If

            Dim dtRecalculoSaldoTelepeaje As New DataTable
            dtRecalculoSaldoTelepeaje = _conexionDatos.RecalcularSaldo("spToll_Tag", tagID)
            If Not _conexionDatos.EsFuenteDatosValidoDT(dtRecalculoSaldoTelepeaje) Then
                Return recalcularSaldoTelpeaje
            End If

            ' Takes Saldo from the first row only. A DBNull there makes the implicit Decimal
            ' conversion throw, and the Catch then returns 0.
            recalcularSaldoTelpeaje = dtRecalculoSaldoTelepeaje.Rows(0)("Saldo")

            Return recalcularSaldoTelpeaje
        Catch ex As Exception
            Return recalcularSaldoTelpeaje
        End Try
    End Function

    ''' <summary>
    ''' Clears the telepeaje messages and the five tag slots (indexes 0 to 4). TBTags and TagsInv
    ''' must each hold at least five controls.
    ''' </summary>
    Private Sub LimpiarDatosTelpeajePRE()

        lblmsjT.Text = ""
        lblmsjTelepeaje.Text = ""
        lblNumeroTag.Text = ""
        For caja = 0 To 4
            TBTags(caja).Text = ""
            TagsInv(caja).Text = ""
        Next

    End Sub

    ''' <summary>
    ''' Stops the lane through up to two channels: the serial console, which gets the command
    ''' written twice 100 ms apart, and the NANO1 relay card, used only in the operation modes
    ''' tested below. Exceptions are swallowed.
    ''' </summary>
    Public Sub DetenerSemaforo()

        Try


            If _consola.Activo Then
                If _puertoConsola.IsOpen Then
                    Dim comandoSemaforo As String = _consola.comandoPrefijo + _consola.SemaforoSigue + _consola.comandoCierre
                    _puertoConsola.WriteLine(comandoSemaforo.Trim)
                    Thread.Sleep(100)
                    _puertoConsola.WriteLine(comandoSemaforo.Trim)
                    SEMAFORO = True
                    EstatusSemaforo("", "Alto")
                End If
            End If

            ' By De Morgan, the first part is true only when Operacion is MODAL, MULTIMODAL or
            ' EXCLUSIVO. With the OrElse, the relay branch runs for those three modes and for
            ' EMERGENTE.
            If Not (_sesion.Operacion.ToUpper <> "MODAL" AndAlso _sesion.Operacion.ToUpper <> "MULTIMODAL" AndAlso _sesion.Operacion.ToUpper <> "EXCLUSIVO") OrElse _sesion.Operacion.ToUpper = "EMERGENTE" Then
                If _tarjeta.Marca = "NANO1" And _tarjeta.Activo = True Then
                    ActivarRelevador(_tarjeta.SemaforoAlto, 0, "SemaforoAlto", 0, _tarjeta.porIP)
                    SEMAFORO = True
                    EstatusSemaforo("", "Alto")
                    EnviarDatosDisplaySerial("Bienvenido", False)
                End If
            End If

            ' When nothing throws, SEMAFORO always ends False, so the True assignments above only
            ' last through the status and display calls. An exception after one of them leaves
            ' SEMAFORO True.
            SEMAFORO = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Undoes a manual or reclassified choice according to the button captions and the count mode.
    ''' The four checks are independent. If both captions match in the same mode, both blocks run,
    ''' and the panel colour ends as "Reclasificar". Only the PRE blocks clear the keyboard and
    ''' reclassifying flags and redraw the detected vehicles.
    ''' </summary>
    Private Sub ResetearClasificacionManual()
        If btnInsertar.Text = "Manual" And _sesion.Aforo = "PRE" Then
            _listaImgPre(0).Image = Nothing
            lblTarifa.Text = String.Empty
            lblTipoAuto.Text = String.Empty
            lblVehiculoPRE.Text = String.Empty
            btnReclasificacion.Enabled = True
            btnReclasificacion.Enabled = True
            _esTecladoManual = False
            _reclasificando = False

            MostrarDetectadosPRE()

            CambiarColorPanel("Automatico")

        End If

        If btnReclasificacion.Text = "Reclasificado" And _sesion.Aforo = "PRE" Then
            _listaImgPre(0).Image = Nothing
            lblTarifa.Text = String.Empty
            lblTipoAuto.Text = String.Empty
            lblVehiculoPRE.Text = String.Empty
            _esTecladoManual = False
            _reclasificando = False

            MostrarDetectadosPRE()

            CambiarColorPanel("Reclasificar")
        End If

        If btnInsertar.Text = "Manual" And _sesion.Aforo = "POS" Then
            _listaImgPre(0).Image = Nothing
            lblTarifa.Text = String.Empty
            lblTipoAuto.Text = String.Empty
            lblVehiculoPRE.Text = String.Empty
            btnReclasificacion.Enabled = True
            PictureCambio.Enabled = True

            CambiarColorPanel("Automatico")

        End If

        If btnReclasificacion.Text = "Reclasificado" And _sesion.Aforo = "POS" Then
            _listaImgPre(0).Image = Nothing
            lblTarifa.Text = String.Empty
            lblTipoAuto.Text = String.Empty
            lblVehiculoPRE.Text = String.Empty

            CambiarColorPanel("Reclasificar")
        End If
    End Sub
    ''' <summary>
    ''' Builds the semaphore image path from the name, so "Alto" loads "../../Resources/Alto.png"
    ''' relative to the working directory. Only "Alto" and "Siga" also change the barrier picture;
    ''' any other name changes only the semaphore image.
    ''' </summary>
    Public Sub EstatusSemaforo(msj As String, imagen As String)
        CambiarImagen(PictureSemaforo, "../../Resources/" + imagen + ".png")
        If imagen = "Alto" Then
            CambiarImagen(PictureMostrarBarrera, "../../Resources/barrier.png")
        ElseIf imagen = "Siga" Then
            CambiarImagen(PictureMostrarBarrera, "../../Resources/toll-road.png")
        End If
    End Sub
    ''' <summary>
    ''' Turns an EAP class code into a tariff and axle surcharge, then either creates a new
    ''' temporary count record through GuardarDatosAforoTemporal_DE or updates the newest
    ''' AforoTemporal row. A missing or blank code exits before any state changes.
    ''' </summary>
    Private Sub GuardarDatosAforoTemporal_EAP(ByVal vehiculoID_EAP As String, ByVal tabla As String)
        Dim fuenteDatosValida As Boolean
        Dim tarifaVehiculoID_EAP_Valido As Boolean
        tarifaVehiculoID_EAP_Valido = True


        If String.IsNullOrEmpty(vehiculoID_EAP) Then
            Return
        End If

        If Not vehiculoID_EAP.Trim.TrimEnd.TrimStart.Length > 0 Then
            Return
        End If

        Dim tarifaEE_EAP As Decimal
        tarifaEE_EAP = 0

        Dim tarifaEP_EAP As Decimal
        tarifaEP_EAP = 0

        Dim datasetAforoTemporal As New DataSet
        Dim tipoPagoID As String = String.Empty
        Dim rows() As DataRow = Nothing



        ' The code is split by trimmed length. For a 7-character code such as "ABC001A",
        ' VehiculoID_EAP becomes "ABC001", the type is "A", the axle kind is "L", and the axle
        ' count is the digit at index 5, which is 1. A non-digit there makes CInt throw, and this
        ' method has no handler. Other lengths leave _clase with its previous values.
        Select Case vehiculoID_EAP.Trim.Length
            Case 4
                _clase.VehiculoID_EAP = Strings.Left(vehiculoID_EAP, 3)
                _clase.TipoVehiculo_EAP = Strings.Right(vehiculoID_EAP, 1)
                _clase.Importe_EAP = Convert.ToDecimal(0)
                _clase.ImporteEE_EAP = Convert.ToDecimal(0)
                _clase.TarifaEE_EAP = Convert.ToDecimal(0)
                _clase.TipoEje_EAP = "L"
                _clase.CantidadEje_EAP = 0

            Case 7
                _clase.VehiculoID_EAP = Strings.Left(vehiculoID_EAP, 6)
                _clase.TipoVehiculo_EAP = Strings.Right(vehiculoID_EAP, 1)
                _clase.Importe_EAP = Convert.ToDecimal(0)
                _clase.ImporteEE_EAP = Convert.ToDecimal(0)
                _clase.TarifaEE_EAP = Convert.ToDecimal(0)
                _clase.TipoEje_EAP = IIf(_clase.TipoVehiculo_EAP = "A", "L", "P")
                _clase.CantidadEje_EAP = CInt(vehiculoID_EAP.Trim.TrimEnd.TrimStart.Substring(5, 1))

        End Select


        ' Fetches the row with the highest Consecutivo. That row decides the payment type and is
        ' the one later updated.
        _consulta = "Select * From AforoTemporal where Consecutivo=(Select Max(Consecutivo) As Maximo From AforoTemporal)"
        datasetAforoTemporal = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        fuenteDatosValida = EsFuenteDatosValido(datasetAforoTemporal)

        ' With no previous count row, the payment type is "DE"; otherwise it is "NOR". The tariff
        ' key is the first three characters plus the last one, so "ABC001A" looks up "ABCA". A
        ' missing tariff logs to lblEstatus and exits.
        If Not fuenteDatosValida Then
            tipoPagoID = "DE"
            rows = _dataSetTarifa.Tables(0).Select("VehiculoID='" + Strings.Left(vehiculoID_EAP.Trim.TrimEnd.TrimStart, 3) + Strings.Right(vehiculoID_EAP.Trim.TrimEnd.TrimStart, 1) + "'  And TipoPagoID='" + tipoPagoID + "'")
            If Not (rows.Length > 0) Then
                lblEstatus.AppendText("Tarifas no cargadas para el tipo de vehículo para EAP clase: " + vehiculoID_EAP + " " + Now + vbCrLf)
                Return
            Else
                _clase.Importe_EAP = Convert.ToDecimal(rows(0)("Importe"))
                tarifaEE_EAP = Convert.ToDecimal(rows(0)("ImporteEjeLigero"))
                tarifaEP_EAP = Convert.ToDecimal(rows(0)("ImporteEjePesado"))
            End If
        ElseIf fuenteDatosValida = tarifaVehiculoID_EAP_Valido Then
            tipoPagoID = "NOR"
            rows = _dataSetTarifa.Tables(0).Select("VehiculoID='" + Strings.Left(vehiculoID_EAP.Trim.TrimEnd.TrimStart, 3) + Strings.Right(vehiculoID_EAP.Trim.TrimEnd.TrimStart, 1) + "'  And TipoPagoID='" + tipoPagoID + "'")
            If Not (rows.Length > 0) Then
                lblEstatus.AppendText("Tarifas no cargadas para el tipo de vehículo para EAP clase: " + vehiculoID_EAP + " " + Now + vbCrLf)
                Return
            Else
                _clase.Importe_EAP = Convert.ToDecimal(rows(0)("Importe"))
                tarifaEE_EAP = Convert.ToDecimal(rows(0)("ImporteEjeLigero"))
                tarifaEP_EAP = Convert.ToDecimal(rows(0)("ImporteEjePesado"))
            End If
        End If

        ' Types A and M use the light-axle tariff, and C and B use the heavy one. The surcharge is
        ' tariff times axle count, so one extra axle at 30.00 gives 30.00. Four-character codes
        ' have a count of 0, so their surcharge is 0.
        If Strings.Right(vehiculoID_EAP.Trim, 1) = "A" Or Strings.Right(vehiculoID_EAP.Trim, 1) = "M" Then
            _clase.TarifaEE_EAP = tarifaEE_EAP
            _clase.ImporteEE_EAP = tarifaEE_EAP * _clase.CantidadEje_EAP
        ElseIf Strings.Right(vehiculoID_EAP.Trim, 1) = "C" Or Strings.Right(vehiculoID_EAP.Trim, 1) = "B" Then
            _clase.TarifaEE_EAP = tarifaEP_EAP
            _clase.ImporteEE_EAP = tarifaEP_EAP * _clase.CantidadEje_EAP
        End If

        Dim fecha As String
        fecha = Now.ToString("yyyy-MM-dd HH:mm:ss")

        ' With no count row to update, a fresh class record is built. Its ECT and collector fields
        ' are empty or zero, ExcentoID is -1, and the EAP code fills both the collector and EAP
        ' fields.
        If tipoPagoID = "DE" Then
            Dim clase As Entidades.ClaseVehicular
            clase = New Entidades.ClaseVehicular
            With clase
                .VehiculoID_ECT = String.Empty
                .TipoVehiculo_ECT = String.Empty
                .Importe_ECT = 0.00
                .TarifaEE_ECT = 0.00
                .TipoEje_ECT = String.Empty
                .CantidadEje_ECT = 0
                .ImporteEE_ECT = 0.00
                .ImporteEE_EAP = 0.00
                'Aforo
                .VehiculoID_CR = _clase.VehiculoID_EAP
                .TipoVehiculo_CR = _clase.TipoVehiculo_EAP
                .Importe_CR = 0.00
                .TarifaEE_CR = 0.00
                .ImporteEE_CR = 0.00
                .TipoEje_CR = String.Empty
                .CantidadEje_CR = 0
                .ExcentoID = -1
                'EAP
                .VehiculoID_EAP = _clase.VehiculoID_EAP
                .TipoVehiculo_EAP = _clase.TipoVehiculo_EAP
                .Importe_EAP = _clase.Importe_EAP
                .TarifaEE_EAP = _clase.TarifaEE_EAP
                .ImporteEE_EAP = _clase.ImporteEE_EAP
                .TipoEje_EAP = _clase.TipoEje_EAP
                .CantidadEje_EAP = _clase.CantidadEje_EAP
                .TramoOrigen = _sesion.TramoID
            End With
            GuardarDatosAforoTemporal_DE(0, tipoPagoID, _clase.VehiculoID_EAP + _clase.TipoVehiculo_EAP, 0, clase)
        Else
            ' Updates the newest count row, identified by its Consecutivo, in the table named by
            ' tabla.
            Dim excepcionEAP As Exception = _conexionDatos.ActualizarAforoTemporal_EAP(tabla, _clase.VehiculoID_EAP, _clase.TipoVehiculo_EAP,
                                                                    _clase.Importe_EAP, _clase.TipoEje_EAP, _clase.CantidadEje_EAP,
                                                                    _clase.TarifaEE_EAP,
                                                                    datasetAforoTemporal.Tables(0).Rows(0)("Consecutivo"), _clase.ImporteEE_EAP, fecha)
            If Not (excepcionEAP Is Nothing) Then
                ' On failure, alarm 2 is logged and the method returns, skipping the state reset,
                ' transaction sending and cobro count below.
                _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 2, _sesion.CasetaID, "Falla al guardar: " & tabla, CInt(_sesion.TurnoID))
                Return
            Else
                GenerarTitulacion(3, "POS: " + _clase.VehiculoID_EAP + _clase.TipoVehiculo_EAP, 0)
                EstatusSemaforo("", "Alto")
                ' The barrier and semaphore relays are pulsed only when Operacion is MODAL,
                ' MULTIMODAL or EXCLUSIVO. The barrier gets the open command with a 200 delay and
                ' then the close command with a 100 delay, and the semaphore is set to stop.
                If Not (_sesion.Operacion.ToUpper <> "MODAL" AndAlso _sesion.Operacion.ToUpper <> "MULTIMODAL") OrElse _sesion.Operacion.ToUpper = "EXCLUSIVO" Then
                    ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoAbre, "BarreraPosCierra", 200, True)
                    ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoCierre, "BarreraPosCierra", 100, True)
                    ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", 0, True)
                End If
            End If
        End If
        ' Clears the POS titling string and vehicle held in Hilos, so the next detection starts
        ' empty. Then transactions are sent, the count is marked paid, and cobros are tallied.
        Hilos._ultimaCadenaTitulacionPos = String.Empty
        Hilos.VehiculoPos = ""
        EnviarTransacciones()
        MarcarPagadoAforo()
        ContabilizarCobros()

    End Sub

    ''' <summary>
    ''' Runs a payment. It checks tariffs, payment types and the vehicle, then shows frmPago modally
    ''' and acts on the list the form leaves in _lista. Nothing means the payment was cancelled and
    ''' the POS is closed. An empty list shows a notice. Otherwise transactions are sent, the count
    ''' is marked paid, the first list item is stored, and the tag is removed.
    ''' </summary>
    Private Sub RealizarPago(ByVal vehiculo As String)
        Try
            _fechaInicioReimpresion = Now
            PanelReImprimir.Visible = False
            EstatusSemaforo("", "Alto")

            _datosAviso.Espera = 2
            _datosAviso.TxtBoton = "Aceptar"
            _datosAviso.ColorF = System.Drawing.SystemColors.GradientActiveCaption
            ' frmAviso shows whatever is in _datosAviso, so Mensaje must be set before each
            ' ShowDialog. The previous notice form is disposed before a new one replaces it.
            If _frmAviso IsNot Nothing Then _frmAviso.Dispose()
            _frmAviso = New frmAviso

            If Not EsFuenteDatosValido(_dataSetTarifa) Then
                _datosAviso.Mensaje = "Imposible realizar pago. Tarifa no válido."
                _frmAviso.ShowDialog()
                Return
            End If

            If Not EsFuenteDatosValido(_dataSetDetalleTipoPago) Then
                _datosAviso.Mensaje = "Imposible realizar pago. Tipo de pago no es válido."
                _frmAviso.ShowDialog()
                Return
            End If

            If String.IsNullOrEmpty(vehiculo) Then

                _datosAviso.Mensaje = "Imposible realizar pago. Vehículo no válido."
                _frmAviso.ShowDialog()
                Return
            End If


            _sesion.CamaraActiva = ConsultarCamaraActiva()

            ' _frmPagoAbierto is True only while the payment dialog is open.
            _frmPagoAbierto = True
            _sesion.dataSetComisionBancaria = _dataSetComisionBancaria
            If _frmPago IsNot Nothing Then _frmPago.Dispose()
            _frmPago = New frmPago(_dataSetTarifa, _dataSetDetalleTipoPago, vehiculo, _sesion, _iniLog.PosicionX, _iniLog.PosicionY)

            _frmPago.ShowDialog()
            _frmPagoAbierto = False

            Dim _lista As ArrayList
            _lista = New ArrayList
            _lista = _frmPago._lista


            If _lista Is Nothing Then

                _existeVehiculo = False
                CerrarPagoPos()


                Return
            ElseIf _lista.Count <= 0 Then
                _datosAviso.Mensaje = "Imposible realizar pago. Operación no válida, lista vacía."
                _frmAviso.ShowDialog()

                _existeVehiculo = False
                Return
            Else
                EnviarTransacciones()
                MarcarPagadoAforo()
                ' A null first item is replaced with an empty ClaseVehicular, so
                ' GuardarDatosAforoTemporal always receives an object.
                GuardarDatosAforoTemporal(If(_lista(0) Is Nothing, New Entidades.ClaseVehicular, _lista(0)))
                EliminarTag()
            End If

        Catch ex As Exception
            ' Matches the localized Spanish "collection modified during enumeration" message. That
            ' error is ignored silently, and every other error is logged and shown.
            If ex.Message = "Colección modificada; puede que no se ejecute la operación de enumeración." Then
            Else
                lblEstatus.AppendText("Falla al pasara transacciones. Causa:" & ex.Message & Now + vbCrLf)

                MostrarExcepcion("Falla la realizar pago. " & ex.ToString, 2)
            End If

        End Try
    End Sub


    ''' <summary>
    ''' Returns the Camara value of the first active CamaraWeb row, or "NA" when there is none. An
    ''' exception, including a DBNull in Camara, logs alarm 1 and also returns "NA".
    ''' </summary>
    Private Function ConsultarCamaraActiva() As String
        Try

            Dim consultaCamaraActiva As String
            consultaCamaraActiva = "select top 1 * from CamaraWeb where Activo=1;"
            Dim dtsCamaraActiva As New DataSet
            dtsCamaraActiva = _conexionDatos.ObtenerFuenteDeDatos(consultaCamaraActiva)
            If Not _conexionDatos.EsFuenteDatosValido(dtsCamaraActiva) Then
                Return "NA"
            End If
            ConsultarCamaraActiva = dtsCamaraActiva.Tables(0).Rows(0)("Camara")
        Catch ex As Exception
            GuardarAlarma(1, "Falla ConsultarCamaraActiva. Causa: " + ex.Message, _sesion.UsuarioID)
            Return "NA"
        End Try
    End Function

    ''' <summary>
    ''' Marks the count paid only for PRE counting with POS simulation off and PRECRPOS detection.
    ''' In every other configuration, the call does nothing.
    ''' </summary>
    Private Sub MarcarPagadoAforo()
        Try
            If _sesion.Aforo = "PRE" AndAlso _iniLog.simulaPOS = 0 AndAlso _sesion.TipoDeteccion = "PRECRPOS" Then

                _conexionDatos.ActualizarPagadoAforo()

            End If

        Catch ex As Exception
            MostrarExcepcion("Falla la marcar pagado Aforo. " & ex.ToString, 2)
        End Try
    End Sub
End Class
