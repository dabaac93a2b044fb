<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTecladoDatosCarril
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btn_Bajo = New System.Windows.Forms.Button()
        Me.btnGuinBajo = New System.Windows.Forms.Button()
        Me.btn2puntos = New System.Windows.Forms.Button()
        Me.btnDiagional = New System.Windows.Forms.Button()
        Me.bt_ñ = New System.Windows.Forms.Button()
        Me.bt_caps = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.bt_space = New System.Windows.Forms.Button()
        Me.bt_m = New System.Windows.Forms.Button()
        Me.bt_n = New System.Windows.Forms.Button()
        Me.bt_b = New System.Windows.Forms.Button()
        Me.bt_v = New System.Windows.Forms.Button()
        Me.bt_c = New System.Windows.Forms.Button()
        Me.bt_x = New System.Windows.Forms.Button()
        Me.bt_z = New System.Windows.Forms.Button()
        Me.bt_enter = New System.Windows.Forms.Button()
        Me.bt_L = New System.Windows.Forms.Button()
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
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.btn_Bajo)
        Me.GroupBox2.Controls.Add(Me.btnGuinBajo)
        Me.GroupBox2.Controls.Add(Me.btn2puntos)
        Me.GroupBox2.Controls.Add(Me.btnDiagional)
        Me.GroupBox2.Controls.Add(Me.bt_ñ)
        Me.GroupBox2.Controls.Add(Me.bt_caps)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.bt_space)
        Me.GroupBox2.Controls.Add(Me.bt_m)
        Me.GroupBox2.Controls.Add(Me.bt_n)
        Me.GroupBox2.Controls.Add(Me.bt_b)
        Me.GroupBox2.Controls.Add(Me.bt_v)
        Me.GroupBox2.Controls.Add(Me.bt_c)
        Me.GroupBox2.Controls.Add(Me.bt_x)
        Me.GroupBox2.Controls.Add(Me.bt_z)
        Me.GroupBox2.Controls.Add(Me.bt_enter)
        Me.GroupBox2.Controls.Add(Me.bt_L)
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
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(776, 384)
        Me.GroupBox2.TabIndex = 118
        Me.GroupBox2.TabStop = False
        '
        'btn_Bajo
        '
        Me.btn_Bajo.BackColor = System.Drawing.Color.SteelBlue
        Me.btn_Bajo.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btn_Bajo.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.btn_Bajo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btn_Bajo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btn_Bajo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Bajo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Bajo.ForeColor = System.Drawing.Color.Black
        Me.btn_Bajo.Location = New System.Drawing.Point(700, 230)
        Me.btn_Bajo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_Bajo.Name = "btn_Bajo"
        Me.btn_Bajo.Size = New System.Drawing.Size(66, 66)
        Me.btn_Bajo.TabIndex = 204
        Me.btn_Bajo.Text = "-"
        Me.btn_Bajo.UseVisualStyleBackColor = False
        '
        'btnGuinBajo
        '
        Me.btnGuinBajo.BackColor = System.Drawing.Color.SteelBlue
        Me.btnGuinBajo.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btnGuinBajo.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.btnGuinBajo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnGuinBajo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnGuinBajo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGuinBajo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuinBajo.ForeColor = System.Drawing.Color.Black
        Me.btnGuinBajo.Location = New System.Drawing.Point(11, 228)
        Me.btnGuinBajo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnGuinBajo.Name = "btnGuinBajo"
        Me.btnGuinBajo.Size = New System.Drawing.Size(66, 66)
        Me.btnGuinBajo.TabIndex = 203
        Me.btnGuinBajo.Text = "_"
        Me.btnGuinBajo.UseVisualStyleBackColor = False
        '
        'btn2puntos
        '
        Me.btn2puntos.BackColor = System.Drawing.Color.SteelBlue
        Me.btn2puntos.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btn2puntos.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.btn2puntos.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btn2puntos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btn2puntos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn2puntos.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2puntos.ForeColor = System.Drawing.Color.Black
        Me.btn2puntos.Location = New System.Drawing.Point(81, 228)
        Me.btn2puntos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn2puntos.Name = "btn2puntos"
        Me.btn2puntos.Size = New System.Drawing.Size(66, 66)
        Me.btn2puntos.TabIndex = 202
        Me.btn2puntos.Text = ":"
        Me.btn2puntos.UseVisualStyleBackColor = False
        '
        'btnDiagional
        '
        Me.btnDiagional.BackColor = System.Drawing.Color.SteelBlue
        Me.btnDiagional.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btnDiagional.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.btnDiagional.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDiagional.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnDiagional.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDiagional.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDiagional.ForeColor = System.Drawing.Color.Black
        Me.btnDiagional.Location = New System.Drawing.Point(631, 229)
        Me.btnDiagional.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnDiagional.Name = "btnDiagional"
        Me.btnDiagional.Size = New System.Drawing.Size(66, 66)
        Me.btnDiagional.TabIndex = 201
        Me.btnDiagional.Text = "\"
        Me.btnDiagional.UseVisualStyleBackColor = False
        '
        'bt_ñ
        '
        Me.bt_ñ.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_ñ.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_ñ.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_ñ.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_ñ.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_ñ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_ñ.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_ñ.ForeColor = System.Drawing.Color.Black
        Me.bt_ñ.Location = New System.Drawing.Point(700, 159)
        Me.bt_ñ.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_ñ.Name = "bt_ñ"
        Me.bt_ñ.Size = New System.Drawing.Size(66, 66)
        Me.bt_ñ.TabIndex = 200
        Me.bt_ñ.Text = "Ñ"
        Me.bt_ñ.UseVisualStyleBackColor = False
        '
        'bt_caps
        '
        Me.bt_caps.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_caps.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_caps.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_caps.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_caps.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_caps.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_caps.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_caps.ForeColor = System.Drawing.Color.Black
        Me.bt_caps.Location = New System.Drawing.Point(8, 158)
        Me.bt_caps.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.bt_caps.Name = "bt_caps"
        Me.bt_caps.Size = New System.Drawing.Size(69, 66)
        Me.bt_caps.TabIndex = 199
        Me.bt_caps.Text = "Mays"
        Me.bt_caps.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.SteelBlue
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.Button1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.Location = New System.Drawing.Point(692, 305)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(74, 66)
        Me.Button1.TabIndex = 198
        Me.Button1.Text = "Salir"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'bt_space
        '
        Me.bt_space.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_space.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_space.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_space.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_space.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_space.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_space.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_space.ForeColor = System.Drawing.Color.Black
        Me.bt_space.Location = New System.Drawing.Point(149, 302)
        Me.bt_space.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_space.Name = "bt_space"
        Me.bt_space.Size = New System.Drawing.Size(478, 60)
        Me.bt_space.TabIndex = 197
        Me.bt_space.Text = "ESPACIO"
        Me.bt_space.UseVisualStyleBackColor = False
        '
        'bt_m
        '
        Me.bt_m.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_m.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_m.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_m.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_m.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_m.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_m.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_m.ForeColor = System.Drawing.Color.Black
        Me.bt_m.Location = New System.Drawing.Point(561, 229)
        Me.bt_m.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_m.Name = "bt_m"
        Me.bt_m.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_n.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_n.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_n.ForeColor = System.Drawing.Color.Black
        Me.bt_n.Location = New System.Drawing.Point(492, 228)
        Me.bt_n.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_n.Name = "bt_n"
        Me.bt_n.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_b.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_b.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_b.ForeColor = System.Drawing.Color.Black
        Me.bt_b.Location = New System.Drawing.Point(423, 229)
        Me.bt_b.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_b.Name = "bt_b"
        Me.bt_b.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_v.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_v.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_v.ForeColor = System.Drawing.Color.Black
        Me.bt_v.Location = New System.Drawing.Point(354, 229)
        Me.bt_v.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_v.Name = "bt_v"
        Me.bt_v.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_c.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_c.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_c.ForeColor = System.Drawing.Color.Black
        Me.bt_c.Location = New System.Drawing.Point(285, 229)
        Me.bt_c.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_c.Name = "bt_c"
        Me.bt_c.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_x.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_x.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_x.ForeColor = System.Drawing.Color.Black
        Me.bt_x.Location = New System.Drawing.Point(217, 229)
        Me.bt_x.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_x.Name = "bt_x"
        Me.bt_x.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_z.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_z.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_z.ForeColor = System.Drawing.Color.Black
        Me.bt_z.Location = New System.Drawing.Point(149, 228)
        Me.bt_z.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_z.Name = "bt_z"
        Me.bt_z.Size = New System.Drawing.Size(66, 66)
        Me.bt_z.TabIndex = 187
        Me.bt_z.Text = "Z"
        Me.bt_z.UseVisualStyleBackColor = False
        '
        'bt_enter
        '
        Me.bt_enter.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_enter.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_enter.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_enter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_enter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_enter.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_enter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_enter.ForeColor = System.Drawing.Color.Black
        Me.bt_enter.Location = New System.Drawing.Point(700, 85)
        Me.bt_enter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_enter.Name = "bt_enter"
        Me.bt_enter.Size = New System.Drawing.Size(66, 66)
        Me.bt_enter.TabIndex = 185
        Me.bt_enter.Text = "Enter"
        Me.bt_enter.UseVisualStyleBackColor = False
        '
        'bt_L
        '
        Me.bt_L.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_L.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_L.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_L.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_L.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_L.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_L.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_L.ForeColor = System.Drawing.Color.Black
        Me.bt_L.Location = New System.Drawing.Point(630, 158)
        Me.bt_L.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_L.Name = "bt_L"
        Me.bt_L.Size = New System.Drawing.Size(66, 66)
        Me.bt_L.TabIndex = 183
        Me.bt_L.Text = "L"
        Me.bt_L.UseVisualStyleBackColor = False
        '
        'bt_k
        '
        Me.bt_k.BackColor = System.Drawing.Color.SteelBlue
        Me.bt_k.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.bt_k.FlatAppearance.CheckedBackColor = System.Drawing.Color.Black
        Me.bt_k.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.bt_k.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.bt_k.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_k.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_k.ForeColor = System.Drawing.Color.Black
        Me.bt_k.Location = New System.Drawing.Point(561, 158)
        Me.bt_k.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_k.Name = "bt_k"
        Me.bt_k.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_j.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_j.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_j.ForeColor = System.Drawing.Color.Black
        Me.bt_j.Location = New System.Drawing.Point(492, 158)
        Me.bt_j.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_j.Name = "bt_j"
        Me.bt_j.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_h.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_h.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_h.ForeColor = System.Drawing.Color.Black
        Me.bt_h.Location = New System.Drawing.Point(423, 158)
        Me.bt_h.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_h.Name = "bt_h"
        Me.bt_h.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_g.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_g.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_g.ForeColor = System.Drawing.Color.Black
        Me.bt_g.Location = New System.Drawing.Point(354, 158)
        Me.bt_g.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_g.Name = "bt_g"
        Me.bt_g.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_f.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_f.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_f.ForeColor = System.Drawing.Color.Black
        Me.bt_f.Location = New System.Drawing.Point(285, 158)
        Me.bt_f.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_f.Name = "bt_f"
        Me.bt_f.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_d.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_d.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_d.ForeColor = System.Drawing.Color.Black
        Me.bt_d.Location = New System.Drawing.Point(217, 158)
        Me.bt_d.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_d.Name = "bt_d"
        Me.bt_d.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_s.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_s.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_s.ForeColor = System.Drawing.Color.Black
        Me.bt_s.Location = New System.Drawing.Point(149, 158)
        Me.bt_s.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_s.Name = "bt_s"
        Me.bt_s.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_a.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_a.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_a.ForeColor = System.Drawing.Color.Black
        Me.bt_a.Location = New System.Drawing.Point(80, 158)
        Me.bt_a.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_a.Name = "bt_a"
        Me.bt_a.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_backspace.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_backspace.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_backspace.ForeColor = System.Drawing.Color.Black
        Me.bt_backspace.Location = New System.Drawing.Point(700, 14)
        Me.bt_backspace.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_backspace.Name = "bt_backspace"
        Me.bt_backspace.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_p.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_p.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_p.ForeColor = System.Drawing.Color.Black
        Me.bt_p.Location = New System.Drawing.Point(630, 85)
        Me.bt_p.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_p.Name = "bt_p"
        Me.bt_p.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_o.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_o.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_o.ForeColor = System.Drawing.Color.Black
        Me.bt_o.Location = New System.Drawing.Point(561, 85)
        Me.bt_o.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_o.Name = "bt_o"
        Me.bt_o.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_i.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_i.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_i.ForeColor = System.Drawing.Color.Black
        Me.bt_i.Location = New System.Drawing.Point(492, 85)
        Me.bt_i.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_i.Name = "bt_i"
        Me.bt_i.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_u.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_u.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_u.ForeColor = System.Drawing.Color.Black
        Me.bt_u.Location = New System.Drawing.Point(423, 85)
        Me.bt_u.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_u.Name = "bt_u"
        Me.bt_u.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_y.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_y.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_y.ForeColor = System.Drawing.Color.Black
        Me.bt_y.Location = New System.Drawing.Point(354, 85)
        Me.bt_y.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_y.Name = "bt_y"
        Me.bt_y.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_t.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_t.ForeColor = System.Drawing.Color.Black
        Me.bt_t.Location = New System.Drawing.Point(285, 85)
        Me.bt_t.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_t.Name = "bt_t"
        Me.bt_t.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_r.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_r.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_r.ForeColor = System.Drawing.Color.Black
        Me.bt_r.Location = New System.Drawing.Point(217, 85)
        Me.bt_r.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_r.Name = "bt_r"
        Me.bt_r.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_e.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_e.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_e.ForeColor = System.Drawing.Color.Black
        Me.bt_e.Location = New System.Drawing.Point(149, 85)
        Me.bt_e.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_e.Name = "bt_e"
        Me.bt_e.Size = New System.Drawing.Size(66, 66)
        Me.bt_e.TabIndex = 161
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
        Me.bt_w.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_w.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_w.ForeColor = System.Drawing.Color.Black
        Me.bt_w.Location = New System.Drawing.Point(80, 85)
        Me.bt_w.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_w.Name = "bt_w"
        Me.bt_w.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_q.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_q.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_q.ForeColor = System.Drawing.Color.Black
        Me.bt_q.Location = New System.Drawing.Point(8, 85)
        Me.bt_q.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_q.Name = "bt_q"
        Me.bt_q.Size = New System.Drawing.Size(69, 66)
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
        Me.bt_0.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_0.ForeColor = System.Drawing.Color.Black
        Me.bt_0.Location = New System.Drawing.Point(630, 14)
        Me.bt_0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_0.Name = "bt_0"
        Me.bt_0.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_9.ForeColor = System.Drawing.Color.Black
        Me.bt_9.Location = New System.Drawing.Point(561, 14)
        Me.bt_9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_9.Name = "bt_9"
        Me.bt_9.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_8.ForeColor = System.Drawing.Color.Black
        Me.bt_8.Location = New System.Drawing.Point(492, 14)
        Me.bt_8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_8.Name = "bt_8"
        Me.bt_8.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_7.ForeColor = System.Drawing.Color.Black
        Me.bt_7.Location = New System.Drawing.Point(423, 14)
        Me.bt_7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_7.Name = "bt_7"
        Me.bt_7.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_6.ForeColor = System.Drawing.Color.Black
        Me.bt_6.Location = New System.Drawing.Point(354, 14)
        Me.bt_6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_6.Name = "bt_6"
        Me.bt_6.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_5.ForeColor = System.Drawing.Color.Black
        Me.bt_5.Location = New System.Drawing.Point(285, 14)
        Me.bt_5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_5.Name = "bt_5"
        Me.bt_5.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_4.ForeColor = System.Drawing.Color.Black
        Me.bt_4.Location = New System.Drawing.Point(217, 14)
        Me.bt_4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_4.Name = "bt_4"
        Me.bt_4.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_3.ForeColor = System.Drawing.Color.Black
        Me.bt_3.Location = New System.Drawing.Point(149, 14)
        Me.bt_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_3.Name = "bt_3"
        Me.bt_3.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_2.ForeColor = System.Drawing.Color.Black
        Me.bt_2.Location = New System.Drawing.Point(80, 14)
        Me.bt_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_2.Name = "bt_2"
        Me.bt_2.Size = New System.Drawing.Size(66, 66)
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
        Me.bt_1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bt_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_1.ForeColor = System.Drawing.Color.Black
        Me.bt_1.Location = New System.Drawing.Point(8, 14)
        Me.bt_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.bt_1.Name = "bt_1"
        Me.bt_1.Size = New System.Drawing.Size(69, 66)
        Me.bt_1.TabIndex = 147
        Me.bt_1.Text = "1"
        Me.bt_1.UseVisualStyleBackColor = False
        '
        'frmTecladoDatosCarril
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(788, 388)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "frmTecladoDatosCarril"
        Me.Text = "Teclado"
        Me.TopMost = True
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents bt_ñ As System.Windows.Forms.Button
    Private WithEvents bt_caps As System.Windows.Forms.Button
    Private WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents bt_space As System.Windows.Forms.Button
    Private WithEvents bt_m As System.Windows.Forms.Button
    Private WithEvents bt_n As System.Windows.Forms.Button
    Private WithEvents bt_b As System.Windows.Forms.Button
    Private WithEvents bt_v As System.Windows.Forms.Button
    Private WithEvents bt_c As System.Windows.Forms.Button
    Private WithEvents bt_x As System.Windows.Forms.Button
    Private WithEvents bt_z As System.Windows.Forms.Button
    Private WithEvents bt_enter As System.Windows.Forms.Button
    Private WithEvents bt_L As System.Windows.Forms.Button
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
    Private WithEvents btn_Bajo As System.Windows.Forms.Button
    Private WithEvents btnGuinBajo As System.Windows.Forms.Button
    Private WithEvents btn2puntos As System.Windows.Forms.Button
    Private WithEvents btnDiagional As System.Windows.Forms.Button
End Class
