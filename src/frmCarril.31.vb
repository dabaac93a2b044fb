' Runs the lane form's device and session chores: it sends overlay text to one or two video
' inserters by brand, saves snapshots, prints tickets and copies, shows network and replicator
' status icons, builds the TXT report for the last closed shift, suspends the lane after a
' confirmation dialog, and opens NFC card readers listed in the Dispositivo table. The methods
' share the Hilos status flags, the _sesion object, the _pagoNCF reader settings and the
' form-level _dataSet and _consulta fields. Shutdown kills helper processes, logs an alarm and
' then ends the application. Option Compare Text makes every "=" string comparison here
' case-insensitive, so brand and process names match in any letter case.
Option Compare Text

Imports System.Threading
Imports Negocio
Imports Negocio.Entidades

Partial Public Class frmCarril
    Inherits Form

#Region "Propiedades de Hilos"

#End Region

#Region "Pago electronico cuarta generación"

#End Region

#Region "Inicializadores del Controles del FORM"

    ''' <summary>
    ''' Checks each inserter on its own, so both can receive the same text. VIVOTEK sends raw UDP on
    ''' that inserter's own channel; MADISE, INGLES and HIKVISION all go through
    ''' GenerarTitulacion(2, text, 0). When both inserters are active with one of those three
    ''' brands, GenerarTitulacion is called twice. ECLIPSE is not handled here; it has its own
    ''' method below.
    ''' </summary>
    Private Sub GenerarTitulacionDirecta(ByVal textoTitula As String)
        If Hilos.Insertador1Activo = True Then
            If Hilos.MarcaInsertador = "VIVOTEK" Then
                ' The overlay text is sent with 16 spaces in front of it; the empty string adds
                ' nothing.
                Me.UDPTitu.EnviaUDP(Space(16) & "" & textoTitula)
            End If

            If Hilos.MarcaInsertador = "MADISE" Then
                GenerarTitulacion(2, textoTitula, 0)
            End If

            If Hilos.MarcaInsertador = "INGLES" Then
                GenerarTitulacion(2, textoTitula, 0)
            End If

            If Hilos.MarcaInsertador = "HIKVISION" Then
                GenerarTitulacion(2, textoTitula, 0)
            End If
        End If

        If Hilos.Insertador2Activo = True Then
            If Hilos.MarcaInsertador2 = "VIVOTEK" Then
                Me.UDPTitu2.EnviaUDP(Space(16) & "" & textoTitula)
            End If

            If Hilos.MarcaInsertador2 = "MADISE" Then
                GenerarTitulacion(2, textoTitula, 0)
            End If

            If Hilos.MarcaInsertador2 = "INGLES" Then
                GenerarTitulacion(2, textoTitula, 0)
            End If

            If Hilos.MarcaInsertador2 = "HIKVISION" Then
                GenerarTitulacion(2, textoTitula, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only for inserters of brand ECLIPSE, and only when EsIpValido returns True. The text is
    ''' terminated with ";" and drawn through the ActiveX control with the same fixed Short
    ''' arguments for both inserters.
    ''' </summary>
    Private Sub GenerarTitulacionDirectaEclipse(ByVal textoTitula As String)
        If Hilos.Insertador1Activo = True Then
            If Hilos.MarcaInsertador = "ECLIPSE" Then
                If EsIpValido() Then
                    Me.AxWebWatch23.GetStrBMP2(textoTitula & ";", CType(20, Short), CType(30, Short), CType(16, Short), CType(1, Short), CType(255, Short), CType(255, Short), CType(51, Short))
                End If
            End If
        End If

        If Hilos.Insertador2Activo = True Then
            If Hilos.MarcaInsertador2 = "ECLIPSE" Then
                If EsIpValido() Then
                    Me.AxWebWatch24.GetStrBMP2(textoTitula & ";", CType(20, Short), CType(30, Short), CType(16, Short), CType(1, Short), CType(255, Short), CType(255, Short), CType(51, Short))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless EsIpValido is True and the configured TomarFoto value is exactly 1. Each
    ''' ECLIPSE inserter waits one second before saving the image under the folio name, so two
    ''' active inserters block the calling thread for about two seconds. Any exception is swallowed,
    ''' so a failure on the first save also skips the second.
    ''' </summary>
    Private Sub GenerarTitulacionConFoto(folio As String)
        Try
            If Not EsIpValido() Then
                Exit Sub
            End If
            If Not _iniLog.TomarFoto = 1 Then
                Exit Sub
            End If
            If Hilos.Insertador1Activo = True Then
                If Hilos.MarcaInsertador = "ECLIPSE" Then
                    Thread.Sleep(1000)
                    Me.AxWebWatch23.SaveImage(folio)
                End If
            End If
            If Hilos.Insertador2Activo = True Then
                If Hilos.MarcaInsertador2 = "ECLIPSE" Then
                    Thread.Sleep(1000)
                    Me.AxWebWatch24.SaveImage(folio)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' An IP ticket printer always has its port reopened. A serial printer is reopened only when
    ''' ImpresoraActiva is False. DoEvents lets pending window messages run after the port call.
    ''' </summary>
    Private Sub Reiniciar()
        Select Case _esIpBoletera
            Case True
                AbreCierraPuertoImpresora(True)
                Application.DoEvents()
            Case False
                If Me.ImpresoraActiva = False Then
                    AbreCierraPuertoImpresora(True)
                    Application.DoEvents()
                End If
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' End stops the process at once, so code after this call never runs. The End in the Catch
    ''' makes sure the application still terminates when closing or disposing throws.
    ''' </summary>
    Public Sub FinalizarSesion()
        Try
            CerrarFormulario()
            Dispose()
            End
        Catch ex As Exception
            End
        End Try
    End Sub

    ''' <summary>
    ''' Kills every running process whose name is one of three helper names, in three separate
    ''' passes over the process list. It then calls CerrarRelevadores and Abrir(1). Finally it
    ''' records one alarm, whose text depends on _esCierreNormal, and keeps the returned exception
    ''' in _excepcion.
    ''' </summary>
    Private Sub CerrarFormulario()
        Dim closedOK As Boolean = False
        For Each p In Process.GetProcesses()
            If Not (p Is Nothing) Then
                If p.ProcessName = "Transacciones" Then
                    closedOK = True
                    p.Kill()
                End If
            End If
        Next p

        For Each p In Process.GetProcesses()
            If Not (p Is Nothing) Then
                If p.ProcessName = "TransaccionesLog" Then
                    closedOK = True
                    p.Kill()
                End If
            End If
        Next p

        For Each p In Process.GetProcesses()
            If Not (p Is Nothing) Then
                If p.ProcessName = "TransaccionesResidente" Then
                    closedOK = True
                    p.Kill()
                End If
            End If
        Next p

        CerrarRelevadores()
        Abrir(1)

        _datosAviso.Mensaje = "Cierre Normal."
        ' The message defaults to a normal close; a False _esCierreNormal switches it to a forced
        ' close before it is copied into _sesion.descripcion for the alarm record.
        If (Not _esCierreNormal) Then
            _datosAviso.Mensaje = "Cierre Forzado."
        End If
        _sesion.descripcion = _datosAviso.Mensaje
        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        If (Not _excepcion Is Nothing) Then

        End If
    End Sub

    ''' <summary>
    ''' Prints the given text with a fixed test banner as the header.
    ''' </summary>
    Public Sub ImprimirBoleto(ByVal msj As String)
        ImprimeBoleto(msj, "*P R U E B A SISTEMAS*", False)
    End Sub
    ''' <summary>
    ''' Reprints the last stored ticket text once with a copy banner. Clearing _cadenaBoleto
    ''' afterwards makes a second request exit at the first check, and the reprint panel is hidden.
    ''' </summary>
    Private Sub ReImprimir()
        If String.IsNullOrEmpty(_cadenaBoleto) Then Exit Sub
        ImprimeBoleto(_cadenaBoleto, "*** C O P I A ***", False)
        _cadenaBoleto = String.Empty
        PanelReImprimir.Visible = False
    End Sub

    Private Sub PicturePrinter_Click(sender As Object, e As EventArgs) Handles PicturePrinter.Click
        ReImprimir()
    End Sub

    ''' <summary>
    ''' FinalizarSesion ends the process, so every form close runs the full shutdown path and the
    ''' close cannot be cancelled afterwards.
    ''' </summary>
    Private Sub frmCarril_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            FinalizarSesion()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The network icon starts as active and switches to inactive when no network is available or
    ''' the server IP does not answer a ping. The replicator icon comes from the Enviado column of
    ''' the first EstatusTransacciones row. Image paths are relative to the current directory. The
    ''' Catch only resets the replicator picture and leaves the Hilos flags as they were.
    ''' </summary>
    Private Sub InicializarTimerReplicacion()
        Try
            PictureReplicador.Image = Image.FromFile("../../Resources/gears1.png")
            PictureRed.Image = Image.FromFile("../../Resources/RedActiva.PNG")
            Hilos.RedActivo = True
            If My.Computer.Network.IsAvailable Then
                If Not My.Computer.Network.Ping(_sesion.IPServidor) Then
                    PictureRed.Image = Image.FromFile("../../Resources/RedInactiva.PNG")
                    Hilos.RedActivo = False
                End If
            Else
                PictureRed.Image = Image.FromFile("../../Resources/RedInactiva.PNG")
                Hilos.RedActivo = False
            End If
            _consulta = "select Top 1 * from EstatusTransacciones"
            Dim _dataSet As New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If (_conexionDatos.EsFuenteDatosValido(_dataSet)) Then
                ' Only the first row is read. A value that Boolean.Parse cannot read throws and
                ' lands in the Catch.
                If Boolean.Parse(_dataSet.Tables(0).Rows(0)("Enviado")) Then
                    PictureReplicador.Image = Image.FromFile("../../Resources/gears1.png")
                    Hilos.ReplicadorActivo = True
                Else
                    PictureReplicador.Image = Image.FromFile("../../Resources/gears0.png")
                    Hilos.ReplicadorActivo = False
                End If
                _dataSet.Clear()
            End If

        Catch ex As Exception
            PictureReplicador.Image = Image.FromFile("../../Resources/gears0.png")

        End Try
    End Sub

    ''' <summary>
    ''' The tooltip text is chosen from the current ImpresoraActiva state each time the picture is
    ''' pressed; a new ToolTip object is created on every press.
    ''' </summary>
    Private Sub PictureImpresora_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureImpresora.MouseDown
        Dim toolTip As New ToolTip()
        Dim _leyenda As String = "IMPRESORA ACTIVA"
        If (Not Me.ImpresoraActiva) Then _leyenda = "IMPRESORA INACTIVA"
        toolTip.SetToolTip(Me.PictureImpresora, _leyenda)
    End Sub

    Private Sub PictureRed_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureRed.MouseDown
        Dim toolTip As New ToolTip()
        Dim _leyenda As String = "RED DE COMUNICACIÓN ACTIVA"
        If (Not Hilos.RedActivo) Then _leyenda = "RED DE COMUNICACIÓN INACTIVA"
        toolTip.SetToolTip(Me.PictureRed, _leyenda)
    End Sub

    Private Sub PictureReplicador_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureReplicador.MouseDown
        Dim toolTip As New ToolTip()
        Dim _leyenda As String = "REPLICADOR ACTIVO"
        If (Not Hilos.ReplicadorActivo) Then _leyenda = "REPLICADOR INACTIVO"
        toolTip.SetToolTip(Me.PictureReplicador, _leyenda)
    End Sub

    ''' <summary>
    ''' Builds the TXT report for the most recent closed shift, which is the row with the highest
    ''' DetalleTurnoID among those with Cerrado=1. With no such row it warns the user, logs code 13
    ''' and stops. Otherwise it loads shift, lane, user and time data into a Sesion, lets
    ''' OperacionCarril.GenerarTXT produce the text, and logs the outcome under code 13.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs)

        Try


            _consulta = "select DetalleTurnoID as ID,TurnoID,CarrilID,Cuerpo,UsuarioID,FechaOperacion as FechaInicio,HoraInicio,FechaFin,HoraFin,Operacion From DetalleTurno where DetalleTurnoID In (Select Max(DetalleTurnoID) as DetalleTurnoID From DetalleTurno where Cerrado=1) order by DetalleTurnoID desc"
            Dim _dataSet As New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If (Not _conexionDatos.EsFuenteDatosValido(_dataSet)) Then
                MessageBox.Show("No se generó el TXT . Causa: No existen eventos.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, 13, "No se generó el TXT. Causa: No existen eventos.", _sesion.CarrilID, _sesion.Cuerpo)
                Exit Sub
            End If
            _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, 13, "Genera TXT", _sesion.CarrilID, _sesion.Cuerpo)

            Me.Cursor = Cursors.WaitCursor
            Dim sesion As New Sesion
            sesion = _sesion
            Dim textoHora As String = ""
            sesion.TurnoID = _dataSet.Tables(0).Rows(0)("TurnoID")
            sesion.CarrilID = _dataSet.Tables(0).Rows(0)("CarrilID")
            sesion.Cuerpo = _dataSet.Tables(0).Rows(0)("Cuerpo").ToString.Trim.TrimEnd.TrimStart
            sesion.UsuarioID = _dataSet.Tables(0).Rows(0)("UsuarioID").ToString.Trim.TrimEnd.TrimStart
            sesion.FechaOperacion = _dataSet.Tables(0).Rows(0)("FechaInicio") ''fechaInicio
            textoHora = _dataSet.Tables(0).Rows(0)("HoraInicio").ToString.Trim.TrimEnd.TrimStart ''horaInicio
            ' Turns a six-digit hour text into clock form: "073015" gives "07:30:15". Text shorter
            ' than four characters makes Substring throw, and the Catch shows the error.
            sesion.HoraInicio = Strings.Left(textoHora, 2) & ":" & textoHora.Substring(2, 2) & ":" & Strings.Right(textoHora, 2)

            sesion.FechaFin = _dataSet.Tables(0).Rows(0)("FechaFin") ''fechafin
            textoHora = _dataSet.Tables(0).Rows(0)("HoraFin").ToString.Trim.TrimEnd.TrimStart
            sesion.HoraFin = Strings.Left(textoHora, 2) & ":" & textoHora.Substring(2, 2) & ":" & Strings.Right(textoHora, 2) ''horafin
            sesion.TipoReporte = _sesion.TipoTXT
            _dataSet.Clear()
            Dim opcaCarril As New OperacionCarril(sesion)
            Dim resultadoTexto = opcaCarril.GenerarTXT()
            ' An empty result counts as failure and stores the reason in _sesion.descripcion. On
            ' success the description is left as it was, and whatever it holds is logged below and
            ' then cleared.
            If String.IsNullOrEmpty(resultadoTexto) Then
                _sesion.descripcion = "Falla al generar TXT Causa: " & opcaCarril._estatusTexto
                MessageBox.Show("Falla al generar TXT Causa: " & opcaCarril._estatusTexto, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else

            End If
            _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, 13, _sesion.descripcion, _sesion.CarrilID, _sesion.Cuerpo)
            _sesion.descripcion = ""
            sesion = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("No se generó la tira de carril. Causa: " & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs)
        RegistrarIncidencias()
    End Sub
    ''' <summary>
    ''' The manual-cut flag is True only while IniciarCorte runs, and the auditor first-time flag is
    ''' cleared before it. The lane start sequence runs after the cut.
    ''' </summary>
    Private Sub btnCorte_Click(sender As Object, e As EventArgs) Handles btnCorte.Click
        _activarCorteManual = True
        _sesion.AuditorPrimeraVez = False
        IniciarCorte("", False)
        _activarCorteManual = False
        EjecutarInicioCarril()
    End Sub

    Private Sub btnConfiguracion_Click(sender As Object, e As EventArgs) Handles btnConfiguracion.Click
        ' ForzarRetiro is cleared before the lane operation screen runs, so opening it from this
        ' button never forces a withdrawal.
        _sesion.ForzarRetiro = False
        EjecutarOperacionCarril("")
    End Sub

    Private Sub btnIncidencias_Click(sender As Object, e As EventArgs) Handles btnIncidencias.Click
        RegistrarIncidencias()
    End Sub

    Private Sub btnBloquear_Click(sender As Object, e As EventArgs) Handles btnBloquear.Click
        ' Blocking is ignored while _espararCruce is True.
        If _espararCruce = True Then
            Exit Sub
        End If
        Me.BloquearCarril(False, False)
    End Sub

#Region "Seccion para bloquear-desbloquear el carril"
    ''' <summary>
    ''' Configures the shared Mensajes instance and shows frmConfirmar modally. A remote block
    ''' overrides the remote-unblock flag on the message, but SuspenderCarril still receives the
    ''' original arguments. Declining the dialog leaves the lane unchanged. An alarm is stored only
    ''' when the dialog set a MotivoID above zero.
    ''' </summary>
    Public Sub BloquearCarril(bleoqueRemoto As Boolean, desbleoRemoto As Boolean)
        Dim mensaje As Mensajes = Mensajes.Instance()
        mensaje.Mensaje = "¿Desea suspender la operación de carril.?"

        Dim frm As Form
        mensaje.ColorF = Color.FromArgb(39, 57, 80)
        mensaje.DesbloquerRemoto = desbleoRemoto
        mensaje.BloqueoRemoto = bleoqueRemoto
        If mensaje.BloqueoRemoto Then
            mensaje.DesbloquerRemoto = False
        End If
        frm = frmConfirmar
        frm.ShowDialog()
        If Not mensaje.Respuesta Then
            Exit Sub
        End If
        If mensaje.MotivoID > 0 Then
            GuardarAlarma(mensaje.MotivoID, "Suspención de Operación de Carril", _sesion.UsuarioID)
        End If
        SuspenderCarril(bleoqueRemoto, desbleoRemoto)

    End Sub

    ''' <summary>
    ''' Treats the lane as blocked whenever any open form is named frmConfirmar. An error while
    ''' reading the open forms returns False.
    ''' </summary>
    Private Function EstaBloqueadoCarril() As Boolean
        Try
            Dim _frms As FormCollection = Application.OpenForms
            Dim vdrmAbierto As Boolean = False
            For Each frm As Form In _frms
                If frm.Name = "frmConfirmar" Then
                    vdrmAbierto = True
                End If
            Next
            If vdrmAbierto = True Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region



    ''' <summary>
    ''' Resets every _pagoNCF setting to zero, empty or False. It also clears both reader-active
    ''' flags, so the next AperturaNFC call takes the opening path.
    ''' </summary>
    Private Sub LimpiarPagoNFC()
        _pagoNCF.DispositivoID = 0
        _pagoNCF.Dispositivo = ""
        _pagoNCF.SubMarca = ""
        _pagoNCF.Marca = ""
        _pagoNCF.Activo = False
        _pagoNCF.IPInterna = ""
        _pagoNCF.IPExterna = ""
        _pagoNCF.TCP = ""
        _pagoNCF.FTP = ""
        _pagoNCF.SerialSuperior = 0
        _pagoNCF.SerialInferior = 0
        _pagoNCF.Velocidad = 0
        _pagoNCF.Catalogo = ""
        _pagoNCF.ClaveID = ""
        _pagoNCF.Password = ""
        _pagoNCF.InferiorActivo = False
        _pagoNCF.SuperiorActivo = False
    End Sub
    ''' <summary>
    ''' Closes the port first if it is already open, then looks up the active NFC device of brand
    ''' IRONBOUNDS for this booth. The serial port is taken from SerialSuperior when it is above
    ''' zero, else from SerialInferior. For example, SerialSuperior 0 and SerialInferior 3 give port
    ''' 3, and both at zero shows the inactive text and stops.
    ''' </summary>
    Private Sub AperturaIroundBound()
        If _iroundBoundAbierto Then
            Dim resPort As Integer = TagsRsp.rf_ClosePort()
        End If
        _dataSet = New DataSet
        _consulta = "select * from dispositivo where CasetaID=" & _sesion.CasetaID & " And Dispositivo='NFC' and Marca='IRONBOUNDS' and Activo=1"

        _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        If (_conexionDatos.EsFuenteDatosValido(_dataSet)) Then
            Dim buffUIDW(200) As Byte
            lblEstatus.Text = ""
            Dim comport As Integer = 0
            If _dataSet.Tables(0).Rows(0)("SerialSuperior") > 0 Then
                comport = _dataSet.Tables(0).Rows(0)("SerialSuperior")
            Else
                If _dataSet.Tables(0).Rows(0)("SerialInferior") > 0 Then
                    comport = _dataSet.Tables(0).Rows(0)("SerialInferior")
                Else
                    lblEstatus.Text = "NFC inactivo."
                    Exit Sub
                End If

            End If
            Dim baudrate As Integer = _dataSet.Tables(0).Rows(0)("Velocidad")
            ' The open flag is cleared before initialization, so a failed open leaves it False.
            ' rf_init_com returns 0 on success; only then does the reader beep, tag listening
            ' start and the flag become True.
            _iroundBoundAbierto = False
            Dim v_Result As Integer = TagsRsp.rf_init_com(comport, baudrate)
            If (v_Result <> 0) Then
                lblEstatus.Text = "Falla al abrir el puerto."
            Else
                sonido(1)
                EscuchaTags.Start()
                _iroundBoundAbierto = True
            End If
        Else
            lblEstatus.Text = "NFC inactivo."
        End If
    End Sub
    ''' <summary>
    ''' The loop bound is inclusive, so repetir + 1 beeps are sounded; sonido(1) beeps twice.
    ''' </summary>
    Public Sub sonido(ByVal repetir As Byte)
        For x As Integer = 0 To repetir
            TagsRsp.rf_beep(0, 5)
        Next
    End Sub
    ''' <summary>
    ''' Acts as a toggle. When either reader is active, the call closes IRONBOUNDN or IRONBOUNDM
    ''' ports, stops the NFC timer, clears the flags and returns without reopening; STID brands only
    ''' return. When no reader is active, cierreCarril True returns at once, and otherwise the
    ''' active NFC devices for the booth are loaded and opened.
    ''' </summary>
    Private Sub AperturaNFC(Optional cierreCarril As Boolean = False)
        _datosAviso.Espera = 1
        If _pagoNCF.InferiorActivo = True OrElse _pagoNCF.SuperiorActivo = True Then
            Select Case _pagoNCF.Marca
                Case "IRONBOUNDN", "IRONBOUNDM"
                    TmrNFC.Stop()
                    TmrNFC.Enabled = False
                    If _pagoNCF.InferiorActivo = True Then
                        ReaderPE4Inf.CierraPto()
                        _pagoNCF.InferiorActivo = False
                    End If
                    If _pagoNCF.SuperiorActivo = True Then
                        ReaderPE4Sup.CierraPto()
                        _pagoNCF.SuperiorActivo = False
                    End If

                Case "STID"
                    Exit Select
                Case "STID2"

                    Exit Select
            End Select

            Exit Sub
        End If

        If cierreCarril = True Then Exit Sub
        PictureNFC.Visible = False
        _consulta = "select * from Dispositivo where CasetaID=" & _sesion.CasetaID & " And Dispositivo='NFC' and Activo=1"
        _dataSet = New DataSet
        _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        ' With no active NFC device, the user sees a notice and an alarm is stored with that
        ' notice as its description.
        If (Not _conexionDatos.EsFuenteDatosValido(_dataSet)) Then
            _datosAviso.Mensaje = "Dispositivo de proximidad no está activo."
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
            _sesion.descripcion = _datosAviso.Mensaje
            Dim excepcionAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If (Not excepcionAlarma Is Nothing) Then
            End If
        Else
            PictureNFC.Visible = True
            ' Every returned row overwrites the same _pagoNCF fields, so with several active NFC
            ' devices the last row wins.
            For Each fila As DataRow In _dataSet.Tables(0).Rows
                _pagoNCF.DispositivoID = fila("DispositivoID")
                _pagoNCF.Dispositivo = fila("Dispositivo")
                _pagoNCF.SubMarca = fila("SubMarca")
                _pagoNCF.Marca = fila("Marca")
                _pagoNCF.Activo = fila("Activo")
                _pagoNCF.IPInterna = fila("IPInterna")
                _pagoNCF.IPExterna = fila("IPExterna")
                _pagoNCF.TCP = fila("TCP")
                _pagoNCF.FTP = fila("FTP")
                _pagoNCF.SerialSuperior = fila("SerialSuperior")
                _pagoNCF.SerialInferior = fila("SerialInferior")
                _pagoNCF.Velocidad = fila("Velocidad")
                _pagoNCF.Catalogo = fila("Catalogo")
                _pagoNCF.ClaveID = fila("ClaveID")
                _pagoNCF.Password = fila("Password")
            Next
            _dataSet.Clear()
            Dim status As Short = 0
            Select Case _pagoNCF.Marca
                Case "NFC_V1"

                Case "IRONBOUNDN", "IRONBOUNDM"

                    Dim errorEnApertura As String = ""
                    PagoElec4Activo = False

                    ' Each reader is opened only when its serial value is above zero. The trimmed
                    ' port and Velocidad go to AbrePto, and success means the returned text starts
                    ' with "OK". Each reader that opens beeps, turns its LED on, adds one to
                    ' status, sets its active flag and shows the active picture.
                    If _pagoNCF.SerialInferior > 0 Then
                        errorEnApertura = ReaderPE4Inf.AbrePto((_pagoNCF.SerialInferior.Trim.TrimEnd.TrimStart), _pagoNCF.Velocidad)
                        If (Mid(errorEnApertura, 1, 2) = "OK") Then
                            ReaderPE4Inf.Beep(5)
                            ReaderPE4Inf.LED(1)
                            status += 1
                            lblEstatus.AppendText("NFC inferior abierto." & Space(1) & Now & Space(1) & ControlChars.NewLine)
                            _pagoNCF.InferiorActivo = True
                            _ruta = Environment.CurrentDirectory & "\nfcA.png"
                            PictureNFC.Load(_ruta)
                        Else
                            lblEstatus.AppendText("Falla al abrir el NFC inferior" & Space(1) & Now & Space(1) & ControlChars.NewLine)
                            _datosAviso.Mensaje = "Falla al abrir el NFC inferior."
                            _frmAviso = New frmAviso
                            _frmAviso.ShowDialog()
                        End If
                    End If
                    If _pagoNCF.SerialSuperior > 0 Then
                        errorEnApertura = ReaderPE4Sup.AbrePto((_pagoNCF.SerialSuperior.Trim.TrimStart.TrimEnd), _pagoNCF.Velocidad)
                        If (Mid(errorEnApertura, 1, 2) = "OK") Then
                            lblEstatus.AppendText("NFC superior abierto." & Space(1) & Now & Space(1) & ControlChars.NewLine)
                            _pagoNCF.SuperiorActivo = True
                            ReaderPE4Sup.Beep(5)
                            ReaderPE4Sup.LED(1)
                            status += 1
                            _ruta = Environment.CurrentDirectory & "\nfcA.png"
                            PictureNFC.Load(_ruta)
                        Else
                            lblEstatus.AppendText("Falla al abrir el NFC superior" & Space(1) & Now & Space(1) & ControlChars.NewLine)
                            _datosAviso.Mensaje = "Falla al abrir el NFC superior."
                            _frmAviso = New frmAviso
                            _frmAviso.ShowDialog()
                        End If
                    End If
                    ' The polling timer starts only when at least one reader opened.
                    If _pagoNCF.InferiorActivo = True OrElse _pagoNCF.SuperiorActivo = True Then
                        TmrNFC.Enabled = True
                        TmrNFC.Start()
                    End If

                    ' Only the IRONBOUNDM brand sets KeyAPE4.
                    If _pagoNCF.Marca = "IRONBOUNDM" Then
                        KeyAPE4 = "<CLAVE_APE4>"
                    End If

                Case "STID"

                Case "STID2"

            End Select

        End If

    End Sub



End Class
