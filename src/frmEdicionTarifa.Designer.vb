<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdicionTarifa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdicionTarifa))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PictureTeclado = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtTarifaC9P = New System.Windows.Forms.TextBox()
        Me.txtTarifaC8P = New System.Windows.Forms.TextBox()
        Me.txtTarifaC7P = New System.Windows.Forms.TextBox()
        Me.txtTarifaC6P = New System.Windows.Forms.TextBox()
        Me.txtTarifaC5P = New System.Windows.Forms.TextBox()
        Me.txtTarifaC4P = New System.Windows.Forms.TextBox()
        Me.txtTarifaB4P = New System.Windows.Forms.TextBox()
        Me.txtTarifaC3P = New System.Windows.Forms.TextBox()
        Me.txtTarifaB3P = New System.Windows.Forms.TextBox()
        Me.txtTarifaC2P = New System.Windows.Forms.TextBox()
        Me.txtTarifaB2P = New System.Windows.Forms.TextBox()
        Me.txtTarifaA1P = New System.Windows.Forms.TextBox()
        Me.txtTarifaM1P = New System.Windows.Forms.TextBox()
        Me.T09C = New System.Windows.Forms.Label()
        Me.T03C = New System.Windows.Forms.Label()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.T06C = New System.Windows.Forms.Label()
        Me.T08C = New System.Windows.Forms.Label()
        Me.T07C = New System.Windows.Forms.Label()
        Me.T05C = New System.Windows.Forms.Label()
        Me.T03B = New System.Windows.Forms.Label()
        Me.T04C = New System.Windows.Forms.Label()
        Me.T04B = New System.Windows.Forms.Label()
        Me.T02B = New System.Windows.Forms.Label()
        Me.T02C = New System.Windows.Forms.Label()
        Me.T01A = New System.Windows.Forms.Label()
        Me.T01M = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTipoPagoID = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtTarifaC9 = New System.Windows.Forms.TextBox()
        Me.txtTarifaC8 = New System.Windows.Forms.TextBox()
        Me.txtTarifaC7 = New System.Windows.Forms.TextBox()
        Me.txtTarifaC6 = New System.Windows.Forms.TextBox()
        Me.txtTarifaC5 = New System.Windows.Forms.TextBox()
        Me.txtTarifaC4 = New System.Windows.Forms.TextBox()
        Me.txtTarifaB4 = New System.Windows.Forms.TextBox()
        Me.txtTarifaC3 = New System.Windows.Forms.TextBox()
        Me.txtTarifaB3 = New System.Windows.Forms.TextBox()
        Me.txtTarifaC2 = New System.Windows.Forms.TextBox()
        Me.txtTarifaB2 = New System.Windows.Forms.TextBox()
        Me.txtTarifaA1 = New System.Windows.Forms.TextBox()
        Me.txtTarifaM1 = New System.Windows.Forms.TextBox()
        Me.lblTexto = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureTeclado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTexto)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.PictureTeclado)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.T09C)
        Me.Panel1.Controls.Add(Me.T03C)
        Me.Panel1.Controls.Add(Me.btnGuardar)
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Controls.Add(Me.T06C)
        Me.Panel1.Controls.Add(Me.T08C)
        Me.Panel1.Controls.Add(Me.T07C)
        Me.Panel1.Controls.Add(Me.T05C)
        Me.Panel1.Controls.Add(Me.T03B)
        Me.Panel1.Controls.Add(Me.T04C)
        Me.Panel1.Controls.Add(Me.T04B)
        Me.Panel1.Controls.Add(Me.T02B)
        Me.Panel1.Controls.Add(Me.T02C)
        Me.Panel1.Controls.Add(Me.T01A)
        Me.Panel1.Controls.Add(Me.T01M)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(-1, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(654, 584)
        Me.Panel1.TabIndex = 20
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Verdana", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(510, 291)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 20)
        Me.Label26.TabIndex = 136
        Me.Label26.Text = "Teclado"
        '
        'PictureTeclado
        '
        Me.PictureTeclado.BackgroundImage = CType(resources.GetObject("PictureTeclado.BackgroundImage"), System.Drawing.Image)
        Me.PictureTeclado.Location = New System.Drawing.Point(584, 282)
        Me.PictureTeclado.Name = "PictureTeclado"
        Me.PictureTeclado.Size = New System.Drawing.Size(47, 37)
        Me.PictureTeclado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureTeclado.TabIndex = 135
        Me.PictureTeclado.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Panel4.Controls.Add(Me.txtTarifaC9P)
        Me.Panel4.Controls.Add(Me.txtTarifaC8P)
        Me.Panel4.Controls.Add(Me.txtTarifaC7P)
        Me.Panel4.Controls.Add(Me.txtTarifaC6P)
        Me.Panel4.Controls.Add(Me.txtTarifaC5P)
        Me.Panel4.Controls.Add(Me.txtTarifaC4P)
        Me.Panel4.Controls.Add(Me.txtTarifaB4P)
        Me.Panel4.Controls.Add(Me.txtTarifaC3P)
        Me.Panel4.Controls.Add(Me.txtTarifaB3P)
        Me.Panel4.Controls.Add(Me.txtTarifaC2P)
        Me.Panel4.Controls.Add(Me.txtTarifaB2P)
        Me.Panel4.Controls.Add(Me.txtTarifaA1P)
        Me.Panel4.Controls.Add(Me.txtTarifaM1P)
        Me.Panel4.Location = New System.Drawing.Point(252, 63)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(161, 476)
        Me.Panel4.TabIndex = 134
        '
        'txtTarifaC9P
        '
        Me.txtTarifaC9P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC9P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC9P.Location = New System.Drawing.Point(18, 428)
        Me.txtTarifaC9P.Name = "txtTarifaC9P"
        Me.txtTarifaC9P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC9P.TabIndex = 26
        '
        'txtTarifaC8P
        '
        Me.txtTarifaC8P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC8P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC8P.Location = New System.Drawing.Point(18, 392)
        Me.txtTarifaC8P.Name = "txtTarifaC8P"
        Me.txtTarifaC8P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC8P.TabIndex = 25
        '
        'txtTarifaC7P
        '
        Me.txtTarifaC7P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC7P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC7P.Location = New System.Drawing.Point(18, 357)
        Me.txtTarifaC7P.Name = "txtTarifaC7P"
        Me.txtTarifaC7P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC7P.TabIndex = 24
        '
        'txtTarifaC6P
        '
        Me.txtTarifaC6P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC6P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC6P.Location = New System.Drawing.Point(18, 321)
        Me.txtTarifaC6P.Name = "txtTarifaC6P"
        Me.txtTarifaC6P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC6P.TabIndex = 23
        '
        'txtTarifaC5P
        '
        Me.txtTarifaC5P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC5P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC5P.Location = New System.Drawing.Point(18, 286)
        Me.txtTarifaC5P.Name = "txtTarifaC5P"
        Me.txtTarifaC5P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC5P.TabIndex = 22
        '
        'txtTarifaC4P
        '
        Me.txtTarifaC4P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC4P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC4P.Location = New System.Drawing.Point(18, 250)
        Me.txtTarifaC4P.Name = "txtTarifaC4P"
        Me.txtTarifaC4P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC4P.TabIndex = 21
        '
        'txtTarifaB4P
        '
        Me.txtTarifaB4P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaB4P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaB4P.Location = New System.Drawing.Point(18, 210)
        Me.txtTarifaB4P.Name = "txtTarifaB4P"
        Me.txtTarifaB4P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaB4P.TabIndex = 20
        '
        'txtTarifaC3P
        '
        Me.txtTarifaC3P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC3P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC3P.Location = New System.Drawing.Point(18, 173)
        Me.txtTarifaC3P.Name = "txtTarifaC3P"
        Me.txtTarifaC3P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC3P.TabIndex = 19
        '
        'txtTarifaB3P
        '
        Me.txtTarifaB3P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaB3P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaB3P.Location = New System.Drawing.Point(18, 137)
        Me.txtTarifaB3P.Name = "txtTarifaB3P"
        Me.txtTarifaB3P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaB3P.TabIndex = 18
        '
        'txtTarifaC2P
        '
        Me.txtTarifaC2P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC2P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC2P.Location = New System.Drawing.Point(18, 104)
        Me.txtTarifaC2P.Name = "txtTarifaC2P"
        Me.txtTarifaC2P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC2P.TabIndex = 17
        '
        'txtTarifaB2P
        '
        Me.txtTarifaB2P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaB2P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaB2P.Location = New System.Drawing.Point(18, 71)
        Me.txtTarifaB2P.Name = "txtTarifaB2P"
        Me.txtTarifaB2P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaB2P.TabIndex = 16
        '
        'txtTarifaA1P
        '
        Me.txtTarifaA1P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaA1P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaA1P.Location = New System.Drawing.Point(18, 38)
        Me.txtTarifaA1P.Name = "txtTarifaA1P"
        Me.txtTarifaA1P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaA1P.TabIndex = 15
        '
        'txtTarifaM1P
        '
        Me.txtTarifaM1P.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaM1P.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaM1P.Location = New System.Drawing.Point(18, 5)
        Me.txtTarifaM1P.Name = "txtTarifaM1P"
        Me.txtTarifaM1P.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaM1P.TabIndex = 14
        '
        'T09C
        '
        Me.T09C.AutoSize = True
        Me.T09C.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T09C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T09C.Location = New System.Drawing.Point(5, 496)
        Me.T09C.Name = "T09C"
        Me.T09C.Size = New System.Drawing.Size(78, 29)
        Me.T09C.TabIndex = 130
        Me.T09C.Text = "T09C:"
        '
        'T03C
        '
        Me.T03C.AutoSize = True
        Me.T03C.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T03C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T03C.Location = New System.Drawing.Point(2, 244)
        Me.T03C.Name = "T03C"
        Me.T03C.Size = New System.Drawing.Size(78, 29)
        Me.T03C.TabIndex = 129
        Me.T03C.Text = "T03C:"
        '
        'btnGuardar
        '
        Me.btnGuardar.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGuardar.Font = New System.Drawing.Font("Sofia Pro", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuardar.Location = New System.Drawing.Point(468, 105)
        Me.btnGuardar.Margin = New System.Windows.Forms.Padding(2)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(163, 61)
        Me.btnGuardar.TabIndex = 27
        Me.btnGuardar.Text = "Aceptar"
        Me.btnGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelar.Font = New System.Drawing.Font("Sofia Pro", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(468, 176)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(163, 61)
        Me.btnCancelar.TabIndex = 28
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'T06C
        '
        Me.T06C.AutoSize = True
        Me.T06C.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T06C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T06C.Location = New System.Drawing.Point(2, 390)
        Me.T06C.Name = "T06C"
        Me.T06C.Size = New System.Drawing.Size(78, 29)
        Me.T06C.TabIndex = 110
        Me.T06C.Text = "T06C:"
        '
        'T08C
        '
        Me.T08C.AutoSize = True
        Me.T08C.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T08C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T08C.Location = New System.Drawing.Point(2, 460)
        Me.T08C.Name = "T08C"
        Me.T08C.Size = New System.Drawing.Size(78, 29)
        Me.T08C.TabIndex = 29
        Me.T08C.Text = "T08C:"
        '
        'T07C
        '
        Me.T07C.AutoSize = True
        Me.T07C.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T07C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T07C.Location = New System.Drawing.Point(2, 425)
        Me.T07C.Name = "T07C"
        Me.T07C.Size = New System.Drawing.Size(78, 29)
        Me.T07C.TabIndex = 24
        Me.T07C.Text = "T07C:"
        '
        'T05C
        '
        Me.T05C.AutoSize = True
        Me.T05C.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T05C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T05C.Location = New System.Drawing.Point(2, 355)
        Me.T05C.Name = "T05C"
        Me.T05C.Size = New System.Drawing.Size(78, 29)
        Me.T05C.TabIndex = 18
        Me.T05C.Text = "T05C:"
        '
        'T03B
        '
        Me.T03B.AutoSize = True
        Me.T03B.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T03B.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T03B.Location = New System.Drawing.Point(3, 208)
        Me.T03B.Name = "T03B"
        Me.T03B.Size = New System.Drawing.Size(77, 29)
        Me.T03B.TabIndex = 16
        Me.T03B.Text = "T03B:"
        '
        'T04C
        '
        Me.T04C.AutoSize = True
        Me.T04C.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T04C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T04C.Location = New System.Drawing.Point(2, 319)
        Me.T04C.Name = "T04C"
        Me.T04C.Size = New System.Drawing.Size(78, 29)
        Me.T04C.TabIndex = 12
        Me.T04C.Text = "T04C:"
        '
        'T04B
        '
        Me.T04B.AutoSize = True
        Me.T04B.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T04B.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T04B.Location = New System.Drawing.Point(2, 282)
        Me.T04B.Name = "T04B"
        Me.T04B.Size = New System.Drawing.Size(77, 29)
        Me.T04B.TabIndex = 10
        Me.T04B.Text = "T04B:"
        '
        'T02B
        '
        Me.T02B.AutoSize = True
        Me.T02B.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T02B.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T02B.Location = New System.Drawing.Point(3, 137)
        Me.T02B.Name = "T02B"
        Me.T02B.Size = New System.Drawing.Size(77, 29)
        Me.T02B.TabIndex = 8
        Me.T02B.Text = "T02B:"
        '
        'T02C
        '
        Me.T02C.AutoSize = True
        Me.T02C.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T02C.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T02C.Location = New System.Drawing.Point(3, 173)
        Me.T02C.Name = "T02C"
        Me.T02C.Size = New System.Drawing.Size(78, 29)
        Me.T02C.TabIndex = 6
        Me.T02C.Text = "T02C:"
        '
        'T01A
        '
        Me.T01A.AutoSize = True
        Me.T01A.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T01A.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T01A.Location = New System.Drawing.Point(3, 102)
        Me.T01A.Name = "T01A"
        Me.T01A.Size = New System.Drawing.Size(76, 29)
        Me.T01A.TabIndex = 3
        Me.T01A.Text = "T01A:"
        '
        'T01M
        '
        Me.T01M.AutoSize = True
        Me.T01M.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.T01M.Location = New System.Drawing.Point(3, 68)
        Me.T01M.Name = "T01M"
        Me.T01M.Size = New System.Drawing.Size(70, 25)
        Me.T01M.TabIndex = 2
        Me.T01M.Text = "T01M:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblTipoPagoID)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(654, 62)
        Me.Panel2.TabIndex = 132
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Sofia Pro", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(490, -53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 42)
        Me.Label3.TabIndex = 152
        Me.Label3.Text = "PagoID:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Sofia Pro", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(7, -52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 42)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Tarifa:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Sofia Pro", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(263, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(222, 42)
        Me.Label1.TabIndex = 150
        Me.Label1.Text = "Eje EE Pesado"
        '
        'lblTipoPagoID
        '
        Me.lblTipoPagoID.AutoSize = True
        Me.lblTipoPagoID.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblTipoPagoID.Font = New System.Drawing.Font("Sofia Pro", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoPagoID.ForeColor = System.Drawing.Color.White
        Me.lblTipoPagoID.Location = New System.Drawing.Point(507, 5)
        Me.lblTipoPagoID.Name = "lblTipoPagoID"
        Me.lblTipoPagoID.Size = New System.Drawing.Size(94, 42)
        Me.lblTipoPagoID.TabIndex = 149
        Me.lblTipoPagoID.Text = "NOR:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Sofia Pro", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(38, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(208, 42)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Eje EE Ligero"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Panel3.Controls.Add(Me.txtTarifaC9)
        Me.Panel3.Controls.Add(Me.txtTarifaC8)
        Me.Panel3.Controls.Add(Me.txtTarifaC7)
        Me.Panel3.Controls.Add(Me.txtTarifaC6)
        Me.Panel3.Controls.Add(Me.txtTarifaC5)
        Me.Panel3.Controls.Add(Me.txtTarifaC4)
        Me.Panel3.Controls.Add(Me.txtTarifaB4)
        Me.Panel3.Controls.Add(Me.txtTarifaC3)
        Me.Panel3.Controls.Add(Me.txtTarifaB3)
        Me.Panel3.Controls.Add(Me.txtTarifaC2)
        Me.Panel3.Controls.Add(Me.txtTarifaB2)
        Me.Panel3.Controls.Add(Me.txtTarifaA1)
        Me.Panel3.Controls.Add(Me.txtTarifaM1)
        Me.Panel3.Location = New System.Drawing.Point(85, 63)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(161, 476)
        Me.Panel3.TabIndex = 133
        '
        'txtTarifaC9
        '
        Me.txtTarifaC9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC9.Location = New System.Drawing.Point(18, 428)
        Me.txtTarifaC9.Name = "txtTarifaC9"
        Me.txtTarifaC9.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC9.TabIndex = 13
        '
        'txtTarifaC8
        '
        Me.txtTarifaC8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC8.Location = New System.Drawing.Point(18, 392)
        Me.txtTarifaC8.Name = "txtTarifaC8"
        Me.txtTarifaC8.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC8.TabIndex = 12
        '
        'txtTarifaC7
        '
        Me.txtTarifaC7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC7.Location = New System.Drawing.Point(18, 357)
        Me.txtTarifaC7.Name = "txtTarifaC7"
        Me.txtTarifaC7.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC7.TabIndex = 11
        '
        'txtTarifaC6
        '
        Me.txtTarifaC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC6.Location = New System.Drawing.Point(18, 321)
        Me.txtTarifaC6.Name = "txtTarifaC6"
        Me.txtTarifaC6.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC6.TabIndex = 10
        '
        'txtTarifaC5
        '
        Me.txtTarifaC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC5.Location = New System.Drawing.Point(18, 286)
        Me.txtTarifaC5.Name = "txtTarifaC5"
        Me.txtTarifaC5.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC5.TabIndex = 9
        '
        'txtTarifaC4
        '
        Me.txtTarifaC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC4.Location = New System.Drawing.Point(18, 250)
        Me.txtTarifaC4.Name = "txtTarifaC4"
        Me.txtTarifaC4.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC4.TabIndex = 8
        '
        'txtTarifaB4
        '
        Me.txtTarifaB4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaB4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaB4.Location = New System.Drawing.Point(18, 210)
        Me.txtTarifaB4.Name = "txtTarifaB4"
        Me.txtTarifaB4.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaB4.TabIndex = 7
        '
        'txtTarifaC3
        '
        Me.txtTarifaC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC3.Location = New System.Drawing.Point(18, 173)
        Me.txtTarifaC3.Name = "txtTarifaC3"
        Me.txtTarifaC3.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC3.TabIndex = 6
        '
        'txtTarifaB3
        '
        Me.txtTarifaB3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaB3.Location = New System.Drawing.Point(18, 137)
        Me.txtTarifaB3.Name = "txtTarifaB3"
        Me.txtTarifaB3.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaB3.TabIndex = 5
        '
        'txtTarifaC2
        '
        Me.txtTarifaC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaC2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaC2.Location = New System.Drawing.Point(18, 104)
        Me.txtTarifaC2.Name = "txtTarifaC2"
        Me.txtTarifaC2.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaC2.TabIndex = 4
        '
        'txtTarifaB2
        '
        Me.txtTarifaB2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaB2.Location = New System.Drawing.Point(18, 71)
        Me.txtTarifaB2.Name = "txtTarifaB2"
        Me.txtTarifaB2.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaB2.TabIndex = 3
        '
        'txtTarifaA1
        '
        Me.txtTarifaA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaA1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaA1.Location = New System.Drawing.Point(18, 38)
        Me.txtTarifaA1.Name = "txtTarifaA1"
        Me.txtTarifaA1.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaA1.TabIndex = 2
        '
        'txtTarifaM1
        '
        Me.txtTarifaM1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTarifaM1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTarifaM1.Location = New System.Drawing.Point(18, 5)
        Me.txtTarifaM1.Name = "txtTarifaM1"
        Me.txtTarifaM1.Size = New System.Drawing.Size(122, 30)
        Me.txtTarifaM1.TabIndex = 0
        '
        'lblTexto
        '
        Me.lblTexto.AutoSize = True
        Me.lblTexto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTexto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblTexto.Location = New System.Drawing.Point(5, 537)
        Me.lblTexto.Name = "lblTexto"
        Me.lblTexto.Size = New System.Drawing.Size(51, 29)
        Me.lblTexto.TabIndex = 137
        Me.lblTexto.Text = "msj"
        '
        'frmEdicionTarifa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(655, 592)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmEdicionTarifa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEdicionTarifa"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureTeclado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents T03C As System.Windows.Forms.Label
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents T06C As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents T08C As System.Windows.Forms.Label
    Friend WithEvents T07C As System.Windows.Forms.Label
    Friend WithEvents T05C As System.Windows.Forms.Label
    Friend WithEvents T03B As System.Windows.Forms.Label
    Friend WithEvents T04C As System.Windows.Forms.Label
    Friend WithEvents T04B As System.Windows.Forms.Label
    Friend WithEvents T02B As System.Windows.Forms.Label
    Friend WithEvents T02C As System.Windows.Forms.Label
    Friend WithEvents T01A As System.Windows.Forms.Label
    Friend WithEvents T01M As System.Windows.Forms.Label
    Friend WithEvents T09C As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtTarifaM1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC9 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC8 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC7 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC6 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC5 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaB4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaB3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaB2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaA1 As System.Windows.Forms.TextBox
    Friend WithEvents lblTipoPagoID As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtTarifaC9P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC8P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC7P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC6P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC5P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC4P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaB4P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC3P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaB3P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaC2P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaB2P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaA1P As System.Windows.Forms.TextBox
    Friend WithEvents txtTarifaM1P As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PictureTeclado As System.Windows.Forms.PictureBox
    Friend WithEvents lblTexto As System.Windows.Forms.Label
End Class
