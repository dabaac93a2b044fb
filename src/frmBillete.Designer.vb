<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillete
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl20 = New System.Windows.Forms.Label()
        Me.nud20 = New System.Windows.Forms.NumericUpDown()
        Me.lbl50 = New System.Windows.Forms.Label()
        Me.nud50 = New System.Windows.Forms.NumericUpDown()
        Me.lbl100 = New System.Windows.Forms.Label()
        Me.nud100 = New System.Windows.Forms.NumericUpDown()
        Me.lbl200 = New System.Windows.Forms.Label()
        Me.nud200 = New System.Windows.Forms.NumericUpDown()
        Me.lbl500 = New System.Windows.Forms.Label()
        Me.nud500 = New System.Windows.Forms.NumericUpDown()
        Me.lbl1000 = New System.Windows.Forms.Label()
        Me.nud1000 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.nud20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud200, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud500, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud1000, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lbl20)
        Me.Panel1.Controls.Add(Me.nud20)
        Me.Panel1.Controls.Add(Me.lbl50)
        Me.Panel1.Controls.Add(Me.nud50)
        Me.Panel1.Controls.Add(Me.lbl100)
        Me.Panel1.Controls.Add(Me.nud100)
        Me.Panel1.Controls.Add(Me.lbl200)
        Me.Panel1.Controls.Add(Me.nud200)
        Me.Panel1.Controls.Add(Me.lbl500)
        Me.Panel1.Controls.Add(Me.nud500)
        Me.Panel1.Controls.Add(Me.lbl1000)
        Me.Panel1.Controls.Add(Me.nud1000)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblTotal)
        Me.Panel1.Controls.Add(Me.btnCerrar)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 430)
        Me.Panel1.TabIndex = 0
        '
        'lbl20
        '
        Me.lbl20.Location = New System.Drawing.Point(12, 16)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(150, 30)
        Me.lbl20.TabIndex = 10
        Me.lbl20.Text = "$ 20"
        '
        'nud20
        '
        Me.nud20.Location = New System.Drawing.Point(180, 12)
        Me.nud20.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nud20.Name = "nud20"
        Me.nud20.Size = New System.Drawing.Size(190, 34)
        Me.nud20.TabIndex = 0
        '
        'lbl50
        '
        Me.lbl50.Location = New System.Drawing.Point(12, 66)
        Me.lbl50.Name = "lbl50"
        Me.lbl50.Size = New System.Drawing.Size(150, 30)
        Me.lbl50.TabIndex = 11
        Me.lbl50.Text = "$ 50"
        '
        'nud50
        '
        Me.nud50.Location = New System.Drawing.Point(180, 62)
        Me.nud50.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nud50.Name = "nud50"
        Me.nud50.Size = New System.Drawing.Size(190, 34)
        Me.nud50.TabIndex = 1
        '
        'lbl100
        '
        Me.lbl100.Location = New System.Drawing.Point(12, 116)
        Me.lbl100.Name = "lbl100"
        Me.lbl100.Size = New System.Drawing.Size(150, 30)
        Me.lbl100.TabIndex = 12
        Me.lbl100.Text = "$ 100"
        '
        'nud100
        '
        Me.nud100.Location = New System.Drawing.Point(180, 112)
        Me.nud100.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nud100.Name = "nud100"
        Me.nud100.Size = New System.Drawing.Size(190, 34)
        Me.nud100.TabIndex = 2
        '
        'lbl200
        '
        Me.lbl200.Location = New System.Drawing.Point(12, 166)
        Me.lbl200.Name = "lbl200"
        Me.lbl200.Size = New System.Drawing.Size(150, 30)
        Me.lbl200.TabIndex = 13
        Me.lbl200.Text = "$ 200"
        '
        'nud200
        '
        Me.nud200.Location = New System.Drawing.Point(180, 162)
        Me.nud200.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nud200.Name = "nud200"
        Me.nud200.Size = New System.Drawing.Size(190, 34)
        Me.nud200.TabIndex = 3
        '
        'lbl500
        '
        Me.lbl500.Location = New System.Drawing.Point(12, 216)
        Me.lbl500.Name = "lbl500"
        Me.lbl500.Size = New System.Drawing.Size(150, 30)
        Me.lbl500.TabIndex = 14
        Me.lbl500.Text = "$ 500"
        '
        'nud500
        '
        Me.nud500.Location = New System.Drawing.Point(180, 212)
        Me.nud500.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nud500.Name = "nud500"
        Me.nud500.Size = New System.Drawing.Size(190, 34)
        Me.nud500.TabIndex = 4
        '
        'lbl1000
        '
        Me.lbl1000.Location = New System.Drawing.Point(12, 266)
        Me.lbl1000.Name = "lbl1000"
        Me.lbl1000.Size = New System.Drawing.Size(150, 30)
        Me.lbl1000.TabIndex = 15
        Me.lbl1000.Text = "$ 1000"
        '
        'nud1000
        '
        Me.nud1000.Location = New System.Drawing.Point(180, 262)
        Me.nud1000.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nud1000.Name = "nud1000"
        Me.nud1000.Size = New System.Drawing.Size(190, 34)
        Me.nud1000.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 316)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 30)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Total $:"
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(180, 316)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(190, 30)
        Me.lblTotal.TabIndex = 21
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCerrar
        '
        Me.btnCerrar.Location = New System.Drawing.Point(120, 360)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(150, 56)
        Me.btnCerrar.TabIndex = 6
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.UseVisualStyleBackColor = True
        '
        'frmBillete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(424, 454)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmBillete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmBillete"
        Me.Panel1.ResumeLayout(False)
        CType(Me.nud20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud200, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud500, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud1000, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents lbl20 As Label
    Friend WithEvents nud20 As NumericUpDown
    Friend WithEvents lbl50 As Label
    Friend WithEvents nud50 As NumericUpDown
    Friend WithEvents lbl100 As Label
    Friend WithEvents nud100 As NumericUpDown
    Friend WithEvents lbl200 As Label
    Friend WithEvents nud200 As NumericUpDown
    Friend WithEvents lbl500 As Label
    Friend WithEvents nud500 As NumericUpDown
    Friend WithEvents lbl1000 As Label
    Friend WithEvents nud1000 As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents lblTotal As Label
    Friend WithEvents btnCerrar As Button
End Class
