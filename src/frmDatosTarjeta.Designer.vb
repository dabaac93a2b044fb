<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatosTarjeta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDatosTarjeta))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAutorizacion = New System.Windows.Forms.TextBox()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtEstatus = New System.Windows.Forms.TextBox()
        Me.PictureDetener = New System.Windows.Forms.PictureBox()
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
        Me.bt_point = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtComision = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureDetener, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Autorización:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(373, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 25)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Importe:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(65, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(331, 29)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Capturar datos del Baucher"
        '
        'txtAutorizacion
        '
        Me.txtAutorizacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutorizacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAutorizacion.Location = New System.Drawing.Point(15, 100)
        Me.txtAutorizacion.MaxLength = 20
        Me.txtAutorizacion.Name = "txtAutorizacion"
        Me.txtAutorizacion.Size = New System.Drawing.Size(142, 64)
        Me.txtAutorizacion.TabIndex = 3
        '
        'txtImporte
        '
        Me.txtImporte.Enabled = False
        Me.txtImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtImporte.Location = New System.Drawing.Point(300, 100)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(165, 64)
        Me.txtImporte.TabIndex = 4
        '
        'btnAceptar
        '
        Me.btnAceptar.BackColor = System.Drawing.Color.Green
        Me.btnAceptar.FlatAppearance.BorderSize = 0
        Me.btnAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAceptar.ForeColor = System.Drawing.Color.White
        Me.btnAceptar.Location = New System.Drawing.Point(313, 20)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(116, 58)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.Location = New System.Drawing.Point(313, 111)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(116, 58)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GroupBox3.Controls.Add(Me.txtEstatus)
        Me.GroupBox3.Controls.Add(Me.PictureDetener)
        Me.GroupBox3.Controls.Add(Me.btnCancelar)
        Me.GroupBox3.Controls.Add(Me.btnAceptar)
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
        Me.GroupBox3.Location = New System.Drawing.Point(18, 174)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Size = New System.Drawing.Size(438, 346)
        Me.GroupBox3.TabIndex = 120
        Me.GroupBox3.TabStop = False
        '
        'txtEstatus
        '
        Me.txtEstatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEstatus.ForeColor = System.Drawing.Color.Red
        Me.txtEstatus.Location = New System.Drawing.Point(303, 191)
        Me.txtEstatus.Multiline = True
        Me.txtEstatus.Name = "txtEstatus"
        Me.txtEstatus.Size = New System.Drawing.Size(128, 144)
        Me.txtEstatus.TabIndex = 202
        '
        'PictureDetener
        '
        Me.PictureDetener.Image = CType(resources.GetObject("PictureDetener.Image"), System.Drawing.Image)
        Me.PictureDetener.Location = New System.Drawing.Point(15, 407)
        Me.PictureDetener.Name = "PictureDetener"
        Me.PictureDetener.Size = New System.Drawing.Size(24, 24)
        Me.PictureDetener.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureDetener.TabIndex = 201
        Me.PictureDetener.TabStop = False
        '
        'bt_backspace
        '
        Me.bt_backspace.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.bt_backspace.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_backspace.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_backspace.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_backspace.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_backspace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_backspace.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_backspace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.bt_backspace.Location = New System.Drawing.Point(112, 254)
        Me.bt_backspace.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_backspace.Name = "bt_backspace"
        Me.bt_backspace.Size = New System.Drawing.Size(184, 74)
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
        'bt_point
        '
        Me.bt_point.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.bt_point.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_point.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_point.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_point.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_point.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_point.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_point.ForeColor = System.Drawing.Color.Black
        Me.bt_point.Location = New System.Drawing.Point(277, 21)
        Me.bt_point.Margin = New System.Windows.Forms.Padding(2)
        Me.bt_point.Name = "bt_point"
        Me.bt_point.Size = New System.Drawing.Size(91, 74)
        Me.bt_point.TabIndex = 195
        Me.bt_point.Text = "."
        Me.bt_point.UseVisualStyleBackColor = False
        Me.bt_point.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtComision)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.txtAutorizacion)
        Me.Panel1.Controls.Add(Me.bt_point)
        Me.Panel1.Controls.Add(Me.txtImporte)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(7, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(473, 534)
        Me.Panel1.TabIndex = 121
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(265, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 25)
        Me.Label5.TabIndex = 196
        Me.Label5.Text = "$:"
        '
        'txtComision
        '
        Me.txtComision.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComision.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtComision.Location = New System.Drawing.Point(165, 100)
        Me.txtComision.Name = "txtComision"
        Me.txtComision.Size = New System.Drawing.Size(95, 64)
        Me.txtComision.TabIndex = 122
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(162, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 25)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Comisión:"
        '
        'frmDatosTarjeta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(489, 558)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmDatosTarjeta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDatosTarjeta"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureDetener, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAutorizacion As System.Windows.Forms.TextBox
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureDetener As System.Windows.Forms.PictureBox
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtComision As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEstatus As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
