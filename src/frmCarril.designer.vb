Partial Class frmCarril
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.AxWebWatch23 = New AxWEBWATCH2Lib.AxWebWatch2()
        Me.AxWebWatch24 = New AxWEBWATCH2Lib.AxWebWatch2()
        Me.AxWebWatch21 = New AxWEBWATCH2Lib.AxWebWatch2()
        Me.AxWebWatch22 = New AxWEBWATCH2Lib.AxWebWatch2()
        Me.PanelOperacionCarril = New System.Windows.Forms.Panel()
        Me.PanelDatosCaseta = New System.Windows.Forms.Panel()
        Me.PanelDispositivos = New System.Windows.Forms.Panel()
        Me.PanelDisplayTag = New System.Windows.Forms.Panel()
        Me.PanelConfiguracion2 = New System.Windows.Forms.Panel()
        Me.PanelPlaca = New System.Windows.Forms.Panel()
        Me.PanelTitulo = New System.Windows.Forms.Panel()
        Me.PictureLogo = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblOperador = New System.Windows.Forms.Label()
        Me.lblTipoOperacion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblFolio = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSecuencial = New System.Windows.Forms.Label()
        Me.PanelBateria = New System.Windows.Forms.Panel()
        Me.PictureBateria = New System.Windows.Forms.PictureBox()
        Me.lblEstatusCarga = New System.Windows.Forms.Label()
        Me.lblPorcentajeBateria = New System.Windows.Forms.Label()
        Me.lblMinutos = New System.Windows.Forms.Label()
        Me.progressBarBateria = New System.Windows.Forms.ProgressBar()
        Me.lblFechaSistema = New System.Windows.Forms.Label()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.txtTexto = New System.Windows.Forms.TextBox()
        Me.txtResultado = New System.Windows.Forms.TextBox()
        Me.PanelMarcacionManual = New System.Windows.Forms.Panel()
        Me.lblMoto = New System.Windows.Forms.Label()
        Me.lblAuto = New System.Windows.Forms.Label()
        Me.T02C = New System.Windows.Forms.Label()
        Me.TC3 = New System.Windows.Forms.Label()
        Me.TC4C = New System.Windows.Forms.Label()
        Me.TC5 = New System.Windows.Forms.Label()
        Me.TC6 = New System.Windows.Forms.Label()
        Me.TC7 = New System.Windows.Forms.Label()
        Me.TC8 = New System.Windows.Forms.Label()
        Me.TC9 = New System.Windows.Forms.Label()
        Me.TB2 = New System.Windows.Forms.Label()
        Me.TB3 = New System.Windows.Forms.Label()
        Me.TB4 = New System.Windows.Forms.Label()
        Me.PanelCola = New System.Windows.Forms.Panel()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.Picture3 = New System.Windows.Forms.PictureBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.Picture4 = New System.Windows.Forms.PictureBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.Picture5 = New System.Windows.Forms.PictureBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.Picture6 = New System.Windows.Forms.PictureBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lblFila = New System.Windows.Forms.Label()
        Me.PanelPantalla = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.lblEstatus = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.txtMostrarComandos = New System.Windows.Forms.TextBox()
        Me.PanelPagoPre = New System.Windows.Forms.Panel()
        Me.PictureVehiculoDetectado = New System.Windows.Forms.PictureBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.groCobro = New System.Windows.Forms.GroupBox()
        Me.lblTipoAuto = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTarifa = New System.Windows.Forms.Label()
        Me.lblVehiculoPRE = New System.Windows.Forms.Label()
        Me.PanelTecleado = New System.Windows.Forms.Panel()
        Me.LblOrden = New System.Windows.Forms.Label()
        Me.LblNumerosTecleados = New System.Windows.Forms.Label()
        Me.LblRespuesta = New System.Windows.Forms.Label()
        Me.lblOperacion = New System.Windows.Forms.Label()
        Me.btnInsertar = New System.Windows.Forms.Button()
        Me.btnReclasificacion = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.PictureCambio = New System.Windows.Forms.PictureBox()
        Me.PictureDeltePRE = New System.Windows.Forms.PictureBox()
        Me.lblTagManual = New System.Windows.Forms.Label()
        Me.txtTagIDManual = New System.Windows.Forms.TextBox()
        Me.PictureLimpiarTagManual = New System.Windows.Forms.PictureBox()
        Me.PanelBilletes = New System.Windows.Forms.Panel()
        Me.Picture50 = New System.Windows.Forms.PictureBox()
        Me.Picture100 = New System.Windows.Forms.PictureBox()
        Me.Picture200 = New System.Windows.Forms.PictureBox()
        Me.Picture500 = New System.Windows.Forms.PictureBox()
        Me.Picture1000 = New System.Windows.Forms.PictureBox()
        Me.txtTagID = New System.Windows.Forms.TextBox()
        Me.lblNumeroTag = New System.Windows.Forms.Label()
        Me.lblmsjTelepeaje = New System.Windows.Forms.Label()
        Me.lblEstatusTag = New System.Windows.Forms.Label()
        Me.PictureResaltaTelepeaje = New System.Windows.Forms.PictureBox()
        Me.lblmsjT = New System.Windows.Forms.Label()
        Me.txtEstatusNFC = New System.Windows.Forms.TextBox()
        Me.PanelReImprimir = New System.Windows.Forms.Panel()
        Me.PicturePrinter = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblCasetaTomado = New System.Windows.Forms.Label()
        Me.PanelValidos = New System.Windows.Forms.Panel()
        Me.PictureDeleteTel = New System.Windows.Forms.PictureBox()
        Me.lblTagValido0 = New System.Windows.Forms.Label()
        Me.lblTagValido1 = New System.Windows.Forms.Label()
        Me.lblTagValido2 = New System.Windows.Forms.Label()
        Me.lblTagValido3 = New System.Windows.Forms.Label()
        Me.lblTagValido4 = New System.Windows.Forms.Label()
        Me.PanelInvalidos = New System.Windows.Forms.Panel()
        Me.lblTagInvalido0 = New System.Windows.Forms.Label()
        Me.lblTagInvalido1 = New System.Windows.Forms.Label()
        Me.lblTagInvalido2 = New System.Windows.Forms.Label()
        Me.lblTagInvalido3 = New System.Windows.Forms.Label()
        Me.lblTagInvalido4 = New System.Windows.Forms.Label()
        Me.PanelFoto = New System.Windows.Forms.Panel()
        Me.PictureViejoFoto = New System.Windows.Forms.PictureBox()
        Me.PictureNuevo = New System.Windows.Forms.PictureBox()
        Me.dgvTag = New System.Windows.Forms.DataGridView()
        Me.dgvAforo = New System.Windows.Forms.DataGridView()
        Me.lblPlazaTexto = New System.Windows.Forms.Label()
        Me.lblPlazaCobro = New System.Windows.Forms.Label()
        Me.lblCarrilTexto = New System.Windows.Forms.Label()
        Me.lblCarril = New System.Windows.Forms.Label()
        Me.lblTurnoTexto = New System.Windows.Forms.Label()
        Me.lblTurno = New System.Windows.Forms.Label()
        Me.lblTituloTurno = New System.Windows.Forms.Label()
        Me.LblFecHrIni = New System.Windows.Forms.Label()
        Me.lblFechaCierreTexto = New System.Windows.Forms.Label()
        Me.lblFechaCierre = New System.Windows.Forms.Label()
        Me.lblCerradoTurno = New System.Windows.Forms.Label()
        Me.txtSentido = New System.Windows.Forms.TextBox()
        Me.lblModoOperacion = New System.Windows.Forms.Label()
        Me.BtnReversible = New System.Windows.Forms.Button()
        Me.lblAlarmaCierre = New System.Windows.Forms.Label()
        Me.lblCierraTurno = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblDispositivo = New System.Windows.Forms.Label()
        Me.PictureImpresora = New System.Windows.Forms.PictureBox()
        Me.PictureRed = New System.Windows.Forms.PictureBox()
        Me.PictureReplicador = New System.Windows.Forms.PictureBox()
        Me.PictureCamara = New System.Windows.Forms.PictureBox()
        Me.PictureTelepeaje = New System.Windows.Forms.PictureBox()
        Me.PictureIconoPlaca = New System.Windows.Forms.PictureBox()
        Me.PictureNFC = New System.Windows.Forms.PictureBox()
        Me.PictureSemaforo = New System.Windows.Forms.PictureBox()
        Me.PicturePisoActivo = New System.Windows.Forms.PictureBox()
        Me.PicturePisoApagado = New System.Windows.Forms.PictureBox()
        Me.PictureTarjetaActivo = New System.Windows.Forms.PictureBox()
        Me.PictureTarjetaApagado = New System.Windows.Forms.PictureBox()
        Me.PictureMarquesina = New System.Windows.Forms.PictureBox()
        Me.PictureOperacion = New System.Windows.Forms.PictureBox()
        Me.PictureOperacionPos = New System.Windows.Forms.PictureBox()
        Me.PictureMantenimiento = New System.Windows.Forms.PictureBox()
        Me.PictureAdministracion = New System.Windows.Forms.PictureBox()
        Me.PicturePruebas = New System.Windows.Forms.PictureBox()
        Me.PictureMostrarBarrera = New System.Windows.Forms.PictureBox()
        Me.PictureBajaBarrera = New System.Windows.Forms.PictureBox()
        Me.PictureBajaBarreraPos = New System.Windows.Forms.PictureBox()
        Me.pictureFondo = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblCola = New System.Windows.Forms.Label()
        Me.lblAlarmaLoop = New System.Windows.Forms.Label()
        Me.lblAlarmaBarrera = New System.Windows.Forms.Label()
        Me.lblAlarmaCortina = New System.Windows.Forms.Label()
        Me.lblAlarmaEnergia = New System.Windows.Forms.Label()
        Me.lblAlarmaDisplay = New System.Windows.Forms.Label()
        Me.lblTPV = New System.Windows.Forms.Label()
        Me.lblEstatusReplicacionAforo = New System.Windows.Forms.Label()
        Me.lblEventosPorEnviar = New System.Windows.Forms.Label()
        Me.lblPendienteAforoTemporal = New System.Windows.Forms.Label()
        Me.txtEstatusTransacciones2 = New System.Windows.Forms.TextBox()
        Me.PanelDisplay = New System.Windows.Forms.Panel()
        Me.lblNuevoDisplay = New System.Windows.Forms.Label()
        Me.lblLecturaNFC = New System.Windows.Forms.TextBox()
        Me.PictureDisplayLCd = New System.Windows.Forms.PictureBox()
        Me.btnCorte = New System.Windows.Forms.Button()
        Me.btnConfiguracion = New System.Windows.Forms.Button()
        Me.btnIncidencias = New System.Windows.Forms.Button()
        Me.btnBloquear = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PicturePlaca = New System.Windows.Forms.PictureBox()
        Me.lblPlacas = New System.Windows.Forms.Label()
        Me.dgvPlcas = New System.Windows.Forms.DataGridView()
        Me.tmIniciar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTransacciones = New System.Windows.Forms.Timer(Me.components)
        Me.TimerEstatus = New System.Windows.Forms.Timer(Me.components)
        Me.TmrNFC = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPlacas = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLectura = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPisoPos = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTitula = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConsula = New System.Windows.Forms.Timer(Me.components)
        Me.tmSemaforo = New System.Windows.Forms.Timer(Me.components)
        Me.EscuchaTags = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSocket = New System.Windows.Forms.Timer(Me.components)
        Me.tmDE = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEjecutarTLP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCorte = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLecturasTag = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAlarmas = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEAP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPisoEAPSocket = New System.Windows.Forms.Timer(Me.components)
        Me.tmrActividad = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRetitular = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCobrados = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEscuchaTarjeta = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEjecutarRHZ = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBateria = New System.Windows.Forms.Timer(Me.components)
        Me.tmrResetPuertos = New System.Windows.Forms.Timer(Me.components)
        Me.PanelOperacionCarril.SuspendLayout()
        Me.PanelDatosCaseta.SuspendLayout()
        Me.PanelDispositivos.SuspendLayout()
        Me.PanelDisplayTag.SuspendLayout()
        Me.PanelConfiguracion2.SuspendLayout()
        Me.PanelPlaca.SuspendLayout()
        Me.PanelTitulo.SuspendLayout()
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBateria.SuspendLayout()
        CType(Me.PictureBateria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMarcacionManual.SuspendLayout()
        Me.PanelCola.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPantalla.SuspendLayout()
        Me.PanelPagoPre.SuspendLayout()
        CType(Me.PictureVehiculoDetectado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groCobro.SuspendLayout()
        Me.PanelTecleado.SuspendLayout()
        CType(Me.PictureCambio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureDeltePRE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureLimpiarTagManual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBilletes.SuspendLayout()
        CType(Me.Picture50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture200, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture500, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1000, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureResaltaTelepeaje, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelReImprimir.SuspendLayout()
        CType(Me.PicturePrinter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelValidos.SuspendLayout()
        CType(Me.PictureDeleteTel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelInvalidos.SuspendLayout()
        Me.PanelFoto.SuspendLayout()
        CType(Me.PictureViejoFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureNuevo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAforo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureImpresora, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureReplicador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureCamara, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureTelepeaje, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureIconoPlaca, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureNFC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureSemaforo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePisoActivo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePisoApagado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureTarjetaActivo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureTarjetaApagado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureMarquesina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureOperacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureOperacionPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureMantenimiento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureAdministracion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePruebas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureMostrarBarrera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBajaBarrera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBajaBarreraPos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureFondo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDisplay.SuspendLayout()
        CType(Me.PictureDisplayLCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePlaca, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPlcas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxWebWatch23
        '
        Me.AxWebWatch23.Location = New System.Drawing.Point(1543, 89)
        Me.AxWebWatch23.Name = "AxWebWatch23"
        Me.AxWebWatch23.Size = New System.Drawing.Size(348, 400)
        Me.AxWebWatch23.TabIndex = 0
        Me.AxWebWatch23.Visible = False
        '
        'AxWebWatch24
        '
        Me.AxWebWatch24.Location = New System.Drawing.Point(1543, 509)
        Me.AxWebWatch24.Name = "AxWebWatch24"
        Me.AxWebWatch24.Size = New System.Drawing.Size(378, 591)
        Me.AxWebWatch24.TabIndex = 1
        Me.AxWebWatch24.Visible = False
        '
        'AxWebWatch21
        '
        Me.AxWebWatch21.Location = New System.Drawing.Point(1543, 89)
        Me.AxWebWatch21.Name = "AxWebWatch21"
        Me.AxWebWatch21.Size = New System.Drawing.Size(348, 400)
        Me.AxWebWatch21.TabIndex = 2
        Me.AxWebWatch21.Visible = False
        '
        'AxWebWatch22
        '
        Me.AxWebWatch22.Location = New System.Drawing.Point(1543, 509)
        Me.AxWebWatch22.Name = "AxWebWatch22"
        Me.AxWebWatch22.Size = New System.Drawing.Size(378, 591)
        Me.AxWebWatch22.TabIndex = 3
        Me.AxWebWatch22.Visible = False
        '
        'PanelOperacionCarril
        '
        Me.PanelOperacionCarril.Controls.Add(Me.txtTexto)
        Me.PanelOperacionCarril.Controls.Add(Me.txtResultado)
        Me.PanelOperacionCarril.Controls.Add(Me.PanelMarcacionManual)
        Me.PanelOperacionCarril.Controls.Add(Me.PanelCola)
        Me.PanelOperacionCarril.Controls.Add(Me.PanelPantalla)
        Me.PanelOperacionCarril.Controls.Add(Me.TextBox1)
        Me.PanelOperacionCarril.Controls.Add(Me.TextBox7)
        Me.PanelOperacionCarril.Controls.Add(Me.TextBox2)
        Me.PanelOperacionCarril.Controls.Add(Me.lblEstatus)
        Me.PanelOperacionCarril.Controls.Add(Me.TextBox3)
        Me.PanelOperacionCarril.Controls.Add(Me.TextBox4)
        Me.PanelOperacionCarril.Controls.Add(Me.TextBox5)
        Me.PanelOperacionCarril.Controls.Add(Me.TextBox6)
        Me.PanelOperacionCarril.Controls.Add(Me.txtMostrarComandos)
        Me.PanelOperacionCarril.Location = New System.Drawing.Point(0, 48)
        Me.PanelOperacionCarril.Name = "PanelOperacionCarril"
        Me.PanelOperacionCarril.Size = New System.Drawing.Size(700, 720)
        Me.PanelOperacionCarril.TabIndex = 4
        '
        'txtTexto
        '
        Me.txtTexto.BackColor = System.Drawing.Color.White
        Me.txtTexto.Location = New System.Drawing.Point(1338, 94)
        Me.txtTexto.Multiline = True
        Me.txtTexto.Name = "txtTexto"
        Me.txtTexto.ReadOnly = True
        Me.txtTexto.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTexto.Size = New System.Drawing.Size(694, 420)
        Me.txtTexto.TabIndex = 0
        '
        'txtResultado
        '
        Me.txtResultado.BackColor = System.Drawing.Color.White
        Me.txtResultado.Location = New System.Drawing.Point(1340, 374)
        Me.txtResultado.Multiline = True
        Me.txtResultado.Name = "txtResultado"
        Me.txtResultado.ReadOnly = True
        Me.txtResultado.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResultado.Size = New System.Drawing.Size(694, 290)
        Me.txtResultado.TabIndex = 1
        '
        'PanelMarcacionManual
        '
        Me.PanelMarcacionManual.Controls.Add(Me.lblMoto)
        Me.PanelMarcacionManual.Controls.Add(Me.lblAuto)
        Me.PanelMarcacionManual.Controls.Add(Me.T02C)
        Me.PanelMarcacionManual.Controls.Add(Me.TC3)
        Me.PanelMarcacionManual.Controls.Add(Me.TC4C)
        Me.PanelMarcacionManual.Controls.Add(Me.TC5)
        Me.PanelMarcacionManual.Controls.Add(Me.TC6)
        Me.PanelMarcacionManual.Controls.Add(Me.TC7)
        Me.PanelMarcacionManual.Controls.Add(Me.TC8)
        Me.PanelMarcacionManual.Controls.Add(Me.TC9)
        Me.PanelMarcacionManual.Controls.Add(Me.TB2)
        Me.PanelMarcacionManual.Controls.Add(Me.TB3)
        Me.PanelMarcacionManual.Controls.Add(Me.TB4)
        Me.PanelMarcacionManual.Location = New System.Drawing.Point(2, 2)
        Me.PanelMarcacionManual.Name = "PanelMarcacionManual"
        Me.PanelMarcacionManual.Size = New System.Drawing.Size(696, 80)
        Me.PanelMarcacionManual.TabIndex = 2
        '
        'lblMoto
        '
        Me.lblMoto.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.lblMoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoto.ForeColor = System.Drawing.Color.White
        Me.lblMoto.Location = New System.Drawing.Point(2, 2)
        Me.lblMoto.Name = "lblMoto"
        Me.lblMoto.Size = New System.Drawing.Size(95, 36)
        Me.lblMoto.TabIndex = 0
        Me.lblMoto.Text = "Moto"
        Me.lblMoto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAuto
        '
        Me.lblAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.lblAuto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuto.ForeColor = System.Drawing.Color.White
        Me.lblAuto.Location = New System.Drawing.Point(101, 2)
        Me.lblAuto.Name = "lblAuto"
        Me.lblAuto.Size = New System.Drawing.Size(95, 36)
        Me.lblAuto.TabIndex = 1
        Me.lblAuto.Text = "Auto"
        Me.lblAuto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T02C
        '
        Me.T02C.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.T02C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T02C.Cursor = System.Windows.Forms.Cursors.Hand
        Me.T02C.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T02C.ForeColor = System.Drawing.Color.White
        Me.T02C.Location = New System.Drawing.Point(200, 2)
        Me.T02C.Name = "T02C"
        Me.T02C.Size = New System.Drawing.Size(95, 36)
        Me.T02C.TabIndex = 2
        Me.T02C.Text = "Camión 2"
        Me.T02C.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TC3
        '
        Me.TC3.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TC3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC3.ForeColor = System.Drawing.Color.White
        Me.TC3.Location = New System.Drawing.Point(299, 2)
        Me.TC3.Name = "TC3"
        Me.TC3.Size = New System.Drawing.Size(95, 36)
        Me.TC3.TabIndex = 3
        Me.TC3.Text = "Camión 3"
        Me.TC3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TC4C
        '
        Me.TC4C.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TC4C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC4C.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TC4C.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC4C.ForeColor = System.Drawing.Color.White
        Me.TC4C.Location = New System.Drawing.Point(398, 2)
        Me.TC4C.Name = "TC4C"
        Me.TC4C.Size = New System.Drawing.Size(95, 36)
        Me.TC4C.TabIndex = 4
        Me.TC4C.Text = "Camión 4"
        Me.TC4C.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TC5
        '
        Me.TC5.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TC5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC5.ForeColor = System.Drawing.Color.White
        Me.TC5.Location = New System.Drawing.Point(497, 2)
        Me.TC5.Name = "TC5"
        Me.TC5.Size = New System.Drawing.Size(95, 36)
        Me.TC5.TabIndex = 5
        Me.TC5.Text = "Camión 5"
        Me.TC5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TC6
        '
        Me.TC6.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TC6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC6.ForeColor = System.Drawing.Color.White
        Me.TC6.Location = New System.Drawing.Point(596, 2)
        Me.TC6.Name = "TC6"
        Me.TC6.Size = New System.Drawing.Size(95, 36)
        Me.TC6.TabIndex = 6
        Me.TC6.Text = "Camión 6"
        Me.TC6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TC7
        '
        Me.TC7.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TC7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TC7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC7.ForeColor = System.Drawing.Color.White
        Me.TC7.Location = New System.Drawing.Point(2, 42)
        Me.TC7.Name = "TC7"
        Me.TC7.Size = New System.Drawing.Size(95, 36)
        Me.TC7.TabIndex = 7
        Me.TC7.Text = "Camión 7"
        Me.TC7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TC8
        '
        Me.TC8.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TC8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TC8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC8.ForeColor = System.Drawing.Color.White
        Me.TC8.Location = New System.Drawing.Point(101, 42)
        Me.TC8.Name = "TC8"
        Me.TC8.Size = New System.Drawing.Size(95, 36)
        Me.TC8.TabIndex = 8
        Me.TC8.Text = "Camión 8"
        Me.TC8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TC9
        '
        Me.TC9.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TC9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TC9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TC9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC9.ForeColor = System.Drawing.Color.White
        Me.TC9.Location = New System.Drawing.Point(200, 42)
        Me.TC9.Name = "TC9"
        Me.TC9.Size = New System.Drawing.Size(95, 36)
        Me.TC9.TabIndex = 9
        Me.TC9.Text = "Camión 9"
        Me.TC9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TB2
        '
        Me.TB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TB2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TB2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB2.ForeColor = System.Drawing.Color.White
        Me.TB2.Location = New System.Drawing.Point(299, 42)
        Me.TB2.Name = "TB2"
        Me.TB2.Size = New System.Drawing.Size(95, 36)
        Me.TB2.TabIndex = 10
        Me.TB2.Text = "Bus 2"
        Me.TB2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TB3
        '
        Me.TB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TB3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TB3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB3.ForeColor = System.Drawing.Color.White
        Me.TB3.Location = New System.Drawing.Point(398, 42)
        Me.TB3.Name = "TB3"
        Me.TB3.Size = New System.Drawing.Size(95, 36)
        Me.TB3.TabIndex = 11
        Me.TB3.Text = "Bus 3"
        Me.TB3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TB4
        '
        Me.TB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TB4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TB4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TB4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB4.ForeColor = System.Drawing.Color.White
        Me.TB4.Location = New System.Drawing.Point(497, 42)
        Me.TB4.Name = "TB4"
        Me.TB4.Size = New System.Drawing.Size(95, 36)
        Me.TB4.TabIndex = 12
        Me.TB4.Text = "Bus 4"
        Me.TB4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelCola
        '
        Me.PanelCola.Controls.Add(Me.Picture1)
        Me.PanelCola.Controls.Add(Me.lbl2)
        Me.PanelCola.Controls.Add(Me.Picture2)
        Me.PanelCola.Controls.Add(Me.lbl3)
        Me.PanelCola.Controls.Add(Me.Picture3)
        Me.PanelCola.Controls.Add(Me.lbl4)
        Me.PanelCola.Controls.Add(Me.Picture4)
        Me.PanelCola.Controls.Add(Me.lbl5)
        Me.PanelCola.Controls.Add(Me.Picture5)
        Me.PanelCola.Controls.Add(Me.lbl6)
        Me.PanelCola.Controls.Add(Me.Picture6)
        Me.PanelCola.Controls.Add(Me.lbl7)
        Me.PanelCola.Controls.Add(Me.lblFila)
        Me.PanelCola.Location = New System.Drawing.Point(2, 2)
        Me.PanelCola.Name = "PanelCola"
        Me.PanelCola.Size = New System.Drawing.Size(696, 165)
        Me.PanelCola.TabIndex = 3
        Me.PanelCola.Visible = False
        '
        'Picture1
        '
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture1.Location = New System.Drawing.Point(2, 2)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(96, 112)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture1.TabIndex = 0
        Me.Picture1.TabStop = False
        '
        'lbl2
        '
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(2, 116)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(96, 22)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "2"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Picture2
        '
        Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture2.Location = New System.Drawing.Point(102, 2)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(96, 112)
        Me.Picture2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture2.TabIndex = 2
        Me.Picture2.TabStop = False
        '
        'lbl3
        '
        Me.lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(102, 116)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(96, 22)
        Me.lbl3.TabIndex = 3
        Me.lbl3.Text = "3"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Picture3
        '
        Me.Picture3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture3.Location = New System.Drawing.Point(202, 2)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.Size = New System.Drawing.Size(96, 112)
        Me.Picture3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture3.TabIndex = 4
        Me.Picture3.TabStop = False
        '
        'lbl4
        '
        Me.lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(202, 116)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(96, 22)
        Me.lbl4.TabIndex = 5
        Me.lbl4.Text = "4"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Picture4
        '
        Me.Picture4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture4.Location = New System.Drawing.Point(302, 2)
        Me.Picture4.Name = "Picture4"
        Me.Picture4.Size = New System.Drawing.Size(96, 112)
        Me.Picture4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture4.TabIndex = 6
        Me.Picture4.TabStop = False
        '
        'lbl5
        '
        Me.lbl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(302, 116)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(96, 22)
        Me.lbl5.TabIndex = 7
        Me.lbl5.Text = "5"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Picture5
        '
        Me.Picture5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture5.Location = New System.Drawing.Point(402, 2)
        Me.Picture5.Name = "Picture5"
        Me.Picture5.Size = New System.Drawing.Size(96, 112)
        Me.Picture5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture5.TabIndex = 8
        Me.Picture5.TabStop = False
        '
        'lbl6
        '
        Me.lbl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl6.Location = New System.Drawing.Point(402, 116)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(96, 22)
        Me.lbl6.TabIndex = 9
        Me.lbl6.Text = "6"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Picture6
        '
        Me.Picture6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture6.Location = New System.Drawing.Point(502, 2)
        Me.Picture6.Name = "Picture6"
        Me.Picture6.Size = New System.Drawing.Size(96, 112)
        Me.Picture6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture6.TabIndex = 10
        Me.Picture6.TabStop = False
        '
        'lbl7
        '
        Me.lbl7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl7.Location = New System.Drawing.Point(502, 116)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(96, 22)
        Me.lbl7.TabIndex = 11
        Me.lbl7.Text = "7"
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFila
        '
        Me.lblFila.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFila.Location = New System.Drawing.Point(604, 2)
        Me.lblFila.Name = "lblFila"
        Me.lblFila.Size = New System.Drawing.Size(88, 112)
        Me.lblFila.TabIndex = 12
        Me.lblFila.Text = "0"
        Me.lblFila.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelPantalla
        '
        Me.PanelPantalla.BackColor = System.Drawing.Color.White
        Me.PanelPantalla.Controls.Add(Me.PanelPagoPre)
        Me.PanelPantalla.Controls.Add(Me.lblNumeroTag)
        Me.PanelPantalla.Controls.Add(Me.lblmsjTelepeaje)
        Me.PanelPantalla.Controls.Add(Me.lblEstatusTag)
        Me.PanelPantalla.Controls.Add(Me.PictureResaltaTelepeaje)
        Me.PanelPantalla.Controls.Add(Me.lblmsjT)
        Me.PanelPantalla.Controls.Add(Me.txtEstatusNFC)
        Me.PanelPantalla.Controls.Add(Me.PanelReImprimir)
        Me.PanelPantalla.Controls.Add(Me.lblCasetaTomado)
        Me.PanelPantalla.Controls.Add(Me.PanelValidos)
        Me.PanelPantalla.Controls.Add(Me.PanelInvalidos)
        Me.PanelPantalla.Controls.Add(Me.PanelFoto)
        Me.PanelPantalla.Controls.Add(Me.dgvTag)
        Me.PanelPantalla.Controls.Add(Me.dgvAforo)
        Me.PanelPantalla.Location = New System.Drawing.Point(2, 84)
        Me.PanelPantalla.Name = "PanelPantalla"
        Me.PanelPantalla.Size = New System.Drawing.Size(696, 548)
        Me.PanelPantalla.TabIndex = 4
        '
        'PanelPagoPre
        '
        Me.PanelPagoPre.BackColor = System.Drawing.Color.White
        Me.PanelPagoPre.Controls.Add(Me.PictureVehiculoDetectado)
        Me.PanelPagoPre.Controls.Add(Me.lbl1)
        Me.PanelPagoPre.Controls.Add(Me.groCobro)
        Me.PanelPagoPre.Controls.Add(Me.PanelTecleado)
        Me.PanelPagoPre.Controls.Add(Me.btnInsertar)
        Me.PanelPagoPre.Controls.Add(Me.btnReclasificacion)
        Me.PanelPagoPre.Controls.Add(Me.btnCancelar)
        Me.PanelPagoPre.Controls.Add(Me.PictureCambio)
        Me.PanelPagoPre.Controls.Add(Me.PictureDeltePRE)
        Me.PanelPagoPre.Controls.Add(Me.lblTagManual)
        Me.PanelPagoPre.Controls.Add(Me.txtTagIDManual)
        Me.PanelPagoPre.Controls.Add(Me.PictureLimpiarTagManual)
        Me.PanelPagoPre.Controls.Add(Me.PanelBilletes)
        Me.PanelPagoPre.Controls.Add(Me.txtTagID)
        Me.PanelPagoPre.Location = New System.Drawing.Point(0, 90)
        Me.PanelPagoPre.Name = "PanelPagoPre"
        Me.PanelPagoPre.Size = New System.Drawing.Size(696, 458)
        Me.PanelPagoPre.TabIndex = 0
        Me.PanelPagoPre.Visible = False
        '
        'PictureVehiculoDetectado
        '
        Me.PictureVehiculoDetectado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureVehiculoDetectado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureVehiculoDetectado.Location = New System.Drawing.Point(4, 4)
        Me.PictureVehiculoDetectado.Name = "PictureVehiculoDetectado"
        Me.PictureVehiculoDetectado.Size = New System.Drawing.Size(180, 130)
        Me.PictureVehiculoDetectado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureVehiculoDetectado.TabIndex = 0
        Me.PictureVehiculoDetectado.TabStop = False
        '
        'lbl1
        '
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(4, 136)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(180, 22)
        Me.lbl1.TabIndex = 1
        Me.lbl1.Text = "1"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'groCobro
        '
        Me.groCobro.BackColor = System.Drawing.Color.White
        Me.groCobro.Controls.Add(Me.lblTipoAuto)
        Me.groCobro.Controls.Add(Me.Label9)
        Me.groCobro.Controls.Add(Me.lblTarifa)
        Me.groCobro.Controls.Add(Me.lblVehiculoPRE)
        Me.groCobro.Location = New System.Drawing.Point(188, 0)
        Me.groCobro.Name = "groCobro"
        Me.groCobro.Size = New System.Drawing.Size(300, 160)
        Me.groCobro.TabIndex = 2
        Me.groCobro.Text = "Cobro"
        '
        'lblTipoAuto
        '
        Me.lblTipoAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoAuto.Location = New System.Drawing.Point(6, 18)
        Me.lblTipoAuto.Name = "lblTipoAuto"
        Me.lblTipoAuto.Size = New System.Drawing.Size(288, 30)
        Me.lblTipoAuto.TabIndex = 0
        Me.lblTipoAuto.Text = ""
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 40)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "$"
        '
        'lblTarifa
        '
        Me.lblTarifa.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarifa.Location = New System.Drawing.Point(42, 54)
        Me.lblTarifa.Name = "lblTarifa"
        Me.lblTarifa.Size = New System.Drawing.Size(252, 40)
        Me.lblTarifa.TabIndex = 2
        Me.lblTarifa.Text = ""
        '
        'lblVehiculoPRE
        '
        Me.lblVehiculoPRE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVehiculoPRE.Location = New System.Drawing.Point(6, 100)
        Me.lblVehiculoPRE.Name = "lblVehiculoPRE"
        Me.lblVehiculoPRE.Size = New System.Drawing.Size(288, 24)
        Me.lblVehiculoPRE.TabIndex = 3
        Me.lblVehiculoPRE.Text = ""
        '
        'PanelTecleado
        '
        Me.PanelTecleado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelTecleado.Controls.Add(Me.LblOrden)
        Me.PanelTecleado.Controls.Add(Me.LblNumerosTecleados)
        Me.PanelTecleado.Controls.Add(Me.LblRespuesta)
        Me.PanelTecleado.Controls.Add(Me.lblOperacion)
        Me.PanelTecleado.Location = New System.Drawing.Point(492, 0)
        Me.PanelTecleado.Name = "PanelTecleado"
        Me.PanelTecleado.Size = New System.Drawing.Size(200, 160)
        Me.PanelTecleado.TabIndex = 3
        Me.PanelTecleado.Visible = False
        '
        'LblOrden
        '
        Me.LblOrden.Location = New System.Drawing.Point(4, 4)
        Me.LblOrden.Name = "LblOrden"
        Me.LblOrden.Size = New System.Drawing.Size(190, 24)
        Me.LblOrden.TabIndex = 0
        Me.LblOrden.Text = ""
        '
        'LblNumerosTecleados
        '
        Me.LblNumerosTecleados.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNumerosTecleados.Location = New System.Drawing.Point(4, 30)
        Me.LblNumerosTecleados.Name = "LblNumerosTecleados"
        Me.LblNumerosTecleados.Size = New System.Drawing.Size(190, 40)
        Me.LblNumerosTecleados.TabIndex = 1
        Me.LblNumerosTecleados.Text = ""
        '
        'LblRespuesta
        '
        Me.LblRespuesta.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRespuesta.Location = New System.Drawing.Point(4, 74)
        Me.LblRespuesta.Name = "LblRespuesta"
        Me.LblRespuesta.Size = New System.Drawing.Size(190, 28)
        Me.LblRespuesta.TabIndex = 2
        Me.LblRespuesta.Text = ""
        '
        'lblOperacion
        '
        Me.lblOperacion.Location = New System.Drawing.Point(4, 106)
        Me.lblOperacion.Name = "lblOperacion"
        Me.lblOperacion.Size = New System.Drawing.Size(190, 24)
        Me.lblOperacion.TabIndex = 3
        Me.lblOperacion.Text = ""
        '
        'btnInsertar
        '
        Me.btnInsertar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsertar.Location = New System.Drawing.Point(4, 166)
        Me.btnInsertar.Name = "btnInsertar"
        Me.btnInsertar.Size = New System.Drawing.Size(120, 48)
        Me.btnInsertar.TabIndex = 4
        Me.btnInsertar.Text = "Automatico"
        Me.btnInsertar.UseVisualStyleBackColor = True
        '
        'btnReclasificacion
        '
        Me.btnReclasificacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReclasificacion.Location = New System.Drawing.Point(128, 166)
        Me.btnReclasificacion.Name = "btnReclasificacion"
        Me.btnReclasificacion.Size = New System.Drawing.Size(120, 48)
        Me.btnReclasificacion.TabIndex = 5
        Me.btnReclasificacion.Text = "Reclasificar"
        Me.btnReclasificacion.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Location = New System.Drawing.Point(252, 166)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(110, 48)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'PictureCambio
        '
        Me.PictureCambio.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureCambio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureCambio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureCambio.Location = New System.Drawing.Point(366, 166)
        Me.PictureCambio.Name = "PictureCambio"
        Me.PictureCambio.Size = New System.Drawing.Size(48, 48)
        Me.PictureCambio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureCambio.TabIndex = 7
        Me.PictureCambio.TabStop = False
        '
        'PictureDeltePRE
        '
        Me.PictureDeltePRE.BackColor = System.Drawing.Color.LightCoral
        Me.PictureDeltePRE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureDeltePRE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureDeltePRE.Location = New System.Drawing.Point(418, 166)
        Me.PictureDeltePRE.Name = "PictureDeltePRE"
        Me.PictureDeltePRE.Size = New System.Drawing.Size(48, 48)
        Me.PictureDeltePRE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureDeltePRE.TabIndex = 8
        Me.PictureDeltePRE.TabStop = False
        '
        'lblTagManual
        '
        Me.lblTagManual.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTagManual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTagManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagManual.Location = New System.Drawing.Point(472, 166)
        Me.lblTagManual.Name = "lblTagManual"
        Me.lblTagManual.Size = New System.Drawing.Size(220, 22)
        Me.lblTagManual.TabIndex = 9
        Me.lblTagManual.Text = "Tag manual"
        Me.lblTagManual.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTagManual.Visible = False
        '
        'txtTagIDManual
        '
        Me.txtTagIDManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagIDManual.Location = New System.Drawing.Point(472, 190)
        Me.txtTagIDManual.Name = "txtTagIDManual"
        Me.txtTagIDManual.Size = New System.Drawing.Size(186, 24)
        Me.txtTagIDManual.TabIndex = 10
        Me.txtTagIDManual.Visible = False
        '
        'PictureLimpiarTagManual
        '
        Me.PictureLimpiarTagManual.BackColor = System.Drawing.Color.LightCoral
        Me.PictureLimpiarTagManual.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureLimpiarTagManual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureLimpiarTagManual.Location = New System.Drawing.Point(662, 188)
        Me.PictureLimpiarTagManual.Name = "PictureLimpiarTagManual"
        Me.PictureLimpiarTagManual.Size = New System.Drawing.Size(28, 28)
        Me.PictureLimpiarTagManual.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureLimpiarTagManual.TabIndex = 11
        Me.PictureLimpiarTagManual.TabStop = False
        Me.PictureLimpiarTagManual.Visible = False
        '
        'PanelBilletes
        '
        Me.PanelBilletes.Controls.Add(Me.Picture50)
        Me.PanelBilletes.Controls.Add(Me.Picture100)
        Me.PanelBilletes.Controls.Add(Me.Picture200)
        Me.PanelBilletes.Controls.Add(Me.Picture500)
        Me.PanelBilletes.Controls.Add(Me.Picture1000)
        Me.PanelBilletes.Location = New System.Drawing.Point(4, 220)
        Me.PanelBilletes.Name = "PanelBilletes"
        Me.PanelBilletes.Size = New System.Drawing.Size(510, 124)
        Me.PanelBilletes.TabIndex = 12
        '
        'Picture50
        '
        Me.Picture50.BackColor = System.Drawing.Color.Honeydew
        Me.Picture50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture50.Location = New System.Drawing.Point(4, 4)
        Me.Picture50.Name = "Picture50"
        Me.Picture50.Size = New System.Drawing.Size(97, 114)
        Me.Picture50.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture50.TabIndex = 0
        Me.Picture50.TabStop = False
        '
        'Picture100
        '
        Me.Picture100.BackColor = System.Drawing.Color.Honeydew
        Me.Picture100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture100.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture100.Location = New System.Drawing.Point(105, 4)
        Me.Picture100.Name = "Picture100"
        Me.Picture100.Size = New System.Drawing.Size(97, 114)
        Me.Picture100.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture100.TabIndex = 1
        Me.Picture100.TabStop = False
        '
        'Picture200
        '
        Me.Picture200.BackColor = System.Drawing.Color.Honeydew
        Me.Picture200.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture200.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture200.Location = New System.Drawing.Point(206, 4)
        Me.Picture200.Name = "Picture200"
        Me.Picture200.Size = New System.Drawing.Size(97, 114)
        Me.Picture200.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture200.TabIndex = 2
        Me.Picture200.TabStop = False
        '
        'Picture500
        '
        Me.Picture500.BackColor = System.Drawing.Color.Honeydew
        Me.Picture500.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture500.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture500.Location = New System.Drawing.Point(307, 4)
        Me.Picture500.Name = "Picture500"
        Me.Picture500.Size = New System.Drawing.Size(97, 114)
        Me.Picture500.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture500.TabIndex = 3
        Me.Picture500.TabStop = False
        '
        'Picture1000
        '
        Me.Picture1000.BackColor = System.Drawing.Color.Honeydew
        Me.Picture1000.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture1000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture1000.Location = New System.Drawing.Point(408, 4)
        Me.Picture1000.Name = "Picture1000"
        Me.Picture1000.Size = New System.Drawing.Size(97, 114)
        Me.Picture1000.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picture1000.TabIndex = 4
        Me.Picture1000.TabStop = False
        '
        'txtTagID
        '
        Me.txtTagID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagID.Location = New System.Drawing.Point(520, 222)
        Me.txtTagID.Name = "txtTagID"
        Me.txtTagID.Size = New System.Drawing.Size(172, 24)
        Me.txtTagID.TabIndex = 13
        '
        'lblNumeroTag
        '
        Me.lblNumeroTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroTag.Location = New System.Drawing.Point(5, 5)
        Me.lblNumeroTag.Name = "lblNumeroTag"
        Me.lblNumeroTag.Size = New System.Drawing.Size(230, 26)
        Me.lblNumeroTag.TabIndex = 1
        Me.lblNumeroTag.Text = ""
        '
        'lblmsjTelepeaje
        '
        Me.lblmsjTelepeaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmsjTelepeaje.Location = New System.Drawing.Point(5, 33)
        Me.lblmsjTelepeaje.Name = "lblmsjTelepeaje"
        Me.lblmsjTelepeaje.Size = New System.Drawing.Size(230, 24)
        Me.lblmsjTelepeaje.TabIndex = 2
        Me.lblmsjTelepeaje.Text = ""
        '
        'lblEstatusTag
        '
        Me.lblEstatusTag.Location = New System.Drawing.Point(5, 59)
        Me.lblEstatusTag.Name = "lblEstatusTag"
        Me.lblEstatusTag.Size = New System.Drawing.Size(230, 26)
        Me.lblEstatusTag.TabIndex = 3
        Me.lblEstatusTag.Text = ""
        '
        'PictureResaltaTelepeaje
        '
        Me.PictureResaltaTelepeaje.BackColor = System.Drawing.Color.White
        Me.PictureResaltaTelepeaje.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureResaltaTelepeaje.Location = New System.Drawing.Point(0, 0)
        Me.PictureResaltaTelepeaje.Name = "PictureResaltaTelepeaje"
        Me.PictureResaltaTelepeaje.Size = New System.Drawing.Size(240, 90)
        Me.PictureResaltaTelepeaje.TabIndex = 4
        Me.PictureResaltaTelepeaje.TabStop = False
        '
        'lblmsjT
        '
        Me.lblmsjT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmsjT.Location = New System.Drawing.Point(244, 0)
        Me.lblmsjT.Name = "lblmsjT"
        Me.lblmsjT.Size = New System.Drawing.Size(290, 26)
        Me.lblmsjT.TabIndex = 5
        Me.lblmsjT.Text = ""
        '
        'txtEstatusNFC
        '
        Me.txtEstatusNFC.BackColor = System.Drawing.Color.White
        Me.txtEstatusNFC.Location = New System.Drawing.Point(244, 28)
        Me.txtEstatusNFC.Multiline = True
        Me.txtEstatusNFC.Name = "txtEstatusNFC"
        Me.txtEstatusNFC.ReadOnly = True
        Me.txtEstatusNFC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEstatusNFC.Size = New System.Drawing.Size(290, 60)
        Me.txtEstatusNFC.TabIndex = 6
        '
        'PanelReImprimir
        '
        Me.PanelReImprimir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelReImprimir.Controls.Add(Me.PicturePrinter)
        Me.PanelReImprimir.Controls.Add(Me.Label11)
        Me.PanelReImprimir.Location = New System.Drawing.Point(538, 0)
        Me.PanelReImprimir.Name = "PanelReImprimir"
        Me.PanelReImprimir.Size = New System.Drawing.Size(156, 56)
        Me.PanelReImprimir.TabIndex = 7
        Me.PanelReImprimir.Visible = False
        '
        'PicturePrinter
        '
        Me.PicturePrinter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicturePrinter.Location = New System.Drawing.Point(2, 2)
        Me.PicturePrinter.Name = "PicturePrinter"
        Me.PicturePrinter.Size = New System.Drawing.Size(50, 50)
        Me.PicturePrinter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicturePrinter.TabIndex = 0
        Me.PicturePrinter.TabStop = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(54, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 50)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Reimprimir boleto"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCasetaTomado
        '
        Me.lblCasetaTomado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCasetaTomado.ForeColor = System.Drawing.Color.Red
        Me.lblCasetaTomado.Location = New System.Drawing.Point(538, 56)
        Me.lblCasetaTomado.Name = "lblCasetaTomado"
        Me.lblCasetaTomado.Size = New System.Drawing.Size(156, 34)
        Me.lblCasetaTomado.TabIndex = 8
        Me.lblCasetaTomado.Text = ""
        Me.lblCasetaTomado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelValidos
        '
        Me.PanelValidos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelValidos.Controls.Add(Me.PictureDeleteTel)
        Me.PanelValidos.Controls.Add(Me.lblTagValido0)
        Me.PanelValidos.Controls.Add(Me.lblTagValido1)
        Me.PanelValidos.Controls.Add(Me.lblTagValido2)
        Me.PanelValidos.Controls.Add(Me.lblTagValido3)
        Me.PanelValidos.Controls.Add(Me.lblTagValido4)
        Me.PanelValidos.Location = New System.Drawing.Point(4, 94)
        Me.PanelValidos.Name = "PanelValidos"
        Me.PanelValidos.Size = New System.Drawing.Size(226, 166)
        Me.PanelValidos.TabIndex = 9
        '
        'PictureDeleteTel
        '
        Me.PictureDeleteTel.BackColor = System.Drawing.Color.LightCoral
        Me.PictureDeleteTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureDeleteTel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureDeleteTel.Location = New System.Drawing.Point(194, 2)
        Me.PictureDeleteTel.Name = "PictureDeleteTel"
        Me.PictureDeleteTel.Size = New System.Drawing.Size(28, 28)
        Me.PictureDeleteTel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureDeleteTel.TabIndex = 0
        Me.PictureDeleteTel.TabStop = False
        Me.PictureDeleteTel.Visible = False
        '
        'lblTagValido0
        '
        Me.lblTagValido0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagValido0.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblTagValido0.Location = New System.Drawing.Point(2, 2)
        Me.lblTagValido0.Name = "lblTagValido0"
        Me.lblTagValido0.Size = New System.Drawing.Size(190, 30)
        Me.lblTagValido0.TabIndex = 1
        Me.lblTagValido0.Text = ""
        '
        'lblTagValido1
        '
        Me.lblTagValido1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagValido1.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblTagValido1.Location = New System.Drawing.Point(2, 34)
        Me.lblTagValido1.Name = "lblTagValido1"
        Me.lblTagValido1.Size = New System.Drawing.Size(190, 30)
        Me.lblTagValido1.TabIndex = 2
        Me.lblTagValido1.Text = ""
        '
        'lblTagValido2
        '
        Me.lblTagValido2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagValido2.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblTagValido2.Location = New System.Drawing.Point(2, 66)
        Me.lblTagValido2.Name = "lblTagValido2"
        Me.lblTagValido2.Size = New System.Drawing.Size(190, 30)
        Me.lblTagValido2.TabIndex = 3
        Me.lblTagValido2.Text = ""
        '
        'lblTagValido3
        '
        Me.lblTagValido3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagValido3.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblTagValido3.Location = New System.Drawing.Point(2, 98)
        Me.lblTagValido3.Name = "lblTagValido3"
        Me.lblTagValido3.Size = New System.Drawing.Size(190, 30)
        Me.lblTagValido3.TabIndex = 4
        Me.lblTagValido3.Text = ""
        '
        'lblTagValido4
        '
        Me.lblTagValido4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagValido4.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblTagValido4.Location = New System.Drawing.Point(2, 130)
        Me.lblTagValido4.Name = "lblTagValido4"
        Me.lblTagValido4.Size = New System.Drawing.Size(190, 30)
        Me.lblTagValido4.TabIndex = 5
        Me.lblTagValido4.Text = ""
        '
        'PanelInvalidos
        '
        Me.PanelInvalidos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelInvalidos.Controls.Add(Me.lblTagInvalido0)
        Me.PanelInvalidos.Controls.Add(Me.lblTagInvalido1)
        Me.PanelInvalidos.Controls.Add(Me.lblTagInvalido2)
        Me.PanelInvalidos.Controls.Add(Me.lblTagInvalido3)
        Me.PanelInvalidos.Controls.Add(Me.lblTagInvalido4)
        Me.PanelInvalidos.Location = New System.Drawing.Point(234, 94)
        Me.PanelInvalidos.Name = "PanelInvalidos"
        Me.PanelInvalidos.Size = New System.Drawing.Size(226, 166)
        Me.PanelInvalidos.TabIndex = 10
        '
        'lblTagInvalido0
        '
        Me.lblTagInvalido0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagInvalido0.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTagInvalido0.Location = New System.Drawing.Point(2, 2)
        Me.lblTagInvalido0.Name = "lblTagInvalido0"
        Me.lblTagInvalido0.Size = New System.Drawing.Size(220, 30)
        Me.lblTagInvalido0.TabIndex = 0
        Me.lblTagInvalido0.Text = ""
        '
        'lblTagInvalido1
        '
        Me.lblTagInvalido1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagInvalido1.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTagInvalido1.Location = New System.Drawing.Point(2, 34)
        Me.lblTagInvalido1.Name = "lblTagInvalido1"
        Me.lblTagInvalido1.Size = New System.Drawing.Size(220, 30)
        Me.lblTagInvalido1.TabIndex = 1
        Me.lblTagInvalido1.Text = ""
        '
        'lblTagInvalido2
        '
        Me.lblTagInvalido2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagInvalido2.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTagInvalido2.Location = New System.Drawing.Point(2, 66)
        Me.lblTagInvalido2.Name = "lblTagInvalido2"
        Me.lblTagInvalido2.Size = New System.Drawing.Size(220, 30)
        Me.lblTagInvalido2.TabIndex = 2
        Me.lblTagInvalido2.Text = ""
        '
        'lblTagInvalido3
        '
        Me.lblTagInvalido3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagInvalido3.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTagInvalido3.Location = New System.Drawing.Point(2, 98)
        Me.lblTagInvalido3.Name = "lblTagInvalido3"
        Me.lblTagInvalido3.Size = New System.Drawing.Size(220, 30)
        Me.lblTagInvalido3.TabIndex = 3
        Me.lblTagInvalido3.Text = ""
        '
        'lblTagInvalido4
        '
        Me.lblTagInvalido4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagInvalido4.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTagInvalido4.Location = New System.Drawing.Point(2, 130)
        Me.lblTagInvalido4.Name = "lblTagInvalido4"
        Me.lblTagInvalido4.Size = New System.Drawing.Size(220, 30)
        Me.lblTagInvalido4.TabIndex = 4
        Me.lblTagInvalido4.Text = ""
        '
        'PanelFoto
        '
        Me.PanelFoto.Controls.Add(Me.PictureViejoFoto)
        Me.PanelFoto.Controls.Add(Me.PictureNuevo)
        Me.PanelFoto.Location = New System.Drawing.Point(464, 94)
        Me.PanelFoto.Name = "PanelFoto"
        Me.PanelFoto.Size = New System.Drawing.Size(228, 166)
        Me.PanelFoto.TabIndex = 11
        Me.PanelFoto.Visible = False
        '
        'PictureViejoFoto
        '
        Me.PictureViejoFoto.Location = New System.Drawing.Point(2, 2)
        Me.PictureViejoFoto.Name = "PictureViejoFoto"
        Me.PictureViejoFoto.Size = New System.Drawing.Size(110, 160)
        Me.PictureViejoFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureViejoFoto.TabIndex = 0
        Me.PictureViejoFoto.TabStop = False
        '
        'PictureNuevo
        '
        Me.PictureNuevo.Location = New System.Drawing.Point(116, 2)
        Me.PictureNuevo.Name = "PictureNuevo"
        Me.PictureNuevo.Size = New System.Drawing.Size(110, 160)
        Me.PictureNuevo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureNuevo.TabIndex = 1
        Me.PictureNuevo.TabStop = False
        '
        'dgvTag
        '
        Me.dgvTag.AllowUserToAddRows = False
        Me.dgvTag.AllowUserToDeleteRows = False
        Me.dgvTag.BackgroundColor = System.Drawing.Color.White
        Me.dgvTag.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTag.Location = New System.Drawing.Point(4, 264)
        Me.dgvTag.Name = "dgvTag"
        Me.dgvTag.ReadOnly = True
        Me.dgvTag.RowHeadersVisible = False
        Me.dgvTag.Size = New System.Drawing.Size(688, 140)
        Me.dgvTag.TabIndex = 12
        '
        'dgvAforo
        '
        Me.dgvAforo.AllowUserToAddRows = False
        Me.dgvAforo.AllowUserToDeleteRows = False
        Me.dgvAforo.BackgroundColor = System.Drawing.Color.White
        Me.dgvAforo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAforo.Location = New System.Drawing.Point(4, 408)
        Me.dgvAforo.Name = "dgvAforo"
        Me.dgvAforo.ReadOnly = True
        Me.dgvAforo.RowHeadersVisible = False
        Me.dgvAforo.Size = New System.Drawing.Size(688, 136)
        Me.dgvAforo.TabIndex = 13
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(2, 636)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(230, 82)
        Me.TextBox1.TabIndex = 5
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(234, 636)
        Me.TextBox7.Multiline = True
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox7.Size = New System.Drawing.Size(230, 82)
        Me.TextBox7.TabIndex = 6
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(466, 636)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox2.Size = New System.Drawing.Size(232, 82)
        Me.TextBox2.TabIndex = 7
        '
        'lblEstatus
        '
        Me.lblEstatus.Location = New System.Drawing.Point(2, 636)
        Me.lblEstatus.Multiline = True
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblEstatus.Size = New System.Drawing.Size(696, 82)
        Me.lblEstatus.TabIndex = 8
        Me.lblEstatus.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(2, 636)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox3.Size = New System.Drawing.Size(230, 82)
        Me.TextBox3.TabIndex = 9
        Me.TextBox3.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(2, 636)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox4.Size = New System.Drawing.Size(230, 82)
        Me.TextBox4.TabIndex = 10
        Me.TextBox4.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(2, 636)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox5.Size = New System.Drawing.Size(230, 82)
        Me.TextBox5.TabIndex = 11
        Me.TextBox5.Visible = False
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(2, 636)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox6.Size = New System.Drawing.Size(230, 82)
        Me.TextBox6.TabIndex = 12
        Me.TextBox6.Visible = False
        '
        'txtMostrarComandos
        '
        Me.txtMostrarComandos.Location = New System.Drawing.Point(2, 636)
        Me.txtMostrarComandos.Multiline = True
        Me.txtMostrarComandos.Name = "txtMostrarComandos"
        Me.txtMostrarComandos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMostrarComandos.Size = New System.Drawing.Size(230, 82)
        Me.txtMostrarComandos.TabIndex = 13
        Me.txtMostrarComandos.Visible = False
        '
        'PanelDatosCaseta
        '
        Me.PanelDatosCaseta.BackColor = System.Drawing.Color.White
        Me.PanelDatosCaseta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDatosCaseta.Controls.Add(Me.lblPlazaTexto)
        Me.PanelDatosCaseta.Controls.Add(Me.lblPlazaCobro)
        Me.PanelDatosCaseta.Controls.Add(Me.lblCarrilTexto)
        Me.PanelDatosCaseta.Controls.Add(Me.lblCarril)
        Me.PanelDatosCaseta.Controls.Add(Me.lblTurnoTexto)
        Me.PanelDatosCaseta.Controls.Add(Me.lblTurno)
        Me.PanelDatosCaseta.Controls.Add(Me.lblTituloTurno)
        Me.PanelDatosCaseta.Controls.Add(Me.LblFecHrIni)
        Me.PanelDatosCaseta.Controls.Add(Me.lblFechaCierreTexto)
        Me.PanelDatosCaseta.Controls.Add(Me.lblFechaCierre)
        Me.PanelDatosCaseta.Controls.Add(Me.lblCerradoTurno)
        Me.PanelDatosCaseta.Controls.Add(Me.txtSentido)
        Me.PanelDatosCaseta.Controls.Add(Me.lblModoOperacion)
        Me.PanelDatosCaseta.Controls.Add(Me.BtnReversible)
        Me.PanelDatosCaseta.Controls.Add(Me.lblAlarmaCierre)
        Me.PanelDatosCaseta.Controls.Add(Me.lblCierraTurno)
        Me.PanelDatosCaseta.Controls.Add(Me.Label10)
        Me.PanelDatosCaseta.Controls.Add(Me.lblVersion)
        Me.PanelDatosCaseta.Location = New System.Drawing.Point(702, 50)
        Me.PanelDatosCaseta.Name = "PanelDatosCaseta"
        Me.PanelDatosCaseta.Size = New System.Drawing.Size(320, 188)
        Me.PanelDatosCaseta.TabIndex = 5
        '
        'lblPlazaTexto
        '
        Me.lblPlazaTexto.Location = New System.Drawing.Point(4, 4)
        Me.lblPlazaTexto.Name = "lblPlazaTexto"
        Me.lblPlazaTexto.Size = New System.Drawing.Size(58, 20)
        Me.lblPlazaTexto.TabIndex = 0
        Me.lblPlazaTexto.Text = "Plaza:"
        '
        'lblPlazaCobro
        '
        Me.lblPlazaCobro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlazaCobro.Location = New System.Drawing.Point(62, 4)
        Me.lblPlazaCobro.Name = "lblPlazaCobro"
        Me.lblPlazaCobro.Size = New System.Drawing.Size(254, 20)
        Me.lblPlazaCobro.TabIndex = 1
        Me.lblPlazaCobro.Text = ""
        '
        'lblCarrilTexto
        '
        Me.lblCarrilTexto.Location = New System.Drawing.Point(4, 26)
        Me.lblCarrilTexto.Name = "lblCarrilTexto"
        Me.lblCarrilTexto.Size = New System.Drawing.Size(58, 20)
        Me.lblCarrilTexto.TabIndex = 2
        Me.lblCarrilTexto.Text = "Carril:"
        '
        'lblCarril
        '
        Me.lblCarril.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCarril.Location = New System.Drawing.Point(62, 26)
        Me.lblCarril.Name = "lblCarril"
        Me.lblCarril.Size = New System.Drawing.Size(100, 20)
        Me.lblCarril.TabIndex = 3
        Me.lblCarril.Text = ""
        '
        'lblTurnoTexto
        '
        Me.lblTurnoTexto.Location = New System.Drawing.Point(166, 26)
        Me.lblTurnoTexto.Name = "lblTurnoTexto"
        Me.lblTurnoTexto.Size = New System.Drawing.Size(50, 20)
        Me.lblTurnoTexto.TabIndex = 4
        Me.lblTurnoTexto.Text = "Turno:"
        '
        'lblTurno
        '
        Me.lblTurno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTurno.Location = New System.Drawing.Point(216, 26)
        Me.lblTurno.Name = "lblTurno"
        Me.lblTurno.Size = New System.Drawing.Size(100, 20)
        Me.lblTurno.TabIndex = 5
        Me.lblTurno.Text = ""
        '
        'lblTituloTurno
        '
        Me.lblTituloTurno.Location = New System.Drawing.Point(4, 48)
        Me.lblTituloTurno.Name = "lblTituloTurno"
        Me.lblTituloTurno.Size = New System.Drawing.Size(96, 20)
        Me.lblTituloTurno.TabIndex = 6
        Me.lblTituloTurno.Text = "Inicio turno:"
        '
        'LblFecHrIni
        '
        Me.LblFecHrIni.Location = New System.Drawing.Point(100, 48)
        Me.LblFecHrIni.Name = "LblFecHrIni"
        Me.LblFecHrIni.Size = New System.Drawing.Size(216, 20)
        Me.LblFecHrIni.TabIndex = 7
        Me.LblFecHrIni.Text = ""
        '
        'lblFechaCierreTexto
        '
        Me.lblFechaCierreTexto.Location = New System.Drawing.Point(4, 70)
        Me.lblFechaCierreTexto.Name = "lblFechaCierreTexto"
        Me.lblFechaCierreTexto.Size = New System.Drawing.Size(96, 20)
        Me.lblFechaCierreTexto.TabIndex = 8
        Me.lblFechaCierreTexto.Text = ""
        '
        'lblFechaCierre
        '
        Me.lblFechaCierre.Location = New System.Drawing.Point(100, 70)
        Me.lblFechaCierre.Name = "lblFechaCierre"
        Me.lblFechaCierre.Size = New System.Drawing.Size(216, 20)
        Me.lblFechaCierre.TabIndex = 9
        Me.lblFechaCierre.Text = ""
        '
        'lblCerradoTurno
        '
        Me.lblCerradoTurno.Location = New System.Drawing.Point(176, 168)
        Me.lblCerradoTurno.Name = "lblCerradoTurno"
        Me.lblCerradoTurno.Size = New System.Drawing.Size(140, 16)
        Me.lblCerradoTurno.TabIndex = 10
        Me.lblCerradoTurno.Text = ""
        '
        'txtSentido
        '
        Me.txtSentido.BackColor = System.Drawing.Color.White
        Me.txtSentido.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSentido.Location = New System.Drawing.Point(4, 92)
        Me.txtSentido.Multiline = True
        Me.txtSentido.Name = "txtSentido"
        Me.txtSentido.ReadOnly = True
        Me.txtSentido.Size = New System.Drawing.Size(96, 36)
        Me.txtSentido.TabIndex = 11
        '
        'lblModoOperacion
        '
        Me.lblModoOperacion.Location = New System.Drawing.Point(100, 92)
        Me.lblModoOperacion.Name = "lblModoOperacion"
        Me.lblModoOperacion.Size = New System.Drawing.Size(110, 36)
        Me.lblModoOperacion.TabIndex = 12
        Me.lblModoOperacion.Text = ""
        Me.lblModoOperacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnReversible
        '
        Me.BtnReversible.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnReversible.Location = New System.Drawing.Point(212, 90)
        Me.BtnReversible.Name = "BtnReversible"
        Me.BtnReversible.Size = New System.Drawing.Size(104, 40)
        Me.BtnReversible.TabIndex = 13
        Me.BtnReversible.Text = "Cambiar a Reversible"
        Me.BtnReversible.UseVisualStyleBackColor = True
        '
        'lblAlarmaCierre
        '
        Me.lblAlarmaCierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmaCierre.ForeColor = System.Drawing.Color.Red
        Me.lblAlarmaCierre.Location = New System.Drawing.Point(4, 132)
        Me.lblAlarmaCierre.Name = "lblAlarmaCierre"
        Me.lblAlarmaCierre.Size = New System.Drawing.Size(312, 18)
        Me.lblAlarmaCierre.TabIndex = 14
        Me.lblAlarmaCierre.Text = ""
        '
        'lblCierraTurno
        '
        Me.lblCierraTurno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCierraTurno.ForeColor = System.Drawing.Color.Red
        Me.lblCierraTurno.Location = New System.Drawing.Point(4, 132)
        Me.lblCierraTurno.Name = "lblCierraTurno"
        Me.lblCierraTurno.Size = New System.Drawing.Size(312, 34)
        Me.lblCierraTurno.TabIndex = 15
        Me.lblCierraTurno.Text = ""
        Me.lblCierraTurno.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 16)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Versión:"
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(54, 168)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(120, 16)
        Me.lblVersion.TabIndex = 17
        Me.lblVersion.Text = ""
        '
        'PanelDispositivos
        '
        Me.PanelDispositivos.BackColor = System.Drawing.Color.White
        Me.PanelDispositivos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDispositivos.Controls.Add(Me.lblDispositivo)
        Me.PanelDispositivos.Controls.Add(Me.PictureImpresora)
        Me.PanelDispositivos.Controls.Add(Me.PictureRed)
        Me.PanelDispositivos.Controls.Add(Me.PictureReplicador)
        Me.PanelDispositivos.Controls.Add(Me.PictureCamara)
        Me.PanelDispositivos.Controls.Add(Me.PictureTelepeaje)
        Me.PanelDispositivos.Controls.Add(Me.PictureIconoPlaca)
        Me.PanelDispositivos.Controls.Add(Me.PictureNFC)
        Me.PanelDispositivos.Controls.Add(Me.PictureSemaforo)
        Me.PanelDispositivos.Controls.Add(Me.PicturePisoActivo)
        Me.PanelDispositivos.Controls.Add(Me.PicturePisoApagado)
        Me.PanelDispositivos.Controls.Add(Me.PictureTarjetaActivo)
        Me.PanelDispositivos.Controls.Add(Me.PictureTarjetaApagado)
        Me.PanelDispositivos.Controls.Add(Me.PictureMarquesina)
        Me.PanelDispositivos.Controls.Add(Me.PictureOperacion)
        Me.PanelDispositivos.Controls.Add(Me.PictureOperacionPos)
        Me.PanelDispositivos.Controls.Add(Me.PictureMantenimiento)
        Me.PanelDispositivos.Controls.Add(Me.PictureAdministracion)
        Me.PanelDispositivos.Controls.Add(Me.PicturePruebas)
        Me.PanelDispositivos.Controls.Add(Me.PictureMostrarBarrera)
        Me.PanelDispositivos.Controls.Add(Me.PictureBajaBarrera)
        Me.PanelDispositivos.Controls.Add(Me.PictureBajaBarreraPos)
        Me.PanelDispositivos.Controls.Add(Me.pictureFondo)
        Me.PanelDispositivos.Controls.Add(Me.PictureBox1)
        Me.PanelDispositivos.Controls.Add(Me.PictureBox4)
        Me.PanelDispositivos.Controls.Add(Me.lblCola)
        Me.PanelDispositivos.Controls.Add(Me.lblAlarmaLoop)
        Me.PanelDispositivos.Controls.Add(Me.lblAlarmaBarrera)
        Me.PanelDispositivos.Controls.Add(Me.lblAlarmaCortina)
        Me.PanelDispositivos.Controls.Add(Me.lblAlarmaEnergia)
        Me.PanelDispositivos.Controls.Add(Me.lblAlarmaDisplay)
        Me.PanelDispositivos.Controls.Add(Me.lblTPV)
        Me.PanelDispositivos.Controls.Add(Me.lblEstatusReplicacionAforo)
        Me.PanelDispositivos.Controls.Add(Me.lblEventosPorEnviar)
        Me.PanelDispositivos.Controls.Add(Me.lblPendienteAforoTemporal)
        Me.PanelDispositivos.Controls.Add(Me.txtEstatusTransacciones2)
        Me.PanelDispositivos.Location = New System.Drawing.Point(702, 240)
        Me.PanelDispositivos.Name = "PanelDispositivos"
        Me.PanelDispositivos.Size = New System.Drawing.Size(320, 206)
        Me.PanelDispositivos.TabIndex = 6
        '
        'lblDispositivo
        '
        Me.lblDispositivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositivo.Location = New System.Drawing.Point(2, 2)
        Me.lblDispositivo.Name = "lblDispositivo"
        Me.lblDispositivo.Size = New System.Drawing.Size(314, 18)
        Me.lblDispositivo.TabIndex = 0
        Me.lblDispositivo.Text = "Dispositivos"
        '
        'PictureImpresora
        '
        Me.PictureImpresora.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureImpresora.Location = New System.Drawing.Point(4, 22)
        Me.PictureImpresora.Name = "PictureImpresora"
        Me.PictureImpresora.Size = New System.Drawing.Size(36, 36)
        Me.PictureImpresora.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureImpresora.TabIndex = 1
        Me.PictureImpresora.TabStop = False
        '
        'PictureRed
        '
        Me.PictureRed.Location = New System.Drawing.Point(43, 22)
        Me.PictureRed.Name = "PictureRed"
        Me.PictureRed.Size = New System.Drawing.Size(36, 36)
        Me.PictureRed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureRed.TabIndex = 2
        Me.PictureRed.TabStop = False
        '
        'PictureReplicador
        '
        Me.PictureReplicador.Location = New System.Drawing.Point(82, 22)
        Me.PictureReplicador.Name = "PictureReplicador"
        Me.PictureReplicador.Size = New System.Drawing.Size(36, 36)
        Me.PictureReplicador.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureReplicador.TabIndex = 3
        Me.PictureReplicador.TabStop = False
        '
        'PictureCamara
        '
        Me.PictureCamara.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureCamara.Location = New System.Drawing.Point(121, 22)
        Me.PictureCamara.Name = "PictureCamara"
        Me.PictureCamara.Size = New System.Drawing.Size(36, 36)
        Me.PictureCamara.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureCamara.TabIndex = 4
        Me.PictureCamara.TabStop = False
        '
        'PictureTelepeaje
        '
        Me.PictureTelepeaje.Location = New System.Drawing.Point(160, 22)
        Me.PictureTelepeaje.Name = "PictureTelepeaje"
        Me.PictureTelepeaje.Size = New System.Drawing.Size(36, 36)
        Me.PictureTelepeaje.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureTelepeaje.TabIndex = 5
        Me.PictureTelepeaje.TabStop = False
        '
        'PictureIconoPlaca
        '
        Me.PictureIconoPlaca.Location = New System.Drawing.Point(199, 22)
        Me.PictureIconoPlaca.Name = "PictureIconoPlaca"
        Me.PictureIconoPlaca.Size = New System.Drawing.Size(36, 36)
        Me.PictureIconoPlaca.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureIconoPlaca.TabIndex = 6
        Me.PictureIconoPlaca.TabStop = False
        '
        'PictureNFC
        '
        Me.PictureNFC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureNFC.Location = New System.Drawing.Point(238, 22)
        Me.PictureNFC.Name = "PictureNFC"
        Me.PictureNFC.Size = New System.Drawing.Size(36, 36)
        Me.PictureNFC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureNFC.TabIndex = 7
        Me.PictureNFC.TabStop = False
        '
        'PictureSemaforo
        '
        Me.PictureSemaforo.Location = New System.Drawing.Point(277, 22)
        Me.PictureSemaforo.Name = "PictureSemaforo"
        Me.PictureSemaforo.Size = New System.Drawing.Size(36, 36)
        Me.PictureSemaforo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureSemaforo.TabIndex = 8
        Me.PictureSemaforo.TabStop = False
        '
        'PicturePisoActivo
        '
        Me.PicturePisoActivo.BackColor = System.Drawing.Color.Green
        Me.PicturePisoActivo.Location = New System.Drawing.Point(4, 62)
        Me.PicturePisoActivo.Name = "PicturePisoActivo"
        Me.PicturePisoActivo.Size = New System.Drawing.Size(36, 36)
        Me.PicturePisoActivo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicturePisoActivo.TabIndex = 9
        Me.PicturePisoActivo.TabStop = False
        Me.PicturePisoActivo.Visible = False
        '
        'PicturePisoApagado
        '
        Me.PicturePisoApagado.BackColor = System.Drawing.Color.Red
        Me.PicturePisoApagado.Location = New System.Drawing.Point(4, 62)
        Me.PicturePisoApagado.Name = "PicturePisoApagado"
        Me.PicturePisoApagado.Size = New System.Drawing.Size(36, 36)
        Me.PicturePisoApagado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicturePisoApagado.TabIndex = 10
        Me.PicturePisoApagado.TabStop = False
        '
        'PictureTarjetaActivo
        '
        Me.PictureTarjetaActivo.BackColor = System.Drawing.Color.Green
        Me.PictureTarjetaActivo.Location = New System.Drawing.Point(43, 62)
        Me.PictureTarjetaActivo.Name = "PictureTarjetaActivo"
        Me.PictureTarjetaActivo.Size = New System.Drawing.Size(36, 36)
        Me.PictureTarjetaActivo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureTarjetaActivo.TabIndex = 11
        Me.PictureTarjetaActivo.TabStop = False
        Me.PictureTarjetaActivo.Visible = False
        '
        'PictureTarjetaApagado
        '
        Me.PictureTarjetaApagado.BackColor = System.Drawing.Color.Red
        Me.PictureTarjetaApagado.Location = New System.Drawing.Point(43, 62)
        Me.PictureTarjetaApagado.Name = "PictureTarjetaApagado"
        Me.PictureTarjetaApagado.Size = New System.Drawing.Size(36, 36)
        Me.PictureTarjetaApagado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureTarjetaApagado.TabIndex = 12
        Me.PictureTarjetaApagado.TabStop = False
        '
        'PictureMarquesina
        '
        Me.PictureMarquesina.Location = New System.Drawing.Point(82, 62)
        Me.PictureMarquesina.Name = "PictureMarquesina"
        Me.PictureMarquesina.Size = New System.Drawing.Size(36, 36)
        Me.PictureMarquesina.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureMarquesina.TabIndex = 13
        Me.PictureMarquesina.TabStop = False
        '
        'PictureOperacion
        '
        Me.PictureOperacion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureOperacion.Location = New System.Drawing.Point(121, 62)
        Me.PictureOperacion.Name = "PictureOperacion"
        Me.PictureOperacion.Size = New System.Drawing.Size(36, 36)
        Me.PictureOperacion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureOperacion.TabIndex = 14
        Me.PictureOperacion.TabStop = False
        '
        'PictureOperacionPos
        '
        Me.PictureOperacionPos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureOperacionPos.Location = New System.Drawing.Point(160, 62)
        Me.PictureOperacionPos.Name = "PictureOperacionPos"
        Me.PictureOperacionPos.Size = New System.Drawing.Size(36, 36)
        Me.PictureOperacionPos.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureOperacionPos.TabIndex = 15
        Me.PictureOperacionPos.TabStop = False
        '
        'PictureMantenimiento
        '
        Me.PictureMantenimiento.BackColor = System.Drawing.Color.Orange
        Me.PictureMantenimiento.Location = New System.Drawing.Point(199, 62)
        Me.PictureMantenimiento.Name = "PictureMantenimiento"
        Me.PictureMantenimiento.Size = New System.Drawing.Size(36, 36)
        Me.PictureMantenimiento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureMantenimiento.TabIndex = 16
        Me.PictureMantenimiento.TabStop = False
        Me.PictureMantenimiento.Visible = False
        '
        'PictureAdministracion
        '
        Me.PictureAdministracion.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureAdministracion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureAdministracion.Location = New System.Drawing.Point(238, 62)
        Me.PictureAdministracion.Name = "PictureAdministracion"
        Me.PictureAdministracion.Size = New System.Drawing.Size(36, 36)
        Me.PictureAdministracion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureAdministracion.TabIndex = 17
        Me.PictureAdministracion.TabStop = False
        '
        'PicturePruebas
        '
        Me.PicturePruebas.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PicturePruebas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicturePruebas.Location = New System.Drawing.Point(277, 62)
        Me.PicturePruebas.Name = "PicturePruebas"
        Me.PicturePruebas.Size = New System.Drawing.Size(36, 36)
        Me.PicturePruebas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicturePruebas.TabIndex = 18
        Me.PicturePruebas.TabStop = False
        '
        'PictureMostrarBarrera
        '
        Me.PictureMostrarBarrera.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureMostrarBarrera.Location = New System.Drawing.Point(4, 102)
        Me.PictureMostrarBarrera.Name = "PictureMostrarBarrera"
        Me.PictureMostrarBarrera.Size = New System.Drawing.Size(36, 36)
        Me.PictureMostrarBarrera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureMostrarBarrera.TabIndex = 19
        Me.PictureMostrarBarrera.TabStop = False
        '
        'PictureBajaBarrera
        '
        Me.PictureBajaBarrera.BackColor = System.Drawing.Color.Red
        Me.PictureBajaBarrera.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBajaBarrera.Location = New System.Drawing.Point(43, 102)
        Me.PictureBajaBarrera.Name = "PictureBajaBarrera"
        Me.PictureBajaBarrera.Size = New System.Drawing.Size(36, 36)
        Me.PictureBajaBarrera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBajaBarrera.TabIndex = 20
        Me.PictureBajaBarrera.TabStop = False
        Me.PictureBajaBarrera.Visible = False
        '
        'PictureBajaBarreraPos
        '
        Me.PictureBajaBarreraPos.BackColor = System.Drawing.Color.Red
        Me.PictureBajaBarreraPos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBajaBarreraPos.Location = New System.Drawing.Point(82, 102)
        Me.PictureBajaBarreraPos.Name = "PictureBajaBarreraPos"
        Me.PictureBajaBarreraPos.Size = New System.Drawing.Size(36, 36)
        Me.PictureBajaBarreraPos.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBajaBarreraPos.TabIndex = 21
        Me.PictureBajaBarreraPos.TabStop = False
        Me.PictureBajaBarreraPos.Visible = False
        '
        'pictureFondo
        '
        Me.pictureFondo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pictureFondo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pictureFondo.Location = New System.Drawing.Point(121, 102)
        Me.pictureFondo.Name = "pictureFondo"
        Me.pictureFondo.Size = New System.Drawing.Size(36, 36)
        Me.pictureFondo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pictureFondo.TabIndex = 22
        Me.pictureFondo.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(160, 102)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(199, 102)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox4.TabIndex = 24
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'lblCola
        '
        Me.lblCola.Location = New System.Drawing.Point(160, 102)
        Me.lblCola.Name = "lblCola"
        Me.lblCola.Size = New System.Drawing.Size(156, 36)
        Me.lblCola.TabIndex = 25
        Me.lblCola.Text = ""
        '
        'lblAlarmaLoop
        '
        Me.lblAlarmaLoop.BackColor = System.Drawing.Color.Green
        Me.lblAlarmaLoop.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmaLoop.ForeColor = System.Drawing.Color.White
        Me.lblAlarmaLoop.Location = New System.Drawing.Point(4, 142)
        Me.lblAlarmaLoop.Name = "lblAlarmaLoop"
        Me.lblAlarmaLoop.Size = New System.Drawing.Size(50, 20)
        Me.lblAlarmaLoop.TabIndex = 26
        Me.lblAlarmaLoop.Text = "LOOP"
        Me.lblAlarmaLoop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAlarmaBarrera
        '
        Me.lblAlarmaBarrera.BackColor = System.Drawing.Color.Green
        Me.lblAlarmaBarrera.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmaBarrera.ForeColor = System.Drawing.Color.White
        Me.lblAlarmaBarrera.Location = New System.Drawing.Point(56, 142)
        Me.lblAlarmaBarrera.Name = "lblAlarmaBarrera"
        Me.lblAlarmaBarrera.Size = New System.Drawing.Size(50, 20)
        Me.lblAlarmaBarrera.TabIndex = 27
        Me.lblAlarmaBarrera.Text = "BARRERA"
        Me.lblAlarmaBarrera.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAlarmaCortina
        '
        Me.lblAlarmaCortina.BackColor = System.Drawing.Color.Green
        Me.lblAlarmaCortina.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmaCortina.ForeColor = System.Drawing.Color.White
        Me.lblAlarmaCortina.Location = New System.Drawing.Point(108, 142)
        Me.lblAlarmaCortina.Name = "lblAlarmaCortina"
        Me.lblAlarmaCortina.Size = New System.Drawing.Size(50, 20)
        Me.lblAlarmaCortina.TabIndex = 28
        Me.lblAlarmaCortina.Text = "CORTINA"
        Me.lblAlarmaCortina.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAlarmaEnergia
        '
        Me.lblAlarmaEnergia.BackColor = System.Drawing.Color.Green
        Me.lblAlarmaEnergia.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmaEnergia.ForeColor = System.Drawing.Color.White
        Me.lblAlarmaEnergia.Location = New System.Drawing.Point(160, 142)
        Me.lblAlarmaEnergia.Name = "lblAlarmaEnergia"
        Me.lblAlarmaEnergia.Size = New System.Drawing.Size(50, 20)
        Me.lblAlarmaEnergia.TabIndex = 29
        Me.lblAlarmaEnergia.Text = "ENERGÍA"
        Me.lblAlarmaEnergia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAlarmaDisplay
        '
        Me.lblAlarmaDisplay.BackColor = System.Drawing.Color.Green
        Me.lblAlarmaDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlarmaDisplay.ForeColor = System.Drawing.Color.White
        Me.lblAlarmaDisplay.Location = New System.Drawing.Point(212, 142)
        Me.lblAlarmaDisplay.Name = "lblAlarmaDisplay"
        Me.lblAlarmaDisplay.Size = New System.Drawing.Size(50, 20)
        Me.lblAlarmaDisplay.TabIndex = 30
        Me.lblAlarmaDisplay.Text = "DISPLAY"
        Me.lblAlarmaDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTPV
        '
        Me.lblTPV.BackColor = System.Drawing.Color.Green
        Me.lblTPV.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTPV.ForeColor = System.Drawing.Color.White
        Me.lblTPV.Location = New System.Drawing.Point(264, 142)
        Me.lblTPV.Name = "lblTPV"
        Me.lblTPV.Size = New System.Drawing.Size(50, 20)
        Me.lblTPV.TabIndex = 31
        Me.lblTPV.Text = "TPV"
        Me.lblTPV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEstatusReplicacionAforo
        '
        Me.lblEstatusReplicacionAforo.Location = New System.Drawing.Point(4, 164)
        Me.lblEstatusReplicacionAforo.Name = "lblEstatusReplicacionAforo"
        Me.lblEstatusReplicacionAforo.Size = New System.Drawing.Size(120, 18)
        Me.lblEstatusReplicacionAforo.TabIndex = 32
        Me.lblEstatusReplicacionAforo.Text = ""
        '
        'lblEventosPorEnviar
        '
        Me.lblEventosPorEnviar.Location = New System.Drawing.Point(128, 164)
        Me.lblEventosPorEnviar.Name = "lblEventosPorEnviar"
        Me.lblEventosPorEnviar.Size = New System.Drawing.Size(60, 18)
        Me.lblEventosPorEnviar.TabIndex = 33
        Me.lblEventosPorEnviar.Text = "0"
        '
        'lblPendienteAforoTemporal
        '
        Me.lblPendienteAforoTemporal.Location = New System.Drawing.Point(192, 164)
        Me.lblPendienteAforoTemporal.Name = "lblPendienteAforoTemporal"
        Me.lblPendienteAforoTemporal.Size = New System.Drawing.Size(60, 18)
        Me.lblPendienteAforoTemporal.TabIndex = 34
        Me.lblPendienteAforoTemporal.Text = ""
        '
        'txtEstatusTransacciones2
        '
        Me.txtEstatusTransacciones2.BackColor = System.Drawing.Color.White
        Me.txtEstatusTransacciones2.Location = New System.Drawing.Point(4, 184)
        Me.txtEstatusTransacciones2.Name = "txtEstatusTransacciones2"
        Me.txtEstatusTransacciones2.ReadOnly = True
        Me.txtEstatusTransacciones2.Size = New System.Drawing.Size(312, 20)
        Me.txtEstatusTransacciones2.TabIndex = 35
        '
        'PanelDisplayTag
        '
        Me.PanelDisplayTag.Controls.Add(Me.PanelDisplay)
        Me.PanelDisplayTag.Controls.Add(Me.lblLecturaNFC)
        Me.PanelDisplayTag.Controls.Add(Me.PictureDisplayLCd)
        Me.PanelDisplayTag.Location = New System.Drawing.Point(702, 448)
        Me.PanelDisplayTag.Name = "PanelDisplayTag"
        Me.PanelDisplayTag.Size = New System.Drawing.Size(320, 70)
        Me.PanelDisplayTag.TabIndex = 7
        '
        'PanelDisplay
        '
        Me.PanelDisplay.BackColor = System.Drawing.Color.Black
        Me.PanelDisplay.Controls.Add(Me.lblNuevoDisplay)
        Me.PanelDisplay.Location = New System.Drawing.Point(0, 0)
        Me.PanelDisplay.Name = "PanelDisplay"
        Me.PanelDisplay.Size = New System.Drawing.Size(320, 70)
        Me.PanelDisplay.TabIndex = 0
        '
        'lblNuevoDisplay
        '
        Me.lblNuevoDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNuevoDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNuevoDisplay.ForeColor = System.Drawing.Color.Yellow
        Me.lblNuevoDisplay.Name = "lblNuevoDisplay"
        Me.lblNuevoDisplay.Size = New System.Drawing.Size(320, 70)
        Me.lblNuevoDisplay.TabIndex = 0
        Me.lblNuevoDisplay.Text = ""
        Me.lblNuevoDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLecturaNFC
        '
        Me.lblLecturaNFC.BackColor = System.Drawing.Color.Black
        Me.lblLecturaNFC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLecturaNFC.ForeColor = System.Drawing.Color.Yellow
        Me.lblLecturaNFC.Location = New System.Drawing.Point(0, 0)
        Me.lblLecturaNFC.Multiline = True
        Me.lblLecturaNFC.Name = "lblLecturaNFC"
        Me.lblLecturaNFC.ReadOnly = True
        Me.lblLecturaNFC.Size = New System.Drawing.Size(320, 70)
        Me.lblLecturaNFC.TabIndex = 1
        '
        'PictureDisplayLCd
        '
        Me.PictureDisplayLCd.Location = New System.Drawing.Point(0, 0)
        Me.PictureDisplayLCd.Name = "PictureDisplayLCd"
        Me.PictureDisplayLCd.Size = New System.Drawing.Size(320, 70)
        Me.PictureDisplayLCd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureDisplayLCd.TabIndex = 2
        Me.PictureDisplayLCd.TabStop = False
        '
        'PanelConfiguracion2
        '
        Me.PanelConfiguracion2.BackColor = System.Drawing.Color.White
        Me.PanelConfiguracion2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelConfiguracion2.Controls.Add(Me.btnCorte)
        Me.PanelConfiguracion2.Controls.Add(Me.btnConfiguracion)
        Me.PanelConfiguracion2.Controls.Add(Me.btnIncidencias)
        Me.PanelConfiguracion2.Controls.Add(Me.btnBloquear)
        Me.PanelConfiguracion2.Controls.Add(Me.Label12)
        Me.PanelConfiguracion2.Location = New System.Drawing.Point(702, 520)
        Me.PanelConfiguracion2.Name = "PanelConfiguracion2"
        Me.PanelConfiguracion2.Size = New System.Drawing.Size(320, 96)
        Me.PanelConfiguracion2.TabIndex = 8
        '
        'btnCorte
        '
        Me.btnCorte.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCorte.Location = New System.Drawing.Point(4, 4)
        Me.btnCorte.Name = "btnCorte"
        Me.btnCorte.Size = New System.Drawing.Size(154, 42)
        Me.btnCorte.TabIndex = 0
        Me.btnCorte.Text = "Corte"
        Me.btnCorte.UseVisualStyleBackColor = True
        '
        'btnConfiguracion
        '
        Me.btnConfiguracion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfiguracion.Location = New System.Drawing.Point(162, 4)
        Me.btnConfiguracion.Name = "btnConfiguracion"
        Me.btnConfiguracion.Size = New System.Drawing.Size(154, 42)
        Me.btnConfiguracion.TabIndex = 1
        Me.btnConfiguracion.Text = "Configuración"
        Me.btnConfiguracion.UseVisualStyleBackColor = True
        '
        'btnIncidencias
        '
        Me.btnIncidencias.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncidencias.Location = New System.Drawing.Point(4, 50)
        Me.btnIncidencias.Name = "btnIncidencias"
        Me.btnIncidencias.Size = New System.Drawing.Size(154, 42)
        Me.btnIncidencias.TabIndex = 2
        Me.btnIncidencias.Text = "Incidencias"
        Me.btnIncidencias.UseVisualStyleBackColor = True
        '
        'btnBloquear
        '
        Me.btnBloquear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBloquear.Location = New System.Drawing.Point(162, 50)
        Me.btnBloquear.Name = "btnBloquear"
        Me.btnBloquear.Size = New System.Drawing.Size(154, 42)
        Me.btnBloquear.TabIndex = 3
        Me.btnBloquear.Text = "Bloquear"
        Me.btnBloquear.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(4, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(154, 42)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Incidencias"
        Me.Label12.Visible = False
        '
        'PanelPlaca
        '
        Me.PanelPlaca.BackColor = System.Drawing.Color.White
        Me.PanelPlaca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPlaca.Controls.Add(Me.PicturePlaca)
        Me.PanelPlaca.Controls.Add(Me.lblPlacas)
        Me.PanelPlaca.Controls.Add(Me.dgvPlcas)
        Me.PanelPlaca.Location = New System.Drawing.Point(702, 618)
        Me.PanelPlaca.Name = "PanelPlaca"
        Me.PanelPlaca.Size = New System.Drawing.Size(320, 148)
        Me.PanelPlaca.TabIndex = 9
        '
        'PicturePlaca
        '
        Me.PicturePlaca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicturePlaca.Location = New System.Drawing.Point(2, 2)
        Me.PicturePlaca.Name = "PicturePlaca"
        Me.PicturePlaca.Size = New System.Drawing.Size(150, 100)
        Me.PicturePlaca.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicturePlaca.TabIndex = 0
        Me.PicturePlaca.TabStop = False
        '
        'lblPlacas
        '
        Me.lblPlacas.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlacas.Location = New System.Drawing.Point(2, 106)
        Me.lblPlacas.Name = "lblPlacas"
        Me.lblPlacas.Size = New System.Drawing.Size(150, 36)
        Me.lblPlacas.TabIndex = 1
        Me.lblPlacas.Text = ""
        Me.lblPlacas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvPlcas
        '
        Me.dgvPlcas.AllowUserToAddRows = False
        Me.dgvPlcas.AllowUserToDeleteRows = False
        Me.dgvPlcas.BackgroundColor = System.Drawing.Color.White
        Me.dgvPlcas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPlcas.Location = New System.Drawing.Point(156, 2)
        Me.dgvPlcas.Name = "dgvPlcas"
        Me.dgvPlcas.ReadOnly = True
        Me.dgvPlcas.RowHeadersVisible = False
        Me.dgvPlcas.Size = New System.Drawing.Size(160, 142)
        Me.dgvPlcas.TabIndex = 2
        Me.dgvPlcas.Visible = False
        '
        'PanelTitulo
        '
        Me.PanelTitulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.PanelTitulo.Controls.Add(Me.PictureLogo)
        Me.PanelTitulo.Controls.Add(Me.Label4)
        Me.PanelTitulo.Controls.Add(Me.lblOperador)
        Me.PanelTitulo.Controls.Add(Me.lblTipoOperacion)
        Me.PanelTitulo.Controls.Add(Me.Label1)
        Me.PanelTitulo.Controls.Add(Me.lblFolio)
        Me.PanelTitulo.Controls.Add(Me.Label2)
        Me.PanelTitulo.Controls.Add(Me.lblSecuencial)
        Me.PanelTitulo.Controls.Add(Me.PanelBateria)
        Me.PanelTitulo.Controls.Add(Me.lblFechaSistema)
        Me.PanelTitulo.Controls.Add(Me.lblHora)
        Me.PanelTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelTitulo.ForeColor = System.Drawing.Color.White
        Me.PanelTitulo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitulo.Name = "PanelTitulo"
        Me.PanelTitulo.Size = New System.Drawing.Size(1024, 48)
        Me.PanelTitulo.TabIndex = 10
        '
        'PictureLogo
        '
        Me.PictureLogo.Location = New System.Drawing.Point(4, 4)
        Me.PictureLogo.Name = "PictureLogo"
        Me.PictureLogo.Size = New System.Drawing.Size(40, 40)
        Me.PictureLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureLogo.TabIndex = 0
        Me.PictureLogo.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(48, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(250, 22)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Carril de cobro"
        '
        'lblOperador
        '
        Me.lblOperador.Location = New System.Drawing.Point(48, 25)
        Me.lblOperador.Name = "lblOperador"
        Me.lblOperador.Size = New System.Drawing.Size(250, 20)
        Me.lblOperador.TabIndex = 2
        Me.lblOperador.Text = ""
        '
        'lblTipoOperacion
        '
        Me.lblTipoOperacion.Location = New System.Drawing.Point(302, 2)
        Me.lblTipoOperacion.Name = "lblTipoOperacion"
        Me.lblTipoOperacion.Size = New System.Drawing.Size(200, 22)
        Me.lblTipoOperacion.TabIndex = 3
        Me.lblTipoOperacion.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(302, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Folio:"
        '
        'lblFolio
        '
        Me.lblFolio.Location = New System.Drawing.Point(346, 25)
        Me.lblFolio.Name = "lblFolio"
        Me.lblFolio.Size = New System.Drawing.Size(64, 20)
        Me.lblFolio.TabIndex = 5
        Me.lblFolio.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(412, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Sec.:"
        '
        'lblSecuencial
        '
        Me.lblSecuencial.Location = New System.Drawing.Point(448, 25)
        Me.lblSecuencial.Name = "lblSecuencial"
        Me.lblSecuencial.Size = New System.Drawing.Size(56, 20)
        Me.lblSecuencial.TabIndex = 7
        Me.lblSecuencial.Text = ""
        '
        'PanelBateria
        '
        Me.PanelBateria.Controls.Add(Me.PictureBateria)
        Me.PanelBateria.Controls.Add(Me.lblEstatusCarga)
        Me.PanelBateria.Controls.Add(Me.lblPorcentajeBateria)
        Me.PanelBateria.Controls.Add(Me.lblMinutos)
        Me.PanelBateria.Controls.Add(Me.progressBarBateria)
        Me.PanelBateria.Location = New System.Drawing.Point(508, 2)
        Me.PanelBateria.Name = "PanelBateria"
        Me.PanelBateria.Size = New System.Drawing.Size(246, 44)
        Me.PanelBateria.TabIndex = 8
        Me.PanelBateria.Visible = False
        '
        'PictureBateria
        '
        Me.PictureBateria.Location = New System.Drawing.Point(2, 2)
        Me.PictureBateria.Name = "PictureBateria"
        Me.PictureBateria.Size = New System.Drawing.Size(30, 40)
        Me.PictureBateria.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBateria.TabIndex = 0
        Me.PictureBateria.TabStop = False
        '
        'lblEstatusCarga
        '
        Me.lblEstatusCarga.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatusCarga.Location = New System.Drawing.Point(34, 2)
        Me.lblEstatusCarga.Name = "lblEstatusCarga"
        Me.lblEstatusCarga.Size = New System.Drawing.Size(124, 18)
        Me.lblEstatusCarga.TabIndex = 1
        Me.lblEstatusCarga.Text = ""
        '
        'lblPorcentajeBateria
        '
        Me.lblPorcentajeBateria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPorcentajeBateria.Location = New System.Drawing.Point(34, 22)
        Me.lblPorcentajeBateria.Name = "lblPorcentajeBateria"
        Me.lblPorcentajeBateria.Size = New System.Drawing.Size(56, 18)
        Me.lblPorcentajeBateria.TabIndex = 2
        Me.lblPorcentajeBateria.Text = "0 %"
        '
        'lblMinutos
        '
        Me.lblMinutos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinutos.Location = New System.Drawing.Point(92, 22)
        Me.lblMinutos.Name = "lblMinutos"
        Me.lblMinutos.Size = New System.Drawing.Size(100, 18)
        Me.lblMinutos.TabIndex = 3
        Me.lblMinutos.Text = ""
        '
        'progressBarBateria
        '
        Me.progressBarBateria.Location = New System.Drawing.Point(160, 4)
        Me.progressBarBateria.Name = "progressBarBateria"
        Me.progressBarBateria.Size = New System.Drawing.Size(82, 14)
        Me.progressBarBateria.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progressBarBateria.TabIndex = 4
        '
        'lblFechaSistema
        '
        Me.lblFechaSistema.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFechaSistema.Location = New System.Drawing.Point(758, 2)
        Me.lblFechaSistema.Name = "lblFechaSistema"
        Me.lblFechaSistema.Size = New System.Drawing.Size(262, 22)
        Me.lblFechaSistema.TabIndex = 9
        Me.lblFechaSistema.Text = ""
        Me.lblFechaSistema.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHora
        '
        Me.lblHora.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.Location = New System.Drawing.Point(758, 24)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(262, 22)
        Me.lblHora.TabIndex = 10
        Me.lblHora.Text = ""
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmIniciar
        '
        Me.tmIniciar.Interval = 1000
        '
        'tmrTransacciones
        '
        Me.tmrTransacciones.Interval = 1000
        '
        'TimerEstatus
        '
        Me.TimerEstatus.Interval = 1000
        '
        'TmrNFC
        '
        Me.TmrNFC.Interval = 500
        '
        'tmrPlacas
        '
        Me.tmrPlacas.Interval = 1000
        '
        'tmrLectura
        '
        Me.tmrLectura.Interval = 1000
        '
        'tmrPisoPos
        '
        Me.tmrPisoPos.Interval = 200
        '
        'tmrTitula
        '
        Me.tmrTitula.Enabled = True
        Me.tmrTitula.Interval = 500
        '
        'tmrConsula
        '
        Me.tmrConsula.Interval = 200
        '
        'tmSemaforo
        '
        Me.tmSemaforo.Interval = 1000
        '
        'EscuchaTags
        '
        Me.EscuchaTags.Interval = 500
        '
        'tmrSocket
        '
        Me.tmrSocket.Interval = 200
        '
        'tmDE
        '
        Me.tmDE.Interval = 1000
        '
        'tmrEjecutarTLP
        '
        Me.tmrEjecutarTLP.Interval = 1000
        '
        'tmrCorte
        '
        Me.tmrCorte.Interval = 1000
        '
        'tmrLecturasTag
        '
        Me.tmrLecturasTag.Interval = 1000
        '
        'tmrAlarmas
        '
        Me.tmrAlarmas.Interval = 1000
        '
        'tmrEAP
        '
        Me.tmrEAP.Interval = 200
        '
        'tmrPisoEAPSocket
        '
        Me.tmrPisoEAPSocket.Enabled = True
        Me.tmrPisoEAPSocket.Interval = 200
        '
        'tmrActividad
        '
        Me.tmrActividad.Interval = 60000
        '
        'tmrRetitular
        '
        Me.tmrRetitular.Interval = 5000
        '
        'tmrCobrados
        '
        Me.tmrCobrados.Interval = 1000
        '
        'tmrEscuchaTarjeta
        '
        Me.tmrEscuchaTarjeta.Interval = 200
        '
        'tmrEjecutarRHZ
        '
        Me.tmrEjecutarRHZ.Interval = 1000
        '
        'tmrBateria
        '
        Me.tmrBateria.Interval = 5000
        '
        'tmrResetPuertos
        '
        Me.tmrResetPuertos.Interval = 1000
        '
        'frmCarril
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.AxWebWatch23)
        Me.Controls.Add(Me.AxWebWatch24)
        Me.Controls.Add(Me.AxWebWatch21)
        Me.Controls.Add(Me.AxWebWatch22)
        Me.Controls.Add(Me.PanelOperacionCarril)
        Me.Controls.Add(Me.PanelDatosCaseta)
        Me.Controls.Add(Me.PanelDispositivos)
        Me.Controls.Add(Me.PanelDisplayTag)
        Me.Controls.Add(Me.PanelConfiguracion2)
        Me.Controls.Add(Me.PanelPlaca)
        Me.Controls.Add(Me.PanelTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCarril"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Carril"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelOperacionCarril.ResumeLayout(False)
        Me.PanelOperacionCarril.PerformLayout()
        Me.PanelDatosCaseta.ResumeLayout(False)
        Me.PanelDatosCaseta.PerformLayout()
        Me.PanelDispositivos.ResumeLayout(False)
        Me.PanelDispositivos.PerformLayout()
        Me.PanelDisplayTag.ResumeLayout(False)
        Me.PanelDisplayTag.PerformLayout()
        Me.PanelConfiguracion2.ResumeLayout(False)
        Me.PanelPlaca.ResumeLayout(False)
        Me.PanelTitulo.ResumeLayout(False)
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBateria.ResumeLayout(False)
        CType(Me.PictureBateria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMarcacionManual.ResumeLayout(False)
        Me.PanelCola.ResumeLayout(False)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPantalla.ResumeLayout(False)
        Me.PanelPantalla.PerformLayout()
        Me.PanelPagoPre.ResumeLayout(False)
        Me.PanelPagoPre.PerformLayout()
        CType(Me.PictureVehiculoDetectado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groCobro.ResumeLayout(False)
        Me.PanelTecleado.ResumeLayout(False)
        CType(Me.PictureCambio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureDeltePRE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureLimpiarTagManual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBilletes.ResumeLayout(False)
        CType(Me.Picture50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture200, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture500, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1000, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureResaltaTelepeaje, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelReImprimir.ResumeLayout(False)
        CType(Me.PicturePrinter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelValidos.ResumeLayout(False)
        CType(Me.PictureDeleteTel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelInvalidos.ResumeLayout(False)
        Me.PanelFoto.ResumeLayout(False)
        CType(Me.PictureViejoFoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureNuevo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAforo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureImpresora, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureReplicador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureCamara, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureTelepeaje, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureIconoPlaca, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureNFC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureSemaforo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePisoActivo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePisoApagado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureTarjetaActivo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureTarjetaApagado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureMarquesina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureOperacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureOperacionPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureMantenimiento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureAdministracion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePruebas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureMostrarBarrera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBajaBarrera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBajaBarreraPos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureFondo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDisplay.ResumeLayout(False)
        CType(Me.PictureDisplayLCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePlaca, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPlcas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblOperador As Label
    Friend WithEvents lblFolio As Label
    Friend WithEvents lblSecuencial As Label
    Friend WithEvents lblFechaSistema As Label
    Friend WithEvents tmIniciar As System.Windows.Forms.Timer
    Friend WithEvents PictureImpresora As PictureBox
    Friend WithEvents PictureRed As PictureBox
    Friend WithEvents lblAuto As Label
    Friend WithEvents lblMoto As Label
    Friend WithEvents T02C As Label
    Friend WithEvents TC3 As Label
    Friend WithEvents TC4C As Label
    Friend WithEvents TC5 As Label
    Friend WithEvents TC9 As Label
    Friend WithEvents TC8 As Label
    Friend WithEvents TC7 As Label
    Friend WithEvents TC6 As Label
    Friend WithEvents TB4 As Label
    Friend WithEvents TB3 As Label
    Friend WithEvents TB2 As Label
    Friend WithEvents PanelMarcacionManual As Panel
    Friend WithEvents PanelConfiguracion2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents PanelDispositivos As Panel
    Friend WithEvents lblDispositivo As Label
    Friend WithEvents PanelOperacionCarril As Panel
    Friend WithEvents tmrTransacciones As System.Windows.Forms.Timer
    Friend WithEvents TimerEstatus As System.Windows.Forms.Timer
    Friend WithEvents lblEstatus As TextBox
    Friend WithEvents PanelDisplay As Panel
    Friend WithEvents PictureReplicador As PictureBox
    Friend WithEvents PictureSemaforo As PictureBox
    Friend WithEvents lblHora As Label
    Friend WithEvents PanelTitulo As Panel
    Private WithEvents btnCorte As Button
    Private WithEvents btnConfiguracion As Button
    Private WithEvents btnIncidencias As Button
    Private WithEvents btnBloquear As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TmrNFC As System.Windows.Forms.Timer
    Friend WithEvents lblPlacas As Label
    Friend WithEvents tmrPlacas As System.Windows.Forms.Timer
    Friend WithEvents PicturePlaca As PictureBox
    Friend WithEvents lblLecturaNFC As TextBox
    Friend WithEvents PanelPlaca As Panel
    Friend WithEvents PictureMostrarBarrera As PictureBox
    Friend WithEvents tmrLectura As System.Windows.Forms.Timer
    Friend WithEvents PanelInvalidos As System.Windows.Forms.Panel
    Friend WithEvents lblTagInvalido4 As System.Windows.Forms.Label
    Friend WithEvents lblTagInvalido3 As System.Windows.Forms.Label
    Friend WithEvents lblTagInvalido2 As System.Windows.Forms.Label
    Friend WithEvents lblTagInvalido1 As System.Windows.Forms.Label
    Friend WithEvents lblTagInvalido0 As System.Windows.Forms.Label
    Friend WithEvents PanelValidos As System.Windows.Forms.Panel
    Friend WithEvents PictureDeleteTel As PictureBox
    Friend WithEvents lblTagValido4 As System.Windows.Forms.Label
    Friend WithEvents lblTagValido3 As System.Windows.Forms.Label
    Friend WithEvents lblTagValido2 As System.Windows.Forms.Label
    Friend WithEvents lblTagValido1 As System.Windows.Forms.Label
    Friend WithEvents lblTagValido0 As System.Windows.Forms.Label
    Friend WithEvents lblTipoOperacion As Label
End Class
