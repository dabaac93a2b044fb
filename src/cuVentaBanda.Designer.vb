<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cuVentaBanda
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chbMailAutomatico = New System.Windows.Forms.CheckBox()
        Me.txtTraksVales = New System.Windows.Forms.TextBox()
        Me.lblAmex = New System.Windows.Forms.Label()
        Me.lblCvvAmex = New System.Windows.Forms.Label()
        Me.label42 = New System.Windows.Forms.Label()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.btnMail = New System.Windows.Forms.Button()
        Me.txtMontoRetiro = New System.Windows.Forms.TextBox()
        Me.lblMontoRetiro = New System.Windows.Forms.Label()
        Me.txtInstrumento = New System.Windows.Forms.TextBox()
        Me.txtCB = New System.Windows.Forms.TextBox()
        Me.txtProducto = New System.Windows.Forms.TextBox()
        Me.txtMarca = New System.Windows.Forms.TextBox()
        Me.label41 = New System.Windows.Forms.Label()
        Me.label40 = New System.Windows.Forms.Label()
        Me.label39 = New System.Windows.Forms.Label()
        Me.label38 = New System.Windows.Forms.Label()
        Me.label37 = New System.Windows.Forms.Label()
        Me.txtBanco = New System.Windows.Forms.TextBox()
        Me.chbHideMerchant = New System.Windows.Forms.CheckBox()
        Me.txtMesa = New System.Windows.Forms.TextBox()
        Me.lblMesa = New System.Windows.Forms.Label()
        Me.txtShifts = New System.Windows.Forms.TextBox()
        Me.txtWaiter = New System.Windows.Forms.TextBox()
        Me.lblTx_Shifts = New System.Windows.Forms.Label()
        Me.lblTx_Waiter = New System.Windows.Forms.Label()
        Me.txtOptional = New System.Windows.Forms.TextBox()
        Me.lblOptional = New System.Windows.Forms.Label()
        Me.TxtParametros = New System.Windows.Forms.TextBox()
        Me.TxtVoucher = New System.Windows.Forms.TextBox()
        Me.CmdVoucher = New System.Windows.Forms.Button()
        Me.CmdLeer = New System.Windows.Forms.Button()
        Me.panel3 = New System.Windows.Forms.Panel()
        Me.NumTdc = New System.Windows.Forms.TextBox()
        Me.NomTdc = New System.Windows.Forms.TextBox()
        Me.lblNumTar = New System.Windows.Forms.Label()
        Me.Anio = New System.Windows.Forms.ComboBox()
        Me.lblFechaVenc = New System.Windows.Forms.Label()
        Me.Mes = New System.Windows.Forms.ComboBox()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.txtCvvAmex = New System.Windows.Forms.TextBox()
        Me.txtDisplay = New System.Windows.Forms.TextBox()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.CmdXML = New System.Windows.Forms.Button()
        Me.CmdEnviar = New System.Windows.Forms.Button()
        Me.cbxType = New System.Windows.Forms.ComboBox()
        Me.txtCurrency = New System.Windows.Forms.TextBox()
        Me.txtTx_Amount = New System.Windows.Forms.TextBox()
        Me.txtOperType = New System.Windows.Forms.TextBox()
        Me.txtRef = New System.Windows.Forms.TextBox()
        Me.txtMerchant = New System.Windows.Forms.TextBox()
        Me.lblTx_Currency = New System.Windows.Forms.Label()
        Me.lblTx_Amount = New System.Windows.Forms.Label()
        Me.lblCc_Type = New System.Windows.Forms.Label()
        Me.lblTx_OperationType = New System.Windows.Forms.Label()
        Me.lblTx_Reference = New System.Windows.Forms.Label()
        Me.lblTx_Merchant = New System.Windows.Forms.Label()
        Me.tmrDisplay = New System.Windows.Forms.Timer(Me.components)
        Me.lblImporte = New System.Windows.Forms.Label()
        Me.panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chbMailAutomatico
        '
        Me.chbMailAutomatico.AutoSize = True
        Me.chbMailAutomatico.Location = New System.Drawing.Point(16, 638)
        Me.chbMailAutomatico.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chbMailAutomatico.Name = "chbMailAutomatico"
        Me.chbMailAutomatico.Size = New System.Drawing.Size(114, 21)
        Me.chbMailAutomatico.TabIndex = 218
        Me.chbMailAutomatico.Text = "MIT MailForm"
        Me.chbMailAutomatico.UseVisualStyleBackColor = True
        Me.chbMailAutomatico.Visible = False
        '
        'txtTraksVales
        '
        Me.txtTraksVales.Location = New System.Drawing.Point(347, 714)
        Me.txtTraksVales.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTraksVales.Multiline = True
        Me.txtTraksVales.Name = "txtTraksVales"
        Me.txtTraksVales.Size = New System.Drawing.Size(273, 68)
        Me.txtTraksVales.TabIndex = 211
        Me.txtTraksVales.Visible = False
        '
        'lblAmex
        '
        Me.lblAmex.AutoSize = True
        Me.lblAmex.Location = New System.Drawing.Point(353, 801)
        Me.lblAmex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAmex.Name = "lblAmex"
        Me.lblAmex.Size = New System.Drawing.Size(269, 17)
        Me.lblAmex.TabIndex = 194
        Me.lblAmex.Text = "Parámetro sólo aplicable a tarjetas AMEX"
        Me.lblAmex.Visible = False
        '
        'lblCvvAmex
        '
        Me.lblCvvAmex.Location = New System.Drawing.Point(353, 842)
        Me.lblCvvAmex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCvvAmex.Name = "lblCvvAmex"
        Me.lblCvvAmex.Size = New System.Drawing.Size(132, 16)
        Me.lblCvvAmex.TabIndex = 195
        Me.lblCvvAmex.Text = "Cc_CvvCscAmex"
        Me.lblCvvAmex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCvvAmex.Visible = False
        '
        'label42
        '
        Me.label42.AutoSize = True
        Me.label42.Location = New System.Drawing.Point(23, 868)
        Me.label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label42.Name = "label42"
        Me.label42.Size = New System.Drawing.Size(90, 17)
        Me.label42.TabIndex = 212
        Me.label42.Text = "Tracks Vales"
        Me.label42.Visible = False
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(289, 636)
        Me.txtMail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(224, 22)
        Me.txtMail.TabIndex = 217
        Me.txtMail.Visible = False
        '
        'lblMail
        '
        Me.lblMail.Location = New System.Drawing.Point(147, 638)
        Me.lblMail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(132, 20)
        Me.lblMail.TabIndex = 216
        Me.lblMail.Text = "Correo electrónico"
        Me.lblMail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMail.Visible = False
        '
        'btnMail
        '
        Me.btnMail.Location = New System.Drawing.Point(523, 636)
        Me.btnMail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnMail.Name = "btnMail"
        Me.btnMail.Size = New System.Drawing.Size(71, 25)
        Me.btnMail.TabIndex = 215
        Me.btnMail.Text = "Enviar"
        Me.btnMail.UseVisualStyleBackColor = True
        Me.btnMail.Visible = False
        '
        'txtMontoRetiro
        '
        Me.txtMontoRetiro.Location = New System.Drawing.Point(747, 852)
        Me.txtMontoRetiro.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMontoRetiro.Name = "txtMontoRetiro"
        Me.txtMontoRetiro.Size = New System.Drawing.Size(180, 22)
        Me.txtMontoRetiro.TabIndex = 214
        Me.txtMontoRetiro.Text = "0"
        Me.txtMontoRetiro.Visible = False
        '
        'lblMontoRetiro
        '
        Me.lblMontoRetiro.AutoSize = True
        Me.lblMontoRetiro.Location = New System.Drawing.Point(648, 850)
        Me.lblMontoRetiro.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMontoRetiro.Name = "lblMontoRetiro"
        Me.lblMontoRetiro.Size = New System.Drawing.Size(101, 17)
        Me.lblMontoRetiro.TabIndex = 213
        Me.lblMontoRetiro.Text = "Monto a retirar"
        Me.lblMontoRetiro.Visible = False
        '
        'txtInstrumento
        '
        Me.txtInstrumento.Location = New System.Drawing.Point(747, 802)
        Me.txtInstrumento.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtInstrumento.Name = "txtInstrumento"
        Me.txtInstrumento.Size = New System.Drawing.Size(180, 22)
        Me.txtInstrumento.TabIndex = 210
        Me.txtInstrumento.Visible = False
        '
        'txtCB
        '
        Me.txtCB.Location = New System.Drawing.Point(747, 762)
        Me.txtCB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCB.Name = "txtCB"
        Me.txtCB.Size = New System.Drawing.Size(180, 22)
        Me.txtCB.TabIndex = 209
        Me.txtCB.Visible = False
        '
        'txtProducto
        '
        Me.txtProducto.Location = New System.Drawing.Point(747, 720)
        Me.txtProducto.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtProducto.Name = "txtProducto"
        Me.txtProducto.Size = New System.Drawing.Size(180, 22)
        Me.txtProducto.TabIndex = 208
        Me.txtProducto.Visible = False
        '
        'txtMarca
        '
        Me.txtMarca.Location = New System.Drawing.Point(747, 682)
        Me.txtMarca.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMarca.Name = "txtMarca"
        Me.txtMarca.Size = New System.Drawing.Size(180, 22)
        Me.txtMarca.TabIndex = 207
        Me.txtMarca.Visible = False
        '
        'label41
        '
        Me.label41.AutoSize = True
        Me.label41.Location = New System.Drawing.Point(660, 802)
        Me.label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label41.Name = "label41"
        Me.label41.Size = New System.Drawing.Size(82, 17)
        Me.label41.TabIndex = 206
        Me.label41.Text = "Instrumento"
        Me.label41.Visible = False
        '
        'label40
        '
        Me.label40.AutoSize = True
        Me.label40.Location = New System.Drawing.Point(660, 762)
        Me.label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label40.Name = "label40"
        Me.label40.Size = New System.Drawing.Size(75, 17)
        Me.label40.TabIndex = 205
        Me.label40.Text = "Cash Back"
        Me.label40.Visible = False
        '
        'label39
        '
        Me.label39.AutoSize = True
        Me.label39.Location = New System.Drawing.Point(660, 720)
        Me.label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label39.Name = "label39"
        Me.label39.Size = New System.Drawing.Size(65, 17)
        Me.label39.TabIndex = 204
        Me.label39.Text = "Producto"
        Me.label39.Visible = False
        '
        'label38
        '
        Me.label38.AutoSize = True
        Me.label38.Location = New System.Drawing.Point(660, 682)
        Me.label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label38.Name = "label38"
        Me.label38.Size = New System.Drawing.Size(47, 17)
        Me.label38.TabIndex = 203
        Me.label38.Text = "Marca"
        Me.label38.Visible = False
        '
        'label37
        '
        Me.label37.AutoSize = True
        Me.label37.Location = New System.Drawing.Point(660, 642)
        Me.label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label37.Name = "label37"
        Me.label37.Size = New System.Drawing.Size(48, 17)
        Me.label37.TabIndex = 202
        Me.label37.Text = "Banco"
        Me.label37.Visible = False
        '
        'txtBanco
        '
        Me.txtBanco.Location = New System.Drawing.Point(747, 639)
        Me.txtBanco.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtBanco.Name = "txtBanco"
        Me.txtBanco.Size = New System.Drawing.Size(180, 22)
        Me.txtBanco.TabIndex = 201
        Me.txtBanco.Visible = False
        '
        'chbHideMerchant
        '
        Me.chbHideMerchant.AutoSize = True
        Me.chbHideMerchant.Location = New System.Drawing.Point(16, 748)
        Me.chbHideMerchant.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chbHideMerchant.Name = "chbHideMerchant"
        Me.chbHideMerchant.Size = New System.Drawing.Size(122, 21)
        Me.chbHideMerchant.TabIndex = 200
        Me.chbHideMerchant.Text = "Hide Merchant"
        Me.chbHideMerchant.UseVisualStyleBackColor = True
        Me.chbHideMerchant.Visible = False
        '
        'txtMesa
        '
        Me.txtMesa.Location = New System.Drawing.Point(163, 842)
        Me.txtMesa.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMesa.MaxLength = 40
        Me.txtMesa.Name = "txtMesa"
        Me.txtMesa.Size = New System.Drawing.Size(132, 22)
        Me.txtMesa.TabIndex = 182
        Me.txtMesa.Visible = False
        '
        'lblMesa
        '
        Me.lblMesa.Location = New System.Drawing.Point(23, 846)
        Me.lblMesa.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMesa.Name = "lblMesa"
        Me.lblMesa.Size = New System.Drawing.Size(132, 16)
        Me.lblMesa.TabIndex = 199
        Me.lblMesa.Text = "Mesa"
        Me.lblMesa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMesa.Visible = False
        '
        'txtShifts
        '
        Me.txtShifts.Location = New System.Drawing.Point(163, 810)
        Me.txtShifts.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtShifts.MaxLength = 40
        Me.txtShifts.Name = "txtShifts"
        Me.txtShifts.Size = New System.Drawing.Size(132, 22)
        Me.txtShifts.TabIndex = 181
        Me.txtShifts.Visible = False
        '
        'txtWaiter
        '
        Me.txtWaiter.Location = New System.Drawing.Point(163, 778)
        Me.txtWaiter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtWaiter.MaxLength = 40
        Me.txtWaiter.Name = "txtWaiter"
        Me.txtWaiter.Size = New System.Drawing.Size(132, 22)
        Me.txtWaiter.TabIndex = 180
        Me.txtWaiter.Visible = False
        '
        'lblTx_Shifts
        '
        Me.lblTx_Shifts.Location = New System.Drawing.Point(23, 814)
        Me.lblTx_Shifts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Shifts.Name = "lblTx_Shifts"
        Me.lblTx_Shifts.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_Shifts.TabIndex = 198
        Me.lblTx_Shifts.Text = "Tx_Shifts"
        Me.lblTx_Shifts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTx_Shifts.Visible = False
        '
        'lblTx_Waiter
        '
        Me.lblTx_Waiter.Location = New System.Drawing.Point(23, 782)
        Me.lblTx_Waiter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Waiter.Name = "lblTx_Waiter"
        Me.lblTx_Waiter.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_Waiter.TabIndex = 197
        Me.lblTx_Waiter.Text = "Tx_Waiter"
        Me.lblTx_Waiter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTx_Waiter.Visible = False
        '
        'txtOptional
        '
        Me.txtOptional.Location = New System.Drawing.Point(163, 746)
        Me.txtOptional.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtOptional.MaxLength = 40
        Me.txtOptional.Name = "txtOptional"
        Me.txtOptional.Size = New System.Drawing.Size(132, 22)
        Me.txtOptional.TabIndex = 179
        Me.txtOptional.Visible = False
        '
        'lblOptional
        '
        Me.lblOptional.Location = New System.Drawing.Point(23, 750)
        Me.lblOptional.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOptional.Name = "lblOptional"
        Me.lblOptional.Size = New System.Drawing.Size(132, 16)
        Me.lblOptional.TabIndex = 196
        Me.lblOptional.Text = "Room"
        Me.lblOptional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOptional.Visible = False
        '
        'TxtParametros
        '
        Me.TxtParametros.Location = New System.Drawing.Point(267, 329)
        Me.TxtParametros.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TxtParametros.Multiline = True
        Me.TxtParametros.Name = "TxtParametros"
        Me.TxtParametros.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtParametros.Size = New System.Drawing.Size(324, 82)
        Me.TxtParametros.TabIndex = 193
        '
        'TxtVoucher
        '
        Me.TxtVoucher.Location = New System.Drawing.Point(267, 208)
        Me.TxtVoucher.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TxtVoucher.Multiline = True
        Me.TxtVoucher.Name = "TxtVoucher"
        Me.TxtVoucher.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtVoucher.Size = New System.Drawing.Size(324, 112)
        Me.TxtVoucher.TabIndex = 192
        '
        'CmdVoucher
        '
        Me.CmdVoucher.BackColor = System.Drawing.Color.Yellow
        Me.CmdVoucher.Enabled = False
        Me.CmdVoucher.FlatAppearance.BorderSize = 0
        Me.CmdVoucher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdVoucher.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdVoucher.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CmdVoucher.Location = New System.Drawing.Point(749, 315)
        Me.CmdVoucher.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdVoucher.Name = "CmdVoucher"
        Me.CmdVoucher.Size = New System.Drawing.Size(179, 82)
        Me.CmdVoucher.TabIndex = 187
        Me.CmdVoucher.Text = "Reimprimir Voucher"
        Me.CmdVoucher.UseVisualStyleBackColor = False
        '
        'CmdLeer
        '
        Me.CmdLeer.BackColor = System.Drawing.Color.Blue
        Me.CmdLeer.FlatAppearance.BorderSize = 0
        Me.CmdLeer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdLeer.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdLeer.ForeColor = System.Drawing.SystemColors.Control
        Me.CmdLeer.Location = New System.Drawing.Point(24, 177)
        Me.CmdLeer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdLeer.Name = "CmdLeer"
        Me.CmdLeer.Size = New System.Drawing.Size(175, 112)
        Me.CmdLeer.TabIndex = 185
        Me.CmdLeer.Text = "&Leer Chip/Banda"
        Me.CmdLeer.UseVisualStyleBackColor = False
        '
        'panel3
        '
        Me.panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel3.Controls.Add(Me.NumTdc)
        Me.panel3.Controls.Add(Me.NomTdc)
        Me.panel3.Controls.Add(Me.lblNumTar)
        Me.panel3.Controls.Add(Me.Anio)
        Me.panel3.Controls.Add(Me.lblFechaVenc)
        Me.panel3.Controls.Add(Me.Mes)
        Me.panel3.Controls.Add(Me.lblNombre)
        Me.panel3.Location = New System.Drawing.Point(260, 14)
        Me.panel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panel3.Name = "panel3"
        Me.panel3.Size = New System.Drawing.Size(361, 156)
        Me.panel3.TabIndex = 190
        '
        'NumTdc
        '
        Me.NumTdc.Enabled = False
        Me.NumTdc.Location = New System.Drawing.Point(35, 38)
        Me.NumTdc.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NumTdc.Name = "NumTdc"
        Me.NumTdc.Size = New System.Drawing.Size(151, 22)
        Me.NumTdc.TabIndex = 16
        '
        'NomTdc
        '
        Me.NomTdc.Enabled = False
        Me.NomTdc.Location = New System.Drawing.Point(35, 96)
        Me.NomTdc.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NomTdc.Name = "NomTdc"
        Me.NomTdc.Size = New System.Drawing.Size(303, 22)
        Me.NomTdc.TabIndex = 19
        '
        'lblNumTar
        '
        Me.lblNumTar.AutoSize = True
        Me.lblNumTar.Location = New System.Drawing.Point(31, 11)
        Me.lblNumTar.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumTar.Name = "lblNumTar"
        Me.lblNumTar.Size = New System.Drawing.Size(122, 17)
        Me.lblNumTar.TabIndex = 6
        Me.lblNumTar.Text = "Número de tarjeta"
        '
        'Anio
        '
        Me.Anio.Enabled = False
        Me.Anio.FormattingEnabled = True
        Me.Anio.Location = New System.Drawing.Point(271, 38)
        Me.Anio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Anio.Name = "Anio"
        Me.Anio.Size = New System.Drawing.Size(63, 24)
        Me.Anio.TabIndex = 18
        '
        'lblFechaVenc
        '
        Me.lblFechaVenc.AutoSize = True
        Me.lblFechaVenc.Location = New System.Drawing.Point(212, 11)
        Me.lblFechaVenc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaVenc.Name = "lblFechaVenc"
        Me.lblFechaVenc.Size = New System.Drawing.Size(105, 17)
        Me.lblFechaVenc.TabIndex = 7
        Me.lblFechaVenc.Text = "Fecha de venc."
        '
        'Mes
        '
        Me.Mes.Enabled = False
        Me.Mes.FormattingEnabled = True
        Me.Mes.Location = New System.Drawing.Point(216, 37)
        Me.Mes.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mes.Name = "Mes"
        Me.Mes.Size = New System.Drawing.Size(45, 24)
        Me.Mes.TabIndex = 17
        '
        'lblNombre
        '
        Me.lblNombre.AutoSize = True
        Me.lblNombre.Location = New System.Drawing.Point(31, 69)
        Me.lblNombre.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(157, 17)
        Me.lblNombre.TabIndex = 9
        Me.lblNombre.Text = "Nombre tarjetahabiente"
        '
        'txtCvvAmex
        '
        Me.txtCvvAmex.Location = New System.Drawing.Point(493, 838)
        Me.txtCvvAmex.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCvvAmex.MaxLength = 4
        Me.txtCvvAmex.Name = "txtCvvAmex"
        Me.txtCvvAmex.Size = New System.Drawing.Size(132, 22)
        Me.txtCvvAmex.TabIndex = 183
        Me.txtCvvAmex.Visible = False
        '
        'txtDisplay
        '
        Me.txtDisplay.Location = New System.Drawing.Point(664, 14)
        Me.txtDisplay.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDisplay.Multiline = True
        Me.txtDisplay.Name = "txtDisplay"
        Me.txtDisplay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDisplay.Size = New System.Drawing.Size(273, 144)
        Me.txtDisplay.TabIndex = 191
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.Color.Red
        Me.CmdCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdCancel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.ForeColor = System.Drawing.SystemColors.Control
        Me.CmdCancel.Location = New System.Drawing.Point(24, 439)
        Me.CmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(256, 81)
        Me.CmdCancel.TabIndex = 189
        Me.CmdCancel.Text = "Cancelar Lectura"
        Me.CmdCancel.UseVisualStyleBackColor = False
        '
        'CmdXML
        '
        Me.CmdXML.BackColor = System.Drawing.Color.Cyan
        Me.CmdXML.Enabled = False
        Me.CmdXML.FlatAppearance.BorderSize = 0
        Me.CmdXML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdXML.Location = New System.Drawing.Point(551, 447)
        Me.CmdXML.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdXML.Name = "CmdXML"
        Me.CmdXML.Size = New System.Drawing.Size(159, 71)
        Me.CmdXML.TabIndex = 188
        Me.CmdXML.Text = "Obtener XML"
        Me.CmdXML.UseVisualStyleBackColor = False
        '
        'CmdEnviar
        '
        Me.CmdEnviar.BackColor = System.Drawing.Color.Green
        Me.CmdEnviar.Enabled = False
        Me.CmdEnviar.FlatAppearance.BorderSize = 0
        Me.CmdEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdEnviar.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEnviar.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.CmdEnviar.Location = New System.Drawing.Point(749, 180)
        Me.CmdEnviar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdEnviar.Name = "CmdEnviar"
        Me.CmdEnviar.Size = New System.Drawing.Size(179, 98)
        Me.CmdEnviar.TabIndex = 186
        Me.CmdEnviar.Text = "&Cobrar"
        Me.CmdEnviar.UseVisualStyleBackColor = False
        '
        'cbxType
        '
        Me.cbxType.FormattingEnabled = True
        Me.cbxType.Items.AddRange(New Object() {"V/MC", "AMEX"})
        Me.cbxType.Location = New System.Drawing.Point(163, 677)
        Me.cbxType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cbxType.Name = "cbxType"
        Me.cbxType.Size = New System.Drawing.Size(132, 24)
        Me.cbxType.TabIndex = 173
        Me.cbxType.Visible = False
        '
        'txtCurrency
        '
        Me.txtCurrency.Location = New System.Drawing.Point(163, 714)
        Me.txtCurrency.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCurrency.MaxLength = 3
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(132, 22)
        Me.txtCurrency.TabIndex = 177
        Me.txtCurrency.Text = "MXN"
        '
        'txtTx_Amount
        '
        Me.txtTx_Amount.Location = New System.Drawing.Point(443, 565)
        Me.txtTx_Amount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTx_Amount.MaxLength = 7
        Me.txtTx_Amount.Multiline = True
        Me.txtTx_Amount.Name = "txtTx_Amount"
        Me.txtTx_Amount.Size = New System.Drawing.Size(91, 29)
        Me.txtTx_Amount.TabIndex = 175
        Me.txtTx_Amount.Text = "0.01"
        '
        'txtOperType
        '
        Me.txtOperType.Location = New System.Drawing.Point(152, 569)
        Me.txtOperType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtOperType.MaxLength = 2
        Me.txtOperType.Name = "txtOperType"
        Me.txtOperType.Size = New System.Drawing.Size(132, 22)
        Me.txtOperType.TabIndex = 171
        Me.txtOperType.Text = "11"
        '
        'txtRef
        '
        Me.txtRef.Location = New System.Drawing.Point(108, 327)
        Me.txtRef.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtRef.Multiline = True
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(132, 32)
        Me.txtRef.TabIndex = 169
        Me.txtRef.Text = "Prueba MIT"
        '
        'txtMerchant
        '
        Me.txtMerchant.Location = New System.Drawing.Point(763, 574)
        Me.txtMerchant.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMerchant.Name = "txtMerchant"
        Me.txtMerchant.Size = New System.Drawing.Size(132, 22)
        Me.txtMerchant.TabIndex = 184
        Me.txtMerchant.Text = "00000"
        '
        'lblTx_Currency
        '
        Me.lblTx_Currency.Location = New System.Drawing.Point(23, 718)
        Me.lblTx_Currency.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Currency.Name = "lblTx_Currency"
        Me.lblTx_Currency.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_Currency.TabIndex = 178
        Me.lblTx_Currency.Text = "Tx_Currency"
        Me.lblTx_Currency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTx_Amount
        '
        Me.lblTx_Amount.Location = New System.Drawing.Point(343, 565)
        Me.lblTx_Amount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Amount.Name = "lblTx_Amount"
        Me.lblTx_Amount.Size = New System.Drawing.Size(92, 33)
        Me.lblTx_Amount.TabIndex = 176
        Me.lblTx_Amount.Text = "Tx_Amount"
        Me.lblTx_Amount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCc_Type
        '
        Me.lblCc_Type.Location = New System.Drawing.Point(23, 679)
        Me.lblCc_Type.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCc_Type.Name = "lblCc_Type"
        Me.lblCc_Type.Size = New System.Drawing.Size(132, 16)
        Me.lblCc_Type.TabIndex = 174
        Me.lblCc_Type.Text = "Cc_Type"
        Me.lblCc_Type.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCc_Type.Visible = False
        '
        'lblTx_OperationType
        '
        Me.lblTx_OperationType.Location = New System.Drawing.Point(12, 574)
        Me.lblTx_OperationType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_OperationType.Name = "lblTx_OperationType"
        Me.lblTx_OperationType.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_OperationType.TabIndex = 172
        Me.lblTx_OperationType.Text = "Tx_OperationType"
        Me.lblTx_OperationType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTx_Reference
        '
        Me.lblTx_Reference.Location = New System.Drawing.Point(4, 315)
        Me.lblTx_Reference.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Reference.Name = "lblTx_Reference"
        Me.lblTx_Reference.Size = New System.Drawing.Size(96, 47)
        Me.lblTx_Reference.TabIndex = 170
        Me.lblTx_Reference.Text = "Numero de Transaccion"
        Me.lblTx_Reference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTx_Merchant
        '
        Me.lblTx_Merchant.Location = New System.Drawing.Point(623, 577)
        Me.lblTx_Merchant.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Merchant.Name = "lblTx_Merchant"
        Me.lblTx_Merchant.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_Merchant.TabIndex = 168
        Me.lblTx_Merchant.Text = "Tx_Merchant"
        Me.lblTx_Merchant.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrDisplay
        '
        Me.tmrDisplay.Interval = 200
        '
        'lblImporte
        '
        Me.lblImporte.AutoSize = True
        Me.lblImporte.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.lblImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 39.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImporte.ForeColor = System.Drawing.Color.Snow
        Me.lblImporte.Location = New System.Drawing.Point(24, 22)
        Me.lblImporte.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblImporte.Name = "lblImporte"
        Me.lblImporte.Size = New System.Drawing.Size(144, 76)
        Me.lblImporte.TabIndex = 219
        Me.lblImporte.Text = "$50"
        '
        'cuVentaBanda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblImporte)
        Me.Controls.Add(Me.chbMailAutomatico)
        Me.Controls.Add(Me.txtTraksVales)
        Me.Controls.Add(Me.lblAmex)
        Me.Controls.Add(Me.lblCvvAmex)
        Me.Controls.Add(Me.label42)
        Me.Controls.Add(Me.txtMail)
        Me.Controls.Add(Me.lblMail)
        Me.Controls.Add(Me.btnMail)
        Me.Controls.Add(Me.txtMontoRetiro)
        Me.Controls.Add(Me.lblMontoRetiro)
        Me.Controls.Add(Me.txtInstrumento)
        Me.Controls.Add(Me.txtCB)
        Me.Controls.Add(Me.txtProducto)
        Me.Controls.Add(Me.txtMarca)
        Me.Controls.Add(Me.label41)
        Me.Controls.Add(Me.label40)
        Me.Controls.Add(Me.label39)
        Me.Controls.Add(Me.label38)
        Me.Controls.Add(Me.label37)
        Me.Controls.Add(Me.txtBanco)
        Me.Controls.Add(Me.chbHideMerchant)
        Me.Controls.Add(Me.txtMesa)
        Me.Controls.Add(Me.lblMesa)
        Me.Controls.Add(Me.txtShifts)
        Me.Controls.Add(Me.txtWaiter)
        Me.Controls.Add(Me.lblTx_Shifts)
        Me.Controls.Add(Me.lblTx_Waiter)
        Me.Controls.Add(Me.txtOptional)
        Me.Controls.Add(Me.lblOptional)
        Me.Controls.Add(Me.TxtParametros)
        Me.Controls.Add(Me.TxtVoucher)
        Me.Controls.Add(Me.CmdVoucher)
        Me.Controls.Add(Me.CmdLeer)
        Me.Controls.Add(Me.panel3)
        Me.Controls.Add(Me.txtCvvAmex)
        Me.Controls.Add(Me.txtDisplay)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdXML)
        Me.Controls.Add(Me.CmdEnviar)
        Me.Controls.Add(Me.cbxType)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.txtTx_Amount)
        Me.Controls.Add(Me.txtOperType)
        Me.Controls.Add(Me.txtRef)
        Me.Controls.Add(Me.txtMerchant)
        Me.Controls.Add(Me.lblTx_Currency)
        Me.Controls.Add(Me.lblTx_Amount)
        Me.Controls.Add(Me.lblCc_Type)
        Me.Controls.Add(Me.lblTx_OperationType)
        Me.Controls.Add(Me.lblTx_Reference)
        Me.Controls.Add(Me.lblTx_Merchant)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "cuVentaBanda"
        Me.Size = New System.Drawing.Size(948, 934)
        Me.panel3.ResumeLayout(False)
        Me.panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents chbMailAutomatico As System.Windows.Forms.CheckBox
    Public WithEvents txtTraksVales As System.Windows.Forms.TextBox
    Private WithEvents lblAmex As System.Windows.Forms.Label
    Private WithEvents lblCvvAmex As System.Windows.Forms.Label
    Public WithEvents label42 As System.Windows.Forms.Label
    Private WithEvents txtMail As System.Windows.Forms.TextBox
    Private WithEvents lblMail As System.Windows.Forms.Label
    Private WithEvents btnMail As System.Windows.Forms.Button
    Private WithEvents txtMontoRetiro As System.Windows.Forms.TextBox
    Public WithEvents lblMontoRetiro As System.Windows.Forms.Label
    Public WithEvents txtInstrumento As System.Windows.Forms.TextBox
    Public WithEvents txtCB As System.Windows.Forms.TextBox
    Public WithEvents txtProducto As System.Windows.Forms.TextBox
    Public WithEvents txtMarca As System.Windows.Forms.TextBox
    Public WithEvents label41 As System.Windows.Forms.Label
    Public WithEvents label40 As System.Windows.Forms.Label
    Public WithEvents label39 As System.Windows.Forms.Label
    Public WithEvents label38 As System.Windows.Forms.Label
    Public WithEvents label37 As System.Windows.Forms.Label
    Public WithEvents txtBanco As System.Windows.Forms.TextBox
    Public WithEvents chbHideMerchant As System.Windows.Forms.CheckBox
    Public WithEvents txtMesa As System.Windows.Forms.TextBox
    Public WithEvents lblMesa As System.Windows.Forms.Label
    Public WithEvents txtShifts As System.Windows.Forms.TextBox
    Public WithEvents txtWaiter As System.Windows.Forms.TextBox
    Public WithEvents lblTx_Shifts As System.Windows.Forms.Label
    Public WithEvents lblTx_Waiter As System.Windows.Forms.Label
    Public WithEvents txtOptional As System.Windows.Forms.TextBox
    Public WithEvents lblOptional As System.Windows.Forms.Label
    Private WithEvents TxtParametros As System.Windows.Forms.TextBox
    Private WithEvents TxtVoucher As System.Windows.Forms.TextBox
    Private WithEvents CmdVoucher As System.Windows.Forms.Button
    Private WithEvents CmdLeer As System.Windows.Forms.Button
    Private WithEvents panel3 As System.Windows.Forms.Panel
    Private WithEvents NumTdc As System.Windows.Forms.TextBox
    Private WithEvents NomTdc As System.Windows.Forms.TextBox
    Private WithEvents lblNumTar As System.Windows.Forms.Label
    Private WithEvents Anio As System.Windows.Forms.ComboBox
    Private WithEvents lblFechaVenc As System.Windows.Forms.Label
    Private WithEvents Mes As System.Windows.Forms.ComboBox
    Private WithEvents lblNombre As System.Windows.Forms.Label
    Private WithEvents txtCvvAmex As System.Windows.Forms.TextBox
    Private WithEvents txtDisplay As System.Windows.Forms.TextBox
    Private WithEvents CmdCancel As System.Windows.Forms.Button
    Private WithEvents CmdXML As System.Windows.Forms.Button
    Private WithEvents CmdEnviar As System.Windows.Forms.Button
    Private WithEvents cbxType As System.Windows.Forms.ComboBox
    Private WithEvents txtCurrency As System.Windows.Forms.TextBox
    Private WithEvents txtOperType As System.Windows.Forms.TextBox
    Public WithEvents txtMerchant As System.Windows.Forms.TextBox
    Private WithEvents lblTx_Currency As System.Windows.Forms.Label
    Private WithEvents lblTx_Amount As System.Windows.Forms.Label
    Private WithEvents lblCc_Type As System.Windows.Forms.Label
    Private WithEvents lblTx_OperationType As System.Windows.Forms.Label
    Private WithEvents lblTx_Reference As System.Windows.Forms.Label
    Private WithEvents lblTx_Merchant As System.Windows.Forms.Label
    Private WithEvents tmrDisplay As System.Windows.Forms.Timer
    Friend WithEvents lblImporte As Label
    Public WithEvents txtTx_Amount As TextBox
    Public WithEvents txtRef As TextBox
End Class
