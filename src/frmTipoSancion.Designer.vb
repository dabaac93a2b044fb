<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTipoSancion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTipoSancion))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnVehiculoNoRegistrado = New System.Windows.Forms.Button()
        Me.btnResidenteNoRegistrado = New System.Windows.Forms.Button()
        Me.btnTagPrestado = New System.Windows.Forms.Button()
        Me.btnCruceFrecuente = New System.Windows.Forms.Button()
        Me.btnReclamoCR = New System.Windows.Forms.Button()
        Me.btnELudido = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1225, 100)
        Me.Panel1.TabIndex = 0
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancelar.Location = New System.Drawing.Point(1039, 6)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(134, 85)
        Me.btnCancelar.TabIndex = 7
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(350, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(451, 29)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Favor de Seleccionar el Tipo de Sansión"
        '
        'btnVehiculoNoRegistrado
        '
        Me.btnVehiculoNoRegistrado.BackColor = System.Drawing.Color.Gold
        Me.btnVehiculoNoRegistrado.FlatAppearance.BorderSize = 0
        Me.btnVehiculoNoRegistrado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVehiculoNoRegistrado.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVehiculoNoRegistrado.ForeColor = System.Drawing.Color.Maroon
        Me.btnVehiculoNoRegistrado.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnVehiculoNoRegistrado.Location = New System.Drawing.Point(18, 202)
        Me.btnVehiculoNoRegistrado.Name = "btnVehiculoNoRegistrado"
        Me.btnVehiculoNoRegistrado.Size = New System.Drawing.Size(176, 127)
        Me.btnVehiculoNoRegistrado.TabIndex = 9
        Me.btnVehiculoNoRegistrado.Text = "Vehiculo Registrado" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Coincide"
        Me.btnVehiculoNoRegistrado.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnVehiculoNoRegistrado.UseVisualStyleBackColor = False
        '
        'btnResidenteNoRegistrado
        '
        Me.btnResidenteNoRegistrado.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnResidenteNoRegistrado.FlatAppearance.BorderSize = 0
        Me.btnResidenteNoRegistrado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResidenteNoRegistrado.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResidenteNoRegistrado.ForeColor = System.Drawing.Color.White
        Me.btnResidenteNoRegistrado.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnResidenteNoRegistrado.Location = New System.Drawing.Point(224, 202)
        Me.btnResidenteNoRegistrado.Name = "btnResidenteNoRegistrado"
        Me.btnResidenteNoRegistrado.Size = New System.Drawing.Size(176, 127)
        Me.btnResidenteNoRegistrado.TabIndex = 10
        Me.btnResidenteNoRegistrado.Text = "Residente Registrado" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Coincide"
        Me.btnResidenteNoRegistrado.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnResidenteNoRegistrado.UseVisualStyleBackColor = False
        '
        'btnTagPrestado
        '
        Me.btnTagPrestado.BackColor = System.Drawing.Color.Goldenrod
        Me.btnTagPrestado.FlatAppearance.BorderSize = 0
        Me.btnTagPrestado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTagPrestado.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTagPrestado.ForeColor = System.Drawing.Color.White
        Me.btnTagPrestado.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTagPrestado.Location = New System.Drawing.Point(431, 202)
        Me.btnTagPrestado.Name = "btnTagPrestado"
        Me.btnTagPrestado.Size = New System.Drawing.Size(176, 127)
        Me.btnTagPrestado.TabIndex = 11
        Me.btnTagPrestado.Text = "Prestamo " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "de Tag a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Otro Usuario"
        Me.btnTagPrestado.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnTagPrestado.UseVisualStyleBackColor = False
        '
        'btnCruceFrecuente
        '
        Me.btnCruceFrecuente.BackColor = System.Drawing.Color.SteelBlue
        Me.btnCruceFrecuente.FlatAppearance.BorderSize = 0
        Me.btnCruceFrecuente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCruceFrecuente.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCruceFrecuente.ForeColor = System.Drawing.Color.White
        Me.btnCruceFrecuente.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCruceFrecuente.Location = New System.Drawing.Point(635, 202)
        Me.btnCruceFrecuente.Name = "btnCruceFrecuente"
        Me.btnCruceFrecuente.Size = New System.Drawing.Size(176, 127)
        Me.btnCruceFrecuente.TabIndex = 12
        Me.btnCruceFrecuente.Text = "Cruces Frecuentes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Con Mismo Tag"
        Me.btnCruceFrecuente.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCruceFrecuente.UseVisualStyleBackColor = False
        '
        'btnReclamoCR
        '
        Me.btnReclamoCR.BackColor = System.Drawing.Color.Gold
        Me.btnReclamoCR.FlatAppearance.BorderSize = 0
        Me.btnReclamoCR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReclamoCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReclamoCR.ForeColor = System.Drawing.Color.Maroon
        Me.btnReclamoCR.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnReclamoCR.Location = New System.Drawing.Point(841, 202)
        Me.btnReclamoCR.Name = "btnReclamoCR"
        Me.btnReclamoCR.Size = New System.Drawing.Size(176, 127)
        Me.btnReclamoCR.TabIndex = 13
        Me.btnReclamoCR.Text = "Reclamo y Queja Costante del" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Residente"
        Me.btnReclamoCR.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnReclamoCR.UseVisualStyleBackColor = False
        '
        'btnELudido
        '
        Me.btnELudido.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnELudido.FlatAppearance.BorderSize = 0
        Me.btnELudido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnELudido.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnELudido.ForeColor = System.Drawing.Color.White
        Me.btnELudido.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnELudido.Location = New System.Drawing.Point(1032, 202)
        Me.btnELudido.Name = "btnELudido"
        Me.btnELudido.Size = New System.Drawing.Size(176, 127)
        Me.btnELudido.TabIndex = 14
        Me.btnELudido.Text = "Agresión" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Verbal al " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cajero" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnELudido.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnELudido.UseVisualStyleBackColor = False
        '
        'frmTipoSancion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1225, 664)
        Me.Controls.Add(Me.btnELudido)
        Me.Controls.Add(Me.btnReclamoCR)
        Me.Controls.Add(Me.btnCruceFrecuente)
        Me.Controls.Add(Me.btnTagPrestado)
        Me.Controls.Add(Me.btnResidenteNoRegistrado)
        Me.Controls.Add(Me.btnVehiculoNoRegistrado)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmTipoSancion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTipoSancion"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents btnCancelar As Button
    Friend WithEvents btnVehiculoNoRegistrado As Button
    Friend WithEvents btnResidenteNoRegistrado As Button
    Friend WithEvents btnTagPrestado As Button
    Friend WithEvents btnCruceFrecuente As Button
    Friend WithEvents btnReclamoCR As Button
    Friend WithEvents btnELudido As Button
End Class
