<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActualizacionRemoto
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
        Me.TabCargaManual = New System.Windows.Forms.TabPage()
        Me.btnCerrarLocal = New System.Windows.Forms.Button()
        Me.btnExportarLocal = New System.Windows.Forms.Button()
        Me.dgvImport = New System.Windows.Forms.DataGridView()
        Me.btnArchivo = New System.Windows.Forms.Button()
        Me.txtEst = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtEstatus2 = New System.Windows.Forms.TextBox()
        Me.txtEstatus = New System.Windows.Forms.TextBox()
        Me.dgvTarifa = New System.Windows.Forms.DataGridView()
        Me.bntActualizarRemoto = New System.Windows.Forms.Button()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.ofdAbrir = New System.Windows.Forms.OpenFileDialog()
        Me.CasetaID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TramoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoPagoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VehiculoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Importe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaInicio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaFin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImporteEjeLigero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImporteEjePesado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaCarga = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Activo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1.SuspendLayout()
        Me.TabCargaManual.SuspendLayout()
        CType(Me.dgvImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvTarifa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabCargaManual)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(9, 10)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1239, 729)
        Me.TabControl1.TabIndex = 0
        '
        'TabCargaManual
        '
        Me.TabCargaManual.Controls.Add(Me.btnCerrarLocal)
        Me.TabCargaManual.Controls.Add(Me.btnExportarLocal)
        Me.TabCargaManual.Controls.Add(Me.dgvImport)
        Me.TabCargaManual.Controls.Add(Me.btnArchivo)
        Me.TabCargaManual.Controls.Add(Me.txtEst)
        Me.TabCargaManual.Location = New System.Drawing.Point(4, 38)
        Me.TabCargaManual.Margin = New System.Windows.Forms.Padding(2)
        Me.TabCargaManual.Name = "TabCargaManual"
        Me.TabCargaManual.Padding = New System.Windows.Forms.Padding(2)
        Me.TabCargaManual.Size = New System.Drawing.Size(1231, 687)
        Me.TabCargaManual.TabIndex = 0
        Me.TabCargaManual.Text = "Carga Manual"
        Me.TabCargaManual.UseVisualStyleBackColor = True
        '
        'btnCerrarLocal
        '
        Me.btnCerrarLocal.BackColor = System.Drawing.Color.Red
        Me.btnCerrarLocal.FlatAppearance.BorderSize = 0
        Me.btnCerrarLocal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrarLocal.ForeColor = System.Drawing.Color.White
        Me.btnCerrarLocal.Location = New System.Drawing.Point(1103, 627)
        Me.btnCerrarLocal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCerrarLocal.Name = "btnCerrarLocal"
        Me.btnCerrarLocal.Size = New System.Drawing.Size(108, 63)
        Me.btnCerrarLocal.TabIndex = 8
        Me.btnCerrarLocal.Text = "Cerrar"
        Me.btnCerrarLocal.UseVisualStyleBackColor = False
        '
        'btnExportarLocal
        '
        Me.btnExportarLocal.Location = New System.Drawing.Point(641, 629)
        Me.btnExportarLocal.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExportarLocal.Name = "btnExportarLocal"
        Me.btnExportarLocal.Size = New System.Drawing.Size(227, 61)
        Me.btnExportarLocal.TabIndex = 7
        Me.btnExportarLocal.Text = "Exportar Información"
        Me.btnExportarLocal.UseVisualStyleBackColor = True
        Me.btnExportarLocal.Visible = False
        '
        'dgvImport
        '
        Me.dgvImport.AllowUserToAddRows = False
        Me.dgvImport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvImport.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CasetaID, Me.TramoID, Me.TipoPagoID, Me.VehiculoID, Me.Importe, Me.FechaInicio, Me.FechaFin, Me.ImporteEjeLigero, Me.ImporteEjePesado, Me.FechaCarga, Me.Activo})
        Me.dgvImport.Location = New System.Drawing.Point(25, 27)
        Me.dgvImport.Name = "dgvImport"
        Me.dgvImport.RowHeadersWidth = 51
        Me.dgvImport.RowTemplate.Height = 28
        Me.dgvImport.Size = New System.Drawing.Size(1206, 595)
        Me.dgvImport.TabIndex = 6
        '
        'btnArchivo
        '
        Me.btnArchivo.Location = New System.Drawing.Point(872, 628)
        Me.btnArchivo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnArchivo.Name = "btnArchivo"
        Me.btnArchivo.Size = New System.Drawing.Size(227, 62)
        Me.btnArchivo.TabIndex = 5
        Me.btnArchivo.Text = "Seleccionar Archivo"
        Me.btnArchivo.UseVisualStyleBackColor = True
        '
        'txtEst
        '
        Me.txtEst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEst.Location = New System.Drawing.Point(18, 628)
        Me.txtEst.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEst.Multiline = True
        Me.txtEst.Name = "txtEst"
        Me.txtEst.Size = New System.Drawing.Size(590, 55)
        Me.txtEst.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtEstatus2)
        Me.TabPage2.Controls.Add(Me.txtEstatus)
        Me.TabPage2.Controls.Add(Me.dgvTarifa)
        Me.TabPage2.Controls.Add(Me.bntActualizarRemoto)
        Me.TabPage2.Controls.Add(Me.btnCerrar)
        Me.TabPage2.Cursor = System.Windows.Forms.Cursors.No
        Me.TabPage2.Location = New System.Drawing.Point(4, 38)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(1231, 687)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Carga Automatica"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtEstatus2
        '
        Me.txtEstatus2.Location = New System.Drawing.Point(7, 661)
        Me.txtEstatus2.Name = "txtEstatus2"
        Me.txtEstatus2.Size = New System.Drawing.Size(973, 34)
        Me.txtEstatus2.TabIndex = 7
        '
        'txtEstatus
        '
        Me.txtEstatus.Location = New System.Drawing.Point(5, 627)
        Me.txtEstatus.Name = "txtEstatus"
        Me.txtEstatus.Size = New System.Drawing.Size(973, 34)
        Me.txtEstatus.TabIndex = 6
        '
        'dgvTarifa
        '
        Me.dgvTarifa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTarifa.Location = New System.Drawing.Point(3, 3)
        Me.dgvTarifa.Name = "dgvTarifa"
        Me.dgvTarifa.RowHeadersWidth = 51
        Me.dgvTarifa.RowTemplate.Height = 28
        Me.dgvTarifa.Size = New System.Drawing.Size(1204, 618)
        Me.dgvTarifa.TabIndex = 5
        '
        'bntActualizarRemoto
        '
        Me.bntActualizarRemoto.Location = New System.Drawing.Point(985, 627)
        Me.bntActualizarRemoto.Margin = New System.Windows.Forms.Padding(2)
        Me.bntActualizarRemoto.Name = "bntActualizarRemoto"
        Me.bntActualizarRemoto.Size = New System.Drawing.Size(116, 63)
        Me.bntActualizarRemoto.TabIndex = 4
        Me.bntActualizarRemoto.Text = "Actualizar"
        Me.bntActualizarRemoto.UseVisualStyleBackColor = True
        '
        'btnCerrar
        '
        Me.btnCerrar.BackColor = System.Drawing.Color.Red
        Me.btnCerrar.FlatAppearance.BorderSize = 0
        Me.btnCerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrar.ForeColor = System.Drawing.Color.White
        Me.btnCerrar.Location = New System.Drawing.Point(1117, 627)
        Me.btnCerrar.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(108, 63)
        Me.btnCerrar.TabIndex = 1
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.UseVisualStyleBackColor = False
        '
        'ofdAbrir
        '
        Me.ofdAbrir.FileName = "OpenFileDialog1"
        '
        'CasetaID
        '
        Me.CasetaID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CasetaID.HeaderText = "CasetaID"
        Me.CasetaID.MinimumWidth = 6
        Me.CasetaID.Name = "CasetaID"
        Me.CasetaID.Width = 140
        '
        'TramoID
        '
        Me.TramoID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TramoID.HeaderText = "TramoID"
        Me.TramoID.MinimumWidth = 6
        Me.TramoID.Name = "TramoID"
        Me.TramoID.Width = 136
        '
        'TipoPagoID
        '
        Me.TipoPagoID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TipoPagoID.HeaderText = "TipoPagoID"
        Me.TipoPagoID.MinimumWidth = 6
        Me.TipoPagoID.Name = "TipoPagoID"
        Me.TipoPagoID.Width = 172
        '
        'VehiculoID
        '
        Me.VehiculoID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.VehiculoID.HeaderText = "VehiculoID"
        Me.VehiculoID.MinimumWidth = 6
        Me.VehiculoID.Name = "VehiculoID"
        Me.VehiculoID.Width = 158
        '
        'Importe
        '
        Me.Importe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Importe.HeaderText = "Importe"
        Me.Importe.MinimumWidth = 6
        Me.Importe.Name = "Importe"
        Me.Importe.Width = 124
        '
        'FechaInicio
        '
        Me.FechaInicio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FechaInicio.HeaderText = "FechaInicio"
        Me.FechaInicio.MinimumWidth = 6
        Me.FechaInicio.Name = "FechaInicio"
        Me.FechaInicio.Width = 166
        '
        'FechaFin
        '
        Me.FechaFin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FechaFin.HeaderText = "FechaFin"
        Me.FechaFin.MinimumWidth = 6
        Me.FechaFin.Name = "FechaFin"
        Me.FechaFin.Width = 143
        '
        'ImporteEjeLigero
        '
        Me.ImporteEjeLigero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImporteEjeLigero.HeaderText = "ImporteEjeLigero"
        Me.ImporteEjeLigero.MinimumWidth = 6
        Me.ImporteEjeLigero.Name = "ImporteEjeLigero"
        Me.ImporteEjeLigero.Width = 229
        '
        'ImporteEjePesado
        '
        Me.ImporteEjePesado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImporteEjePesado.HeaderText = "ImporteEjePesado"
        Me.ImporteEjePesado.MinimumWidth = 6
        Me.ImporteEjePesado.Name = "ImporteEjePesado"
        Me.ImporteEjePesado.Width = 243
        '
        'FechaCarga
        '
        Me.FechaCarga.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FechaCarga.HeaderText = "FechaCarga"
        Me.FechaCarga.MinimumWidth = 6
        Me.FechaCarga.Name = "FechaCarga"
        Me.FechaCarga.Width = 174
        '
        'Activo
        '
        Me.Activo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Activo.HeaderText = "Activo"
        Me.Activo.MinimumWidth = 6
        Me.Activo.Name = "Activo"
        Me.Activo.Width = 106
        '
        'frmActualizacionRemoto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1249, 750)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmActualizacionRemoto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmActualizacionRemoto"
        Me.TabControl1.ResumeLayout(False)
        Me.TabCargaManual.ResumeLayout(False)
        Me.TabCargaManual.PerformLayout()
        CType(Me.dgvImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.dgvTarifa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabCargaManual As TabPage
    Friend WithEvents txtEst As TextBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents btnCerrar As Button
    Friend WithEvents bntActualizarRemoto As Button
    Friend WithEvents btnArchivo As Button
    Friend WithEvents dgvTarifa As DataGridView
    Friend WithEvents txtEstatus As TextBox
    Friend WithEvents txtEstatus2 As TextBox
    Friend WithEvents dgvImport As DataGridView
    Friend WithEvents btnExportarLocal As Button
    Friend WithEvents btnCerrarLocal As Button
    Friend WithEvents ofdAbrir As OpenFileDialog
    Friend WithEvents CasetaID As DataGridViewTextBoxColumn
    Friend WithEvents TramoID As DataGridViewTextBoxColumn
    Friend WithEvents TipoPagoID As DataGridViewTextBoxColumn
    Friend WithEvents VehiculoID As DataGridViewTextBoxColumn
    Friend WithEvents Importe As DataGridViewTextBoxColumn
    Friend WithEvents FechaInicio As DataGridViewTextBoxColumn
    Friend WithEvents FechaFin As DataGridViewTextBoxColumn
    Friend WithEvents ImporteEjeLigero As DataGridViewTextBoxColumn
    Friend WithEvents ImporteEjePesado As DataGridViewTextBoxColumn
    Friend WithEvents FechaCarga As DataGridViewTextBoxColumn
    Friend WithEvents Activo As DataGridViewTextBoxColumn
End Class
