<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDetalleAlarmaServidor = New System.Windows.Forms.Button()
        Me.btnAforoServidor = New System.Windows.Forms.Button()
        Me.btnOperacionServidor = New System.Windows.Forms.Button()
        Me.btnDetalleTurnoServidor = New System.Windows.Forms.Button()
        Me.btnTarifaServidor = New System.Windows.Forms.Button()
        Me.btnEstadosDispositovos = New System.Windows.Forms.Button()
        Me.btnNormal = New System.Windows.Forms.Button()
        Me.btnModoCaseta = New System.Windows.Forms.Button()
        Me.btnAlarmas = New System.Windows.Forms.Button()
        Me.btnModoMantenimiento = New System.Windows.Forms.Button()
        Me.btnTXT = New System.Windows.Forms.Button()
        Me.btnBitacora = New System.Windows.Forms.Button()
        Me.btnRempresionFondo = New System.Windows.Forms.Button()
        Me.btnFolios = New System.Windows.Forms.Button()
        Me.btnLog = New System.Windows.Forms.Button()
        Me.btnTiraCarril = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnCarril = New System.Windows.Forms.Button()
        Me.btnTarifa = New System.Windows.Forms.Button()
        Me.btnUsuario = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.btnDetalleAlarmaServidor)
        Me.GroupBox1.Controls.Add(Me.btnAforoServidor)
        Me.GroupBox1.Controls.Add(Me.btnOperacionServidor)
        Me.GroupBox1.Controls.Add(Me.btnDetalleTurnoServidor)
        Me.GroupBox1.Controls.Add(Me.btnTarifaServidor)
        Me.GroupBox1.Controls.Add(Me.btnEstadosDispositovos)
        Me.GroupBox1.Controls.Add(Me.btnNormal)
        Me.GroupBox1.Controls.Add(Me.btnModoCaseta)
        Me.GroupBox1.Controls.Add(Me.btnAlarmas)
        Me.GroupBox1.Controls.Add(Me.btnModoMantenimiento)
        Me.GroupBox1.Controls.Add(Me.btnTXT)
        Me.GroupBox1.Controls.Add(Me.btnBitacora)
        Me.GroupBox1.Controls.Add(Me.btnRempresionFondo)
        Me.GroupBox1.Controls.Add(Me.btnFolios)
        Me.GroupBox1.Controls.Add(Me.btnLog)
        Me.GroupBox1.Controls.Add(Me.btnTiraCarril)
        Me.GroupBox1.Controls.Add(Me.btnSalir)
        Me.GroupBox1.Controls.Add(Me.btnCarril)
        Me.GroupBox1.Controls.Add(Me.btnTarifa)
        Me.GroupBox1.Controls.Add(Me.btnUsuario)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 7)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Size = New System.Drawing.Size(892, 581)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CONFIGURACIÓN DEL SISTEMA"
        '
        'btnDetalleAlarmaServidor
        '
        Me.btnDetalleAlarmaServidor.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnDetalleAlarmaServidor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDetalleAlarmaServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetalleAlarmaServidor.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDetalleAlarmaServidor.Location = New System.Drawing.Point(538, 421)
        Me.btnDetalleAlarmaServidor.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDetalleAlarmaServidor.Name = "btnDetalleAlarmaServidor"
        Me.btnDetalleAlarmaServidor.Size = New System.Drawing.Size(161, 122)
        Me.btnDetalleAlarmaServidor.TabIndex = 66
        Me.btnDetalleAlarmaServidor.Text = "Detalle Alarma Servidor"
        Me.btnDetalleAlarmaServidor.UseVisualStyleBackColor = False
        '
        'btnAforoServidor
        '
        Me.btnAforoServidor.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnAforoServidor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAforoServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAforoServidor.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAforoServidor.Location = New System.Drawing.Point(369, 419)
        Me.btnAforoServidor.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAforoServidor.Name = "btnAforoServidor"
        Me.btnAforoServidor.Size = New System.Drawing.Size(161, 122)
        Me.btnAforoServidor.TabIndex = 65
        Me.btnAforoServidor.Text = "Aforo Servidor"
        Me.btnAforoServidor.UseVisualStyleBackColor = False
        '
        'btnOperacionServidor
        '
        Me.btnOperacionServidor.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnOperacionServidor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOperacionServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOperacionServidor.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOperacionServidor.Location = New System.Drawing.Point(197, 420)
        Me.btnOperacionServidor.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOperacionServidor.Name = "btnOperacionServidor"
        Me.btnOperacionServidor.Size = New System.Drawing.Size(161, 122)
        Me.btnOperacionServidor.TabIndex = 64
        Me.btnOperacionServidor.Text = "Operación Servidor"
        Me.btnOperacionServidor.UseVisualStyleBackColor = False
        '
        'btnDetalleTurnoServidor
        '
        Me.btnDetalleTurnoServidor.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnDetalleTurnoServidor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDetalleTurnoServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetalleTurnoServidor.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDetalleTurnoServidor.Location = New System.Drawing.Point(28, 421)
        Me.btnDetalleTurnoServidor.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDetalleTurnoServidor.Name = "btnDetalleTurnoServidor"
        Me.btnDetalleTurnoServidor.Size = New System.Drawing.Size(161, 122)
        Me.btnDetalleTurnoServidor.TabIndex = 63
        Me.btnDetalleTurnoServidor.Text = "DetalleTurno Servidor"
        Me.btnDetalleTurnoServidor.UseVisualStyleBackColor = False
        '
        'btnTarifaServidor
        '
        Me.btnTarifaServidor.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnTarifaServidor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTarifaServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTarifaServidor.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTarifaServidor.Location = New System.Drawing.Point(707, 289)
        Me.btnTarifaServidor.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTarifaServidor.Name = "btnTarifaServidor"
        Me.btnTarifaServidor.Size = New System.Drawing.Size(161, 122)
        Me.btnTarifaServidor.TabIndex = 62
        Me.btnTarifaServidor.Text = "Tarifa Servidor"
        Me.btnTarifaServidor.UseVisualStyleBackColor = False
        '
        'btnEstadosDispositovos
        '
        Me.btnEstadosDispositovos.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnEstadosDispositovos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEstadosDispositovos.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEstadosDispositovos.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEstadosDispositovos.Location = New System.Drawing.Point(707, 59)
        Me.btnEstadosDispositovos.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEstadosDispositovos.Name = "btnEstadosDispositovos"
        Me.btnEstadosDispositovos.Size = New System.Drawing.Size(161, 95)
        Me.btnEstadosDispositovos.TabIndex = 61
        Me.btnEstadosDispositovos.Text = "Dispositivos"
        Me.btnEstadosDispositovos.UseVisualStyleBackColor = False
        Me.btnEstadosDispositovos.Visible = False
        '
        'btnNormal
        '
        Me.btnNormal.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnNormal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNormal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNormal.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNormal.Location = New System.Drawing.Point(197, 58)
        Me.btnNormal.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNormal.Name = "btnNormal"
        Me.btnNormal.Size = New System.Drawing.Size(161, 95)
        Me.btnNormal.TabIndex = 60
        Me.btnNormal.Text = "Modo Normal"
        Me.btnNormal.UseVisualStyleBackColor = False
        '
        'btnModoCaseta
        '
        Me.btnModoCaseta.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnModoCaseta.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnModoCaseta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModoCaseta.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnModoCaseta.Location = New System.Drawing.Point(369, 59)
        Me.btnModoCaseta.Margin = New System.Windows.Forms.Padding(4)
        Me.btnModoCaseta.Name = "btnModoCaseta"
        Me.btnModoCaseta.Size = New System.Drawing.Size(161, 95)
        Me.btnModoCaseta.TabIndex = 59
        Me.btnModoCaseta.Text = "Transacciones"
        Me.btnModoCaseta.UseVisualStyleBackColor = False
        '
        'btnAlarmas
        '
        Me.btnAlarmas.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnAlarmas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAlarmas.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAlarmas.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAlarmas.Location = New System.Drawing.Point(538, 59)
        Me.btnAlarmas.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAlarmas.Name = "btnAlarmas"
        Me.btnAlarmas.Size = New System.Drawing.Size(161, 95)
        Me.btnAlarmas.TabIndex = 58
        Me.btnAlarmas.Text = "Alarmas"
        Me.btnAlarmas.UseVisualStyleBackColor = False
        '
        'btnModoMantenimiento
        '
        Me.btnModoMantenimiento.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnModoMantenimiento.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnModoMantenimiento.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModoMantenimiento.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnModoMantenimiento.Location = New System.Drawing.Point(28, 59)
        Me.btnModoMantenimiento.Margin = New System.Windows.Forms.Padding(4)
        Me.btnModoMantenimiento.Name = "btnModoMantenimiento"
        Me.btnModoMantenimiento.Size = New System.Drawing.Size(161, 95)
        Me.btnModoMantenimiento.TabIndex = 57
        Me.btnModoMantenimiento.Text = "Modo Mantenimiento"
        Me.btnModoMantenimiento.UseVisualStyleBackColor = False
        '
        'btnTXT
        '
        Me.btnTXT.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnTXT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTXT.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTXT.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTXT.Location = New System.Drawing.Point(369, 289)
        Me.btnTXT.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTXT.Name = "btnTXT"
        Me.btnTXT.Size = New System.Drawing.Size(161, 122)
        Me.btnTXT.TabIndex = 56
        Me.btnTXT.Text = "TXT"
        Me.btnTXT.UseVisualStyleBackColor = False
        '
        'btnBitacora
        '
        Me.btnBitacora.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnBitacora.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBitacora.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBitacora.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBitacora.Location = New System.Drawing.Point(538, 289)
        Me.btnBitacora.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBitacora.Name = "btnBitacora"
        Me.btnBitacora.Size = New System.Drawing.Size(161, 122)
        Me.btnBitacora.TabIndex = 55
        Me.btnBitacora.Text = "Bitacora"
        Me.btnBitacora.UseVisualStyleBackColor = False
        '
        'btnRempresionFondo
        '
        Me.btnRempresionFondo.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnRempresionFondo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRempresionFondo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRempresionFondo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRempresionFondo.Location = New System.Drawing.Point(28, 291)
        Me.btnRempresionFondo.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRempresionFondo.Name = "btnRempresionFondo"
        Me.btnRempresionFondo.Size = New System.Drawing.Size(161, 122)
        Me.btnRempresionFondo.TabIndex = 52
        Me.btnRempresionFondo.Text = "Reimpresión Fondo"
        Me.btnRempresionFondo.UseVisualStyleBackColor = False
        '
        'btnFolios
        '
        Me.btnFolios.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnFolios.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFolios.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolios.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFolios.Location = New System.Drawing.Point(538, 160)
        Me.btnFolios.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFolios.Name = "btnFolios"
        Me.btnFolios.Size = New System.Drawing.Size(161, 122)
        Me.btnFolios.TabIndex = 51
        Me.btnFolios.Text = "Folio"
        Me.btnFolios.UseVisualStyleBackColor = False
        '
        'btnLog
        '
        Me.btnLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnLog.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLog.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLog.Location = New System.Drawing.Point(707, 160)
        Me.btnLog.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(161, 121)
        Me.btnLog.TabIndex = 50
        Me.btnLog.Text = "Log"
        Me.btnLog.UseVisualStyleBackColor = False
        '
        'btnTiraCarril
        '
        Me.btnTiraCarril.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnTiraCarril.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTiraCarril.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTiraCarril.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTiraCarril.Location = New System.Drawing.Point(197, 290)
        Me.btnTiraCarril.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTiraCarril.Name = "btnTiraCarril"
        Me.btnTiraCarril.Size = New System.Drawing.Size(161, 122)
        Me.btnTiraCarril.TabIndex = 49
        Me.btnTiraCarril.Text = "Tira Carril"
        Me.btnTiraCarril.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.Color.Red
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.White
        Me.btnSalir.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSalir.Location = New System.Drawing.Point(707, 422)
        Me.btnSalir.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(161, 121)
        Me.btnSalir.TabIndex = 47
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnCarril
        '
        Me.btnCarril.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnCarril.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCarril.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCarril.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCarril.Location = New System.Drawing.Point(28, 162)
        Me.btnCarril.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCarril.Name = "btnCarril"
        Me.btnCarril.Size = New System.Drawing.Size(161, 121)
        Me.btnCarril.TabIndex = 46
        Me.btnCarril.Text = "Datos Carril"
        Me.btnCarril.UseVisualStyleBackColor = False
        '
        'btnTarifa
        '
        Me.btnTarifa.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnTarifa.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTarifa.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTarifa.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTarifa.Location = New System.Drawing.Point(369, 161)
        Me.btnTarifa.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTarifa.Name = "btnTarifa"
        Me.btnTarifa.Size = New System.Drawing.Size(161, 121)
        Me.btnTarifa.TabIndex = 43
        Me.btnTarifa.Text = "Tarifa"
        Me.btnTarifa.UseVisualStyleBackColor = False
        '
        'btnUsuario
        '
        Me.btnUsuario.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnUsuario.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUsuario.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUsuario.Location = New System.Drawing.Point(197, 161)
        Me.btnUsuario.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUsuario.Name = "btnUsuario"
        Me.btnUsuario.Size = New System.Drawing.Size(161, 123)
        Me.btnUsuario.TabIndex = 40
        Me.btnUsuario.Text = "Usuario"
        Me.btnUsuario.UseVisualStyleBackColor = False
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(905, 599)
        Me.Controls.Add(Me.GroupBox1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPrincipal"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTiraCarril As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnCarril As System.Windows.Forms.Button
    Friend WithEvents btnTarifa As System.Windows.Forms.Button
    Friend WithEvents btnUsuario As System.Windows.Forms.Button
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents btnFolios As System.Windows.Forms.Button
    Friend WithEvents btnRempresionFondo As System.Windows.Forms.Button
    Friend WithEvents btnBitacora As System.Windows.Forms.Button
    Friend WithEvents btnTXT As System.Windows.Forms.Button
    Friend WithEvents btnModoMantenimiento As System.Windows.Forms.Button
    Friend WithEvents btnModoCaseta As System.Windows.Forms.Button
    Friend WithEvents btnAlarmas As System.Windows.Forms.Button
    Friend WithEvents btnNormal As System.Windows.Forms.Button
    Friend WithEvents btnEstadosDispositovos As System.Windows.Forms.Button
    Friend WithEvents btnDetalleAlarmaServidor As System.Windows.Forms.Button
    Friend WithEvents btnAforoServidor As System.Windows.Forms.Button
    Friend WithEvents btnOperacionServidor As System.Windows.Forms.Button
    Friend WithEvents btnDetalleTurnoServidor As System.Windows.Forms.Button
    Friend WithEvents btnTarifaServidor As Button
End Class
