<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCapturaFoto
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
        Me.PictureOriginal = New System.Windows.Forms.PictureBox()
        Me.foto = New System.Windows.Forms.PictureBox()
        Me.btnCapturar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.lblEstatus = New System.Windows.Forms.Label()
        CType(Me.PictureOriginal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.foto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureOriginal
        '
        Me.PictureOriginal.BackColor = System.Drawing.Color.Black
        Me.PictureOriginal.Location = New System.Drawing.Point(12, 12)
        Me.PictureOriginal.Name = "PictureOriginal"
        Me.PictureOriginal.Size = New System.Drawing.Size(480, 360)
        Me.PictureOriginal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureOriginal.TabIndex = 3
        Me.PictureOriginal.TabStop = False
        '
        'foto
        '
        Me.foto.BackColor = System.Drawing.Color.Black
        Me.foto.Location = New System.Drawing.Point(504, 12)
        Me.foto.Name = "foto"
        Me.foto.Size = New System.Drawing.Size(240, 180)
        Me.foto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.foto.TabIndex = 4
        Me.foto.TabStop = False
        '
        'btnCapturar
        '
        Me.btnCapturar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCapturar.Location = New System.Drawing.Point(504, 240)
        Me.btnCapturar.Name = "btnCapturar"
        Me.btnCapturar.Size = New System.Drawing.Size(240, 60)
        Me.btnCapturar.TabIndex = 0
        Me.btnCapturar.Text = "Capturar"
        Me.btnCapturar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Location = New System.Drawing.Point(504, 312)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(240, 60)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'lblEstatus
        '
        Me.lblEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatus.ForeColor = System.Drawing.Color.Red
        Me.lblEstatus.Location = New System.Drawing.Point(12, 384)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(732, 30)
        Me.lblEstatus.TabIndex = 2
        '
        'frmCapturaFoto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(756, 424)
        Me.Controls.Add(Me.PictureOriginal)
        Me.Controls.Add(Me.foto)
        Me.Controls.Add(Me.btnCapturar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.lblEstatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCapturaFoto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCapturaFoto"
        Me.TopMost = True
        CType(Me.PictureOriginal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.foto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureOriginal As PictureBox
    Friend WithEvents foto As PictureBox
    Friend WithEvents btnCapturar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents lblEstatus As Label
End Class
