<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatosCarril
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDatosCarril))
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dvLista = New System.Data.DataView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEstatus = New System.Windows.Forms.TextBox()
        Me.txtFTP = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboOperacion = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCaseta = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTramo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TramoID = New System.Windows.Forms.Label()
        Me.txtCasetaID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCuerpo = New System.Windows.Forms.TextBox()
        Me.txtCarrilNacional = New System.Windows.Forms.TextBox()
        Me.CarrilNacional = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTramoID = New System.Windows.Forms.TextBox()
        Me.txtCarrilID = New System.Windows.Forms.TextBox()
        Me.dgvLista = New System.Windows.Forms.DataGridView()
        Me.PanelAdmin = New System.Windows.Forms.Panel()
        Me.cboCorteTLPAutomatico = New System.Windows.Forms.ComboBox()
        Me.lblTLPCorteAutomatico = New System.Windows.Forms.Label()
        Me.cboTlpCobroAutomatico = New System.Windows.Forms.ComboBox()
        Me.lblTLPCobroAutomatico = New System.Windows.Forms.Label()
        Me.cboGenerarTXT = New System.Windows.Forms.ComboBox()
        Me.txtTipoTXT = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPlaza = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.PictureTeclado = New System.Windows.Forms.PictureBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.dvLista, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAdmin.SuspendLayout()
        CType(Me.PictureTeclado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(7, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(206, 32)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "Capturar Datos"
        '
        'dvLista
        '
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(244, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(465, 32)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Seleccionar Registro para modificar"
        '
        'txtEstatus
        '
        Me.txtEstatus.BackColor = System.Drawing.Color.White
        Me.txtEstatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEstatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.txtEstatus.Location = New System.Drawing.Point(381, 535)
        Me.txtEstatus.Multiline = True
        Me.txtEstatus.Name = "txtEstatus"
        Me.txtEstatus.Size = New System.Drawing.Size(593, 27)
        Me.txtEstatus.TabIndex = 36
        '
        'txtFTP
        '
        Me.txtFTP.Enabled = False
        Me.txtFTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFTP.ForeColor = System.Drawing.Color.Black
        Me.txtFTP.Location = New System.Drawing.Point(95, 339)
        Me.txtFTP.MaxLength = 150
        Me.txtFTP.Multiline = True
        Me.txtFTP.Name = "txtFTP"
        Me.txtFTP.Size = New System.Drawing.Size(258, 38)
        Me.txtFTP.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(11, 353)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 25)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "FTP:"
        '
        'cboOperacion
        '
        Me.cboOperacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOperacion.ForeColor = System.Drawing.Color.Black
        Me.cboOperacion.FormattingEnabled = True
        Me.cboOperacion.Location = New System.Drawing.Point(95, 299)
        Me.cboOperacion.Name = "cboOperacion"
        Me.cboOperacion.Size = New System.Drawing.Size(259, 37)
        Me.cboOperacion.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(-7, 299)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 25)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Operacion:"
        '
        'txtCaseta
        '
        Me.txtCaseta.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaseta.ForeColor = System.Drawing.Color.Black
        Me.txtCaseta.Location = New System.Drawing.Point(96, 170)
        Me.txtCaseta.MaxLength = 50
        Me.txtCaseta.Multiline = True
        Me.txtCaseta.Name = "txtCaseta"
        Me.txtCaseta.Size = New System.Drawing.Size(258, 39)
        Me.txtCaseta.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(2, 179)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 25)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Caseta:"
        '
        'txtTramo
        '
        Me.txtTramo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTramo.ForeColor = System.Drawing.Color.Black
        Me.txtTramo.Location = New System.Drawing.Point(95, 254)
        Me.txtTramo.MaxLength = 50
        Me.txtTramo.Multiline = True
        Me.txtTramo.Name = "txtTramo"
        Me.txtTramo.Size = New System.Drawing.Size(259, 41)
        Me.txtTramo.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(2, 257)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 25)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Tramo:"
        '
        'TramoID
        '
        Me.TramoID.AutoSize = True
        Me.TramoID.BackColor = System.Drawing.Color.Transparent
        Me.TramoID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TramoID.ForeColor = System.Drawing.Color.Black
        Me.TramoID.Location = New System.Drawing.Point(-7, 216)
        Me.TramoID.Name = "TramoID"
        Me.TramoID.Size = New System.Drawing.Size(94, 25)
        Me.TramoID.TabIndex = 10
        Me.TramoID.Text = "TramoID:"
        '
        'txtCasetaID
        '
        Me.txtCasetaID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCasetaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCasetaID.ForeColor = System.Drawing.Color.Black
        Me.txtCasetaID.Location = New System.Drawing.Point(96, 130)
        Me.txtCasetaID.MaxLength = 15
        Me.txtCasetaID.Name = "txtCasetaID"
        Me.txtCasetaID.Size = New System.Drawing.Size(259, 34)
        Me.txtCasetaID.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(2, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 25)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Cuerpo:"
        '
        'txtCuerpo
        '
        Me.txtCuerpo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCuerpo.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuerpo.ForeColor = System.Drawing.Color.Black
        Me.txtCuerpo.Location = New System.Drawing.Point(96, 89)
        Me.txtCuerpo.MaxLength = 1
        Me.txtCuerpo.Name = "txtCuerpo"
        Me.txtCuerpo.Size = New System.Drawing.Size(259, 34)
        Me.txtCuerpo.TabIndex = 3
        '
        'txtCarrilNacional
        '
        Me.txtCarrilNacional.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCarrilNacional.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCarrilNacional.ForeColor = System.Drawing.Color.Black
        Me.txtCarrilNacional.Location = New System.Drawing.Point(96, 48)
        Me.txtCarrilNacional.MaxLength = 15
        Me.txtCarrilNacional.Name = "txtCarrilNacional"
        Me.txtCarrilNacional.Size = New System.Drawing.Size(259, 34)
        Me.txtCarrilNacional.TabIndex = 2
        '
        'CarrilNacional
        '
        Me.CarrilNacional.AutoSize = True
        Me.CarrilNacional.BackColor = System.Drawing.Color.Transparent
        Me.CarrilNacional.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CarrilNacional.ForeColor = System.Drawing.Color.Black
        Me.CarrilNacional.Location = New System.Drawing.Point(3, 53)
        Me.CarrilNacional.Name = "CarrilNacional"
        Me.CarrilNacional.Size = New System.Drawing.Size(83, 25)
        Me.CarrilNacional.TabIndex = 3
        Me.CarrilNacional.Text = "Carril N:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "CarrilID:"
        '
        'txtTramoID
        '
        Me.txtTramoID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTramoID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTramoID.ForeColor = System.Drawing.Color.Black
        Me.txtTramoID.Location = New System.Drawing.Point(95, 213)
        Me.txtTramoID.MaxLength = 6
        Me.txtTramoID.Name = "txtTramoID"
        Me.txtTramoID.Size = New System.Drawing.Size(259, 34)
        Me.txtTramoID.TabIndex = 6
        '
        'txtCarrilID
        '
        Me.txtCarrilID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCarrilID.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCarrilID.ForeColor = System.Drawing.Color.Black
        Me.txtCarrilID.Location = New System.Drawing.Point(97, 8)
        Me.txtCarrilID.MaxLength = 6
        Me.txtCarrilID.Name = "txtCarrilID"
        Me.txtCarrilID.Size = New System.Drawing.Size(259, 34)
        Me.txtCarrilID.TabIndex = 0
        '
        'dgvLista
        '
        Me.dgvLista.AllowUserToAddRows = False
        Me.dgvLista.AllowUserToDeleteRows = False
        Me.dgvLista.AllowUserToResizeColumns = False
        Me.dgvLista.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLista.Location = New System.Drawing.Point(379, 56)
        Me.dgvLista.Name = "dgvLista"
        Me.dgvLista.RowHeadersWidth = 51
        Me.dgvLista.RowTemplate.Height = 30
        Me.dgvLista.Size = New System.Drawing.Size(596, 475)
        Me.dgvLista.TabIndex = 31
        '
        'PanelAdmin
        '
        Me.PanelAdmin.BackColor = System.Drawing.Color.White
        Me.PanelAdmin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelAdmin.Controls.Add(Me.cboCorteTLPAutomatico)
        Me.PanelAdmin.Controls.Add(Me.lblTLPCorteAutomatico)
        Me.PanelAdmin.Controls.Add(Me.cboTlpCobroAutomatico)
        Me.PanelAdmin.Controls.Add(Me.lblTLPCobroAutomatico)
        Me.PanelAdmin.Controls.Add(Me.cboGenerarTXT)
        Me.PanelAdmin.Controls.Add(Me.txtTipoTXT)
        Me.PanelAdmin.Controls.Add(Me.Label10)
        Me.PanelAdmin.Controls.Add(Me.Label7)
        Me.PanelAdmin.Controls.Add(Me.txtPlaza)
        Me.PanelAdmin.Controls.Add(Me.Label6)
        Me.PanelAdmin.Controls.Add(Me.txtFTP)
        Me.PanelAdmin.Controls.Add(Me.Label8)
        Me.PanelAdmin.Controls.Add(Me.cboOperacion)
        Me.PanelAdmin.Controls.Add(Me.Label9)
        Me.PanelAdmin.Controls.Add(Me.txtCaseta)
        Me.PanelAdmin.Controls.Add(Me.Label2)
        Me.PanelAdmin.Controls.Add(Me.txtTramo)
        Me.PanelAdmin.Controls.Add(Me.Label3)
        Me.PanelAdmin.Controls.Add(Me.TramoID)
        Me.PanelAdmin.Controls.Add(Me.txtCasetaID)
        Me.PanelAdmin.Controls.Add(Me.Label5)
        Me.PanelAdmin.Controls.Add(Me.txtCuerpo)
        Me.PanelAdmin.Controls.Add(Me.Label4)
        Me.PanelAdmin.Controls.Add(Me.txtCarrilNacional)
        Me.PanelAdmin.Controls.Add(Me.CarrilNacional)
        Me.PanelAdmin.Controls.Add(Me.Label1)
        Me.PanelAdmin.Controls.Add(Me.txtTramoID)
        Me.PanelAdmin.Controls.Add(Me.txtCarrilID)
        Me.PanelAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelAdmin.Location = New System.Drawing.Point(0, 56)
        Me.PanelAdmin.Name = "PanelAdmin"
        Me.PanelAdmin.Size = New System.Drawing.Size(376, 722)
        Me.PanelAdmin.TabIndex = 30
        '
        'cboCorteTLPAutomatico
        '
        Me.cboCorteTLPAutomatico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCorteTLPAutomatico.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCorteTLPAutomatico.ForeColor = System.Drawing.Color.Black
        Me.cboCorteTLPAutomatico.FormattingEnabled = True
        Me.cboCorteTLPAutomatico.Items.AddRange(New Object() {"SI", "NO"})
        Me.cboCorteTLPAutomatico.Location = New System.Drawing.Point(135, 563)
        Me.cboCorteTLPAutomatico.Name = "cboCorteTLPAutomatico"
        Me.cboCorteTLPAutomatico.Size = New System.Drawing.Size(215, 37)
        Me.cboCorteTLPAutomatico.TabIndex = 38
        '
        'lblTLPCorteAutomatico
        '
        Me.lblTLPCorteAutomatico.AutoSize = True
        Me.lblTLPCorteAutomatico.BackColor = System.Drawing.Color.Transparent
        Me.lblTLPCorteAutomatico.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTLPCorteAutomatico.ForeColor = System.Drawing.Color.Black
        Me.lblTLPCorteAutomatico.Location = New System.Drawing.Point(0, 574)
        Me.lblTLPCorteAutomatico.Name = "lblTLPCorteAutomatico"
        Me.lblTLPCorteAutomatico.Size = New System.Drawing.Size(128, 25)
        Me.lblTLPCorteAutomatico.TabIndex = 39
        Me.lblTLPCorteAutomatico.Text = "TLPCorteAu:"
        '
        'cboTlpCobroAutomatico
        '
        Me.cboTlpCobroAutomatico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTlpCobroAutomatico.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTlpCobroAutomatico.ForeColor = System.Drawing.Color.Black
        Me.cboTlpCobroAutomatico.FormattingEnabled = True
        Me.cboTlpCobroAutomatico.Items.AddRange(New Object() {"SI", "NO"})
        Me.cboTlpCobroAutomatico.Location = New System.Drawing.Point(135, 520)
        Me.cboTlpCobroAutomatico.Name = "cboTlpCobroAutomatico"
        Me.cboTlpCobroAutomatico.Size = New System.Drawing.Size(215, 37)
        Me.cboTlpCobroAutomatico.TabIndex = 36
        '
        'lblTLPCobroAutomatico
        '
        Me.lblTLPCobroAutomatico.AutoSize = True
        Me.lblTLPCobroAutomatico.BackColor = System.Drawing.Color.Transparent
        Me.lblTLPCobroAutomatico.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTLPCobroAutomatico.ForeColor = System.Drawing.Color.Black
        Me.lblTLPCobroAutomatico.Location = New System.Drawing.Point(0, 531)
        Me.lblTLPCobroAutomatico.Name = "lblTLPCobroAutomatico"
        Me.lblTLPCobroAutomatico.Size = New System.Drawing.Size(99, 25)
        Me.lblTLPCobroAutomatico.TabIndex = 37
        Me.lblTLPCobroAutomatico.Text = "TLPAutic:"
        '
        'cboGenerarTXT
        '
        Me.cboGenerarTXT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGenerarTXT.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGenerarTXT.ForeColor = System.Drawing.Color.Black
        Me.cboGenerarTXT.FormattingEnabled = True
        Me.cboGenerarTXT.Items.AddRange(New Object() {"SI", "NO"})
        Me.cboGenerarTXT.Location = New System.Drawing.Point(135, 434)
        Me.cboGenerarTXT.Name = "cboGenerarTXT"
        Me.cboGenerarTXT.Size = New System.Drawing.Size(217, 37)
        Me.cboGenerarTXT.TabIndex = 15
        '
        'txtTipoTXT
        '
        Me.txtTipoTXT.Enabled = False
        Me.txtTipoTXT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoTXT.ForeColor = System.Drawing.Color.Black
        Me.txtTipoTXT.Location = New System.Drawing.Point(135, 473)
        Me.txtTipoTXT.MaxLength = 150
        Me.txtTipoTXT.Multiline = True
        Me.txtTipoTXT.Name = "txtTipoTXT"
        Me.txtTipoTXT.Size = New System.Drawing.Size(218, 41)
        Me.txtTipoTXT.TabIndex = 16
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(7, 486)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(127, 25)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "NombreTXT:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(6, 445)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(129, 25)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "GenerarTXT:"
        '
        'txtPlaza
        '
        Me.txtPlaza.Enabled = False
        Me.txtPlaza.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlaza.ForeColor = System.Drawing.Color.Black
        Me.txtPlaza.Location = New System.Drawing.Point(97, 383)
        Me.txtPlaza.MaxLength = 150
        Me.txtPlaza.Multiline = True
        Me.txtPlaza.Name = "txtPlaza"
        Me.txtPlaza.Size = New System.Drawing.Size(258, 41)
        Me.txtPlaza.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(5, 399)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 25)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "Plaza:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(-7, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 25)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "CasetaID:"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Red
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(828, 643)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(105, 56)
        Me.btnClose.TabIndex = 35
        Me.btnClose.Text = "Salir"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnGuardar
        '
        Me.btnGuardar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ForeColor = System.Drawing.Color.White
        Me.btnGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuardar.Location = New System.Drawing.Point(693, 643)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(129, 56)
        Me.btnGuardar.TabIndex = 18
        Me.btnGuardar.Text = "Guardar"
        Me.btnGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(564, 643)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(123, 56)
        Me.btnCancelar.TabIndex = 33
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'PictureTeclado
        '
        Me.PictureTeclado.Image = CType(resources.GetObject("PictureTeclado.Image"), System.Drawing.Image)
        Me.PictureTeclado.Location = New System.Drawing.Point(919, 4)
        Me.PictureTeclado.Name = "PictureTeclado"
        Me.PictureTeclado.Size = New System.Drawing.Size(47, 37)
        Me.PictureTeclado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureTeclado.TabIndex = 62
        Me.PictureTeclado.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Gold
        Me.Label26.Location = New System.Drawing.Point(798, 7)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(117, 32)
        Me.Label26.TabIndex = 63
        Me.Label26.Text = "Teclado"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.PictureTeclado)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(986, 50)
        Me.Panel1.TabIndex = 64
        '
        'frmDatosCarril
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(14.0!, 29.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(986, 782)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtEstatus)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.dgvLista)
        Me.Controls.Add(Me.PanelAdmin)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmDatosCarril"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDatosCarril"
        CType(Me.dvLista, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAdmin.ResumeLayout(False)
        Me.PanelAdmin.PerformLayout()
        CType(Me.PictureTeclado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dvLista As System.Data.DataView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEstatus As System.Windows.Forms.TextBox
    Friend WithEvents txtFTP As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboOperacion As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents txtCaseta As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTramo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TramoID As System.Windows.Forms.Label
    Friend WithEvents txtCasetaID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents txtCuerpo As System.Windows.Forms.TextBox
    Friend WithEvents txtCarrilNacional As System.Windows.Forms.TextBox
    Friend WithEvents CarrilNacional As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTramoID As System.Windows.Forms.TextBox
    Friend WithEvents txtCarrilID As System.Windows.Forms.TextBox
    Friend WithEvents dgvLista As System.Windows.Forms.DataGridView
    Friend WithEvents PanelAdmin As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureTeclado As System.Windows.Forms.PictureBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cboGenerarTXT As ComboBox
    Friend WithEvents txtTipoTXT As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtPlaza As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cboTlpCobroAutomatico As ComboBox
    Friend WithEvents lblTLPCobroAutomatico As Label
    Friend WithEvents cboCorteTLPAutomatico As ComboBox
    Friend WithEvents lblTLPCorteAutomatico As Label
End Class
