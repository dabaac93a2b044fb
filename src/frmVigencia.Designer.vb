<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVigencia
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
        Me.lblIntentos = New System.Windows.Forms.Label()
        Me.lblEstatus = New System.Windows.Forms.Label()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.lblObservaciones = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.bt_m = New System.Windows.Forms.Button()
        Me.bt_n = New System.Windows.Forms.Button()
        Me.bt_b = New System.Windows.Forms.Button()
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
        Me.bt_backspace = New System.Windows.Forms.Button()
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
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.tmrCierra = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIntentos
        '
        Me.lblIntentos.AutoSize = True
        Me.lblIntentos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntentos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIntentos.Location = New System.Drawing.Point(13, 466)
        Me.lblIntentos.Name = "lblIntentos"
        Me.lblIntentos.Size = New System.Drawing.Size(96, 25)
        Me.lblIntentos.TabIndex = 127
        Me.lblIntentos.Text = "Estatus.."
        '
        'lblEstatus
        '
        Me.lblEstatus.AutoSize = True
        Me.lblEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblEstatus.Location = New System.Drawing.Point(20, 417)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(89, 24)
        Me.lblEstatus.TabIndex = 122
        Me.lblEstatus.Text = "Estatus.."
        '
        'btnGuardar
        '
        Me.btnGuardar.BackColor = System.Drawing.SystemColors.Control
        Me.btnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardar.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuardar.Location = New System.Drawing.Point(821, 12)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(156, 67)
        Me.btnGuardar.TabIndex = 125
        Me.btnGuardar.Text = "Aceptar"
        Me.btnGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar.UseVisualStyleBackColor = False
        '
        'lblObservaciones
        '
        Me.lblObservaciones.AutoSize = True
        Me.lblObservaciones.BackColor = System.Drawing.Color.Transparent
        Me.lblObservaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObservaciones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblObservaciones.Location = New System.Drawing.Point(19, 22)
        Me.lblObservaciones.Name = "lblObservaciones"
        Me.lblObservaciones.Size = New System.Drawing.Size(119, 25)
        Me.lblObservaciones.TabIndex = 1
        Me.lblObservaciones.Text = "Activación:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.bt_m)
        Me.GroupBox2.Controls.Add(Me.bt_n)
        Me.GroupBox2.Controls.Add(Me.bt_b)
        Me.GroupBox2.Controls.Add(Me.bt_v)
        Me.GroupBox2.Controls.Add(Me.bt_c)
        Me.GroupBox2.Controls.Add(Me.bt_x)
        Me.GroupBox2.Controls.Add(Me.bt_z)
        Me.GroupBox2.Controls.Add(Me.bt_l)
        Me.GroupBox2.Controls.Add(Me.bt_k)
        Me.GroupBox2.Controls.Add(Me.bt_j)
        Me.GroupBox2.Controls.Add(Me.bt_h)
        Me.GroupBox2.Controls.Add(Me.bt_g)
        Me.GroupBox2.Controls.Add(Me.bt_f)
        Me.GroupBox2.Controls.Add(Me.bt_d)
        Me.GroupBox2.Controls.Add(Me.bt_s)
        Me.GroupBox2.Controls.Add(Me.bt_a)
        Me.GroupBox2.Controls.Add(Me.bt_backspace)
        Me.GroupBox2.Controls.Add(Me.bt_p)
        Me.GroupBox2.Controls.Add(Me.bt_o)
        Me.GroupBox2.Controls.Add(Me.bt_i)
        Me.GroupBox2.Controls.Add(Me.bt_u)
        Me.GroupBox2.Controls.Add(Me.bt_y)
        Me.GroupBox2.Controls.Add(Me.bt_t)
        Me.GroupBox2.Controls.Add(Me.bt_r)
        Me.GroupBox2.Controls.Add(Me.bt_e)
        Me.GroupBox2.Controls.Add(Me.bt_w)
        Me.GroupBox2.Controls.Add(Me.bt_q)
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
        Me.GroupBox2.Location = New System.Drawing.Point(14, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1033, 293)
        Me.GroupBox2.TabIndex = 124
        Me.GroupBox2.TabStop = False
        '
        'bt_m
        '
        Me.bt_m.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_m.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_m.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_m.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_m.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_m.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_m.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_m.ForeColor = System.Drawing.Color.Black
        Me.bt_m.Location = New System.Drawing.Point(946, 105)
        Me.bt_m.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_m.Name = "bt_m"
        Me.bt_m.Size = New System.Drawing.Size(75, 79)
        Me.bt_m.TabIndex = 193
        Me.bt_m.Text = "M"
        Me.bt_m.UseVisualStyleBackColor = False
        '
        'bt_n
        '
        Me.bt_n.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_n.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_n.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_n.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_n.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_n.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_n.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_n.ForeColor = System.Drawing.Color.Black
        Me.bt_n.Location = New System.Drawing.Point(947, 191)
        Me.bt_n.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_n.Name = "bt_n"
        Me.bt_n.Size = New System.Drawing.Size(75, 79)
        Me.bt_n.TabIndex = 192
        Me.bt_n.Text = "N"
        Me.bt_n.UseVisualStyleBackColor = False
        '
        'bt_b
        '
        Me.bt_b.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_b.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_b.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_b.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_b.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_b.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_b.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_b.ForeColor = System.Drawing.Color.Black
        Me.bt_b.Location = New System.Drawing.Point(87, 106)
        Me.bt_b.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_b.Name = "bt_b"
        Me.bt_b.Size = New System.Drawing.Size(75, 79)
        Me.bt_b.TabIndex = 191
        Me.bt_b.Text = "B"
        Me.bt_b.UseVisualStyleBackColor = False
        '
        'bt_v
        '
        Me.bt_v.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_v.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_v.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_v.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_v.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_v.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_v.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_v.ForeColor = System.Drawing.Color.Black
        Me.bt_v.Location = New System.Drawing.Point(476, 190)
        Me.bt_v.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_v.Name = "bt_v"
        Me.bt_v.Size = New System.Drawing.Size(75, 79)
        Me.bt_v.TabIndex = 190
        Me.bt_v.Text = "V"
        Me.bt_v.UseVisualStyleBackColor = False
        '
        'bt_c
        '
        Me.bt_c.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_c.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_c.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_c.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_c.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_c.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_c.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_c.ForeColor = System.Drawing.Color.Black
        Me.bt_c.Location = New System.Drawing.Point(165, 106)
        Me.bt_c.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_c.Name = "bt_c"
        Me.bt_c.Size = New System.Drawing.Size(75, 79)
        Me.bt_c.TabIndex = 189
        Me.bt_c.Text = "C"
        Me.bt_c.UseVisualStyleBackColor = False
        '
        'bt_x
        '
        Me.bt_x.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_x.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_x.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_x.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_x.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_x.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_x.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_x.ForeColor = System.Drawing.Color.Black
        Me.bt_x.Location = New System.Drawing.Point(709, 190)
        Me.bt_x.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_x.Name = "bt_x"
        Me.bt_x.Size = New System.Drawing.Size(75, 79)
        Me.bt_x.TabIndex = 188
        Me.bt_x.Text = "X"
        Me.bt_x.UseVisualStyleBackColor = False
        '
        'bt_z
        '
        Me.bt_z.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_z.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_z.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_z.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_z.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_z.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_z.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_z.ForeColor = System.Drawing.Color.Black
        Me.bt_z.Location = New System.Drawing.Point(868, 190)
        Me.bt_z.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_z.Name = "bt_z"
        Me.bt_z.Size = New System.Drawing.Size(75, 79)
        Me.bt_z.TabIndex = 187
        Me.bt_z.Text = "Z"
        Me.bt_z.UseVisualStyleBackColor = False
        '
        'bt_l
        '
        Me.bt_l.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_l.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_l.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_l.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_l.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_l.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_l.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_l.ForeColor = System.Drawing.Color.Black
        Me.bt_l.Location = New System.Drawing.Point(868, 106)
        Me.bt_l.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_l.Name = "bt_l"
        Me.bt_l.Size = New System.Drawing.Size(75, 79)
        Me.bt_l.TabIndex = 183
        Me.bt_l.Text = "L"
        Me.bt_l.UseVisualStyleBackColor = False
        '
        'bt_k
        '
        Me.bt_k.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_k.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_k.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_k.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_k.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_k.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_k.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_k.ForeColor = System.Drawing.Color.Black
        Me.bt_k.Location = New System.Drawing.Point(789, 106)
        Me.bt_k.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_k.Name = "bt_k"
        Me.bt_k.Size = New System.Drawing.Size(75, 79)
        Me.bt_k.TabIndex = 182
        Me.bt_k.Text = "K"
        Me.bt_k.UseVisualStyleBackColor = False
        '
        'bt_j
        '
        Me.bt_j.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_j.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_j.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_j.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_j.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_j.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_j.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_j.ForeColor = System.Drawing.Color.Black
        Me.bt_j.Location = New System.Drawing.Point(710, 106)
        Me.bt_j.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_j.Name = "bt_j"
        Me.bt_j.Size = New System.Drawing.Size(75, 79)
        Me.bt_j.TabIndex = 181
        Me.bt_j.Text = "J"
        Me.bt_j.UseVisualStyleBackColor = False
        '
        'bt_h
        '
        Me.bt_h.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_h.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_h.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_h.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_h.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_h.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_h.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_h.ForeColor = System.Drawing.Color.Black
        Me.bt_h.Location = New System.Drawing.Point(553, 106)
        Me.bt_h.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_h.Name = "bt_h"
        Me.bt_h.Size = New System.Drawing.Size(75, 79)
        Me.bt_h.TabIndex = 180
        Me.bt_h.Text = "H"
        Me.bt_h.UseVisualStyleBackColor = False
        '
        'bt_g
        '
        Me.bt_g.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_g.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_g.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_g.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_g.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_g.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_g.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_g.ForeColor = System.Drawing.Color.Black
        Me.bt_g.Location = New System.Drawing.Point(476, 106)
        Me.bt_g.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_g.Name = "bt_g"
        Me.bt_g.Size = New System.Drawing.Size(75, 79)
        Me.bt_g.TabIndex = 179
        Me.bt_g.Text = "G"
        Me.bt_g.UseVisualStyleBackColor = False
        '
        'bt_f
        '
        Me.bt_f.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_f.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_f.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_f.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_f.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_f.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_f.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_f.ForeColor = System.Drawing.Color.Black
        Me.bt_f.Location = New System.Drawing.Point(398, 107)
        Me.bt_f.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_f.Name = "bt_f"
        Me.bt_f.Size = New System.Drawing.Size(75, 79)
        Me.bt_f.TabIndex = 178
        Me.bt_f.Text = "F"
        Me.bt_f.UseVisualStyleBackColor = False
        '
        'bt_d
        '
        Me.bt_d.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_d.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_d.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_d.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_d.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_d.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_d.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_d.ForeColor = System.Drawing.Color.Black
        Me.bt_d.Location = New System.Drawing.Point(243, 106)
        Me.bt_d.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_d.Name = "bt_d"
        Me.bt_d.Size = New System.Drawing.Size(75, 79)
        Me.bt_d.TabIndex = 177
        Me.bt_d.Text = "D"
        Me.bt_d.UseVisualStyleBackColor = False
        '
        'bt_s
        '
        Me.bt_s.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_s.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_s.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_s.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_s.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_s.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_s.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_s.ForeColor = System.Drawing.Color.Black
        Me.bt_s.Location = New System.Drawing.Point(321, 190)
        Me.bt_s.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_s.Name = "bt_s"
        Me.bt_s.Size = New System.Drawing.Size(75, 79)
        Me.bt_s.TabIndex = 176
        Me.bt_s.Text = "S"
        Me.bt_s.UseVisualStyleBackColor = False
        '
        'bt_a
        '
        Me.bt_a.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_a.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_a.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_a.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_a.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_a.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_a.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_a.ForeColor = System.Drawing.Color.Black
        Me.bt_a.Location = New System.Drawing.Point(10, 106)
        Me.bt_a.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_a.Name = "bt_a"
        Me.bt_a.Size = New System.Drawing.Size(75, 79)
        Me.bt_a.TabIndex = 175
        Me.bt_a.Text = "A"
        Me.bt_a.UseVisualStyleBackColor = False
        '
        'bt_backspace
        '
        Me.bt_backspace.BackColor = System.Drawing.Color.LightCoral
        Me.bt_backspace.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_backspace.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_backspace.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_backspace.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_backspace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_backspace.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_backspace.ForeColor = System.Drawing.Color.Black
        Me.bt_backspace.Location = New System.Drawing.Point(789, 19)
        Me.bt_backspace.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_backspace.Name = "bt_backspace"
        Me.bt_backspace.Size = New System.Drawing.Size(232, 80)
        Me.bt_backspace.TabIndex = 159
        Me.bt_backspace.Text = "Borrar"
        Me.bt_backspace.UseVisualStyleBackColor = False
        '
        'bt_p
        '
        Me.bt_p.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_p.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_p.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_p.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_p.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_p.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_p.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_p.ForeColor = System.Drawing.Color.Black
        Me.bt_p.Location = New System.Drawing.Point(87, 190)
        Me.bt_p.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_p.Name = "bt_p"
        Me.bt_p.Size = New System.Drawing.Size(75, 79)
        Me.bt_p.TabIndex = 170
        Me.bt_p.Text = "P"
        Me.bt_p.UseVisualStyleBackColor = False
        '
        'bt_o
        '
        Me.bt_o.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_o.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_o.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_o.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_o.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_o.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_o.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_o.ForeColor = System.Drawing.Color.Black
        Me.bt_o.Location = New System.Drawing.Point(9, 190)
        Me.bt_o.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_o.Name = "bt_o"
        Me.bt_o.Size = New System.Drawing.Size(75, 79)
        Me.bt_o.TabIndex = 169
        Me.bt_o.Text = "O"
        Me.bt_o.UseVisualStyleBackColor = False
        '
        'bt_i
        '
        Me.bt_i.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_i.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_i.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_i.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_i.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_i.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_i.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_i.ForeColor = System.Drawing.Color.Black
        Me.bt_i.Location = New System.Drawing.Point(631, 106)
        Me.bt_i.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_i.Name = "bt_i"
        Me.bt_i.Size = New System.Drawing.Size(75, 79)
        Me.bt_i.TabIndex = 168
        Me.bt_i.Text = "I"
        Me.bt_i.UseVisualStyleBackColor = False
        '
        'bt_u
        '
        Me.bt_u.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_u.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_u.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_u.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_u.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_u.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_u.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_u.ForeColor = System.Drawing.Color.Black
        Me.bt_u.Location = New System.Drawing.Point(788, 191)
        Me.bt_u.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_u.Name = "bt_u"
        Me.bt_u.Size = New System.Drawing.Size(75, 79)
        Me.bt_u.TabIndex = 167
        Me.bt_u.Text = "U"
        Me.bt_u.UseVisualStyleBackColor = False
        '
        'bt_y
        '
        Me.bt_y.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_y.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_y.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_y.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_y.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_y.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_y.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_y.ForeColor = System.Drawing.Color.Black
        Me.bt_y.Location = New System.Drawing.Point(630, 190)
        Me.bt_y.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_y.Name = "bt_y"
        Me.bt_y.Size = New System.Drawing.Size(75, 79)
        Me.bt_y.TabIndex = 166
        Me.bt_y.Text = "Y"
        Me.bt_y.UseVisualStyleBackColor = False
        '
        'bt_t
        '
        Me.bt_t.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_t.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_t.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_t.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_t.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_t.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_t.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_t.ForeColor = System.Drawing.Color.Black
        Me.bt_t.Location = New System.Drawing.Point(398, 190)
        Me.bt_t.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_t.Name = "bt_t"
        Me.bt_t.Size = New System.Drawing.Size(75, 79)
        Me.bt_t.TabIndex = 165
        Me.bt_t.Text = "T"
        Me.bt_t.UseVisualStyleBackColor = False
        '
        'bt_r
        '
        Me.bt_r.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_r.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_r.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_r.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_r.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_r.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_r.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_r.ForeColor = System.Drawing.Color.Black
        Me.bt_r.Location = New System.Drawing.Point(243, 190)
        Me.bt_r.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_r.Name = "bt_r"
        Me.bt_r.Size = New System.Drawing.Size(75, 79)
        Me.bt_r.TabIndex = 164
        Me.bt_r.Text = "R"
        Me.bt_r.UseVisualStyleBackColor = False
        '
        'bt_e
        '
        Me.bt_e.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_e.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_e.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_e.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_e.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_e.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_e.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_e.ForeColor = System.Drawing.Color.Black
        Me.bt_e.Location = New System.Drawing.Point(321, 106)
        Me.bt_e.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_e.Name = "bt_e"
        Me.bt_e.Size = New System.Drawing.Size(75, 79)
        Me.bt_e.TabIndex = 163
        Me.bt_e.Text = "E"
        Me.bt_e.UseVisualStyleBackColor = False
        '
        'bt_w
        '
        Me.bt_w.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_w.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_w.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_w.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_w.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_w.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_w.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_w.ForeColor = System.Drawing.Color.Black
        Me.bt_w.Location = New System.Drawing.Point(553, 190)
        Me.bt_w.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_w.Name = "bt_w"
        Me.bt_w.Size = New System.Drawing.Size(75, 79)
        Me.bt_w.TabIndex = 162
        Me.bt_w.Text = "W"
        Me.bt_w.UseVisualStyleBackColor = False
        '
        'bt_q
        '
        Me.bt_q.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_q.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_q.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_q.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_q.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_q.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_q.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_q.ForeColor = System.Drawing.Color.Black
        Me.bt_q.Location = New System.Drawing.Point(165, 190)
        Me.bt_q.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_q.Name = "bt_q"
        Me.bt_q.Size = New System.Drawing.Size(75, 79)
        Me.bt_q.TabIndex = 161
        Me.bt_q.Text = "Q"
        Me.bt_q.UseVisualStyleBackColor = False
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
        Me.bt_0.Location = New System.Drawing.Point(710, 21)
        Me.bt_0.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_0.Name = "bt_0"
        Me.bt_0.Size = New System.Drawing.Size(74, 80)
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
        Me.bt_9.Location = New System.Drawing.Point(630, 21)
        Me.bt_9.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_9.Name = "bt_9"
        Me.bt_9.Size = New System.Drawing.Size(75, 80)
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
        Me.bt_8.Location = New System.Drawing.Point(553, 21)
        Me.bt_8.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_8.Name = "bt_8"
        Me.bt_8.Size = New System.Drawing.Size(75, 80)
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
        Me.bt_7.Location = New System.Drawing.Point(479, 21)
        Me.bt_7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_7.Name = "bt_7"
        Me.bt_7.Size = New System.Drawing.Size(72, 80)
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
        Me.bt_6.Location = New System.Drawing.Point(400, 21)
        Me.bt_6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_6.Name = "bt_6"
        Me.bt_6.Size = New System.Drawing.Size(75, 80)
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
        Me.bt_5.Location = New System.Drawing.Point(321, 21)
        Me.bt_5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_5.Name = "bt_5"
        Me.bt_5.Size = New System.Drawing.Size(75, 80)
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
        Me.bt_4.Location = New System.Drawing.Point(243, 20)
        Me.bt_4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_4.Name = "bt_4"
        Me.bt_4.Size = New System.Drawing.Size(75, 80)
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
        Me.bt_3.Location = New System.Drawing.Point(165, 19)
        Me.bt_3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_3.Name = "bt_3"
        Me.bt_3.Size = New System.Drawing.Size(75, 80)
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
        Me.bt_2.Location = New System.Drawing.Point(87, 19)
        Me.bt_2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_2.Name = "bt_2"
        Me.bt_2.Size = New System.Drawing.Size(75, 80)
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
        Me.bt_1.Location = New System.Drawing.Point(11, 20)
        Me.bt_1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.bt_1.Name = "bt_1"
        Me.bt_1.Size = New System.Drawing.Size(73, 80)
        Me.bt_1.TabIndex = 147
        Me.bt_1.Text = "1"
        Me.bt_1.UseVisualStyleBackColor = False
        '
        'txtObservaciones
        '
        Me.txtObservaciones.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtObservaciones.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtObservaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservaciones.ForeColor = System.Drawing.Color.Maroon
        Me.txtObservaciones.Location = New System.Drawing.Point(156, 12)
        Me.txtObservaciones.MaxLength = 100
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtObservaciones.Size = New System.Drawing.Size(659, 56)
        Me.txtObservaciones.TabIndex = 123
        '
        'tmrCierra
        '
        Me.tmrCierra.Interval = 700
        '
        'frmVigencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1054, 500)
        Me.Controls.Add(Me.lblObservaciones)
        Me.Controls.Add(Me.lblIntentos)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblEstatus)
        Me.Controls.Add(Me.txtObservaciones)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimizeBox = False
        Me.Name = "frmVigencia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmVigencia"
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIntentos As System.Windows.Forms.Label
    Friend WithEvents lblEstatus As System.Windows.Forms.Label
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents lblObservaciones As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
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
    Private WithEvents bt_backspace As System.Windows.Forms.Button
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
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents tmrCierra As System.Windows.Forms.Timer
End Class
