' Stand-in for cpIntegracionEMV.cpIntegraEMV, the bank's EMV pinpad SDK object (card reader,
' payment processor link, vouchers, signature panel), which cannot be had here. It talks to no
' network and no device. It behaves as a pinpad that reads a test card and whose bank declines
' every operation: each one answers "denied" with the response fields filled as a decline. Only a
' test's own call to AprobarSiguienteOperacion makes the next operation answer "approved".
Imports System.Security

Namespace cpIntegracionEMV

    Public Class cpIntegraEMV

        ''' <summary>
        ''' The one merchant affiliation the stand-in terminal has.
        ''' </summary>
        Private Const Afiliacion As String = "0000001"

        ' Merchant and login data, as set by dbgLoginUser and dbgSetTrxData.
        Private _usuario As String = ""
        Private _password As String = ""
        Private _compania As String = ""
        Private _sucursal As String = ""
        Private _pais As String = ""
        Private _rspError As String = ""
        Private _respuestaLlave As String = "FALSE"
        Private _activaReverso As String = "0"
        Private _moneda As String = ""

        ' The pinpad's display and the card read by dbgStartTxEMV.
        Private _display As String = ""
        Private _ccNumero As String = ""
        Private _ccNombre As String = ""
        Private _ccMes As String = ""
        Private _ccAnio As String = ""
        Private _error As String = ""

        ' The last operation and its response.
        Private _txImporte As String = ""
        Private _txReferencia As String = ""
        Private _numeroOperacion As Integer
        Private _aprobarSiguiente As Boolean
        Private _autorizacionSiguiente As String = ""
        Private _rspDsResponse As String = ""
        Private _rspCdResponse As String = ""
        Private _rspFriendly As String = ""
        Private _rspOperacion As String = ""
        Private _rspAuth As String = ""
        Private _rspFecha As String = ""
        Private _rspDsMerchant As String = ""
        Private _rspVoucher As String = ""
        Private _rspXML As String = ""

        Public Sub New()
        End Sub

#Region "Prueba"
        ''' <summary>
        ''' Test hook, not part of the terminal and never called by the program: the next operation
        ''' sent answers "approved" with this authorization number. Every later one is declined again.
        ''' </summary>
        Public Sub AprobarSiguienteOperacion(ByVal autorizacion As String)
            _aprobarSiguiente = True
            _autorizacionSiguiente = autorizacion
        End Sub

        ''' <summary>
        ''' The last text sent to the pinpad's printer with dbgPrintVoucher.
        ''' </summary>
        Public ReadOnly Property VoucherImpreso As String = ""
#End Region

#Region "Configuracion y sesion"
        Public Sub dbgSetUrl(ByVal url As String)
        End Sub

        Public Sub dbgSetUrlIpKeyWeb(ByVal url As String)
        End Sub

        Public Sub dbgSetActivateMagtek(ByVal activar As Boolean)
        End Sub

        Public Sub dbgSetTimeOut(ByVal segundos As String)
        End Sub

        Public Sub dbgHidePopUp(ByVal ocultar As Boolean)
        End Sub

        Public Sub dbgSetHidePopUpMerchant(ByVal ocultar As Boolean)
        End Sub

        Public Sub HidePopUpDCC(ByVal ocultar As Boolean)
        End Sub

        Public Sub dbgEnabledLog(ByVal activar As Boolean)
        End Sub

        ''' <summary>
        ''' Logs in. There is no server to check against: any non-empty user and password are taken,
        ''' and dbgGetUser/dbgGetPass then return them.
        ''' </summary>
        Public Function dbgLoginUser(ByVal usuario As String, ByVal password As String) As Boolean
            If String.IsNullOrEmpty(usuario) OrElse String.IsNullOrEmpty(password) Then
                _rspError = "Usuario o contraseña vacíos."
                Return False
            End If
            _usuario = usuario
            _password = password
            _rspError = ""
            Return True
        End Function

        Public Function dbgGetRspError() As String
            Return _rspError
        End Function

        ''' <summary>
        ''' Fetches the bank's public key. The stand-in has its own, so the answer is always "TRUE".
        ''' </summary>
        Public Sub ObtieneLlavePublicaRSA()
            _respuestaLlave = "TRUE"
        End Sub

        Public Function getRespPublicKeyRSA() As String
            Return _respuestaLlave
        End Function

        Public ReadOnly Property getErrorPublicKeyRSA As String
            Get
                Return ""
            End Get
        End Property

        Public Sub dbgSetTrxData(ByVal usuario As String, ByVal password As String, ByVal usuarioTrx As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String)
            _usuario = usuario
            _password = password
            _compania = compania
            _sucursal = sucursal
            _pais = pais
        End Sub

        Public Function dbgGetUser() As String
            Return _usuario
        End Function

        Public Function dbgGetPass() As String
            Return _password
        End Function

        Public Function dbgGetId_Company() As String
            Return _compania
        End Function

        Public Function dbgGetId_Branch() As String
            Return _sucursal
        End Function

        Public Function dbgGetCountry() As String
            Return _pais
        End Function

        Public ReadOnly Property dbgGetNb_User As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property dbgGetNb_Company As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property dbgGetNb_companystreet As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property dbgGetNb_Branch As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property dbgGetGiro As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property dbgGetIsConsumo As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property dbgGetIsPreventa As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The merchant's products; "null" when it has none, as here.
        ''' </summary>
        Public ReadOnly Property dbgGetResProductos As String
            Get
                Return "null"
            End Get
        End Property

        Public Function dbgGetpagomVMC() As String
            Return ""
        End Function

        Public Function dbgGetpagomAMEX() As String
            Return ""
        End Function

        Public Function dbgGetpagobVMC() As String
            Return ""
        End Function

        Public Function dbgGetpagobAMEX() As String
            Return ""
        End Function

        Public Function dbgGetpagobSIP() As String
            Return ""
        End Function

        Public Function dbgGetFacturaE() As Boolean
            Return False
        End Function

        Public Function dbgGetPoints2() As Boolean
            Return False
        End Function

        Public Function dbgGetActivaCupones() As Boolean
            Return False
        End Function

        Public Sub dbgSetActivateReverse(ByVal activar As String)
            _activaReverso = activar
        End Sub

        Public ReadOnly Property dbgGetActivateReverse As String
            Get
                Return _activaReverso
            End Get
        End Property

        ''' <summary>
        ''' The merchant affiliation for an operation type.
        ''' </summary>
        Public Function dbgGetMerchantBanda(ByVal tipoOperacion As String) As String
            Return Afiliacion
        End Function
#End Region

#Region "Pinpad"
        ''' <summary>
        ''' Looks for the card reader; the stand-in terminal is always there.
        ''' </summary>
        Public ReadOnly Property dbgSetReader As Boolean
            Get
                Return True
            End Get
        End Property

        Public Function chkPp_CdError() As String
            Return ""
        End Function

        Public ReadOnly Property chkPp_DsError As String
            Get
                Return ""
            End Get
        End Property

        Public Function chkPp_EMVFull() As String
            Return "1"
        End Function

        Public Function chkPp_Model() As String
            Return "SIMULADOR"
        End Function

        Public Function chkPp_Serial() As String
            Return "SIM0001"
        End Function

        Public Function chkPp_Trademark() As String
            Return "SIMULADOR"
        End Function

        Public Function chkPp_Version() As String
            Return "1.0"
        End Function

        Public Function chkPp_Com() As String
            Return ""
        End Function

        ''' <summary>
        ''' "1": the pinpad prints the vouchers (dbgPrintVoucher).
        ''' </summary>
        Public Function chkPp_Printer() As String
            Return "1"
        End Function

        Public Sub dbgPrintVoucher(ByVal texto As String)
            _VoucherImpreso = texto
        End Sub

        Public ReadOnly Property EsTouch As Boolean
            Get
                Return False
            End Get
        End Property

        Public Function dbgGetDisplay() As String
            Return _display
        End Function

        Public Sub dbgSetCurrency(ByVal moneda As String)
            _moneda = moneda
        End Sub

        Public Sub EstableceTipoMoneda(ByVal moneda As String)
            _moneda = moneda
        End Sub

        ''' <summary>
        ''' The currency picked on the pinpad's currency popup. The stand-in shows no popup, so it is
        ''' the one last set ("" at first).
        ''' </summary>
        Public Function ObtieneMonedaVtaPropiaBanda() As String
            Return _moneda
        End Function

        Public ReadOnly Property GetTipoMoneda As String
            Get
                Return _moneda
            End Get
        End Property

        ''' <summary>
        ''' Starts an operation for an amount and reads the card: the stand-in always reads its test
        ''' card.
        ''' </summary>
        Public Sub dbgStartTxEMV(ByVal importe As String)
            LimpiarRespuesta()
            _txImporte = importe
            _ccNumero = "XXXXXXXXXXXX0000"
            _ccNombre = "TARJETA DE PRUEBA"
            _ccMes = "12"
            _ccAnio = "30"
            _display = "TARJETA LEIDA"
        End Sub

        Public Sub dbgStartTxEMV_DCC(ByVal importe As String, ByVal dcc As Boolean)
            _txImporte = importe
        End Sub

        Public Function chkCc_Number() As String
            Return _ccNumero
        End Function

        Public Function chkCc_Name() As String
            Return _ccNombre
        End Function

        Public Function chkCc_ExpMonth() As String
            Return _ccMes
        End Function

        Public Function chkCc_ExpYear() As String
            Return _ccAnio
        End Function

        ''' <summary>
        ''' "01" when the cardholder entered a PIN; the test card is never read with one.
        ''' </summary>
        Public Function chkCc_IsPin() As String
            Return "00"
        End Function

        Public Sub dbgCancelOperation()
            _ccNumero = ""
            _ccNombre = ""
            _ccMes = ""
            _ccAnio = ""
            _display = "OPERACION CANCELADA"
        End Sub

        Public Sub dbgEndOperation()
            _display = ""
        End Sub
#End Region

#Region "DCC"
        ''' <summary>
        ''' The test card is a local one, so dynamic currency conversion never applies.
        ''' </summary>
        Public Function aplicaDCC() As Boolean
            Return False
        End Function

        Public Function ObtieneDatosDCC() As String
            Return ""
        End Function

        Public Sub SetTipoDCC(ByVal tipo As String)
        End Sub

        Public Sub dbgClearDCC()
        End Sub
#End Region

#Region "Operaciones"
        Public Sub sndVtaDirectaEMV(ByVal usuario As String, ByVal password As String, ByVal usuarioTrx As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal tipoTarjeta As String, ByVal afiliacion As String, ByVal referencia As String, ByVal tipoOperacion As String, ByVal moneda As String, ByVal cvvAmex As String)
            Responder(referencia, afiliacion, _txImporte)
        End Sub

        Public Sub sndCheckInEMV(ByVal usuario As String, ByVal password As String, ByVal usuarioTrx As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal tipoTarjeta As String, ByVal afiliacion As String, ByVal referencia As String, ByVal tipoOperacion As String, ByVal moneda As String, ByVal opcional As String, ByVal cvvAmex As String)
            Responder(referencia, afiliacion, _txImporte)
        End Sub

        Public Sub sndPreventaPropinaEMV(ByVal usuario As String, ByVal password As String, ByVal usuarioTrx As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal tipoTarjeta As String, ByVal afiliacion As String, ByVal referencia As String, ByVal tipoOperacion As String, ByVal moneda As String, ByVal mesero As String, ByVal turno As String, ByVal opcional As String, ByVal cvvAmex As String, ByVal mesa As String)
            Responder(referencia, afiliacion, _txImporte)
        End Sub

        Public Sub sndCheckOutMOTO(ByVal usuario As String, ByVal password As String, ByVal usuarioTrx As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal importe As String, ByVal numeroOperacion As String)
            Responder("", "", importe)
        End Sub

        Public Sub sndReautorizacionMOTO(ByVal usuario As String, ByVal password As String, ByVal usuarioTrx As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal importe As String, ByVal numeroOperacion As String)
            Responder("", "", importe)
        End Sub

        Public Sub sndCancelacion(ByVal usuario As String, ByVal password As String, ByVal usuarioTrx As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal importe As String, ByVal numeroOperacion As String, ByVal autorizacion As String)
            Responder("", "", importe)
        End Sub

        Public Sub sndReimpresion(ByVal usuario As String, ByVal password As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal numeroOperacion As String)
            Responder("", "", "")
        End Sub

        ''' <summary>
        ''' Looks up past operations by reference and date. The stand-in bank keeps none.
        ''' </summary>
        Public Function sndConsulta(ByVal usuario As String, ByVal password As String, ByVal compania As String, ByVal sucursal As String, ByVal fecha As String, ByVal referencia As String) As String
            Return "Sin operaciones con referencia " & referencia & " el " & fecha & "."
        End Function

        Public Function getRspDsResponse() As String
            Return _rspDsResponse
        End Function

        Public Function getRspCdResponse() As String
            Return _rspCdResponse
        End Function

        Public Function getRspFriendlyResponse() As String
            Return _rspFriendly
        End Function

        Public Function getRspOperationNumber() As String
            Return _rspOperacion
        End Function

        Public Function getRspAuth() As String
            Return _rspAuth
        End Function

        Public Function getRspDate() As String
            Return _rspFecha
        End Function

        Public Function getRspDsMerchant() As String
            Return _rspDsMerchant
        End Function

        Public Function getRspVoucher() As String
            Return _rspVoucher
        End Function

        ''' <summary>
        ''' The stand-in prints one voucher, so there are no separate client and merchant copies.
        ''' </summary>
        Public Function getRspVoucherCliente() As String
            Return ""
        End Function

        Public Function getRspVoucherComercio() As String
            Return ""
        End Function

        Public Function getRspFeTxLeyenda() As String
            Return ""
        End Function

        Public Function getRspXML() As String
            Return _rspXML
        End Function

        Public Function getRspArqc() As String
            Return ""
        End Function

        Public Function getRspAppid() As String
            Return ""
        End Function

        Public Function getRspAppidlabel() As String
            Return ""
        End Function

        ''' <summary>
        ''' Error fields of a response. The stand-in declines; it never fails with an error.
        ''' </summary>
        Public Function getRspCdError() As String
            Return ""
        End Function

        Public Function getRspDsError() As String
            Return ""
        End Function

        Public Function getTx_Amount() As String
            Return _txImporte
        End Function

        Public Function getTx_Reference() As String
            Return _txReferencia
        End Function

        Private Sub LimpiarRespuesta()
            _rspDsResponse = ""
            _rspCdResponse = ""
            _rspFriendly = ""
            _rspOperacion = ""
            _rspAuth = ""
            _rspFecha = ""
            _rspDsMerchant = ""
            _rspVoucher = ""
            _rspXML = ""
        End Sub

        ''' <summary>
        ''' Answers an operation: declined, unless a test armed AprobarSiguienteOperacion. Each one
        ''' gets the next operation number and today's date (yyyy-MM-dd).
        ''' </summary>
        Private Sub Responder(ByVal referencia As String, ByVal afiliacion As String, ByVal importe As String)
            _numeroOperacion += 1
            _txReferencia = referencia
            _txImporte = importe
            _rspOperacion = _numeroOperacion.ToString()
            _rspFecha = Date.Now.ToString("yyyy-MM-dd")
            _rspDsMerchant = afiliacion
            If _aprobarSiguiente Then
                _aprobarSiguiente = False
                _rspDsResponse = "approved"
                _rspCdResponse = "00"
                _rspFriendly = "Aprobada"
                _rspAuth = _autorizacionSiguiente
                _rspVoucher = "COMERCIO " & afiliacion & vbCrLf &
                              "REFERENCIA " & referencia & vbCrLf &
                              "IMPORTE " & importe & vbCrLf &
                              "OPERACION " & _rspOperacion & vbCrLf &
                              "AUTORIZACION " & _rspAuth & vbCrLf &
                              "FECHA " & _rspFecha & vbCrLf &
                              "APROBADA"
                _display = "APROBADA"
            Else
                _rspDsResponse = "denied"
                _rspCdResponse = "05"
                _rspFriendly = "Operación declinada por el banco."
                _rspAuth = ""
                _rspVoucher = ""
                _display = "DECLINADA"
            End If
            _rspXML = "<respuesta>" &
                      "<estado>" & _rspDsResponse & "</estado>" &
                      "<codigo>" & _rspCdResponse & "</codigo>" &
                      "<mensaje>" & SecurityElement.Escape(_rspFriendly) & "</mensaje>" &
                      "<operacion>" & _rspOperacion & "</operacion>" &
                      "<autorizacion>" & SecurityElement.Escape(_rspAuth) & "</autorizacion>" &
                      "<referencia>" & SecurityElement.Escape(referencia) & "</referencia>" &
                      "<importe>" & SecurityElement.Escape(importe) & "</importe>" &
                      "<fecha>" & _rspFecha & "</fecha>" &
                      "</respuesta>"
        End Sub
#End Region

#Region "Firma y correo"
        ''' <summary>
        ''' The stand-in terminal has no signature panel and no server to keep signatures or send
        ''' mail, so every signature and mail call fails.
        ''' </summary>
        Public Function getRspSoportaFirmaPanel() As Boolean
            Return False
        End Function

        Public Sub ObtieneFirmaPanel(ByVal texto As String)
            _error = "Sin panel de firma."
        End Sub

        Public Function [Error]() As String
            Return _error
        End Function

        Public Function TextoHEXFirmaPanel() As String
            Return ""
        End Function

        Public Function sndObtieneFirmaPanel(ByVal soloFirma As Boolean, ByVal texto As String, ByVal voucher As String, ByVal conPin As Boolean, ByVal marca As String, ByVal copias As Integer, ByVal sinFirma As Boolean) As String
            Return "Error: sin panel de firma."
        End Function

        Public Function sndGuardaFirmaPanel(ByVal firmaHex As String, ByVal url As String, ByVal numeroOperacion As String, ByVal serie As String) As Boolean
            Return False
        End Function

        Public Function sndEnviaMailFirmaPanel(ByVal correo As String, ByVal numeroOperacion As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal usuario As String, ByVal password As String, ByVal url As String) As Boolean
            Return False
        End Function

        Public Function sndReenviaVoucherFirmaEnPanel(ByVal url As String, ByVal compania As String, ByVal sucursal As String, ByVal pais As String, ByVal usuario As String, ByVal password As String, ByVal numeroOperacion As String, Optional ByVal correo As String = "") As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Asks for the customer's mail address on the pinpad; there is no form, so none is given.
        ''' </summary>
        Public Function ObtieneFormMail(ByVal modo As String, ByVal texto As String) As String
            Return ""
        End Function
#End Region

    End Class

End Namespace
