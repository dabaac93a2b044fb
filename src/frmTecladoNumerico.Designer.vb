<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTecladoNumerico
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
        Me.bt_7 = New System.Windows.Forms.Button()
        Me.bt_8 = New System.Windows.Forms.Button()
        Me.bt_9 = New System.Windows.Forms.Button()
        Me.bt_4 = New System.Windows.Forms.Button()
        Me.bt_5 = New System.Windows.Forms.Button()
        Me.bt_6 = New System.Windows.Forms.Button()
        Me.bt_1 = New System.Windows.Forms.Button()
        Me.bt_2 = New System.Windows.Forms.Button()
        Me.bt_3 = New System.Windows.Forms.Button()
        Me.bt_point = New System.Windows.Forms.Button()
        Me.bt_0 = New System.Windows.Forms.Button()
        Me.bt_backspace = New System.Windows.Forms.Button()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'bt_7
        '
        Me.bt_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_7.Location = New System.Drawing.Point(12, 12)
        Me.bt_7.Name = "bt_7"
        Me.bt_7.Size = New System.Drawing.Size(80, 70)
        Me.bt_7.TabIndex = 0
        Me.bt_7.TabStop = False
        Me.bt_7.Text = "7"
        Me.bt_7.UseVisualStyleBackColor = True
        '
        'bt_8
        '
        Me.bt_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_8.Location = New System.Drawing.Point(98, 12)
        Me.bt_8.Name = "bt_8"
        Me.bt_8.Size = New System.Drawing.Size(80, 70)
        Me.bt_8.TabIndex = 1
        Me.bt_8.TabStop = False
        Me.bt_8.Text = "8"
        Me.bt_8.UseVisualStyleBackColor = True
        '
        'bt_9
        '
        Me.bt_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_9.Location = New System.Drawing.Point(184, 12)
        Me.bt_9.Name = "bt_9"
        Me.bt_9.Size = New System.Drawing.Size(80, 70)
        Me.bt_9.TabIndex = 2
        Me.bt_9.TabStop = False
        Me.bt_9.Text = "9"
        Me.bt_9.UseVisualStyleBackColor = True
        '
        'bt_4
        '
        Me.bt_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_4.Location = New System.Drawing.Point(12, 88)
        Me.bt_4.Name = "bt_4"
        Me.bt_4.Size = New System.Drawing.Size(80, 70)
        Me.bt_4.TabIndex = 3
        Me.bt_4.TabStop = False
        Me.bt_4.Text = "4"
        Me.bt_4.UseVisualStyleBackColor = True
        '
        'bt_5
        '
        Me.bt_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_5.Location = New System.Drawing.Point(98, 88)
        Me.bt_5.Name = "bt_5"
        Me.bt_5.Size = New System.Drawing.Size(80, 70)
        Me.bt_5.TabIndex = 4
        Me.bt_5.TabStop = False
        Me.bt_5.Text = "5"
        Me.bt_5.UseVisualStyleBackColor = True
        '
        'bt_6
        '
        Me.bt_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_6.Location = New System.Drawing.Point(184, 88)
        Me.bt_6.Name = "bt_6"
        Me.bt_6.Size = New System.Drawing.Size(80, 70)
        Me.bt_6.TabIndex = 5
        Me.bt_6.TabStop = False
        Me.bt_6.Text = "6"
        Me.bt_6.UseVisualStyleBackColor = True
        '
        'bt_1
        '
        Me.bt_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_1.Location = New System.Drawing.Point(12, 164)
        Me.bt_1.Name = "bt_1"
        Me.bt_1.Size = New System.Drawing.Size(80, 70)
        Me.bt_1.TabIndex = 6
        Me.bt_1.TabStop = False
        Me.bt_1.Text = "1"
        Me.bt_1.UseVisualStyleBackColor = True
        '
        'bt_2
        '
        Me.bt_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_2.Location = New System.Drawing.Point(98, 164)
        Me.bt_2.Name = "bt_2"
        Me.bt_2.Size = New System.Drawing.Size(80, 70)
        Me.bt_2.TabIndex = 7
        Me.bt_2.TabStop = False
        Me.bt_2.Text = "2"
        Me.bt_2.UseVisualStyleBackColor = True
        '
        'bt_3
        '
        Me.bt_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_3.Location = New System.Drawing.Point(184, 164)
        Me.bt_3.Name = "bt_3"
        Me.bt_3.Size = New System.Drawing.Size(80, 70)
        Me.bt_3.TabIndex = 8
        Me.bt_3.TabStop = False
        Me.bt_3.Text = "3"
        Me.bt_3.UseVisualStyleBackColor = True
        '
        'bt_point
        '
        Me.bt_point.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_point.Location = New System.Drawing.Point(12, 240)
        Me.bt_point.Name = "bt_point"
        Me.bt_point.Size = New System.Drawing.Size(80, 70)
        Me.bt_point.TabIndex = 9
        Me.bt_point.TabStop = False
        Me.bt_point.Text = "."
        Me.bt_point.UseVisualStyleBackColor = True
        '
        'bt_0
        '
        Me.bt_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_0.Location = New System.Drawing.Point(98, 240)
        Me.bt_0.Name = "bt_0"
        Me.bt_0.Size = New System.Drawing.Size(80, 70)
        Me.bt_0.TabIndex = 10
        Me.bt_0.TabStop = False
        Me.bt_0.Text = "0"
        Me.bt_0.UseVisualStyleBackColor = True
        '
        'bt_backspace
        '
        Me.bt_backspace.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_backspace.Location = New System.Drawing.Point(184, 240)
        Me.bt_backspace.Name = "bt_backspace"
        Me.bt_backspace.Size = New System.Drawing.Size(80, 70)
        Me.bt_backspace.TabIndex = 11
        Me.bt_backspace.TabStop = False
        Me.bt_backspace.Text = "Borrar"
        Me.bt_backspace.UseVisualStyleBackColor = True
        '
        'btnCerrar
        '
        Me.btnCerrar.BackColor = System.Drawing.Color.Red
        Me.btnCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.ForeColor = System.Drawing.Color.White
        Me.btnCerrar.Location = New System.Drawing.Point(12, 316)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(252, 56)
        Me.btnCerrar.TabIndex = 12
        Me.btnCerrar.TabStop = False
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.UseVisualStyleBackColor = False
        '
        'frmTecladoNumerico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(276, 384)
        Me.Controls.Add(Me.bt_7)
        Me.Controls.Add(Me.bt_8)
        Me.Controls.Add(Me.bt_9)
        Me.Controls.Add(Me.bt_4)
        Me.Controls.Add(Me.bt_5)
        Me.Controls.Add(Me.bt_6)
        Me.Controls.Add(Me.bt_1)
        Me.Controls.Add(Me.bt_2)
        Me.Controls.Add(Me.bt_3)
        Me.Controls.Add(Me.bt_point)
        Me.Controls.Add(Me.bt_0)
        Me.Controls.Add(Me.bt_backspace)
        Me.Controls.Add(Me.btnCerrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmTecladoNumerico"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmTecladoNumerico"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents bt_7 As Button
    Friend WithEvents bt_8 As Button
    Friend WithEvents bt_9 As Button
    Friend WithEvents bt_4 As Button
    Friend WithEvents bt_5 As Button
    Friend WithEvents bt_6 As Button
    Friend WithEvents bt_1 As Button
    Friend WithEvents bt_2 As Button
    Friend WithEvents bt_3 As Button
    Friend WithEvents bt_point As Button
    Friend WithEvents bt_0 As Button
    Friend WithEvents bt_backspace As Button
    Friend WithEvents btnCerrar As Button
End Class
