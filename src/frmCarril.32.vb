' Polls NFC card readers on a form timer and, when a card is accepted, drives the payment form
' through its steps. A tick does reader work only once the interface is loaded, no roster load is
' running and a vehicle is marked. It tries the upper reader first, then the lower one unless the
' upper reader completed a payment. A reply starting with "OK" is validated and shown on _frmPago,
' followed by EjecutarRSP and RealizarPago; a rejected card gets three beeps and the validation
' reply on the TCP and serial displays. Text comparison mode makes every string test here
' case-insensitive.
Option Compare Text

Imports Negocio
Imports Negocio.Entidades

Imports System.Threading

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "CONSTANTES"


#End Region

#Region "VARIABLES"

#End Region


    ''' <summary>
    ''' Stops the timer while a tick runs so later ticks cannot start this handler again during
    ''' DoEvents or Sleep. Every path that reaches salida, and every failure, starts it again.
    ''' </summary>
    Private Sub TmrNFC_Tick(sender As Object, e As System.EventArgs) Handles TmrNFC.Tick
        Try
            ' This returns before Stop, so while the interface is not loaded the timer keeps
            ' ticking and simply retries.
            If Not _cargado Then Exit Sub ' no ejecuta nada si no esta cargada la interfaz
            TmrNFC.Stop()

            If _cargaPadronEnCurso Then GoTo salida ' no ejecuta nada si hay proceso de carga en curso
            If Not VehiculoMarcado() Then
                GoTo salida ' no ejecuta caso NFC sin vehiculo marcado
            End If

            ' All reader work runs only while no reading is pending, and every branch that stores
            ' a reading clears it again so the next tick can read.
            If _lecturaNFC = "" Then

                If _pagoNCF.SuperiorActivo Then

                    ' ABRE SUPERIOR
                    If _sesion.SentidoID = 3 Then
                        If _pagoNCF.SuperiorActivo Then _resp = ReaderPE4Sup.AbrePto(_pagoNCF.SerialSuperior, _pagoNCF.Velocidad)
                    End If

                    ' Under Option Compare Text the brand match ignores case, so a value of
                    ' "ironboundn" also selects this branch.
                    Select Case _pagoNCF.Marca
                        Case "IRONBOUNDN", "IRONBOUNDM"

                            If _pagoNCF.Marca = "IRONBOUNDN" Then

                                _resp = ReaderPE4Sup.SolicitaUIDNFC()

                            ElseIf _pagoNCF.Marca = "IRONBOUNDM" Then

                                ' 1 paso         '
                                _resp = ReaderPE4Sup.SolicitaUID()

                            End If


                            ' A successful reply carries the card data after its first two
                            ' characters; for a reply "OKABC", Mid from position 3 stores "ABC".
                            If Mid(_resp, 1, 2) = "OK" Then

                                _lecturaNFC = Mid(_resp, 3)

                                ' The tag is reset before validation, so the label shows 0 unless
                                ' validation changes it.
                                _tagNFC = 0

                                _resp = ValidarLecturaNFC(_pagoNCF.Marca, _lecturaNFC, "SUPERIOR", 0D, 0D, False)

                                If _resp = "OK" Then

                                    ' BEEP OK 
                                    ReaderPE4Sup.Beep(5)
                                    ReaderPE4Sup.Led(1)
                                    _frmPago.lblEstatusTag.Text = "Tag Valida"
                                    _frmPago.lblTag.Text = _tagNFC
                                    _frmPago.lblTipoTarjeta.Text = _identificador
                                    ' This lets the form repaint the new labels before the payment
                                    ' steps, which run on this same thread.
                                    Application.DoEvents()

                                    _frmPago.EjecutarRSP()

                                    ' The UI thread is held for one second between EjecutarRSP and
                                    ' RealizarPago.
                                    Thread.Sleep(1000)

                                    _frmPago.RealizarPago(0, "", Nothing)

                                    ' ' CIERRA SUPERIOR
                                    If _pagoNCF.SuperiorActivo Then ReaderPE4Sup.CierraPto()


                                    _lecturaNFC = ""

                                    ' This jump skips the lower block, so the lower reader is not
                                    ' polled after an upper payment.
                                    GoTo salida


                                Else

                                    ' NO PASO NFC
                                    ' BLOQUEA  LECTURAS

                                    _lecturaNFC = ""

                                    ' Three short beeps 100 ms apart signal a rejected card, and
                                    ' the validation reply is then sent to both displays.
                                    ReaderPE4Sup.Beep(5)
                                    Thread.Sleep(100)
                                    ReaderPE4Sup.Beep(5)
                                    Thread.Sleep(100)
                                    ReaderPE4Sup.Beep(5)

                                    EnviarDatosDisplayTCP(_resp)
                                    EnviarDatosDisplaySerial(_resp, False)

                                End If

                            Else

                                ' Falla lectura NFC
                                ReaderPE4Sup.Led(1)

                                ' After a failed read the upper port is closed, and the lower
                                ' reader is still tried below.
                                If _pagoNCF.SuperiorActivo Then ReaderPE4Sup.CierraPto()

                            End If

                        Case "STID", "STID2"

                    End Select

                End If

                ' This block is reached after any upper outcome except a payment, including when
                ' the upper reader is inactive.
                If _pagoNCF.InferiorActivo Then

                    ' ABRE INFERIOR
                    If _pagoNCF.InferiorActivo Then _resp = ReaderPE4Inf.AbrePto(_pagoNCF.SerialInferior, _pagoNCF.Velocidad)

                    If _pagoNCF.Marca = "IRONBOUNDN" Then

                        ' 1 paso         '
                        _resp = ReaderPE4Inf.SolicitaUIDNFC()

                    ElseIf _pagoNCF.Marca = "IRONBOUNDM" Then ' ' SI EL MARCA ES IRONBOUND M

                        _resp = ReaderPE4Inf.SolicitaUID()

                    End If

                    ' The lower reader uses the same reply format and validation as the upper one,
                    ' but is tagged "INFERIOR" instead of "SUPERIOR".
                    If Mid(_resp, 1, 2) = "OK" Then

                        _tagNFC = 0

                        _lecturaNFC = Mid(_resp, 3)

                        _resp = ValidarLecturaNFC(_pagoNCF.Marca, _lecturaNFC, "INFERIOR", 0D, 0D, False)

                        If _resp = "OK" Then

                            ' BEEP OK 
                            ReaderPE4Inf.Beep(5)
                            ReaderPE4Inf.Led(1)
                            _frmPago.lblEstatusTag.Text = "Tag Valida"
                            _frmPago.lblTag.Text = _tagNFC
                            _frmPago.lblTipoTarjeta.Text = _identificador
                            Application.DoEvents()

                            _frmPago.EjecutarRSP()

                            Thread.Sleep(1000)

                            _frmPago.RealizarPago(0, "", Nothing)

                            ' ' CIERRA  INFERIOR
                            If _pagoNCF.InferiorActivo Then ReaderPE4Inf.CierraPto()

                            ' No jump follows, but the lower block is the last step, so control
                            ' falls through to salida.
                            _lecturaNFC = ""

                        Else

                            ' NO PASO NFC
                            ' BLOQUEA  LECTURAS

                            ReaderPE4Inf.Beep(5)
                            Thread.Sleep(100)
                            ReaderPE4Inf.Beep(5)
                            Thread.Sleep(100)
                            ReaderPE4Inf.Beep(5)

                            _lecturaNFC = ""

                            EnviarDatosDisplaySerial(_resp, False)
                            EnviarDatosDisplayTCP(_resp)

                        End If

                    Else

                        ' Falla lectura NFC
                        ReaderPE4Inf.Led(1)

                        If _pagoNCF.InferiorActivo Then ReaderPE4Inf.CierraPto()

                    End If

                End If

            End If

salida:

            TmrNFC.Start()

        Catch ex As Exception
            ' The message box is modal, so the timer stays stopped until the operator closes it.
            MessageBox.Show("NFC: " + ex.Message)
            TmrNFC.Start()
        End Try
    End Sub


    ''' <summary>
    ''' Each call builds a new notice form and shows it modally, which blocks the caller until the
    ''' form closes.
    ''' </summary>
    Private Sub aviso()

        _frmAviso = New frmAviso
        _frmAviso.ShowDialog()

    End Sub

End Class
