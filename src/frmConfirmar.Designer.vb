<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmar))
        Me.btnNo = New System.Windows.Forms.Button()
        Me.BtnSi = New System.Windows.Forms.Button()
        Me.PanelConfirmacion = New System.Windows.Forms.Panel()
        Me.PanelMotivoBloqueo = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckFalla = New System.Windows.Forms.CheckBox()
        Me.CheckComida = New System.Windows.Forms.CheckBox()
        Me.CheckSanitario = New System.Windows.Forms.CheckBox()
        Me.CheckMantenimiento = New System.Windows.Forms.CheckBox()
        Me.PictureBloqueado = New System.Windows.Forms.PictureBox()
        Me.lblmsjConfirmacion = New System.Windows.Forms.Label()
        Me.tmrIniciar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDesbloquear = New System.Windows.Forms.Timer(Me.components)
        Me.PanelConfirmacion.SuspendLayout()
        Me.PanelMotivoBloqueo.SuspendLayout()
        CType(Me.PictureBloqueado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNo
        '
        Me.btnNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.btnNo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNo.Location = New System.Drawing.Point(281, 338)
        Me.btnNo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(169, 59)
        Me.btnNo.TabIndex = 4
        Me.btnNo.Text = "Cancelar"
        Me.btnNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNo.UseVisualStyleBackColor = False
        '
        'BtnSi
        '
        Me.BtnSi.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.BtnSi.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSi.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.BtnSi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSi.Location = New System.Drawing.Point(465, 338)
        Me.BtnSi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BtnSi.Name = "BtnSi"
        Me.BtnSi.Size = New System.Drawing.Size(169, 59)
        Me.BtnSi.TabIndex = 3
        Me.BtnSi.Text = "Aceptar"
        Me.BtnSi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSi.UseVisualStyleBackColor = False
        '
        'PanelConfirmacion
        '
        Me.PanelConfirmacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.PanelConfirmacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelConfirmacion.Controls.Add(Me.PanelMotivoBloqueo)
        Me.PanelConfirmacion.Controls.Add(Me.PictureBloqueado)
        Me.PanelConfirmacion.Controls.Add(Me.lblmsjConfirmacion)
        Me.PanelConfirmacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelConfirmacion.Location = New System.Drawing.Point(12, 13)
        Me.PanelConfirmacion.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PanelConfirmacion.Name = "PanelConfirmacion"
        Me.PanelConfirmacion.Size = New System.Drawing.Size(823, 310)
        Me.PanelConfirmacion.TabIndex = 5
        '
        'PanelMotivoBloqueo
        '
        Me.PanelMotivoBloqueo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMotivoBloqueo.Controls.Add(Me.Label1)
        Me.PanelMotivoBloqueo.Controls.Add(Me.CheckFalla)
        Me.PanelMotivoBloqueo.Controls.Add(Me.CheckComida)
        Me.PanelMotivoBloqueo.Controls.Add(Me.CheckSanitario)
        Me.PanelMotivoBloqueo.Controls.Add(Me.CheckMantenimiento)
        Me.PanelMotivoBloqueo.Location = New System.Drawing.Point(-1, 47)
        Me.PanelMotivoBloqueo.Name = "PanelMotivoBloqueo"
        Me.PanelMotivoBloqueo.Size = New System.Drawing.Size(823, 113)
        Me.PanelMotivoBloqueo.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(343, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 29)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "MOTIVO"
        '
        'CheckFalla
        '
        Me.CheckFalla.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckFalla.AutoSize = True
        Me.CheckFalla.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.CheckFalla.FlatAppearance.BorderSize = 0
        Me.CheckFalla.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.CheckFalla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckFalla.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckFalla.ForeColor = System.Drawing.Color.White
        Me.CheckFalla.Location = New System.Drawing.Point(703, 55)
        Me.CheckFalla.Name = "CheckFalla"
        Me.CheckFalla.Size = New System.Drawing.Size(88, 42)
        Me.CheckFalla.TabIndex = 5
        Me.CheckFalla.Text = "Falla"
        Me.CheckFalla.UseVisualStyleBackColor = False
        '
        'CheckComida
        '
        Me.CheckComida.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckComida.AutoSize = True
        Me.CheckComida.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.CheckComida.FlatAppearance.BorderSize = 0
        Me.CheckComida.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.CheckComida.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckComida.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckComida.ForeColor = System.Drawing.Color.White
        Me.CheckComida.Location = New System.Drawing.Point(3, 55)
        Me.CheckComida.Name = "CheckComida"
        Me.CheckComida.Size = New System.Drawing.Size(151, 42)
        Me.CheckComida.TabIndex = 2
        Me.CheckComida.Text = "Alimentos"
        Me.CheckComida.UseVisualStyleBackColor = False
        '
        'CheckSanitario
        '
        Me.CheckSanitario.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckSanitario.AutoSize = True
        Me.CheckSanitario.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.CheckSanitario.FlatAppearance.BorderSize = 0
        Me.CheckSanitario.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.CheckSanitario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckSanitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckSanitario.ForeColor = System.Drawing.Color.White
        Me.CheckSanitario.Location = New System.Drawing.Point(172, 55)
        Me.CheckSanitario.Name = "CheckSanitario"
        Me.CheckSanitario.Size = New System.Drawing.Size(250, 42)
        Me.CheckSanitario.TabIndex = 3
        Me.CheckSanitario.Text = "Permiso Sanitario"
        Me.CheckSanitario.UseVisualStyleBackColor = False
        '
        'CheckMantenimiento
        '
        Me.CheckMantenimiento.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckMantenimiento.AutoSize = True
        Me.CheckMantenimiento.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.CheckMantenimiento.FlatAppearance.BorderSize = 0
        Me.CheckMantenimiento.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.CheckMantenimiento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckMantenimiento.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckMantenimiento.ForeColor = System.Drawing.Color.White
        Me.CheckMantenimiento.Location = New System.Drawing.Point(446, 55)
        Me.CheckMantenimiento.Name = "CheckMantenimiento"
        Me.CheckMantenimiento.Size = New System.Drawing.Size(213, 42)
        Me.CheckMantenimiento.TabIndex = 4
        Me.CheckMantenimiento.Text = "Mantenimiento"
        Me.CheckMantenimiento.UseVisualStyleBackColor = False
        '
        'PictureBloqueado
        '
        Me.PictureBloqueado.Image = CType(resources.GetObject("PictureBloqueado.Image"), System.Drawing.Image)
        Me.PictureBloqueado.Location = New System.Drawing.Point(3, 171)
        Me.PictureBloqueado.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBloqueado.Name = "PictureBloqueado"
        Me.PictureBloqueado.Size = New System.Drawing.Size(815, 124)
        Me.PictureBloqueado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBloqueado.TabIndex = 1
        Me.PictureBloqueado.TabStop = False
        '
        'lblmsjConfirmacion
        '
        Me.lblmsjConfirmacion.AutoSize = True
        Me.lblmsjConfirmacion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblmsjConfirmacion.Location = New System.Drawing.Point(15, 3)
        Me.lblmsjConfirmacion.Name = "lblmsjConfirmacion"
        Me.lblmsjConfirmacion.Size = New System.Drawing.Size(186, 32)
        Me.lblmsjConfirmacion.TabIndex = 0
        Me.lblmsjConfirmacion.Text = "Tomar accion"
        '
        'tmrIniciar
        '
        Me.tmrIniciar.Interval = 1000
        '
        'tmrDesbloquear
        '
        Me.tmrDesbloquear.Interval = 500
        '
        'frmConfirmar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(846, 409)
        Me.Controls.Add(Me.PanelConfirmacion)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.BtnSi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.Name = "frmConfirmar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfirmar"
        Me.PanelConfirmacion.ResumeLayout(False)
        Me.PanelConfirmacion.PerformLayout()
        Me.PanelMotivoBloqueo.ResumeLayout(False)
        Me.PanelMotivoBloqueo.PerformLayout()
        CType(Me.PictureBloqueado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnNo As Button
    Friend WithEvents BtnSi As Button
    Friend WithEvents PanelConfirmacion As Panel
    Friend WithEvents lblmsjConfirmacion As Label
    Friend WithEvents PictureBloqueado As PictureBox
    Friend WithEvents tmrIniciar As Timer
    Friend WithEvents tmrDesbloquear As Timer
    Friend WithEvents CheckComida As CheckBox
    Friend WithEvents CheckFalla As CheckBox
    Friend WithEvents CheckMantenimiento As CheckBox
    Friend WithEvents CheckSanitario As CheckBox
    Friend WithEvents PanelMotivoBloqueo As Panel
    Friend WithEvents Label1 As Label
End Class
