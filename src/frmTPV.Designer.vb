<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTPV
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.lblImporte = New System.Windows.Forms.Label()
        Me.panel3 = New System.Windows.Forms.Panel()
        Me.NumTdc = New System.Windows.Forms.TextBox()
        Me.NomTdc = New System.Windows.Forms.TextBox()
        Me.lblNumTar = New System.Windows.Forms.Label()
        Me.Anio = New System.Windows.Forms.ComboBox()
        Me.lblFechaVenc = New System.Windows.Forms.Label()
        Me.Mes = New System.Windows.Forms.ComboBox()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.txtDisplay = New System.Windows.Forms.TextBox()
        Me.TxtParametros = New System.Windows.Forms.TextBox()
        Me.TxtVoucher = New System.Windows.Forms.TextBox()
        Me.CmdVoucher = New System.Windows.Forms.Button()
        Me.CmdLeer = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.CmdXML = New System.Windows.Forms.Button()
        Me.CmdEnviar = New System.Windows.Forms.Button()
        Me.txtRef = New System.Windows.Forms.TextBox()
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
        Me.txtCvvAmex = New System.Windows.Forms.TextBox()
        Me.cbxType = New System.Windows.Forms.ComboBox()
        Me.txtCurrency = New System.Windows.Forms.TextBox()
        Me.txtTx_Amount = New System.Windows.Forms.TextBox()
        Me.txtOperType = New System.Windows.Forms.TextBox()
        Me.txtMerchant = New System.Windows.Forms.TextBox()
        Me.lblTx_Currency = New System.Windows.Forms.Label()
        Me.lblTx_Amount = New System.Windows.Forms.Label()
        Me.lblCc_Type = New System.Windows.Forms.Label()
        Me.lblTx_OperationType = New System.Windows.Forms.Label()
        Me.lblTx_Merchant = New System.Windows.Forms.Label()
        Me.tmrDisplay = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFinalizar = New System.Windows.Forms.Button()
        Me.PanelMarco = New System.Windows.Forms.Panel()
        Me.lblTexto = New System.Windows.Forms.Label()
        Me.panel3.SuspendLayout()
        Me.PanelMarco.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblImporte
        '
        Me.lblImporte.AutoSize = True
        Me.lblImporte.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.lblImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 39.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImporte.ForeColor = System.Drawing.Color.Snow
        Me.lblImporte.Location = New System.Drawing.Point(13, 21)
        Me.lblImporte.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblImporte.Name = "lblImporte"
        Me.lblImporte.Size = New System.Drawing.Size(144, 76)
        Me.lblImporte.TabIndex = 220
        Me.lblImporte.Text = "$50"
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
        Me.panel3.Location = New System.Drawing.Point(235, 14)
        Me.panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.panel3.Name = "panel3"
        Me.panel3.Size = New System.Drawing.Size(393, 144)
        Me.panel3.TabIndex = 221
        '
        'NumTdc
        '
        Me.NumTdc.Enabled = False
        Me.NumTdc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumTdc.Location = New System.Drawing.Point(4, 38)
        Me.NumTdc.Margin = New System.Windows.Forms.Padding(4)
        Me.NumTdc.Name = "NumTdc"
        Me.NumTdc.Size = New System.Drawing.Size(248, 30)
        Me.NumTdc.TabIndex = 16
        '
        'NomTdc
        '
        Me.NomTdc.Enabled = False
        Me.NomTdc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NomTdc.Location = New System.Drawing.Point(4, 96)
        Me.NomTdc.Margin = New System.Windows.Forms.Padding(4)
        Me.NomTdc.Name = "NomTdc"
        Me.NomTdc.Size = New System.Drawing.Size(382, 30)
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
        Me.Anio.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Anio.FormattingEnabled = True
        Me.Anio.Location = New System.Drawing.Point(323, 38)
        Me.Anio.Margin = New System.Windows.Forms.Padding(4)
        Me.Anio.Name = "Anio"
        Me.Anio.Size = New System.Drawing.Size(63, 28)
        Me.Anio.TabIndex = 18
        '
        'lblFechaVenc
        '
        Me.lblFechaVenc.AutoSize = True
        Me.lblFechaVenc.Location = New System.Drawing.Point(256, 11)
        Me.lblFechaVenc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaVenc.Name = "lblFechaVenc"
        Me.lblFechaVenc.Size = New System.Drawing.Size(105, 17)
        Me.lblFechaVenc.TabIndex = 7
        Me.lblFechaVenc.Text = "Fecha de venc."
        '
        'Mes
        '
        Me.Mes.Enabled = False
        Me.Mes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mes.FormattingEnabled = True
        Me.Mes.Location = New System.Drawing.Point(260, 37)
        Me.Mes.Margin = New System.Windows.Forms.Padding(4)
        Me.Mes.Name = "Mes"
        Me.Mes.Size = New System.Drawing.Size(55, 30)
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
        'txtDisplay
        '
        Me.txtDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 19.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplay.ForeColor = System.Drawing.Color.Red
        Me.txtDisplay.Location = New System.Drawing.Point(634, 14)
        Me.txtDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDisplay.Multiline = True
        Me.txtDisplay.Name = "txtDisplay"
        Me.txtDisplay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDisplay.Size = New System.Drawing.Size(347, 144)
        Me.txtDisplay.TabIndex = 222
        '
        'TxtParametros
        '
        Me.TxtParametros.Location = New System.Drawing.Point(235, 326)
        Me.TxtParametros.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtParametros.Multiline = True
        Me.TxtParametros.Name = "TxtParametros"
        Me.TxtParametros.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtParametros.Size = New System.Drawing.Size(393, 54)
        Me.TxtParametros.TabIndex = 231
        Me.TxtParametros.Visible = False
        '
        'TxtVoucher
        '
        Me.TxtVoucher.Location = New System.Drawing.Point(233, 238)
        Me.TxtVoucher.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtVoucher.Multiline = True
        Me.TxtVoucher.Name = "TxtVoucher"
        Me.TxtVoucher.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtVoucher.Size = New System.Drawing.Size(393, 77)
        Me.TxtVoucher.TabIndex = 230
        Me.TxtVoucher.Visible = False
        '
        'CmdVoucher
        '
        Me.CmdVoucher.BackColor = System.Drawing.Color.Yellow
        Me.CmdVoucher.Enabled = False
        Me.CmdVoucher.FlatAppearance.BorderSize = 0
        Me.CmdVoucher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdVoucher.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdVoucher.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdVoucher.Location = New System.Drawing.Point(715, 311)
        Me.CmdVoucher.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdVoucher.Name = "CmdVoucher"
        Me.CmdVoucher.Size = New System.Drawing.Size(179, 112)
        Me.CmdVoucher.TabIndex = 227
        Me.CmdVoucher.Text = "Reimprimir Voucher"
        Me.CmdVoucher.UseVisualStyleBackColor = False
        '
        'CmdLeer
        '
        Me.CmdLeer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmdLeer.FlatAppearance.BorderSize = 0
        Me.CmdLeer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdLeer.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdLeer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdLeer.Location = New System.Drawing.Point(13, 178)
        Me.CmdLeer.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdLeer.Name = "CmdLeer"
        Me.CmdLeer.Size = New System.Drawing.Size(175, 112)
        Me.CmdLeer.TabIndex = 225
        Me.CmdLeer.Text = "&Leer Chip/Banda"
        Me.CmdLeer.UseVisualStyleBackColor = False
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.Color.Red
        Me.CmdCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdCancel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.ForeColor = System.Drawing.SystemColors.Control
        Me.CmdCancel.Location = New System.Drawing.Point(13, 311)
        Me.CmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(175, 112)
        Me.CmdCancel.TabIndex = 229
        Me.CmdCancel.Text = "Cancelar Lectura"
        Me.CmdCancel.UseVisualStyleBackColor = False
        '
        'CmdXML
        '
        Me.CmdXML.BackColor = System.Drawing.Color.Cyan
        Me.CmdXML.Enabled = False
        Me.CmdXML.FlatAppearance.BorderSize = 0
        Me.CmdXML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdXML.Location = New System.Drawing.Point(9, 439)
        Me.CmdXML.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdXML.Name = "CmdXML"
        Me.CmdXML.Size = New System.Drawing.Size(177, 71)
        Me.CmdXML.TabIndex = 228
        Me.CmdXML.Text = "Obtener XML"
        Me.CmdXML.UseVisualStyleBackColor = False
        Me.CmdXML.Visible = False
        '
        'CmdEnviar
        '
        Me.CmdEnviar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmdEnviar.Enabled = False
        Me.CmdEnviar.FlatAppearance.BorderSize = 0
        Me.CmdEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdEnviar.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEnviar.ForeColor = System.Drawing.Color.White
        Me.CmdEnviar.Location = New System.Drawing.Point(715, 178)
        Me.CmdEnviar.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdEnviar.Name = "CmdEnviar"
        Me.CmdEnviar.Size = New System.Drawing.Size(179, 112)
        Me.CmdEnviar.TabIndex = 226
        Me.CmdEnviar.Text = "&Cobrar"
        Me.CmdEnviar.UseVisualStyleBackColor = False
        '
        'txtRef
        '
        Me.txtRef.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRef.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRef.Location = New System.Drawing.Point(13, 132)
        Me.txtRef.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRef.Multiline = True
        Me.txtRef.Name = "txtRef"
        Me.txtRef.Size = New System.Drawing.Size(175, 32)
        Me.txtRef.TabIndex = 223
        Me.txtRef.Text = "IDRef"
        '
        'chbMailAutomatico
        '
        Me.chbMailAutomatico.AutoSize = True
        Me.chbMailAutomatico.Location = New System.Drawing.Point(35, 630)
        Me.chbMailAutomatico.Margin = New System.Windows.Forms.Padding(4)
        Me.chbMailAutomatico.Name = "chbMailAutomatico"
        Me.chbMailAutomatico.Size = New System.Drawing.Size(114, 21)
        Me.chbMailAutomatico.TabIndex = 271
        Me.chbMailAutomatico.Text = "MIT MailForm"
        Me.chbMailAutomatico.UseVisualStyleBackColor = True
        Me.chbMailAutomatico.Visible = False
        '
        'txtTraksVales
        '
        Me.txtTraksVales.Location = New System.Drawing.Point(365, 706)
        Me.txtTraksVales.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTraksVales.Multiline = True
        Me.txtTraksVales.Name = "txtTraksVales"
        Me.txtTraksVales.Size = New System.Drawing.Size(273, 68)
        Me.txtTraksVales.TabIndex = 264
        Me.txtTraksVales.Visible = False
        '
        'lblAmex
        '
        Me.lblAmex.AutoSize = True
        Me.lblAmex.Location = New System.Drawing.Point(371, 793)
        Me.lblAmex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAmex.Name = "lblAmex"
        Me.lblAmex.Size = New System.Drawing.Size(269, 17)
        Me.lblAmex.TabIndex = 247
        Me.lblAmex.Text = "Parámetro sólo aplicable a tarjetas AMEX"
        Me.lblAmex.Visible = False
        '
        'lblCvvAmex
        '
        Me.lblCvvAmex.Location = New System.Drawing.Point(371, 834)
        Me.lblCvvAmex.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCvvAmex.Name = "lblCvvAmex"
        Me.lblCvvAmex.Size = New System.Drawing.Size(132, 16)
        Me.lblCvvAmex.TabIndex = 248
        Me.lblCvvAmex.Text = "Cc_CvvCscAmex"
        Me.lblCvvAmex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCvvAmex.Visible = False
        '
        'label42
        '
        Me.label42.AutoSize = True
        Me.label42.Location = New System.Drawing.Point(41, 860)
        Me.label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label42.Name = "label42"
        Me.label42.Size = New System.Drawing.Size(90, 17)
        Me.label42.TabIndex = 265
        Me.label42.Text = "Tracks Vales"
        Me.label42.Visible = False
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(307, 628)
        Me.txtMail.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(224, 22)
        Me.txtMail.TabIndex = 270
        Me.txtMail.Visible = False
        '
        'lblMail
        '
        Me.lblMail.Location = New System.Drawing.Point(165, 630)
        Me.lblMail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(132, 20)
        Me.lblMail.TabIndex = 269
        Me.lblMail.Text = "Correo electrónico"
        Me.lblMail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMail.Visible = False
        '
        'btnMail
        '
        Me.btnMail.Location = New System.Drawing.Point(541, 628)
        Me.btnMail.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMail.Name = "btnMail"
        Me.btnMail.Size = New System.Drawing.Size(71, 25)
        Me.btnMail.TabIndex = 268
        Me.btnMail.Text = "Enviar"
        Me.btnMail.UseVisualStyleBackColor = True
        Me.btnMail.Visible = False
        '
        'txtMontoRetiro
        '
        Me.txtMontoRetiro.Location = New System.Drawing.Point(765, 844)
        Me.txtMontoRetiro.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMontoRetiro.Name = "txtMontoRetiro"
        Me.txtMontoRetiro.Size = New System.Drawing.Size(180, 22)
        Me.txtMontoRetiro.TabIndex = 267
        Me.txtMontoRetiro.Text = "0"
        Me.txtMontoRetiro.Visible = False
        '
        'lblMontoRetiro
        '
        Me.lblMontoRetiro.AutoSize = True
        Me.lblMontoRetiro.Location = New System.Drawing.Point(667, 842)
        Me.lblMontoRetiro.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMontoRetiro.Name = "lblMontoRetiro"
        Me.lblMontoRetiro.Size = New System.Drawing.Size(101, 17)
        Me.lblMontoRetiro.TabIndex = 266
        Me.lblMontoRetiro.Text = "Monto a retirar"
        Me.lblMontoRetiro.Visible = False
        '
        'txtInstrumento
        '
        Me.txtInstrumento.Location = New System.Drawing.Point(765, 794)
        Me.txtInstrumento.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInstrumento.Name = "txtInstrumento"
        Me.txtInstrumento.Size = New System.Drawing.Size(180, 22)
        Me.txtInstrumento.TabIndex = 263
        Me.txtInstrumento.Visible = False
        '
        'txtCB
        '
        Me.txtCB.Location = New System.Drawing.Point(765, 754)
        Me.txtCB.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCB.Name = "txtCB"
        Me.txtCB.Size = New System.Drawing.Size(180, 22)
        Me.txtCB.TabIndex = 262
        Me.txtCB.Visible = False
        '
        'txtProducto
        '
        Me.txtProducto.Location = New System.Drawing.Point(765, 711)
        Me.txtProducto.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProducto.Name = "txtProducto"
        Me.txtProducto.Size = New System.Drawing.Size(180, 22)
        Me.txtProducto.TabIndex = 261
        Me.txtProducto.Visible = False
        '
        'txtMarca
        '
        Me.txtMarca.Location = New System.Drawing.Point(765, 674)
        Me.txtMarca.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMarca.Name = "txtMarca"
        Me.txtMarca.Size = New System.Drawing.Size(180, 22)
        Me.txtMarca.TabIndex = 260
        Me.txtMarca.Visible = False
        '
        'label41
        '
        Me.label41.AutoSize = True
        Me.label41.Location = New System.Drawing.Point(677, 794)
        Me.label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label41.Name = "label41"
        Me.label41.Size = New System.Drawing.Size(82, 17)
        Me.label41.TabIndex = 259
        Me.label41.Text = "Instrumento"
        Me.label41.Visible = False
        '
        'label40
        '
        Me.label40.AutoSize = True
        Me.label40.Location = New System.Drawing.Point(677, 754)
        Me.label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label40.Name = "label40"
        Me.label40.Size = New System.Drawing.Size(75, 17)
        Me.label40.TabIndex = 258
        Me.label40.Text = "Cash Back"
        Me.label40.Visible = False
        '
        'label39
        '
        Me.label39.AutoSize = True
        Me.label39.Location = New System.Drawing.Point(677, 711)
        Me.label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label39.Name = "label39"
        Me.label39.Size = New System.Drawing.Size(65, 17)
        Me.label39.TabIndex = 257
        Me.label39.Text = "Producto"
        Me.label39.Visible = False
        '
        'label38
        '
        Me.label38.AutoSize = True
        Me.label38.Location = New System.Drawing.Point(677, 674)
        Me.label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label38.Name = "label38"
        Me.label38.Size = New System.Drawing.Size(47, 17)
        Me.label38.TabIndex = 256
        Me.label38.Text = "Marca"
        Me.label38.Visible = False
        '
        'label37
        '
        Me.label37.AutoSize = True
        Me.label37.Location = New System.Drawing.Point(677, 634)
        Me.label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label37.Name = "label37"
        Me.label37.Size = New System.Drawing.Size(48, 17)
        Me.label37.TabIndex = 255
        Me.label37.Text = "Banco"
        Me.label37.Visible = False
        '
        'txtBanco
        '
        Me.txtBanco.Location = New System.Drawing.Point(765, 631)
        Me.txtBanco.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBanco.Name = "txtBanco"
        Me.txtBanco.Size = New System.Drawing.Size(180, 22)
        Me.txtBanco.TabIndex = 254
        Me.txtBanco.Visible = False
        '
        'chbHideMerchant
        '
        Me.chbHideMerchant.AutoSize = True
        Me.chbHideMerchant.Location = New System.Drawing.Point(35, 740)
        Me.chbHideMerchant.Margin = New System.Windows.Forms.Padding(4)
        Me.chbHideMerchant.Name = "chbHideMerchant"
        Me.chbHideMerchant.Size = New System.Drawing.Size(122, 21)
        Me.chbHideMerchant.TabIndex = 253
        Me.chbHideMerchant.Text = "Hide Merchant"
        Me.chbHideMerchant.UseVisualStyleBackColor = True
        Me.chbHideMerchant.Visible = False
        '
        'txtMesa
        '
        Me.txtMesa.Location = New System.Drawing.Point(181, 834)
        Me.txtMesa.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMesa.MaxLength = 40
        Me.txtMesa.Name = "txtMesa"
        Me.txtMesa.Size = New System.Drawing.Size(132, 22)
        Me.txtMesa.TabIndex = 244
        Me.txtMesa.Visible = False
        '
        'lblMesa
        '
        Me.lblMesa.Location = New System.Drawing.Point(41, 838)
        Me.lblMesa.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMesa.Name = "lblMesa"
        Me.lblMesa.Size = New System.Drawing.Size(132, 16)
        Me.lblMesa.TabIndex = 252
        Me.lblMesa.Text = "Mesa"
        Me.lblMesa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMesa.Visible = False
        '
        'txtShifts
        '
        Me.txtShifts.Location = New System.Drawing.Point(181, 802)
        Me.txtShifts.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShifts.MaxLength = 40
        Me.txtShifts.Name = "txtShifts"
        Me.txtShifts.Size = New System.Drawing.Size(132, 22)
        Me.txtShifts.TabIndex = 243
        Me.txtShifts.Visible = False
        '
        'txtWaiter
        '
        Me.txtWaiter.Location = New System.Drawing.Point(181, 770)
        Me.txtWaiter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWaiter.MaxLength = 40
        Me.txtWaiter.Name = "txtWaiter"
        Me.txtWaiter.Size = New System.Drawing.Size(132, 22)
        Me.txtWaiter.TabIndex = 242
        Me.txtWaiter.Visible = False
        '
        'lblTx_Shifts
        '
        Me.lblTx_Shifts.Location = New System.Drawing.Point(41, 806)
        Me.lblTx_Shifts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Shifts.Name = "lblTx_Shifts"
        Me.lblTx_Shifts.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_Shifts.TabIndex = 251
        Me.lblTx_Shifts.Text = "Tx_Shifts"
        Me.lblTx_Shifts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTx_Shifts.Visible = False
        '
        'lblTx_Waiter
        '
        Me.lblTx_Waiter.Location = New System.Drawing.Point(41, 774)
        Me.lblTx_Waiter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Waiter.Name = "lblTx_Waiter"
        Me.lblTx_Waiter.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_Waiter.TabIndex = 250
        Me.lblTx_Waiter.Text = "Tx_Waiter"
        Me.lblTx_Waiter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTx_Waiter.Visible = False
        '
        'txtOptional
        '
        Me.txtOptional.Location = New System.Drawing.Point(181, 738)
        Me.txtOptional.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOptional.MaxLength = 40
        Me.txtOptional.Name = "txtOptional"
        Me.txtOptional.Size = New System.Drawing.Size(132, 22)
        Me.txtOptional.TabIndex = 241
        Me.txtOptional.Visible = False
        '
        'lblOptional
        '
        Me.lblOptional.Location = New System.Drawing.Point(41, 742)
        Me.lblOptional.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOptional.Name = "lblOptional"
        Me.lblOptional.Size = New System.Drawing.Size(132, 16)
        Me.lblOptional.TabIndex = 249
        Me.lblOptional.Text = "Room"
        Me.lblOptional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOptional.Visible = False
        '
        'txtCvvAmex
        '
        Me.txtCvvAmex.Location = New System.Drawing.Point(511, 830)
        Me.txtCvvAmex.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCvvAmex.MaxLength = 4
        Me.txtCvvAmex.Name = "txtCvvAmex"
        Me.txtCvvAmex.Size = New System.Drawing.Size(132, 22)
        Me.txtCvvAmex.TabIndex = 245
        Me.txtCvvAmex.Visible = False
        '
        'cbxType
        '
        Me.cbxType.FormattingEnabled = True
        Me.cbxType.Items.AddRange(New Object() {"V/MC", "AMEX"})
        Me.cbxType.Location = New System.Drawing.Point(181, 670)
        Me.cbxType.Margin = New System.Windows.Forms.Padding(4)
        Me.cbxType.Name = "cbxType"
        Me.cbxType.Size = New System.Drawing.Size(132, 24)
        Me.cbxType.TabIndex = 235
        Me.cbxType.Visible = False
        '
        'txtCurrency
        '
        Me.txtCurrency.Location = New System.Drawing.Point(181, 706)
        Me.txtCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCurrency.MaxLength = 3
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(132, 22)
        Me.txtCurrency.TabIndex = 239
        Me.txtCurrency.Text = "MXN"
        '
        'txtTx_Amount
        '
        Me.txtTx_Amount.Location = New System.Drawing.Point(374, 400)
        Me.txtTx_Amount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTx_Amount.MaxLength = 7
        Me.txtTx_Amount.Multiline = True
        Me.txtTx_Amount.Name = "txtTx_Amount"
        Me.txtTx_Amount.Size = New System.Drawing.Size(91, 29)
        Me.txtTx_Amount.TabIndex = 237
        Me.txtTx_Amount.Text = "0.01"
        Me.txtTx_Amount.Visible = False
        '
        'txtOperType
        '
        Me.txtOperType.Location = New System.Drawing.Point(374, 437)
        Me.txtOperType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOperType.MaxLength = 2
        Me.txtOperType.Name = "txtOperType"
        Me.txtOperType.Size = New System.Drawing.Size(132, 22)
        Me.txtOperType.TabIndex = 233
        Me.txtOperType.Text = "11"
        Me.txtOperType.Visible = False
        '
        'txtMerchant
        '
        Me.txtMerchant.Location = New System.Drawing.Point(374, 477)
        Me.txtMerchant.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMerchant.Name = "txtMerchant"
        Me.txtMerchant.Size = New System.Drawing.Size(132, 22)
        Me.txtMerchant.TabIndex = 246
        Me.txtMerchant.Text = "06263"
        Me.txtMerchant.Visible = False
        '
        'lblTx_Currency
        '
        Me.lblTx_Currency.Location = New System.Drawing.Point(41, 710)
        Me.lblTx_Currency.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Currency.Name = "lblTx_Currency"
        Me.lblTx_Currency.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_Currency.TabIndex = 240
        Me.lblTx_Currency.Text = "Tx_Currency"
        Me.lblTx_Currency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTx_Amount
        '
        Me.lblTx_Amount.Location = New System.Drawing.Point(265, 400)
        Me.lblTx_Amount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Amount.Name = "lblTx_Amount"
        Me.lblTx_Amount.Size = New System.Drawing.Size(92, 33)
        Me.lblTx_Amount.TabIndex = 238
        Me.lblTx_Amount.Text = "Tx_Amount"
        Me.lblTx_Amount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTx_Amount.Visible = False
        '
        'lblCc_Type
        '
        Me.lblCc_Type.Location = New System.Drawing.Point(41, 671)
        Me.lblCc_Type.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCc_Type.Name = "lblCc_Type"
        Me.lblCc_Type.Size = New System.Drawing.Size(132, 16)
        Me.lblCc_Type.TabIndex = 236
        Me.lblCc_Type.Text = "Cc_Type"
        Me.lblCc_Type.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCc_Type.Visible = False
        '
        'lblTx_OperationType
        '
        Me.lblTx_OperationType.Location = New System.Drawing.Point(232, 442)
        Me.lblTx_OperationType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_OperationType.Name = "lblTx_OperationType"
        Me.lblTx_OperationType.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_OperationType.TabIndex = 234
        Me.lblTx_OperationType.Text = "Tx_OperationType"
        Me.lblTx_OperationType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTx_OperationType.Visible = False
        '
        'lblTx_Merchant
        '
        Me.lblTx_Merchant.Location = New System.Drawing.Point(234, 480)
        Me.lblTx_Merchant.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTx_Merchant.Name = "lblTx_Merchant"
        Me.lblTx_Merchant.Size = New System.Drawing.Size(132, 16)
        Me.lblTx_Merchant.TabIndex = 232
        Me.lblTx_Merchant.Text = "Tx_Merchant"
        Me.lblTx_Merchant.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTx_Merchant.Visible = False
        '
        'tmrDisplay
        '
        Me.tmrDisplay.Interval = 200
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 29)
        Me.Label1.TabIndex = 272
        Me.Label1.Text = "ID:"
        '
        'btnFinalizar
        '
        Me.btnFinalizar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFinalizar.FlatAppearance.BorderSize = 0
        Me.btnFinalizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFinalizar.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinalizar.ForeColor = System.Drawing.Color.White
        Me.btnFinalizar.Location = New System.Drawing.Point(715, 441)
        Me.btnFinalizar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFinalizar.Name = "btnFinalizar"
        Me.btnFinalizar.Size = New System.Drawing.Size(179, 112)
        Me.btnFinalizar.TabIndex = 273
        Me.btnFinalizar.Text = "Finalizar"
        Me.btnFinalizar.UseVisualStyleBackColor = False
        '
        'PanelMarco
        '
        Me.PanelMarco.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMarco.Controls.Add(Me.lblTexto)
        Me.PanelMarco.Controls.Add(Me.CmdXML)
        Me.PanelMarco.Controls.Add(Me.TxtVoucher)
        Me.PanelMarco.Location = New System.Drawing.Point(1, 2)
        Me.PanelMarco.Name = "PanelMarco"
        Me.PanelMarco.Size = New System.Drawing.Size(992, 574)
        Me.PanelMarco.TabIndex = 274
        '
        'lblTexto
        '
        Me.lblTexto.AutoSize = True
        Me.lblTexto.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTexto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTexto.Location = New System.Drawing.Point(189, 159)
        Me.lblTexto.Name = "lblTexto"
        Me.lblTexto.Size = New System.Drawing.Size(42, 32)
        Me.lblTexto.TabIndex = 231
        Me.lblTexto.Text = "..."
        '
        'frmTPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(998, 578)
        Me.Controls.Add(Me.btnFinalizar)
        Me.Controls.Add(Me.Label1)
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
        Me.Controls.Add(Me.txtCvvAmex)
        Me.Controls.Add(Me.cbxType)
        Me.Controls.Add(Me.txtCurrency)
        Me.Controls.Add(Me.txtTx_Amount)
        Me.Controls.Add(Me.txtOperType)
        Me.Controls.Add(Me.txtMerchant)
        Me.Controls.Add(Me.lblTx_Currency)
        Me.Controls.Add(Me.lblTx_Amount)
        Me.Controls.Add(Me.lblCc_Type)
        Me.Controls.Add(Me.lblTx_OperationType)
        Me.Controls.Add(Me.lblTx_Merchant)
        Me.Controls.Add(Me.TxtParametros)
        Me.Controls.Add(Me.CmdVoucher)
        Me.Controls.Add(Me.CmdLeer)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdEnviar)
        Me.Controls.Add(Me.txtRef)
        Me.Controls.Add(Me.txtDisplay)
        Me.Controls.Add(Me.panel3)
        Me.Controls.Add(Me.lblImporte)
        Me.Controls.Add(Me.PanelMarco)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmTPV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTPV"
        Me.panel3.ResumeLayout(False)
        Me.panel3.PerformLayout()
        Me.PanelMarco.ResumeLayout(False)
        Me.PanelMarco.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblImporte As Label
    Private WithEvents panel3 As Panel
    Private WithEvents NumTdc As TextBox
    Private WithEvents NomTdc As TextBox
    Private WithEvents lblNumTar As Label
    Private WithEvents Anio As ComboBox
    Private WithEvents lblFechaVenc As Label
    Private WithEvents Mes As ComboBox
    Private WithEvents lblNombre As Label
    Private WithEvents txtDisplay As TextBox
    Private WithEvents TxtParametros As TextBox
    Private WithEvents TxtVoucher As TextBox
    Private WithEvents CmdVoucher As Button
    Private WithEvents CmdLeer As Button
    Private WithEvents CmdCancel As Button
    Private WithEvents CmdXML As Button
    Private WithEvents CmdEnviar As Button
    Public WithEvents txtRef As TextBox
    Public WithEvents chbMailAutomatico As CheckBox
    Public WithEvents txtTraksVales As TextBox
    Private WithEvents lblAmex As Label
    Private WithEvents lblCvvAmex As Label
    Public WithEvents label42 As Label
    Private WithEvents txtMail As TextBox
    Private WithEvents lblMail As Label
    Private WithEvents btnMail As Button
    Private WithEvents txtMontoRetiro As TextBox
    Public WithEvents lblMontoRetiro As Label
    Public WithEvents txtInstrumento As TextBox
    Public WithEvents txtCB As TextBox
    Public WithEvents txtProducto As TextBox
    Public WithEvents txtMarca As TextBox
    Public WithEvents label41 As Label
    Public WithEvents label40 As Label
    Public WithEvents label39 As Label
    Public WithEvents label38 As Label
    Public WithEvents label37 As Label
    Public WithEvents txtBanco As TextBox
    Public WithEvents chbHideMerchant As CheckBox
    Public WithEvents txtMesa As TextBox
    Public WithEvents lblMesa As Label
    Public WithEvents txtShifts As TextBox
    Public WithEvents txtWaiter As TextBox
    Public WithEvents lblTx_Shifts As Label
    Public WithEvents lblTx_Waiter As Label
    Public WithEvents txtOptional As TextBox
    Public WithEvents lblOptional As Label
    Private WithEvents txtCvvAmex As TextBox
    Private WithEvents cbxType As ComboBox
    Private WithEvents txtCurrency As TextBox
    Public WithEvents txtTx_Amount As TextBox
    Private WithEvents txtOperType As TextBox
    Public WithEvents txtMerchant As TextBox
    Private WithEvents lblTx_Currency As Label
    Private WithEvents lblTx_Amount As Label
    Private WithEvents lblCc_Type As Label
    Private WithEvents lblTx_OperationType As Label
    Private WithEvents lblTx_Merchant As Label
    Private WithEvents tmrDisplay As Timer
    Friend WithEvents Label1 As Label
    Private WithEvents btnFinalizar As Button
    Friend WithEvents PanelMarco As Panel
    Friend WithEvents lblTexto As Label
End Class
