' Drives the payment dialog of a toll lane: from the tariff and payment-detail data sets, the base
' vehicle ID and the session, it looks up the fare for the chosen payment type and section. The
' operator can add excess axles, pick another payment type through clickable labels, confirm a
' card charge or a tag, and optionally take a photo. RealizarPago then packs everything into a
' ClaseVehicular placed in the public _lista and closes the form. ObtenerTarifaEE must run before
' RealizarPago, because the payment reads the fare and vehicle labels and the amount fields that
' the lookup fills. Option Compare Text makes every "=", Select Case and InStr comparison in this
' file case-insensitive.
Option Compare Text

Imports Negocio.Entidades

Public Class frmPago

#Region "Variables"
    ''' <summary>
    ''' Rebuilt empty by every tariff lookup and by Limpiar. RealizarPago fills it and hands it out
    ''' through _lista.
    ''' </summary>
    Private _clase As ClaseVehicular
    ''' <summary>
    ''' The New instances are replaced by the constructor arguments, so lookups always run against
    ''' the caller's data sets.
    ''' </summary>
    Private _tarifa As New DataSet
    Private _detallePago As New DataSet
    Private _dataTable As DataTable
    ''' <summary>
    ''' Shared scratch array of selected rows. EsCobroExcedenteValido, ObtenerTarifaEE and
    ''' frmPago_Load each overwrite it, so its contents are only meaningful right after the Select
    ''' that filled it.
    ''' </summary>
    Private _fila() As DataRow
    ''' <summary>
    ''' Stays Nothing until RealizarPago succeeds, and then holds exactly one ClaseVehicular. Cancel
    ''' and close paths leave it Nothing.
    ''' </summary>
    Public _lista As ArrayList
    ''' <summary>
    ''' The base vehicle ID, never reassigned after construction. The displayed ID in lblVehiculo
    ''' changes with the excess axles, but tariff lookups and image names keep using this base
    ''' value.
    ''' </summary>
    Private _vehiculoID As String
    ''' <summary>
    ''' Starts as a copy of the constructor's vehicle ID and is passed unchanged into the record as
    ''' VehiculoID_CR_Catalogo.
    ''' </summary>
    Private _vehiculoID_CR_Catalogo As String
    Private _tipoVehiculo As String
    ''' <summary>
    ''' Current payment type code. frmPago_Load borrows it to probe each code and leaves it at
    ''' "NOR", which is what a plain payment uses unless another option changes it.
    ''' </summary>
    Private _pagoID As String
    Private _tramoIDt As Integer
    ''' <summary>
    ''' Excess axles added with the plus and minus labels. ObtenerTarifaEE and RealizarPago both
    ''' read it.
    ''' </summary>
    Private _numeroEjes As Integer = 0
    ''' <summary>
    ''' Starts at 1 so the first plus click passes the limit check: with 0 axles, 0 &gt;= 1 is
    ''' false, the count becomes 1, and the Select then raises the ceiling to 9 for "T01A" or 16 for
    ''' "T09C".
    ''' </summary>
    Private _maximo As Integer = 1
    ''' <summary>
    ''' Prefix for light-axle IDs. Three axles on "T01A" give "T01L0" &amp; 3 &amp; "A" = "T01L03A",
    ''' which is the form EsVehiculoValidoCRE and EsVehiculoValidoNOR test for.
    ''' </summary>
    Private _vehiculoIDLigero As String = "T01L0"
    ''' <summary>
    ''' Prefix for heavy-axle IDs. The count is left-padded to two digits, so five axles on "T09C"
    ''' give "T09P05C".
    ''' </summary>
    Private _vehiculoIDPesado As String = "T09P"
    ''' <summary>
    ''' _importe is the base fare from the tariff row, _importeTotal adds the excess-axle charge,
    ''' and _importeEE is that charge alone. All are zeroed before each lookup.
    ''' </summary>
    Private _importe As Decimal = 0
    Private _importeTotal As Decimal = 0
    Private _importeEE As Decimal = 0
    ''' <summary>
    ''' Per-axle rates read from the tariff row: the light rate (EEL) and the heavy rate (EEP).
    ''' </summary>
    Private _tarifa_EEL As Decimal = 0
    Private _tarifa_EEP As Decimal = 0
    Private _sesion As Sesion

    Private _tagEscaneado As String = ""
    Public _esSoloNumeros As Boolean
    ''' <summary>
    ''' The tag text box that last received focus, set in txtTagID_GotFocus.
    ''' </summary>
    Public _objetoTextBox As TextBox
    Public _esBotonDelete As Boolean

    'Manual TPV
    Private _autorizacionTarjeta As String = ""
    ''' <summary>
    ''' Card authorization and amount captured by frmDatosTarjeta when ManualTPV is on. Both are
    ''' reset at the start of each RealizarPago and copied into the record.
    ''' </summary>
    Private _importeTarjeta As Decimal = 0

    ''' <summary>
    ''' Screen position received from the constructor. It is forwarded only to frmExcentos, since
    ''' Load places this form itself.
    ''' </summary>
    Private _posicionX As Integer = 0
    Private _posicionY As Integer = 0
    ''' <summary>
    ''' Holds the photo taken by CapturarFoto. RealizarPago copies its Image into the record.
    ''' </summary>
    Public _foto As PictureBox = New PictureBox
    Private _rutaFoto As String = ""

    ''' <summary>
    ''' Sent together by moverForm so that pressing the left button on a panel drags the window.
    ''' </summary>
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const MOUSE_MOVE As Integer = &HF012

#End Region

#Region "Constructores"
    ''' <summary>
    ''' Only stores its arguments. All lookups and label setup wait for the Load event, which needs
    ''' the session set here.
    ''' </summary>
    Public Sub New(ByVal tarifa As DataSet, ByVal detallePago As DataSet, ByVal vehiculoID As String, ByVal sesion As Sesion, ByVal posiconX As Integer, ByVal posicionY As Integer)

        ' Llamada necesaria para diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _tarifa = tarifa
        _detallePago = detallePago
        _vehiculoID = vehiculoID
        _vehiculoID_CR_Catalogo = vehiculoID
        _sesion = sesion
        _posicionX = posiconX
        _posicionY = posicionY
    End Sub
#End Region

#Region "ControlPantallaPago"
    ''' <summary>
    ''' Clears the labels, sends a welcome text to the lane display and closes without setting
    ''' _lista, so no payment results. Any exception is ignored.
    ''' </summary>
    Public Sub Cancelar()
        Try
            Limpiar(String.Empty)
            frmCarril.EnviarMensajeDisplaySimex("BIENVENIDO", 92)
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the payment to code "CRE", labelled as resident, and recalculates with
    ''' recalculaTarifa set, so the vehicle labels keep their current text.
    ''' </summary>
    Public Sub EjecutarRSP()
        _pagoID = "CRE"
        lblTipoPago.Text = "Residente"
        ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
    End Sub

    ''' <summary>
    ''' Gate for the plus and minus axle buttons. Returns False and sets a status message when the
    ''' vehicle ID is blank, the tariff set is missing or empty, or the vehicle has no excess-axle
    ''' detail. A missing detail set returns False silently, before the buttons are disabled.
    ''' </summary>
    Private Function EsCobroExcedenteValido() As Boolean
        Dim result As Boolean = False
        Try
            If _vehiculoID.Trim.Length <= 0 Then
                lblEstatus.Text = "Vehículo no válido."
                Exit Function
            End If

            If _tarifa Is Nothing Then
                lblEstatus.Text = "Tarifa no válida."
                Exit Function
            End If

            If _tarifa.Tables(0).Rows.Count <= 0 Then
                lblEstatus.Text = "Tarifa no válida."
                Exit Function
            End If

            If _detallePago Is Nothing Then
                Exit Function
            End If

            'cuando se mueve el operador debe obtener el precio correcto.
            lblMas.Enabled = False
            lblMenos.Enabled = False

            ' Only "T01A" (detail vehicle 'L') and "T09C" (detail vehicle 'P') can carry excess
            ' axles. Because the match is exact, lblMas and lblMenos can safely take the first
            ' four characters afterwards.
            Select Case _vehiculoID
                Case "T01A"
                    _fila = _detallePago.Tables(0).Select("VehiculoID='L'  And TipoPagoID='" & _pagoID & "'")
                Case "T09C"
                    _fila = _detallePago.Tables(0).Select("VehiculoID='P'  And TipoPagoID='" & _pagoID & "'")
                Case Else
                    lblEstatus.Text = "El vehículo " & _vehiculoID & " no está asignado los ejes excedentes."
                    Exit Function
            End Select

            If _fila.Length > 0 Then
                lblMas.Enabled = True
                lblMenos.Enabled = True
            Else
                lblEstatus.Text = "El vehículo " & _vehiculoID & " no está asignado los ejes excedentes."
                Exit Function
            End If

            result = True

        Catch ex As Exception
            result = True
            lblEstatus.Text = ex.Message
        End Try

        Return result
    End Function

    ''' <summary>
    ''' A payment type is allowed when the session's operating-mode catalog has at least one active
    ''' row for that code and the current OperacionID. A missing catalog or a filter error yields
    ''' False.
    ''' </summary>
    Private Function EsPagoValido(pagoID As String) As Boolean

        Try
            Dim ActualizarDatagrid() As DataRow = Nothing
            ActualizarDatagrid = _sesion.CatalogoModoOperacionDetalle.Tables(0).Select("TipoPagoID='" & pagoID & "' And OperacionID=" & _sesion.OperacionID & " and Activo=1")
            If ActualizarDatagrid.Length > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the amount fields, the fare label and the vehicle picture for the given payment type
    ''' and section, then mirrors type and fare on the lane displays. The recalculaTarifa flag
    ''' decides whether the vehicle labels are rewritten from the tariff row.
    ''' </summary>
    Public Sub ObtenerTarifaEE(ByVal tipoPagoID As String, tramoID As Integer, Optional recalculaTarifa As Boolean = False)
        Try
            ' Amounts are zeroed before the lookup. When no tariff row matches, they stay at zero
            ' and the fare label is emptied, while the other labels keep their previous text.
            _importe = 0
            _importeTotal = 0
            _importeEE = 0
            _tarifa_EEL = 0
            _tarifa_EEP = 0
            _clase = New ClaseVehicular

            ' The section is numeric, so it goes into the filter unquoted. Vehicle and payment
            ' codes are quoted strings matched against the base vehicle ID.
            _fila = _tarifa.Tables(0).Select("VehiculoID='" & _vehiculoID & "'  And TipoPagoID='" & tipoPagoID & "' And TramoID=" & tramoID)

            If _fila.Length <= 0 Then
                lblEstatus.Text = "Tarifas no cargadas para el tipo de vehículo. " & _vehiculoID & " y Tramo " & tramoID
                lblTarifa.Text = String.Empty
                Exit Sub
            End If

            ' Only the first matching row is used. The three columns must convert to Decimal, or
            ' the outer catch reports the error.
            _importe = Convert.ToDecimal(_fila(0)!Importe)
            _tarifa_EEL = Convert.ToDecimal(_fila(0)!ImporteEjeLigero)
            _tarifa_EEP = Convert.ToDecimal(_fila(0)!ImporteEjePesado)

            'Calcular nuevo importe total
            If Microsoft.VisualBasic.Right(_vehiculoID.Trim, 1) = "A" Then
                _importeEE = ObtenerImporteEE(_tarifa_EEL, _numeroEjes, "L")
                _importeTotal = _importe + ObtenerImporteEE(_tarifa_EEL, _numeroEjes, "L")
            ElseIf Microsoft.VisualBasic.Right(_vehiculoID.Trim, 1) = "C" Or Microsoft.VisualBasic.Right(_vehiculoID.Trim, 1) = "B" Then
                _importeEE = ObtenerImporteEE(_tarifa_EEP, _numeroEjes, "P")
                _importeTotal = _importe + ObtenerImporteEE(_tarifa_EEP, _numeroEjes, "P")
            ElseIf _vehiculoID.Trim = "T01M" Then
                _importeTotal = _importe
            End If

            ' On the first load (False), the vehicle ID and description come from the tariff. On
            ' recalculation they are left alone, so the axle labels set by lblMas and lblMenos
            ' survive.
            If Not recalculaTarifa Then
                lblVehiculo.Text = _vehiculoID
                lblTipo.Text = _fila(0)("Vehiculo").ToString
                lblTarifa.Text = "$ " & _importeTotal.ToString
            Else
                lblTarifa.Text = "$ " & _importeTotal.ToString
            End If

            ' The path is relative to the working directory. With 2 axles on "T01A" the file is
            ' "T01A+2.png". A missing file throws into the outer catch, which shows a message box
            ' and skips the display update.
            Dim imagen As String = "../../Resources/" & _vehiculoID & ".png"

            If _numeroEjes > 0 Then
                imagen = "../../Resources/" & _vehiculoID & "+" & _numeroEjes & ".png"
            End If


            ' The old image is disposed only after the new one is assigned, so the PictureBox
            ' never shows a disposed image.
            Dim imagenAnterior As Drawing.Image = PictureVehiculo.Image
            PictureVehiculo.Image = Drawing.Image.FromFile(imagen)
            If imagenAnterior IsNot Nothing Then imagenAnterior.Dispose()

            ' Display updates have their own handler, so a display failure only sets the status
            ' label and keeps the fare already computed.
            Try

                frmCarril.lblmsjT.Text = lblTipo.Text + Space(4) + lblTarifa.Text

                frmCarril.EnviarDatosDisplaySerial(lblTipo.Text + Space(4) + lblTarifa.Text, False)

                ObtenerClasificacionDisplaySimex()
            Catch ex As Exception
                lblEstatus.Text = ex.Message
            End Try


        Catch ex As Exception
            lblEstatus.Text = ex.Message
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the fixed-width text for the lane display: the type padded to 11 characters, followed
    ''' by the fare. "Auto" with "$ 110" becomes "Auto       $ 110". Nothing is sent when either
    ''' label is blank.
    ''' </summary>
    Private Sub ObtenerClasificacionDisplaySimex()

        Try

            Dim tipo As String = lblTipo.Text
            Dim tipoVehiculo As String = lblTipo.Text
            Dim tarifa As String = lblTarifa.Text
            Dim msj As String = ""
            If tipo.Trim.Length <= 0 Then Exit Sub
            If tarifa.Trim.Length <= 0 Then Exit Sub


            ' Types longer than 11 characters are cut before "Eje". For "Auto + 2 Eje (s)",
            ' IndexOf finds position 9, giving "Auto + 2 " padded to 11. A long text without "Eje"
            ' is sent whole, and a trimmed length of exactly 11 is sent unchanged.
            If tipo.Trim.Length < 11 Then
                tipoVehiculo = tipo.PadRight(11, " ")
            ElseIf tipo.Trim.Length > 11 Then


                If InStr(tipo, "Eje", CompareMethod.Text) > 0 Then
                    Dim pos As Integer = tipo.IndexOf("Eje")
                    ' InStr ignores case here but IndexOf does not. When only a lowercase form is
                    ' present, the first search returns -1 and the code retries with "ejes".
                    If pos <= 0 Then
                        pos = tipo.IndexOf("ejes")
                    End If
                    If pos > 0 Then
                        tipoVehiculo = tipoVehiculo.Substring(0, pos)
                        tipoVehiculo = tipoVehiculo.PadRight(11, " ")
                    End If
                End If


            End If

            tipoVehiculo = tipoVehiculo + tarifa


            frmCarril.EnviarMensajeDisplaySimex(tipoVehiculo, 92)
        Catch ex As Exception
            frmCarril.MostrarExcepcion("Falla enviar msj display simex Causa:" + ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the given text into the tag, status, type, vehicle and payment labels, but always
    ''' empties the fare label. RealizarPago refuses to run until a new lookup fills the fare again.
    ''' _importeEE and _numeroEjes are not reset here.
    ''' </summary>
    Public Sub Limpiar(limpiar As String)
        lblEstatusTag.Text = limpiar
        lblTag.Text = limpiar
        lblTipoTarjeta.Text = limpiar
        lblEstatus.Text = limpiar
        lblTarifa.Text = String.Empty
        lblTipo.Text = limpiar
        lblVehiculo.Text = limpiar
        lblTipoPago.Text = limpiar
        lblNombreResidente.Text = limpiar
        _importe = 0
        _importeTotal = 0
        _tarifa_EEL = 0
        _tarifa_EEP = 0
        _clase = New ClaseVehicular

        frmCarril.lblmsjT.Text = ""


    End Sub

    Private Sub LimpiarEstatus()
        lblEstatus.Text = ""
    End Sub

    ''' <summary>
    ''' Releases the mouse capture and sends the move system command for this window, so the drag
    ''' continues under the mouse. The panel MouseDown handlers call it.
    ''' </summary>
    Private Sub moverForm()

        ReleaseCapture()
        SendMessage(Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)

    End Sub

    ''' <summary>
    ''' Returns rate × axles: 30 × 3 = 90 light, or 45 × 5 = 225 heavy. With CobrarEEL off, any
    ''' positive number of light axles costs a single rate, 30. Zero axles give 0.
    ''' </summary>
    Private Function ObtenerImporteEE(ByVal tarifaEE As Decimal, ByVal numeroEjes As Integer, tipoEje As Char) As Decimal

        Dim result, importeEEL As Decimal
        importeEEL = 0

        ' Se calcula el importe de los ejes excedentes ligeros y pesados.
        Try
            importeEEL = tarifaEE * numeroEjes

            'El importe del eje excedente es sobre el número de ejes.
            'Si no se cobra EEL, los ejes ligeros se cobran como un solo eje.
            If _sesion.CobrarEEL = False And tipoEje = "L" And numeroEjes > 0 Then
                importeEEL = tarifaEE
            End If

            result = importeEEL
        Catch ex As Exception
            MessageBox.Show("Falla al calcular el importe del EEL. Causa:" + ex.Message)
            result = importeEEL
        End Try

        Return result

    End Function

#End Region

    ''' <summary>
    ''' Final step of every payment path. It reads the fare and vehicle labels, optionally takes
    ''' card details, builds the ClaseVehicular with both the _ECT and _CR fields, puts it in _lista
    ''' and closes the form. Reversible sessions and blank labels leave the form open with no
    ''' record.
    ''' </summary>
    Public Sub RealizarPago(Optional excentoID As Integer = 0, Optional ByVal placaManual As String = "", Optional ByVal filaTLP As DataRow = Nothing)
        Try
            If _sesion.EsReversible Then

                Exit Sub

            End If


            If lblTarifa.Text.Length <= 0 Or lblVehiculo.Text.Length <= 0 Then
                lblEstatus.Text = "Tarifa no válida."
                Exit Sub
            End If

            'Cobrar excedente 
            Dim frmPagoTarjeta As New frmDatosTarjeta
            Dim filaComision() As DataRow
            Dim comision As Decimal = 0
            ' The fare is parsed from the label text, so the label must hold a value that CDec
            ' accepts.
            Dim importe As Decimal = CDec(IIf(lblTarifa.Text = "", 0, lblTarifa.Text))
            Dim importeExcendente As Decimal = 0
            Dim parteDecimalNumero As Integer = 0

            'Obtener Comision Bancaria cuando hay pagos bancarios
            _autorizacionTarjeta = ""
            _importeTarjeta = 0
            ' Commission applies only to TDD and TDC, and only when the session's commission set
            ' has a table with rows.
            If EsFuenteDatosValido(_sesion.dataSetComisionBancaria) = True Then
                Select Case _pagoID
                    Case "TDD"
                        filaComision = _sesion.dataSetComisionBancaria.Tables(0).Select("Tarjeta='" & _pagoID & "'")
                        If filaComision.Length > 0 Then
                            comision = Convert.ToDecimal(filaComision(0)("Comision"))
                            ' The commission is a multiplier. With 1.03 and a fare of 110, the
                            ' amount is 113.3 and the displayed percentage is (1.03 − 1) × 100 =
                            ' 3. A value with no "." in its text gives 0 % and the plain fare.
                            ' With no commission row, the amount stays 0.
                            importeExcendente = importe * comision
                            If InStr(comision.ToString, ".", CompareMethod.Text) > 0 Then
                                parteDecimalNumero = CInt((comision - 1) * 100)
                            Else
                                parteDecimalNumero = 0
                                importeExcendente = importe
                            End If
                        End If

                        ' When the card dialog is not accepted, the payment falls back to cash
                        ' "NOR" and the fare is recomputed. The form stays open, and with no extra
                        ' axles the vehicle labels are also rewritten.
                        If _sesion.ManualTPV Then

                            frmPagoTarjeta.txtImporte.Text = Decimal.Round(importeExcendente, 2)
                            frmPagoTarjeta.txtComision.Text = Integer.Parse(parteDecimalNumero).ToString + " %"
                            frmPagoTarjeta.ShowDialog()
                            If Not frmPagoTarjeta._aceptar Then
                                lblTipoPago.Text = "Efectivo"
                                _pagoID = "NOR"
                                ObtenerTarifaEE(_pagoID, _sesion.TramoID, _numeroEjes <> 0)
                                Exit Sub
                            End If

                            _autorizacionTarjeta = frmPagoTarjeta.txtAutorizacion.Text
                            _importeTarjeta = frmPagoTarjeta.txtImporte.Text
                            ' A blank authorization or a non-positive amount ends the payment
                            ' silently, with the form still open.
                            If _autorizacionTarjeta.Trim.Length <= 0 Then Exit Sub
                            If _importeTarjeta <= 0 Then Exit Sub
                        End If
                    Case "TDC"
                        filaComision = _sesion.dataSetComisionBancaria.Tables(0).Select("Tarjeta='" & _pagoID & "'")
                        If filaComision.Length > 0 Then
                            comision = Convert.ToDecimal(filaComision(0)("Comision"))
                            importeExcendente = importe * comision
                            If InStr(comision.ToString, ".", CompareMethod.Text) > 0 Then
                                parteDecimalNumero = CInt((comision - 1) * 100)
                            Else
                                parteDecimalNumero = 0
                                importeExcendente = importe
                            End If
                        End If

                        If _sesion.ManualTPV Then

                            frmPagoTarjeta.txtImporte.Text = Decimal.Round(importeExcendente, 2)
                            frmPagoTarjeta.txtComision.Text = Integer.Parse(parteDecimalNumero).ToString + " %"
                            frmPagoTarjeta.ShowDialog()
                            If Not frmPagoTarjeta._aceptar Then
                                lblTipoPago.Text = "Efectivo"
                                _pagoID = "NOR"
                                ObtenerTarifaEE(_pagoID, _sesion.TramoID, _numeroEjes <> 0)
                                Exit Sub
                            End If

                            _autorizacionTarjeta = frmPagoTarjeta.txtAutorizacion.Text
                            _importeTarjeta = frmPagoTarjeta.txtImporte.Text
                            If _autorizacionTarjeta.Trim.Length <= 0 Then Exit Sub
                            If _importeTarjeta <= 0 Then Exit Sub
                        End If

                        _pagoID = "TDC"
                End Select
            End If

            ' The displayed ID, including axles, is split into class and type. "T01A" (length 4)
            ' gives "T01" and "A", and "T09P05C" (length 7) gives "T09P05" and "C". Other lengths
            ' leave these fields as the lookup's fresh ClaseVehicular had them.
            Dim vehiculoID As String = lblVehiculo.Text
            Dim tarifaPago As Decimal = CDec(lblTarifa.Text)

            Select Case vehiculoID.Trim.Length
                Case 4
                    _clase.VehiculoID_ECT = Microsoft.VisualBasic.Left(vehiculoID, 3)
                    _clase.TipoVehiculo_ECT = Microsoft.VisualBasic.Right(vehiculoID, 1)
                    _clase.Importe_ECT = _importe
                    _clase.TarifaEE_ECT = _tarifa_EEP
                    ' Types "A" and "M" take the light rate and axle type "L". Everything else
                    ' takes the heavy rate and "P".
                    If _clase.TipoVehiculo_ECT = "A" OrElse _clase.TipoVehiculo_ECT = "M" Then _clase.TarifaEE_ECT = _tarifa_EEL
                    _clase.ImporteEE_ECT = _importeEE
                    _clase.TipoEje_ECT = "P"

                    If _clase.TipoVehiculo_ECT = "A" OrElse _clase.TipoVehiculo_ECT = "M" Then
                        _clase.TipoEje_ECT = "L"
                    End If

                    _clase.CantidadEje_ECT = _numeroEjes

                Case 7
                    _clase.VehiculoID_ECT = Microsoft.VisualBasic.Left(vehiculoID, 6)
                    _clase.TipoVehiculo_ECT = Microsoft.VisualBasic.Right(vehiculoID, 1)
                    _clase.Importe_ECT = _importe
                    _clase.TarifaEE_ECT = IIf(_clase.TipoVehiculo_ECT = "A", _tarifa_EEL, _tarifa_EEP)
                    _clase.ImporteEE_ECT = _importeEE
                    _clase.TipoEje_ECT = IIf(_clase.TipoVehiculo_ECT = "A", "L", "P")
                    _clase.CantidadEje_ECT = _numeroEjes

            End Select

            ' The plate is filled only when an exemption ID is given. Callers that pass a tag with
            ' exemption 0 therefore store an empty plate.
            _clase.Placa = ""

            _clase.ExcentoID = excentoID

            _clase.VehiculoID_CR_Catalogo = _vehiculoID_CR_Catalogo
            _clase.PagoID = _pagoID
            _clase.DescripcionVehiculo = lblTipo.Text
            _clase.Placa = IIf(excentoID = 0, "", placaManual)
            _clase.TramoIDOrigen = _sesion.TramoIDOrigen
            _clase.TramoOrigen = _sesion.TramoOrigen
            _clase.NumeroTarjeta = lblTag.Text
            _clase.TipoTarjeta = lblTipoTarjeta.Text
            _clase.NombreResidente = lblNombreResidente.Text


            ' The _CR fields must be copied before the _ECT fields are cleared below, or the
            ' record would carry zeros.
            _clase.VehiculoID_CR = _clase.VehiculoID_ECT
            _clase.TipoVehiculo_CR = _clase.TipoVehiculo_ECT
            _clase.Importe_CR = _clase.Importe_ECT
            _clase.TipoEje_CR = _clase.TipoEje_ECT
            _clase.TarifaEE_CR = _clase.TarifaEE_ECT
            _clase.CantidadEje_CR = _clase.CantidadEje_ECT
            _clase.ImporteEE_CR = _clase.ImporteEE_ECT

            'MANUAL TPV
            _clase.autorizacionTarjeta = _autorizacionTarjeta
            _clase.importeTarjeta = _importeTarjeta

            _clase.VehiculoID_ECT = ""
            _clase.TipoVehiculo_ECT = ""
            _clase.Importe_ECT = 0
            _clase.TarifaEE_ECT = 0
            _clase.ImporteEE_ECT = 0
            _clase.TipoEje_ECT = 0
            _clase.CantidadEje_ECT = 0

            _clase.filaTLP = filaTLP

            'Foto
            _clase.TomoFoto = _sesion.TomoFoto
            ' The new PictureBox is given the same Image object as _foto, so the record refers to
            ' the photo taken by CapturarFoto.
            _clase.PictureFoto = New PictureBox
            _clase.PictureFoto.Image = _foto.Image

            ' This is the only place that sets _lista. Clearing the labels and stopping the tag
            ' timer before closing keeps the lane displays from showing the finished fare.
            _lista = New ArrayList
            _lista.Add(_clase)
            Limpiar(String.Empty)
            tmrTitula.Stop()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' True only for a non-null data set whose first table has at least one row. Any exception
    ''' yields False.
    ''' </summary>
    Public Function EsFuenteDatosValido(datSet As DataSet) As Boolean
        Try
            If datSet Is Nothing Then
                Return False
            End If

            If Not datSet.Tables.Count > 0 Then
                Return False
            End If

            If Not datSet.Tables(0).Rows.Count > 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    Private Sub RealizarPagoTLP_Manual()
        Try
            LimpiarEstatus()
            Dim frmTL As New frmTecladoRPA(_sesion)
            frmTL.ShowDialog()
            Dim _lst As New ArrayList
            _lst = frmTL._lista
            If _lst Is Nothing Then
                lblEstatus.Text = "Tag no válido. Seleccione otro tipo de pago."
                Exit Sub
            Else
                If _lst.Count <= 0 Then
                    lblEstatus.Text = "Tag no válido. Seleccione otro tipo de pago."
                    Exit Sub
                End If
            End If
            _lst = frmTL._lista

            System.Windows.Forms.Application.DoEvents()

            lblTag.Text = _lst(0).ToString
            lblEstatusTag.Text = "Tag Valida"
            lblTipoTarjeta.Text = _lst(1).ToString
            Threading.Thread.Sleep(2000)
            EjecutarRSP()
            RealizarPago()
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Takes the photo, switches to code "ELU" and pays at once. Because the lookup runs in
    ''' recalculation mode, the vehicle labels set by the operator are kept.
    ''' </summary>
    Private Sub RealizarPagoELU_Manual()
        Try
            CapturarFoto()
            LimpiarEstatus()
            _pagoID = "ELU"
            lblTipoPago.Text = "Eludido"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
            RealizarPago()
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' After loading the "RPI" fare, the keypad is opened when frmCarril asks for data. The keypad
    ''' list is read as tag, card type and resident name at indexes 0–2. A Nothing or empty list
    ''' cancels with a message and leaves the form open. Without the request, the payment proceeds
    ''' with blank tag data.
    ''' </summary>
    Private Sub RealizarPagoRPI_Manual()
        Try
            CapturarFoto()

            LimpiarEstatus()
            Dim tagID As String = ""
            Dim tipoTarjeta As String = ""
            Dim nombreResidente As String = ""
            _pagoID = "RPI"
            lblTipoPago.Text = "RPI"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)

            If frmCarril.SolicitarDatos(_pagoID) = True Then
                Dim frmTL As New frmTecladoRPA(_sesion)
                frmTL.ShowDialog()
                Dim _lst As New ArrayList
                _lst = frmTL._lista
                If _lst IsNot Nothing Then
                    If _lst.Count > 0 Then
                        tagID = _lst(0).ToString
                        tipoTarjeta = _lst(1).ToString
                        nombreResidente = _lst(2).ToString
                        lblTag.Text = tagID
                        lblTipoTarjeta.Text = tipoTarjeta
                        lblNombreResidente.Text = nombreResidente
                        ' The tag goes in as placaManual with exemption 0, so RealizarPago keeps
                        ' it only as NumeroTarjeta and stores an empty plate.
                        RealizarPago(0, tagID)
                    Else
                        lblEstatus.Text = "Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago."
                    End If
                Else
                    lblEstatus.Text = "Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago."
                End If
            Else
                tagID = ""
                tipoTarjeta = ""
                nombreResidente = ""
                lblTag.Text = tagID
                lblTipoTarjeta.Text = tipoTarjeta
                lblNombreResidente.Text = nombreResidente
                RealizarPago(0, tagID)
            End If
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Same flow as the RPI payment, for code "EXE": photo, fare lookup, optional keypad data, then
    ''' payment, or a cancel message when the keypad returns no data.
    ''' </summary>
    Private Sub RealizarPagoEXE_Manual()
        Try

            CapturarFoto()

            LimpiarEstatus()
            Dim tagID As String = ""
            Dim tipoTarjeta As String = ""
            Dim nombreResidente As String = ""
            _pagoID = "EXE"
            lblTipoPago.Text = "EXE"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)

            If frmCarril.SolicitarDatos(_pagoID) = True Then
                Dim frmTL As New frmTecladoRPA(_sesion)
                frmTL.ShowDialog()
                Dim _lst As New ArrayList
                _lst = frmTL._lista
                If _lst IsNot Nothing Then
                    If _lst.Count > 0 Then
                        tagID = _lst(0).ToString
                        tipoTarjeta = _lst(1).ToString
                        nombreResidente = _lst(2).ToString
                        lblTag.Text = tagID
                        lblTipoTarjeta.Text = tipoTarjeta
                        lblNombreResidente.Text = nombreResidente
                        RealizarPago(0, tagID)
                    Else
                        lblEstatus.Text = "Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago."
                    End If
                Else
                    lblEstatus.Text = "Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago."
                End If
            Else
                tagID = ""
                tipoTarjeta = ""
                nombreResidente = ""
                lblTag.Text = tagID
                lblTipoTarjeta.Text = tipoTarjeta
                lblNombreResidente.Text = nombreResidente
                RealizarPago(0, tagID)
            End If
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Pays code "CRE" labelled as a trailer. The caller, lblExcento_Click, has already taken the
    ''' photo and checked that light axles were added.
    ''' </summary>
    Private Sub RealizarPagoCRE_Remolque_Manual()
        Try
            LimpiarEstatus()
            _pagoID = "CRE"
            lblTipoPago.Text = "Remolque"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
            RealizarPago()
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' When data is requested, frmExcentos supplies the exemption ID and plates, and a negative ID
    ''' cancels. Otherwise the ID is fixed at 21. The plates are used only when the session asks for
    ''' them, and the non-zero ID makes RealizarPago store them.
    ''' </summary>
    Public Sub RealizarPagoVSC_Manual()
        Try
            CapturarFoto()
            LimpiarEstatus()
            Dim excentoID As Integer = 0
            Dim placaManual As String = ""
            Dim placas As String = ""
            If frmCarril.SolicitarDatos("VSC") = True Then
                'Solicitar el excentoID usando Frm
                Dim frmE As New frmExcentos(_sesion.SolicitarPlacas, _posicionX, _posicionY, _sesion.CasetaID)
                frmE.ShowDialog()
                excentoID = frmE._excentoID
                placas = frmE._placas

                If excentoID < 0 Then
                    lblEstatus.Text = "VSC cancelado, seleccione otra forma de pago."
                    Exit Sub
                End If
            Else
                excentoID = 21
            End If
            _pagoID = "VSC"
            lblTipoPago.Text = "Excento"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)

            If _sesion.SolicitarPlacas Then
                placaManual = placas
            End If


            RealizarPago(excentoID, placaManual)
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Toggles origin-based pricing through the button text. A text starting with "C" means an
    ''' origin is active, so the origin is dropped and the cash fare of the lane's section is
    ''' restored. Otherwise an origin is chosen and the cash fare is looked up for it.
    ''' </summary>
    Public Sub RecalcularTarifaPorTramoOrigen()
        Try
            LimpiarEstatus()
            _sesion.TramoIDOrigen = _sesion.TramoID
            _sesion.TramoOrigen = String.Empty

            If btnOrigen.Text.Substring(0, 1) = "C" Then
                _pagoID = "NOR"
                ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
                btnOrigen.Text = "Seleccionar Origen"
                btnOrigen.BackColor = Drawing.Color.RoyalBlue
                Exit Sub
            End If

            ' Without the section list, the origin stays equal to the lane's section, yet the
            ' button still switches to its cancel state. With MismaTarifaTramos, the chosen
            ' origin's name is kept but the price uses the lane's section.
            If _sesion.MostrarTramos Then
                Dim fo As New frmOrigen
                fo.ShowDialog()
                If fo._cancelar Then
                    _pagoID = "NOR"
                    ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
                    btnOrigen.Text = "Seleccionar Origen"
                    btnOrigen.BackColor = Drawing.Color.RoyalBlue
                    Exit Sub
                End If
                _sesion.TramoIDOrigen = fo._tramoID
                _sesion.TramoOrigen = fo._tramo

                If _sesion.MismaTarifaTramos Then
                    _sesion.TramoIDOrigen = _sesion.TramoID
                End If
            End If
            _pagoID = "NOR"
            ObtenerTarifaEE(_pagoID, _sesion.TramoIDOrigen, True)
            btnOrigen.Text = "Cancelar Origen " & _sesion.TramoOrigen
            btnOrigen.BackColor = Drawing.Color.FromArgb(236, 0, 68)
        Catch ex As Exception
            lblEstatus.Text = ex.Message
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Resets the origin, optionally lets the operator pick one, and pays code "TAG". When sections
    ''' do not share a fare, the chosen section replaces _sesion.TramoID itself, and later lookups
    ''' read that value.
    ''' </summary>
    Public Sub RealizarPagoTag_Manual()
        Try
            LimpiarEstatus()
            _sesion.TramoIDOrigen = _sesion.TramoID
            _sesion.TramoOrigen = String.Empty
            If frmCarril.SolicitarDatos("TAG") = True Then
                If _sesion.MostrarTramos Then
                    Dim fo As New frmOrigen
                    fo.ShowDialog()
                    If Not fo._cancelar Then
                        _sesion.TramoIDOrigen = fo._tramoID
                        _sesion.TramoOrigen = fo._tramo
                        If Not _sesion.MismaTarifaTramos Then
                            _sesion.TramoID = fo._tramoID
                        End If
                    End If
                End If
            End If

            _pagoID = "TAG"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
            RealizarPago()
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    ''''''''''''''''IAV''''''''''''''''''''''
    Public Sub RealizarPagoTag_ManualIAV()
        Try
            LimpiarEstatus()
            _sesion.TramoIDOrigen = _sesion.TramoID
            _sesion.TramoOrigen = String.Empty

            _pagoID = "IAV"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
            RealizarPago()
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the RPI payment, for code "RSP": fare lookup, optional keypad data, then
    ''' payment. The photo is taken by the click handler, not here.
    ''' </summary>
    Public Sub RealizarPagoRSP_Manual()
        Try
            LimpiarEstatus()
            Dim tagID As String = ""
            Dim tipoTarjeta As String = ""
            Dim nombreResidente As String = ""
            _pagoID = "RSP"
            lblTipoPago.Text = "RESIDENTE"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)

            If frmCarril.SolicitarDatos(_pagoID) = True Then
                Dim frmTL As New frmTecladoRPA(_sesion)
                frmTL.ShowDialog()
                Dim _lst As New ArrayList
                _lst = frmTL._lista
                If _lst IsNot Nothing Then
                    If _lst.Count > 0 Then
                        tagID = _lst(0).ToString
                        tipoTarjeta = _lst(1).ToString
                        nombreResidente = _lst(2).ToString
                        lblTag.Text = tagID
                        lblTipoTarjeta.Text = tipoTarjeta
                        lblNombreResidente.Text = nombreResidente
                        RealizarPago(0, tagID)
                    Else
                        lblEstatus.Text = "Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago."
                    End If
                Else
                    lblEstatus.Text = "Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago."
                End If
            Else
                tagID = ""
                tipoTarjeta = ""
                nombreResidente = ""
                lblTag.Text = tagID
                lblTipoTarjeta.Text = tipoTarjeta
                lblNombreResidente.Text = nombreResidente
                RealizarPago(0, tagID)
            End If
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Pays code "CRE" at once with blank tag, card and resident data. No keypad is shown.
    ''' </summary>
    Public Sub RealizarPagoCRE_Reducida_Manual()
        Try
            LimpiarEstatus()
            Dim tagID As String = ""
            Dim tipoTarjeta As String = ""
            Dim nombreResidente As String = ""
            _pagoID = "CRE"
            lblTipoPago.Text = "REDUCIDA"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
            tagID = ""
            tipoTarjeta = ""
            nombreResidente = ""
            lblTag.Text = tagID
            lblTipoTarjeta.Text = tipoTarjeta
            lblNombreResidente.Text = nombreResidente
            RealizarPago(0, tagID)
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Same flow as the RPI payment, for code "CRE" labelled resident.
    ''' </summary>
    Public Sub RealizarPagoCRE_Manual()
        Try
            LimpiarEstatus()
            Dim tagID As String = ""
            Dim tipoTarjeta As String = ""
            Dim nombreResidente As String = ""
            _pagoID = "CRE"
            lblTipoPago.Text = "RESIDENTE"
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)

            If frmCarril.SolicitarDatos(_pagoID) = True Then
                Dim frmTL As New frmTecladoRPA(_sesion)
                frmTL.ShowDialog()
                Dim _lst As New ArrayList
                _lst = frmTL._lista
                If _lst IsNot Nothing Then
                    If _lst.Count > 0 Then
                        tagID = _lst(0).ToString
                        tipoTarjeta = _lst(1).ToString
                        nombreResidente = _lst(2).ToString
                        lblTag.Text = tagID
                        lblTipoTarjeta.Text = tipoTarjeta
                        lblNombreResidente.Text = nombreResidente
                        RealizarPago(0, tagID)
                    Else
                        lblEstatus.Text = "Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago."
                    End If
                Else
                    lblEstatus.Text = "Pago tipo " & _pagoID & " se ha cancelado. Seleccione otro tipo de pago."
                End If
            Else
                tagID = ""
                tipoTarjeta = ""
                nombreResidente = ""
                lblTag.Text = tagID
                lblTipoTarjeta.Text = tipoTarjeta
                lblNombreResidente.Text = nombreResidente
                RealizarPago(0, tagID)
            End If
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

#Region "Controles"
    ''' <summary>
    ''' Places the form, loads the cash fare for the base vehicle, and enables each payment label
    ''' only when the tariff has a row for that code and the catalog marks it active. _pagoID is
    ''' then reset to "NOR", which a plain payment uses.
    ''' </summary>
    Private Sub frmPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If _sesion.Mini Then
                Me.Location = New Point(10, 100)
            Else
                Me.Location = New Point(170, 90)
            End If

            Limpiar(String.Empty)

            _pagoID = "NOR"
            _numeroEjes = 0
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, _numeroEjes <> 0)

            ' Every option starts disabled. Each enabled assignment below is immediately replaced
            ' by the catalog check, so the tariff test alone never enables a label.
            lblELu.Enabled = False
            lblRSP.Enabled = False
            lblVSC.Enabled = False
            lblExcento.Enabled = False
            lblTLP.Enabled = False
            lblIAV.Enabled = False
            lblTDC.Enabled = False
            lblTDD.Enabled = False

            lblExe.Enabled = False
            lblRPI.Enabled = False
            PanelIAV.Visible = False

            ' These probes filter on payment type only, so a row for any vehicle or section is
            ' enough to make the option visible.
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblTipoPago.Text = "Efectivo"
            End If

            'Permitir aplicar otra forma de pago


            _pagoID = "RSP"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblRSP.Enabled = True
                lblRSP.Enabled = EsPagoValido(_pagoID)
            End If

            _pagoID = "VSC"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblVSC.Enabled = True
                lblVSC.Enabled = EsPagoValido(_pagoID)
            End If

            _pagoID = "ELU"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblELu.Enabled = True
                lblELu.Enabled = EsPagoValido(_pagoID)
            End If

            _pagoID = "CRE"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblExcento.Enabled = True
                lblExcento.Enabled = EsPagoValido(_pagoID)
            End If

            lblTLP.Text = "TAG"
            _pagoID = "TAG"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblTLP.Enabled = True
                lblTLP.Enabled = EsPagoValido(_pagoID)
            End If


            lblIAV.Text = "IAV"
            _pagoID = "IAV"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblIAV.Enabled = True
                Dim esPagoValidoTLP As Boolean = False
                esPagoValidoTLP = EsPagoValido(_pagoID)

                lblIAV.Enabled = esPagoValidoTLP 'Habilitar y Deshabilitar desde el Catalogo.
                PanelIAV.Visible = esPagoValidoTLP 'Habilitar y Deshabilitar desde el Catalogo.
            End If

            lblTDC.Text = "TDC"
            _pagoID = "TDC"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblTDC.Enabled = True
                lblTDC.Enabled = EsPagoValido(_pagoID)
            End If

            lblTDD.Text = "TDD"
            _pagoID = "TDD"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblTDD.Enabled = True
                lblTDD.Enabled = EsPagoValido(_pagoID)
            End If

            lblRPI.Text = "RPI"
            _pagoID = "RPI"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then

                lblRPI.Enabled = True
                lblRPI.Enabled = EsPagoValido(_pagoID)
            End If

            lblExe.Text = "EXE"
            _pagoID = "EXE"
            _fila = _tarifa.Tables(0).Select("TipoPagoID='" & _pagoID & "'")
            If _fila.Length > 0 Then
                lblExe.Enabled = True
                lblExe.Enabled = EsPagoValido(_pagoID)
            End If

            ' _pagoID was used as scratch while probing. Resetting it to "NOR" keeps the plain pay
            ' button from charging the last probed code, "EXE".
            _pagoID = "NOR"
            _sesion.TramoIDOrigen = _sesion.TramoID
            _sesion.TramoOrigen = String.Empty

            If _sesion.OperacionID = 3 Then
                PanelPagos.Visible = False
            End If

            If _sesion.MostrarOrigen Then
                btnOrigen.Visible = True
            Else
                btnOrigen.Visible = False
            End If
            ' The timer copies the lane's detected tags into the tag boxes until RealizarPago
            ' stops it.
            LimpiarTag()
            tmrTitula.Start()

            If lblIAV.Enabled Then
                txtTagID.Focus()
            End If


            PictureRefreshTLP.Visible = False
            _sesion.TomoFoto = False

        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs)
        RealizarPago()
    End Sub

    Private Sub lblVSC_Click(sender As Object, e As EventArgs) Handles lblVSC.Click
        RealizarPagoVSC_Manual()
    End Sub

    Private Sub lblELu_Click(sender As Object, e As EventArgs) Handles lblELu.Click
        RealizarPagoELU_Manual()
    End Sub

    ''' <summary>
    ''' Although named for RPI, this handles the RSP label. It is allowed only for "T01A" or
    ''' "T01L01A", that is, a car with at most one added light axle.
    ''' </summary>
    Private Sub lblRPI_Click(sender As Object, e As EventArgs) Handles lblRSP.Click

        CapturarFoto()

        If Not EsVehiculoValidoRSP() Then
            lblEstatus.Text = "Marcación no válida. Ejes excedentes no Autorizado."
        Else
            RealizarPagoRSP_Manual()
        End If
    End Sub

    Private Sub lblCancelar_Click(sender As Object, e As EventArgs) Handles lblCancelar.Click
        Try


            ' Closes the non-modal keypad opened from PictureTeclado. Exit For follows at once
            ' because closing a form changes the OpenForms collection being looped over.
            For Each frmEnv As Form In Application.OpenForms
                If frmEnv.Name = "frmTecladoPago" Then
                    frmEnv.Close()
                    Exit For
                End If
            Next

            _sesion.TomoFoto = False

            Cancelar()
            Close()
        Catch ex As Exception
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' Takes the photo, then pays with the current code. For "PLB", "PSL" and "PSB", a cash payment
    ''' with added light axles is refused and the operator is told to use CRE.
    ''' </summary>
    Private Sub lblPagar_Click(sender As Object, e As EventArgs) Handles lblPagar.Click

        CapturarFoto()

        Select Case _sesion.TipoTXT.ToUpper
            Case "PSM"
                RealizarPago()
            Case "PLB"
                If Not EsVehiculoValidoNOR() Then
                    lblEstatus.Text = "Marcación no Válida. Vehículo con Remolque marque la opción CRE."
                    Exit Sub
                End If

                RealizarPago()

            Case "PSL", "PSB"
                If Not EsVehiculoValidoNOR() Then
                    lblEstatus.Text = "Marcación no Válida. Vehículo con Remolque marque la opción CRE."
                    Exit Sub
                End If
                RealizarPago()

            Case "CHI"
                RealizarPago()
            Case Else
                RealizarPago()
        End Select
    End Sub

    ''' <summary>
    ''' Adds one axle up to the vehicle's ceiling and rewrites the displayed ID and description
    ''' before recalculating. "T09C" with 3 axles shows "T09P03C" and "Carga 9 + 3 Eje (s)", and is
    ''' priced as base + 3 × heavy rate with picture "T09C+3.png". The lookup uses "NOR" but leaves
    ''' _pagoID unchanged.
    ''' </summary>
    Private Sub lblMas_Click(sender As Object, e As EventArgs) Handles lblMas.Click

        If EsCobroExcedenteValido() = False Then Exit Sub
        If _numeroEjes >= _maximo Then Exit Sub

        Dim tarifa As Decimal = 0
        _numeroEjes += 1
        Select Case _vehiculoID.Trim.Substring(0, 4)
            Case "T01A"
                _maximo = 9
                If _numeroEjes <= _maximo Then
                    lblVehiculo.Text = _vehiculoIDLigero & _numeroEjes & "A"
                    lblTipo.Text = "Auto + " & _numeroEjes & " Eje (s)"
                    ObtenerTarifaEE("NOR", _sesion.TramoID, True)
                End If

            Case "T09C"
                _maximo = 16
                If _numeroEjes <= _maximo Then
                    lblVehiculo.Text = _vehiculoIDPesado & _numeroEjes.ToString.PadLeft(2, "0") & "C"
                    lblTipo.Text = "Carga 9 + " & _numeroEjes & " Eje (s)"
                    ObtenerTarifaEE("NOR", _sesion.TramoID, True)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Removes one axle, never going below 0. Reaching 0 restores the base ID and the plain
    ''' description before the fare is recomputed.
    ''' </summary>
    Private Sub lblMenos_Click(sender As Object, e As EventArgs) Handles lblMenos.Click
        If EsCobroExcedenteValido() = False Then Exit Sub
        If _numeroEjes <= 0 Then Exit Sub

        _numeroEjes -= 1

        Select Case _vehiculoID.Trim.Substring(0, 4)
            Case "T01A"
                _maximo = 9
                If _numeroEjes <= _maximo Then
                    If _numeroEjes > 0 Then
                        lblVehiculo.Text = _vehiculoIDLigero & _numeroEjes & "A"
                        lblTipo.Text = "Auto + " & _numeroEjes & " Eje (s)"
                        ObtenerTarifaEE("NOR", _sesion.TramoID, True)
                    ElseIf _numeroEjes = 0 Then
                        lblVehiculo.Text = _vehiculoID
                        lblTipo.Text = "Auto"
                        ObtenerTarifaEE("NOR", _sesion.TramoID, True)
                    End If
                End If

            Case "T09C"
                _maximo = 16
                If _numeroEjes <= _maximo Then
                    If _numeroEjes > 0 Then
                        lblVehiculo.Text = _vehiculoIDPesado & _numeroEjes.ToString.PadLeft(2, "0") & "C"
                        lblTipo.Text = "Carga 9 + " & _numeroEjes & " Eje (s)"
                        ObtenerTarifaEE("NOR", _sesion.TramoID, True)
                    ElseIf _numeroEjes = 0 Then
                        lblVehiculo.Text = _vehiculoID
                        lblTipo.Text = "Carga 9 Ejes"
                        ObtenerTarifaEE("NOR", _sesion.TramoID, True)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Takes the photo and routes the CRE option by the session's configuration type. "PLB", "PSL"
    ''' and "PSB" need added light axles and pay as a trailer, "PSM" pays as resident, "CHI" pays
    ''' the reduced rate, and other types only show a message.
    ''' </summary>
    Private Sub lblExcento_Click(sender As Object, e As EventArgs) Handles lblExcento.Click
        CapturarFoto()
        Select Case _sesion.TipoTXT.ToUpper
            Case "PSM"
                RealizarPagoCRE_Manual()
            Case "PLB"
                If Not EsVehiculoValidoCRE() Then
                    lblEstatus.Text = "Marcación no válida. Eje excedente debe ser mayor 1"
                    Exit Sub
                End If
                RealizarPagoCRE_Remolque_Manual()
            Case "PSL", "PSB"
                If Not EsVehiculoValidoCRE() Then
                    lblEstatus.Text = "Marcación no válida. Eje excedente debe ser mayor 1"
                    Exit Sub
                End If
                RealizarPagoCRE_Remolque_Manual()
            Case "CHI"
                RealizarPagoCRE_Reducida_Manual()
            Case Else
                lblEstatus.Text = "Tipo de pago no configurado."
        End Select

    End Sub

    ''' <summary>
    ''' True only for "T01L01A" through "T01L09A", the IDs lblMas produces for "T01A" with 1 to 9
    ''' axles.
    ''' </summary>
    Public Function EsVehiculoValidoCRE() As Boolean

        Dim result As Boolean = False
        Try
            Select Case lblVehiculo.Text
                Case "T01L01A", "T01L02A", "T01L03A", "T01L04A", "T01L05A", "T01L06A", "T01L07A", "T01L08A", "T01L09A"
                    result = True
                Case Else
                    result = result
            End Select


        Catch ex As Exception
            Return result
        End Try

        Return result
    End Function

    ''' <summary>
    ''' The outer Select has only Case Else. The result is False only when the payment label reads
    ''' "Efectivo" and one of those nine light-axle IDs is shown.
    ''' </summary>
    Public Function EsVehiculoValidoNOR() As Boolean

        Dim result As Boolean = True
        Try
            Select Case lblVehiculo.Text

                Case Else
                    If lblTipoPago.Text = "Efectivo" Then
                        Select Case lblVehiculo.Text
                            Case "T01L01A", "T01L02A", "T01L03A", "T01L04A", "T01L05A", "T01L06A", "T01L07A", "T01L08A", "T01L09A"
                                result = False
                        End Select
                    End If

            End Select


        Catch ex As Exception
            Return result
        End Try

        Return result
    End Function

    Public Function EsVehiculoValidoRSP() As Boolean

        Dim result As Boolean = False
        Try
            Select Case lblVehiculo.Text
                Case "T01A", "T01L01A"
                    result = True
                Case Else
                    result = result
            End Select


        Catch ex As Exception
            Return result
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Only requires a non-empty vehicle label before a card payment.
    ''' </summary>
    Public Function EsVehiculoValidoTD() As Boolean

        Dim result As Boolean = False
        Try
            Dim vehiculoID As String = lblVehiculo.Text
            If String.IsNullOrEmpty(vehiculoID) Then Return result
            result = True
        Catch ex As Exception
            Return result
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Checks that a vehicle is shown and the first tag box is filled, then finds the tag in
    ''' frmCarril's tag reads and returns those rows through filaTag. Only rows whose CompaniaGral
    ''' is "VIAPASS" also need a passing balance check against the current fare.
    ''' </summary>
    Public Function EsVehiculoValidoIAV(ByRef msj As String, ByRef filaTag() As DataRow, tagID As String) As Boolean

        Dim tarifa As Decimal = CDec(lblTarifa.Text)
        Dim saldo As Decimal = 0
        Dim result As Boolean = False
        msj = ""
        filaTag = Nothing

        Try
            Dim vehiculoID As String = lblVehiculo.Text
            If String.IsNullOrEmpty(vehiculoID) Then
                msj = "Falta marcar el vehiculo."
                Return result
            End If

            If String.IsNullOrEmpty(txtTagID1.Text) Then
                msj = "Tag Vacio."
                Return result
            End If


            filaTag = frmCarril.LecturaTLP.Select("n_tarjeta='" & tagID & "'")
            If filaTag.Length <= 0 Then
                msj = "Filas Tag:" & tagID & " no encontrado."
                Return result
            End If

            Dim filaTLP As DataRow = filaTag(0)

            If filaTLP("CompaniaGral") = "VIAPASS" Then

                If Not frmCarril.EsSalgoTLPValido(tagID, tarifa, saldo) Then
                    msj = "Saldo insuficiente"
                    Return result
                End If
            End If

            result = True
        Catch ex As Exception
            Return result
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Only checks that the vehicle, scanned tag and fare texts are non-empty. filaTag is left
    ''' Nothing, and the balance is checked later by the caller.
    ''' </summary>
    Public Function EsVehiculoValidoIAVEscaneado(ByRef msj As String, ByRef filaTag() As DataRow, tagID As String) As Boolean

        Dim tarifa As Decimal = CDec(lblTarifa.Text)
        Dim saldo As Decimal = 0
        Dim result As Boolean = False
        msj = ""
        filaTag = Nothing

        Try
            Dim vehiculoID As String = lblVehiculo.Text
            If String.IsNullOrEmpty(vehiculoID) Then
                msj = "Falta marcar el vehiculo."
                Return result
            End If

            If String.IsNullOrEmpty(txtTagID.Text) Then
                msj = "Tag Vacio."
                Return result
            End If

            If String.IsNullOrEmpty(lblTarifa.Text) Then
                msj = "Tarifa Vacio."
                Return result
            End If


            result = True


        Catch ex As Exception
            Return result
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Prices code "IAV", then builds a one-row table in the layout of the lane's tag reads, with
    ''' fixed values and the scanned tag as card number. It selects the row back by tag and passes
    ''' it to RealizarPago as filaTLP.
    ''' </summary>
    Public Sub RealizarPagoIAV_Manual_Escaneado(ByVal tagID As String, saldo As Decimal)

        Try
            LimpiarEstatus()
            Dim msj As String = ""
            Dim tipoTarjeta As String = ""
            Dim nombreResidente As String = ""
            _pagoID = "IAV"
            lblTipoPago.Text = _pagoID
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
            msj = tagID
            tipoTarjeta = "TLP"
            nombreResidente = ""

            lblTag.Text = msj
            lblTipoTarjeta.Text = tipoTarjeta
            lblNombreResidente.Text = nombreResidente


            Dim result As New DataTable("TLP")
            result.Columns.Add(New DataColumn("n_tarjeta", GetType(String)))
            result.Columns.Add(New DataColumn("Desencriptado", GetType(String)))
            result.Columns.Add(New DataColumn("cod_usuario_pago", GetType(String)))
            result.Columns.Add(New DataColumn("CompaniaGral", GetType(String)))
            result.Columns.Add(New DataColumn("Identificador", GetType(String)))
            result.Columns.Add(New DataColumn("marca_num", GetType(String)))
            result.Columns.Add(New DataColumn("marca_funcion", GetType(String)))
            result.Columns.Add(New DataColumn("valida", GetType(Boolean)))
            result.Columns.Add(New DataColumn("leyenda", GetType(String)))
            result.Columns.Add(New DataColumn("borrar", GetType(String)))
            result.Columns.Add(New DataColumn("FecHoraLect", GetType(DateTime)))
            result.Columns.Add(New DataColumn("TpoMsg", GetType(String)))
            result.Columns.Add(New DataColumn("ClaseAutorizada", GetType(String)))
            result.Columns.Add(New DataColumn("Carril", GetType(String)))
            result.Columns.Add(New DataColumn("TpoMedio", GetType(String)))
            result.Columns.Add(New DataColumn("Secuencia", GetType(String)))
            result.Columns.Add(New DataColumn("VehInsertado", GetType(Boolean)))
            result.Columns.Add(New DataColumn("OrigCas", GetType(String)))
            result.Columns.Add(New DataColumn("OrigCar", GetType(Integer)))
            result.Columns.Add(New DataColumn("OrigFecHr", GetType(DateTime)))
            result.Columns.Add(New DataColumn("OrigTram", GetType(Integer)))
            result.Columns.Add(New DataColumn("OrigFolio", GetType(Integer)))
            result.Columns.Add(New DataColumn("Prioridad", GetType(Short)))
            result.Columns.Add(New DataColumn("TpoId", GetType(String)))
            result.Columns.Add(New DataColumn("MontoOpr", GetType(Decimal)))
            result.Columns.Add(New DataColumn("SaldoAnt", GetType(Decimal)))
            result.Columns.Add(New DataColumn("SaldoNvo", GetType(Decimal)))
            result.Columns.Add(New DataColumn("TipoTag", GetType(Integer)))
            result.Columns.Add(New DataColumn("OperadorTLP", GetType(Integer)))
            result.Columns.Add(New DataColumn("Estatus_IdIAV", GetType(Integer)))

            Dim row As DataRow
            row = result.NewRow()
            row("n_tarjeta") = tagID
            row("Desencriptado") = tagID
            row("cod_usuario_pago") = "IAV"
            row("CompaniaGral") = "PASE"
            row("Identificador") = "PASE"
            row("marca_num") = "0"
            row("marca_funcion") = "0"
            row("valida") = True
            row("leyenda") = ""
            row("borrar") = True
            row("FecHoraLect") = Now
            row("TpoMsg") = "1"
            row("ClaseAutorizada") = "1"
            row("Carril") = "1"
            row("TpoMedio") = "1"
            row("Secuencia") = "1"
            row("VehInsertado") = False
            row("OrigCas") = 1
            row("OrigCar") = 1
            row("OrigFecHr") = Now
            row("OrigTram") = 0
            row("OrigFolio") = 0
            row("Prioridad") = 0
            row("TpoId") = "N"
            row("MontoOpr") = 0
            row("SaldoAnt") = 0
            row("SaldoNvo") = 0
            row("TipoTag") = 0
            row("OperadorTLP") = 0
            row("Estatus_IdIAV") = 0
            result.Rows.Add(row)

            ' The filter uses the same tag just written, so the first match is the row added
            ' above.
            Dim fila As DataRow() = Nothing
            fila = result.Select("n_tarjeta='" & tagID & "'")

            If fila.Length <= 0 Then
                lblEstatus.Text = "Filas Tag:" & tagID & " no encontrado."
                Exit Sub
            End If

            Dim filaTLP As DataRow = fila(0)


            'No Aplica el Pago por tarjeta
            RealizarPago(0, msj, filaTLP)

        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' The payment code comes from the row's cod_usuario_pago and the tag from n_tarjeta, both
    ''' trimmed. The lookup and record therefore follow whatever code that read carries.
    ''' </summary>
    Public Sub RealizarPagoIAV_Manual(ByVal row As DataRow)

        Try
            LimpiarEstatus()
            Dim tagID As String = ""
            Dim tipoTarjeta As String = ""
            Dim nombreResidente As String = ""
            Dim filaTLP As DataRow = row
            _pagoID = filaTLP("cod_usuario_pago").ToString.Trim.TrimEnd.TrimStart
            lblTipoPago.Text = _pagoID
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)
            tagID = filaTLP("n_tarjeta").ToString.Trim.TrimEnd.TrimStart
            tipoTarjeta = "TLP"
            nombreResidente = ""

            lblTag.Text = tagID
            lblTipoTarjeta.Text = tipoTarjeta
            lblNombreResidente.Text = nombreResidente


            RealizarPago(0, tagID, filaTLP)



        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' For non-auditors, validation fills filaTag with the matching tag-read rows, and the first
    ''' one drives the payment. On failure, only the status message is set.
    ''' </summary>
    Public Sub SeleccionarTagTLLP(tagID As String)

        'valida vehiculo
        Dim msj As String = ""
        Dim filaTag() As DataRow = Nothing

        If Not _sesion.EsAuditor Then
            If Not EsVehiculoValidoIAV(msj, filaTag, tagID) Then
                lblEstatus.Text = msj
                Exit Sub
            End If
        End If

        'Realizar Pago
        RealizarPagoIAV_Manual(filaTag(0))

    End Sub

    ''' <summary>
    ''' Pays a scanned tag only after the field check passes and frmCarril's identifier check
    ''' returns "OK". After the balance call the code re-reads identificador, and anything but "OK"
    ''' is reported as an exception instead of paid.
    ''' </summary>
    Public Sub SeleccionarTagTLLPEscaneado(ByRef tagID As String)
        'valida vehiculo
        Dim msjError As String = ""
        Dim saldoCadena As String = ""
        Dim filaTag() As DataRow = Nothing

        If Not EsVehiculoValidoIAVEscaneado(msjError, filaTag, tagID) Then
            lblEstatus.Text = msjError
            Exit Sub
        End If

        Dim identificador As String = "NOTOK"
        identificador = frmCarril.EsIdentificadorTLPValido(saldoCadena, tagID, True)
        If identificador <> "OK" Then
            lblEstatus.Text = identificador
        Else
            _dataTable = New DataTable
            _dataTable = frmCarril.EsSaldoTLPValido(CDec(lblTarifa.Text), tagID, identificador)

            If identificador = "OK" Then
                'Realizar Pago
                RealizarPagoIAV_Manual_Escaneado(tagID, CDec(lblTarifa.Text))
            Else
                frmCarril.MostrarExcepcion("Tag:" & tagID & " Estatus:" & identificador, 2)

            End If
        End If


    End Sub

    ''' <summary>
    ''' Pays with code "TDC" or "TDD". RealizarPago then applies the bank commission, and the manual
    ''' card dialog when enabled. The tag shown is whatever the timer copied into the first tag box.
    ''' </summary>
    Public Sub RealizarPagoBancario(tipo As String)

        Try
            LimpiarEstatus()
            Dim tagID As String = ""
            Dim tipoTarjeta As String = ""
            Dim nombreResidente As String = ""
            _pagoID = tipo
            lblTipoPago.Text = tipo
            ObtenerTarifaEE(_pagoID, _sesion.TramoID, True)

            tagID = txtTagID1.Text
            tipoTarjeta = tipo
            nombreResidente = ""

            lblTag.Text = tagID
            lblTipoTarjeta.Text = tipoTarjeta
            lblNombreResidente.Text = nombreResidente
            RealizarPago(0, tagID)


        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    Private Sub Panel1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then moverForm()
    End Sub
    ''' <summary>
    ''' Handles the TLP label. "PSM" does nothing. "CHI" uses the manual tag flow for auditors and
    ''' the direct IAV payment otherwise, and "PLB", "PSL" and "PSB" use the manual tag flow.
    ''' </summary>
    Private Sub lblIAVE_Click(sender As Object, e As EventArgs) Handles lblTLP.Click

        CapturarFoto()

        Select Case _sesion.TipoTXT.ToUpper
            Case "PSM" 'Pago Sencillo Manual

            Case "CHI" 'chips
                If _sesion.EsAuditor Then

                    RealizarPagoTag_Manual()

                Else

                    RealizarPagoTag_ManualIAV()

                End If
            Case "PLB", "PSL", "PSB"
                RealizarPagoTag_Manual()
            Case Else
                lblEstatus.Text = "Tipo de pago no configurado."
        End Select

    End Sub

    Private Sub Panel2_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel2.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then moverForm()
    End Sub

    Private Sub Panel4_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then moverForm()
    End Sub

    Private Sub Panel3_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then moverForm()
    End Sub

    Private Sub btnOrigen_Click(sender As Object, e As EventArgs) Handles btnOrigen.Click
        RecalcularTarifaPorTramoOrigen()
    End Sub

    ''' <summary>
    ''' Auditors pay IAV with a placeholder tag. Everyone else goes through tag validation. The form
    ''' closes in both cases, and _lista is set only if a payment went through.
    ''' </summary>
    Private Sub lblIAV_Click(sender As Object, e As EventArgs) Handles lblIAV.Click

        CapturarFoto()

        If _sesion.EsAuditor Then
            txtTagID1.Text = "NOAPLICA0000"
            lblTag.Text = txtTagID1.Text
            RealizarPagoTag_ManualIAV()
            Me.Close()
            Exit Sub
        End If

        CobrarConTLP()
        Me.Close()
    End Sub

    ''' <summary>
    ''' More than 10 trimmed characters in the scan box count as a scanned tag, prefixed with "#".
    ''' Otherwise the first tag copied from the lane's reads is used.
    ''' </summary>
    Public Sub CobrarConTLP()

        If txtTagID.Text.Trim.Length > 10 Then
            Dim tagID As String = "#" + txtTagID.Text
            SeleccionarTagTLLPEscaneado(tagID)
        Else
            SeleccionarTagTLLP(txtTagID1.Text)
        End If

    End Sub

    Private Sub LimpiarTag()
        txtTagID1.Text = ""
        txtTagID2.Text = ""
        txtTagID3.Text = ""
        txtTagID4.Text = ""
        txtTagID5.Text = ""
    End Sub


    ''' <summary>
    ''' Mirrors frmCarril's five valid-tag labels into the boxes on every tick. The refresh icon is
    ''' shown only while the first box has a tag.
    ''' </summary>
    Private Sub tmrTitula_Tick(sender As Object, e As EventArgs) Handles tmrTitula.Tick

        txtTagID1.Text = frmCarril.lblTagValido0.Text
        If Not String.IsNullOrEmpty(txtTagID1.Text) Then
            PictureRefreshTLP.Visible = True
        Else
            PictureRefreshTLP.Visible = False
        End If

        txtTagID2.Text = frmCarril.lblTagValido1.Text
        txtTagID3.Text = frmCarril.lblTagValido2.Text
        txtTagID4.Text = frmCarril.lblTagValido3.Text
        txtTagID5.Text = frmCarril.lblTagValido4.Text
    End Sub

    Private Sub lblTDC_Click(sender As Object, e As EventArgs) Handles lblTDC.Click

        CapturarFoto()

        If Not EsVehiculoValidoTD() Then
            lblEstatus.Text = "Marcación no válida.TDC"
        Else
            RealizarPagoBancario("TDC")
        End If
    End Sub

    Private Sub lblTDD_Click(sender As Object, e As EventArgs) Handles lblTDD.Click

        CapturarFoto()

        If Not EsVehiculoValidoTD() Then
            lblEstatus.Text = "Marcación no válida.TDD"
        Else
            RealizarPagoBancario("TDD")
        End If

    End Sub

    Private Sub lblExe_Click(sender As Object, e As EventArgs) Handles lblExe.Click
        RealizarPagoEXE_Manual()
    End Sub


    Private Sub lblRPI_Click_1(sender As Object, e As EventArgs) Handles lblRPI.Click
        RealizarPagoRPI_Manual()
    End Sub

    Private Sub btnLimpiar_Click(sender As Object, e As EventArgs) Handles btnLimpiar.Click
        txtTagID.Text = ""
    End Sub

    Private Sub PictureTeclado_Click(sender As Object, e As EventArgs) Handles PictureTeclado.Click
        If Not PictureTeclado.Enabled Then
            Exit Sub
        End If
        ' The keypad is shown non-modal with this form as its argument. lblCancelar_Click finds it
        ' by name to close it.
        Dim frmT As New frmTecladoPago(Me)
        PictureTeclado.Visible = False
        frmT.Show()

    End Sub

    Private Sub txtTagID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTagID.GotFocus
        CType(sender, TextBox).BackColor = Drawing.Color.LightGoldenrodYellow
        _objetoTextBox = sender
    End Sub

    Private Sub PictureRefreshTLP_Click(sender As Object, e As EventArgs) Handles PictureRefreshTLP.Click
        ' Asks frmCarril to drop a tag only when one of boxes 2–5 holds a tag. A single tag in the
        ' first box does nothing.
        If txtTagID2.Text <> "" Or txtTagID3.Text <> "" Or txtTagID4.Text <> "" Or txtTagID5.Text <> "" Then
            frmCarril.EliminarTag()
        End If

    End Sub

    Private Sub txtTagID_TextChanged(sender As Object, e As EventArgs) Handles txtTagID.TextChanged

        ' Reaching 12 characters triggers the IAV charge as if the label were clicked, so a scan
        ' of full length pays and closes the form.
        If txtTagID.Text.Length >= 12 Then
            lblIAV_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Closes without a payment, so _lista stays Nothing.
    ''' </summary>
    Private Sub PictureCerrar_Click(sender As Object, e As EventArgs) Handles PictureCerrar.Click
        Limpiar(String.Empty)
        Close()
    End Sub

    ''' <summary>
    ''' Does nothing unless the session asks for photos. TomoFoto is set to False first and becomes
    ''' True only when the capture dialog is not cancelled. The dialog's picture boxes are disposed
    ''' after their image is handed to _foto.
    ''' </summary>
    Private Sub CapturarFoto()


        Try


            If Not _sesion.TomarFoto Then

                Exit Sub

            End If

            _rutaFoto = ""

            txtFotoVehiculo.Text = ""
            _sesion.TomoFoto = False

            _foto.Dispose()
            Dim frmFoto As New frmCapturaFoto(_sesion)

            frmFoto.ShowDialog()

            If Not frmFoto._cancelado Then
                Dim aleatorio As String = "_" & Now.Year.ToString.PadLeft(2, "4") & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & Now.Hour.ToString.PadLeft(2, "0") & Now.Minute.ToString.PadLeft(2, "0") & Now.Second.ToString.PadLeft(2, "0") & _sesion.CasetaID & _sesion.CarrilID & _sesion.Cuerpo

                _foto.Image = frmFoto.foto.Image
                _sesion.TomoFoto = True

                frmFoto.foto.Dispose()
                frmFoto.foto.Image = Nothing
                frmFoto.PictureOriginal.Dispose()
                frmFoto.PictureOriginal.Image = Nothing
            End If
        Catch ex As Exception
            lblEstatus.Text = ex.Message

        End Try

    End Sub

#End Region

#Region "Llamadas Api"
    ''' <summary>
    ''' Win32 functions from user32 that moverForm uses to drag the window.
    ''' </summary>
    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" _
    (ByVal hWnd As IntPtr, ByVal wMsg As Integer,
     ByVal wParam As Integer, ByVal lParam As Integer)

#End Region


End Class
