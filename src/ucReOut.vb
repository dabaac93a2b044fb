' Runs follow-up operations on earlier card transactions from a tabbed control through
' cpIntegraEMV: reauthorization, check-out, cancellation, refund, reprint, lookup and digital
' voucher resend. CmdEnviar_Click picks the operation from tabSelected and sends it. When the
' library reports DCC, it sends the operation again, then hands the outcome to validaRespuesta.
' validaRespuesta formats the response and stores the voucher copies and raw XML in fields. It
' prints or shows the voucher and, for signature-bearing operations, captures and uploads the
' signature and reveals the mail controls. Option Compare Text makes the = and <> string tests
' below case-insensitive.
Option Compare Text
Imports System.Text
Public Class ucReOut
    ''' <summary>
    ''' VComercio and VCliente hold the merchant and customer voucher copies set by validaRespuesta;
    ''' imprVoucher shows them separately only when VCliente is non-empty.
    ''' </summary>
    Dim VComercio As String
    Dim VCliente As String
    ''' <summary>
    ''' One frmXML instance is created with the control and reused for every XML view.
    ''' </summary>
    Dim frmxml As frmXML = New frmXML()
    ''' <summary>
    ''' Raw response XML captured at the end of validaRespuesta; it stays empty until a response has
    ''' been checked.
    ''' </summary>
    Dim XML As String = ""
    ''' <summary>
    ''' Set only when a signature is saved; btnMail_Click sends it with the mail request, so mail
    ''' goes out for the last signed operation.
    ''' </summary>
    Dim numeroOperacion As String = ""
    ''' <summary>
    ''' Set per tab in CmdEnviar_Click before sending; validaRespuesta reads it to decide whether to
    ''' build the signature slip.
    ''' </summary>
    Dim aplicaFirma As Boolean = False
    Private Sub CmdEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnviar.Click
        Select Case tabSelected
            Case "Reautorización"
                aplicaFirma = False
                ' AndAlso keeps Convert.ToDecimal from running on empty text; an empty box or an
                ' amount such as 0 or 0.00 is rejected before any request is sent.
                If txtOptional1.Text <> "" AndAlso (Convert.ToDecimal(txtOptional1.Text) <> 0) Then
                    Call ejecutaReaut()
                Else
                    MessageBox.Show("Por favor, verifique el monto")
                    Exit Sub
                End If
            Case "Check Out"
                ' Check-out, cancellation and refund set aplicaFirma, so an approval leads on to
                ' signature capture.
                aplicaFirma = True
                Call ejecutaCheckout()

            Case "Cancelación/Devolución"
                aplicaFirma = True
                Call ejecutaCancelacion()
            Case "Devolución"
                aplicaFirma = True
                Call ejecutaDevolucion()
            Case "Reimpresión"
                aplicaFirma = False
                Call ejecutaReimpresion()
            Case "Consulta"
                aplicaFirma = False
                Call ejecutaConsulta()
            Case "Reenvío digital"
                aplicaFirma = False
                ' A failed or incomplete resend exits here, skipping the DCC step and
                ' validaRespuesta; a successful one still falls through to validaRespuesta.
                If Not ejecutaReevio() Then
                    Exit Sub
                End If

        End Select

        'Se envia información del cupón de DCC:
        If cpIntegraEMV.aplicaDCC Then

            ' When DCC applies after the first send, the DCC data is fetched and shown modally in
            ' frmDCC. The type held in TypeDCC is passed back, a DCC transaction is started with
            ' TxAmount, and the same operation is sent again.
            infoDCC = cpIntegraEMV.ObtieneDatosDCC()
            Dim dcc As New frmDCC
            dcc.ShowDialog()
            cpIntegraEMV.SetTipoDCC(TypeDCC)
            'Inicio la transacción:
            cpIntegraEMV.dbgStartTxEMV_DCC(TxAmount, False)
            ' The second dispatch mirrors the first without touching aplicaFirma, so the value set
            ' above still applies; Reenvío digital has no case here.
            Select Case tabSelected
                Case "Reautorización"
                    If txtOptional1.Text <> "" AndAlso (Convert.ToDecimal(txtOptional1.Text) <> 0) Then
                        Call ejecutaReaut()
                    Else
                        MessageBox.Show("Por favor, verifique el monto")
                        Exit Sub
                    End If
                Case "Check Out"
                    Call ejecutaCheckout()
                Case "Cancelación/Devolución"
                    Call ejecutaCancelacion()
                Case "Devolución"
                    Call ejecutaDevolucion()
                Case "Reimpresión"
                    Call ejecutaReimpresion()
                Case "Consulta"
                    Call ejecutaConsulta()
            End Select


        End If
        ' Consulta writes its result straight into txtVoucher in ejecutaConsulta, so it skips
        ' response validation.
        If tabSelected <> "Consulta" Then
            Call validaRespuesta()
        End If
    End Sub

    Private Sub CmdXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdXML.Click
        frmxml.TxtXML.Text = XML
        frmxml.ShowDialog()
    End Sub

    Private Sub imprVoucher()
        ' Printer flag "1" sends the voucher text to the device. Otherwise message boxes show the
        ' merchant copy, then the customer copy, when split copies exist, or else the single
        ' voucher.
        If cpIntegraEMV.chkPp_Printer = "1" Then
            Dim basura_voucher = txtVoucher.Text
            cpIntegraEMV.dbgPrintVoucher(basura_voucher)
        Else
            If VCliente <> "" Then
                MessageBox.Show(VComercio)
                MessageBox.Show(VCliente)
            Else
                MessageBox.Show(txtVoucher.Text)
            End If
        End If
    End Sub

    Private Sub ejecutaReaut()
        cpIntegraEMV.sndReautorizacionMOTO(User, Pass, UsrTrx, Company, Branch, Country, txtOptional1.Text, txtOptional2.Text)
    End Sub

    Private Sub ejecutaCheckout()
        cpIntegraEMV.sndCheckOutMOTO(User, Pass, UsrTrx, Company, Branch, Country, txtOptional1.Text, txtOptional2.Text)
    End Sub

    Private Sub validaRespuesta()
        Dim Respuesta As String = cpIntegraEMV.getRspDsResponse
        ' Under Option Compare Text this matches "approved" in any letter case; the same holds for
        ' "denied" and "error" below.
        If Respuesta = "approved" Then
            txtParametros.Text = cpIntegraEMV.getRspDsResponse + " NOperacion = " + (cpIntegraEMV.getRspOperationNumber) + " NAutorizacion = " + (cpIntegraEMV.getRspAuth) _
            + " CDResp = " + (cpIntegraEMV.getRspCdResponse) + " Ref = " + (cpIntegraEMV.getTx_Reference)
            txtVoucher.Text = cpIntegraEMV.getRspVoucher
            ' A non-empty customer voucher means split copies, and the legend from
            ' getRspFeTxLeyenda is appended to the customer copy; otherwise both fields are
            ' cleared so an earlier transaction's copies are not shown.
            If cpIntegraEMV.getRspVoucherCliente() <> "" Then
                VComercio = cpIntegraEMV.getRspVoucherComercio()
                VCliente = cpIntegraEMV.getRspVoucherCliente() & cpIntegraEMV.getRspFeTxLeyenda()
            Else
                VComercio = ""
                VCliente = ""
            End If

            CmdVoucher.Enabled = True
            ' The voucher is printed or shown right after approval, before any signature capture.
            imprVoucher()
            CmdXML.Enabled = True
            If aplicaFirma Then
                ' Builds the slip shown with the signature: folio, authorization, amount, date and
                ' merchant, one per line joined by vbLf, then a signature line and caption.
                Dim objFirma As New StringBuilder
                objFirma.Append("Folio: " & cpIntegraEMV.getRspOperationNumber)
                objFirma.Append(vbLf & "Auth: " & cpIntegraEMV.getRspAuth)
                objFirma.Append(vbLf & "Importe: " & cpIntegraEMV.getTx_Amount)
                objFirma.Append(vbLf & "Fecha: " & cpIntegraEMV.getRspDate)
                objFirma.Append(vbLf & "Merchant: " & cpIntegraEMV.getRspDsMerchant)
                objFirma.Append(vbLf & " ")
                objFirma.Append(vbLf & "___________________")
                objFirma.Append(vbLf & "FIRMA DIGITALIZADA:")
                'Obtiene firma
                Dim aplicaOnline As Boolean = False
                Dim aplicaDatouch As Boolean = False
                Dim base64Firma As String = String.Empty
                Dim bytesFirma As String = String.Empty
                Dim prodUrl As String = Url

                ' Both flags are passed to sndObtieneFirmaPanel; aplicaDatouch becomes True only
                ' when the voucher contains the "Autorizado sin Firma" marker and the PIN flag is
                ' not "01".
                If cpIntegraEMV.chkCc_IsPin.Equals("01") Then
                    aplicaOnline = True
                End If
                If cpIntegraEMV.getRspVoucher().Contains("@cnn Autorizado sin Firma ") AndAlso (Not aplicaOnline) Then
                    aplicaDatouch = True
                End If

                ' Touch devices capture through ObtieneFirmaPanel and read the result as hex text,
                ' with an empty Error meaning success. Other devices use sndObtieneFirmaPanel and
                ' treat text containing "Error" as failure. Both routes upload through
                ' sndGuardaFirmaPanel with the same operation number and serial.
                If cpIntegraEMV.EsTouch Then
                    cpIntegraEMV.ObtieneFirmaPanel(objFirma.ToString)

                    If String.IsNullOrEmpty(cpIntegraEMV.Error) Then
                        bytesFirma = cpIntegraEMV.TextoHEXFirmaPanel()
                        numeroOperacion = cpIntegraEMV.getRspOperationNumber
                        If cpIntegraEMV.sndGuardaFirmaPanel(bytesFirma, prodUrl, numeroOperacion, cpIntegraEMV.chkPp_Serial) Then
                            ' Mail controls appear only after the signature is saved, because
                            ' btnMail_Click depends on numeroOperacion having been set.
                            txtMail.Visible = True
                            lblMail.Visible = True
                            btnMail.Visible = True
                        Else
                            MessageBox.Show("No se pudo guardar la firma correctamente")
                        End If
                    Else
                        MessageBox.Show("No se pudo obtener la firma desde el dispositivo" & cpIntegraEMV.Error)
                    End If
                Else
                    ' When neither route applies, no signature is captured and the mail controls
                    ' keep their current state.
                    If cpIntegraEMV.getRspSoportaFirmaPanel Then
                        'Obtiene la firma:
                        bytesFirma = cpIntegraEMV.sndObtieneFirmaPanel(False, objFirma.ToString(), cpIntegraEMV.getRspVoucher(), _
                          aplicaOnline, cpIntegraEMV.chkPp_Trademark, 1, aplicaDatouch)
                        ''Se guarda la firma:
                        If Not bytesFirma.Contains("Error") Then
                            numeroOperacion = cpIntegraEMV.getRspOperationNumber
                            If cpIntegraEMV.sndGuardaFirmaPanel(bytesFirma, prodUrl, numeroOperacion, cpIntegraEMV.chkPp_Serial) Then
                                txtMail.Visible = True
                                lblMail.Visible = True
                                btnMail.Visible = True
                            Else
                                MessageBox.Show("No se pudo guardar la firma correctamente")
                            End If
                        Else
                            MessageBox.Show("No se pudo obtener la firma desde el dispositivo" & cpIntegraEMV.Error)
                        End If
                    Else

                    End If
                End If


            End If

        ElseIf Respuesta = "denied" Then
            ' A denial also shows the friendly response text on a new line.
            txtParametros.Text = cpIntegraEMV.getRspDsResponse + " NOperacion = " + (cpIntegraEMV.getRspOperationNumber) + " CDResp = " + (cpIntegraEMV.getRspCdResponse) + " Ref = " + (cpIntegraEMV.getTx_Reference) _
             + vbCrLf + cpIntegraEMV.getRspFriendlyResponse
            CmdXML.Enabled = False
            CmdVoucher.Enabled = False
        ElseIf Respuesta = "error" Then
            txtParametros.Text = cpIntegraEMV.getRspDsResponse + " DescError = " + (cpIntegraEMV.getRspDsError) + " CodError =  " + (cpIntegraEMV.getRspCdError) _
             + vbCrLf + cpIntegraEMV.getRspFriendlyResponse
            ' On error the amount and operation boxes are cleared for a fresh entry.
            Me.txtOptional2.Text = ""
            Me.txtOptional1.Text = ""
            CmdXML.Enabled = False
            CmdVoucher.Enabled = False
        Else
            Me.txtOptional2.Text = ""
            Me.txtOptional1.Text = ""
            ' Any other response text, including an empty one, is reported as a connection
            ' problem.
            txtParametros.Text = "Ocurrio un problema de conexion" + (cpIntegraEMV.getRspDsError)
            CmdXML.Enabled = False
            CmdVoucher.Enabled = False

        End If
        ' Runs for every outcome: the XML button is enabled, the response XML is stored for
        ' CmdXML_Click, and DCC state is cleared so the next send starts without it.
        CmdXML.Enabled = True
        XML = cpIntegraEMV.getRspXML()
        cpIntegraEMV.dbgClearDCC()

    End Sub

    Private Sub ejecutaCancelacion()
        ' Commas are stripped from the amount, so a formatted 1,250.00 is sent as 1250.00.
        cpIntegraEMV.sndCancelacion(User, Pass, UsrTrx, Company, Branch, Country, txtOptional1.Text.Replace(",", ""), txtOptional2.Text, txtOptional3.Text)
    End Sub

    Private Sub ejecutaDevolucion()
        ' Sends the same sndCancelacion request, with the same arguments, as ejecutaCancelacion.
        cpIntegraEMV.sndCancelacion(User, Pass, UsrTrx, Company, Branch, Country, txtOptional1.Text.Replace(",", ""), txtOptional2.Text, txtOptional3.Text)
    End Sub


    Private Sub ejecutaReimpresion()
        cpIntegraEMV.sndReimpresion(User, Pass, Company, Branch, Country, txtOptional2.Text)
    End Sub

    Private Sub ejecutaConsulta()
        ' The date text is parsed with the current culture and reformatted with two-digit day and
        ' month, so a picked 5/03/ form becomes 05/03/; the returned text goes straight into
        ' txtVoucher.
        txtVoucher.Text = cpIntegraEMV.sndConsulta(User, Pass, Company, Branch, Convert.ToDateTime(txtOptional2.Text).ToString("dd/MM/yyyy"), txtOptional3.Text)
    End Sub
    Private Sub CmdVoucher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdVoucher.Click
        imprVoucher()
    End Sub

    Private Sub txtOptional1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' isAmount decides which keys are blocked; setting Handled to True discards the key.
        e.Handled = (isAmount(e, txtOptional1.Text))
    End Sub

    Private Sub txtOptional2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' In Consulta this box holds a date, so the numeric filter is not applied.
        If tabSelected <> "Consulta" Then
            e.Handled = (isNumeric2(e, txtOptional2.Text))
        End If
    End Sub


    Private Sub mcConsulta_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        If tabSelected = "Consulta" Then
            txtOptional2.MaxLength = 10
            Dim Muestra As String
            ' The month is padded by prefixing "0" and keeping the last two characters: 3 gives
            ' "03", and 12 gives "012", which becomes "12"; the day is left unpadded.
            Muestra = "0" & mcConsulta.Value.Month.ToString
            txtOptional2.Text = Convert.ToString(mcConsulta.Value.Day & "/" & Muestra.Substring(Muestra.Length - 2) & "/" & mcConsulta.Value.Year)
        End If

    End Sub

    Private Sub ucReOut_Load(sender As Object, e As EventArgs)
    End Sub

    Private Function ejecutaReevio() As Boolean
        If String.IsNullOrWhiteSpace(txtOptional2.Text) Then
            MessageBox.Show("¡Ingrese el número de operacion!")
            txtOptional2.Focus()
            Return False

        End If
        ' Automatic mode sends the resend request without an address; otherwise an address from
        ' txtMail is required and is cleared after success.
        If chbMailAutomatico.Checked = True Then
            If Not cpIntegraEMV.sndReenviaVoucherFirmaEnPanel(Url, Company, Branch, Country, User, Pass, txtOptional2.Text) Then
                MessageBox.Show("¡No se pudo enviar correo electrónico!")
                Return False
            Else
                Return True
            End If
        Else
            If String.IsNullOrWhiteSpace(txtMail.Text) Then
                MessageBox.Show("¡Ingrese el correo electrónico!")
                txtMail.Focus()
                Return False
            End If
            If cpIntegraEMV.sndReenviaVoucherFirmaEnPanel(Url, Company, Branch, Country, User, Pass, txtOptional2.Text, txtMail.Text) Then
                MessageBox.Show("correo electrónico enviado correctamente")
                txtMail.Text = String.Empty
                Return True
            Else
                MessageBox.Show("¡No se pudo enviar correo electrónico!")
                Return False
            End If
        End If


    End Function

    Private Sub chbMailAutomatico_CheckedChanged(sender As Object, e As EventArgs)
        ' Automatic mode hides the address box and clears it so a stale address is not reused.
        If chbMailAutomatico.Checked Then
            lblMail.Visible = False
            txtMail.Visible = False

            txtMail.Text = String.Empty
        Else
            lblMail.Visible = True
            txtMail.Visible = True
        End If
    End Sub

    Private Sub btnMail_Click(sender As Object, e As EventArgs)
        Dim PVmail As String = txtMail.Text
        Dim prodUrl As String = Url

        ' In automatic mode the address comes from ObtieneFormMail("-1", ...), and an empty result
        ' cancels; after success ObtieneFormMail("0", ...) is called instead of showing a
        ' confirmation.
        If chbMailAutomatico.Checked Then
            PVmail = cpIntegraEMV.ObtieneFormMail("-1", String.Empty)
            If String.IsNullOrWhiteSpace(PVmail) Then
                MessageBox.Show("Ingrese su correo electrónico.")
                Exit Sub
            End If
        Else
            If String.IsNullOrWhiteSpace(txtMail.Text) Then
                MessageBox.Show("Ingrese su correo electrónico.")
                Exit Sub
            End If
        End If

        ' Credentials are read through the library's dbgGet accessors rather than the shared
        ' fields, together with numeroOperacion from the last saved signature.
        If cpIntegraEMV.sndEnviaMailFirmaPanel(PVmail, numeroOperacion, cpIntegraEMV.dbgGetId_Company, cpIntegraEMV.dbgGetId_Branch, cpIntegraEMV.dbgGetCountry, cpIntegraEMV.dbgGetUser, cpIntegraEMV.dbgGetPass, prodUrl) Then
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
End Class
