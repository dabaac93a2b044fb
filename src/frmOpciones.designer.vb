<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpciones))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblArqueo = New System.Windows.Forms.Label()
        Me.lblRetiro = New System.Windows.Forms.Label()
        Me.lblConfiguracion = New System.Windows.Forms.Label()
        Me.lblFondo = New System.Windows.Forms.Label()
        Me.lblCerrar = New System.Windows.Forms.Label()
        Me.lblEstatus = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblAlarma = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblArqueo)
        Me.Panel1.Controls.Add(Me.lblRetiro)
        Me.Panel1.Controls.Add(Me.lblConfiguracion)
        Me.Panel1.Controls.Add(Me.lblFondo)
        Me.Panel1.Location = New System.Drawing.Point(5, 84)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(952, 440)
        Me.Panel1.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Location = New System.Drawing.Point(135, 294)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(177, 128)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Configuración"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblArqueo
        '
        Me.lblArqueo.BackColor = System.Drawing.Color.White
        Me.lblArqueo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArqueo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblArqueo.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArqueo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblArqueo.Image = CType(resources.GetObject("lblArqueo.Image"), System.Drawing.Image)
        Me.lblArqueo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblArqueo.Location = New System.Drawing.Point(135, 156)
        Me.lblArqueo.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblArqueo.Name = "lblArqueo"
        Me.lblArqueo.Size = New System.Drawing.Size(177, 123)
        Me.lblArqueo.TabIndex = 6
        Me.lblArqueo.Text = "Arqueo"
        Me.lblArqueo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblRetiro
        '
        Me.lblRetiro.BackColor = System.Drawing.Color.White
        Me.lblRetiro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRetiro.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblRetiro.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetiro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblRetiro.Image = CType(resources.GetObject("lblRetiro.Image"), System.Drawing.Image)
        Me.lblRetiro.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRetiro.Location = New System.Drawing.Point(135, 17)
        Me.lblRetiro.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblRetiro.Name = "lblRetiro"
        Me.lblRetiro.Size = New System.Drawing.Size(177, 122)
        Me.lblRetiro.TabIndex = 4
        Me.lblRetiro.Text = "Retirar"
        Me.lblRetiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblConfiguracion
        '
        Me.lblConfiguracion.BackColor = System.Drawing.Color.White
        Me.lblConfiguracion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblConfiguracion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblConfiguracion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfiguracion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblConfiguracion.Image = CType(resources.GetObject("lblConfiguracion.Image"), System.Drawing.Image)
        Me.lblConfiguracion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConfiguracion.Location = New System.Drawing.Point(621, 177)
        Me.lblConfiguracion.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblConfiguracion.Name = "lblConfiguracion"
        Me.lblConfiguracion.Size = New System.Drawing.Size(262, 112)
        Me.lblConfiguracion.TabIndex = 7
        Me.lblConfiguracion.Text = "Configuración"
        Me.lblConfiguracion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblConfiguracion.Visible = False
        '
        'lblFondo
        '
        Me.lblFondo.BackColor = System.Drawing.Color.White
        Me.lblFondo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFondo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblFondo.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFondo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblFondo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblFondo.Location = New System.Drawing.Point(371, 176)
        Me.lblFondo.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblFondo.Name = "lblFondo"
        Me.lblFondo.Size = New System.Drawing.Size(239, 112)
        Me.lblFondo.TabIndex = 5
        Me.lblFondo.Text = "Fondo Inicial"
        Me.lblFondo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFondo.Visible = False
        '
        'lblCerrar
        '
        Me.lblCerrar.BackColor = System.Drawing.Color.Red
        Me.lblCerrar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCerrar.ForeColor = System.Drawing.Color.White
        Me.lblCerrar.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblCerrar.Location = New System.Drawing.Point(750, 535)
        Me.lblCerrar.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblCerrar.Name = "lblCerrar"
        Me.lblCerrar.Size = New System.Drawing.Size(185, 91)
        Me.lblCerrar.TabIndex = 8
        Me.lblCerrar.Text = "Cancelar"
        Me.lblCerrar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEstatus
        '
        Me.lblEstatus.AutoSize = True
        Me.lblEstatus.BackColor = System.Drawing.Color.Transparent
        Me.lblEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatus.ForeColor = System.Drawing.Color.White
        Me.lblEstatus.Location = New System.Drawing.Point(4, 11)
        Me.lblEstatus.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(271, 29)
        Me.lblEstatus.TabIndex = 45
        Me.lblEstatus.Text = "Seleccionar Opciones"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.lblAlarma)
        Me.Panel2.Controls.Add(Me.lblCerrar)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Location = New System.Drawing.Point(5, 9)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(955, 646)
        Me.Panel2.TabIndex = 46
        '
        'lblAlarma
        '
        Me.lblAlarma.AutoSize = True
        Me.lblAlarma.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAlarma.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarma.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblAlarma.Location = New System.Drawing.Point(13, 533)
        Me.lblAlarma.Name = "lblAlarma"
        Me.lblAlarma.Size = New System.Drawing.Size(71, 25)
        Me.lblAlarma.TabIndex = 47
        Me.lblAlarma.Text = "alarma"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblEstatus)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(955, 71)
        Me.Panel3.TabIndex = 46
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.Location = New System.Drawing.Point(3, 520)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(949, 113)
        Me.Panel4.TabIndex = 48
        '
        'frmOpciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(960, 649)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmOpciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOpciones"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRetiro As System.Windows.Forms.Label
    Friend WithEvents lblFondo As System.Windows.Forms.Label
    Friend WithEvents lblArqueo As System.Windows.Forms.Label
    Friend WithEvents lblConfiguracion As System.Windows.Forms.Label
    Friend WithEvents lblCerrar As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblEstatus As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblAlarma As System.Windows.Forms.Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel4 As Panel
End Class
