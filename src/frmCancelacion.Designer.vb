<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCancelacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCancelacion))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFolio1 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pic11 = New System.Windows.Forms.PictureBox()
        Me.pic10 = New System.Windows.Forms.PictureBox()
        Me.pic9 = New System.Windows.Forms.PictureBox()
        Me.pic8 = New System.Windows.Forms.PictureBox()
        Me.pic7 = New System.Windows.Forms.PictureBox()
        Me.pic6 = New System.Windows.Forms.PictureBox()
        Me.pic5 = New System.Windows.Forms.PictureBox()
        Me.pic4 = New System.Windows.Forms.PictureBox()
        Me.pic3 = New System.Windows.Forms.PictureBox()
        Me.pic2 = New System.Windows.Forms.PictureBox()
        Me.Pict1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.bt_point = New System.Windows.Forms.Button()
        Me.bt_backspace = New System.Windows.Forms.Button()
        Me.bt_0 = New System.Windows.Forms.Button()
        Me.bt_9 = New System.Windows.Forms.Button()
        Me.bt_8 = New System.Windows.Forms.Button()
        Me.bt_7 = New System.Windows.Forms.Button()
        Me.bt_6 = New System.Windows.Forms.Button()
        Me.bt_5 = New System.Windows.Forms.Button()
        Me.bt_4 = New System.Windows.Forms.Button()
        Me.bt_3 = New System.Windows.Forms.Button()
        Me.bt_2 = New System.Windows.Forms.Button()
        Me.bt_1 = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtFolio11 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFolio10 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFolio9 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFolio8 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFolio7 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFolio6 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFolio5 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFolio4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFolio3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFolio2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.pic11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1 Folio:"
        '
        'txtFolio1
        '
        Me.txtFolio1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio1.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio1.Location = New System.Drawing.Point(90, 16)
        Me.txtFolio1.Name = "txtFolio1"
        Me.txtFolio1.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.pic11)
        Me.Panel1.Controls.Add(Me.pic10)
        Me.Panel1.Controls.Add(Me.pic9)
        Me.Panel1.Controls.Add(Me.pic8)
        Me.Panel1.Controls.Add(Me.pic7)
        Me.Panel1.Controls.Add(Me.pic6)
        Me.Panel1.Controls.Add(Me.pic5)
        Me.Panel1.Controls.Add(Me.pic4)
        Me.Panel1.Controls.Add(Me.pic3)
        Me.Panel1.Controls.Add(Me.pic2)
        Me.Panel1.Controls.Add(Me.Pict1)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.btnAceptar)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.txtFolio11)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtFolio10)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtFolio9)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtFolio8)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtFolio7)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtFolio6)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtFolio5)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtFolio4)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtFolio3)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtFolio2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtFolio1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1095, 518)
        Me.Panel1.TabIndex = 2
        '
        'pic11
        '
        Me.pic11.Image = CType(resources.GetObject("pic11.Image"), System.Drawing.Image)
        Me.pic11.Location = New System.Drawing.Point(253, 454)
        Me.pic11.Name = "pic11"
        Me.pic11.Size = New System.Drawing.Size(35, 35)
        Me.pic11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic11.TabIndex = 130
        Me.pic11.TabStop = False
        '
        'pic10
        '
        Me.pic10.Image = CType(resources.GetObject("pic10.Image"), System.Drawing.Image)
        Me.pic10.Location = New System.Drawing.Point(253, 410)
        Me.pic10.Name = "pic10"
        Me.pic10.Size = New System.Drawing.Size(35, 35)
        Me.pic10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic10.TabIndex = 129
        Me.pic10.TabStop = False
        '
        'pic9
        '
        Me.pic9.Image = CType(resources.GetObject("pic9.Image"), System.Drawing.Image)
        Me.pic9.Location = New System.Drawing.Point(253, 368)
        Me.pic9.Name = "pic9"
        Me.pic9.Size = New System.Drawing.Size(35, 35)
        Me.pic9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic9.TabIndex = 128
        Me.pic9.TabStop = False
        '
        'pic8
        '
        Me.pic8.Image = CType(resources.GetObject("pic8.Image"), System.Drawing.Image)
        Me.pic8.Location = New System.Drawing.Point(253, 324)
        Me.pic8.Name = "pic8"
        Me.pic8.Size = New System.Drawing.Size(35, 35)
        Me.pic8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic8.TabIndex = 127
        Me.pic8.TabStop = False
        '
        'pic7
        '
        Me.pic7.Image = CType(resources.GetObject("pic7.Image"), System.Drawing.Image)
        Me.pic7.Location = New System.Drawing.Point(253, 278)
        Me.pic7.Name = "pic7"
        Me.pic7.Size = New System.Drawing.Size(35, 35)
        Me.pic7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic7.TabIndex = 126
        Me.pic7.TabStop = False
        '
        'pic6
        '
        Me.pic6.Image = CType(resources.GetObject("pic6.Image"), System.Drawing.Image)
        Me.pic6.Location = New System.Drawing.Point(253, 234)
        Me.pic6.Name = "pic6"
        Me.pic6.Size = New System.Drawing.Size(35, 35)
        Me.pic6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic6.TabIndex = 125
        Me.pic6.TabStop = False
        '
        'pic5
        '
        Me.pic5.Image = CType(resources.GetObject("pic5.Image"), System.Drawing.Image)
        Me.pic5.Location = New System.Drawing.Point(253, 192)
        Me.pic5.Name = "pic5"
        Me.pic5.Size = New System.Drawing.Size(35, 35)
        Me.pic5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic5.TabIndex = 124
        Me.pic5.TabStop = False
        '
        'pic4
        '
        Me.pic4.Image = CType(resources.GetObject("pic4.Image"), System.Drawing.Image)
        Me.pic4.Location = New System.Drawing.Point(253, 148)
        Me.pic4.Name = "pic4"
        Me.pic4.Size = New System.Drawing.Size(35, 35)
        Me.pic4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic4.TabIndex = 123
        Me.pic4.TabStop = False
        '
        'pic3
        '
        Me.pic3.Image = CType(resources.GetObject("pic3.Image"), System.Drawing.Image)
        Me.pic3.Location = New System.Drawing.Point(253, 102)
        Me.pic3.Name = "pic3"
        Me.pic3.Size = New System.Drawing.Size(35, 35)
        Me.pic3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic3.TabIndex = 122
        Me.pic3.TabStop = False
        '
        'pic2
        '
        Me.pic2.Image = CType(resources.GetObject("pic2.Image"), System.Drawing.Image)
        Me.pic2.Location = New System.Drawing.Point(253, 60)
        Me.pic2.Name = "pic2"
        Me.pic2.Size = New System.Drawing.Size(35, 35)
        Me.pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic2.TabIndex = 121
        Me.pic2.TabStop = False
        '
        'Pict1
        '
        Me.Pict1.Image = CType(resources.GetObject("Pict1.Image"), System.Drawing.Image)
        Me.Pict1.Location = New System.Drawing.Point(253, 16)
        Me.Pict1.Name = "Pict1"
        Me.Pict1.Size = New System.Drawing.Size(35, 35)
        Me.Pict1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pict1.TabIndex = 120
        Me.Pict1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.btnCerrar)
        Me.GroupBox2.Controls.Add(Me.bt_point)
        Me.GroupBox2.Controls.Add(Me.bt_backspace)
        Me.GroupBox2.Controls.Add(Me.bt_0)
        Me.GroupBox2.Controls.Add(Me.bt_9)
        Me.GroupBox2.Controls.Add(Me.bt_8)
        Me.GroupBox2.Controls.Add(Me.bt_7)
        Me.GroupBox2.Controls.Add(Me.bt_6)
        Me.GroupBox2.Controls.Add(Me.bt_5)
        Me.GroupBox2.Controls.Add(Me.bt_4)
        Me.GroupBox2.Controls.Add(Me.bt_3)
        Me.GroupBox2.Controls.Add(Me.bt_2)
        Me.GroupBox2.Controls.Add(Me.bt_1)
        Me.GroupBox2.Location = New System.Drawing.Point(386, 27)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(508, 434)
        Me.GroupBox2.TabIndex = 119
        Me.GroupBox2.TabStop = False
        '
        'btnCerrar
        '
        Me.btnCerrar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCerrar.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btnCerrar.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.btnCerrar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCerrar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnCerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrar.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.ForeColor = System.Drawing.Color.Black
        Me.btnCerrar.Location = New System.Drawing.Point(388, 15)
        Me.btnCerrar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(113, 98)
        Me.btnCerrar.TabIndex = 197
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.UseVisualStyleBackColor = False
        Me.btnCerrar.Visible = False
        '
        'bt_point
        '
        Me.bt_point.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_point.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_point.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_point.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_point.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_point.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_point.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_point.ForeColor = System.Drawing.Color.Black
        Me.bt_point.Location = New System.Drawing.Point(11, 316)
        Me.bt_point.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_point.Name = "bt_point"
        Me.bt_point.Size = New System.Drawing.Size(113, 98)
        Me.bt_point.TabIndex = 195
        Me.bt_point.Text = "."
        Me.bt_point.UseVisualStyleBackColor = False
        '
        'bt_backspace
        '
        Me.bt_backspace.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bt_backspace.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_backspace.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_backspace.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_backspace.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_backspace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_backspace.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_backspace.ForeColor = System.Drawing.Color.Black
        Me.bt_backspace.Location = New System.Drawing.Point(246, 316)
        Me.bt_backspace.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_backspace.Name = "bt_backspace"
        Me.bt_backspace.Size = New System.Drawing.Size(111, 98)
        Me.bt_backspace.TabIndex = 159
        Me.bt_backspace.Text = "Borrar"
        Me.bt_backspace.UseVisualStyleBackColor = False
        '
        'bt_0
        '
        Me.bt_0.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_0.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_0.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_0.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_0.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_0.ForeColor = System.Drawing.Color.Black
        Me.bt_0.Location = New System.Drawing.Point(128, 316)
        Me.bt_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_0.Name = "bt_0"
        Me.bt_0.Size = New System.Drawing.Size(113, 98)
        Me.bt_0.TabIndex = 156
        Me.bt_0.Text = "0"
        Me.bt_0.UseVisualStyleBackColor = False
        '
        'bt_9
        '
        Me.bt_9.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_9.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_9.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_9.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_9.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_9.ForeColor = System.Drawing.Color.Black
        Me.bt_9.Location = New System.Drawing.Point(246, 12)
        Me.bt_9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_9.Name = "bt_9"
        Me.bt_9.Size = New System.Drawing.Size(111, 98)
        Me.bt_9.TabIndex = 155
        Me.bt_9.Text = "9"
        Me.bt_9.UseVisualStyleBackColor = False
        '
        'bt_8
        '
        Me.bt_8.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_8.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_8.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_8.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_8.ForeColor = System.Drawing.Color.Black
        Me.bt_8.Location = New System.Drawing.Point(128, 12)
        Me.bt_8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_8.Name = "bt_8"
        Me.bt_8.Size = New System.Drawing.Size(113, 98)
        Me.bt_8.TabIndex = 154
        Me.bt_8.Text = "8"
        Me.bt_8.UseVisualStyleBackColor = False
        '
        'bt_7
        '
        Me.bt_7.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_7.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_7.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_7.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_7.ForeColor = System.Drawing.Color.Black
        Me.bt_7.Location = New System.Drawing.Point(9, 12)
        Me.bt_7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_7.Name = "bt_7"
        Me.bt_7.Size = New System.Drawing.Size(113, 98)
        Me.bt_7.TabIndex = 153
        Me.bt_7.Text = "7"
        Me.bt_7.UseVisualStyleBackColor = False
        '
        'bt_6
        '
        Me.bt_6.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_6.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_6.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_6.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_6.ForeColor = System.Drawing.Color.Black
        Me.bt_6.Location = New System.Drawing.Point(246, 114)
        Me.bt_6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_6.Name = "bt_6"
        Me.bt_6.Size = New System.Drawing.Size(111, 98)
        Me.bt_6.TabIndex = 152
        Me.bt_6.Text = "6"
        Me.bt_6.UseVisualStyleBackColor = False
        '
        'bt_5
        '
        Me.bt_5.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_5.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_5.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_5.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_5.ForeColor = System.Drawing.Color.Black
        Me.bt_5.Location = New System.Drawing.Point(128, 114)
        Me.bt_5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_5.Name = "bt_5"
        Me.bt_5.Size = New System.Drawing.Size(113, 98)
        Me.bt_5.TabIndex = 151
        Me.bt_5.Text = "5"
        Me.bt_5.UseVisualStyleBackColor = False
        '
        'bt_4
        '
        Me.bt_4.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_4.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_4.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_4.ForeColor = System.Drawing.Color.Black
        Me.bt_4.Location = New System.Drawing.Point(10, 114)
        Me.bt_4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_4.Name = "bt_4"
        Me.bt_4.Size = New System.Drawing.Size(113, 98)
        Me.bt_4.TabIndex = 150
        Me.bt_4.Text = "4"
        Me.bt_4.UseVisualStyleBackColor = False
        '
        'bt_3
        '
        Me.bt_3.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_3.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_3.ForeColor = System.Drawing.Color.Black
        Me.bt_3.Location = New System.Drawing.Point(246, 215)
        Me.bt_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_3.Name = "bt_3"
        Me.bt_3.Size = New System.Drawing.Size(111, 98)
        Me.bt_3.TabIndex = 149
        Me.bt_3.Text = "3"
        Me.bt_3.UseVisualStyleBackColor = False
        '
        'bt_2
        '
        Me.bt_2.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_2.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_2.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_2.ForeColor = System.Drawing.Color.Black
        Me.bt_2.Location = New System.Drawing.Point(128, 215)
        Me.bt_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_2.Name = "bt_2"
        Me.bt_2.Size = New System.Drawing.Size(113, 98)
        Me.bt_2.TabIndex = 148
        Me.bt_2.Text = "2"
        Me.bt_2.UseVisualStyleBackColor = False
        '
        'bt_1
        '
        Me.bt_1.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_1.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_1.ForeColor = System.Drawing.Color.Black
        Me.bt_1.Location = New System.Drawing.Point(11, 215)
        Me.bt_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_1.Name = "bt_1"
        Me.bt_1.Size = New System.Drawing.Size(113, 98)
        Me.bt_1.TabIndex = 147
        Me.bt_1.Text = "1"
        Me.bt_1.UseVisualStyleBackColor = False
        '
        'btnAceptar
        '
        Me.btnAceptar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAceptar.FlatAppearance.BorderSize = 0
        Me.btnAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.Color.White
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(947, 166)
        Me.btnAceptar.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(139, 73)
        Me.btnAceptar.TabIndex = 23
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Red
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(947, 274)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(139, 73)
        Me.btnClose.TabIndex = 22
        Me.btnClose.Text = "Cancelar"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'txtFolio11
        '
        Me.txtFolio11.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio11.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio11.Location = New System.Drawing.Point(90, 456)
        Me.txtFolio11.Name = "txtFolio11"
        Me.txtFolio11.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio11.TabIndex = 21
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(7, 467)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 25)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "11 Folio:"
        '
        'txtFolio10
        '
        Me.txtFolio10.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio10.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio10.Location = New System.Drawing.Point(90, 412)
        Me.txtFolio10.Name = "txtFolio10"
        Me.txtFolio10.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio10.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 423)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 25)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "10 Folio:"
        '
        'txtFolio9
        '
        Me.txtFolio9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio9.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio9.Location = New System.Drawing.Point(90, 368)
        Me.txtFolio9.Name = "txtFolio9"
        Me.txtFolio9.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio9.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 379)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 25)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "9 Folio:"
        '
        'txtFolio8
        '
        Me.txtFolio8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio8.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio8.Location = New System.Drawing.Point(90, 324)
        Me.txtFolio8.Name = "txtFolio8"
        Me.txtFolio8.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio8.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 335)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 25)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "8 Folio:"
        '
        'txtFolio7
        '
        Me.txtFolio7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio7.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio7.Location = New System.Drawing.Point(90, 280)
        Me.txtFolio7.Name = "txtFolio7"
        Me.txtFolio7.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio7.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 291)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 25)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "7 Folio:"
        '
        'txtFolio6
        '
        Me.txtFolio6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio6.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio6.Location = New System.Drawing.Point(90, 236)
        Me.txtFolio6.Name = "txtFolio6"
        Me.txtFolio6.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio6.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 247)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 25)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "6 Folio:"
        '
        'txtFolio5
        '
        Me.txtFolio5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio5.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio5.Location = New System.Drawing.Point(90, 192)
        Me.txtFolio5.Name = "txtFolio5"
        Me.txtFolio5.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio5.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 203)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 25)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "5 Folio:"
        '
        'txtFolio4
        '
        Me.txtFolio4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio4.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio4.Location = New System.Drawing.Point(90, 148)
        Me.txtFolio4.Name = "txtFolio4"
        Me.txtFolio4.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio4.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 25)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "4 Folio:"
        '
        'txtFolio3
        '
        Me.txtFolio3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio3.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio3.Location = New System.Drawing.Point(90, 104)
        Me.txtFolio3.Name = "txtFolio3"
        Me.txtFolio3.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio3.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 25)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "3 Folio:"
        '
        'txtFolio2
        '
        Me.txtFolio2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolio2.ForeColor = System.Drawing.Color.Navy
        Me.txtFolio2.Location = New System.Drawing.Point(90, 60)
        Me.txtFolio2.Name = "txtFolio2"
        Me.txtFolio2.Size = New System.Drawing.Size(157, 41)
        Me.txtFolio2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "2 Folio:"
        '
        'frmCancelacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1102, 525)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCancelacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCancelacion"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pic11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pict1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtFolio1 As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtFolio11 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtFolio10 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtFolio9 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtFolio8 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtFolio7 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtFolio6 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtFolio5 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtFolio4 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtFolio3 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFolio2 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnAceptar As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents pic11 As PictureBox
    Friend WithEvents pic10 As PictureBox
    Friend WithEvents pic9 As PictureBox
    Friend WithEvents pic8 As PictureBox
    Friend WithEvents pic7 As PictureBox
    Friend WithEvents pic6 As PictureBox
    Friend WithEvents pic5 As PictureBox
    Friend WithEvents pic4 As PictureBox
    Friend WithEvents pic3 As PictureBox
    Friend WithEvents pic2 As PictureBox
    Friend WithEvents Pict1 As PictureBox
    Friend WithEvents GroupBox2 As GroupBox
    Private WithEvents btnCerrar As Button
    Private WithEvents bt_point As Button
    Private WithEvents bt_backspace As Button
    Private WithEvents bt_0 As Button
    Private WithEvents bt_9 As Button
    Private WithEvents bt_8 As Button
    Private WithEvents bt_7 As Button
    Private WithEvents bt_6 As Button
    Private WithEvents bt_5 As Button
    Private WithEvents bt_4 As Button
    Private WithEvents bt_3 As Button
    Private WithEvents bt_2 As Button
    Private WithEvents bt_1 As Button
End Class
