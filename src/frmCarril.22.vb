' Collects input from three serial ports (a floor sensor, a console and a barcode/QR reader),
' starts the lane form, offers one-click vehicle-class payment buttons, runs a housekeeping timer
' and polls device status. The sensor and console handlers run on port threads and store the text
' they read in shared string fields. Before storing, each waits until the previous value in its
' field has been emptied. The QR handler instead hands each reading to the UI thread through
' Invoke. On load, all timers are stopped, then license validity, build version, single instance
' and three database connections are checked before the timers are started again, and several
' failed checks end the process.
Option Compare Text
Option Strict Off
Imports System.IO.File
Imports Ensamblado
Imports System.IO.Ports
Imports Negocio
Imports EnsambladoTag
Imports System.Data
Imports System.Data.OleDb
Imports System.Text.Encoding
Imports System.Net.Sockets
Imports DllEncriptadoAforo.dllEncriptadoAforo
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Peaje.frmCarril
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Threading.Thread
Imports System.Data.SqlClient

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection to the remote Access database. Load creates it only when _cadenaAccessRemoto is
    ''' non-empty; otherwise it stays Nothing.
    ''' </summary>
    Private _conexionAccessRemotoCarril As ConexionAccess

#Region "Procedimientos"
    ''' <summary>
    ''' Runs on the serial port's own thread, not the UI thread. The empty loop exits only once
    ''' _cadenaPisoEAP and _strDataEAP are empty, so a reading that has not been cleared is never
    ''' overwritten by the next one.
    ''' </summary>
    Private Sub PuertoPisoEAP_DataReceived(sender As System.Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles PuertoPisoEAP.DataReceived
        Try
            While _cadenaPisoEAP.Length > 0 Or _strDataEAP.Length > 0

            End While

            ' ReadExisting returns only what is buffered at this moment, so one sensor message can
            ' arrive split across several events. A POS lane's reading goes to TmrPOS_Tick.
            If _sesion.Aforo = "POS" Then _strDataEAP = PuertoPisoEAP.ReadExisting Else _cadenaPisoEAP = PuertoPisoEAP.ReadExisting

        Catch Excepcion As Exception
            ' The log name is the date as four-digit year plus zero-padded month and day, then a
            ' suffix; month 3 and day 5 become "03" and "05" after the year, followed by
            ' "PisoEAP".
            Dim _archivo As New LogTxt
            'registro la falla
            _archivo.RutaArch = Date.Now.Year.ToString + Date.Now.Month.ToString.PadLeft(2, "0") + Date.Now.Day.ToString.PadLeft(2, "0") + "PisoEAP"
            _archivo.Renglon = "Falla" & " CAUSA: " & Excepcion.Source & " - " & Excepcion.Message & " " & Now.ToString
            _archivo.GuardaEnArch()
        End Try
    End Sub
    ''' <summary>
    ''' Console input is stored in _cadenaConsola for other code to consume; a non-empty
    ''' _cadenaConsola also works as the busy flag that the wait loop below spins on.
    ''' </summary>
    Private Sub _puertoConsola_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles _puertoConsola.DataReceived
        Try
            'No realizo ninguna accion, cuando las variables estan bloqueadas
            While (_cadenaConsola.Length > 0)

            End While
            ' ReadExisting returns only what is buffered now, so a command may be split across
            ' several events and each part is stored separately.
            Dim cadenaRecepcion As String = _puertoConsola.ReadExisting

            If (cadenaRecepcion Is Nothing) Then Exit Sub
            Dim cadenaRecepcionQuitarSL As String
            ' Line breaks are removed after trimming, so input such as a bare CR/LF ends up empty
            ' and is dropped by the checks that follow.
            cadenaRecepcionQuitarSL = QuitarSaltosLinea(cadenaRecepcion.Trim, String.Empty)
            If (cadenaRecepcionQuitarSL Is Nothing) Then Exit Sub
            'Si solo son saltos de linea, sale del procedimiento
            If (String.IsNullOrEmpty(cadenaRecepcionQuitarSL.Trim)) Then Exit Sub
            If (cadenaRecepcionQuitarSL.Trim.Length <= 0) Then Exit Sub
            ' A single Chr(10) is added back so the consumer receives one newline-terminated
            ' command no matter how the device ended its line.
            _cadenaConsola = cadenaRecepcionQuitarSL.Trim + Chr(10)

        Catch Excepcion As Exception
            Dim _archivo As New LogTxt
            'registro la falla
            _archivo.RutaArch = Date.Now.Year.ToString + Date.Now.Month.ToString.PadLeft(2, "0") + Date.Now.Day.ToString.PadLeft(2, "0") + "puerto consola"
            _archivo.Renglon = "Falla" & " CAUSA: " & Excepcion.Source & " - " & Excepcion.Message & " " & Now.ToString
            _archivo.GuardaEnArch()
        End Try
    End Sub
    ''' <summary>
    ''' This handler has no wait loop: each accepted reading is processed at once on the UI thread.
    ''' </summary>
    Private Sub PuertoCodigoBarras_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles PuertoCodigoBarras.DataReceived
        Try
            Dim recepcionCadena As String = ""
            recepcionCadena = PuertoCodigoBarras.ReadExisting
            Dim codigoQR As String = QuitarSaltosLinea(recepcionCadena, "")
            If String.IsNullOrEmpty(codigoQR) Then Exit Sub
            ' After line breaks are removed, anything shorter than 10 characters counts as noise
            ' or a partial read and is dropped.
            If (codigoQR.Trim.Length < 10) Then Exit Sub
            ' Invoke runs ProcesarCodigoBarras on the UI thread and blocks this port thread until
            ' it returns, so the next reading is not handled until this one is finished.
            Dim ejecutarLectorQR As New iniciarDelegadoLectorQR(AddressOf ProcesarCodigoBarras)
            Invoke(ejecutarLectorQR, codigoQR + vbCrLf)
        Catch Excepcion As Exception
            Dim _archivo As New LogTxt
            'registro la falla
            _archivo.RutaArch = Date.Now.Year.ToString + Date.Now.Month.ToString.PadLeft(2, "0") + Date.Now.Day.ToString.PadLeft(2, "0") + "FallaLectorQR.dat"
            _archivo.Renglon = "Falla LectorQR" & " Causa: " & Excepcion.Source & " - " & Excepcion.Message & " " & Now.ToString
            _archivo.GuardaEnArch()
            'Agregado el 9-02-2015
            _sesion.descripcion = "Falla LectorQR" & " Causa: " & Excepcion.Message
            Dim mensaje As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
         _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If mensaje IsNot Nothing Then
            End If
        End Try

    End Sub
#End Region

    Private Sub ProcesaCadImp(str As String)
        'Implementacion para la impresora vkp80ii

        Dim match As String = _marcaImpresora
        ' With Option Compare Text the brand string is matched without regard to case, so a
        ' lower-case configuration value still selects this branch.
        Select Case match
            Case "VKP80II"
                If str = Chr(3) Then
                End If


        End Select
    End Sub
    Private Sub ProcesaCadImpInf(str As String)
        'Implementacion para la impresora vkp80ii

        Dim match As String = _marcaImpresora
        Select Case match
            Case "VKP80II"
                If str = Chr(3) Then
                End If
        End Select
    End Sub

#Region "Vigencia de Licencia"

    ''' <summary>
    ''' Returns Nothing when the license is valid and an Exception otherwise; each failure raises a
    ''' bare Exception that the Catch turns into the return value. ExisteTabla 0 and 1 can open the
    ''' license dialog. Validity is read again after the Select, so the check reflects whatever that
    ''' dialog changed, and any other ExisteTabla value goes straight to this final check. Load ends
    ''' the application when the result is not Nothing.
    ''' </summary>
    Private Function ValidarVigencia() As Exception
        Try
            Dim resBD As Exception
            Dim frm As frmVigencia
            resBD = _operacioncls.ConectarBase
            If resBD IsNot Nothing Then Throw New Exception
            Select Case _operacioncls.ExisteTabla
                Case 0
                    frm = New frmVigencia(_operacioncls)
                    frm.ShowDialog()
                    frm.Close()
                Case 1
                    resBD = _operacioncls.ObtenerVigencia
                    If resBD IsNot Nothing Then Throw New Exception
                    ' An invalid license is first marked expired and then offered to the user in
                    ' the dialog; the final read after the Select decides the outcome.
                    If Not _operacioncls.EsValido Then
                        CambiarEstatusCaducado()
                        frm = New frmVigencia(_operacioncls)
                        frm.ShowDialog()
                        frm.Close()
                    End If

            End Select

            resBD = _operacioncls.ObtenerVigencia
            If resBD IsNot Nothing Then Throw New Exception
            If Not _operacioncls.EsValido Then Throw New Exception

            Return Nothing

        Catch ex As Exception
            Return ex
        End Try

    End Function

    ''' <summary>
    ''' Any failure to change the status is swallowed, so ValidarVigencia still shows the dialog and
    ''' relies on its own final validity check.
    ''' </summary>
    Private Sub CambiarEstatusCaducado()
        Try

            Dim res As Exception
            res = _operacioncls.CambiarEstatus
            If res IsNot Nothing Then Throw New Exception
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Called by tmIniciar_Tick once every 3600 ticks. When reading the license fails and
    ''' ValidarUltimoEvento is true, it warns and stops. An invalid license is marked expired and
    ''' logged as a "Finaliza vigencia" alarm. All exceptions are swallowed, so the timer keeps
    ''' running.
    ''' </summary>
    Private Sub MostrarFechaCaducidad()
        Try
            Dim res As Exception
            res = _operacioncls.ObtenerVigencia

            ' If the read fails but ValidarUltimoEvento is false, the method continues to the
            ' EsValido check with whatever state _operacioncls holds.
            If res IsNot Nothing Then
                If _operacioncls.ValidarUltimoEvento Then
                    MessageBox.Show("Vigencia no válido", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Throw New Exception
                End If

            End If


            If Not _operacioncls.EsValido Then
                res = _operacioncls.CambiarEstatus

                If res IsNot Nothing Then Throw New Exception

                _sesion.descripcion = "Finaliza vigencia"

                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
           _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region


    Private Sub frmCarril_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' WinForms stops throwing on control access from other threads, so code running on port or
        ' worker threads can update labels directly.
        Control.CheckForIllegalCrossThreadCalls = False
        ' Configuration is loaded first because every later step reads fields it fills, such as
        ' _iniciarAuditor, _placas, _consola and the Access connection strings.
        CargarConfiguracion()
        _contador = 0

        Dim resVigencia As Exception
        Dim appR() As System.Diagnostics.Process


        ' When the auditor start screen is enabled, closing it without _procesar set terminates
        ' the whole process through End.
        If _iniciarAuditor = 1 Then
            Dim pantalla As New frmInicio
            pantalla.ShowDialog()
            _listaAuditoria = pantalla._lista
            If pantalla._procesar Then
            Else
                End
            End If
        End If


        Me.Cursor = Cursors.WaitCursor


        ' Every timer is stopped before the checks so that no tick runs against a half-initialized
        ' form; tmrEscuchaTarjeta is the only timer started here.
        tmrTransacciones.Stop()
        tmIniciar.Stop()
        TimerEstatus.Stop()
        TmrNFC.Stop()
        tmrPlacas.Stop()
        tmrLectura.Stop()
        tmrConsula.Stop()
        tmSemaforo.Stop()

        tmrEscuchaTarjeta.Start()
        tmrLectura.Enabled = False
        TmrNFC.Enabled = False
        tmrPlacas.Enabled = False
        TimerEstatus.Enabled = False
        tmrConsula.Enabled = False
        tmSemaforo.Enabled = False

        _pagandoTemporal = False


        PictureDeltePRE.Visible = True
        PictureMantenimiento.Visible = False
        PictureNFC.Visible = False
        lblAlarmaLoop.BackColor = Color.Green
        lblAlarmaBarrera.BackColor = Color.Green
        lblAlarmaCortina.BackColor = Color.Green
        lblAlarmaEnergia.BackColor = Color.Green
        lblAlarmaDisplay.BackColor = Color.Green
        lblTPV.BackColor = Color.Green
        resVigencia = ValidarVigencia()

        Dim Versionautorizada As String
        Dim VersionSistema As String
        Dim ValidaVersion As String

        ' End terminates the process at once, so a lane with an invalid license or an unreachable
        ' license database never reaches normal operation.
        If resVigencia IsNot Nothing Then
            _datosAviso.Mensaje = "Falla al sicronizar con base de datos local. Causa: " & resVigencia.ToString
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
            End
        End If


        VersionSistema = Application.ProductVersion
        ' The authorized version comes from the Comments field of the running executable's file
        ' version information and is compared with ProductVersion; any answer other than "OK" ends
        ' the process.
        Versionautorizada = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location).Comments
        ValidaVersion = _operacioncls.EsVersionCorrecta(VersionSistema, Versionautorizada)
        If ValidaVersion = "OK" Then
        Else
            _datosAviso.Mensaje = _operacioncls.EstatusVersion
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
            End
        End If

        lblVersion.Text = VersionSistema

        ' The running instance is included in the list, so a count above one means another process
        ' named Peaje already exists and this one exits.
        appR = Process.GetProcessesByName("Peaje")
        If appR.Length > 1 Then
            End
        End If

        PanelConfiguracion2.Visible = False
        PanelReImprimir.Visible = False

        'reiniciar el replicador
        Hilos.ReiniciarReplicador = 0
        ' Connections 0, 1 and 2 are opened in turn. A status whose first two characters are not
        ' "OK" only shows a notice; unlike the license and version checks, start-up continues.
        _conexionDatos = New ConexionDatos(True, 0)
        If (_conexionDatos.EstatusInicio.Substring(0, 2) <> "OK") Then
            _datosAviso.Mensaje = _conexionDatos.EstatusInicio
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        End If

        _conexionTLP = New ConexionDatos(True, 1)
        If (_conexionTLP.EstatusInicio.Substring(0, 2) <> "OK") Then
            _datosAviso.Mensaje = _conexionTLP.EstatusInicio
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        End If

        _conexionResidente = New ConexionDatos(True, 2)
        If (_conexionResidente.EstatusInicio.Substring(0, 2) <> "OK") Then
            _datosAviso.Mensaje = _conexionResidente.EstatusInicio
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        End If

        ' Each Access connection is created only when its connection string is configured;
        ' otherwise the field stays Nothing.
        If String.IsNullOrEmpty(_cadenaAccessLocal) = False Then
            _conexionAccessLocal = New ConexionAccess(_cadenaAccessLocal, _cadenaAccessLocal, "", 100)
        End If

        If String.IsNullOrEmpty(_cadenaAccessRemoto) = False Then
            _conexionAccessRemotoCarril = New ConexionAccess(_cadenaAccessRemoto, _cadenaAccessRemoto, "", 100)
        End If


        'ruta del archivo de tarjetas
        _logTarjeta.RutaArch = Date.Now.Year.ToString + Date.Now.Month.ToString.PadLeft(2, "0") + Date.Now.Day.ToString.PadLeft(2, "0") + "Tarjeta"
        'ruta del archivo de cobros
        _logCobro.RutaArch = Date.Now.Year.ToString + Date.Now.Month.ToString.PadLeft(2, "0") + Date.Now.Day.ToString.PadLeft(2, "0") + "Cobro"
        inicializar()

        ' The plate camera and its timer start only when plates are enabled, and the RFID read
        ' timer only when the lower reader is active.
        If _placas.Activo = True Then
            InicializarCamaraOCR()
            tmrPlacas.Enabled = True
            tmrPlacas.Start()

        End If

        If _pagoRFID.InferiorActivo Then
            tmrLectura.Enabled = True
            tmrLectura.Start()
        End If

        tmrTransacciones.Start()
        tmIniciar.Start()
        TimerEstatus.Enabled = True
        TimerEstatus.Start()
        'panel manual
        '18-11-2020
        CrearBotonesPago()
        ' _cargado is set only after the payment buttons exist, so code that checks it can assume
        ' they have been built.
        _cargado = True
        FormatoBotonManual()

        ' The traffic-light timer runs only when the console port is open, ticking every
        ' _consola.Retardo milliseconds. simulaPOS = 1 puts the lane into Manual mode with
        ' keyboard entry and insertion enabled; any other value gives Automatico.
        If Not _consola.Abierto Is Nothing Then
            If _consola.Abierto Then
                tmSemaforo.Enabled = True
                tmSemaforo.Interval = _consola.Retardo
                tmSemaforo.Start()
                _esTecladoManual = False

                If _iniLog.simulaPOS = 1 Then
                    CambiarColorPanel("Manual")
                    _sesion.ModoOperacion = "Manual"
                    LblRespuesta.Text = _sesion.ModoOperacion
                    _esTecladoManual = True
                    _esInsertar = True
                Else
                    CambiarColorPanel("Automatico")
                    _sesion.ModoOperacion = "Automatico"
                    LblRespuesta.Text = _sesion.ModoOperacion
                End If

            End If
        End If

        ' The last-read, last-payment and last-event times are reset to now, so elapsed-time
        ' checks such as the one in tmIniciar_Tick start counting from start-up.
        _pagando = False
        _enProcesoCorte = False
        _ultimaFechaLectura = Now
        _ultimaFechaLecturaValida = Now
        _ultimoTagValido = ""
        _ultimoPago = Now
        _ultimoEvento = Now

        If _iniLog.ConAsistente = 1 And _sesion.Aforo = "PRE" Then
            PanelBilletes.Visible = True
        Else
            PanelBilletes.Visible = False
        End If

        ' The battery icon and its 5-second polling timer are used only when enabled and the lane
        ' is not in monitoring operation.
        If _iniLog.MotrarBateria = 1 And Not _sesion.OperacionID = CType(eTipoOperacion.Monitoreo, Integer) Then
            PictureBateria.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\1.GIF")
            PictureBateria.Visible = False

            BATERIA()

            tmrBateria.Interval = 5000
            tmrBateria.Start()
        End If

        'ABRE LA BARRERA MANUALNMENTE PARA MOTOS
        PictureMostrarBarrera.Visible = False
        If _iniLog.AbreBarreraManual = 1 Then
            PictureMostrarBarrera.Visible = True
        End If

        tmrAlarmas.Start()
        If _tarjeta.porIP And _tarjeta.Abierto Then
            tmrActividad.Start()
        End If
        ' Activar returns the action type. Maintenance mode shows the message on screen and on the
        ' lane display and leaves the lane closed. Otherwise, the lane is open exactly when the
        ' session's shift is open.
        _sesion.TipoAccionID = Activar()
        If _sesion.TipoAccionID = CType(eTipoEventos.MantenimientoCarril, Integer) Then

            PictureMantenimiento.Visible = True
            lblNuevoDisplay.Text = "Modo Mantenimiento"

            Dim msj1 As String = "1" & "Carril en"
            Dim msj2 As String = "2" & "Modo Mantenimiento"
            Dim msj3 As String = "3 "
            ' One display brand takes three line-prefixed messages ("1", "2", "3") before the
            ' text; every other brand gets only the text.
            If _displayPos.Marca = "DISPLAYKZS" Then
                EnviarDisplayxSerial(msj1, 0)
                EnviarDisplayxSerial(msj2, 0)
                EnviarDisplayxSerial(msj3, 0)
                EnviarDisplayxSerial("Modo Mantenimiento", 0)
            Else
                EnviarDisplayxSerial("Modo Mantenimiento", 0)
            End If
            _abierto = False
            AbrirMarquesinaOperacion()

        Else
            If _sesion.TurnoAbierto Then
                _abierto = True
            Else
                _abierto = False
            End If
            AbrirMarquesinaOperacion()
        End If
        ' The image path is relative to the current working directory, so it resolves only when
        ' the program is started from a folder two levels below the Resources folder.
        PictureRed.Image = System.Drawing.Image.FromFile("../../Resources/RedActiva.jpeg")
        PictureResaltaTelepeaje.BackColor = Color.White
        TB2.Text = "Bus 2"

        OntenerUltimoTomaCaseta()

        tmrCobrados.Start()
        _cerrandoCarril = False

        If _sesion.CasetaID = 32 Or _sesion.CasetaID = 53 Then
            _frmLoading.Close()
        End If


        tmrResetPuertos.Start()

        Me.Cursor = Cursors.Default
    End Sub

#Region "Botones solo 1"

    ''' <summary>
    ''' Every manual payment button gets the same colors: background RGB 86, 119, 191 with white
    ''' text.
    ''' </summary>
    Private Sub FormatoBotonManual()
        Dim collBackG As Color

        Dim BotonesV1 As Color
        Dim BotonesF1 As Color

        'V2
        BotonesV1 = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(191, Byte), Integer))
        BotonesF1 = System.Drawing.Color.White


        collBackG = BotonesF1
        T02C.BackColor = BotonesV1
        T02C.ForeColor = collBackG

        TC3.BackColor = BotonesV1
        TC3.ForeColor = collBackG
        TC4C.BackColor = BotonesV1
        TC4C.ForeColor = collBackG
        TC5.BackColor = BotonesV1
        TC5.ForeColor = collBackG
        TC6.BackColor = BotonesV1
        TC6.ForeColor = collBackG
        TC7.BackColor = BotonesV1
        TC7.ForeColor = collBackG
        TC8.BackColor = BotonesV1
        TC8.ForeColor = collBackG
        TC9.BackColor = BotonesV1
        TC9.ForeColor = collBackG


        TB2.BackColor = BotonesV1
        TB2.ForeColor = collBackG
        TB4.BackColor = BotonesV1
        TB4.ForeColor = collBackG
        TB3.BackColor = BotonesV1
        TB3.ForeColor = collBackG

    End Sub
    'se modifico grande
    Public Sub MostrarTitulacion(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal mostrar As Boolean)
        Dim tam300 As Integer = 300
        PanelDisplayTag.Visible = mostrar

        AxWebWatch24.Location = New System.Drawing.Point(x1, y1)
        AxWebWatch24.Size = New System.Drawing.Size(tam300, tam300)


        AxWebWatch23.Location = New System.Drawing.Point(x2, y2)
        AxWebWatch23.Size = New System.Drawing.Size(tam300, tam300)
        ' The later assignments override the earlier ones, so AxWebWatch24 ends at (x2, y2) and
        ' AxWebWatch23 at (x1, y1), both 300 by 300.
        AxWebWatch24.Location = New System.Drawing.Point(x2, y2)
        AxWebWatch24.Size = New System.Drawing.Size(tam300, tam300)
        AxWebWatch23.Location = New System.Drawing.Point(x1, y1)
        AxWebWatch23.Size = New System.Drawing.Size(tam300, tam300)


    End Sub

    ''' <summary>
    ''' Each class button passes a fixed class code to RealizarPago: T01M and T01A for the first
    ''' class, T02C to T09C for the numbered classes, and T02B to T04B for the buses.
    ''' </summary>
    Private Sub lblMoto_Click(sender As Object, e As EventArgs) Handles lblMoto.Click '25-02-2020
        RealizarPago("T01M")
    End Sub
    Private Sub lblAuto_Click(sender As Object, e As EventArgs) Handles lblAuto.Click '25-02-2020
        RealizarPago("T01A")
    End Sub
    Private Sub T02C_Click_1(sender As Object, e As EventArgs) Handles T02C.Click '25-02-2020
        RealizarPago("T02C")
    End Sub

    Private Sub TC3_Click(sender As Object, e As EventArgs) Handles TC3.Click '25-02-2020
        RealizarPago("T03C")
    End Sub

    Private Sub TC4C_Click(sender As Object, e As EventArgs) Handles TC4C.Click '25-02-2020
        RealizarPago("T04C")
    End Sub

    Private Sub TC5_Click(sender As Object, e As EventArgs) Handles TC5.Click '25-02-2020
        RealizarPago("T05C")
    End Sub

    Private Sub TC6_Click(sender As Object, e As EventArgs) Handles TC6.Click '25-02-2020
        RealizarPago("T06C")
    End Sub

    Private Sub TC7_Click(sender As Object, e As EventArgs) Handles TC7.Click '25-02-2020
        RealizarPago("T07C")
    End Sub

    Private Sub T07C_Click(sender As Object, e As EventArgs)
        RealizarPago("T07C")
    End Sub
    Private Sub TC8_Click(sender As Object, e As EventArgs) Handles TC8.Click '25-02-2020
        RealizarPago("T08C")
    End Sub

    Private Sub TC9_Click(sender As Object, e As EventArgs) Handles TC9.Click '25-02-2020
        RealizarPago("T09C")
    End Sub

    Private Sub TB2_Click(sender As Object, e As EventArgs) Handles TB2.Click
        RealizarPago("T02B")
    End Sub

    Private Sub TB3_Click(sender As Object, e As EventArgs) Handles TB3.Click
        RealizarPago("T03B")
    End Sub

    Private Sub TB4_Click(sender As Object, e As EventArgs) Handles TB4.Click
        RealizarPago("T04B")

    End Sub

#End Region

    ''' <summary>
    ''' ForzarRetiro is cleared first, so the operation started by this click is never treated as a
    ''' forced withdrawal.
    ''' </summary>
    Private Sub lblOperacion_Click(sender As System.Object, e As System.EventArgs)
        _sesion.ForzarRetiro = False
        EjecutarOperacionCarril("")
    End Sub

    '09062011
    Private Sub MostrarFondo(ByVal fondo As System.Drawing.Color)
        BackColor = fondo
    End Sub


    ''' <summary>
    ''' The order matters. The light is set to stop before the pending count is marked paid and
    ''' totalled, and only then does the lane operation run. Any exception is reported through
    ''' MostrarExcepcion at level 2 rather than being passed on.
    ''' </summary>
    Private Sub EjecutarOperacionCarril(Optional msj As String = "")
        Try
            PanelReImprimir.Visible = False
            EstatusSemaforo("", "Alto")


            MarcarPagadoAforo()
            ContabilizarCobros()
            OperacionCarril(msj) 'Agregar msj para los mensajes de despliegue

        Catch excepcion As Exception
            MostrarExcepcion(excepcion.Message, 2)
        End Try

    End Sub

    Private Sub ActivarPaneles(ByVal activar As Boolean)
        'panel manual
        '18-11-2020
        PanelMarcacionManual.Enabled = activar
    End Sub

    ''' <summary>
    ''' The timer stops itself while it works and restarts at the end. The MessageBox in
    ''' MostrarFechaCaducidad pumps messages, and stopping prevents another tick from starting
    ''' inside this one.
    ''' </summary>
    Private Sub tmIniciar_Tick(sender As Object, e As EventArgs) Handles tmIniciar.Tick
        tmIniciar.Stop()
        ' The log text boxes are emptied once they pass their limits, which keeps their size
        ' bounded during long runs.
        If (txtResultado.Text.Length > 4000) Then txtResultado.Text = ""
        If (txtTexto.Text.Length > 2000) Then txtTexto.Text = ""

        If (TextBox4.Text.Length > 2000) Then TextBox4.Text = ""
        If (TextBox5.Text.Length > 200) Then TextBox5.Text = ""
        If (TextBox6.Text.Length > 200) Then TextBox6.Text = ""
        If (TextBox1.Text.Length > 1000) Then TextBox1.Text = ""
        If (TextBox2.Text.Length > 1500) Then TextBox2.Text = ""

        Dim fechaHora As Date = Now
        Dim query As String = ""
        Dim excepcion As Exception = Nothing

        lblHora.Text = fechaHora.ToString("HH:mm:ssss")
        lblFechaSistema.Text = fechaHora.ToLongDateString()
        ' DateDiff gives whole seconds, so tags are cleared only on a tick where the elapsed
        ' seconds equal _contador exactly. With _contador at 0, as Load sets it, that means a tick
        ' in the same second as the last read; a tick that misses that second does not clear.
        If DateDiff(DateInterval.Second, _ultimaFechaLectura, Now) = _contador Then
            LimpiarTablaTags()
        End If
        ' _conteo counts ticks; on the tick where it reaches 3600 it is reset and the license is
        ' checked again.
        If _conteo >= 3600 Then
            _conteo = 0
            MostrarFechaCaducidad()
        End If
        _conteo += 1

        ' The reprint panel hides itself, and the pending ticket text is dropped, once more than
        ' _tiempoReimprimirSplash seconds have passed since the reprint began.
        If DateDiff(DateInterval.Second, _fechaInicioReimpresion, Now) > _tiempoReimprimirSplash And PanelReImprimir.Visible = True Then
            _cadenaBoleto = ""
            PanelReImprimir.Visible = False
        End If

        ' ConteoAforoNoEnviado is only incremented in this method, so from the third tick onward
        ' the pending-count queries run on every tick.
        If Hilos.ConteoAforoNoEnviado > 1 Then
            Hilos.NoEnviados = 0
            query = "select COUNT(CasetaID) total from Aforo where Replicado=0"
            ' Maximo writes the count into Hilos.NoEnviados by reference; because that value is
            ' zeroed first, a failed query shows an empty label.
            excepcion = _conexionDatos.Maximo(query, Hilos.NoEnviados)
            If Hilos.NoEnviados > 0 Then
                lblEstatusReplicacionAforo.Text = "Por enviar: " & Hilos.NoEnviados
            Else
                lblEstatusReplicacionAforo.Text = ""
            End If

            ' Monitoring lanes skip the temporary-table count and keep whatever the label held
            ' before.
            If Not _sesion.OperacionID = CType(eTipoOperacion.Monitoreo, Integer) Then
                Dim temporal As Integer = 0
                query = "select COUNT(CasetaID) total from AforoTemporal"
                excepcion = _conexionDatos.Maximo(query, temporal)
                If temporal > 0 Then
                    lblPendienteAforoTemporal.Text = temporal
                Else
                    lblPendienteAforoTemporal.Text = ""
                End If
            End If
        End If
        Hilos.ConteoAforoNoEnviado += 1

        tmIniciar.Start()
    End Sub

    ''' <summary>
    ''' For each device an IP is chosen, and ActualizaAlarmaEstatusDispositivos reports whether the
    ''' device responds through the ByRef activo, which is reset to False before each call. The
    ''' internal IP wins when both are set, the external IP is used only when the internal one is
    ''' empty, and the IP is empty when both are. Each section exits early when its device row is
    ''' missing, so without an active TITULACION row the server and display checks never run.
    ''' </summary>
    Private Sub ObtenerEstatusDispositivos()
        If Not _conexionDatos.EsFuenteDatosValido(_dataSetDispositivos) Then Exit Sub

        Dim fila() As DataRow = _dataSetDispositivos.Tables(0).Select("Dispositivo='PLACA' And Activo=TRUE")
        If fila.Length <= 0 Then Exit Sub

        Dim ipInterna As String = fila(0)("IPInterna").ToString.Trim
        Dim ipExterna As String = fila(0)("IPExterna").ToString.Trim

        Dim ipFinal As String = ""
        If ipInterna.Trim.Length > 0 And ipExterna.Trim.Length > 0 Then
            ipFinal = ipInterna
        ElseIf ipInterna.Trim.Length > 0 And ipExterna.Trim.Length <= 0 Then
            ipFinal = ipInterna
        ElseIf ipInterna.Trim.Length <= 0 And ipExterna.Trim.Length > 0 Then
            ipFinal = ipExterna
        End If

        Dim numModulo As Integer = 1
        'Tipo de dispositivo=Todos
        Dim tipoDispositivos As Integer = 0

        Dim idDispositivo As Integer = 14
        Dim dispositivo As String = "Camara de placa  "
        Dim nombreTipoDispositivo As String = "Placa"

        Dim activo As Boolean = False
        numModulo = 59
        tipoDispositivos = 60

        ' When plate alarms are disabled the icon keeps its previous image and CamaraPlacas is
        ' left unchanged.
        If _iniLog.EnviarAlarmaPlacas = 1 Then

            ActualizaAlarmaEstatusDispositivos(idDispositivo, ipFinal, numModulo, tipoDispositivos, dispositivo, activo, nombreTipoDispositivo)

            If activo = True Then
                PictureIconoPlaca.Image = System.Drawing.Image.FromFile("../../Resources/ALPRActiva.png")
            Else
                PictureIconoPlaca.Image = System.Drawing.Image.FromFile("../../Resources/ALPRInactiva.png")
                _estaDispositivos.CamaraPlacas = False
            End If
        End If
        fila = _dataSetDispositivos.Tables(0).Select("Dispositivo='TITULACION' And Activo=TRUE")
        If fila.Length <= 0 Then Exit Sub

        ipInterna = fila(0)("IPInterna").ToString.Trim
        ipExterna = fila(0)("IPExterna").ToString.Trim

        ipFinal = ""
        If ipInterna.Trim.Length > 0 And ipExterna.Trim.Length > 0 Then
            ipFinal = ipInterna
        ElseIf ipInterna.Trim.Length > 0 And ipExterna.Trim.Length <= 0 Then
            ipFinal = ipInterna
        ElseIf ipInterna.Trim.Length <= 0 And ipExterna.Trim.Length > 0 Then
            ipFinal = ipExterna
        End If

        idDispositivo = 13
        dispositivo = "Camara de auditoria "
        nombreTipoDispositivo = "Auditoria"
        numModulo = 59
        tipoDispositivos = 60
        activo = False

        ActualizaAlarmaEstatusDispositivos(idDispositivo, ipFinal, numModulo, tipoDispositivos, dispositivo, activo, nombreTipoDispositivo)

        fila = _dataSetDispositivos.Tables(0).Select("Dispositivo='TITULACION' And Activo=TRUE")
        If fila.Length <= 0 Then Exit Sub


        If activo = True Then
            PictureCamara.Image = System.Drawing.Image.FromFile("../../Resources/CAM_EXT_Activa.png")
        Else
            PictureCamara.Image = System.Drawing.Image.FromFile("../../Resources/CAM_EXT_Inactiva.png")

        End If

        idDispositivo = 15
        dispositivo = "Conexión servidor "
        nombreTipoDispositivo = "Servidor"
        numModulo = 59
        tipoDispositivos = 60
        activo = False

        ' The server check uses the database host held in Hilos._ipmysql. When server alarms are
        ' disabled, the network icon is always shown as active.
        ipFinal = Hilos._ipmysql
        If _iniLog.EnviarAlarmaServidor = 1 Then

            ActualizaAlarmaEstatusDispositivos(idDispositivo, ipFinal, numModulo, tipoDispositivos, dispositivo, activo, nombreTipoDispositivo)

            If activo = True Then
                PictureRed.Image = System.Drawing.Image.FromFile("../../Resources/RedActiva.jpeg")
            Else
                PictureRed.Image = System.Drawing.Image.FromFile("../../Resources/RedInactiva.jpeg")
            End If
        Else
            PictureRed.Image = System.Drawing.Image.FromFile("../../Resources/RedActiva.jpeg")
        End If
        idDispositivo = 19
        dispositivo = "Conexión Display "
        nombreTipoDispositivo = "Display"
        numModulo = 59
        tipoDispositivos = 60
        activo = False


        ' The display check uses the configured display IP, and only its alarm label color
        ' changes: green when the device answers, red when it does not.
        ipFinal = _iniLog.IPDisplay
        If _iniLog.EnviarAlarmaDisplay = 1 Then

            ActualizaAlarmaEstatusDispositivos(idDispositivo, ipFinal, numModulo, tipoDispositivos, dispositivo, activo, nombreTipoDispositivo)


            If activo = True Then
                lblAlarmaDisplay.BackColor = Color.Green
            Else
                lblAlarmaDisplay.BackColor = Color.Red
            End If
        End If


    End Sub

End Class
