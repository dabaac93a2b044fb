' Main point-of-sale window that loads terminal and merchant settings from the cpIntegraEMV
' library, prunes the tab strip to match those settings, and pushes checkbox changes back into the
' library. Both the form Load and the Cargar button run setValues, then validaMenu, then
' infoTerminal; the order matters because validaMenu reads the payment flags, Url and Points2 that
' setValues has just filled. The constructor also adds a resend tab hosting a ucReOut control.
' Option Compare Text makes every string equality and Select Case in this class case-insensitive,
' including the "null", Url and menu-text checks.
Option Compare Text

Imports cpIntegracionEMV

Imports System.Xml
Imports System.Xml.XPath
Imports System.Security.Cryptography

Public Class frmPrincipalTPV


#Region "Atributos"
    Private PoCode As String
    Private PoImporte As String

    Private PoUrl As String
    Private SUrl As String

    Private respuesta As String

    Private strCodeCupon As String
    Private isCuponMultiple As Boolean

    Private docXML As Xml.XmlDocument
    Private nodeListXML As Xml.XmlNodeList
    ''' <summary>
    ''' Created and configured in cargarReenvioVoucher; tabReenvio is the page that hosts it inside
    ''' tbGeneral.
    ''' </summary>
    Private _reimpresionVoucher As ucReOut
    Private tabReenvio As TabPage

    ''' <summary>
    ''' Holds the list handed to the constructor; it is stored only after the resend tab has been
    ''' built.
    ''' </summary>
    Private _listaParametros As ArrayList

    Private _usuarioID As String = ""
    Private _folio As String = ""


    Private _pws As String = ""
    Private _tarifa As String = ""

#End Region


    ''' <summary>
    ''' InitializeComponent must run before cargarReenvioVoucher, because that method adds a page to
    ''' tbGeneral, which the designer code creates.
    ''' </summary>
    Public Sub New(ByVal lista As ArrayList)

        ' Esta llamada es exigida por el Diseñador.
        InitializeComponent()
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.WindowState = FormWindowState.Maximized

        Call cargarReenvioVoucher()

        _listaParametros = lista

    End Sub

#Region "Reenvio de Voucher"

    ''' <summary>
    ''' Builds the resend tab in code and appends it to tbGeneral, so it lands after the
    ''' designer-made pages. The visibility tweaks wait for the control's Load event, which fires
    ''' when the control is first shown, rather than being applied here.
    ''' </summary>
    Private Sub cargarReenvioVoucher()
        'Ajustes a la forma de reenvio de voucher y XML
        _reimpresionVoucher = New ucReOut
        Me._reimpresionVoucher.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._reimpresionVoucher.Margin = New System.Windows.Forms.Padding(11)
        Me._reimpresionVoucher.Name = "ucReenvio"
        Me._reimpresionVoucher.Size = New System.Drawing.Size(1311, 665)

        Me.tabReenvio = New TabPage
        Me.tabReenvio.Controls.Add(_reimpresionVoucher)
        Me.tabReenvio.Name = "tabReenvio"
        Me.tabReenvio.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tabReenvio.Size = New System.Drawing.Size(1758, 581)
        Me.tabReenvio.TabIndex = 2
        Me.tabReenvio.Text = "Reenvío digital"
        Me.tabReenvio.UseVisualStyleBackColor = True
        Me.tbGeneral.TabPages.Add(Me.tabReenvio)

        AddHandler _reimpresionVoucher.Load, AddressOf loadReenvio
    End Sub

    ''' <summary>
    ''' Hides the optional field and the voucher, XML and parameter inputs, leaving only the send
    ''' action, relabelled "Reenviar", with automatic mail pre-checked.
    ''' </summary>
    Private Sub loadReenvio(ByVal sender As Object, ByVal e As EventArgs)
        _reimpresionVoucher.lblOptional1.Visible = False
        _reimpresionVoucher.txtOptional1.Visible = False
        _reimpresionVoucher.CmdVoucher.Visible = False
        _reimpresionVoucher.CmdXML.Visible = False
        _reimpresionVoucher.txtVoucher.Visible = False
        _reimpresionVoucher.txtParametros.Visible = False
        _reimpresionVoucher.CmdEnviar.Text = "Reenviar"
        _reimpresionVoucher.chbMailAutomatico.Checked = True

    End Sub
#End Region

    Private Sub infoTerminal()
        ' The first line assigns rather than appends, so each call replaces the previous pin-pad
        ' report. The remaining six lines then add one CRLF-terminated value each, all queried
        ' live from the library.
        TxtPinPad.Text = "EMVFull: " & cpIntegraEMV.chkPp_EMVFull() & vbCrLf
        TxtPinPad.Text += "Modelo: " & cpIntegraEMV.chkPp_Model() & vbCrLf
        TxtPinPad.Text += "Serie: " & cpIntegraEMV.chkPp_Serial() & vbCrLf
        TxtPinPad.Text += "Marca: " & cpIntegraEMV.chkPp_Trademark() & vbCrLf
        TxtPinPad.Text += "VersionApp: " & cpIntegraEMV.chkPp_Version() & vbCrLf
        TxtPinPad.Text += "COM: " & cpIntegraEMV.chkPp_Com() & vbCrLf
        TxtPinPad.Text += "Impresora: " & cpIntegraEMV.chkPp_Printer() & vbCrLf
    End Sub

    Private Sub validaMenu()
        If resProductos = "null" AndAlso FacturaE = False AndAlso Points2 = False Then
        End If
        If resProductos = "null" Then
        End If
        '---------------Facturacion------------
        If FacturaE = False Then
        End If
        '---------------Cupones------------
        If Points2 = False Then
        Else
            ' With Points2 on, one fixed host is mapped to a second host, and any other Url is
            ' copied unchanged into PoUrl.
            If Url = "https://vip.e-pago.com.mx" Then
                PoUrl = "https://bc.mitec.com.mx"
            Else
                PoUrl = Url
            End If
        End If
        '---------------Pagos No Presentes------------
        If pagobAMEX = "" AndAlso pagobVMC = "" AndAlso pagomVMC = "" AndAlso pagomAMEX = "" Then
            ' The Retail tab is dropped only when all four non-present payment values are empty.
            ' If any one of them is set, for example pagobVMC, the tab stays unless the
            ' business-type check below removes it.
            tbGeneral.TabPages.Remove(tbRetailGeneral)
        End If
        '---------------Visa/MC Crédito Manual------------
        If pagobVMC = "" AndAlso pagobAMEX = "" Then

        End If
        '---------------Visa/MC Débito Manual------------
        If pagomVMC = "" AndAlso pagomAMEX = "" Then
        End If
        'Pago SIP
        If pagobSIP = "" Then
        End If

        ' Business-type code from the library. Codes "23", "02" and "16" remove the Retail tab;
        ' "14" and any other code leave it as it is. For example, with giro "14" and pagobVMC set,
        ' Retail remains visible.
        Dim miValor = cpIntegraEMV.dbgGetGiro

        Select Case miValor
            Case "14" 'hoteles
            Case "23" 'prepago
                tbGeneral.TabPages.Remove(tbRetailGeneral)
            Case "02"
                tbGeneral.TabPages.Remove(tbRetailGeneral)
            Case "16"
                tbGeneral.TabPages.Remove(tbRetailGeneral)
        End Select

        '---------------VENTA RAPIDA (Hotel Retail)------------
        If cpIntegraEMV.dbgGetIsConsumo = False Then
        End If

        '---------------VENTA RAPIDA (Hotel Preventa)------------
        If cpIntegraEMV.dbgGetIsPreventa = False Then
        End If

        '---------------Pago NO PAIN------------
        If PayNoPain = False Then
        End If

    End Sub

    ''' <summary>
    ''' Sends the six text boxes to the library in the order user, password, transaction user,
    ''' company, branch, country, then confirms with "Listo".
    ''' </summary>
    Private Sub setDatos()
        'Establecer datos
        cpIntegraEMV.dbgSetTrxData(Me.txtUsuario.Text, Me.txtPassword.Text, Me.txtUserTrx.Text, Me.txtCompany.Text, Me.txtIdBranch.Text, Me.txtCountry.Text)
        MessageBox.Show("Listo")
    End Sub
    Private Sub tbVentaBanda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Records the Retail tab's caption as the current selection.
        tabSelected = Me.tbRetailGeneral.Text

    End Sub
    Private Sub tbGeneral_Click(sender As Object, e As EventArgs)
        tabGeneral = Me.tbGeneral.SelectedIndex
    End Sub

    ''' <summary>
    ''' Each library value is stored both in an outer variable and in its text box, so later code
    ''' can read either.
    ''' </summary>
    Private Sub setValues()
        User = cpIntegraEMV.dbgGetUser

        Me.txtUsuario.Text = cpIntegraEMV.dbgGetUser
        Pass = cpIntegraEMV.dbgGetPass
        Me.txtPassword.Text = cpIntegraEMV.dbgGetPass

        Company = cpIntegraEMV.dbgGetId_Company
        Me.txtCompany.Text = cpIntegraEMV.dbgGetId_Company

        Branch = cpIntegraEMV.dbgGetId_Branch
        Me.txtIdBranch.Text = cpIntegraEMV.dbgGetId_Branch

        Country = cpIntegraEMV.dbgGetCountry
        Me.txtCountry.Text = cpIntegraEMV.dbgGetCountry

        Me.txtNb_User.Text = cpIntegraEMV.dbgGetNb_User
        Me.txtNb_Company.Text = cpIntegraEMV.dbgGetNb_Company
        Me.txtNb_Street.Text = cpIntegraEMV.dbgGetNb_companystreet
        Me.txtNb_Branch.Text = cpIntegraEMV.dbgGetNb_Branch

        ' The reverse checkbox is read-only here. Only the string "0" leaves it unchecked; any
        ' other value, including an empty one, checks it.
        chkReverso.Enabled = False
        If cpIntegraEMV.dbgGetActivateReverse = "0" Then
            chkReverso.Checked = False
        Else
            chkReverso.Checked = True
        End If

        Me.txtURL.Text = Url
        Dim Ur As String = Url
        ' Hands the current Url back to the library before resProductos is read.
        cpIntegraEMV.dbgSetUrl(Ur)
        resProductos = cpIntegraEMV.dbgGetResProductos
        'Version App
        Dim MyVer As FileVersionInfo
        MyVer = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)

        ' The timeout is taken from whatever the text box holds at load time.
        cpIntegraEMV.dbgSetTimeOut(Me.txtTimeOut.Text)

        'Establece pagos No Presentes
        pagomVMC = cpIntegraEMV.dbgGetpagomVMC()
        ' These flags, together with FacturaE, Points2 and PayNoPain, are the inputs validaMenu
        ' uses to decide which tabs to remove.
        pagomAMEX = cpIntegraEMV.dbgGetpagomAMEX()
        pagobVMC = cpIntegraEMV.dbgGetpagobVMC()
        pagobAMEX = cpIntegraEMV.dbgGetpagobAMEX()
        pagobSIP = cpIntegraEMV.dbgGetpagobSIP()
        FacturaE = cpIntegraEMV.dbgGetFacturaE()

        Points2 = cpIntegraEMV.dbgGetPoints2
        PayNoPain = cpIntegraEMV.dbgGetActivaCupones()
    End Sub

    Private Sub tbGeneral_Selected(sender As Object, e As TabControlEventArgs)
        ' The transaction user is refreshed from its text box on every tab selection, whichever
        ' tab is chosen.
        UsrTrx = Me.txtUserTrx.Text

        Dim miTab = tbGeneral.SelectedTab
        Select Case miTab.Text
            Case "Restaurante"

            Case "Retail"


            Case "Hotel"

            Case "Prepago"

            Case "Funciones Administrativas"

            Case "Red de Servicios"

            Case "ISSSTE"

        End Select

    End Sub

    Private Sub ucTAE1_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub chkLog_CheckedChanged(sender As Object, e As EventArgs)
        If chkLog.Checked Then
            cpIntegraEMV.dbgEnabledLog(True)
        Else
            cpIntegraEMV.dbgEnabledLog(False)
        End If
    End Sub

    Private Sub imprPoVoucher()

    End Sub

    Private Sub btnPoVoucher_Click(sender As Object, e As EventArgs)
        imprPoVoucher()
    End Sub

    ''' <summary>
    ''' Closing this form ends the whole application, not just this window.
    ''' </summary>
    Private Sub frmPrincipal_FormClosed(sender As Object, e As FormClosedEventArgs)
        Application.Exit()
    End Sub

    Private Sub chkReverso_CheckedChanged(sender As Object, e As EventArgs)
        If chkReverso.Checked Then
            ' Uses the same "1"/"0" string convention that setValues reads back through
            ' dbgGetActivateReverse.
            cpIntegraEMV.dbgSetActivateReverse("1")
        Else
            cpIntegraEMV.dbgSetActivateReverse("0")
        End If

    End Sub
    'Metodo que Habilita y Deshabilita Campos numericos si son Obligatorios
    Private Function HabilitaNumCuenta(FormaPago As String) As Boolean
        ' The value is upper-cased before matching, although Option Compare Text would already
        ' make the match case-insensitive.
        Dim sFormadePago = FormaPago.ToUpper

        Dim Habilita As Boolean = False
        ' For example, "Tarjeta de débito" returns True and "Efectivo" returns False. Cheque,
        ' transfer, credit, debit and service-card methods return True; every other listed method
        ' and any unknown text returns False.
        Select Case sFormadePago
            Case "EFECTIVO"
                Habilita = False
            Case "CHEQUE NOMINATIVO"
                Habilita = True
            Case "TRANSF. ELECTRÓNICA"
                Habilita = True
            Case "TARJETA DE CRÉDITO"
                Habilita = True
            Case "MONEDERO ELECTRÓNICO"
                Habilita = False
            Case "DINERO ELECTRÓNICO"
                Habilita = False
            Case "VALES DE DESPENSA"
                Habilita = False
            Case "TARJETA DE DÉBITO"
                Habilita = True
            Case "TARJETA DE SERVICIO"
                Habilita = True
            Case "OTROS"
                Habilita = False
            Case Else
                Habilita = False
        End Select

        Return Habilita

    End Function

    Private Sub cmdActualizar_Click(sender As Object, e As EventArgs)
        '---Refresh------
        cmdActualizar.Enabled = False
        cmdActualizar.Enabled = True
    End Sub

    Private Sub chkMagtek_CheckedChanged(sender As Object, e As EventArgs)
        ' The checkbox is disabled while the library switches the reader, then re-enabled whether
        ' or not a terminal answered. Pin-pad details are refreshed only on success.
        chkMagtek.Enabled = False
        cpIntegraEMV.dbgSetActivateMagtek(chkMagtek.Checked)
        If cpIntegraEMV.dbgSetReader Then
            infoTerminal()
        Else
            MessageBox.Show("No se encontro terminal conectada")
        End If
        chkMagtek.Enabled = True
    End Sub

    Private Sub cmdSetTime_Click(sender As Object, e As EventArgs)
        ' Applies the typed timeout immediately instead of waiting for the next load.
        cpIntegraEMV.dbgSetTimeOut(Me.txtTimeOut.Text)
    End Sub

    Private Sub chkDCC_CheckedChanged(sender As Object, e As EventArgs)
        If chkDCC.Checked Then
            ' When checked, the library is told to hide its DCC pop-up.
            cpIntegraEMV.HidePopUpDCC(True)
        Else
            cpIntegraEMV.HidePopUpDCC(False)
        End If
    End Sub

    Private Sub chkHidePPMoneda_CheckedChanged(sender As Object, e As EventArgs)
        If chkHidePPMoneda.Checked Then
            ' Stores the setting in an outer flag; it is not sent to the library here.
            HidePPMoneda = True
        Else
            HidePPMoneda = False
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as form Load, except that it selects the first tab instead of the second.
    ''' </summary>
    Private Sub Cargar_Click(sender As Object, e As EventArgs) Handles Cargar.Click
        cpIntegraEMV.dbgSetActivateMagtek(True)
        Me.chkMagtek.Checked = True
        tbGeneral.SelectedIndex = 0
        Call setValues()
        Call validaMenu()
        infoTerminal()
    End Sub

    ''' <summary>
    ''' Forces the Magtek reader on before reading settings, so infoTerminal reports on that reader.
    ''' </summary>
    Private Sub frmPrincipalTPV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cpIntegraEMV.dbgSetActivateMagtek(True)
        Me.chkMagtek.Checked = True
        tbGeneral.SelectedIndex = 1 'Menu
        Call setValues()
        Call validaMenu()
        infoTerminal()
    End Sub

    ''' <summary>
    ''' Lets other code close this form from outside the class.
    ''' </summary>
    Public Sub Cerrar()
        Me.Close()
    End Sub
End Class
