<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCorte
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
    Friend WithEvents lblTexto As System.Windows.Forms.Label
    Friend WithEvents lblpws As System.Windows.Forms.Label

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCorte))
        Me.lblTexto = New System.Windows.Forms.Label()
        Me.lblpws = New System.Windows.Forms.Label()
        Me.lblEstatus = New System.Windows.Forms.Label()
        Me.txtPws = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureOperacion = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCerrarEsclusa = New System.Windows.Forms.Button()
        Me.PictureDetener = New System.Windows.Forms.PictureBox()
        Me.lblConteo = New System.Windows.Forms.Label()
        Me.lblalarma = New System.Windows.Forms.Label()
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
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.lblAutorizacion = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelFondo = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PanelAutorizacion = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtJefeID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtJefePWS = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.tmrCierre = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConsola = New System.Windows.Forms.Timer(Me.components)
        Me.btnCorte = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureOperacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureDetener, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFondo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelAutorizacion.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTexto
        '
        Me.lblTexto.AutoSize = True
        Me.lblTexto.BackColor = System.Drawing.Color.Transparent
        Me.lblTexto.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTexto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblTexto.Location = New System.Drawing.Point(11, 48)
        Me.lblTexto.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblTexto.Name = "lblTexto"
        Me.lblTexto.Size = New System.Drawing.Size(80, 29)
        Me.lblTexto.TabIndex = 37
        Me.lblTexto.Text = "Clave:"
        '
        'lblpws
        '
        Me.lblpws.AutoSize = True
        Me.lblpws.BackColor = System.Drawing.Color.Transparent
        Me.lblpws.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpws.ForeColor = System.Drawing.Color.Black
        Me.lblpws.Location = New System.Drawing.Point(203, 48)
        Me.lblpws.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblpws.Name = "lblpws"
        Me.lblpws.Size = New System.Drawing.Size(120, 29)
        Me.lblpws.TabIndex = 42
        Me.lblpws.Text = "Password"
        '
        'lblEstatus
        '
        Me.lblEstatus.AutoSize = True
        Me.lblEstatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatus.ForeColor = System.Drawing.Color.White
        Me.lblEstatus.Location = New System.Drawing.Point(7, 30)
        Me.lblEstatus.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(179, 25)
        Me.lblEstatus.TabIndex = 44
        Me.lblEstatus.Text = "Realizar corte turno"
        '
        'txtPws
        '
        Me.txtPws.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPws.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.txtPws.Location = New System.Drawing.Point(201, 83)
        Me.txtPws.Margin = New System.Windows.Forms.Padding(1)
        Me.txtPws.MaxLength = 10
        Me.txtPws.Multiline = True
        Me.txtPws.Name = "txtPws"
        Me.txtPws.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPws.Size = New System.Drawing.Size(129, 55)
        Me.txtPws.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GroupBox3.Controls.Add(Me.btnCorte)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.PictureOperacion)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.btnCerrarEsclusa)
        Me.GroupBox3.Controls.Add(Me.PictureDetener)
        Me.GroupBox3.Controls.Add(Me.lblConteo)
        Me.GroupBox3.Controls.Add(Me.lblalarma)
        Me.GroupBox3.Controls.Add(Me.btnCerrar)
        Me.GroupBox3.Controls.Add(Me.bt_point)
        Me.GroupBox3.Controls.Add(Me.bt_backspace)
        Me.GroupBox3.Controls.Add(Me.bt_0)
        Me.GroupBox3.Controls.Add(Me.bt_9)
        Me.GroupBox3.Controls.Add(Me.bt_8)
        Me.GroupBox3.Controls.Add(Me.bt_7)
        Me.GroupBox3.Controls.Add(Me.bt_6)
        Me.GroupBox3.Controls.Add(Me.bt_5)
        Me.GroupBox3.Controls.Add(Me.bt_4)
        Me.GroupBox3.Controls.Add(Me.bt_3)
        Me.GroupBox3.Controls.Add(Me.bt_2)
        Me.GroupBox3.Controls.Add(Me.bt_1)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox3.Location = New System.Drawing.Point(358, 72)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Size = New System.Drawing.Size(486, 465)
        Me.GroupBox3.TabIndex = 119
        Me.GroupBox3.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(27, 347)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(222, 30)
        Me.TextBox1.TabIndex = 204
        Me.TextBox1.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(312, 253)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(166, 20)
        Me.Label8.TabIndex = 203
        Me.Label8.Text = "Cerrar Marquesina"
        '
        'PictureOperacion
        '
        Me.PictureOperacion.Location = New System.Drawing.Point(367, 277)
        Me.PictureOperacion.Name = "PictureOperacion"
        Me.PictureOperacion.Size = New System.Drawing.Size(65, 51)
        Me.PictureOperacion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureOperacion.TabIndex = 196
        Me.PictureOperacion.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(324, 337)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 25)
        Me.Label1.TabIndex = 129
        Me.Label1.Text = "Esclusa:"
        '
        'btnCerrarEsclusa
        '
        Me.btnCerrarEsclusa.BackColor = System.Drawing.Color.Red
        Me.btnCerrarEsclusa.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btnCerrarEsclusa.FlatAppearance.BorderSize = 0
        Me.btnCerrarEsclusa.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.btnCerrarEsclusa.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCerrarEsclusa.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnCerrarEsclusa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrarEsclusa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrarEsclusa.ForeColor = System.Drawing.Color.White
        Me.btnCerrarEsclusa.Image = CType(resources.GetObject("btnCerrarEsclusa.Image"), System.Drawing.Image)
        Me.btnCerrarEsclusa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrarEsclusa.Location = New System.Drawing.Point(333, 364)
        Me.btnCerrarEsclusa.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCerrarEsclusa.Name = "btnCerrarEsclusa"
        Me.btnCerrarEsclusa.Size = New System.Drawing.Size(131, 63)
        Me.btnCerrarEsclusa.TabIndex = 202
        Me.btnCerrarEsclusa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCerrarEsclusa.UseVisualStyleBackColor = False
        '
        'PictureDetener
        '
        Me.PictureDetener.Image = CType(resources.GetObject("PictureDetener.Image"), System.Drawing.Image)
        Me.PictureDetener.Location = New System.Drawing.Point(8, 429)
        Me.PictureDetener.Name = "PictureDetener"
        Me.PictureDetener.Size = New System.Drawing.Size(24, 24)
        Me.PictureDetener.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureDetener.TabIndex = 201
        Me.PictureDetener.TabStop = False
        '
        'lblConteo
        '
        Me.lblConteo.AutoSize = True
        Me.lblConteo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConteo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblConteo.Location = New System.Drawing.Point(62, 377)
        Me.lblConteo.Name = "lblConteo"
        Me.lblConteo.Size = New System.Drawing.Size(71, 25)
        Me.lblConteo.TabIndex = 199
        Me.lblConteo.Text = "conteo"
        '
        'lblalarma
        '
        Me.lblalarma.AutoSize = True
        Me.lblalarma.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblalarma.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblalarma.Location = New System.Drawing.Point(60, 429)
        Me.lblalarma.Name = "lblalarma"
        Me.lblalarma.Size = New System.Drawing.Size(66, 25)
        Me.lblalarma.TabIndex = 198
        Me.lblalarma.Text = "lbl msj"
        '
        'btnCerrar
        '
        Me.btnCerrar.BackColor = System.Drawing.Color.Red
        Me.btnCerrar.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btnCerrar.FlatAppearance.BorderSize = 0
        Me.btnCerrar.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.btnCerrar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCerrar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnCerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.ForeColor = System.Drawing.Color.White
        Me.btnCerrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerrar.Location = New System.Drawing.Point(329, 141)
        Me.btnCerrar.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(136, 63)
        Me.btnCerrar.TabIndex = 197
        Me.btnCerrar.Text = "Cancelar"
        Me.btnCerrar.UseVisualStyleBackColor = False
        '
        'bt_point
        '
        Me.bt_point.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_point.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_point.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_point.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_point.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_point.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_point.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_point.ForeColor = System.Drawing.Color.Black
        Me.bt_point.Location = New System.Drawing.Point(17, 385)
        Me.bt_point.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_point.Name = "bt_point"
        Me.bt_point.Size = New System.Drawing.Size(40, 14)
        Me.bt_point.TabIndex = 195
        Me.bt_point.Text = "."
        Me.bt_point.UseVisualStyleBackColor = False
        Me.bt_point.Visible = False
        '
        'bt_backspace
        '
        Me.bt_backspace.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.bt_backspace.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_backspace.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_backspace.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_backspace.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_backspace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_backspace.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_backspace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_backspace.Location = New System.Drawing.Point(113, 254)
        Me.bt_backspace.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_backspace.Name = "bt_backspace"
        Me.bt_backspace.Size = New System.Drawing.Size(183, 74)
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
        Me.bt_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_0.Location = New System.Drawing.Point(17, 253)
        Me.bt_0.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_0.Name = "bt_0"
        Me.bt_0.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_9.Location = New System.Drawing.Point(205, 20)
        Me.bt_9.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_9.Name = "bt_9"
        Me.bt_9.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_8.Location = New System.Drawing.Point(111, 20)
        Me.bt_8.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_8.Name = "bt_8"
        Me.bt_8.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_7.Location = New System.Drawing.Point(15, 20)
        Me.bt_7.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_7.Name = "bt_7"
        Me.bt_7.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_6.Location = New System.Drawing.Point(205, 98)
        Me.bt_6.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_6.Name = "bt_6"
        Me.bt_6.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_5.Location = New System.Drawing.Point(111, 98)
        Me.bt_5.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_5.Name = "bt_5"
        Me.bt_5.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_4.Location = New System.Drawing.Point(16, 98)
        Me.bt_4.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_4.Name = "bt_4"
        Me.bt_4.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_3.Location = New System.Drawing.Point(205, 176)
        Me.bt_3.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_3.Name = "bt_3"
        Me.bt_3.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_2.Location = New System.Drawing.Point(111, 176)
        Me.bt_2.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_2.Name = "bt_2"
        Me.bt_2.Size = New System.Drawing.Size(91, 74)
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
        Me.bt_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_1.Location = New System.Drawing.Point(17, 176)
        Me.bt_1.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_1.Name = "bt_1"
        Me.bt_1.Size = New System.Drawing.Size(91, 74)
        Me.bt_1.TabIndex = 147
        Me.bt_1.Text = "1"
        Me.bt_1.UseVisualStyleBackColor = False
        '
        'txtID
        '
        Me.txtID.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.txtID.Location = New System.Drawing.Point(16, 81)
        Me.txtID.Margin = New System.Windows.Forms.Padding(1)
        Me.txtID.MaxLength = 13
        Me.txtID.Multiline = True
        Me.txtID.Name = "txtID"
        Me.txtID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtID.Size = New System.Drawing.Size(136, 55)
        Me.txtID.TabIndex = 2
        '
        'lblAutorizacion
        '
        Me.lblAutorizacion.AutoSize = True
        Me.lblAutorizacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblAutorizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutorizacion.ForeColor = System.Drawing.Color.White
        Me.lblAutorizacion.Location = New System.Drawing.Point(425, 3)
        Me.lblAutorizacion.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblAutorizacion.Name = "lblAutorizacion"
        Me.lblAutorizacion.Size = New System.Drawing.Size(144, 29)
        Me.lblAutorizacion.TabIndex = 120
        Me.lblAutorizacion.Text = "Autorizacion"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(1, 49)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 25)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Fondo Inicial:"
        '
        'PanelFondo
        '
        Me.PanelFondo.BackColor = System.Drawing.Color.White
        Me.PanelFondo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFondo.Controls.Add(Me.Label7)
        Me.PanelFondo.Controls.Add(Me.txtImporte)
        Me.PanelFondo.Controls.Add(Me.Label2)
        Me.PanelFondo.Location = New System.Drawing.Point(0, 374)
        Me.PanelFondo.Name = "PanelFondo"
        Me.PanelFondo.Size = New System.Drawing.Size(348, 163)
        Me.PanelFondo.TabIndex = 123
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(1, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(151, 32)
        Me.Label7.TabIndex = 128
        Me.Label7.Text = "Importe $:"
        '
        'txtImporte
        '
        Me.txtImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.txtImporte.Location = New System.Drawing.Point(16, 89)
        Me.txtImporte.Margin = New System.Windows.Forms.Padding(1)
        Me.txtImporte.MaxLength = 10
        Me.txtImporte.Multiline = True
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(136, 58)
        Me.txtImporte.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblTexto)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtID)
        Me.Panel1.Controls.Add(Me.lblpws)
        Me.Panel1.Controls.Add(Me.txtPws)
        Me.Panel1.Location = New System.Drawing.Point(0, 225)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(348, 150)
        Me.Panel1.TabIndex = 124
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(1, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(227, 25)
        Me.Label5.TabIndex = 126
        Me.Label5.Text = "Capturado por Cajero:"
        '
        'PanelAutorizacion
        '
        Me.PanelAutorizacion.BackColor = System.Drawing.Color.White
        Me.PanelAutorizacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelAutorizacion.Controls.Add(Me.Label6)
        Me.PanelAutorizacion.Controls.Add(Me.Label3)
        Me.PanelAutorizacion.Controls.Add(Me.txtJefeID)
        Me.PanelAutorizacion.Controls.Add(Me.Label4)
        Me.PanelAutorizacion.Controls.Add(Me.txtJefePWS)
        Me.PanelAutorizacion.Location = New System.Drawing.Point(0, 72)
        Me.PanelAutorizacion.Name = "PanelAutorizacion"
        Me.PanelAutorizacion.Size = New System.Drawing.Size(348, 156)
        Me.PanelAutorizacion.TabIndex = 125
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(1, 2)
        Me.Label6.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(294, 25)
        Me.Label6.TabIndex = 127
        Me.Label6.Text = "Autorizado por Jefe de Turno"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(11, 46)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 29)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Clave:"
        '
        'txtJefeID
        '
        Me.txtJefeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJefeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.txtJefeID.Location = New System.Drawing.Point(16, 83)
        Me.txtJefeID.Margin = New System.Windows.Forms.Padding(1)
        Me.txtJefeID.MaxLength = 10
        Me.txtJefeID.Multiline = True
        Me.txtJefeID.Name = "txtJefeID"
        Me.txtJefeID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtJefeID.Size = New System.Drawing.Size(136, 59)
        Me.txtJefeID.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(203, 49)
        Me.Label4.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 29)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Password:"
        '
        'txtJefePWS
        '
        Me.txtJefePWS.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJefePWS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.txtJefePWS.Location = New System.Drawing.Point(201, 83)
        Me.txtJefePWS.Margin = New System.Windows.Forms.Padding(1)
        Me.txtJefePWS.MaxLength = 10
        Me.txtJefePWS.Multiline = True
        Me.txtJefePWS.Name = "txtJefePWS"
        Me.txtJefePWS.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtJefePWS.Size = New System.Drawing.Size(129, 59)
        Me.txtJefePWS.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblFecha)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(845, 65)
        Me.Panel2.TabIndex = 126
        '
        'lblFecha
        '
        Me.lblFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFecha.AutoSize = True
        Me.lblFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.ForeColor = System.Drawing.Color.Yellow
        Me.lblFecha.Location = New System.Drawing.Point(646, 6)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(33, 25)
        Me.lblFecha.TabIndex = 0
        Me.lblFecha.Text = ":::"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'tmrCierre
        '
        Me.tmrCierre.Interval = 1000
        '
        'btnCorte
        '
        Me.btnCorte.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCorte.FlatAppearance.BorderSize = 0
        Me.btnCorte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCorte.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCorte.ForeColor = System.Drawing.Color.White
        Me.btnCorte.Location = New System.Drawing.Point(329, 47)
        Me.btnCorte.Name = "btnCorte"
        Me.btnCorte.Size = New System.Drawing.Size(135, 65)
        Me.btnCorte.TabIndex = 205
        Me.btnCorte.Text = "Aceptar"
        Me.btnCorte.UseVisualStyleBackColor = False
        '
        'frmCorte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(845, 538)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelAutorizacion)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelFondo)
        Me.Controls.Add(Me.lblAutorizacion)
        Me.Controls.Add(Me.lblEstatus)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCorte"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOperacion"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureOperacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureDetener, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFondo.ResumeLayout(False)
        Me.PanelFondo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelAutorizacion.ResumeLayout(False)
        Me.PanelAutorizacion.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEstatus As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.Panel
    Friend WithEvents txtPws As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents btnCerrar As System.Windows.Forms.Button
    Private WithEvents bt_point As System.Windows.Forms.Button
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
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents lblAutorizacion As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelFondo As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelAutorizacion As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtJefeID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtJefePWS As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblalarma As System.Windows.Forms.Label
    Friend WithEvents tmrCierre As System.Windows.Forms.Timer
    Friend WithEvents lblConteo As System.Windows.Forms.Label
    Friend WithEvents tmrConsola As System.Windows.Forms.Timer
    Friend WithEvents PictureDetener As System.Windows.Forms.PictureBox
    Private WithEvents btnCerrarEsclusa As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureOperacion As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents btnCorte As Button
End Class
