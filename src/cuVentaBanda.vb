' Runs a swiped-card sale from a user control. LeeTarjeta validates the form and has cpIntegraEMV
' read the card and pick a merchant. CmdEnviar_Click then sends the charge, repeats the send after
' a DCC choice when one applies, shows the result and, on approval, captures and stores a
' signature. The state helpers switch the buttons so the order is read, then send, then voucher or
' XML. VComercio, VCliente, XML and numeroOperacion are filled by the send and read later by the
' voucher, XML and mail handlers. Option Compare Text makes every = and Select Case string test
' here case-insensitive.
Option Compare Text

Public Class cuVentaBanda

    ''' <summary>
    ''' Merchant copy of the voucher. It is set only when the response carries a separate customer
    ''' voucher, and imprVoucher then shows it before VCliente.
    ''' </summary>
    Dim VComercio As String
    Dim VCliente As String
    Dim frmVisorXML As New frmXML
    ''' <summary>
    ''' Response XML of the last send, stored after every outcome, including denied and error.
    ''' CmdXML_Click shows it.
    ''' </summary>
    Dim XML As String = ""
    ''' <summary>
    ''' Snapshot of txtCvvAmex taken when the charge is sent. All three send routines pass it on.
    ''' </summary>
    Dim cvvAmex As String = ""
    ''' <summary>
    ''' Operation number of the last approved charge whose signature path was taken. button1_Click
    ''' mails the signature for this number, so mailing only makes sense after a successful send.
    ''' </summary>
    Dim numeroOperacion As String = ""
    Dim messageToken As String = ""
    ''' <summary>
    ''' Currency resolved in CmdEnviar_Click and passed to whichever send routine runs.
    ''' </summary>
    Dim descripcionMoneda As String = ""
    Dim _frmCarril As frmCarril

    Private Sub CmdLeer_Click(sender As Object, e As EventArgs) Handles CmdLeer.Click


        LeeTarjeta()


    End Sub
    ''' <summary>
    ''' Reads the card and stops before charging. On success only Enviar and Cancel stay usable.
    ''' Each failure path enables Leer again so the user can retry.
    ''' </summary>
    Private Sub LeeTarjeta()


        ' Disabled at once so a second click can't start another read. The validation-failure
        ' branch re-enables it.
        CmdLeer.Enabled = False
        Dim operativa As String = "Venta Banda"
        tabSelected = "Venta Banda"
        Dim merchant As String

        If (validaBandax(tabSelected)) Then

            tmrDisplay.Enabled = True
            CmdEnviar.Enabled = False
            CmdVoucher.Enabled = False
            CmdLeer.Enabled = False
            CmdXML.Enabled = False
            CmdCancel.Enabled = True
            ' Clears data left from the previous sale so an old card number or voucher never shows
            ' next to a new read.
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


            cpIntegraEMV.dbgSetUrl(Url)


            ' With HidePPMoneda False, the currency comes from cpIntegraEMV itself. Otherwise the
            ' typed txtCurrency is used.
            cpIntegraEMV.dbgHidePopUp(HidePPMoneda)
            If HidePPMoneda = False Then
                'Obtiene Moneda
                cpIntegraEMV.EstableceTipoMoneda(cpIntegraEMV.ObtieneMonedaVtaPropiaBanda())
            Else
                cpIntegraEMV.dbgSetCurrency(txtCurrency.Text())
            End If

            ' Card fields and error codes are queried right after this call. A read failure is
            ' therefore seen through chkPp_CdError, not through an exception.
            cpIntegraEMV.dbgStartTxEMV(txtTx_Amount.Text())
            tmrDisplay.Enabled = True


            ' An empty error code means the card was read.
            If (cpIntegraEMV.chkPp_CdError() = "") Then
                NumTdc.Text = cpIntegraEMV.chkCc_Number()
                NomTdc.Text = cpIntegraEMV.chkCc_Name()
                Mes.Text = cpIntegraEMV.chkCc_ExpMonth()
                Anio.Text = cpIntegraEMV.chkCc_ExpYear()
                merchant = cpIntegraEMV.dbgGetMerchantBanda(txtOperType.Text())
                ' With the hide-merchant box checked, the merchant text goes to the voucher box
                ' instead of txtMerchant.
                If (chbHideMerchant.Checked = True) Then
                    TxtVoucher.Text = merchant
                Else
                    txtMerchant.Text = merchant
                End If

                ' Without an affiliation the sale can't be sent, so only Leer is left enabled and
                ' the method returns.
                If txtMerchant.Text = "" Then
                    MessageBox.Show("No existen afiliaciones configuradas para el comercio")
                    CmdLeer.Enabled = True
                    CmdEnviar.Enabled = False
                    CmdVoucher.Enabled = False
                    CmdXML.Enabled = False
                    CmdCancel.Enabled = False
                    Return
                End If

                LecturaCorrecta()
            Else
                TxtParametros.Text = " DescError = " & cpIntegraEMV.chkPp_DsError & " CodError =  " & cpIntegraEMV.chkPp_CdError
                LecturaNoCorrecta()
            End If

        Else
            CmdLeer.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Cancels the device operation and returns to the ready-to-read state. The mail controls are
    ''' hidden because no signature is pending. Cancel ends up enabled after the handler.
    ''' </summary>
    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        CmdCancel.Enabled = False
        tmrDisplay.Enabled = False
        cpIntegraEMV.dbgCancelOperation()
        CmdLeer.Enabled = True
        CmdCancel.Enabled = True
        CmdEnviar.Enabled = False
        CmdVoucher.Enabled = False
        CmdXML.Enabled = False
        txtMail.Visible = False
        lblMail.Visible = False
        btnMail.Visible = False
        chbMailAutomatico.Visible = False

    End Sub
    ''' <summary>
    ''' Card read: only sending or cancelling is allowed next.
    ''' </summary>
    Private Sub LecturaCorrecta()
        CmdLeer.Enabled = False
        CmdEnviar.Enabled = True
        CmdVoucher.Enabled = False
        CmdXML.Enabled = False
        CmdCancel.Enabled = True
    End Sub
    ''' <summary>
    ''' Read or charge failed: a new read is allowed, and voucher and XML stay locked.
    ''' </summary>
    Private Sub LecturaNoCorrecta()
        CmdLeer.Enabled = True
        CmdEnviar.Enabled = False
        CmdVoucher.Enabled = False
        CmdXML.Enabled = False
        CmdCancel.Enabled = True
    End Sub
    ''' <summary>
    ''' Charge approved: voucher reprint, XML view and a new read become available, and sending
    ''' again is blocked.
    ''' </summary>
    Private Sub CobroExitoso()
        CmdLeer.Enabled = True
        CmdEnviar.Enabled = False
        CmdVoucher.Enabled = True
        CmdXML.Enabled = True
        CmdCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends the charge for the card read by LeeTarjeta. tabSelected is forced to "Venta Banda", so
    ''' both Select Case blocks below call EjecutaCobroBanda. Any exception ends and cancels the
    ''' device operation and returns to the ready-to-read state.
    ''' </summary>
    Private Sub CmdEnviar_Click(sender As Object, e As EventArgs) Handles CmdEnviar.Click
        tabSelected = "Venta Banda"
        Try
            VComercio = ""
            VCliente = ""
            CmdEnviar.Enabled = False
            CmdVoucher.Enabled = False
            CmdLeer.Enabled = False
            CmdXML.Enabled = False
            TxtVoucher.Text = ""
            TxtParametros.Text = ""
            cvvAmex = txtCvvAmex.Text
            txtMail.Visible = False
            lblMail.Visible = False
            btnMail.Visible = False
            chbMailAutomatico.Visible = False

            ' Currency precedence: with HidePPMoneda True, the text box wins. Otherwise the
            ' library's chosen currency is used when it is non-empty. Example: HidePPMoneda False
            ' and GetTipoMoneda "" gives txtCurrency.Text.
            If HidePPMoneda = True Then
                descripcionMoneda = txtCurrency.Text()
            Else
                If cpIntegraEMV.GetTipoMoneda <> "" Then
                    descripcionMoneda = cpIntegraEMV.GetTipoMoneda
                Else
                    descripcionMoneda = txtCurrency.Text()
                End If
            End If
            Select Case tabSelected
                Case "Venta Banda"
                    EjecutaCobroBanda()
                Case "Checkin Banda"
                    EjecutaCheckInBanda()
                Case "Consumo"
                    EjecutaPreventaPropina()
                Case Else
            End Select

            txtDisplay.Text = cpIntegraEMV.dbgGetDisplay()

            ' When DCC applies, frmDCC is shown modally to set TypeDCC. The transaction is then
            ' restarted with TxAmount and the DCC flag, and the same operation is sent a second
            ' time. The response examined below is that of the second send.
            If cpIntegraEMV.aplicaDCC() Then

                tmrDisplay.Enabled = True
                infoDCC = cpIntegraEMV.ObtieneDatosDCC()
                Dim dcc_Frm As New frmDCC
                dcc_Frm.ShowDialog()
                dcc_Frm.Dispose()
                cpIntegraEMV.SetTipoDCC(TypeDCC)

                'Enviar Transaccion
                cpIntegraEMV.dbgStartTxEMV_DCC(TxAmount, True)

                Select Case tabSelected
                    Case "Venta Banda"
                        EjecutaCobroBanda()
                    Case "Checkin Banda"
                        EjecutaCheckInBanda()
                    Case "Consumo"
                        EjecutaPreventaPropina()
                    Case Else
                End Select

            End If

            txtDisplay.Text = cpIntegraEMV.dbgGetDisplay()
            messageToken = ""
            ' Matched case-insensitively because of Option Compare Text, so "Approved" also takes
            ' the first branch.
            Select Case cpIntegraEMV.getRspDsResponse()
                Case "approved"

                    TxtParametros.Text = cpIntegraEMV.getRspDsResponse() & " NOperacion = " & cpIntegraEMV.getRspOperationNumber() & " NAutorizacion = " & cpIntegraEMV.getRspAuth() & " CDResp = " & cpIntegraEMV.getRspCdResponse() & " Ref = " & cpIntegraEMV.getTx_Reference & " Arqc = " & cpIntegraEMV.getRspArqc & " Aid = " & cpIntegraEMV.getRspAppid() & " AidLabel = " & cpIntegraEMV.getRspAppidlabel
                    TxtVoucher.Text = cpIntegraEMV.getRspVoucher
                    ' The voucher is split into merchant and customer copies only when a customer
                    ' copy exists. The customer copy also gets the legend appended.
                    If cpIntegraEMV.getRspVoucherCliente <> "" Then
                        VComercio = cpIntegraEMV.getRspVoucherComercio()
                        VCliente = cpIntegraEMV.getRspVoucherCliente() & cpIntegraEMV.getRspFeTxLeyenda()
                    End If
                    ' Card fields are cleared after approval so the next sale needs a fresh read.
                    NumTdc.Text = ""
                    Mes.Text = ""
                    Anio.Text = ""
                    NomTdc.Text = ""
                    imprVoucher()
                    CobroExitoso()


                    ' Text shown on the signing device, with lines separated by Chr(10) line
                    ' feeds.
                    Dim printDataStr As New System.Text.StringBuilder


                    printDataStr.Append("Folio: " + cpIntegraEMV.getRspOperationNumber())
                    printDataStr.Append(Chr(10) + "Auth: " + cpIntegraEMV.getRspAuth())
                    printDataStr.Append(Chr(10) + "Importe: " + cpIntegraEMV.getTx_Amount())
                    printDataStr.Append(Chr(10) + "Fecha: " + cpIntegraEMV.getRspDate())
                    printDataStr.Append(Chr(10) + "Merchant: " + cpIntegraEMV.getRspDsMerchant())
                    printDataStr.Append(Chr(10) + " ")
                    printDataStr.Append(Chr(10) + "___________________")
                    printDataStr.Append(Chr(10) + "FIRMA DIGITALIZADA:")

                    Dim isFallBackFirma As Boolean = False
                    Dim isFallBack As Boolean = False
                    Dim valHashHex As String = String.Empty
                    Dim firmaHex As String = String.Empty
                    Dim VarUrl As String = Url


                    ' A chkCc_IsPin value of "01" sets isFallBackFirma. That also prevents
                    ' isFallBack from being set below.
                    If cpIntegraEMV.chkCc_IsPin().Equals("01") = True Then
                        isFallBackFirma = True
                    End If

                    ' String.Contains is an ordinal, case-sensitive test. Option Compare Text does
                    ' not apply to it, so the marker must match exactly.
                    If cpIntegraEMV.getRspVoucher().Contains("@cnn Autorizado sin Firma ") AndAlso isFallBackFirma = False Then
                        isFallBack = True
                    End If

                    ' There are two signature paths. The touch path reports failure through
                    ' cpIntegraEMV.Error and keeps the auto-mail box hidden. The panel path
                    ' reports failure inside the returned text and shows the auto-mail box. When
                    ' neither applies, no signature is taken and the mail controls stay hidden.
                    If cpIntegraEMV.EsTouch Then

                        cpIntegraEMV.ObtieneFirmaPanel(printDataStr.ToString())

                        If String.IsNullOrEmpty(cpIntegraEMV.Error) Then

                            firmaHex = cpIntegraEMV.TextoHEXFirmaPanel()
                            ' Set only after a signature is captured, which is what gives
                            ' button1_Click a number to mail.
                            numeroOperacion = cpIntegraEMV.getRspOperationNumber()

                            ' The signature is saved remotely with the Url, the operation number
                            ' and the pin pad serial. The mail controls appear only if the save
                            ' succeeds.
                            If cpIntegraEMV.sndGuardaFirmaPanel(firmaHex, VarUrl, numeroOperacion, cpIntegraEMV.chkPp_Serial()) Then
                                txtMail.Visible = True
                                lblMail.Visible = True
                                btnMail.Visible = True
                                chbMailAutomatico.Visible = False
                            Else
                                MessageBox.Show("No se pudo guardar la firma correctamente")
                            End If
                        Else
                            MessageBox.Show("No se pudo obtener la firma desde el dispositivo" & cpIntegraEMV.Error())
                        End If
                    Else

                        If cpIntegraEMV.getRspSoportaFirmaPanel Then

                            firmaHex = cpIntegraEMV.sndObtieneFirmaPanel(False, printDataStr.ToString(), cpIntegraEMV.getRspVoucher(), isFallBackFirma, cpIntegraEMV.chkPp_Trademark(), 1, isFallBack)

                            ' A result containing "Error", compared case-sensitively, is treated
                            ' as a failed capture and is never saved.
                            If firmaHex.Contains("Error") = False Then

                                numeroOperacion = cpIntegraEMV.getRspOperationNumber()

                                If cpIntegraEMV.sndGuardaFirmaPanel(firmaHex, VarUrl, numeroOperacion, cpIntegraEMV.chkPp_Serial()) Then
                                    txtMail.Visible = True
                                    lblMail.Visible = True
                                    btnMail.Visible = True
                                    chbMailAutomatico.Visible = True
                                Else
                                    MessageBox.Show("No se pudo guardar la firma correctamente")
                                End If
                            Else
                                MessageBox.Show("No se pudo obtener la firma desde el dispositivo" & cpIntegraEMV.Error())
                            End If
                        Else

                        End If

                    End If

                ' A denial keeps the card fields on screen, unlike the error case, and returns to
                ' the ready-to-read state.
                Case "denied"
                    TxtParametros.Text = cpIntegraEMV.getRspDsResponse() & " NOperacion = " & cpIntegraEMV.getRspOperationNumber() & " CDResp = " & cpIntegraEMV.getRspCdResponse() & " Ref = " & cpIntegraEMV.getTx_Reference & vbCrLf & cpIntegraEMV.getRspFriendlyResponse()
                    LecturaNoCorrecta()
                Case "error"
                    TxtParametros.Text = cpIntegraEMV.getRspDsResponse() & " DescError = " & cpIntegraEMV.getRspDsError() & " CodError =  " & cpIntegraEMV.getRspCdError & vbCrLf & cpIntegraEMV.getRspFriendlyResponse()
                    NumTdc.Text = ""
                    NomTdc.Text = ""
                    Mes.Text = ""
                    Anio.Text = ""
                    LecturaNoCorrecta()
                ' Any other response, including an empty one, is reported as a connection problem.
                Case Else
                    NumTdc.Text = ""
                    NomTdc.Text = ""
                    Mes.Text = ""
                    Anio.Text = ""
                    TxtParametros.Text = "Ocurrio un problema de conexion" & cpIntegraEMV.getRspDsError()
                    LecturaNoCorrecta()
            End Select

            ' Runs after every response. It keeps the XML, stops display polling, ends the
            ' operation, resets the withdrawal amount and clears DCC data so the next sale starts
            ' without it.
            XML = cpIntegraEMV.getRspXML()
            tmrDisplay.Enabled = False
            cpIntegraEMV.dbgEndOperation()
            lblMontoRetiro.Visible = False
            txtMontoRetiro.Text = "0"
            txtMontoRetiro.Visible = False
            cpIntegraEMV.dbgClearDCC()

        Catch ex As Exception
            tmrDisplay.Enabled = False
            cpIntegraEMV.dbgEndOperation()
            cpIntegraEMV.dbgCancelOperation()
            TxtParametros.Text = "Ocurrio un problema al enviar el cobro: " & ex.Message
            MessageBox.Show("Ocurrio un problema al enviar el cobro: " & ex.Message)
            LecturaNoCorrecta()
        End Try

    End Sub

    Private Sub EjecutaCheckInBanda()

        cpIntegraEMV.sndCheckInEMV(User, Pass, UsrTrx, Company, Branch, Country, cbxType.Text(), txtMerchant.Text(), txtRef.Text(), txtOperType.Text(), descripcionMoneda, txtOptional.Text(), cvvAmex)

    End Sub
    ''' <summary>
    ''' The three send wrappers share the same credential and form arguments. Check-in adds
    ''' txtOptional, and the tip pre-sale also adds waiter, shifts, optional and table.
    ''' </summary>
    Private Sub EjecutaCobroBanda()

        cpIntegraEMV.sndVtaDirectaEMV(User, Pass, UsrTrx, Company, Branch, Country, cbxType.Text(), txtMerchant.Text(), txtRef.Text(), txtOperType.Text(), descripcionMoneda, cvvAmex)

    End Sub
    Private Sub EjecutaPreventaPropina()
        Dim sMesa As String ''mesa hace referencia al concepto de crédito para el parámetro Tx_Optional
        sMesa = txtMesa.Text()
        cpIntegraEMV.sndPreventaPropinaEMV(User, Pass, UsrTrx, Company, Branch, Country, cbxType.Text(), txtMerchant.Text(), txtRef.Text(), txtOperType.Text(), descripcionMoneda, txtWaiter.Text(), txtShifts.Text(), txtOptional.Text(), cvvAmex, sMesa)
    End Sub

    Private Sub CmdVoucher_Click(sender As Object, e As EventArgs) Handles CmdVoucher.Click
        imprVoucher()
    End Sub

    Private Sub CmdXML_Click(sender As Object, e As EventArgs) Handles CmdXML.Click
        frmVisorXML.TxtXML.Text = XML
        frmVisorXML.ShowDialog()
    End Sub

    ''' <summary>
    ''' With the pin pad printer flag "1", the voucher text is printed on the device. Otherwise it
    ''' is shown in message boxes: merchant and then customer when the voucher was split, or
    ''' TxtVoucher alone.
    ''' </summary>
    Private Sub imprVoucher()


        If cpIntegraEMV.chkPp_Printer() = "1" Then
            Dim str = Me.TxtVoucher.Text
            cpIntegraEMV.dbgPrintVoucher(str)
        Else
            If VCliente <> "" Then
                MessageBox.Show(VComercio)
                MessageBox.Show(VCliente)
            Else
                MessageBox.Show(Me.TxtVoucher.Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects the first card type, fixes the control size and copies the amount into the label.
    ''' </summary>
    Private Sub cuVentaBanda_Load(sender As Object, e As EventArgs)
        cbxType.SelectedIndex = 0
        Me.Size = New System.Drawing.Size(929, 370)
        lblImporte.Text = txtTx_Amount.Text
    End Sub

    ''' <summary>
    ''' Polls the device's display text while an operation runs. Refresh repaints the box at once
    ''' instead of waiting for the next paint message.
    ''' </summary>
    Private Sub tmrDisplay_Tick(sender As Object, e As EventArgs) Handles tmrDisplay.Tick
        txtDisplay.Text = cpIntegraEMV.dbgGetDisplay
        txtDisplay.Refresh()
    End Sub

    ''' <summary>
    ''' Returns True only when every field required for the operation is filled. It shows one prompt
    ''' and returns False otherwise.
    ''' </summary>
    Private Function validaBandax(ByVal operativa As String) As Boolean

        validaBandax = False
        ' The passed value is replaced, so the Venta Banda rules apply. cbxType is set to "V/MC"
        ' first, so its emptiness test always passes.
        operativa = "Venta Banda"
        cbxType.Text = "V/MC"

        Select Case operativa
            Case "Venta Banda"
                ' Example: with txtRef "A1", txtOperType empty and the other fields filled, the
                ' prompt appears and False is returned.
                If txtRef.Text = "" OrElse txtOperType.Text = "" OrElse cbxType.Text = "" OrElse txtTx_Amount.Text = "" OrElse txtCurrency.Text = "" Then
                    MessageBox.Show("Ingrese la información solicitada")
                    validaBandax = False
                Else
                    validaBandax = True
                End If
            Case "Checkin Banda"
                If txtRef.Text = "" OrElse txtOperType.Text = "" OrElse cbxType.Text = "" OrElse txtTx_Amount.Text = "" OrElse txtCurrency.Text = "" OrElse txtOptional.Text = "" Then
                    MessageBox.Show("Ingrese la información solicitada")
                    validaBandax = False
                Else
                    validaBandax = True
                End If
            Case "Consumo"
                If txtRef.Text = "" OrElse txtOperType.Text = "" OrElse cbxType.Text = "" OrElse txtTx_Amount.Text = "" OrElse txtCurrency.Text = "" OrElse txtOptional.Text = "" OrElse txtMesa.Text = "" OrElse txtShifts.Text = "" OrElse txtWaiter.Text = "" Then
                    MessageBox.Show("Ingrese la información solicitada")
                    validaBandax = False
                Else
                    validaBandax = True
                End If
        End Select
    End Function

    ''' <summary>
    ''' A True result from the helper marks the keystroke handled, so the character is not entered.
    ''' </summary>
    Private Sub txtTx_Amount_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = isAmount(e, txtTx_Amount.Text())
    End Sub

    Private Sub txtCvvAmex_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = isNumeric2(e, txtCvvAmex.Text())
    End Sub

    ''' <summary>
    ''' Keys are filtered only when tabSelected is "Consumo". Otherwise any key is accepted.
    ''' </summary>
    Private Sub txtOptional_KeyPress(sender As Object, e As KeyPressEventArgs)

        If tabSelected = "Consumo" Then
            e.Handled = isAmount(e, txtOptional.Text())
        End If
    End Sub
    Private Sub txtOperType_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = isNumeric2(e, txtOperType.Text())
    End Sub

    ''' <summary>
    ''' Passes the checkbox state to cpIntegraEMV. LeeTarjeta reads the same checkbox to decide
    ''' where the merchant text goes.
    ''' </summary>
    Private Sub chbHideMerchant_CheckedChanged(sender As Object, e As EventArgs)
        If chbHideMerchant.Checked = True Then
            cpIntegraEMV.dbgSetHidePopUpMerchant(True)
        Else
            cpIntegraEMV.dbgSetHidePopUpMerchant(False)
        End If
    End Sub

    ''' <summary>
    ''' Mails the stored signature of numeroOperacion, using the company, branch, country and
    ''' credentials held by cpIntegraEMV. In automatic mode the address comes from
    ''' ObtieneFormMail("-1", ...), and ObtieneFormMail("0", ...) is called after a successful send.
    ''' In manual mode txtMail must be filled.
    ''' </summary>
    Private Sub button1_Click(sender As Object, e As EventArgs)

        Dim correo As String = txtMail.Text
        Dim VarUrl As String = Url

        If chbMailAutomatico.Checked Then
            correo = cpIntegraEMV.ObtieneFormMail("-1", String.Empty)

            If String.IsNullOrWhiteSpace(correo) Then
                MessageBox.Show("Ingrese su correo electrónico.")
                Return
            End If

        Else
            If String.IsNullOrWhiteSpace(txtMail.Text) Then
                MessageBox.Show("Ingrese su correo electrónico.")
                Return
            End If
        End If

        If cpIntegraEMV.sndEnviaMailFirmaPanel(correo, numeroOperacion, cpIntegraEMV.dbgGetId_Company(), cpIntegraEMV.dbgGetId_Branch(), cpIntegraEMV.dbgGetCountry(), cpIntegraEMV.dbgGetUser(), cpIntegraEMV.dbgGetPass(), VarUrl) Then
            If chbMailAutomatico.Checked Then
                cpIntegraEMV.ObtieneFormMail("0", String.Empty)
            Else
                MessageBox.Show("correo electrónico enviado correctamente")
                txtMail.Text = String.Empty
            End If
        Else
            MessageBox.Show("correo electrónico no se pudo enviar correctamente")
        End If


    End Sub

    ''' <summary>
    ''' Automatic mail hides the manual address entry, and unchecking shows it again.
    ''' </summary>
    Private Sub chbMailAutomatico_CheckedChanged(sender As Object, e As EventArgs)
        If chbMailAutomatico.Checked Then
            lblMail.Visible = False
            txtMail.Visible = False
        Else
            lblMail.Visible = True
            txtMail.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Only hides the control. Fields such as XML and numeroOperacion keep their values for when it
    ''' is shown again.
    ''' </summary>
    Private Sub btnregresar_Click(sender As Object, e As EventArgs)
        Me.Hide()
    End Sub
End Class
