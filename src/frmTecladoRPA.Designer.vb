<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTecladoRPA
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
    	Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTecladoRPA))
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
    	Me.Label1 = New System.Windows.Forms.Label()
    	Me.txtNumeroTarjeta = New System.Windows.Forms.TextBox()
    	Me.Panel1 = New System.Windows.Forms.Panel()
    	Me.PictureQR = New System.Windows.Forms.PictureBox()
    	Me.txtNombre = New System.Windows.Forms.TextBox()
    	Me.Label3 = New System.Windows.Forms.Label()
    	Me.Label2 = New System.Windows.Forms.Label()
    	Me.cboIdentificador = New System.Windows.Forms.ComboBox()
    	Me.btnCancelar = New System.Windows.Forms.Button()
    	Me.btnValidar = New System.Windows.Forms.Button()
    	Me.PanelNumerico = New System.Windows.Forms.Panel()
    	Me.PanelAlfaNumerico = New System.Windows.Forms.GroupBox()
    	Me.btnBorrarAlfanumerico = New System.Windows.Forms.Button()
    	Me.Button1 = New System.Windows.Forms.Button()
    	Me.bt_m = New System.Windows.Forms.Button()
    	Me.bt_n = New System.Windows.Forms.Button()
    	Me.bt_b = New System.Windows.Forms.Button()
    	Me.Button2 = New System.Windows.Forms.Button()
    	Me.bt_v = New System.Windows.Forms.Button()
    	Me.bt_c = New System.Windows.Forms.Button()
    	Me.bt_x = New System.Windows.Forms.Button()
    	Me.bt_z = New System.Windows.Forms.Button()
    	Me.bt_l = New System.Windows.Forms.Button()
    	Me.bt_k = New System.Windows.Forms.Button()
    	Me.bt_j = New System.Windows.Forms.Button()
    	Me.bt_h = New System.Windows.Forms.Button()
    	Me.bt_g = New System.Windows.Forms.Button()
    	Me.bt_f = New System.Windows.Forms.Button()
    	Me.bt_d = New System.Windows.Forms.Button()
    	Me.bt_s = New System.Windows.Forms.Button()
    	Me.bt_a = New System.Windows.Forms.Button()
    	Me.bt_p = New System.Windows.Forms.Button()
    	Me.bt_o = New System.Windows.Forms.Button()
    	Me.bt_i = New System.Windows.Forms.Button()
    	Me.bt_u = New System.Windows.Forms.Button()
    	Me.bt_y = New System.Windows.Forms.Button()
    	Me.bt_t = New System.Windows.Forms.Button()
    	Me.bt_r = New System.Windows.Forms.Button()
    	Me.bt_e = New System.Windows.Forms.Button()
    	Me.bt_w = New System.Windows.Forms.Button()
    	Me.bt_q = New System.Windows.Forms.Button()
    	Me.lblEstatus = New System.Windows.Forms.Label()
    	Me.Panel1.SuspendLayout()
    	CType(Me.PictureQR, System.ComponentModel.ISupportInitialize).BeginInit()
    	Me.PanelNumerico.SuspendLayout()
    	Me.PanelAlfaNumerico.SuspendLayout()
    	Me.SuspendLayout()
    	'
    	'bt_backspace
    	'
    	Me.bt_backspace.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_backspace.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_backspace.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_backspace.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_backspace.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_backspace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_backspace.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_backspace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_backspace.Location = New System.Drawing.Point(712, 360)
    	Me.bt_backspace.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_backspace.Name = "bt_backspace"
    	Me.bt_backspace.Size = New System.Drawing.Size(160, 79)
    	Me.bt_backspace.TabIndex = 159
    	Me.bt_backspace.Text = "Borrar"
    	Me.bt_backspace.UseVisualStyleBackColor = False
    	'
    	'bt_0
    	'
    	Me.bt_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_0.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_0.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_0.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_0.Location = New System.Drawing.Point(347, 345)
    	Me.bt_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_0.Name = "bt_0"
    	Me.bt_0.Size = New System.Drawing.Size(252, 97)
    	Me.bt_0.TabIndex = 156
    	Me.bt_0.Text = "0"
    	Me.bt_0.UseVisualStyleBackColor = False
    	'
    	'bt_9
    	'
    	Me.bt_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_9.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_9.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_9.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_9.Location = New System.Drawing.Point(620, 233)
    	Me.bt_9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_9.Name = "bt_9"
    	Me.bt_9.Size = New System.Drawing.Size(252, 108)
    	Me.bt_9.TabIndex = 155
    	Me.bt_9.Text = "9"
    	Me.bt_9.UseVisualStyleBackColor = False
    	'
    	'bt_8
    	'
    	Me.bt_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_8.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_8.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_8.Location = New System.Drawing.Point(73, 233)
    	Me.bt_8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_8.Name = "bt_8"
    	Me.bt_8.Size = New System.Drawing.Size(252, 108)
    	Me.bt_8.TabIndex = 154
    	Me.bt_8.Text = "8"
    	Me.bt_8.UseVisualStyleBackColor = False
    	'
    	'bt_7
    	'
    	Me.bt_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_7.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_7.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_7.Location = New System.Drawing.Point(347, 233)
    	Me.bt_7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_7.Name = "bt_7"
    	Me.bt_7.Size = New System.Drawing.Size(252, 105)
    	Me.bt_7.TabIndex = 153
    	Me.bt_7.Text = "7"
    	Me.bt_7.UseVisualStyleBackColor = False
    	'
    	'bt_6
    	'
    	Me.bt_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_6.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_6.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_6.Location = New System.Drawing.Point(620, 118)
    	Me.bt_6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_6.Name = "bt_6"
    	Me.bt_6.Size = New System.Drawing.Size(252, 107)
    	Me.bt_6.TabIndex = 152
    	Me.bt_6.Text = "6"
    	Me.bt_6.UseVisualStyleBackColor = False
    	'
    	'bt_5
    	'
    	Me.bt_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_5.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_5.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_5.Location = New System.Drawing.Point(347, 118)
    	Me.bt_5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_5.Name = "bt_5"
    	Me.bt_5.Size = New System.Drawing.Size(252, 107)
    	Me.bt_5.TabIndex = 151
    	Me.bt_5.Text = "5"
    	Me.bt_5.UseVisualStyleBackColor = False
    	'
    	'bt_4
    	'
    	Me.bt_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_4.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_4.Location = New System.Drawing.Point(73, 118)
    	Me.bt_4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_4.Name = "bt_4"
    	Me.bt_4.Size = New System.Drawing.Size(252, 107)
    	Me.bt_4.TabIndex = 150
    	Me.bt_4.Text = "4"
    	Me.bt_4.UseVisualStyleBackColor = False
    	'
    	'bt_3
    	'
    	Me.bt_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_3.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_3.Location = New System.Drawing.Point(620, 6)
    	Me.bt_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_3.Name = "bt_3"
    	Me.bt_3.Size = New System.Drawing.Size(252, 105)
    	Me.bt_3.TabIndex = 149
    	Me.bt_3.Text = "3"
    	Me.bt_3.UseVisualStyleBackColor = False
    	'
    	'bt_2
    	'
    	Me.bt_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_2.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_2.Location = New System.Drawing.Point(347, 6)
    	Me.bt_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_2.Name = "bt_2"
    	Me.bt_2.Size = New System.Drawing.Size(252, 105)
    	Me.bt_2.TabIndex = 148
    	Me.bt_2.Text = "2"
    	Me.bt_2.UseVisualStyleBackColor = False
    	'
    	'bt_1
    	'
    	Me.bt_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_1.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.bt_1.Location = New System.Drawing.Point(73, 6)
    	Me.bt_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.bt_1.Name = "bt_1"
    	Me.bt_1.Size = New System.Drawing.Size(252, 105)
    	Me.bt_1.TabIndex = 147
    	Me.bt_1.Text = "1"
    	Me.bt_1.UseVisualStyleBackColor = False
    	'
    	'Label1
    	'
    	Me.Label1.AutoSize = True
    	Me.Label1.BackColor = System.Drawing.Color.Transparent
    	Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.Label1.Location = New System.Drawing.Point(19, 7)
    	Me.Label1.Name = "Label1"
    	Me.Label1.Size = New System.Drawing.Size(217, 32)
    	Me.Label1.TabIndex = 120
    	Me.Label1.Text = "NúmeroTarjeta"
    	'
    	'txtNumeroTarjeta
    	'
    	Me.txtNumeroTarjeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.txtNumeroTarjeta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.txtNumeroTarjeta.Location = New System.Drawing.Point(13, 46)
    	Me.txtNumeroTarjeta.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.txtNumeroTarjeta.Multiline = True
    	Me.txtNumeroTarjeta.Name = "txtNumeroTarjeta"
    	Me.txtNumeroTarjeta.Size = New System.Drawing.Size(369, 67)
    	Me.txtNumeroTarjeta.TabIndex = 2
    	'
    	'Panel1
    	'
    	Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    	Me.Panel1.Controls.Add(Me.PictureQR)
    	Me.Panel1.Controls.Add(Me.txtNombre)
    	Me.Panel1.Controls.Add(Me.Label3)
    	Me.Panel1.Controls.Add(Me.Label2)
    	Me.Panel1.Controls.Add(Me.cboIdentificador)
    	Me.Panel1.Controls.Add(Me.btnCancelar)
    	Me.Panel1.Controls.Add(Me.btnValidar)
    	Me.Panel1.Controls.Add(Me.txtNumeroTarjeta)
    	Me.Panel1.Controls.Add(Me.Label1)
    	Me.Panel1.Controls.Add(Me.PanelNumerico)
    	Me.Panel1.Controls.Add(Me.PanelAlfaNumerico)
    	Me.Panel1.Location = New System.Drawing.Point(5, 12)
    	Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.Panel1.Name = "Panel1"
    	Me.Panel1.Size = New System.Drawing.Size(1217, 594)
    	Me.Panel1.TabIndex = 198
    	'
    	'PictureQR
    	'
    	Me.PictureQR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    	Me.PictureQR.Image = CType(resources.GetObject("PictureQR.Image"), System.Drawing.Image)
    	Me.PictureQR.Location = New System.Drawing.Point(1042, 369)
    	Me.PictureQR.Name = "PictureQR"
    	Me.PictureQR.Size = New System.Drawing.Size(150, 114)
    	Me.PictureQR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    	Me.PictureQR.TabIndex = 209
    	Me.PictureQR.TabStop = False
    	'
    	'txtNombre
    	'
    	Me.txtNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.txtNombre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.txtNombre.Location = New System.Drawing.Point(389, 46)
    	Me.txtNombre.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.txtNombre.MaxLength = 100
    	Me.txtNombre.Multiline = True
    	Me.txtNombre.Name = "txtNombre"
    	Me.txtNombre.Size = New System.Drawing.Size(635, 67)
    	Me.txtNombre.TabIndex = 206
    	'
    	'Label3
    	'
    	Me.Label3.AutoSize = True
    	Me.Label3.BackColor = System.Drawing.Color.Transparent
    	Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.Label3.Location = New System.Drawing.Point(389, 2)
    	Me.Label3.Name = "Label3"
    	Me.Label3.Size = New System.Drawing.Size(267, 32)
    	Me.Label3.TabIndex = 204
    	Me.Label3.Text = "Nombre Residente"
    	'
    	'Label2
    	'
    	Me.Label2.AutoSize = True
    	Me.Label2.BackColor = System.Drawing.Color.Transparent
    	Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
    	Me.Label2.Location = New System.Drawing.Point(996, 555)
    	Me.Label2.Name = "Label2"
    	Me.Label2.Size = New System.Drawing.Size(179, 32)
    	Me.Label2.TabIndex = 202
    	Me.Label2.Text = "Identificador:"
    	Me.Label2.Visible = False
    	'
    	'cboIdentificador
    	'
    	Me.cboIdentificador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    	Me.cboIdentificador.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.cboIdentificador.FormattingEnabled = True
    	Me.cboIdentificador.Items.AddRange(New Object() {"CPFI", "EPAS", "GECH", "ISOC", "IMDM", "OHLM", "VPAS "})
    	Me.cboIdentificador.Location = New System.Drawing.Point(987, 452)
    	Me.cboIdentificador.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.cboIdentificador.Name = "cboIdentificador"
    	Me.cboIdentificador.Size = New System.Drawing.Size(59, 44)
    	Me.cboIdentificador.TabIndex = 201
    	Me.cboIdentificador.Visible = False
    	'
    	'btnCancelar
    	'
    	Me.btnCancelar.BackColor = System.Drawing.Color.Red
    	Me.btnCancelar.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.btnCancelar.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.btnCancelar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.btnCancelar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.btnCancelar.ForeColor = System.Drawing.Color.White
    	Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
    	Me.btnCancelar.Location = New System.Drawing.Point(1042, 113)
    	Me.btnCancelar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.btnCancelar.Name = "btnCancelar"
    	Me.btnCancelar.Size = New System.Drawing.Size(160, 98)
    	Me.btnCancelar.TabIndex = 200
    	Me.btnCancelar.Text = "Cancelar"
    	Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    	Me.btnCancelar.UseVisualStyleBackColor = False
    	'
    	'btnValidar
    	'
    	Me.btnValidar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    	Me.btnValidar.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.btnValidar.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.btnValidar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.btnValidar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.btnValidar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.btnValidar.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.btnValidar.ForeColor = System.Drawing.Color.White
    	Me.btnValidar.Image = CType(resources.GetObject("btnValidar.Image"), System.Drawing.Image)
    	Me.btnValidar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    	Me.btnValidar.Location = New System.Drawing.Point(1042, 7)
    	Me.btnValidar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    	Me.btnValidar.Name = "btnValidar"
    	Me.btnValidar.Size = New System.Drawing.Size(160, 98)
    	Me.btnValidar.TabIndex = 199
    	Me.btnValidar.Text = "Aceptar"
    	Me.btnValidar.UseVisualStyleBackColor = False
    	'
    	'PanelNumerico
    	'
    	Me.PanelNumerico.BackColor = System.Drawing.Color.Azure
    	Me.PanelNumerico.Controls.Add(Me.bt_1)
    	Me.PanelNumerico.Controls.Add(Me.bt_3)
    	Me.PanelNumerico.Controls.Add(Me.bt_0)
    	Me.PanelNumerico.Controls.Add(Me.bt_backspace)
    	Me.PanelNumerico.Controls.Add(Me.bt_2)
    	Me.PanelNumerico.Controls.Add(Me.bt_4)
    	Me.PanelNumerico.Controls.Add(Me.bt_9)
    	Me.PanelNumerico.Controls.Add(Me.bt_5)
    	Me.PanelNumerico.Controls.Add(Me.bt_6)
    	Me.PanelNumerico.Controls.Add(Me.bt_8)
    	Me.PanelNumerico.Controls.Add(Me.bt_7)
    	Me.PanelNumerico.Location = New System.Drawing.Point(25, 121)
    	Me.PanelNumerico.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.PanelNumerico.Name = "PanelNumerico"
    	Me.PanelNumerico.Size = New System.Drawing.Size(936, 448)
    	Me.PanelNumerico.TabIndex = 207
    	'
    	'PanelAlfaNumerico
    	'
    	Me.PanelAlfaNumerico.BackColor = System.Drawing.Color.Azure
    	Me.PanelAlfaNumerico.Controls.Add(Me.btnBorrarAlfanumerico)
    	Me.PanelAlfaNumerico.Controls.Add(Me.Button1)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_m)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_n)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_b)
    	Me.PanelAlfaNumerico.Controls.Add(Me.Button2)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_v)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_c)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_x)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_z)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_l)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_k)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_j)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_h)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_g)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_f)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_d)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_s)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_a)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_p)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_o)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_i)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_u)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_y)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_t)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_r)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_e)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_w)
    	Me.PanelAlfaNumerico.Controls.Add(Me.bt_q)
    	Me.PanelAlfaNumerico.Location = New System.Drawing.Point(25, 127)
    	Me.PanelAlfaNumerico.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.PanelAlfaNumerico.Name = "PanelAlfaNumerico"
    	Me.PanelAlfaNumerico.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.PanelAlfaNumerico.Size = New System.Drawing.Size(936, 442)
    	Me.PanelAlfaNumerico.TabIndex = 205
    	Me.PanelAlfaNumerico.TabStop = False
    	'
    	'btnBorrarAlfanumerico
    	'
    	Me.btnBorrarAlfanumerico.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.btnBorrarAlfanumerico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.btnBorrarAlfanumerico.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.btnBorrarAlfanumerico.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.btnBorrarAlfanumerico.Location = New System.Drawing.Point(739, 342)
    	Me.btnBorrarAlfanumerico.Name = "btnBorrarAlfanumerico"
    	Me.btnBorrarAlfanumerico.Size = New System.Drawing.Size(133, 75)
    	Me.btnBorrarAlfanumerico.TabIndex = 196
    	Me.btnBorrarAlfanumerico.Text = "Borrar"
    	Me.btnBorrarAlfanumerico.UseVisualStyleBackColor = False
    	'
    	'Button1
    	'
    	Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.Button1.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.Button1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.Button1.Location = New System.Drawing.Point(571, 242)
    	Me.Button1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.Button1.Name = "Button1"
    	Me.Button1.Size = New System.Drawing.Size(75, 79)
    	Me.Button1.TabIndex = 194
    	Me.Button1.Text = "N"
    	Me.Button1.UseVisualStyleBackColor = False
    	'
    	'bt_m
    	'
    	Me.bt_m.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_m.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_m.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_m.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_m.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_m.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_m.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_m.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_m.Location = New System.Drawing.Point(664, 242)
    	Me.bt_m.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_m.Name = "bt_m"
    	Me.bt_m.Size = New System.Drawing.Size(75, 79)
    	Me.bt_m.TabIndex = 193
    	Me.bt_m.Text = "M"
    	Me.bt_m.UseVisualStyleBackColor = False
    	'
    	'bt_n
    	'
    	Me.bt_n.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_n.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_n.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_n.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_n.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_n.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_n.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_n.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_n.Location = New System.Drawing.Point(848, 128)
    	Me.bt_n.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_n.Name = "bt_n"
    	Me.bt_n.Size = New System.Drawing.Size(75, 79)
    	Me.bt_n.TabIndex = 192
    	Me.bt_n.Text = "Ñ"
    	Me.bt_n.UseVisualStyleBackColor = False
    	'
    	'bt_b
    	'
    	Me.bt_b.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_b.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_b.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_b.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_b.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_b.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_b.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_b.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_b.Location = New System.Drawing.Point(481, 242)
    	Me.bt_b.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_b.Name = "bt_b"
    	Me.bt_b.Size = New System.Drawing.Size(75, 79)
    	Me.bt_b.TabIndex = 191
    	Me.bt_b.Text = "B"
    	Me.bt_b.UseVisualStyleBackColor = False
    	'
    	'Button2
    	'
    	Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.Button2.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.Button2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.Button2.Location = New System.Drawing.Point(208, 338)
    	Me.Button2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.Button2.Name = "Button2"
    	Me.Button2.Size = New System.Drawing.Size(438, 79)
    	Me.Button2.TabIndex = 195
    	Me.Button2.Text = "Espacio"
    	Me.Button2.UseVisualStyleBackColor = False
    	'
    	'bt_v
    	'
    	Me.bt_v.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_v.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_v.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_v.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_v.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_v.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_v.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_v.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_v.Location = New System.Drawing.Point(388, 242)
    	Me.bt_v.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_v.Name = "bt_v"
    	Me.bt_v.Size = New System.Drawing.Size(75, 79)
    	Me.bt_v.TabIndex = 190
    	Me.bt_v.Text = "V"
    	Me.bt_v.UseVisualStyleBackColor = False
    	'
    	'bt_c
    	'
    	Me.bt_c.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_c.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_c.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_c.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_c.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_c.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_c.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_c.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_c.Location = New System.Drawing.Point(297, 242)
    	Me.bt_c.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_c.Name = "bt_c"
    	Me.bt_c.Size = New System.Drawing.Size(75, 79)
    	Me.bt_c.TabIndex = 189
    	Me.bt_c.Text = "C"
    	Me.bt_c.UseVisualStyleBackColor = False
    	'
    	'bt_x
    	'
    	Me.bt_x.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_x.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_x.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_x.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_x.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_x.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_x.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_x.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_x.Location = New System.Drawing.Point(208, 242)
    	Me.bt_x.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_x.Name = "bt_x"
    	Me.bt_x.Size = New System.Drawing.Size(75, 79)
    	Me.bt_x.TabIndex = 188
    	Me.bt_x.Text = "X"
    	Me.bt_x.UseVisualStyleBackColor = False
    	'
    	'bt_z
    	'
    	Me.bt_z.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_z.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_z.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_z.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_z.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_z.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_z.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_z.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_z.Location = New System.Drawing.Point(112, 242)
    	Me.bt_z.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_z.Name = "bt_z"
    	Me.bt_z.Size = New System.Drawing.Size(75, 79)
    	Me.bt_z.TabIndex = 187
    	Me.bt_z.Text = "Z"
    	Me.bt_z.UseVisualStyleBackColor = False
    	'
    	'bt_l
    	'
    	Me.bt_l.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_l.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_l.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_l.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_l.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_l.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_l.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_l.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_l.Location = New System.Drawing.Point(755, 128)
    	Me.bt_l.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_l.Name = "bt_l"
    	Me.bt_l.Size = New System.Drawing.Size(75, 79)
    	Me.bt_l.TabIndex = 183
    	Me.bt_l.Text = "L"
    	Me.bt_l.UseVisualStyleBackColor = False
    	'
    	'bt_k
    	'
    	Me.bt_k.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_k.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_k.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_k.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_k.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_k.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_k.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_k.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_k.Location = New System.Drawing.Point(664, 128)
    	Me.bt_k.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_k.Name = "bt_k"
    	Me.bt_k.Size = New System.Drawing.Size(75, 79)
    	Me.bt_k.TabIndex = 182
    	Me.bt_k.Text = "K"
    	Me.bt_k.UseVisualStyleBackColor = False
    	'
    	'bt_j
    	'
    	Me.bt_j.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_j.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_j.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_j.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_j.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_j.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_j.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_j.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_j.Location = New System.Drawing.Point(571, 128)
    	Me.bt_j.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_j.Name = "bt_j"
    	Me.bt_j.Size = New System.Drawing.Size(75, 79)
    	Me.bt_j.TabIndex = 181
    	Me.bt_j.Text = "J"
    	Me.bt_j.UseVisualStyleBackColor = False
    	'
    	'bt_h
    	'
    	Me.bt_h.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_h.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_h.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_h.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_h.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_h.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_h.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_h.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_h.Location = New System.Drawing.Point(481, 128)
    	Me.bt_h.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_h.Name = "bt_h"
    	Me.bt_h.Size = New System.Drawing.Size(75, 79)
    	Me.bt_h.TabIndex = 180
    	Me.bt_h.Text = "H"
    	Me.bt_h.UseVisualStyleBackColor = False
    	'
    	'bt_g
    	'
    	Me.bt_g.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_g.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_g.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_g.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_g.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_g.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_g.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_g.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_g.Location = New System.Drawing.Point(388, 128)
    	Me.bt_g.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_g.Name = "bt_g"
    	Me.bt_g.Size = New System.Drawing.Size(75, 79)
    	Me.bt_g.TabIndex = 179
    	Me.bt_g.Text = "G"
    	Me.bt_g.UseVisualStyleBackColor = False
    	'
    	'bt_f
    	'
    	Me.bt_f.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_f.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_f.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_f.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_f.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_f.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_f.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_f.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_f.Location = New System.Drawing.Point(297, 128)
    	Me.bt_f.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_f.Name = "bt_f"
    	Me.bt_f.Size = New System.Drawing.Size(75, 79)
    	Me.bt_f.TabIndex = 178
    	Me.bt_f.Text = "F"
    	Me.bt_f.UseVisualStyleBackColor = False
    	'
    	'bt_d
    	'
    	Me.bt_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_d.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_d.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_d.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_d.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_d.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_d.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_d.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_d.Location = New System.Drawing.Point(208, 128)
    	Me.bt_d.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_d.Name = "bt_d"
    	Me.bt_d.Size = New System.Drawing.Size(75, 79)
    	Me.bt_d.TabIndex = 177
    	Me.bt_d.Text = "D"
    	Me.bt_d.UseVisualStyleBackColor = False
    	'
    	'bt_s
    	'
    	Me.bt_s.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_s.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_s.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_s.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_s.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_s.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_s.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_s.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_s.Location = New System.Drawing.Point(112, 128)
    	Me.bt_s.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_s.Name = "bt_s"
    	Me.bt_s.Size = New System.Drawing.Size(75, 79)
    	Me.bt_s.TabIndex = 176
    	Me.bt_s.Text = "S"
    	Me.bt_s.UseVisualStyleBackColor = False
    	'
    	'bt_a
    	'
    	Me.bt_a.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_a.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_a.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_a.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_a.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_a.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_a.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_a.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_a.Location = New System.Drawing.Point(11, 128)
    	Me.bt_a.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_a.Name = "bt_a"
    	Me.bt_a.Size = New System.Drawing.Size(75, 79)
    	Me.bt_a.TabIndex = 175
    	Me.bt_a.Text = "A"
    	Me.bt_a.UseVisualStyleBackColor = False
    	'
    	'bt_p
    	'
    	Me.bt_p.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_p.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_p.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_p.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_p.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_p.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_p.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_p.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_p.Location = New System.Drawing.Point(848, 18)
    	Me.bt_p.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_p.Name = "bt_p"
    	Me.bt_p.Size = New System.Drawing.Size(75, 79)
    	Me.bt_p.TabIndex = 170
    	Me.bt_p.Text = "P"
    	Me.bt_p.UseVisualStyleBackColor = False
    	'
    	'bt_o
    	'
    	Me.bt_o.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_o.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_o.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_o.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_o.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_o.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_o.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_o.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_o.Location = New System.Drawing.Point(755, 18)
    	Me.bt_o.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_o.Name = "bt_o"
    	Me.bt_o.Size = New System.Drawing.Size(75, 79)
    	Me.bt_o.TabIndex = 169
    	Me.bt_o.Text = "O"
    	Me.bt_o.UseVisualStyleBackColor = False
    	'
    	'bt_i
    	'
    	Me.bt_i.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_i.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_i.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_i.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_i.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_i.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_i.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_i.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_i.Location = New System.Drawing.Point(664, 18)
    	Me.bt_i.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_i.Name = "bt_i"
    	Me.bt_i.Size = New System.Drawing.Size(75, 79)
    	Me.bt_i.TabIndex = 168
    	Me.bt_i.Text = "I"
    	Me.bt_i.UseVisualStyleBackColor = False
    	'
    	'bt_u
    	'
    	Me.bt_u.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_u.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_u.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_u.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_u.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_u.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_u.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_u.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_u.Location = New System.Drawing.Point(571, 18)
    	Me.bt_u.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_u.Name = "bt_u"
    	Me.bt_u.Size = New System.Drawing.Size(75, 79)
    	Me.bt_u.TabIndex = 167
    	Me.bt_u.Text = "U"
    	Me.bt_u.UseVisualStyleBackColor = False
    	'
    	'bt_y
    	'
    	Me.bt_y.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_y.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_y.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_y.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_y.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_y.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_y.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_y.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_y.Location = New System.Drawing.Point(481, 18)
    	Me.bt_y.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_y.Name = "bt_y"
    	Me.bt_y.Size = New System.Drawing.Size(75, 79)
    	Me.bt_y.TabIndex = 166
    	Me.bt_y.Text = "Y"
    	Me.bt_y.UseVisualStyleBackColor = False
    	'
    	'bt_t
    	'
    	Me.bt_t.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_t.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_t.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_t.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_t.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_t.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_t.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_t.Location = New System.Drawing.Point(388, 18)
    	Me.bt_t.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_t.Name = "bt_t"
    	Me.bt_t.Size = New System.Drawing.Size(75, 79)
    	Me.bt_t.TabIndex = 165
    	Me.bt_t.Text = "T"
    	Me.bt_t.UseVisualStyleBackColor = False
    	'
    	'bt_r
    	'
    	Me.bt_r.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_r.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_r.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_r.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_r.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_r.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_r.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_r.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_r.Location = New System.Drawing.Point(297, 18)
    	Me.bt_r.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_r.Name = "bt_r"
    	Me.bt_r.Size = New System.Drawing.Size(75, 79)
    	Me.bt_r.TabIndex = 164
    	Me.bt_r.Text = "R"
    	Me.bt_r.UseVisualStyleBackColor = False
    	'
    	'bt_e
    	'
    	Me.bt_e.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_e.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_e.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_e.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_e.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_e.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_e.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_e.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_e.Location = New System.Drawing.Point(208, 18)
    	Me.bt_e.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_e.Name = "bt_e"
    	Me.bt_e.Size = New System.Drawing.Size(75, 79)
    	Me.bt_e.TabIndex = 163
    	Me.bt_e.Text = "E"
    	Me.bt_e.UseVisualStyleBackColor = False
    	'
    	'bt_w
    	'
    	Me.bt_w.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_w.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_w.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_w.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_w.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_w.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_w.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_w.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_w.Location = New System.Drawing.Point(112, 18)
    	Me.bt_w.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_w.Name = "bt_w"
    	Me.bt_w.Size = New System.Drawing.Size(75, 79)
    	Me.bt_w.TabIndex = 162
    	Me.bt_w.Text = "W"
    	Me.bt_w.UseVisualStyleBackColor = False
    	'
    	'bt_q
    	'
    	Me.bt_q.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
    	Me.bt_q.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
    	Me.bt_q.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
    	Me.bt_q.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    	Me.bt_q.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
    	Me.bt_q.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    	Me.bt_q.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.bt_q.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.bt_q.Location = New System.Drawing.Point(11, 18)
    	Me.bt_q.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.bt_q.Name = "bt_q"
    	Me.bt_q.Size = New System.Drawing.Size(83, 79)
    	Me.bt_q.TabIndex = 161
    	Me.bt_q.Text = "Q"
    	Me.bt_q.UseVisualStyleBackColor = False
    	'
    	'lblEstatus
    	'
    	Me.lblEstatus.AutoSize = True
    	Me.lblEstatus.BackColor = System.Drawing.Color.Transparent
    	Me.lblEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    	Me.lblEstatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
    	Me.lblEstatus.Location = New System.Drawing.Point(4, 624)
    	Me.lblEstatus.Name = "lblEstatus"
    	Me.lblEstatus.Size = New System.Drawing.Size(119, 29)
    	Me.lblEstatus.TabIndex = 203
    	Me.lblEstatus.Text = "UsuarioID"
    	'
    	'frmTecladoRPA
    	'
    	Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    	Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    	Me.BackColor = System.Drawing.Color.White
    	Me.ClientSize = New System.Drawing.Size(1233, 683)
    	Me.ControlBox = False
    	Me.Controls.Add(Me.lblEstatus)
    	Me.Controls.Add(Me.Panel1)
    	Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    	Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    	Me.MaximizeBox = False
    	Me.Name = "frmTecladoRPA"
    	Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    	Me.Text = "frmTecladoRPA"
    	Me.Panel1.ResumeLayout(false)
    	Me.Panel1.PerformLayout
    	CType(Me.PictureQR,System.ComponentModel.ISupportInitialize).EndInit
    	Me.PanelNumerico.ResumeLayout(false)
    	Me.PanelAlfaNumerico.ResumeLayout(false)
    	Me.ResumeLayout(false)
    	Me.PerformLayout
    End Sub
    Private WithEvents bt_backspace As System.Windows.Forms.Button
    Private WithEvents bt_0 As System.Windows.Forms.Button
    Private WithEvents bt_9 As System.Windows.Forms.Button
    Private WithEvents bt_8 As System.Windows.Forms.Button
    Private WithEvents bt_7 As System.Windows.Forms.Button
    Private WithEvents bt_6 As System.Windows.Forms.Button
    Private WithEvents bt_5 As System.Windows.Forms.Button
    Private WithEvents bt_4 As System.Windows.Forms.Button
    Private WithEvents bt_3 As System.Windows.Forms.Button
    Private WithEvents bt_2 As System.Windows.Forms.Button
    Private WithEvents bt_1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroTarjeta As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents btnValidar As System.Windows.Forms.Button
    Private WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents lblEstatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboIdentificador As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelAlfaNumerico As System.Windows.Forms.GroupBox
    Private WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents bt_m As System.Windows.Forms.Button
    Private WithEvents bt_n As System.Windows.Forms.Button
    Private WithEvents bt_b As System.Windows.Forms.Button
    Private WithEvents bt_v As System.Windows.Forms.Button
    Private WithEvents bt_c As System.Windows.Forms.Button
    Private WithEvents bt_x As System.Windows.Forms.Button
    Private WithEvents bt_z As System.Windows.Forms.Button
    Private WithEvents bt_l As System.Windows.Forms.Button
    Private WithEvents bt_k As System.Windows.Forms.Button
    Private WithEvents bt_j As System.Windows.Forms.Button
    Private WithEvents bt_h As System.Windows.Forms.Button
    Private WithEvents bt_g As System.Windows.Forms.Button
    Private WithEvents bt_f As System.Windows.Forms.Button
    Private WithEvents bt_d As System.Windows.Forms.Button
    Private WithEvents bt_s As System.Windows.Forms.Button
    Private WithEvents bt_a As System.Windows.Forms.Button
    Private WithEvents bt_p As System.Windows.Forms.Button
    Private WithEvents bt_o As System.Windows.Forms.Button
    Private WithEvents bt_i As System.Windows.Forms.Button
    Private WithEvents bt_u As System.Windows.Forms.Button
    Private WithEvents bt_y As System.Windows.Forms.Button
    Private WithEvents bt_t As System.Windows.Forms.Button
    Private WithEvents bt_r As System.Windows.Forms.Button
    Private WithEvents bt_e As System.Windows.Forms.Button
    Private WithEvents bt_w As System.Windows.Forms.Button
    Private WithEvents bt_q As System.Windows.Forms.Button
    Private WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PanelNumerico As System.Windows.Forms.Panel
    Friend WithEvents btnBorrarAlfanumerico As System.Windows.Forms.Button
    Friend WithEvents PictureQR As System.Windows.Forms.PictureBox
End Class
