<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDCC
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
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbExtranjera = New System.Windows.Forms.Label()
        Me.cmdAceptarExtranjera = New System.Windows.Forms.Button()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbLocal = New System.Windows.Forms.Label()
        Me.cmdAceptarLocal = New System.Windows.Forms.Button()
        Me.label1 = New System.Windows.Forms.Label()
        Me.groupBox2.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.lbExtranjera)
        Me.groupBox2.Controls.Add(Me.cmdAceptarExtranjera)
        Me.groupBox2.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBox2.ForeColor = System.Drawing.Color.Blue
        Me.groupBox2.Location = New System.Drawing.Point(370, 50)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(343, 217)
        Me.groupBox2.TabIndex = 11
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Cardholder transaction amount"
        '
        'lbExtranjera
        '
        Me.lbExtranjera.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbExtranjera.ForeColor = System.Drawing.Color.Black
        Me.lbExtranjera.Location = New System.Drawing.Point(16, 32)
        Me.lbExtranjera.Name = "lbExtranjera"
        Me.lbExtranjera.Size = New System.Drawing.Size(301, 120)
        Me.lbExtranjera.TabIndex = 2
        '
        'cmdAceptarExtranjera
        '
        Me.cmdAceptarExtranjera.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptarExtranjera.Location = New System.Drawing.Point(250, 168)
        Me.cmdAceptarExtranjera.Name = "cmdAceptarExtranjera"
        Me.cmdAceptarExtranjera.Size = New System.Drawing.Size(87, 36)
        Me.cmdAceptarExtranjera.TabIndex = 0
        Me.cmdAceptarExtranjera.Text = "Accept"
        Me.cmdAceptarExtranjera.UseVisualStyleBackColor = True
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.lbLocal)
        Me.groupBox1.Controls.Add(Me.cmdAceptarLocal)
        Me.groupBox1.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBox1.ForeColor = System.Drawing.Color.Blue
        Me.groupBox1.Location = New System.Drawing.Point(12, 50)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(343, 217)
        Me.groupBox1.TabIndex = 10
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Original transaction amount"
        '
        'lbLocal
        '
        Me.lbLocal.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLocal.ForeColor = System.Drawing.Color.Black
        Me.lbLocal.Location = New System.Drawing.Point(21, 37)
        Me.lbLocal.Name = "lbLocal"
        Me.lbLocal.Size = New System.Drawing.Size(301, 120)
        Me.lbLocal.TabIndex = 1
        '
        'cmdAceptarLocal
        '
        Me.cmdAceptarLocal.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptarLocal.Location = New System.Drawing.Point(235, 168)
        Me.cmdAceptarLocal.Name = "cmdAceptarLocal"
        Me.cmdAceptarLocal.Size = New System.Drawing.Size(87, 36)
        Me.cmdAceptarLocal.TabIndex = 0
        Me.cmdAceptarLocal.Text = "Accept"
        Me.cmdAceptarLocal.UseVisualStyleBackColor = True
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.ForeColor = System.Drawing.Color.Blue
        Me.label1.Location = New System.Drawing.Point(26, 13)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(411, 24)
        Me.label1.TabIndex = 9
        Me.label1.Text = "Would you like to pay in your own currency?"
        '
        'frmDCC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(736, 290)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.label1)
        Me.Name = "frmDCC"
        Me.Text = "frmDCC"
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents lbExtranjera As System.Windows.Forms.Label
    Private WithEvents cmdAceptarExtranjera As System.Windows.Forms.Button
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents lbLocal As System.Windows.Forms.Label
    Private WithEvents cmdAceptarLocal As System.Windows.Forms.Button
    Private WithEvents label1 As System.Windows.Forms.Label
End Class
