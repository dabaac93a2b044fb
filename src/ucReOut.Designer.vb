<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucReOut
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
        Me.pnlReaut = New System.Windows.Forms.Panel()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.btnMail = New System.Windows.Forms.Button()
        Me.txtOptional3 = New System.Windows.Forms.TextBox()
        Me.lblOptional3 = New System.Windows.Forms.Label()
        Me.CmdEnviar = New System.Windows.Forms.Button()
        Me.txtParametros = New System.Windows.Forms.TextBox()
        Me.CmdXML = New System.Windows.Forms.Button()
        Me.txtVoucher = New System.Windows.Forms.TextBox()
        Me.lblOptional1 = New System.Windows.Forms.Label()
        Me.CmdVoucher = New System.Windows.Forms.Button()
        Me.lblOptional2 = New System.Windows.Forms.Label()
        Me.txtOptional1 = New System.Windows.Forms.TextBox()
        Me.txtOptional2 = New System.Windows.Forms.TextBox()
        Me.mcConsulta = New System.Windows.Forms.DateTimePicker()
        Me.chbMailAutomatico = New System.Windows.Forms.CheckBox()
        Me.pnlReaut.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlReaut
        '
        Me.pnlReaut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlReaut.Controls.Add(Me.txtMail)
        Me.pnlReaut.Controls.Add(Me.lblMail)
        Me.pnlReaut.Controls.Add(Me.btnMail)
        Me.pnlReaut.Controls.Add(Me.txtOptional3)
        Me.pnlReaut.Controls.Add(Me.lblOptional3)
        Me.pnlReaut.Controls.Add(Me.CmdEnviar)
        Me.pnlReaut.Controls.Add(Me.txtParametros)
        Me.pnlReaut.Controls.Add(Me.CmdXML)
        Me.pnlReaut.Controls.Add(Me.txtVoucher)
        Me.pnlReaut.Controls.Add(Me.lblOptional1)
        Me.pnlReaut.Controls.Add(Me.CmdVoucher)
        Me.pnlReaut.Controls.Add(Me.lblOptional2)
        Me.pnlReaut.Controls.Add(Me.txtOptional1)
        Me.pnlReaut.Controls.Add(Me.txtOptional2)
        Me.pnlReaut.Controls.Add(Me.mcConsulta)
        Me.pnlReaut.Controls.Add(Me.chbMailAutomatico)
        Me.pnlReaut.Location = New System.Drawing.Point(13, 12)
        Me.pnlReaut.Name = "pnlReaut"
        Me.pnlReaut.Size = New System.Drawing.Size(902, 252)
        Me.pnlReaut.TabIndex = 13
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(14, 114)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(115, 20)
        Me.txtMail.TabIndex = 58
        Me.txtMail.Visible = False
        '
        'lblMail
        '
        Me.lblMail.Location = New System.Drawing.Point(11, 93)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(99, 16)
        Me.lblMail.TabIndex = 57
        Me.lblMail.Text = "Correo electrónico"
        Me.lblMail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMail.Visible = False
        '
        'btnMail
        '
        Me.btnMail.Location = New System.Drawing.Point(14, 140)
        Me.btnMail.Name = "btnMail"
        Me.btnMail.Size = New System.Drawing.Size(115, 20)
        Me.btnMail.TabIndex = 56
        Me.btnMail.Text = "Enviar"
        Me.btnMail.UseVisualStyleBackColor = True
        Me.btnMail.Visible = False
        '
        'txtOptional3
        '
        Me.txtOptional3.Location = New System.Drawing.Point(187, 67)
        Me.txtOptional3.Name = "txtOptional3"
        Me.txtOptional3.Size = New System.Drawing.Size(100, 20)
        Me.txtOptional3.TabIndex = 10
        Me.txtOptional3.Visible = False
        '
        'lblOptional3
        '
        Me.lblOptional3.Location = New System.Drawing.Point(106, 67)
        Me.lblOptional3.Name = "lblOptional3"
        Me.lblOptional3.Size = New System.Drawing.Size(75, 13)
        Me.lblOptional3.TabIndex = 9
        Me.lblOptional3.Text = "Tx_Reference"
        Me.lblOptional3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOptional3.Visible = False
        '
        'CmdEnviar
        '
        Me.CmdEnviar.Location = New System.Drawing.Point(197, 93)
        Me.CmdEnviar.Name = "CmdEnviar"
        Me.CmdEnviar.Size = New System.Drawing.Size(90, 41)
        Me.CmdEnviar.TabIndex = 6
        Me.CmdEnviar.Text = "&Procesar"
        Me.CmdEnviar.UseVisualStyleBackColor = True
        '
        'txtParametros
        '
        Me.txtParametros.Location = New System.Drawing.Point(333, 136)
        Me.txtParametros.Multiline = True
        Me.txtParametros.Name = "txtParametros"
        Me.txtParametros.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtParametros.Size = New System.Drawing.Size(557, 92)
        Me.txtParametros.TabIndex = 5
        '
        'CmdXML
        '
        Me.CmdXML.Enabled = False
        Me.CmdXML.Location = New System.Drawing.Point(197, 187)
        Me.CmdXML.Name = "CmdXML"
        Me.CmdXML.Size = New System.Drawing.Size(90, 41)
        Me.CmdXML.TabIndex = 8
        Me.CmdXML.Text = "Obtener XML"
        Me.CmdXML.UseVisualStyleBackColor = True
        '
        'txtVoucher
        '
        Me.txtVoucher.Location = New System.Drawing.Point(333, 14)
        Me.txtVoucher.Multiline = True
        Me.txtVoucher.Name = "txtVoucher"
        Me.txtVoucher.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVoucher.Size = New System.Drawing.Size(557, 116)
        Me.txtVoucher.TabIndex = 4
        '
        'lblOptional1
        '
        Me.lblOptional1.Location = New System.Drawing.Point(120, 18)
        Me.lblOptional1.Name = "lblOptional1"
        Me.lblOptional1.Size = New System.Drawing.Size(61, 13)
        Me.lblOptional1.TabIndex = 0
        Me.lblOptional1.Text = "Tx_Amount"
        Me.lblOptional1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmdVoucher
        '
        Me.CmdVoucher.Enabled = False
        Me.CmdVoucher.Location = New System.Drawing.Point(197, 140)
        Me.CmdVoucher.Name = "CmdVoucher"
        Me.CmdVoucher.Size = New System.Drawing.Size(90, 41)
        Me.CmdVoucher.TabIndex = 7
        Me.CmdVoucher.Text = "Voucher"
        Me.CmdVoucher.UseVisualStyleBackColor = True
        '
        'lblOptional2
        '
        Me.lblOptional2.Location = New System.Drawing.Point(73, 44)
        Me.lblOptional2.Name = "lblOptional2"
        Me.lblOptional2.Size = New System.Drawing.Size(108, 13)
        Me.lblOptional2.TabIndex = 1
        Me.lblOptional2.Text = "Tx_OperationNumber"
        Me.lblOptional2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOptional1
        '
        Me.txtOptional1.Location = New System.Drawing.Point(187, 15)
        Me.txtOptional1.Name = "txtOptional1"
        Me.txtOptional1.Size = New System.Drawing.Size(100, 20)
        Me.txtOptional1.TabIndex = 2
        '
        'txtOptional2
        '
        Me.txtOptional2.Location = New System.Drawing.Point(187, 41)
        Me.txtOptional2.Name = "txtOptional2"
        Me.txtOptional2.Size = New System.Drawing.Size(100, 20)
        Me.txtOptional2.TabIndex = 3
        '
        'mcConsulta
        '
        Me.mcConsulta.CustomFormat = ""
        Me.mcConsulta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.mcConsulta.Location = New System.Drawing.Point(190, 41)
        Me.mcConsulta.Name = "mcConsulta"
        Me.mcConsulta.Size = New System.Drawing.Size(113, 20)
        Me.mcConsulta.TabIndex = 11
        Me.mcConsulta.Value = New Date(2012, 8, 31, 0, 0, 0, 0)
        Me.mcConsulta.Visible = False
        '
        'chbMailAutomatico
        '
        Me.chbMailAutomatico.AutoSize = True
        Me.chbMailAutomatico.Location = New System.Drawing.Point(14, 17)
        Me.chbMailAutomatico.Name = "chbMailAutomatico"
        Me.chbMailAutomatico.Size = New System.Drawing.Size(90, 17)
        Me.chbMailAutomatico.TabIndex = 66
        Me.chbMailAutomatico.Text = "MIT MailForm"
        Me.chbMailAutomatico.UseVisualStyleBackColor = True
        '
        'ucReOut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlReaut)
        Me.Name = "ucReOut"
        Me.Size = New System.Drawing.Size(930, 285)
        Me.pnlReaut.ResumeLayout(False)
        Me.pnlReaut.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlReaut As System.Windows.Forms.Panel
    Public WithEvents txtMail As System.Windows.Forms.TextBox
    Public WithEvents lblMail As System.Windows.Forms.Label
    Private WithEvents btnMail As System.Windows.Forms.Button
    Public WithEvents txtOptional3 As System.Windows.Forms.TextBox
    Public WithEvents lblOptional3 As System.Windows.Forms.Label
    Public WithEvents CmdEnviar As System.Windows.Forms.Button
    Public WithEvents txtParametros As System.Windows.Forms.TextBox
    Public WithEvents CmdXML As System.Windows.Forms.Button
    Public WithEvents txtVoucher As System.Windows.Forms.TextBox
    Public WithEvents lblOptional1 As System.Windows.Forms.Label
    Public WithEvents CmdVoucher As System.Windows.Forms.Button
    Public WithEvents lblOptional2 As System.Windows.Forms.Label
    Public WithEvents txtOptional1 As System.Windows.Forms.TextBox
    Public WithEvents txtOptional2 As System.Windows.Forms.TextBox
    Public WithEvents mcConsulta As System.Windows.Forms.DateTimePicker
    Public WithEvents chbMailAutomatico As System.Windows.Forms.CheckBox

End Class
