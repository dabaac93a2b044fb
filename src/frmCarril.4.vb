' Sets up the toll lane form in one pass. It hides the payment panels, resets images and labels,
' and creates the helper objects the form keeps in its fields. It then loads session, device,
' tariff and shift data, listens for UDP datagrams and starts a background pinpad thread. The
' order matters because later steps read `_sesion` values filled by earlier loaders, and the
' panels come back only after loading ends. A tariff update result of 5 ends the whole process.
Imports Negocio
Imports Negocio.Entidades
Partial Public Class frmCarril
	Inherits Form

	''' <summary>
	''' Payment panels stay disabled from here until loading is done, so no payment can start on a
	''' half-loaded lane.
	''' </summary>
	Private Sub inicializar()

		ActivarPaneles(False)

        ' The sync and NFC images come from the current directory and the others from two levels
        ' above it, so a different working directory makes `Image.FromFile` or `Load` throw here.
        PictureReplicador.Image = Image.FromFile(System.Environment.CurrentDirectory & "\sincroniza.gif")
        PictureRed.Image = Image.FromFile("../../Resources/RedActiva.jpeg")
        PicturePrinter.Image = Image.FromFile("../../Resources/printer.png")
		PictureMostrarBarrera.Image = Image.FromFile("../../Resources/barrier.png")
		PictureMostrarBarrera.Image = Image.FromFile("../../Resources/toll-road.png")
		PictureMostrarBarrera.Image = Image.FromFile("../../Resources/barrier.png")
		PictureMarquesina.Image = Image.FromFile("../../Resources/cerrado.png")

        _ruta = System.Environment.CurrentDirectory() & "\nfcI.png"

        PictureNFC.Load(_ruta)

        MostrarFondo(Color.LightSlateGray)

        MostrarTagManual(False)

		PanelReImprimir.Visible = False

		lblCierraTurno.Visible = False

		lblEstatus.Visible = False

        PictureDeleteTel.Visible = False

		PanelTecleado.Visible = False
        _frmPagoAbierto = False

        ' Both timestamps start at form setup, so any elapsed-time check against them counts from
        ' this moment.
        _fechaInicioReimpresion = Now
        _ultimoEnvioBarreaManual = Now

		lblNumeroTag.Text = String.Empty
		lblmsjTelepeaje.Text = String.Empty
		lblLecturaNFC.Text = String.Empty
        lblPlacas.Text = String.Empty
		lblEstatus.Text = String.Empty
		lblmsjT.Text = String.Empty
		lblNuevoDisplay.Text = String.Empty
        _guardaAforoTemporalDE = False
        lblEstatusReplicacionAforo.Text = String.Empty
        btnInsertar.Text = "Automatico"
        _pagoID = String.Empty

		lblCierraTurno.Text = ""
		lblAlarmaCierre.Text = ""
		lblEstatusTag.Text = ""

		' Each helper field gets a fresh instance before any of the loading calls below run.
		_listaCancelados = New ArrayList


        _dllEncriptadoAforo = New DLLEncriptadoAforo.Boleto

		_tarjeta = New Tarjeta
		_pagoNCF = New PagoNFC
		_pagoRFID = New PagoRFID
        _dllEncripado = New Ensamblado.EncriptadoNFC

		_displayPos = New Display
		_placas = New Negocio.Entidades.Placas

		_dllFolio = New EnsambladoTag.Folio
		_dllVigencia = New EnsambladoTag.Vigencia

		_antena = New Antena
		_firma = New MarcaFirma
		_solicitud = New Solicitud
		_iniLog = New Ini

		_detectadosPRE = New DetectadoPRE
		_detectadosEAP = New DetectadoEAP

		_vista = New VistaCarril(Me)

		_hiloDisplay = New HiloDisplay

		_estaDispositivos = New EstadoDispositivos

		_dispositivo = New Dispositivo

		_dllAIX = New DllAxis.DllTitulacionAIX

		_piso = New Piso

		_pisoEAP = New PisoEAP
		_pisoEAP.IP = False


		_dataSetDetectados = New DataSet

        LimpiarPagoNFC()
        Limpiar()

		EstatusSemaforo("", "Alto")

		' `TBTags` and `TagsInv` each hold five labels, indices 0 to 4, all blanked at start.
		TBTags.AddRange(New Label() {lblTagValido0, lblTagValido1, lblTagValido2, lblTagValido3, lblTagValido4})
		TBTags(0).Text = ""
		TBTags(1).Text = ""
		TBTags(2).Text = ""
		TBTags(3).Text = ""
		TBTags(4).Text = ""

		TagsInv.AddRange(New Label() {lblTagInvalido0, lblTagInvalido1, lblTagInvalido2, lblTagInvalido3, lblTagInvalido4})
		TagsInv(0).Text = ""
		TagsInv(1).Text = ""
		TagsInv(2).Text = ""
		TagsInv(3).Text = ""
		TagsInv(4).Text = ""

		' `_listaImgPre` and `_listaImgNum` each hold seven controls, indices 0 to 6, so both
		' lists have the same length.
		_listaImgPre.AddRange(New PictureBox() {PictureVehiculoDetectado, Picture1, Picture2, Picture3, Picture4, Picture5, Picture6})
        _listaImgPre(0).Image = Nothing
        _listaImgPre(1).Image = Nothing
        _listaImgPre(2).Image = Nothing
        _listaImgPre(3).Image = Nothing
        _listaImgPre(4).Image = Nothing
		_listaImgPre(5).Image = Nothing
		_listaImgPre(6).Image = Nothing

		_listaImgNum.AddRange(New Label() {lbl1, lbl2, lbl3, lbl4, lbl5, lbl6, lbl7})
        _listaImgNum(0).Text = ""
        _listaImgNum(1).Text = ""
        _listaImgNum(2).Text = ""
        _listaImgNum(3).Text = ""
        _listaImgNum(4).Text = ""
		_listaImgNum(5).Text = ""
		_listaImgNum(6).Text = ""

		CargarSecuencia()

        CrearTablaPlacas()
        CrearTablaTelepeaje()

		tmrSocket.Start()

		ValidarDispositivos()

		CargarAntena()

		' These two session flags are copied from form fields before the device and data loaders
		' below run.
		_sesion.TomarFoto = _tomarFoto
		_sesion.EsPeajeCerrado = _esPeajeCerrado

		CargaDispositivos()

		CargarDatosAuditor()

		CargarDatosCarril()

		' `Or` does not short-circuit, but both sides are plain comparisons, so the loading form
		' shows only for caseta 32 or 53.
		If _sesion.CasetaID = 32 Or _sesion.CasetaID = 53 Then
			_frmLoading.Show()
	
		End If


		CargarDetalleTipoPago()
		CargarComisionBancaria()


		EstatusSemaforo("", "Alto")

		If _sesion.ActualizarTarifas Then

			' The remote update is tried only when the session asks for it and the MySQL string is
			' not blank.
			If _cadenaMySQL.Trim.Length > 0 Then

				Dim resultadoActualizarTarifa As Short = ActualizarTarifaRemotoMySQL()

				' A result of 5 shows a critical message, then `End` stops the application at once
				' with no further steps.
				If resultadoActualizarTarifa = 5 Then
					MostrarExcepcion("Carga Tarifa:" & resultadoActualizarTarifa, enmTipoExcepcion.Critico)
					End
				End If
				If resultadoActualizarTarifa = 1 Then
					CargarTarifas()
					ActualizarRemotoBaseLlave()
					ActualizarAlarmaMySQL()
					ActualizarUsuarioRemoto("MYSQL")
				Else
					_sesion.descripcion = "Tarifas no sinronizadas."
					Dim exc = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
					If exc IsNot Nothing Then
						MostrarExcepcion("Guardar Alarma:" & exc.ToString, 2)
					End If
				End If

			End If

		End If


		CargarIniLog()

		CargarDetalleTurno()

		CargarTickts()

		SumaFolio()

		' This runs in every case, so after a result of 1 the tariffs load twice.
		CargarTarifas()

		AbreCierraTurno()

		ContabilizarCobros()

        CargarPdronNFC()
        

        ' The handler is attached after listening starts, and the socket timer is enabled and
        ' started again.
        UDPs.UDP_Listen(20145)
        AddHandler UDPs.DataArrival, AddressOf UDPArrival
        tmrSocket.Enabled = True
		tmrSocket.Start()

		' `Not` binds before `Or`, so a cut starts when the shift is closed or the lane is in
		' maintenance.
		If Not _sesion.TurnoAbierto Or _sesion.EnMantenimiento Then
			IniciarCorte("", False)
		End If

        InicializarTimerReplicacion()

        ' The background switches from slate gray to this color to show that loading has finished.
        Dim colorFondo = Color.FromArgb(249, 250, 254)

        MostrarFondo(colorFondo)

        'habilitamos las opciones de pago
        ActivarPaneles(True)

        MostrarDisplay(_sesion.MostrarDisplay)

        MostrarMarcacion(_sesion.MostrarMarcacion)

		CargarPagoNFC()

		CrearTablaTags()

		ActualizarMarcacionManualMinimo()

		ActualizarEstadoDispositivos()

		PanelBateria.Visible = False

		' The battery panel appears only when the value is exactly 1.
		If _iniLog.MotrarBateria = 1 Then
			PanelBateria.Visible = True
		End If

        _sesion.bloqueado = False
        _espararCruce = False
        lblCasetaTomado.Text = ""

        MostrarDetectadosPRE()

        Try

            ' A background thread does not keep the process alive at exit. A failure to start it
            ' is shown but not rethrown, so setup still reaches `Abrir(0)`.
            _pinpadHilo = New Threading.Thread(_pinpadHiloInicia)
            _pinpadHilo.IsBackground = True
            _pinpadHilo.Name = "PinpadHilo"
            _pinpadHilo.Start()

        Catch ex As Exception
            MostrarExcepcion(ex.Message, 2)
        End Try

        Abrir(0)


    End Sub

End Class
