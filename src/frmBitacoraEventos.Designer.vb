<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBitacoraEventos
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBitacoraEventos))
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureImprimir = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lblfin = New System.Windows.Forms.Label()
        Me.lblinicio = New System.Windows.Forms.Label()
        Me.dgvPago = New System.Windows.Forms.DataGridView()
        Me.CarrilId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CuerpoId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TurnoId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TramoId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OperacionId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PagoId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Precio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Imprimir = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.TabBitacora = New System.Windows.Forms.TabPage()
        Me.lblRuta = New System.Windows.Forms.Label()
        Me.cboRuta = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureTeclado = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.lblFechaFin = New System.Windows.Forms.Label()
        Me.lblTotalFilasAforo = New System.Windows.Forms.Label()
        Me.btnExportar = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.txtBusquedaID = New System.Windows.Forms.TextBox()
        Me.cboTipoID = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboTurnoID = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboPagoID = New System.Windows.Forms.ComboBox()
        Me.dvgAforo = New System.Windows.Forms.DataGridView()
        Me.lblFechaInicio = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabImportar = New System.Windows.Forms.TabPage()
        Me.btnImportar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.txtRuta = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabImportarTarifas = New System.Windows.Forms.TabPage()
        Me.btnImportarTarifa = New System.Windows.Forms.Button()
        Me.btnCancelarTarifa = New System.Windows.Forms.Button()
        Me.btnBuscarTarifa = New System.Windows.Forms.Button()
        Me.txtRutaTarifa = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.RichTextTarifa = New System.Windows.Forms.RichTextBox()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureImprimir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPago, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabBitacora.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureTeclado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dvgAforo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabImportar.SuspendLayout()
        Me.TabImportarTarifas.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.PictureImprimir)
        Me.TabPage2.Controls.Add(Me.PictureBox2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.lblfin)
        Me.TabPage2.Controls.Add(Me.lblinicio)
        Me.TabPage2.Controls.Add(Me.dgvPago)
        Me.TabPage2.Location = New System.Drawing.Point(4, 39)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(1377, 750)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Resúmen"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(777, 34)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(151, 31)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Incidencias"
        '
        'PictureImprimir
        '
        Me.PictureImprimir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureImprimir.Image = CType(resources.GetObject("PictureImprimir.Image"), System.Drawing.Image)
        Me.PictureImprimir.Location = New System.Drawing.Point(944, 7)
        Me.PictureImprimir.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureImprimir.Name = "PictureImprimir"
        Me.PictureImprimir.Size = New System.Drawing.Size(61, 74)
        Me.PictureImprimir.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureImprimir.TabIndex = 114
        Me.PictureImprimir.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(637, 23)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(52, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 116
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(332, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 25)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Fecha Fin"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(8, 17)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 25)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "Fecha Inicio"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.SteelBlue
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(229, 23)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 58)
        Me.Button1.TabIndex = 86
        Me.Button1.Text = ".:"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(525, 21)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(63, 58)
        Me.Button5.TabIndex = 85
        Me.Button5.Text = ".:"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'lblfin
        '
        Me.lblfin.AutoSize = True
        Me.lblfin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfin.ForeColor = System.Drawing.Color.Red
        Me.lblfin.Location = New System.Drawing.Point(307, 52)
        Me.lblfin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblfin.Name = "lblfin"
        Me.lblfin.Size = New System.Drawing.Size(196, 24)
        Me.lblfin.TabIndex = 84
        Me.lblfin.Text = "0000-00-00 00:00:00"
        '
        'lblinicio
        '
        Me.lblinicio.AutoSize = True
        Me.lblinicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinicio.ForeColor = System.Drawing.Color.Red
        Me.lblinicio.Location = New System.Drawing.Point(5, 54)
        Me.lblinicio.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblinicio.Name = "lblinicio"
        Me.lblinicio.Size = New System.Drawing.Size(196, 24)
        Me.lblinicio.TabIndex = 83
        Me.lblinicio.Text = "0000-00-00 00:00:00"
        '
        'dgvPago
        '
        Me.dgvPago.AllowUserToAddRows = False
        Me.dgvPago.AllowUserToDeleteRows = False
        Me.dgvPago.AllowUserToOrderColumns = True
        Me.dgvPago.AllowUserToResizeColumns = False
        Me.dgvPago.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPago.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvPago.BackgroundColor = System.Drawing.Color.White
        Me.dgvPago.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPago.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CarrilId, Me.CuerpoId, Me.TurnoId, Me.TramoId, Me.OperacionId, Me.PagoId, Me.Cantidad, Me.Vehiculo, Me.Precio, Me.Total, Me.Imprimir})
        Me.dgvPago.Location = New System.Drawing.Point(4, 86)
        Me.dgvPago.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvPago.Name = "dgvPago"
        Me.dgvPago.RowHeadersVisible = False
        Me.dgvPago.RowHeadersWidth = 51
        Me.dgvPago.RowTemplate.Height = 35
        Me.dgvPago.Size = New System.Drawing.Size(1367, 384)
        Me.dgvPago.TabIndex = 60
        '
        'CarrilId
        '
        Me.CarrilId.HeaderText = "Carril"
        Me.CarrilId.MinimumWidth = 6
        Me.CarrilId.Name = "CarrilId"
        Me.CarrilId.ReadOnly = True
        Me.CarrilId.Width = 108
        '
        'CuerpoId
        '
        Me.CuerpoId.HeaderText = "Cuerpo"
        Me.CuerpoId.MinimumWidth = 6
        Me.CuerpoId.Name = "CuerpoId"
        Me.CuerpoId.ReadOnly = True
        Me.CuerpoId.Width = 132
        '
        'TurnoId
        '
        Me.TurnoId.HeaderText = "Turno"
        Me.TurnoId.MinimumWidth = 6
        Me.TurnoId.Name = "TurnoId"
        Me.TurnoId.ReadOnly = True
        Me.TurnoId.Width = 114
        '
        'TramoId
        '
        Me.TramoId.HeaderText = "Tramo"
        Me.TramoId.MinimumWidth = 6
        Me.TramoId.Name = "TramoId"
        Me.TramoId.ReadOnly = True
        Me.TramoId.Width = 121
        '
        'OperacionId
        '
        Me.OperacionId.HeaderText = "Operación"
        Me.OperacionId.MinimumWidth = 6
        Me.OperacionId.Name = "OperacionId"
        Me.OperacionId.ReadOnly = True
        Me.OperacionId.Width = 168
        '
        'PagoId
        '
        Me.PagoId.HeaderText = "Pago"
        Me.PagoId.MinimumWidth = 6
        Me.PagoId.Name = "PagoId"
        Me.PagoId.ReadOnly = True
        Me.PagoId.Width = 106
        '
        'Cantidad
        '
        Me.Cantidad.HeaderText = "Cantidad"
        Me.Cantidad.MinimumWidth = 6
        Me.Cantidad.Name = "Cantidad"
        Me.Cantidad.ReadOnly = True
        Me.Cantidad.Width = 152
        '
        'Vehiculo
        '
        Me.Vehiculo.HeaderText = "Vehículo"
        Me.Vehiculo.MinimumWidth = 6
        Me.Vehiculo.Name = "Vehiculo"
        Me.Vehiculo.ReadOnly = True
        Me.Vehiculo.Width = 147
        '
        'Precio
        '
        Me.Precio.HeaderText = "Precio"
        Me.Precio.MinimumWidth = 6
        Me.Precio.Name = "Precio"
        Me.Precio.ReadOnly = True
        Me.Precio.Width = 120
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.MinimumWidth = 6
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        Me.Total.Width = 104
        '
        'Imprimir
        '
        Me.Imprimir.HeaderText = "Imprimir"
        Me.Imprimir.MinimumWidth = 6
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.Width = 117
        '
        'TabBitacora
        '
        Me.TabBitacora.AutoScroll = True
        Me.TabBitacora.BackColor = System.Drawing.Color.White
        Me.TabBitacora.Controls.Add(Me.lblRuta)
        Me.TabBitacora.Controls.Add(Me.cboRuta)
        Me.TabBitacora.Controls.Add(Me.PictureBox1)
        Me.TabBitacora.Controls.Add(Me.PictureTeclado)
        Me.TabBitacora.Controls.Add(Me.Label7)
        Me.TabBitacora.Controls.Add(Me.Label6)
        Me.TabBitacora.Controls.Add(Me.Button2)
        Me.TabBitacora.Controls.Add(Me.Button4)
        Me.TabBitacora.Controls.Add(Me.lblFechaFin)
        Me.TabBitacora.Controls.Add(Me.lblTotalFilasAforo)
        Me.TabBitacora.Controls.Add(Me.btnExportar)
        Me.TabBitacora.Controls.Add(Me.btnImprimir)
        Me.TabBitacora.Controls.Add(Me.txtBusquedaID)
        Me.TabBitacora.Controls.Add(Me.cboTipoID)
        Me.TabBitacora.Controls.Add(Me.Label5)
        Me.TabBitacora.Controls.Add(Me.Label4)
        Me.TabBitacora.Controls.Add(Me.cboTurnoID)
        Me.TabBitacora.Controls.Add(Me.Label3)
        Me.TabBitacora.Controls.Add(Me.cboPagoID)
        Me.TabBitacora.Controls.Add(Me.dvgAforo)
        Me.TabBitacora.Controls.Add(Me.lblFechaInicio)
        Me.TabBitacora.Location = New System.Drawing.Point(4, 39)
        Me.TabBitacora.Margin = New System.Windows.Forms.Padding(4)
        Me.TabBitacora.Name = "TabBitacora"
        Me.TabBitacora.Padding = New System.Windows.Forms.Padding(4)
        Me.TabBitacora.Size = New System.Drawing.Size(1377, 750)
        Me.TabBitacora.TabIndex = 0
        Me.TabBitacora.Text = "Eventos"
        '
        'lblRuta
        '
        Me.lblRuta.AutoSize = True
        Me.lblRuta.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuta.ForeColor = System.Drawing.Color.Black
        Me.lblRuta.Location = New System.Drawing.Point(620, 92)
        Me.lblRuta.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRuta.Name = "lblRuta"
        Me.lblRuta.Size = New System.Drawing.Size(199, 24)
        Me.lblRuta.TabIndex = 117
        Me.lblRuta.Text = "Seleccionar Unidad:"
        '
        'cboRuta
        '
        Me.cboRuta.FormattingEnabled = True
        Me.cboRuta.Location = New System.Drawing.Point(624, 121)
        Me.cboRuta.Name = "cboRuta"
        Me.cboRuta.Size = New System.Drawing.Size(273, 38)
        Me.cboRuta.TabIndex = 116
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(479, 74)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 33)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 115
        Me.PictureBox1.TabStop = False
        '
        'PictureTeclado
        '
        Me.PictureTeclado.BackgroundImage = CType(resources.GetObject("PictureTeclado.BackgroundImage"), System.Drawing.Image)
        Me.PictureTeclado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureTeclado.Location = New System.Drawing.Point(531, 122)
        Me.PictureTeclado.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureTeclado.Name = "PictureTeclado"
        Me.PictureTeclado.Size = New System.Drawing.Size(47, 37)
        Me.PictureTeclado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureTeclado.TabIndex = 114
        Me.PictureTeclado.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(332, 12)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 25)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = "FechaFin"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(8, 12)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 25)
        Me.Label6.TabIndex = 81
        Me.Label6.Text = "FechaInicio"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.SteelBlue
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(225, 27)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 58)
        Me.Button2.TabIndex = 80
        Me.Button2.Text = ".:"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(525, 16)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(63, 58)
        Me.Button4.TabIndex = 79
        Me.Button4.Text = ".:"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'lblFechaFin
        '
        Me.lblFechaFin.AutoSize = True
        Me.lblFechaFin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaFin.ForeColor = System.Drawing.Color.Red
        Me.lblFechaFin.Location = New System.Drawing.Point(307, 47)
        Me.lblFechaFin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaFin.Name = "lblFechaFin"
        Me.lblFechaFin.Size = New System.Drawing.Size(196, 24)
        Me.lblFechaFin.TabIndex = 78
        Me.lblFechaFin.Text = "0000-00-00 00:00:00"
        '
        'lblTotalFilasAforo
        '
        Me.lblTotalFilasAforo.AutoSize = True
        Me.lblTotalFilasAforo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFilasAforo.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblTotalFilasAforo.Location = New System.Drawing.Point(1126, 34)
        Me.lblTotalFilasAforo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalFilasAforo.Name = "lblTotalFilasAforo"
        Me.lblTotalFilasAforo.Size = New System.Drawing.Size(89, 25)
        Me.lblTotalFilasAforo.TabIndex = 75
        Me.lblTotalFilasAforo.Text = "totalFilas"
        '
        'btnExportar
        '
        Me.btnExportar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExportar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportar.Image = CType(resources.GetObject("btnExportar.Image"), System.Drawing.Image)
        Me.btnExportar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExportar.Location = New System.Drawing.Point(929, 88)
        Me.btnExportar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(135, 75)
        Me.btnExportar.TabIndex = 73
        Me.btnExportar.Text = "Exportar"
        Me.btnExportar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExportar.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImprimir.FlatAppearance.BorderSize = 0
        Me.btnImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnImprimir.Location = New System.Drawing.Point(1131, 92)
        Me.btnImprimir.Margin = New System.Windows.Forms.Padding(4)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(123, 76)
        Me.btnImprimir.TabIndex = 72
        Me.btnImprimir.Text = "Imprimir"
        Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'txtBusquedaID
        '
        Me.txtBusquedaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBusquedaID.Location = New System.Drawing.Point(283, 110)
        Me.txtBusquedaID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBusquedaID.Name = "txtBusquedaID"
        Me.txtBusquedaID.Size = New System.Drawing.Size(233, 49)
        Me.txtBusquedaID.TabIndex = 70
        '
        'cboTipoID
        '
        Me.cboTipoID.Font = New System.Drawing.Font("Microsoft Sans Serif", 19.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoID.FormattingEnabled = True
        Me.cboTipoID.Items.AddRange(New Object() {"Secuencial", "Folio"})
        Me.cboTipoID.Location = New System.Drawing.Point(8, 112)
        Me.cboTipoID.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTipoID.Name = "cboTipoID"
        Me.cboTipoID.Size = New System.Drawing.Size(265, 46)
        Me.cboTipoID.TabIndex = 69
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(8, 84)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 25)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Por:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(620, 4)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 24)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Turno:"
        '
        'cboTurnoID
        '
        Me.cboTurnoID.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTurnoID.FormattingEnabled = True
        Me.cboTurnoID.Location = New System.Drawing.Point(624, 34)
        Me.cboTurnoID.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTurnoID.Name = "cboTurnoID"
        Me.cboTurnoID.Size = New System.Drawing.Size(273, 44)
        Me.cboTurnoID.TabIndex = 66
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(925, 7)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 24)
        Me.Label3.TabIndex = 65
        Me.Label3.Text = "Pago:"
        '
        'cboPagoID
        '
        Me.cboPagoID.Font = New System.Drawing.Font("Microsoft Sans Serif", 19.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPagoID.FormattingEnabled = True
        Me.cboPagoID.Location = New System.Drawing.Point(929, 34)
        Me.cboPagoID.Margin = New System.Windows.Forms.Padding(4)
        Me.cboPagoID.Name = "cboPagoID"
        Me.cboPagoID.Size = New System.Drawing.Size(177, 46)
        Me.cboPagoID.TabIndex = 64
        '
        'dvgAforo
        '
        Me.dvgAforo.AllowUserToAddRows = False
        Me.dvgAforo.AllowUserToDeleteRows = False
        Me.dvgAforo.AllowUserToResizeColumns = False
        Me.dvgAforo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dvgAforo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dvgAforo.BackgroundColor = System.Drawing.Color.White
        Me.dvgAforo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgAforo.Location = New System.Drawing.Point(4, 177)
        Me.dvgAforo.Margin = New System.Windows.Forms.Padding(4)
        Me.dvgAforo.Name = "dvgAforo"
        Me.dvgAforo.ReadOnly = True
        Me.dvgAforo.RowHeadersVisible = False
        Me.dvgAforo.RowHeadersWidth = 51
        Me.dvgAforo.RowTemplate.Height = 35
        Me.dvgAforo.Size = New System.Drawing.Size(1367, 293)
        Me.dvgAforo.TabIndex = 59
        '
        'lblFechaInicio
        '
        Me.lblFechaInicio.AutoSize = True
        Me.lblFechaInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaInicio.ForeColor = System.Drawing.Color.Red
        Me.lblFechaInicio.Location = New System.Drawing.Point(5, 49)
        Me.lblFechaInicio.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFechaInicio.Name = "lblFechaInicio"
        Me.lblFechaInicio.Size = New System.Drawing.Size(196, 24)
        Me.lblFechaInicio.TabIndex = 60
        Me.lblFechaInicio.Text = "0000-00-00 00:00:00"
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(748, 6)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(67, 46)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 112
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(676, 6)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(67, 46)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 113
        Me.PictureBox4.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabBitacora)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabImportar)
        Me.TabControl1.Controls.Add(Me.TabImportarTarifas)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 58)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1385, 793)
        Me.TabControl1.TabIndex = 64
        '
        'TabImportar
        '
        Me.TabImportar.Controls.Add(Me.btnImportar)
        Me.TabImportar.Controls.Add(Me.btnCancelar)
        Me.TabImportar.Controls.Add(Me.btnBuscar)
        Me.TabImportar.Controls.Add(Me.txtRuta)
        Me.TabImportar.Controls.Add(Me.Label9)
        Me.TabImportar.Location = New System.Drawing.Point(4, 39)
        Me.TabImportar.Name = "TabImportar"
        Me.TabImportar.Size = New System.Drawing.Size(1377, 750)
        Me.TabImportar.TabIndex = 2
        Me.TabImportar.Text = "ImportarDatosTelepeaje"
        Me.TabImportar.UseVisualStyleBackColor = True
        '
        'btnImportar
        '
        Me.btnImportar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImportar.FlatAppearance.BorderSize = 0
        Me.btnImportar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImportar.ForeColor = System.Drawing.Color.White
        Me.btnImportar.Location = New System.Drawing.Point(988, 29)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(135, 86)
        Me.btnImportar.TabIndex = 4
        Me.btnImportar.Text = "Importar"
        Me.btnImportar.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.Location = New System.Drawing.Point(823, 29)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(147, 86)
        Me.btnCancelar.TabIndex = 3
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'btnBuscar
        '
        Me.btnBuscar.BackColor = System.Drawing.Color.Gold
        Me.btnBuscar.FlatAppearance.BorderSize = 0
        Me.btnBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuscar.ForeColor = System.Drawing.Color.Navy
        Me.btnBuscar.Location = New System.Drawing.Point(653, 29)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(135, 86)
        Me.btnBuscar.TabIndex = 2
        Me.btnBuscar.Text = "Buscar"
        Me.btnBuscar.UseVisualStyleBackColor = False
        '
        'txtRuta
        '
        Me.txtRuta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuta.Location = New System.Drawing.Point(5, 63)
        Me.txtRuta.Multiline = True
        Me.txtRuta.Name = "txtRuta"
        Me.txtRuta.ReadOnly = True
        Me.txtRuta.Size = New System.Drawing.Size(642, 52)
        Me.txtRuta.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(227, 31)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Ruta Lista Blanca"
        '
        'TabImportarTarifas
        '
        Me.TabImportarTarifas.AutoScroll = True
        Me.TabImportarTarifas.Controls.Add(Me.RichTextTarifa)
        Me.TabImportarTarifas.Controls.Add(Me.btnImportarTarifa)
        Me.TabImportarTarifas.Controls.Add(Me.btnCancelarTarifa)
        Me.TabImportarTarifas.Controls.Add(Me.btnBuscarTarifa)
        Me.TabImportarTarifas.Controls.Add(Me.txtRutaTarifa)
        Me.TabImportarTarifas.Controls.Add(Me.Label10)
        Me.TabImportarTarifas.Location = New System.Drawing.Point(4, 39)
        Me.TabImportarTarifas.Name = "TabImportarTarifas"
        Me.TabImportarTarifas.Size = New System.Drawing.Size(1377, 750)
        Me.TabImportarTarifas.TabIndex = 3
        Me.TabImportarTarifas.Text = "CargarTarifas"
        Me.TabImportarTarifas.UseVisualStyleBackColor = True
        '
        'btnImportarTarifa
        '
        Me.btnImportarTarifa.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImportarTarifa.FlatAppearance.BorderSize = 0
        Me.btnImportarTarifa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImportarTarifa.ForeColor = System.Drawing.Color.White
        Me.btnImportarTarifa.Location = New System.Drawing.Point(992, 39)
        Me.btnImportarTarifa.Name = "btnImportarTarifa"
        Me.btnImportarTarifa.Size = New System.Drawing.Size(135, 86)
        Me.btnImportarTarifa.TabIndex = 9
        Me.btnImportarTarifa.Text = "Ejecutar"
        Me.btnImportarTarifa.UseVisualStyleBackColor = False
        '
        'btnCancelarTarifa
        '
        Me.btnCancelarTarifa.BackColor = System.Drawing.Color.Red
        Me.btnCancelarTarifa.FlatAppearance.BorderSize = 0
        Me.btnCancelarTarifa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelarTarifa.ForeColor = System.Drawing.Color.White
        Me.btnCancelarTarifa.Location = New System.Drawing.Point(827, 39)
        Me.btnCancelarTarifa.Name = "btnCancelarTarifa"
        Me.btnCancelarTarifa.Size = New System.Drawing.Size(147, 86)
        Me.btnCancelarTarifa.TabIndex = 8
        Me.btnCancelarTarifa.Text = "Cancelar"
        Me.btnCancelarTarifa.UseVisualStyleBackColor = False
        '
        'btnBuscarTarifa
        '
        Me.btnBuscarTarifa.BackColor = System.Drawing.Color.Gold
        Me.btnBuscarTarifa.FlatAppearance.BorderSize = 0
        Me.btnBuscarTarifa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuscarTarifa.ForeColor = System.Drawing.Color.Navy
        Me.btnBuscarTarifa.Location = New System.Drawing.Point(657, 39)
        Me.btnBuscarTarifa.Name = "btnBuscarTarifa"
        Me.btnBuscarTarifa.Size = New System.Drawing.Size(135, 86)
        Me.btnBuscarTarifa.TabIndex = 7
        Me.btnBuscarTarifa.Text = "Buscar"
        Me.btnBuscarTarifa.UseVisualStyleBackColor = False
        '
        'txtRutaTarifa
        '
        Me.txtRutaTarifa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRutaTarifa.Location = New System.Drawing.Point(9, 73)
        Me.txtRutaTarifa.Multiline = True
        Me.txtRutaTarifa.Name = "txtRutaTarifa"
        Me.txtRutaTarifa.ReadOnly = True
        Me.txtRutaTarifa.Size = New System.Drawing.Size(642, 52)
        Me.txtRutaTarifa.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 31)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Ruta "
        '
        'RichTextTarifa
        '
        Me.RichTextTarifa.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextTarifa.Location = New System.Drawing.Point(5, 131)
        Me.RichTextTarifa.Name = "RichTextTarifa"
        Me.RichTextTarifa.Size = New System.Drawing.Size(1361, 606)
        Me.RichTextTarifa.TabIndex = 10
        Me.RichTextTarifa.Text = ""
        '
        'frmBitacoraEventos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1385, 846)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmBitacoraEventos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureImprimir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPago, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabBitacora.ResumeLayout(False)
        Me.TabBitacora.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureTeclado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dvgAforo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabImportar.ResumeLayout(False)
        Me.TabImportar.PerformLayout()
        Me.TabImportarTarifas.ResumeLayout(False)
        Me.TabImportarTarifas.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents dgvPago As DataGridView
    Friend WithEvents TabBitacora As TabPage
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureTeclado As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents lblFechaFin As Label
    Friend WithEvents lblTotalFilasAforo As Label
    Friend WithEvents btnExportar As Button
    Friend WithEvents btnImprimir As Button
    Friend WithEvents txtBusquedaID As TextBox
    Friend WithEvents cboTipoID As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cboTurnoID As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cboPagoID As ComboBox
    Friend WithEvents dvgAforo As DataGridView
    Friend WithEvents lblFechaInicio As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents lblfin As Label
    Friend WithEvents lblinicio As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents CarrilId As DataGridViewTextBoxColumn
    Friend WithEvents CuerpoId As DataGridViewTextBoxColumn
    Friend WithEvents TurnoId As DataGridViewTextBoxColumn
    Friend WithEvents TramoId As DataGridViewTextBoxColumn
    Friend WithEvents OperacionId As DataGridViewTextBoxColumn
    Friend WithEvents PagoId As DataGridViewTextBoxColumn
    Friend WithEvents Cantidad As DataGridViewTextBoxColumn
    Friend WithEvents Vehiculo As DataGridViewTextBoxColumn
    Friend WithEvents Precio As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents Imprimir As DataGridViewButtonColumn
    Friend WithEvents Label8 As Label
    Friend WithEvents PictureImprimir As PictureBox
    Friend WithEvents lblRuta As Label
    Friend WithEvents cboRuta As ComboBox
    Friend WithEvents TabImportar As TabPage
    Friend WithEvents btnBuscar As Button
    Friend WithEvents txtRuta As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents btnImportar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents TabImportarTarifas As TabPage
    Friend WithEvents btnImportarTarifa As Button
    Friend WithEvents btnCancelarTarifa As Button
    Friend WithEvents btnBuscarTarifa As Button
    Friend WithEvents txtRutaTarifa As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents RichTextTarifa As RichTextBox
End Class
