' Records a pre-classified toll transaction and lets the operator choose a non-standard payment
' type for it. RealizarOtrosPagos checks the marked vehicle code in lblVehiculoPRE against the
' chosen _pagoID and may collect card or origin data through modal forms. It then calls
' GuardarPRE, which builds a DetectadoPRE from the oldest DetectadosPRE row or, when
' _esTecladoManual is set, from blank detection fields. GuardarPRE prices the vehicle through
' _tarifa, may confirm a cash payment, copies everything into _clase and passes it to
' GuardarDatosAforoTemporal. CrearBotonesPago builds the payment buttons from the database; each
' button shares the EnlazarPagos click handler. Option Compare Text makes every string comparison
' and string Select Case here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports cpIntegracionEMV
Imports Peaje.Utilidades
Imports System.Data.SqlTypes
Imports DllAxis

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Preclasificación"

    ''' <summary>
    ''' A non-zero billete is the bill handed over for a cash check; the default 0 skips that check.
    ''' On any failure the method shows the message, logs it and exits, so _clase is never passed
    ''' on.
    ''' </summary>
    Private Sub GuardarPRE(Optional billete As Decimal = 0)
        Dim result As Boolean = True
        Try

            ' A reversible session records nothing.
            If _sesion.EsReversible Then Exit Sub

            Call LimpiarClaseVehicular()
            Dim dt1 As New DataSet
            _detectadosPRE = New Negocio.Entidades.DetectadoPRE
            _detectadosPRE = New Negocio.Entidades.DetectadoPRE
            Dim Consulta As String = ""

            'ObtenerDatos ECT-->CR-->Pago
            Dim Vehiculo_CR As String = lblVehiculoPRE.Text
            Dim Importe As Decimal = 0
            Dim msjError As String
            Dim msjTarifa As String
            Dim fecha As DateTime

            ' False reads the detection from the DetectadosPRE table. True is manual keyboard
            ' entry, where no detection row exists.
            Select Case _esTecladoManual

                Case False

                    ' Top 1 with order by 1 takes the row with the lowest value in the first
                    ' column.
                    Consulta = "select Top 1 * from DetectadosPRE order by 1 asc"
                    dt1 = _conexionDatos.ObtenerFuenteDeDatos(Consulta)
                    ' An empty result aborts before any tariff is computed.
                    If Not _conexionDatos.EsFuenteDatosValido(dt1) Then
                        msjError = "No existe Filas en Detectados PRE."
                        Call MostrarExcepcion(msjError, 2)
                        Call GuardarLogAccess("Cobro", GenerarComando() & Space(1) & msjError, String.Empty)
                        Exit Sub
                    End If

                    _detectadosPRE.Procesado = False
                    ' These conversions throw on DBNull or empty text because CDec("") and
                    ' CInt("") fail. The Catch block then records an alarm instead of saving.
                    _detectadosPRE.DetectadosPREID = CLng(dt1.Tables(0).Rows(0).Item("DetectadosPREID"))
                    _detectadosPRE.VehiculoID_ECT = dt1.Tables(0).Rows(0).Item("VehiculoID_ECT").ToString.Trim().TrimEnd().TrimStart()
                    _detectadosPRE.TipoVehiculo_ECT = dt1.Tables(0).Rows(0).Item("TipoVehiculo_ECT").ToString.Trim().TrimEnd().TrimStart()
                    _detectadosPRE.Importe_ECT = CDec(dt1.Tables(0).Rows(0).Item("Importe_ECT").ToString())
                    _detectadosPRE.TipoEje_ECT = dt1.Tables(0).Rows(0).Item("TipoEje_ECT").ToString.Trim().TrimEnd().TrimStart()
                    _detectadosPRE.CantidadEje_ECT = CInt(dt1.Tables(0).Rows(0).Item("CantidadEje_ECT").ToString.Trim())
                    _detectadosPRE.TarifaEE_ECT = CDec(dt1.Tables(0).Rows(0).Item("TarifaEE_ECT").ToString.Trim())
                    _detectadosPRE.ImporteEE_ECT = CDec(dt1.Tables(0).Rows(0).Item("ImporteEE_ECT").ToString.Trim())
                    _detectadosPRE.TagID = dt1.Tables(0).Rows(0).Item("TagID").ToString.Trim()
                    _detectadosPRE.EstatusTag = CBool(dt1.Tables(0).Rows(0).Item("EstatusTag"))
                    _detectadosPRE.DescripcionTag = dt1.Tables(0).Rows(0).Item("DescripcionTag").ToString.Trim()
                    _detectadosPRE.SaldoTag = CDec(dt1.Tables(0).Rows(0).Item("SaldoTag"))

                    'Realizamos el calculo de la tarifa ECT --> CR
                    _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, Vehiculo_CR, _pagoID, _dataSetTarifa, "")
                    ' CalcularTarifa fills ImporteVehiculo, TipoEjeEE, CantidadEjesEE, TarifaEE
                    ' and ImporteEjesEE on _tarifa. Any Msj other than "OK" aborts the save.
                    If _tarifa.Msj <> "OK" Then
                        msjTarifa = _tarifa.Msj
                        Call MostrarExcepcion(msjTarifa, 2)
                        Call GuardarLogAccess("Cobro", GenerarComando() & Space(1) & msjTarifa, String.Empty)
                        Exit Sub
                    End If

                    ' The marked code is split into its body and its last character. For example,
                    ' "T01L01A" gives VehiculoID_CR "T01L01" and TipoVehiculo_CR "A". An empty
                    ' label would make Substring throw, which RealizarOtrosPagos prevents.
                    _detectadosPRE.VehiculoID_CR = Vehiculo_CR.Substring(0, Vehiculo_CR.Length - 1)
                    _detectadosPRE.TipoVehiculo_CR = Microsoft.VisualBasic.Strings.Right(Vehiculo_CR, 1)
                    _detectadosPRE.Importe_CR = _tarifa.ImporteVehiculo
                    _detectadosPRE.TipoEje_CR = _tarifa.TipoEjeEE
                    _detectadosPRE.CantidadEje_CR = _tarifa.CantidadEjesEE
                    _detectadosPRE.TarifaEE_CR = _tarifa.TarifaEE
                    _detectadosPRE.ImporteEE_CR = _tarifa.ImporteEjesEE
                    _detectadosPRE.FechaDeteccionECT = CDate(dt1.Tables(0).Rows(0).Item("FechaDeteccionECT").ToString.Trim())
                    ' With OperacionID 4, the marking date from the detection row is kept.
                    ' Otherwise the current time is used, formatted to whole seconds.
                    If _sesion.OperacionID = 4 Then
                        _detectadosPRE.FechaMarcacionCR = CDate(dt1.Tables(0).Rows(0).Item("FechaMarcacionCR").ToString.Trim())
                    Else
                        _detectadosPRE.FechaMarcacionCR = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
                    End If

                    'Sección para la compactación de vehículos tarifa
                    Select Case _sesion.TipoTXT
                        ' At these booth types, an L axle type with more than one extra axle is
                        ' charged TarifaEE once instead of ImporteEjesEE. With 3 axles and
                        ' TarifaEE 50, ImporteEE_CR becomes 50 whatever ImporteEjesEE was.
                        Case "PLB", "PSB", "PSL", "PAH", "PCA"
                            If _detectadosPRE.TipoEje_CR = "L" Then
                                If _tarifa.CantidadEjesEE > 1 Then
                                    _detectadosPRE.ImporteEE_CR = _tarifa.TarifaEE
                                End If
                            End If
                    End Select

                    ' At PSM with CRE, several extra L axles cost nothing.
                    If _sesion.TipoTXT = "PSM" And _pagoID = "CRE" Then
                        If _detectadosPRE.TipoEje_CR = "L" Then
                            If _tarifa.CantidadEjesEE > 1 Then
                                _detectadosPRE.ImporteEE_CR = 0
                            End If
                        End If
                    End If


                ' Manual entry has no detection row.
                Case True

                    ' result is True from its declaration and is never changed, so this inner case
                    ' always matches inside the True branch.
                    Select Case _esTecladoManual
                        Case result
                            ' All detection (ECT) fields are zeroed or blanked and DetectadosPREID
                            ' is 0, so _clase carries no detection data.
                            _detectadosPRE.Procesado = False
                            _detectadosPRE.DetectadosPREID = 0
                            _detectadosPRE.VehiculoID_ECT = String.Empty
                            _detectadosPRE.TipoVehiculo_ECT = String.Empty
                            _detectadosPRE.Importe_ECT = 0
                            _detectadosPRE.TipoEje_ECT = String.Empty
                            _detectadosPRE.CantidadEje_ECT = 0
                            _detectadosPRE.TarifaEE_ECT = 0
                            _detectadosPRE.ImporteEE_ECT = 0
                            _detectadosPRE.TagID = String.Empty
                            _detectadosPRE.EstatusTag = False
                            _detectadosPRE.DescripcionTag = ""
                            _detectadosPRE.SaldoTag = 0

                            'Realizamos el calculo de la tarifa CR --> Pago
                            _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, Vehiculo_CR, _pagoID, _dataSetTarifa, "")
                            If _tarifa.Msj <> "OK" Then
                                ' The payment code is prefixed so the log shows which payment type
                                ' had no tariff.
                                msjTarifa = "PagoID: " + _pagoID + " " + _tarifa.Msj

                                Call MostrarExcepcion(msjTarifa, 2)
                                Call GuardarLogAccess("Cobro", GenerarComando() & Space(1) & msjTarifa, String.Empty)
                                Exit Sub
                            End If

                            'le asigna valores a la entidad dtectadosPRE
                            _detectadosPRE.VehiculoID_CR = Vehiculo_CR.Substring(0, Vehiculo_CR.Length - 1)
                            _detectadosPRE.TipoVehiculo_CR = Microsoft.VisualBasic.Strings.Right(Vehiculo_CR, 1)
                            _detectadosPRE.Importe_CR = _tarifa.ImporteVehiculo
                            _detectadosPRE.TipoEje_CR = _tarifa.TipoEjeEE
                            _detectadosPRE.CantidadEje_CR = _tarifa.CantidadEjesEE
                            _detectadosPRE.TarifaEE_CR = _tarifa.TarifaEE
                            _detectadosPRE.ImporteEE_CR = _tarifa.ImporteEjesEE

                            'Sección para la compactación de vehículos tarifa
                            Select Case _sesion.TipoTXT
                                Case "PLB", "PSB", "PSL", "PAH", "PCA"
                                    If _detectadosPRE.TipoEje_CR = "L" Then
                                        If _tarifa.CantidadEjesEE > 1 Then
                                            _detectadosPRE.ImporteEE_CR = _tarifa.TarifaEE
                                        End If
                                    End If
                            End Select

                            If _sesion.TipoTXT = "PSM" And _pagoID = "CRE" Then
                                If _detectadosPRE.TipoEje_CR = "L" Then
                                    If _tarifa.CantidadEjesEE > 1 Then
                                        _detectadosPRE.ImporteEE_CR = 0
                                    End If
                                End If
                            End If

                            ' With no detection, the detection date gets a fixed constant and the
                            ' marking date is the current time.
                            _detectadosPRE.FechaDeteccionECT = CDate("2000-01-01 00:00:00")
                            _detectadosPRE.FechaMarcacionCR = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")


                    End Select

            End Select

            ' The cash check needs all three: an assistant lane, a bill above 0 and a priced
            ' vehicle. For example, Importe_CR 80 plus ImporteEE_CR 20 gives dec 100. A bill of
            ' 200 shows change of 100, while a bill of 50 aborts with an error.
            If _iniLog.ConAsistente = 1 Then
                If billete > 0 And _detectadosPRE.Importe_CR > 0 Then
                    Dim dec = _detectadosPRE.Importe_CR + _detectadosPRE.ImporteEE_CR
                    If dec > billete Then
                        Dim errores As String = "Billete seleccionado:" & billete & " es menor a la tarifa marcado: " & dec
                        Call MostrarExcepcion(errores, 2)
                        Call GuardarLogAccess("Cobro", GenerarComando() & Space(1) & errores, String.Empty)
                        Exit Sub
                    End If
                    Dim cambio = billete - (dec)
                    Dim confirmacionPago As New frmConfirmacionPago
                    confirmacionPago.lblPagar.Text = Double.Parse(billete)
                    confirmacionPago.lblCobrar.Text = dec
                    confirmacionPago.lblCambio.Text = cambio
                    confirmacionPago.ShowDialog()
                    ' Closing the confirmation dialog without accepting cancels the whole save.
                    If Not confirmacionPago._aceptar Then
                        Dim errores As String = "Cancelación de pago."
                        Call MostrarExcepcion(errores, 2)
                        Call GuardarLogAccess("Cobro", GenerarComando() & Space(1) & errores, String.Empty)
                        Exit Sub
                    End If
                End If
            End If

            'Pasamos los datos al detectado
            _clase.VehiculoID_ECT = _detectadosPRE.VehiculoID_ECT
            _clase.TipoVehiculo_ECT = _detectadosPRE.TipoVehiculo_ECT
            _clase.Importe_ECT = _detectadosPRE.Importe_ECT
            _clase.TarifaEE_ECT = _detectadosPRE.TarifaEE_ECT
            _clase.ImporteEE_ECT = _detectadosPRE.ImporteEE_ECT
            _clase.TipoEje_ECT = _detectadosPRE.TipoEje_ECT
            _clase.CantidadEje_ECT = _detectadosPRE.CantidadEje_ECT
            _clase.VehiculoID_CR = _detectadosPRE.VehiculoID_CR
            _clase.TipoVehiculo_CR = _detectadosPRE.TipoVehiculo_CR
            _clase.Importe_CR = _detectadosPRE.Importe_CR
            _clase.TarifaEE_CR = _detectadosPRE.TarifaEE_CR
            _clase.ImporteEE_CR = _detectadosPRE.ImporteEE_CR
            _clase.TipoEje_CR = _detectadosPRE.TipoEje_CR
            _clase.CantidadEje_CR = _detectadosPRE.CantidadEje_CR
            _clase.FechaMarcacionCR = _detectadosPRE.FechaMarcacionCR
            _clase.FechaDeteccionECT = _detectadosPRE.FechaDeteccionECT
            ' Plate, exempt ID and payment type come from form state, not from the detection.
            _clase.Placa = lblPlacas.Text
            _clase.ExcentoID = _excentoID
            ' The catalog key joins the first three characters of the body with the type
            ' character. For example, "T01L01" and "A" give "T01A".
            _clase.VehiculoID_CR_Catalogo = Microsoft.VisualBasic.Strings.Left(_clase.VehiculoID_CR, 3) + _clase.TipoVehiculo_CR
            _clase.PagoID = _pagoID
            ' The body plus the type character rebuilds the full marked code, which is the key for
            ' the description lookup.
            _clase.DescripcionVehiculo = _validacion.ObtenerDescripcion(_clase.VehiculoID_CR + _clase.TipoVehiculo_CR)
            _clase.TramoIDOrigen = _sesion.TramoIDOrigen
            ' IIf evaluates both arms, so this is only a null-to-empty conversion.
            _clase.TramoOrigen = IIf(_sesion.TramoOrigen Is Nothing, "", _sesion.TramoOrigen)

            ' IAV, TLP and CRE copy card data only when a card number was captured. TDC and TDD
            ' always copy it. Any other type clears it.
            Select Case _clase.PagoID
                Case "IAV", "TLP", "CRE"
                    If _tarjetaResidente.Trim.Length > 0 Then
                        _clase.NumeroTarjeta = _tarjetaResidente
                        _clase.TipoTarjeta = _tipoTag
                    Else
                        _clase.NumeroTarjeta = String.Empty
                        _clase.TipoTarjeta = String.Empty
                    End If
                Case "TDC", "TDD"
                    _clase.NumeroTarjeta = _tarjetaResidente
                    _clase.TipoTarjeta = _tipoTag
                Case "RHZ"
                    Dim msj As String = ""
                    ' RHZ sets only the card number, from the tag. TipoTarjeta keeps whatever
                    ' _clase already held.
                    If _detectadosPRE.TagID IsNot Nothing Then
                        _clase.NumeroTarjeta = _detectadosPRE.TagID
                    End If
                Case Else
                    _clase.NumeroTarjeta = String.Empty
                    _clase.TipoTarjeta = String.Empty
            End Select
            ' The plate typed by hand and the resident name are joined with a space. When both are
            ' empty the result is a single space.
            _clase.NombreResidente = _placaManual & " " & _nombreResidente
            _clase.autorizacionTarjeta = _autorizacionTarjeta
            _clase.importeTarjeta = _importeTarjeta
            'TLP
            _clase.operadorTLP = String.Empty
            ' TLP fields are always cleared in this path.
            _clase.tipoTLP = String.Empty
            _clase.categoriaTLP = String.Empty
            _clase.estatusTLP = Nothing

            'TAG
            _clase.TagID = _detectadosPRE.TagID
            _clase.EstatusTag = _detectadosPRE.EstatusTag
            _clase.DescripcionTag = _detectadosPRE.DescripcionTag
            _clase.SaldoTag = _detectadosPRE.SaldoTag
            _clase.DetectadosPREID = _detectadosPRE.DetectadosPREID
            ' This is reached only after every check above has passed. _clase must be fully filled
            ' at this point.
            Call GuardarDatosAforoTemporal(_clase)

        Catch ex As Exception
            ' The full exception text goes to the alarm record and to _sesion.descripcion. The
            ' operator and the log get only ex.Message.
            _datosAviso.Mensaje = "Falla guardar pre causa:" & ex.ToString()
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If Not _excepcion Is Nothing Then
            End If
            Dim mensaje As String = "Falla GuardarPRE causa:" & ex.Message
            Call GuardarLogAccess("Cobro", GenerarComando() & Space(1) & mensaje, String.Empty)
            Call MostrarExcepcion(mensaje, 2)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless the session's Aforo is "PRE". Each active payment type configured for
    ''' this booth under OperacionID 1 becomes a button on PanelPagoPre.
    ''' </summary>
    Private Sub CrearBotonesPago()


        If _sesion.Aforo <> "PRE" Then
            Return
        Else

            Dim x As Integer = 0
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0
            Dim resultado_tpago As String = String.Empty
            Dim datosvalidos As Boolean = False
            Dim position As Point = New Point(5, 350)
            Try
                _consulta = "select Distinct TipoPagoID from ModoOperacionDetalle where CasetaID=" & _sesion.CasetaID & " And Activo=1 AND OperacionID=1 And TipoPagoID Not In('NOR','RVS','RHZ','DE','MAN') order by TipoPagoID asc;"
                ' The base query keeps ELU and IAV. Both flags 0 drops both, Elu 1 with IAV 0
                ' drops IAV, and Elu 0 with IAV 1 drops ELU. Both flags 1, or any other value,
                ' keeps the base query.
                If _iniLog.MostrarBotonElu = 0 And _iniLog.MostrarBotonIAV = 0 Then
                    _consulta = "select Distinct TipoPagoID from ModoOperacionDetalle where CasetaID=" & _sesion.CasetaID & " And Activo=1 AND OperacionID=1 And TipoPagoID Not In('NOR','RVS','RHZ','ELU','IAV','DE','MAN') order by TipoPagoID asc;"
                ElseIf _iniLog.MostrarBotonElu = 1 And _iniLog.MostrarBotonIAV = 0 Then
                    _consulta = "select Distinct TipoPagoID from ModoOperacionDetalle where CasetaID=" & _sesion.CasetaID & " And Activo=1 AND OperacionID=1 And TipoPagoID Not In('NOR','RVS','RHZ','IAV','DE','MAN') order by TipoPagoID asc;"
                ElseIf _iniLog.MostrarBotonElu = 0 And _iniLog.MostrarBotonIAV = 1 Then
                    _consulta = "select Distinct TipoPagoID from ModoOperacionDetalle where CasetaID=" & _sesion.CasetaID & " And Activo=1 AND OperacionID=1 And TipoPagoID Not In('NOR','RVS','RHZ','DE','MAN','ELU') order by TipoPagoID asc;"
                End If

                Dim dt As New DataSet
                dt = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                ' With no configured types no buttons are created.
                If Not _conexionDatos.EsFuenteDatosValido(dt) Then
                    Exit Sub
                Else
                    For Each row As DataRow In dt.Tables(0).Rows
                        ' Buttons are laid out seven per row, 90 px apart, starting at (5, 350),
                        ' with rows 50 px apart. For example, the eighth button goes to (5, 400)
                        ' and the ninth to (95, 400).
                        If j = 7 Then
                            j = 0
                            position.Y = position.Y + 50
                            i = 0
                        End If

                        Dim btnPanel As New Windows.Forms.Button
                        'Parámetros del Botón
                        btnPanel.Name = row("TipoPagoID").ToString()
                        btnPanel.Location = New Point(position.X + i, position.Y)
                        btnPanel.Text = row("TipoPagoID").ToString()
                        btnPanel.Size = New System.Drawing.Size(80, 57)
                        btnPanel.BackColor = Color.FromArgb(86, 119, 191)
                        btnPanel.ForeColor = Drawing.Color.White
                        btnPanel.FlatStyle = FlatStyle.Popup
                        btnPanel.Font = New System.Drawing.Font("Sofia Pro Light", 10, FontStyle.Bold)

                        PanelPagoPre.Controls.Add(btnPanel)
                        AddHandler btnPanel.Click, AddressOf EnlazarPagos
                        j += 1
                        i += 90
                    Next
                End If
            Catch ex As Exception
                ' A failure part-way leaves the buttons already added on the panel.
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Validates the marked vehicle for the current _pagoID, gathers any card or origin data, then
    ''' calls GuardarPRE without a bill, so no cash check runs.
    ''' </summary>
    Public Sub RealizarOtrosPagos()
        Try

            If _sesion.EsReversible Then Exit Sub


            ' GuardarPRE splits this code with Substring, so an empty code must be stopped here.
            If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then
                Call MostrarExcepcion("Vehiculo Marcado no es válido.", 2)
                Exit Sub
            End If

            'Verifica si el pago RSP sea un tipo de vehiculo con remolque, sino no dejar pasar.
            Select Case _pagoID
                ' RSP and CRE each have their own vehicle check. TAG and the other types have none
                ' at this point.
                Case "RSP"
                    If Not EsVehiculoValidoRSP() Then
                        Call MostrarExcepcion("Vehiculo Marcado no es válido.", 2)
                        Exit Sub
                    End If
                Case "CRE"
                    If Not EsVehiculoValidoCRE() Then
                        Call MostrarExcepcion("Marcación no válida. Debe ser un vehículo con remolque.", 2)
                        Exit Sub
                    End If
                Case "TAG"

            End Select

            ' Extra data is gathered only while the console is inactive.
            If Not _consola.Activo Then
                Dim _lista As New ArrayList
                'forzar la insercion de datos de tarjeta
                If _sesion.TipoTXT.ToUpper = "PSM" And _pagoID = "CRE" And _lecturaAutomatico = False Then
                    ' When SolicitarDatos declines, the card fields are cleared so values from an
                    ' earlier payment are not reused.
                    If SolicitarDatos(_pagoID) Then
                        Call InicializarSansion()
                        Dim frm As New frmTecladoRPA(_sesion)
                        frm.ShowDialog()
                        _lista = frm._lista
                        ' A missing or empty list means the operator cancelled, so nothing is
                        ' saved.
                        If _lista Is Nothing Then
                            Call MostrarExcepcion("Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago.", 2)
                            Exit Sub
                        Else
                            If Not _lista.Count > 0 Then
                                Call MostrarExcepcion("Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago.", 2)
                                Exit Sub
                            End If
                        End If
                        ' The list must hold at least three items: card number, tag type and name.
                        ' A shorter list throws here and lands in the Catch block.
                        _tarjetaResidente = _lista(0).ToString()
                        _tipoTag = _lista(1).ToString()
                        _nombreResidente = _lista(2).ToString()
                        _sesion.Sancion = frm._sesion.Sancion
                    Else
                        _tarjetaResidente = ""
                        _tipoTag = ""
                        _nombreResidente = ""
                    End If

                ElseIf _pagoID = "RSP" Then
                    If SolicitarDatos(_pagoID) Then
                        Dim frm As New frmTecladoRPA(_sesion)
                        frm.ShowDialog()
                        _lista = frm._lista
                        If _lista Is Nothing Then
                            Call MostrarExcepcion("Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago.", 2)
                            Exit Sub
                        Else
                            If Not _lista.Count > 0 Then
                                Call MostrarExcepcion("Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago.", 2)
                                Exit Sub
                            End If
                        End If
                        _tarjetaResidente = _lista(0).ToString()
                        _tipoTag = _lista(1).ToString()
                        _nombreResidente = _lista(2).ToString()
                    Else
                        _tarjetaResidente = ""
                        _tipoTag = ""
                        _nombreResidente = ""
                    End If
                ElseIf _pagoID = "RPI" Or _pagoID = "EXE" Then
                    If SolicitarDatos(_pagoID) Then
                        Dim frm As New frmTecladoRPA(_sesion)
                        frm.ShowDialog()
                        _lista = frm._lista
                        If _lista Is Nothing Then
                            Call MostrarExcepcion("Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago.", 2)
                            Exit Sub
                        Else
                            If Not _lista.Count > 0 Then
                                Call MostrarExcepcion("Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago.", 2)
                                Exit Sub
                            End If
                        End If

                        _tarjetaResidente = _lista(0).ToString()
                        _tipoTag = _lista(1).ToString()
                        _nombreResidente = _lista(2).ToString()
                    Else
                        _tarjetaResidente = ""
                        _tipoTag = ""
                        _nombreResidente = ""
                    End If
                ElseIf _pagoID = "TAG" Then
                    If SolicitarDatos(_pagoID) Then
                        If _sesion.MostrarTramos Then
                            Dim Frmorigen As New frmOrigen
                            Frmorigen.ShowDialog()
                            _sesion.TramoIDOrigen = Frmorigen._tramoID
                            _sesion.TramoOrigen = Frmorigen._tramo
                            ' Unless sections share a tariff, the chosen origin also replaces
                            ' TramoID, which changes the section that GuardarPRE prices against.
                            If Not _sesion.MismaTarifaTramos Then
                                _sesion.TramoID = Frmorigen._tramoID
                            End If
                        End If
                    End If
                Else

                End If
            End If

            ' At these booth types, a NOR payment with one of the nine codes T01L01A to T01L09A is
            ' refused, and the operator is told to use CRE.
            Select Case _sesion.TipoTXT.ToUpper()
                Case "PLB", "PSB", "PSL", "PCA", "PAH"
                    If Not EsVehiculoValidoNOR() Then
                        Call MostrarExcepcion("Marcación no Válida. Vehículo con Remolque marque la opción CRE.", 2)
                        Exit Sub
                    End If
            End Select

            Call GuardarPRE()

        Catch ex As Exception
            ' The full exception text, including the stack, is shown to the operator.
            Call MostrarExcepcion(ex.ToString(), 2)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when _pagoID is NOR and the marked code is one of the nine listed codes;
    ''' every other case returns True. Option Compare Text makes the match case-insensitive, so
    ''' "t01l01a" also matches.
    ''' </summary>
    Public Function EsVehiculoValidoNOR() As Boolean
        Dim retorno As Boolean = True
        Try
            Dim CR As String = lblVehiculoPRE.Text
            If _pagoID = "NOR" Then
                If CR = "T01L01A" Or CR = "T01L02A" Or CR = "T01L03A" Or CR = "T01L04A" Or CR = "T01L05A" Or CR = "T01L06A" Or CR = "T01L07A" _
                    Or CR = "T01L08A" Or CR = "T01L09A" Then
                    retorno = False
                End If
            End If
            Return retorno
        Catch ex As Exception
            Return retorno

        End Try
    End Function

    ''' <summary>
    ''' PSM accepts any code. PSL, PLB and PSB accept only the nine listed codes. Any other booth
    ''' type, including PCA and PAH, returns False, so CRE is refused there.
    ''' </summary>
    Public Function EsVehiculoValidoCRE() As Boolean
        Dim retorno As Boolean = False
        Try
            Dim CR As String = lblVehiculoPRE.Text
            Dim casetasCombo As String = _sesion.TipoTXT.ToUpper()
            Select Case casetasCombo
                Case "PSM"
                    retorno = True
                Case "PSL", "PLB", "PSB"
                    If CR = "T01L01A" Or CR = "T01L02A" Or CR = "T01L03A" Or CR = "T01L04A" Or CR = "T01L05A" Or CR = "T01L06A" Or CR = "T01L07A" _
                        Or CR = "T01L08A" Or CR = "T01L09A" Then
                        retorno = True
                    End If
            End Select
            Return retorno
        Catch ex As Exception
            ' On an exception the value reached so far is returned, which is False unless a case
            ' had already set it.
            Return retorno

        End Try
    End Function

#End Region

End Class
