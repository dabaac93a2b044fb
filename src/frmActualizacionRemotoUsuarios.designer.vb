<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActualizacionRemotoUsuarios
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
        Me.dgvImport = New System.Windows.Forms.DataGridView()
        Me.UsuarioID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ApellidoPaterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ApellidoMaterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Password = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UsuarioTipoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Activo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CasetaID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCerrarLocal = New System.Windows.Forms.Button()
        Me.btnExportarLocal = New System.Windows.Forms.Button()
        Me.btnArchivo = New System.Windows.Forms.Button()
        Me.txtEstatus = New System.Windows.Forms.TextBox()
        Me.ofdAbrir = New System.Windows.Forms.OpenFileDialog()
        CType(Me.dgvImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvImport
        '
        Me.dgvImport.AllowUserToAddRows = False
        Me.dgvImport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvImport.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UsuarioID, Me.Nombre, Me.ApellidoPaterno, Me.ApellidoMaterno, Me.Password, Me.UsuarioTipoID, Me.Activo, Me.Fecha, Me.CasetaID})
        Me.dgvImport.Location = New System.Drawing.Point(12, 12)
        Me.dgvImport.Name = "dgvImport"
        Me.dgvImport.RowHeadersWidth = 51
        Me.dgvImport.RowTemplate.Height = 24
        Me.dgvImport.Size = New System.Drawing.Size(956, 529)
        Me.dgvImport.TabIndex = 0
        '
        'UsuarioID
        '
        Me.UsuarioID.HeaderText = "UsuarioID"
        Me.UsuarioID.Name = "UsuarioID"
        '
        'Nombre
        '
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        '
        'ApellidoPaterno
        '
        Me.ApellidoPaterno.HeaderText = "ApellidoPaterno"
        Me.ApellidoPaterno.Name = "ApellidoPaterno"
        '
        'ApellidoMaterno
        '
        Me.ApellidoMaterno.HeaderText = "ApellidoMaterno"
        Me.ApellidoMaterno.Name = "ApellidoMaterno"
        '
        'Password
        '
        Me.Password.HeaderText = "Password"
        Me.Password.Name = "Password"
        '
        'UsuarioTipoID
        '
        Me.UsuarioTipoID.HeaderText = "UsuarioTipoID"
        Me.UsuarioTipoID.Name = "UsuarioTipoID"
        '
        'Activo
        '
        Me.Activo.HeaderText = "Activo"
        Me.Activo.Name = "Activo"
        '
        'Fecha
        '
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        '
        'CasetaID
        '
        Me.CasetaID.HeaderText = "CasetaID"
        Me.CasetaID.Name = "CasetaID"
        '
        'btnCerrarLocal
        '
        Me.btnCerrarLocal.BackColor = System.Drawing.Color.Red
        Me.btnCerrarLocal.FlatAppearance.BorderSize = 0
        Me.btnCerrarLocal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrarLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrarLocal.ForeColor = System.Drawing.Color.White
        Me.btnCerrarLocal.Location = New System.Drawing.Point(860, 546)
        Me.btnCerrarLocal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCerrarLocal.Name = "btnCerrarLocal"
        Me.btnCerrarLocal.Size = New System.Drawing.Size(108, 63)
        Me.btnCerrarLocal.TabIndex = 9
        Me.btnCerrarLocal.Text = "Cerrar"
        Me.btnCerrarLocal.UseVisualStyleBackColor = False
        '
        'btnExportarLocal
        '
        Me.btnExportarLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportarLocal.Location = New System.Drawing.Point(398, 548)
        Me.btnExportarLocal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExportarLocal.Name = "btnExportarLocal"
        Me.btnExportarLocal.Size = New System.Drawing.Size(227, 61)
        Me.btnExportarLocal.TabIndex = 11
        Me.btnExportarLocal.Text = "Exportar Información"
        Me.btnExportarLocal.UseVisualStyleBackColor = True
        Me.btnExportarLocal.Visible = False
        '
        'btnArchivo
        '
        Me.btnArchivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnArchivo.Location = New System.Drawing.Point(629, 547)
        Me.btnArchivo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnArchivo.Name = "btnArchivo"
        Me.btnArchivo.Size = New System.Drawing.Size(227, 62)
        Me.btnArchivo.TabIndex = 10
        Me.btnArchivo.Text = "Seleccionar Archivo"
        Me.btnArchivo.UseVisualStyleBackColor = True
        '
        'txtEstatus
        '
        Me.txtEstatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEstatus.Location = New System.Drawing.Point(21, 548)
        Me.txtEstatus.Multiline = True
        Me.txtEstatus.Name = "txtEstatus"
        Me.txtEstatus.Size = New System.Drawing.Size(372, 61)
        Me.txtEstatus.TabIndex = 12
        Me.txtEstatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ofdAbrir
        '
        Me.ofdAbrir.FileName = "OpenFileDialog1"
        '
        'frmActualizacionRemotoUsuarios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(986, 616)
        Me.Controls.Add(Me.txtEstatus)
        Me.Controls.Add(Me.btnExportarLocal)
        Me.Controls.Add(Me.btnArchivo)
        Me.Controls.Add(Me.btnCerrarLocal)
        Me.Controls.Add(Me.dgvImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmActualizacionRemotoUsuarios"
        Me.Text = "frmActualizacionRemotoUsuarios"
        CType(Me.dgvImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvImport As DataGridView
    Friend WithEvents btnCerrarLocal As Button
    Friend WithEvents btnExportarLocal As Button
    Friend WithEvents btnArchivo As Button
    Friend WithEvents txtEstatus As TextBox
    Friend WithEvents ofdAbrir As OpenFileDialog
    Friend WithEvents UsuarioID As DataGridViewTextBoxColumn
    Friend WithEvents Nombre As DataGridViewTextBoxColumn
    Friend WithEvents ApellidoPaterno As DataGridViewTextBoxColumn
    Friend WithEvents ApellidoMaterno As DataGridViewTextBoxColumn
    Friend WithEvents Password As DataGridViewTextBoxColumn
    Friend WithEvents UsuarioTipoID As DataGridViewTextBoxColumn
    Friend WithEvents Activo As DataGridViewTextBoxColumn
    Friend WithEvents Fecha As DataGridViewTextBoxColumn
    Friend WithEvents CasetaID As DataGridViewTextBoxColumn
End Class
