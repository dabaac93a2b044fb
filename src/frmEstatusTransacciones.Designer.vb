<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEstatusTransacciones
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabTransacciones = New System.Windows.Forms.TabPage()
        Me.dgvTransacciones = New System.Windows.Forms.DataGridView()
        Me.TabTransaccionesLog = New System.Windows.Forms.TabPage()
        Me.dgvTransaccionesLog = New System.Windows.Forms.DataGridView()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabTransacciones.SuspendLayout()
        CType(Me.dgvTransacciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTransaccionesLog.SuspendLayout()
        CType(Me.dgvTransaccionesLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabTransacciones)
        Me.TabControl1.Controls.Add(Me.TabTransaccionesLog)
        Me.TabControl1.Location = New System.Drawing.Point(0, -1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1041, 486)
        Me.TabControl1.TabIndex = 0
        '
        'TabTransacciones
        '
        Me.TabTransacciones.Controls.Add(Me.dgvTransacciones)
        Me.TabTransacciones.Location = New System.Drawing.Point(4, 25)
        Me.TabTransacciones.Name = "TabTransacciones"
        Me.TabTransacciones.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTransacciones.Size = New System.Drawing.Size(1033, 457)
        Me.TabTransacciones.TabIndex = 0
        Me.TabTransacciones.Text = "EstatusTransacciones"
        Me.TabTransacciones.UseVisualStyleBackColor = True
        '
        'dgvTransacciones
        '
        Me.dgvTransacciones.AllowUserToDeleteRows = False
        Me.dgvTransacciones.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTransacciones.BackgroundColor = System.Drawing.Color.White
        Me.dgvTransacciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTransacciones.Location = New System.Drawing.Point(3, 6)
        Me.dgvTransacciones.Name = "dgvTransacciones"
        Me.dgvTransacciones.RowHeadersWidth = 51
        Me.dgvTransacciones.RowTemplate.Height = 24
        Me.dgvTransacciones.Size = New System.Drawing.Size(1022, 445)
        Me.dgvTransacciones.TabIndex = 0
        '
        'TabTransaccionesLog
        '
        Me.TabTransaccionesLog.Controls.Add(Me.dgvTransaccionesLog)
        Me.TabTransaccionesLog.Location = New System.Drawing.Point(4, 25)
        Me.TabTransaccionesLog.Name = "TabTransaccionesLog"
        Me.TabTransaccionesLog.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTransaccionesLog.Size = New System.Drawing.Size(1033, 457)
        Me.TabTransaccionesLog.TabIndex = 1
        Me.TabTransaccionesLog.Text = "EstatusTransaccionesLog"
        Me.TabTransaccionesLog.UseVisualStyleBackColor = True
        '
        'dgvTransaccionesLog
        '
        Me.dgvTransaccionesLog.AllowUserToDeleteRows = False
        Me.dgvTransaccionesLog.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTransaccionesLog.BackgroundColor = System.Drawing.Color.White
        Me.dgvTransaccionesLog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTransaccionesLog.Location = New System.Drawing.Point(5, 6)
        Me.dgvTransaccionesLog.Name = "dgvTransaccionesLog"
        Me.dgvTransaccionesLog.RowHeadersWidth = 51
        Me.dgvTransaccionesLog.RowTemplate.Height = 24
        Me.dgvTransaccionesLog.Size = New System.Drawing.Size(1022, 445)
        Me.dgvTransaccionesLog.TabIndex = 1
        '
        'btnCerrar
        '
        Me.btnCerrar.BackColor = System.Drawing.Color.Red
        Me.btnCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.ForeColor = System.Drawing.Color.White
        Me.btnCerrar.Location = New System.Drawing.Point(933, 495)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(96, 58)
        Me.btnCerrar.TabIndex = 1
        Me.btnCerrar.Text = "Salir"
        Me.btnCerrar.UseVisualStyleBackColor = False
        '
        'frmEstatusTransacciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1041, 565)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmEstatusTransacciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmEstatusTransacciones"
        Me.TabControl1.ResumeLayout(False)
        Me.TabTransacciones.ResumeLayout(False)
        CType(Me.dgvTransacciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTransaccionesLog.ResumeLayout(False)
        CType(Me.dgvTransaccionesLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabTransacciones As System.Windows.Forms.TabPage
    Friend WithEvents dgvTransacciones As System.Windows.Forms.DataGridView
    Friend WithEvents TabTransaccionesLog As System.Windows.Forms.TabPage
    Friend WithEvents dgvTransaccionesLog As System.Windows.Forms.DataGridView
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
End Class
