<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPago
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPago))
        Me.lblEstatus = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblELu = New System.Windows.Forms.Label()
        Me.lblRSP = New System.Windows.Forms.Label()
        Me.lblMas = New System.Windows.Forms.Label()
        Me.lblMenos = New System.Windows.Forms.Label()
        Me.lblTipoPago = New System.Windows.Forms.Label()
        Me.lblTLP = New System.Windows.Forms.Label()
        Me.lblIAV = New System.Windows.Forms.Label()
        Me.lblExcento = New System.Windows.Forms.Label()
        Me.lblVSC = New System.Windows.Forms.Label()
        Me.lblTDD = New System.Windows.Forms.Label()
        Me.lblTDC = New System.Windows.Forms.Label()
        Me.lblPagar = New System.Windows.Forms.Label()
        Me.lblCancelar = New System.Windows.Forms.Label()
        Me.PictureVehiculo = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelIAV = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTagID = New System.Windows.Forms.TextBox()
        Me.PictureTeclado = New System.Windows.Forms.PictureBox()
        Me.btnLimpiar = New System.Windows.Forms.Button()
        Me.PictureRefreshTLP = New System.Windows.Forms.PictureBox()
        Me.PanelPagos = New System.Windows.Forms.Panel()
        Me.lblRPI = New System.Windows.Forms.Label()
        Me.lblExe = New System.Windows.Forms.Label()
        Me.txtTagID5 = New System.Windows.Forms.TextBox()
        Me.txtTagID4 = New System.Windows.Forms.TextBox()
        Me.txtTagID3 = New System.Windows.Forms.TextBox()
        Me.txtTagID2 = New System.Windows.Forms.TextBox()
        Me.txtTagID1 = New System.Windows.Forms.TextBox()
        Me.lblNombreResidente = New System.Windows.Forms.Label()
        Me.lblTipoTarjeta = New System.Windows.Forms.Label()
        Me.lblEstatusTag = New System.Windows.Forms.Label()
        Me.lblTag = New System.Windows.Forms.Label()
        Me.btnOrigen = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureCerrar = New System.Windows.Forms.PictureBox()
        Me.lblVehiculo = New System.Windows.Forms.Label()
        Me.lblTarifa = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.tmrTitula = New System.Windows.Forms.Timer(Me.components)
        Me.txtFotoVehiculo = New System.Windows.Forms.TextBox()
        CType(Me.PictureVehiculo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelIAV.SuspendLayout()
        CType(Me.PictureTeclado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureRefreshTLP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPagos.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureCerrar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEstatus
        '
        Me.lblEstatus.AutoSize = True
        Me.lblEstatus.BackColor = System.Drawing.Color.Transparent
        Me.lblEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblEstatus.Location = New System.Drawing.Point(4, 407)
        Me.lblEstatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(91, 29)
        Me.lblEstatus.TabIndex = 9
        Me.lblEstatus.Text = "Estatus"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(442, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 36)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Tarifa $:"
        '
        'lblELu
        '
        Me.lblELu.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblELu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblELu.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblELu.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblELu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblELu.Location = New System.Drawing.Point(21, 75)
        Me.lblELu.Name = "lblELu"
        Me.lblELu.Size = New System.Drawing.Size(173, 70)
        Me.lblELu.TabIndex = 115
        Me.lblELu.Text = "ELU"
        Me.lblELu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRSP
        '
        Me.lblRSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblRSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRSP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblRSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblRSP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblRSP.Location = New System.Drawing.Point(21, 295)
        Me.lblRSP.Name = "lblRSP"
        Me.lblRSP.Size = New System.Drawing.Size(173, 70)
        Me.lblRSP.TabIndex = 116
        Me.lblRSP.Text = "RSP"
        Me.lblRSP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMas
        '
        Me.lblMas.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblMas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblMas.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMas.ForeColor = System.Drawing.Color.Green
        Me.lblMas.Location = New System.Drawing.Point(565, 313)
        Me.lblMas.Name = "lblMas"
        Me.lblMas.Size = New System.Drawing.Size(155, 68)
        Me.lblMas.TabIndex = 119
        Me.lblMas.Text = "Agregregar Ejes (+)"
        Me.lblMas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMenos
        '
        Me.lblMenos.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblMenos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMenos.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMenos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblMenos.Location = New System.Drawing.Point(373, 313)
        Me.lblMenos.Name = "lblMenos"
        Me.lblMenos.Size = New System.Drawing.Size(155, 68)
        Me.lblMenos.TabIndex = 120
        Me.lblMenos.Text = "Quitar Ejes (-)"
        Me.lblMenos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTipoPago
        '
        Me.lblTipoPago.AutoSize = True
        Me.lblTipoPago.BackColor = System.Drawing.Color.Transparent
        Me.lblTipoPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoPago.ForeColor = System.Drawing.Color.Gainsboro
        Me.lblTipoPago.Location = New System.Drawing.Point(450, 24)
        Me.lblTipoPago.Name = "lblTipoPago"
        Me.lblTipoPago.Size = New System.Drawing.Size(170, 44)
        Me.lblTipoPago.TabIndex = 122
        Me.lblTipoPago.Text = "tipoPago"
        '
        'lblTLP
        '
        Me.lblTLP.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblTLP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTLP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTLP.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblTLP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblTLP.Location = New System.Drawing.Point(21, 148)
        Me.lblTLP.Name = "lblTLP"
        Me.lblTLP.Size = New System.Drawing.Size(173, 70)
        Me.lblTLP.TabIndex = 118
        Me.lblTLP.Text = "TAG"
        Me.lblTLP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIAV
        '
        Me.lblIAV.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblIAV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIAV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblIAV.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblIAV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblIAV.Location = New System.Drawing.Point(21, 517)
        Me.lblIAV.Name = "lblIAV"
        Me.lblIAV.Size = New System.Drawing.Size(173, 70)
        Me.lblIAV.TabIndex = 132
        Me.lblIAV.Text = "IAV"
        Me.lblIAV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExcento
        '
        Me.lblExcento.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblExcento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExcento.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExcento.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblExcento.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblExcento.Location = New System.Drawing.Point(21, 222)
        Me.lblExcento.Name = "lblExcento"
        Me.lblExcento.Size = New System.Drawing.Size(173, 70)
        Me.lblExcento.TabIndex = 117
        Me.lblExcento.Text = "CRE"
        Me.lblExcento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVSC
        '
        Me.lblVSC.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblVSC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVSC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblVSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVSC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblVSC.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblVSC.Location = New System.Drawing.Point(21, 2)
        Me.lblVSC.Name = "lblVSC"
        Me.lblVSC.Size = New System.Drawing.Size(173, 70)
        Me.lblVSC.TabIndex = 114
        Me.lblVSC.Text = "VSC"
        Me.lblVSC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTDD
        '
        Me.lblTDD.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblTDD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTDD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTDD.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblTDD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblTDD.Location = New System.Drawing.Point(21, 669)
        Me.lblTDD.Name = "lblTDD"
        Me.lblTDD.Size = New System.Drawing.Size(173, 70)
        Me.lblTDD.TabIndex = 120
        Me.lblTDD.Text = "TDD"
        Me.lblTDD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTDC
        '
        Me.lblTDC.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblTDC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTDC.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblTDC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblTDC.Location = New System.Drawing.Point(21, 593)
        Me.lblTDC.Name = "lblTDC"
        Me.lblTDC.Size = New System.Drawing.Size(173, 70)
        Me.lblTDC.TabIndex = 119
        Me.lblTDC.Text = "TDC"
        Me.lblTDC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPagar
        '
        Me.lblPagar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPagar.Font = New System.Drawing.Font("Microsoft Sans Serif", 19.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagar.ForeColor = System.Drawing.Color.White
        Me.lblPagar.Image = CType(resources.GetObject("lblPagar.Image"), System.Drawing.Image)
        Me.lblPagar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPagar.Location = New System.Drawing.Point(606, 528)
        Me.lblPagar.Name = "lblPagar"
        Me.lblPagar.Size = New System.Drawing.Size(201, 108)
        Me.lblPagar.TabIndex = 118
        Me.lblPagar.Text = "Cobrar "
        Me.lblPagar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCancelar
        '
        Me.lblCancelar.BackColor = System.Drawing.Color.Red
        Me.lblCancelar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancelar.ForeColor = System.Drawing.Color.White
        Me.lblCancelar.Image = CType(resources.GetObject("lblCancelar.Image"), System.Drawing.Image)
        Me.lblCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCancelar.Location = New System.Drawing.Point(373, 526)
        Me.lblCancelar.Name = "lblCancelar"
        Me.lblCancelar.Size = New System.Drawing.Size(198, 108)
        Me.lblCancelar.TabIndex = 117
        Me.lblCancelar.Text = "Cancelar"
        Me.lblCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureVehiculo
        '
        Me.PictureVehiculo.BackColor = System.Drawing.Color.White
        Me.PictureVehiculo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureVehiculo.Location = New System.Drawing.Point(373, 18)
        Me.PictureVehiculo.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureVehiculo.Name = "PictureVehiculo"
        Me.PictureVehiculo.Size = New System.Drawing.Size(347, 265)
        Me.PictureVehiculo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureVehiculo.TabIndex = 8
        Me.PictureVehiculo.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtFotoVehiculo)
        Me.Panel1.Controls.Add(Me.PanelIAV)
        Me.Panel1.Controls.Add(Me.PictureRefreshTLP)
        Me.Panel1.Controls.Add(Me.lblTipoPago)
        Me.Panel1.Controls.Add(Me.PanelPagos)
        Me.Panel1.Controls.Add(Me.txtTagID5)
        Me.Panel1.Controls.Add(Me.txtTagID4)
        Me.Panel1.Controls.Add(Me.txtTagID3)
        Me.Panel1.Controls.Add(Me.txtTagID2)
        Me.Panel1.Controls.Add(Me.txtTagID1)
        Me.Panel1.Controls.Add(Me.lblNombreResidente)
        Me.Panel1.Controls.Add(Me.lblTipoTarjeta)
        Me.Panel1.Controls.Add(Me.lblEstatusTag)
        Me.Panel1.Controls.Add(Me.lblEstatus)
        Me.Panel1.Controls.Add(Me.lblTag)
        Me.Panel1.Controls.Add(Me.PictureVehiculo)
        Me.Panel1.Controls.Add(Me.lblPagar)
        Me.Panel1.Controls.Add(Me.lblMenos)
        Me.Panel1.Controls.Add(Me.lblCancelar)
        Me.Panel1.Controls.Add(Me.lblMas)
        Me.Panel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(5, 78)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1114, 750)
        Me.Panel1.TabIndex = 126
        '
        'PanelIAV
        '
        Me.PanelIAV.Controls.Add(Me.Label2)
        Me.PanelIAV.Controls.Add(Me.txtTagID)
        Me.PanelIAV.Controls.Add(Me.PictureTeclado)
        Me.PanelIAV.Controls.Add(Me.btnLimpiar)
        Me.PanelIAV.Location = New System.Drawing.Point(5, 480)
        Me.PanelIAV.Name = "PanelIAV"
        Me.PanelIAV.Size = New System.Drawing.Size(342, 154)
        Me.PanelIAV.TabIndex = 150
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 29)
        Me.Label2.TabIndex = 147
        Me.Label2.Text = "Escanear Tag"
        '
        'txtTagID
        '
        Me.txtTagID.BackColor = System.Drawing.SystemColors.Info
        Me.txtTagID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTagID.Font = New System.Drawing.Font("Microsoft Sans Serif", 19.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTagID.Location = New System.Drawing.Point(8, 104)
        Me.txtTagID.MaxLength = 18
        Me.txtTagID.Name = "txtTagID"
        Me.txtTagID.Size = New System.Drawing.Size(331, 45)
        Me.txtTagID.TabIndex = 144
        '
        'PictureTeclado
        '
        Me.PictureTeclado.Image = CType(resources.GetObject("PictureTeclado.Image"), System.Drawing.Image)
        Me.PictureTeclado.Location = New System.Drawing.Point(17, 5)
        Me.PictureTeclado.Name = "PictureTeclado"
        Me.PictureTeclado.Size = New System.Drawing.Size(64, 64)
        Me.PictureTeclado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureTeclado.TabIndex = 148
        Me.PictureTeclado.TabStop = False
        '
        'btnLimpiar
        '
        Me.btnLimpiar.BackColor = System.Drawing.Color.White
        Me.btnLimpiar.FlatAppearance.BorderSize = 0
        Me.btnLimpiar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLimpiar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLimpiar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLimpiar.Location = New System.Drawing.Point(275, 36)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(39, 54)
        Me.btnLimpiar.TabIndex = 146
        Me.btnLimpiar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLimpiar.UseVisualStyleBackColor = False
        '
        'PictureRefreshTLP
        '
        Me.PictureRefreshTLP.BackColor = System.Drawing.Color.White
        Me.PictureRefreshTLP.Image = CType(resources.GetObject("PictureRefreshTLP.Image"), System.Drawing.Image)
        Me.PictureRefreshTLP.Location = New System.Drawing.Point(288, 107)
        Me.PictureRefreshTLP.Name = "PictureRefreshTLP"
        Me.PictureRefreshTLP.Size = New System.Drawing.Size(60, 62)
        Me.PictureRefreshTLP.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureRefreshTLP.TabIndex = 149
        Me.PictureRefreshTLP.TabStop = False
        '
        'PanelPagos
        '
        Me.PanelPagos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelPagos.Controls.Add(Me.lblRPI)
        Me.PanelPagos.Controls.Add(Me.lblExe)
        Me.PanelPagos.Controls.Add(Me.lblVSC)
        Me.PanelPagos.Controls.Add(Me.lblTDD)
        Me.PanelPagos.Controls.Add(Me.lblRSP)
        Me.PanelPagos.Controls.Add(Me.lblELu)
        Me.PanelPagos.Controls.Add(Me.lblTLP)
        Me.PanelPagos.Controls.Add(Me.lblExcento)
        Me.PanelPagos.Controls.Add(Me.lblIAV)
        Me.PanelPagos.Controls.Add(Me.lblTDC)
        Me.PanelPagos.Location = New System.Drawing.Point(888, 2)
        Me.PanelPagos.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PanelPagos.Name = "PanelPagos"
        Me.PanelPagos.Size = New System.Drawing.Size(215, 744)
        Me.PanelPagos.TabIndex = 143
        '
        'lblRPI
        '
        Me.lblRPI.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblRPI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRPI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblRPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblRPI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblRPI.Location = New System.Drawing.Point(21, 443)
        Me.lblRPI.Name = "lblRPI"
        Me.lblRPI.Size = New System.Drawing.Size(173, 70)
        Me.lblRPI.TabIndex = 134
        Me.lblRPI.Text = "RPI"
        Me.lblRPI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExe
        '
        Me.lblExe.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.lblExe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExe.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblExe.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.lblExe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.lblExe.Location = New System.Drawing.Point(21, 368)
        Me.lblExe.Name = "lblExe"
        Me.lblExe.Size = New System.Drawing.Size(173, 70)
        Me.lblExe.TabIndex = 133
        Me.lblExe.Text = "EXE"
        Me.lblExe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTagID5
        '
        Me.txtTagID5.BackColor = System.Drawing.Color.White
        Me.txtTagID5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTagID5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagID5.ForeColor = System.Drawing.Color.Green
        Me.txtTagID5.Location = New System.Drawing.Point(5, 230)
        Me.txtTagID5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtTagID5.Name = "txtTagID5"
        Me.txtTagID5.Size = New System.Drawing.Size(273, 27)
        Me.txtTagID5.TabIndex = 137
        Me.txtTagID5.Text = "79879879879879879878978978"
        '
        'txtTagID4
        '
        Me.txtTagID4.BackColor = System.Drawing.Color.White
        Me.txtTagID4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTagID4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagID4.ForeColor = System.Drawing.Color.Green
        Me.txtTagID4.Location = New System.Drawing.Point(5, 177)
        Me.txtTagID4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtTagID4.Name = "txtTagID4"
        Me.txtTagID4.Size = New System.Drawing.Size(273, 27)
        Me.txtTagID4.TabIndex = 136
        Me.txtTagID4.Text = "79879879879879879878978978"
        '
        'txtTagID3
        '
        Me.txtTagID3.BackColor = System.Drawing.Color.White
        Me.txtTagID3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTagID3.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagID3.ForeColor = System.Drawing.Color.Green
        Me.txtTagID3.Location = New System.Drawing.Point(4, 121)
        Me.txtTagID3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtTagID3.Name = "txtTagID3"
        Me.txtTagID3.Size = New System.Drawing.Size(273, 27)
        Me.txtTagID3.TabIndex = 135
        Me.txtTagID3.Text = "79879879879879879878978978"
        '
        'txtTagID2
        '
        Me.txtTagID2.BackColor = System.Drawing.Color.White
        Me.txtTagID2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTagID2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagID2.ForeColor = System.Drawing.Color.Green
        Me.txtTagID2.Location = New System.Drawing.Point(5, 71)
        Me.txtTagID2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtTagID2.Name = "txtTagID2"
        Me.txtTagID2.Size = New System.Drawing.Size(273, 27)
        Me.txtTagID2.TabIndex = 134
        Me.txtTagID2.Text = "79879879879879879878978978"
        '
        'txtTagID1
        '
        Me.txtTagID1.BackColor = System.Drawing.Color.White
        Me.txtTagID1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTagID1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagID1.ForeColor = System.Drawing.Color.Green
        Me.txtTagID1.Location = New System.Drawing.Point(5, 16)
        Me.txtTagID1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtTagID1.Name = "txtTagID1"
        Me.txtTagID1.Size = New System.Drawing.Size(273, 27)
        Me.txtTagID1.TabIndex = 133
        Me.txtTagID1.Text = "79879879879879879878978978"
        '
        'lblNombreResidente
        '
        Me.lblNombreResidente.AutoSize = True
        Me.lblNombreResidente.BackColor = System.Drawing.Color.Transparent
        Me.lblNombreResidente.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreResidente.ForeColor = System.Drawing.Color.Navy
        Me.lblNombreResidente.Location = New System.Drawing.Point(4, 365)
        Me.lblNombreResidente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNombreResidente.Name = "lblNombreResidente"
        Me.lblNombreResidente.Size = New System.Drawing.Size(244, 32)
        Me.lblNombreResidente.TabIndex = 131
        Me.lblNombreResidente.Text = "NombreResidente"
        '
        'lblTipoTarjeta
        '
        Me.lblTipoTarjeta.AutoSize = True
        Me.lblTipoTarjeta.BackColor = System.Drawing.Color.Transparent
        Me.lblTipoTarjeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoTarjeta.ForeColor = System.Drawing.Color.Navy
        Me.lblTipoTarjeta.Location = New System.Drawing.Point(163, 297)
        Me.lblTipoTarjeta.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTipoTarjeta.Name = "lblTipoTarjeta"
        Me.lblTipoTarjeta.Size = New System.Drawing.Size(72, 32)
        Me.lblTipoTarjeta.TabIndex = 130
        Me.lblTipoTarjeta.Text = "NFC"
        '
        'lblEstatusTag
        '
        Me.lblEstatusTag.AutoSize = True
        Me.lblEstatusTag.BackColor = System.Drawing.Color.Transparent
        Me.lblEstatusTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatusTag.ForeColor = System.Drawing.Color.Red
        Me.lblEstatusTag.Location = New System.Drawing.Point(3, 297)
        Me.lblEstatusTag.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEstatusTag.Name = "lblEstatusTag"
        Me.lblEstatusTag.Size = New System.Drawing.Size(152, 32)
        Me.lblEstatusTag.TabIndex = 129
        Me.lblEstatusTag.Text = "Tag Valida"
        '
        'lblTag
        '
        Me.lblTag.AutoSize = True
        Me.lblTag.BackColor = System.Drawing.Color.Transparent
        Me.lblTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTag.ForeColor = System.Drawing.Color.Navy
        Me.lblTag.Location = New System.Drawing.Point(3, 333)
        Me.lblTag.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTag.Name = "lblTag"
        Me.lblTag.Size = New System.Drawing.Size(113, 32)
        Me.lblTag.TabIndex = 127
        Me.lblTag.Text = "TipoEje"
        '
        'btnOrigen
        '
        Me.btnOrigen.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnOrigen.FlatAppearance.BorderSize = 0
        Me.btnOrigen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOrigen.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrigen.ForeColor = System.Drawing.Color.White
        Me.btnOrigen.Location = New System.Drawing.Point(810, 2)
        Me.btnOrigen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnOrigen.Name = "btnOrigen"
        Me.btnOrigen.Size = New System.Drawing.Size(275, 72)
        Me.btnOrigen.TabIndex = 132
        Me.btnOrigen.Text = "Seleccionar Origen "
        Me.btnOrigen.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOrigen.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel2.Controls.Add(Me.PictureCerrar)
        Me.Panel2.Controls.Add(Me.lblVehiculo)
        Me.Panel2.Controls.Add(Me.lblTarifa)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lblTipo)
        Me.Panel2.Controls.Add(Me.btnOrigen)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1131, 76)
        Me.Panel2.TabIndex = 127
        '
        'PictureCerrar
        '
        Me.PictureCerrar.Image = CType(resources.GetObject("PictureCerrar.Image"), System.Drawing.Image)
        Me.PictureCerrar.Location = New System.Drawing.Point(1091, 3)
        Me.PictureCerrar.Name = "PictureCerrar"
        Me.PictureCerrar.Size = New System.Drawing.Size(37, 30)
        Me.PictureCerrar.TabIndex = 132
        Me.PictureCerrar.TabStop = False
        '
        'lblVehiculo
        '
        Me.lblVehiculo.AutoSize = True
        Me.lblVehiculo.Font = New System.Drawing.Font("Microsoft Sans Serif", 19.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVehiculo.ForeColor = System.Drawing.Color.Red
        Me.lblVehiculo.Location = New System.Drawing.Point(256, 5)
        Me.lblVehiculo.Name = "lblVehiculo"
        Me.lblVehiculo.Size = New System.Drawing.Size(158, 38)
        Me.lblVehiculo.TabIndex = 130
        Me.lblVehiculo.Text = "T01MLP9"
        Me.lblVehiculo.Visible = False
        '
        'lblTarifa
        '
        Me.lblTarifa.AutoSize = True
        Me.lblTarifa.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarifa.ForeColor = System.Drawing.Color.Red
        Me.lblTarifa.Location = New System.Drawing.Point(567, 5)
        Me.lblTarifa.Name = "lblTarifa"
        Me.lblTarifa.Size = New System.Drawing.Size(132, 51)
        Me.lblTarifa.TabIndex = 131
        Me.lblTarifa.Text = "T01M"
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipo.ForeColor = System.Drawing.Color.Gainsboro
        Me.lblTipo.Location = New System.Drawing.Point(8, 4)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(105, 44)
        Me.lblTipo.TabIndex = 129
        Me.lblTipo.Text = "Moto"
        '
        'tmrTitula
        '
        Me.tmrTitula.Interval = 500
        '
        'txtFotoVehiculo
        '
        Me.txtFotoVehiculo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFotoVehiculo.Location = New System.Drawing.Point(5, 708)
        Me.txtFotoVehiculo.Multiline = True
        Me.txtFotoVehiculo.Name = "txtFotoVehiculo"
        Me.txtFotoVehiculo.Size = New System.Drawing.Size(877, 37)
        Me.txtFotoVehiculo.TabIndex = 151
        '
        'frmPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1131, 834)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPago"
        CType(Me.PictureVehiculo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelIAV.ResumeLayout(False)
        Me.PanelIAV.PerformLayout()
        CType(Me.PictureTeclado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureRefreshTLP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPagos.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureCerrar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureVehiculo As PictureBox
    Friend WithEvents lblEstatus As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblVSC As Label
    Friend WithEvents lblELu As Label
    Friend WithEvents lblPagar As Label
    Friend WithEvents lblCancelar As Label
    Friend WithEvents lblMas As Label
    Friend WithEvents lblMenos As Label
    Friend WithEvents lblTipoPago As Label
    Friend WithEvents lblExcento As Label
    Friend WithEvents lblTLP As Label
    Friend WithEvents Panel1 As Panel
    Public WithEvents lblTag As Label
    Public WithEvents lblEstatusTag As Label
    Public WithEvents lblRSP As Label
    Public WithEvents lblTipoTarjeta As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblTipo As Label
    Friend WithEvents lblVehiculo As Label
    Friend WithEvents lblTarifa As Label
    Public WithEvents lblNombreResidente As Label
    Friend WithEvents btnOrigen As Button
    Public WithEvents lblIAV As Label
    Friend WithEvents tmrTitula As Timer
    Friend WithEvents txtTagID5 As TextBox
    Friend WithEvents txtTagID4 As TextBox
    Friend WithEvents txtTagID3 As TextBox
    Friend WithEvents txtTagID2 As TextBox
    Friend WithEvents txtTagID1 As TextBox
    Friend WithEvents lblTDD As Label
    Friend WithEvents lblTDC As Label
    Friend WithEvents PanelPagos As Panel
    Friend WithEvents btnLimpiar As Button
    Friend WithEvents txtTagID As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureTeclado As PictureBox
    Friend WithEvents PictureRefreshTLP As PictureBox
    Friend WithEvents PictureCerrar As PictureBox
    Friend WithEvents lblRPI As Label
    Friend WithEvents lblExe As Label
    Friend WithEvents PanelIAV As Panel
    Friend WithEvents txtFotoVehiculo As TextBox
End Class
