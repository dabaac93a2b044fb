' Handles relay-board status frames, manual and reclassified vehicle entry, the prepaid payment
' wrapper and the clearing of EAP detection data for the lane form. A relay frame that starts with
' "$" is mapped to an alarm ID, a device ID and a status, written to EstadoDispositivos and the
' alarm detail through _conexionDatos, then echoed to TextBox4. InsertarVehiculo and
' InsertarVehiculoReclasica take a vehicle code either from their parameters (console) or from a
' modal frmManual. They price it with a fresh Tarifa and push the description and amount to the
' labels, the customer display and the panel colour. PagarPRE wraps RealizarPagoPRE in the
' _pagando flag and a wait cursor. Option Compare Text makes every string "=" and Select Case in
' this file case-insensitive.
Option Compare Text

#Region "Imports"

Imports System.IO.Ports
Imports System.Data.SqlClient '1.0.3 Imports
Imports System.IO.Compression
Imports System.Net.Mail
Imports CapaNegocio
Imports System.Math
Imports Negocio
Imports System.Speech
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports Negocio.Entidades
Imports Peaje.Funcioneshomologa

#End Region

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Atributos"

#End Region

#Region "Propiedades del Formulario"

#End Region

#Region "Controles"

#End Region

#Region "en desarrollo"

    Private Sub GenerarAlarmasTarjeta(valor As String)

        Dim difSeg As Double = DateDiff(DateInterval.Second, Me._ultimaRevisionReveladores, Now)
        Dim sentencia As String = ""
        ' The timestamp is formatted once so that the EstadoDispositivos row receives a text date
        ' in a fixed year-month-day, 24-hour layout.
        Dim _fecha As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim _hayAlarma As Boolean = False
        Dim valorAlarmaID As Integer = 0
        Dim valorDispositivoID As Integer = 0
        Dim valorEstatus As String = "OK"
        Try
            If String.IsNullOrEmpty(valor) Then

            Else

                ' Input that is empty or does not start with "$" is ignored, and nothing is
                ' updated or logged.
                If Microsoft.VisualBasic.Left(valor, 1) = "$" Then

                    Dim trama As String
                    ' Line breaks are stripped so that a frame such as "$020" followed by CR/LF
                    ' still matches its case, and Trim then removes surrounding spaces.
                    trama = Me.QuitarSaltosLinea(valor, String.Empty)
                    Select Case trama.Trim

                        ' Each recognised code sets an alarm ID, a device ID and a status. Device
                        ' codes come in fault/recovery pairs: the barrier uses 51 NOTOK and 52 OK
                        ' on device 10, and the relays use 53 NOTOK and 54 OK on device 11. "$000"
                        ' marks device 9 OK and swaps the two board pictures. Any other "$" code
                        ' leaves _hayAlarma False, so nothing is written.
                        Case "$000"  'onLine
                            'valores a guardar y notificar

                            Me._ultimaRevisionReveladores = Now

                            Me._sesion.descripcion = "OnLine Tarjeta de Relevadores"
                            'estatus
                            _hayAlarma = True
                            valorAlarmaID = 50
                            valorDispositivoID = 9
                            valorEstatus = "OK"
                            Me.PictureTarjetaActivo.Visible = True
                            Me.PictureTarjetaApagado.Visible = False
                        Case "$020"  'Apagado Barrera
                            Me._sesion.descripcion = "Barrera de salida apagada"
                            'falla
                            _hayAlarma = True
                            valorAlarmaID = 51
                            valorDispositivoID = 10 'barrera
                            valorEstatus = "NOTOK"
                            Me.lblAlarmaBarrera.BackColor = Color.Red
                        Case "$021" 'Encendido barrera
                            Me._sesion.descripcion = "Reestablecimiento de barrera de carril"
                            'vuelta a normalidad
                            _hayAlarma = True
                            valorAlarmaID = 52
                            valorDispositivoID = 10 'barrera
                            valorEstatus = "OK"
                            Me.lblAlarmaBarrera.BackColor = Color.Green
                        Case "$030" 'Falla en Reles a On
                            Me._sesion.descripcion = "Alarma rele ON"
                            'falla
                            _hayAlarma = True
                            valorAlarmaID = 53
                            valorDispositivoID = 11
                            valorEstatus = "NOTOK"

                            'valores a notificar
                        Case "$031"
                            Me._sesion.descripcion = "Alarma rele OFF"
                            'vuelta a la normalidad
                            _hayAlarma = True
                            valorAlarmaID = 54
                            valorDispositivoID = 11
                            valorEstatus = "OK"
                    End Select
                    ' _ultimaRevisionReveladores is refreshed for every recognised frame, not only
                    ' the online one.
                    If _hayAlarma Then
                        Me._ultimaRevisionReveladores = Now

                        ' Example: "$020" builds Update EstadoDispositivos SET Estatus='NOTOK',
                        ' AlarmaID=51,Fecha='<now>' where ID=10.
                        sentencia = "Update EstadoDispositivos SET Estatus='" & valorEstatus & "', AlarmaID=" & valorAlarmaID & ",Fecha='" & _fecha & "' where ID=" & valorDispositivoID
                        ' Actualizar reports failure by returning an Exception instead of throwing
                        ' it. A failed update is shown, but the alarm detail below is still saved.
                        Dim excepcionActualizacion As Exception = Me._conexionDatos.Actualizar(sentencia)
                        If excepcionActualizacion IsNot Nothing Then
                            MostrarExcepcion("Falla Actualizar EstadoDispositivos Causa: " & excepcionActualizacion.Message, 2)
                        End If

                        ' The alarm text comes from _sesion.descripcion, which the matching case
                        ' set just above, so each case must set it before this point.
                        Me._excepcion = Me._conexionDatos.GuardarDetalleAlarmas(Me._sesion.UsuarioID, Me._sesion.Cuerpo, Me._sesion.CarrilID, Me._sesion.CarrilNacional, valorAlarmaID, Me._sesion.CasetaID, Me._sesion.descripcion, Me._sesion.TurnoID)
                        If Me._excepcion IsNot Nothing Then
                            MostrarExcepcion("Falla GuardarDetalleAlarmas Causa: " & Me._excepcion.Message, 2)
                        End If
                        ' The log line holds "R", the raw frame as received and the current
                        ' minutes:seconds.
                        Me.TextBox4.AppendText("R " & valor.ToString & " " & Now.ToString("mm:ss") & vbCrLf)
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region
#Region "Verificar Aforo"
    'Procedimiento que inserta el vehículo manual ya sea de la consola o la aplicación;
    'El nuevo vehiculo que debe ser insertado debe venir en forma ID, 
    Public Sub InsertarVehiculo(ByVal EsDeConsola As Boolean, ByVal nuvoVehiculo As String, ByVal nuevaDescripcion As String, ByVal nuevovehiculoImagen As String, Optional reclasica As Boolean = False, Optional mensaje As String = "", Optional ByVal bloquearCancelar As Boolean = False)

        ' When _guardaAforoTemporalDE is set, the method returns before clearing or changing
        ' anything on screen.
        Try
            If _guardaAforoTemporalDE Then
                Exit Sub
            End If

            Dim nuevoVehiculoManual As String = ""
            Dim nuevaDescripcionManual As String = ""
            Dim vehiculoImagenManual As String = ""
            Dim IdClase As String = ""
            'validacion 
            Dim imagenAnterior As System.Drawing.Image = _listaImgPre(0).Image
            _listaImgPre(0).Image = Nothing
            If imagenAnterior IsNot Nothing Then
                imagenAnterior.Dispose()
            End If
            lblTarifa.Text = String.Empty
            lblTipoAuto.Text = String.Empty
            lblVehiculoPRE.Text = String.Empty

            ' Detected vehicles are redisplayed only for a plain manual entry, not for a
            ' reclassification.
            If reclasica = False Then
                MostrarDetectadosPRE()
            End If


            btnReclasificacion.Enabled = False
            PictureCambio.Enabled = False
            PictureDeltePRE.Visible = False

            'PRE valido para manual
            If EsDeConsola Then
                'obtener los vehiculos desde bd
                nuevoVehiculoManual = nuvoVehiculo
                nuevaDescripcionManual = nuevaDescripcion
                vehiculoImagenManual = nuevovehiculoImagen

                ' The image path is relative to the working directory as
                ' "../../Resources/<imagen>.png". If that file is missing, FromFile throws and the
                ' Catch logs a DetalleEX alarm.
                _listaImgPre(0).Image = System.Drawing.Image.FromFile("../../Resources/" & vehiculoImagenManual & ".png")
            Else
                'abrir el formulario de manual

                Dim manual As New frmManual(lblVehiculoPRE.Text, lblTipoAuto.Text, _validacion.ObtenerImagenPRE(lblVehiculoPRE.Text), _iniLog.PosicionX, _iniLog.PosicionY)
                ' The labels were cleared above, so frmManual is opened with empty vehicle and
                ' description values.
                manual.lblTitulo.Text = "Clasificación Manual-Favor de seleccionar vehiculo."
                manual.PanelEludido.Visible = False
                ' With bloquearCancelar, the cancel button is hidden and PanelEludido shows
                ' mensaje, so the operator has to pick a vehicle.
                If bloquearCancelar Then
                    manual.btnCancelar.Visible = False
                    manual.PanelEludido.Visible = True
                    manual.txtMsj.Text = mensaje
                End If

                manual.ShowDialog()
                ' Cancelling restores the Automatico panel, re-enables reclassification and clears
                ' _esMarcacionManual, leaving the labels empty.
                If manual._cancelado Then
                    'cambiar color al panel a original o amarillo
                    CambiarColorPanel("Automatico")

                    btnReclasificacion.Enabled = True
                    PictureCambio.Enabled = True

                    ActualizarMarcacionManualMinimo()
                    _esMarcacionManual = False
                    manual.Dispose()
                    Exit Sub
                End If
                ' The selection is copied out of the dialog before Dispose. IdClase is filled only
                ' on this path, so console calls keep it empty.
                nuevoVehiculoManual = manual._vehiculoMarcado
                nuevaDescripcionManual = manual._descripcion
                vehiculoImagenManual = manual._vehiculoImagen
                IdClase = manual._IdClase
                manual.Dispose()
                _listaImgPre(0).Image = System.Drawing.Image.FromFile("../../Resources/" & vehiculoImagenManual & ".png")
                _esTecladoManual = True

                _esMarcacionManual = True

            End If

            ' A new Tarifa is created on every call so no amounts from the previous vehicle carry
            ' over, and the payment type is reset to "NOR".
            _tarifa = New Tarifa
            _pagoID = "NOR"

            _tarifa.CalcularTarifa(Me._sesion.CasetaID, Me._sesion.TramoID, nuevoVehiculoManual, _pagoID, Me._dataSetTarifa, "")


            Dim tarifaEjeEE As Decimal = _tarifa.ImporteEjesEE

            ' The last character of the vehicle code decides the weight class: "C" or "B" mean
            ' heavy ("P") and anything else means light ("L").
            Dim claseVehiculoAux As String = Microsoft.VisualBasic.Right(nuevoVehiculoManual, 1)
            Dim esPesado As String = ""

            Select Case claseVehiculoAux.Trim
                Case "C", "B"
                    esPesado = "P"
                Case Else
                    esPesado = "L"
            End Select


            ' For these TipoTXT values, a light vehicle with more than one extra axle is charged
            ' TarifaEE instead of ImporteEjesEE. Example: under "PSB", a code ending in "A" with
            ' CantidadEjesEE = 2 shows ImporteVehiculo + TarifaEE.
            Select Case Me._sesion.TipoTXT
                Case "PLB", "PSB", "PSL", "PAH", "PCA"

                    If esPesado = "L" AndAlso _tarifa.CantidadEjesEE > 1 Then
                        tarifaEjeEE = _tarifa.TarifaEE
                    End If
            End Select

            ' The decimal sum is converted to the label's text, and every later display string is
            ' built from that text.
            lblTarifa.Text = _tarifa.ImporteVehiculo + tarifaEjeEE

            lblTipoAuto.Text = nuevaDescripcionManual
            lblVehiculoPRE.Text = nuevoVehiculoManual
            lblmsjT.Text = lblTipoAuto.Text & Space(2) & "$" & lblTarifa.Text
            _msj = lblTipoAuto.Text & vbCrLf & "$" & lblTarifa.Text
            Call MostrarNuevoDisplayHilo(_msj)
            CambiarFormatoDisplay(True, False)

            ' Displays other than DISPLAYKZS receive one line with the description and amount. A
            ' DISPLAYKZS receives the three lines below only when IdClase is not empty, so a
            ' console entry sends nothing to it.
            If _displayPos.Marca <> "DISPLAYKZS" Then
                EnviarDatosDisplaySerial(lblTipoAuto.Text & Space(2) & "$" & lblTarifa.Text.ToString, False)
            ElseIf _displayPos.Marca = "DISPLAYKZS" And IdClase.Trim.Length > 0 Then
                ' IdClase is expected as "<type>-<axles>"; the first part chooses the wording and
                ' the second is read as the axle count.
                Dim enviaDisplayKzs() As String = Split(IdClase, "-")
                If enviaDisplayKzs.Length > 0 Then
                    Dim TipoVehiculo As String = enviaDisplayKzs(0).ToString
                    Dim TipoEjes As Integer = enviaDisplayKzs(1)

                    Dim LineaImporte1 As String = ""
                    Dim LineaImporte2 As String = ""
                    Dim LineaImporte3 As String = ""

                    ' Each line starts with its row digit 1 to 3. Example: "A-2" sends "1Auto", "2
                    ' + 2 Ejes" and "3$<tarifa>", while "A-0" sends "2$:<tarifa>" and a blank
                    ' third line. For "C", the "+" prefix appears only from 9 axles up.
                    Select Case TipoVehiculo
                        Case "M"
                            LineaImporte1 = "1" & "Moto"
                            LineaImporte2 = "2" & "$" & lblTarifa.Text
                            LineaImporte3 = "3" & " "
                        Case "A"

                            LineaImporte1 = "1" & "Auto"
                            If TipoEjes >= 1 Then
                                LineaImporte2 = "2" & " + " & TipoEjes & " " & "Ejes"
                                LineaImporte3 = "3" & "$" & lblTarifa.Text

                            Else
                                LineaImporte2 = "2" & "$:" & lblTarifa.Text

                                LineaImporte3 = "3" & " "
                            End If

                        Case "C" 'Equivalente a camion 0-8 ejes
                            LineaImporte1 = "1" & "Camion"
                            If TipoEjes >= 9 Then
                                LineaImporte2 = "2" & "+" & TipoEjes & " " & "Ejes"
                                LineaImporte3 = "3" & "$:" & lblTarifa.Text
                            Else
                                LineaImporte2 = "2" & TipoEjes & " " & "Ejes"
                                LineaImporte3 = "3" & "$:" & lblTarifa.Text
                            End If

                        Case "B" 'Autobus
                            LineaImporte1 = "1" & "Bus"
                            LineaImporte2 = "2" & "$" & lblTarifa.Text
                            LineaImporte3 = "3" & " "
                    End Select

                    EnviarDisplayxSerial(LineaImporte1, 0)
                    EnviarDisplayxSerial(LineaImporte2, 0)
                    EnviarDisplayxSerial(LineaImporte3, 0)
                End If

            End If

            'Cambiar color del panel para indicar que es reclasificado 
            If reclasica Then
                'cambiar color al panel a original o amarillo
                CambiarColorPanel("Reclasificado")
            Else
                ' A manual entry (not a reclassification) also clears the first tag text box.
                CambiarColorPanel("Manual")
                TBTags(0).Text = ""

            End If
        Catch ex As Exception

            ' Any failure is stored as a DetalleEX alarm carrying the exception message and then
            ' shown, leaving the screen in whatever state it had reached.
            Me._datosAviso.Mensaje = "Falla insertar Causa: " & ex.Message
            Me._sesion.descripcion = Me._datosAviso.Mensaje
            Me._excepcion = Me._conexionDatos.GuardarDetalleAlarmas(Me._sesion.UsuarioID, Me._sesion.Cuerpo, Me._sesion.CarrilID, Me._sesion.CarrilNacional, EnumAlarmas.DetalleEX, Me._sesion.CasetaID, Me._sesion.descripcion, Me._sesion.TurnoID)
            If Me._excepcion IsNot Nothing Then

            End If
            MostrarExcepcion("Falla InsertarVehiculo Causa: " & ex.Message, 2)
            Exit Sub

        End Try

    End Sub
    Public Sub InsertarVehiculoReclasica(ByVal EsDeConsola As Boolean, ByVal nuvoVehiculo As String, ByVal nuevaDescripcion As String, ByVal nuevovehiculoImagen As String)

        ' Uses the same pricing as InsertarVehiculo, but it skips the _guardaAforoTemporalDE
        ' check, MostrarDetectadosPRE and the locked-cancel option. It always sends the
        ' single-line display text and always ends with the "Manual" panel colour.
        Try
            Dim nuevoVehiculoManual As String = ""
            Dim nuevaDescripcionManual As String = ""
            Dim vehiculoImagenManual As String = ""
            'validacion 

            _listaImgPre(0).Image = Nothing
            lblTarifa.Text = String.Empty
            lblTipoAuto.Text = String.Empty
            lblVehiculoPRE.Text = String.Empty

            btnReclasificacion.Enabled = False
            PictureCambio.Enabled = False
            PictureDeltePRE.Visible = False

            'PRE valido para manual
            If EsDeConsola Then
                'obtener los vehiculos desde bd
                nuevoVehiculoManual = nuvoVehiculo
                nuevaDescripcionManual = nuevaDescripcion
                vehiculoImagenManual = nuevovehiculoImagen

                _listaImgPre(0).Image = System.Drawing.Image.FromFile("../../Resources/" & vehiculoImagenManual & ".png")
            Else
                'abrir el formulario de manual

                Dim manual As New frmManual(lblVehiculoPRE.Text, lblTipoAuto.Text, _validacion.ObtenerImagenPRE(lblVehiculoPRE.Text), _iniLog.PosicionX, _iniLog.PosicionY)
                manual.lblTitulo.Text = "Clasificación Manual-Favor de seleccionar vehiculo."
                manual.ShowDialog()
                ' On cancel, only the panel colour is restored; the reclassification button and
                ' PictureCambio stay disabled as set above.
                If manual._cancelado Then
                    'cambiar color al panel a original o amarillo
                    CambiarColorPanel("Automatico")

                    manual.Dispose()
                    Exit Sub
                End If
                nuevoVehiculoManual = manual._vehiculoMarcado
                nuevaDescripcionManual = manual._descripcion
                vehiculoImagenManual = manual._vehiculoImagen
                manual.Dispose()
                _listaImgPre(0).Image = System.Drawing.Image.FromFile("../../Resources/" & vehiculoImagenManual & ".png")

            End If

            _tarifa = New Tarifa
            _pagoID = "NOR"

            _tarifa.CalcularTarifa(Me._sesion.CasetaID, Me._sesion.TramoID, nuevoVehiculoManual, _pagoID, Me._dataSetTarifa, "")

            Dim tarifaEjeEE As Decimal = _tarifa.ImporteEjesEE

            Dim claseVehiculoAux As String = Microsoft.VisualBasic.Right(nuevoVehiculoManual, 1)
            Dim esPesado As String = ""

            Select Case claseVehiculoAux.Trim
                Case "C", "B"
                    esPesado = "P"
                Case Else
                    esPesado = "L"
            End Select


            Select Case Me._sesion.TipoTXT
                Case "PLB", "PSB", "PSL", "PAH", "PCA"

                    If esPesado = "L" AndAlso _tarifa.CantidadEjesEE > 1 Then
                        tarifaEjeEE = _tarifa.TarifaEE
                    End If
            End Select

            lblTarifa.Text = _tarifa.ImporteVehiculo + tarifaEjeEE

            lblTipoAuto.Text = nuevaDescripcionManual
            lblVehiculoPRE.Text = nuevoVehiculoManual
            lblmsjT.Text = lblTipoAuto.Text & Space(2) & "$" & lblTarifa.Text
            _msj = lblTipoAuto.Text & vbCrLf & "$" & lblTarifa.Text

            ' The single-line text is sent whatever the display brand is, unlike the DISPLAYKZS
            ' branch in InsertarVehiculo.
            EnviarDatosDisplaySerial(lblTipoAuto.Text & Space(2) & "$" & lblTarifa.Text.ToString, False)

            'Cambiar color del panel para indicar que es reclasificado 

            'cambiar color al panel a original o amarillo
            CambiarColorPanel("Manual")

        Catch ex As Exception

            Me._datosAviso.Mensaje = "Falla ReClasificacion Causa: " & ex.Message
            Me._sesion.descripcion = Me._datosAviso.Mensaje
            Me._excepcion = Me._conexionDatos.GuardarDetalleAlarmas(Me._sesion.UsuarioID, Me._sesion.Cuerpo, Me._sesion.CarrilID, Me._sesion.CarrilNacional, EnumAlarmas.DetalleEX, Me._sesion.CasetaID, Me._sesion.descripcion, Me._sesion.TurnoID)
            If Me._excepcion IsNot Nothing Then

            End If
            MostrarExcepcion("Falla InsertarVehiculo Causa: " & ex.Message, 2)
            Exit Sub

        End Try

    End Sub

#End Region
#Region "Cobramos"
    'Procedimiento De Pago Público de Prepago y Monedero
    Public Sub PagarPRE(Optional billete As Decimal = 0)

        ' The detected-vehicle picture is disabled and the wait cursor shown so no other action
        ' starts while the charge runs. _pagando stays True for the whole RealizarPagoPRE call,
        ' and the controls come back only after it returns.
        PictureVehiculoDetectado.Enabled = False

        Cursor = Cursors.WaitCursor

        _pagando = True

        'Comenzando Proceso De Cobro
        RealizarPagoPRE(billete)

        '*****************************
        '*******Termina el Cobro******
        '*****************************
        _pagando = False
        Cursor = Cursors.Default
        PictureVehiculoDetectado.Enabled = True

    End Sub

#End Region

    Private Sub LimpiaEAP()
        'Limpiando Variables EAP
        _detectadosEAP.VehiculoID_EAP = ""
        _detectadosEAP.TipoVehiculo_EAP = ""
        _detectadosEAP.Importe_EAP = 0
        _detectadosEAP.TipoEje_EAP = ""
        _detectadosEAP.CantidadEje_EAP = 0
        _detectadosEAP.TarifaEE_EAP = 0
        _detectadosEAP.ImporteEE_EAP = 0
        Dim _fechaEAP As DateTime = CDate("2000-01-01 00:00:00")
        Dim _horaEAP As String = ""
        _detectadosEAP.FechaDeteccionEAP = "2000-01-01 00:00:00"
        _detectadosEAP.CasetaID = 0
        _detectadosEAP.FechaOperacion = "2000-01-01 00:00:00"
        _detectadosEAP.FechaTurno = "2000-01-01 00:00:00"
        _detectadosEAP.TurnoID = 0
        _detectadosEAP.HoraEvento = ""
        _detectadosEAP.TramoID = 0
        _detectadosEAP.CarrilID = 0
        _detectadosEAP.Cuerpo = ""
        _detectadosEAP.PagoID = ""
        _detectadosEAP.Secuencial = 0
        _detectadosEAP.Folio = 0
    End Sub

End Class
