' Runs one card charge for a caller through the shared Program.cpIntegraEMV object and hands the
' outcome back in the public _listaEstatus list. The constructor receives the amount and
' reference, and the Load handler copies credentials and settings into Program's shared fields.
' CmdLeer reads the card and fills the card fields, which is what enables CmdEnviar. CmdEnviar
' sends the sale, re-sends it once if DCC applies, captures a signature on approval, records the
' result, ends the operation and closes the form. Option Compare Text makes every string "=" and
' Select Case comparison here case-insensitive, including the match on the response text
' "approved".
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Xml
Imports cpIntegraEMV
Imports System.Text

Public Class frmTPV

#Region "declaracion de variables"
    ''' <summary>
    ''' Merchant and customer copies of the voucher; set only when the response carries a separate
    ''' customer voucher, cleared before each read and send, and checked by imprVoucher to decide
    ''' between one message box and two.
    ''' </summary>
    Dim VComercio As String
    Dim VCliente As String
    ''' <summary>
    ''' One XML viewer is created with the form and reused on every CmdXML click.
    ''' </summary>
    Dim frmxml As New frmXML
    ''' <summary>
    ''' Raw response XML stored after each send; stays empty until a send has completed.
    ''' </summary>
    Dim XML As String = ""
    ''' <summary>
    ''' Copied from txtCvvAmex when the send starts and passed as the last security argument to
    ''' every send routine.
    ''' </summary>
    Dim cvvAmex As String = ""
    ''' <summary>
    ''' Filled from the response operation number just before the signature is saved, so it holds
    ''' the last saved operation.
    ''' </summary>
    Dim numeroOperacion As String = ""
    Dim messageToken As String = ""
    ''' <summary>
    ''' Currency text handed to the send routines; chosen in CmdEnviar_Click from either the library
    ''' or txtCurrency.
    ''' </summary>
    Dim descripcionMoneda As String = ""
    Dim _frmCarril As frmCarril
    'DCC
    Dim PoCode As String
    Dim PoImporte As String
    Dim PoUrl As String
    Dim SUrl As String
    Dim respuesta As String
    Dim strCodeCupon As String
    Dim isCuponMultiple As Boolean
    ''' <summary>
    ''' Both are built by cargarReenvioVoucher in the constructor; this class only creates and
    ''' configures them.
    ''' </summary>
    Dim _reimpresionVoucher As ucReOut
    Dim tabReenvio As TabPage
    ''' <summary>
    ''' Caller's input list; Load reads index 0 as the amount and index 1 as the reference, so it
    ''' must hold at least two entries.
    ''' </summary>
    Dim _listaParametros As New ArrayList
    ''' <summary>
    ''' Result list the caller reads after the form closes; it is replaced with a new empty list on
    ''' load, after each read and on cancel, so only the last send's entries survive.
    ''' </summary>
    Public _listaEstatus As New ArrayList
#End Region

#Region "constructor formulario"
    ''' <summary>
    ''' The re-send tab is built before the list is stored; nothing reads the list until the Load
    ''' event.
    ''' </summary>
    Public Sub New(ByVal lista As ArrayList)

        ' Llamada necesaria para diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        cargarReenvioVoucher()
        'agregar lista al formulario
        _listaParametros = lista

    End Sub
#End Region

#Region "declaracion funciones"
    ''' <summary>
    ''' Builds the re-send control and wraps it in its own tab page with fixed sizes; the control is
    ''' placed at the tab's default location.
    ''' </summary>
    Private Sub cargarReenvioVoucher()
        _reimpresionVoucher = New ucReOut()
        _reimpresionVoucher.BorderStyle = System.Windows.Forms.BorderStyle.None
        _reimpresionVoucher.Margin = New System.Windows.Forms.Padding(11)
        _reimpresionVoucher.Name = "ucReenvio"
        _reimpresionVoucher.Size = New System.Drawing.Size(1311, 665)
        tabReenvio = New System.Windows.Forms.TabPage
        tabReenvio.Controls.Add(_reimpresionVoucher)
        tabReenvio.Name = "tabReenvio"
        tabReenvio.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        tabReenvio.Size = New System.Drawing.Size(1758, 581)
        tabReenvio.TabIndex = 2
        tabReenvio.Text = "Reenvío digital"
        tabReenvio.UseVisualStyleBackColor = True
    End Sub
    ''' <summary>
    ''' Validates the inputs, clears the previous card and voucher data, configures URL and
    ''' currency, then starts the card read for the entered amount and reads the outcome back from
    ''' the chk* properties.
    ''' </summary>
    Private Sub LeeTarjeta()

        ' Read is disabled before validation so a second click cannot start another read while the
        ' message box is open.
        CmdLeer.Enabled = False
        Dim operativa As String = "Venta Banda"
        ' CmdEnviar_Click dispatches on this shared value, so it decides which send routine runs
        ' later.
        Program.tabSelected = "Venta Banda"
        If validaBandax(Program.tabSelected) Then
            tmrDisplay.Enabled = True
            CmdEnviar.Enabled = False
            CmdVoucher.Enabled = False
            CmdLeer.Enabled = False
            CmdXML.Enabled = False
            CmdCancel.Enabled = True
            VComercio = ""
            VCliente = ""
            TxtVoucher.Text = ""
            TxtParametros.Text = ""
            NumTdc.Text = ""
            NomTdc.Text = ""
            Mes.Text = ""
            Anio.Text = ""
            txtTraksVales.Text = ""
            txtBanco.Text = ""
            txtMarca.Text = ""
            txtProducto.Text = ""
            txtCB.Text = ""
            txtInstrumento.Text = ""
            ' URL and pop-up setting are pushed before the currency, and the currency before the
            ' read, so the read uses both.
            Program.cpIntegraEMV.dbgSetUrl(Program.Url)
            Program.cpIntegraEMV.dbgHidePopUp(Program.HidePPMoneda)
            ' With the currency pop-up shown, the library's own sale currency is applied; when it
            ' is hidden, the code in txtCurrency is used.
            If Program.HidePPMoneda = False Then
                Program.cpIntegraEMV.EstableceTipoMoneda(Program.cpIntegraEMV.ObtieneMonedaVtaPropiaBanda)
            Else
                Program.cpIntegraEMV.dbgSetCurrency(txtCurrency.Text)
            End If
            ' The amount is passed as text; the timer keeps copying the device display into
            ' txtDisplay while the read runs.
            Program.cpIntegraEMV.dbgStartTxEMV(txtTx_Amount.Text)
            tmrDisplay.Enabled = True

            ' An empty error code is the only success test for the read; any text there sends
            ' control to the failure path.
            If Program.cpIntegraEMV.chkPp_CdError = "" Then

                Dim Merchant As String
                NumTdc.Text = Program.cpIntegraEMV.chkCc_Number
                NomTdc.Text = Program.cpIntegraEMV.chkCc_Name
                Mes.Text = Program.cpIntegraEMV.chkCc_ExpMonth
                Anio.Text = Program.cpIntegraEMV.chkCc_ExpYear
                ' The merchant affiliation is chosen from the operation type; the check box
                ' decides whether it lands in TxtVoucher or txtMerchant.
                Merchant = Program.cpIntegraEMV.dbgGetMerchantBanda(txtOperType.Text)
                If chbHideMerchant.Checked = True Then
                    TxtVoucher.Text = Merchant
                Else
                    txtMerchant.Text = Merchant
                End If
                ' Without a merchant in txtMerchant the charge cannot be sent, so the buttons
                ' return to the pre-read state and LecturaCorrecta is skipped.
                If txtMerchant.Text = "" Then
                    MessageBox.Show("No existen afiliaciones configuradas para el comercio")
                    CmdLeer.Enabled = True
                    CmdEnviar.Enabled = False
                    CmdVoucher.Enabled = False
                    CmdXML.Enabled = False
                    CmdCancel.Enabled = False
                    Exit Sub
                End If
                LecturaCorrecta()
            Else
                ' Error code and description from the read are written to the parameters box
                ' before the failure state is set.
                TxtParametros.Text = " DescError = " & Program.cpIntegraEMV.chkPp_CdError & " CodError =  " & Program.cpIntegraEMV.chkPp_DsError & ""
                LecturaNoCorrecta()
            End If
        End If

    End Sub
    ''' <summary>
    ''' After a good read only send and cancel are usable; send is made visible here because Load
    ''' hides it.
    ''' </summary>
    Private Sub LecturaCorrecta()

        CmdLeer.Enabled = False
        CmdEnviar.Enabled = True
        CmdEnviar.Visible = True
        CmdVoucher.Enabled = False
        CmdXML.Enabled = False
        CmdCancel.Enabled = True
        txtDisplay.AppendText("Lectura correcta, realizar cobro.")

    End Sub
    ''' <summary>
    ''' Failure state: only reading again and cancel remain available.
    ''' </summary>
    Private Sub LecturaNoCorrecta()

        CmdLeer.Enabled = True
        CmdEnviar.Enabled = False
        CmdVoucher.Enabled = False
        CmdXML.Enabled = False
        CmdCancel.Enabled = True
        txtDisplay.AppendText("Lectura incorrecta.")

    End Sub
    ''' <summary>
    ''' After an approval voucher reprint and XML viewing become available; send stays off so the
    ''' same charge cannot be sent twice.
    ''' </summary>
    Private Sub CobroExitoso()

        CmdLeer.Enabled = True
        CmdEnviar.Enabled = False
        CmdVoucher.Enabled = True
        CmdVoucher.Visible = True
        CmdXML.Enabled = True
        CmdCancel.Enabled = True

    End Sub
    ''' <summary>
    ''' Same arguments as the direct sale plus txtOptional; the result is read afterwards through
    ''' the getRsp* properties.
    ''' </summary>
    Private Sub EjecutaCheckInBanda()

        Program.cpIntegraEMV.sndCheckInEMV(Program.User, Program.Pass, Program.UsrTrx, Program.Company, Program.Branch, Program.Country, cbxType.Text, txtMerchant.Text, txtRef.Text, txtOperType.Text, descripcionMoneda, txtOptional.Text, cvvAmex)

    End Sub
    ''' <summary>
    ''' Sends the direct sale with the stored credentials, card type, merchant, reference, operation
    ''' type, currency and security code; the response is read later through getRsp*.
    ''' </summary>
    Private Sub EjecutaCobroBanda()

        Program.cpIntegraEMV.sndVtaDirectaEMV(Program.User, Program.Pass,
                                              Program.UsrTrx, Program.Company,
                                              Program.Branch, Program.Country,
                                              cbxType.Text, txtMerchant.Text,
                                              txtRef.Text, txtOperType.Text, descripcionMoneda, cvvAmex)
    End Sub
    ''' <summary>
    ''' Pre-sale with tip, adding waiter, shift, optional text and table number to the sale
    ''' arguments.
    ''' </summary>
    Private Sub EjecutaPreventaPropina()

        Dim numeroMesa As String = txtMesa.Text
        Program.cpIntegraEMV.sndPreventaPropinaEMV(Program.User, Program.Pass, Program.UsrTrx, Program.Company, Program.Branch, Program.Country, cbxType.Text, txtMerchant.Text, txtRef.Text, txtOperType.Text, descripcionMoneda, txtWaiter.Text, txtShifts.Text, txtOptional.Text, cvvAmex, numeroMesa)

    End Sub
    ''' <summary>
    ''' When the device reports printer flag "1" it prints TxtVoucher itself; otherwise the voucher
    ''' is shown in message boxes, merchant copy then customer copy when VCliente is set, or
    ''' TxtVoucher alone.
    ''' </summary>
    Private Sub imprVoucher()
        'Impresion de voucher de dispositivo, debido a que la impresora del comercio no imprimia
        If Program.cpIntegraEMV.chkPp_Printer = "1" Then

            Dim Toprint As String = TxtVoucher.Text
            Program.cpIntegraEMV.dbgPrintVoucher(Toprint)
        Else
            If VCliente <> "" Then
                MessageBox.Show(VComercio)
                MessageBox.Show(VCliente)
            Else
                MessageBox.Show(TxtVoucher.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when reference, operation type, amount and currency are all filled;
    ''' operativa is set to "Venta Banda" on entry, so that branch decides the result.
    ''' </summary>
    Private Function validaBandax(ByVal operativa As String) As Boolean
        Dim res As Boolean = False
        operativa = "Venta Banda"
        ' This first check covers the fields every operation needs and leaves before cbxType is
        ' touched.
        If txtRef.Text = "" Or txtOperType.Text = "" Or txtTx_Amount.Text = "" Or txtCurrency.Text = "" Then
            MessageBox.Show("Ingrese la información solicitada")
            res = False
            Return res
        End If
        ' Forces the card type sent by every send routine, so the field is never empty when the
        ' Select runs.
        cbxType.Text = "V/MC"
        Select Case operativa

            Case "Venta Banda"
                If txtRef.Text = "" Or txtOperType.Text = "" Or cbxType.Text = "" Or txtTx_Amount.Text = "" Or txtCurrency.Text = "" Then
                    MessageBox.Show("Ingrese la información solicitada")
                    res = False
                    Exit Select
                Else : res = True
                End If
            ' Check-in also requires txtOptional.
            Case "Checkin Banda"
                If txtRef.Text = "" Or txtOperType.Text = "" Or cbxType.Text = "" Or txtTx_Amount.Text = "" Or txtCurrency.Text = "" Or txtOptional.Text = "" Then
                    MessageBox.Show("Ingrese la información solicitada")
                    res = False
                    Exit Select
                Else : res = True
                End If
            ' Consumption also requires optional text, table, shift and waiter.
            Case "Consumo"
                If txtRef.Text = "" Or txtOperType.Text = "" Or cbxType.Text = "" Or txtTx_Amount.Text = "" Or txtCurrency.Text = "" Or txtOptional.Text = "" Or txtMesa.Text = "" Or txtShifts.Text = "" Or txtWaiter.Text = "" Then
                    MessageBox.Show("Ingrese la información solicitada")
                    res = False
                    Exit Select
                Else : res = True
                End If
        End Select
        Return res
    End Function

#End Region


#Region "funciones transaccionales"
    ''' <summary>
    ''' The status list is cleared after the read, so a new send starts from an empty result.
    ''' </summary>
    Private Sub CmdLeer_Click(sender As Object, e As EventArgs) Handles CmdLeer.Click
        LeeTarjeta()
        _listaEstatus = New ArrayList()
    End Sub
    ''' <summary>
    ''' Sends the charge, handles DCC, reads the response, captures the signature when approved,
    ''' fills _listaEstatus with the outcome and always closes the form, even after an exception.
    ''' </summary>
    Private Sub CmdEnviar_Click(sender As Object, e As EventArgs) Handles CmdEnviar.Click
        lblTexto.Text = "Procesando cobro, favor de esperar.."
        Program.tabSelected = "Venta Banda"
        Try
            VComercio = ""
            VCliente = ""
            CmdEnviar.Enabled = False
            CmdVoucher.Enabled = False
            CmdLeer.Enabled = False
            CmdXML.Enabled = False
            TxtVoucher.Text = ""
            TxtParametros.Text = ""
            ' The security code is taken at send time, so edits made after the read still count.
            cvvAmex = txtCvvAmex.Text
            ' Mail controls stay hidden unless a signature is saved below.
            txtMail.Visible = False
            lblMail.Visible = False
            btnMail.Visible = False
            chbMailAutomatico.Visible = False
            ' Currency rule: hidden pop-up uses txtCurrency; otherwise the library currency is
            ' used if non-empty. For example, if GetTipoMoneda returns "", descripcionMoneda falls
            ' back to txtCurrency.Text.
            If Program.HidePPMoneda = True Then
                descripcionMoneda = txtCurrency.Text
            Else
                If Program.cpIntegraEMV.GetTipoMoneda <> "" Then
                    descripcionMoneda = Program.cpIntegraEMV.GetTipoMoneda
                Else
                    descripcionMoneda = txtCurrency.Text
                End If
            End If
            ' tabSelected was just set to "Venta Banda", so this dispatch runs EjecutaCobroBanda.
            Select Case Program.tabSelected
                Case "Venta Banda"
                    EjecutaCobroBanda()
                Case "Checkin Banda"
                    EjecutaCheckInBanda()
                Case "Consumo"
                    EjecutaPreventaPropina()
            End Select

            txtDisplay.Text = Program.cpIntegraEMV.dbgGetDisplay()

            ' When DCC applies, the DCC data is stored for frmDCC, the modal form sets
            ' Program.TypeDCC, and the type is set before the transaction restarts with
            ' Program.TxAmount; the same operation is then sent again.
            If Program.cpIntegraEMV.aplicaDCC Then
                tmrDisplay.Enabled = True
                Program.infoDCC = Program.cpIntegraEMV.ObtieneDatosDCC
                Dim frm As New frmDCC
                frm.ShowDialog()
                Program.cpIntegraEMV.SetTipoDCC(Program.TypeDCC)

                'ReEnvia con DCC
                Program.cpIntegraEMV.dbgStartTxEMV_DCC(Program.TxAmount, True)
                Select Case Program.tabSelected
                    Case "Venta Banda"
                        EjecutaCobroBanda()
                    Case "Checkin Banda"
                        EjecutaCheckInBanda()
                    Case "Consumo"
                        EjecutaPreventaPropina()
                End Select
            End If
            ' Display is reread after the possible second send so it shows the final state.
            txtDisplay.Text = Program.cpIntegraEMV.dbgGetDisplay()

            messageToken = ""
            ' Response text drives the outcome; any text other than approved, denied or error,
            ' including an empty one, falls to Case Else.
            Select Case Program.cpIntegraEMV.getRspDsResponse

                Case "approved"
                    TxtParametros.Text = Program.cpIntegraEMV.getRspDsResponse() & " NOperacion = " & Program.cpIntegraEMV.getRspOperationNumber() & " NAutorizacion = " & Program.cpIntegraEMV.getRspAuth() & " CDResp = " & Program.cpIntegraEMV.getRspCdResponse() & " Ref = " & Program.cpIntegraEMV.getTx_Reference() & " Arqc = " & Program.cpIntegraEMV.getRspArqc() & " Aid = " & Program.cpIntegraEMV.getRspAppid() & " AidLabel = " & Program.cpIntegraEMV.getRspAppidlabel() & ""
                    TxtVoucher.Text = Program.cpIntegraEMV.getRspVoucher
                    If Program.cpIntegraEMV.getRspVoucherCliente <> "" Then
                        VComercio = Program.cpIntegraEMV.getRspVoucherComercio
                        VCliente = Program.cpIntegraEMV.getRspVoucherCliente & Program.cpIntegraEMV.getRspFeTxLeyenda
                    End If
                    ' Card number is kept before the fields are cleared; it is reused in the
                    ' summary text and as the last list entry.
                    Dim MSK As String = NumTdc.Text
                    NumTdc.Text = ""
                    Mes.Text = ""
                    Anio.Text = ""
                    NomTdc.Text = ""
                    ' Voucher output happens before the buttons switch to the success state.
                    imprVoucher()
                    CobroExitoso()
                    ' Text shown on the signature pad, one item per line separated by vbLf.
                    Dim StrBuilder As New System.Text.StringBuilder
                    StrBuilder.Append("Folio: " + Program.cpIntegraEMV.getRspOperationNumber)
                    StrBuilder.Append(vbLf + "Auth: " + Program.cpIntegraEMV.getRspAuth)
                    StrBuilder.Append(vbLf + "Importe: " + Program.cpIntegraEMV.getTx_Amount())
                    StrBuilder.Append(vbLf + "Fecha: " + Program.cpIntegraEMV.getRspDate)
                    StrBuilder.Append(vbLf + "Merchant: " + Program.cpIntegraEMV.getRspDsMerchant)
                    StrBuilder.Append(vbLf + " ")
                    StrBuilder.Append(vbLf + "___________________")
                    StrBuilder.Append(vbLf + "FIRMA DIGITALIZADA:")
                    Dim CancelarSolicitudInsertada As Boolean = False
                    Dim ValidaSinFirma As Boolean = False
                    Dim strRutaNes As String = String.Empty
                    Dim strFirmaHex As String = String.Empty
                    Dim URL As String = Program.Url
                    'Validar si con NIP no debe pedir Firma
                    If Program.cpIntegraEMV.chkCc_IsPin.Equals("01") Then
                        CancelarSolicitudInsertada = True
                    End If
                    ' No-signature validation is asked only when the voucher carries the
                    ' "Autorizado sin Firma" marker and no PIN was used.
                    If Program.cpIntegraEMV.getRspVoucher.Contains("@cnn Autorizado sin Firma ") AndAlso CancelarSolicitudInsertada = False Then
                        ValidaSinFirma = True
                    End If
                    ' Touch devices capture through ObtieneFirmaPanel and report failure in the
                    ' Error property; other devices use sndObtieneFirmaPanel, whose returned text
                    ' contains "Error" on failure. Both save through sndGuardaFirmaPanel with URL,
                    ' operation number and device serial.
                    If Program.cpIntegraEMV.EsTouch Then
                        Program.cpIntegraEMV.ObtieneFirmaPanel(StrBuilder.ToString)
                        If String.IsNullOrEmpty(Program.cpIntegraEMV.Error) Then
                            strFirmaHex = Program.cpIntegraEMV.TextoHEXFirmaPanel()
                            numeroOperacion = Program.cpIntegraEMV.getRspOperationNumber()
                            If Program.cpIntegraEMV.sndGuardaFirmaPanel(strFirmaHex, URL, numeroOperacion, Program.cpIntegraEMV.chkPp_Serial) Then
                                txtMail.Visible = True
                                lblMail.Visible = True
                                btnMail.Visible = True
                                chbMailAutomatico.Visible = False
                            Else
                                MessageBox.Show("No se pudo guardar la firma correctamente")
                            End If
                        Else
                            MessageBox.Show("No se pudo obtener la firma desde el dispositivo" & Program.cpIntegraEMV.Error)
                        End If
                    Else
                        ' Devices that neither are touch nor support a signature panel skip
                        ' capture, and the mail controls stay hidden.
                        If Program.cpIntegraEMV.getRspSoportaFirmaPanel() Then
                            strFirmaHex = Program.cpIntegraEMV.sndObtieneFirmaPanel(False, StrBuilder.ToString, Program.cpIntegraEMV.getRspVoucher, CancelarSolicitudInsertada, Program.cpIntegraEMV.chkPp_Trademark, 1, ValidaSinFirma)
                            If Not strFirmaHex.Contains("Error") Then
                                numeroOperacion = Program.cpIntegraEMV.getRspOperationNumber()
                                If Program.cpIntegraEMV.sndGuardaFirmaPanel(strFirmaHex, URL, numeroOperacion, Program.cpIntegraEMV.chkPp_Serial) Then
                                    txtMail.Visible = True
                                    lblMail.Visible = True
                                    btnMail.Visible = True
                                    chbMailAutomatico.Visible = True
                                Else
                                    MessageBox.Show("No se pudo guardar la firma correctamente")
                                End If
                            Else
                                MessageBox.Show("No se pudo obtener la firma desde el dispositivo" & Program.cpIntegraEMV.Error)
                            End If
                        End If
                    End If

                    '***Salida de transaccion exitosa
                    _listaEstatus.Add(1) 'TransaccionExitosa
                    _listaEstatus.Add("Exitoso")        'Estatus
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDsResponse)     'DsResponse
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspOperationNumber)         'NoOperacion
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAuth)           'NoAutorizacion
                    _listaEstatus.Add(Program.cpIntegraEMV.getTx_Reference)      'Referencia Tx_Reference
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspArqc)            'Arqc
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAppid)           'Appd
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAppidlabel)      'AppIdLabel
                    _listaEstatus.Add(Program.cpIntegraEMV.getTx_Amount)          'Tx_Amount
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDate)            'RspDate
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDsMerchant)      'RsDsMerchant
                    _listaEstatus.Add("OK")                                 'Envio del ticket
                    _listaEstatus.Add(TxtVoucher.Text)                   'Ticket PV
                    'se asignan las variables
                    Dim transaccion As String = "Operación con Exito" & vbCrLf &
                                               "Referencia:" & Program.cpIntegraEMV.getTx_Reference & vbCrLf &
                                               "Monto:" & Program.cpIntegraEMV.getTx_Amount & "Numero de Operación: " & Program.cpIntegraEMV.getRspOperationNumber & vbCrLf &
                                               "Numero de Autorización: " & Program.cpIntegraEMV.getRspAuth & vbCrLf &
                                               "Tipo de Tarjeta:" & Program.cpIntegraEMV.getRspAppidlabel & vbCrLf &
                                               "Número de Tarjeta:" & MSK & vbCrLf &
                                               "Fecha de operación:" & Program.cpIntegraEMV.getRspDate
                    _listaEstatus.Add(transaccion)
                    _listaEstatus.Add(MSK)
                    lblTexto.Text = transaccion

                Case "denied"
                    TxtParametros.Text = Program.cpIntegraEMV.getRspDsResponse() & " NOperacion = " & Program.cpIntegraEMV.getRspOperationNumber() & " CDResp = " & Program.cpIntegraEMV.getRspCdResponse() & " Ref = " & Program.cpIntegraEMV.getTx_Reference() & vbCrLf & Program.cpIntegraEMV.getRspFriendlyResponse & ""
                    LecturaNoCorrecta()
                    ' The denied branch keeps the card fields on screen; only the error and Else
                    ' branches clear them.
                    Dim strNumTarjeta As String = NumTdc.Text
                    'Salida de la transaccion
                    _listaEstatus.Add(0) 'TransaccionFalla
                    _listaEstatus.Add("NOTOK")        'Estatus
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDsResponse)     'DsResponse
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspOperationNumber)         'NoOperacion
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAuth)           'NoAutorizacion
                    _listaEstatus.Add(Program.cpIntegraEMV.getTx_Reference)      'Referencia Tx_Reference
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspArqc)            'Arqc
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAppid)           'Appd
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAppidlabel)      'AppIdLabel
                    _listaEstatus.Add(Program.cpIntegraEMV.getTx_Amount)          'Tx_Amount
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDate)            'RspDate
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDsMerchant)      'RsDsMerchant
                    _listaEstatus.Add(TxtParametros.Text)                     'DsResponseDetallado
                    _listaEstatus.Add("")                                       'Envio del Ticket del comercio
                    Dim transaccion As String = "Tarjeta declinada." & vbCrLf &
                                                "No se realizó ningún cargo a su tarjeta" & vbCrLf &
                                                "La operación fue rechazada por su banco emisor." & vbCrLf &
                                                " de intentar con otra Tarjeta."
                    _listaEstatus.Add(transaccion)                               'Mensaje a imprimir de la pantalla
                    _listaEstatus.Add(strNumTarjeta)

                    lblTexto.Text = transaccion

                Case "error"
                    TxtParametros.Text = Program.cpIntegraEMV.getRspDsResponse() & " DescError = " & Program.cpIntegraEMV.getRspDsError() & " CodError =  " & Program.cpIntegraEMV.getRspCdError() & vbCrLf & Program.cpIntegraEMV.getRspFriendlyResponse & ""
                    ' Card number is saved before the fields are cleared, so the list still ends
                    ' with it.
                    Dim strNumTarjeta As String = NumTdc.Text
                    NumTdc.Text = ""
                    NomTdc.Text = ""
                    Mes.Text = ""
                    Anio.Text = ""
                    LecturaNoCorrecta()
                    'Salida de la transaccion
                    _listaEstatus.Add(0) 'TransaccionFalla
                    _listaEstatus.Add("NOTOK")        'Estatus
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDsResponse)     'DsResponse
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspOperationNumber)         'NoOperacion
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAuth)           'NoAutorizacion
                    _listaEstatus.Add(Program.cpIntegraEMV.getTx_Reference)      'Referencia Tx_Reference
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspArqc)            'Arqc
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAppid)           'Appd
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAppidlabel)      'AppIdLabel
                    _listaEstatus.Add(Program.cpIntegraEMV.getTx_Amount)          'Tx_Amount
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDate)            'RspDate
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDsMerchant)      'RsDsMerchant
                    _listaEstatus.Add(TxtParametros.Text)                     'DsResponseDetallado
                    _listaEstatus.Add("")                                       'Envio del Ticket del comercio
                    Dim transaccion As String = "Ocurrió un error al realizar el cobro." & vbCrLf &
                                                "No se realizó ningún cargo a su tarjeta" & vbCr &
                                                 "Descripción:" & Program.cpIntegraEMV.getRspDsError()
                    _listaEstatus.Add(transaccion)                               'Mensaje a imprimir de la pantalla
                    _listaEstatus.Add(strNumTarjeta)

                    lblTexto.Text = transaccion

                Case Else
                    ' Any other response is reported as a connection problem; the library error
                    ' description is appended to both the screen text and the list.
                    Dim strNumTarjeta As String = NumTdc.Text
                    NumTdc.Text = ""
                    NomTdc.Text = ""
                    Mes.Text = ""
                    Anio.Text = ""
                    TxtParametros.Text = "Ocurrio un problema de conexion" & Program.cpIntegraEMV.getRspDsError
                    LecturaNoCorrecta()
                    'Salida de la transaccion
                    _listaEstatus.Add(0) 'TransaccionFalla
                    _listaEstatus.Add("NOTOK")        'Estatus
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDsResponse)     'DsResponse
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspOperationNumber)         'NoOperacion
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAuth)           'NoAutorizacion
                    _listaEstatus.Add(Program.cpIntegraEMV.getTx_Reference)      'Referencia Tx_Reference
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspArqc)            'Arqc
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAppid)           'Appd
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspAppidlabel)      'AppIdLabel
                    _listaEstatus.Add(Program.cpIntegraEMV.getTx_Amount)          'Tx_Amount
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDate)            'RspDate
                    _listaEstatus.Add(Program.cpIntegraEMV.getRspDsMerchant)      'RsDsMerchant
                    _listaEstatus.Add("Ocurrio un problema de conexion" & Program.cpIntegraEMV.getRspDsError)  'DsResponseDetallado
                    _listaEstatus.Add("")                                       'Envio del Ticket del comercio
                    Dim transaccion As String = "Ocurrió un problema de conexión al realizar el cobro." & vbCrLf &
                                                "No se realizó ningún cargo a su tarjeta" & vbCr &
                                                "Descripción:" & Program.cpIntegraEMV.getRspDsError()
                    _listaEstatus.Add(transaccion)                               'Mensaje a imprimir de la pantalla
                    _listaEstatus.Add(strNumTarjeta)

                    lblTexto.Text = transaccion

            End Select
            ' Runs after every response branch: keep the XML, stop display polling, end the
            ' operation, reset the withdrawal fields and clear DCC data for the next charge.
            XML = Program.cpIntegraEMV.getRspXML
            tmrDisplay.Enabled = False
            Program.cpIntegraEMV.dbgEndOperation()
            lblMontoRetiro.Visible = False
            txtMontoRetiro.Text = "0"
            txtMontoRetiro.Visible = False
            Program.cpIntegraEMV.dbgClearDCC()
        Catch ex As Exception
            Program.cpIntegraEMV.dbgEndOperation()
            Program.cpIntegraEMV.dbgCancelOperation()
        End Try
        ' The form closes after every send, approved or not; the caller then reads _listaEstatus.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reprint uses the same rules as the automatic print after an approval.
    ''' </summary>
    Private Sub CmdVoucher_Click(sender As Object, e As EventArgs) Handles CmdVoucher.Click
        imprVoucher()
    End Sub
    ''' <summary>
    ''' Polling stops before the cancel call, then the buttons return to the ready-to-read state and
    ''' the result list is emptied, so the caller sees no result.
    ''' </summary>
    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        CmdCancel.Enabled = False
        tmrDisplay.Enabled = False
        Program.cpIntegraEMV.dbgCancelOperation()
        CmdLeer.Enabled = True
        CmdCancel.Enabled = True
        CmdVoucher.Enabled = False
        CmdXML.Enabled = False
        txtMail.Visible = False
        lblMail.Visible = False
        btnMail.Visible = False
        CmdEnviar.Enabled = False
        chbMailAutomatico.Visible = False
        _listaEstatus = New ArrayList()
    End Sub
#End Region


#Region "funciones propias del form"
    ''' <summary>
    ''' setValues runs first so credentials and URL are in Program before anything is sent; then the
    ''' amount and reference from the caller are shown, and send and voucher stay hidden until a
    ''' good read.
    ''' </summary>
    Private Sub frmTPV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Program.cpIntegraEMV.dbgSetActivateMagtek(True)
        setValues()  'Se obtienen los valores iniciales
        'Se rellenan datos del importe a cobrar
        lblImporte.Text = _listaParametros(0)
        txtTx_Amount.Text = _listaParametros(0)
        txtRef.Text = _listaParametros(1)
        _listaEstatus = New ArrayList()
        CmdEnviar.Visible = False
        CmdVoucher.Visible = False
    End Sub
    ''' <summary>
    ''' Copies credentials, company, branch and country from the library into Program's shared
    ''' fields that every send routine reads, sets the library URL and timeout, and loads the
    ''' payment and feature flags.
    ''' </summary>
    Private Sub setValues()
        'Obtener valores Tx_UsrTrx
        Program.User = Program.cpIntegraEMV.dbgGetUser
        Program.Pass = Program.cpIntegraEMV.dbgGetPass
        Program.Company = Program.cpIntegraEMV.dbgGetId_Company()
        Program.Branch = Program.cpIntegraEMV.dbgGetId_Branch()
        Program.Country = Program.cpIntegraEMV.dbgGetCountry()

        Dim strDirectory As String = Program.Url

        Program.cpIntegraEMV.dbgSetUrl(strDirectory)
        Program.resProductos = Program.cpIntegraEMV.dbgGetResProductos
        Dim assemblyData As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Program.cpIntegraEMV.dbgSetTimeOut(50)
        Program.pagomVMC = Program.cpIntegraEMV.dbgGetpagomVMC()
        Program.pagomAMEX = Program.cpIntegraEMV.dbgGetpagomAMEX()
        Program.pagobVMC = Program.cpIntegraEMV.dbgGetpagobVMC()
        Program.pagobAMEX = Program.cpIntegraEMV.dbgGetpagobAMEX()
        Program.pagobSIP = Program.cpIntegraEMV.dbgGetpagobSIP()
        Program.FacturaE = Program.cpIntegraEMV.dbgGetFacturaE()
        Program.Points2 = Program.cpIntegraEMV.dbgGetPoints2()
        Program.PayNoPain = Program.cpIntegraEMV.dbgGetActivaCupones()
    End Sub
    ''' <summary>
    ''' Copies the device display into the text box on each tick while a read or send is running.
    ''' </summary>
    Private Sub tmrDisplay_Tick(sender As Object, e As EventArgs) Handles tmrDisplay.Tick
        txtDisplay.Text = Program.cpIntegraEMV.dbgGetDisplay()
        txtDisplay.Refresh()
    End Sub
    ''' <summary>
    ''' Shows the last stored response XML; before any send it is empty.
    ''' </summary>
    Private Sub CmdXML_Click(sender As Object, e As EventArgs) Handles CmdXML.Click

        frmxml.TxtXML.Text = XML
        frmxml.ShowDialog()

    End Sub
    '*****PARA NO TOMAR EN CUENTA***
    Private Sub moverForm()

        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)

    End Sub
    ''' <summary>
    ''' Only the left button starts a drag of the form by the frame panel.
    ''' </summary>
    Private Sub PanelMarco_MouseDown(sender As Object, e As MouseEventArgs) Handles PanelMarco.MouseDown

        If (e.Button = MouseButtons.Left) Then moverForm()

    End Sub

    ''' <summary>
    ''' Closes without touching _listaEstatus, so the caller gets whatever the last send stored, or
    ''' an empty list.
    ''' </summary>
    Private Sub btnFinalizar_Click(sender As Object, e As EventArgs) Handles btnFinalizar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Win32 import used by moverForm to release the mouse before the system move command.
    ''' </summary>
    <DllImport("user32.DLL", EntryPoint:="ReleaseCapture")>
    Private Shared Sub ReleaseCapture()
    End Sub

    ''' <summary>
    ''' Win32 import; the return value is ignored.
    ''' </summary>
    <DllImport("user32.DLL", EntryPoint:="SendMessage")>
    Private Shared Sub SendMessage(ByVal hWnd As System.IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    End Sub

    ''' <summary>
    ''' Window message id for system commands, sent by moverForm.
    ''' </summary>
    Const WM_SYSCOMMAND As Integer = &H112
    Const MOUSE_MOVE As Integer = &HF012
#End Region

End Class
