Option Compare Text

Imports System.Text
Imports System.Threading
Imports System.Threading.Thread
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports cpIntegracionEMV
Imports Negocio
Imports Negocio.Entidades

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form



    Private Sub ReclasificadoRapido()

        ' The wait cursor is set first and put back to Default on the early exit and after the
        ' Select, so every path through the method restores it.
        Cursor = Cursors.WaitCursor

        Dim destinoTag As String = String.Empty
        Dim rutaImagen As String = String.Empty
        Dim destinoCategoria As String = String.Empty

        ' An empty vehicle label means there is nothing to reclassify, so the method leaves
        ' without touching the session or the reclassification flag.
        If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then

            Cursor = Cursors.Default
            Exit Sub

        End If

        ' Each case swaps a code for its partner and calls Reclasificar with the partner's code,
        ' image path and category text. For example, T02C becomes T02B with the image path
        ' "../../Resources/T02B.png" and the category "Bus  2 Ejes", and T02B goes back to T02C,
        ' so applying the method twice restores the first code. Because of Option Compare Text the
        ' match ignores case, so "t02c" also matches. A code with no case falls through and leaves
        ' _sesion.OperacionTemp and _reclasificando unchanged.
        Select Case lblVehiculoPRE.Text

            Case "T02C"

                ' OperacionTemp, the on-screen text and _reclasificando are set before
                ' Reclasificar runs, so that call sees the reclassify operation already in
                ' progress.
                _sesion.OperacionTemp = "Reclasifica"
                LblNumerosTecleados.text = "Reclasifica"
                _reclasificando = True

                destinoTag = "T02B"
                rutaImagen = "../../Resources/" & destinoTag & ".png"
                destinoCategoria = "Bus  2 Ejes"

                Reclasificar(True, destinoTag, destinoCategoria, rutaImagen)

            Case "T02B"

                _sesion.OperacionTemp = "Reclasifica"
                LblNumerosTecleados.text = "Reclasifica"
                _reclasificando = True

                destinoTag = "T02C"
                rutaImagen = "../../Resources/" & destinoTag & ".png"
                destinoCategoria = "Carga  2 Ejes"

                Reclasificar(True, destinoTag, destinoCategoria, rutaImagen)

            Case "T03C"

                _sesion.OperacionTemp = "Reclasifica"
                LblNumerosTecleados.text = "Reclasifica"
                _reclasificando = True

                destinoTag = "T03B"
                rutaImagen = "../../Resources/" & destinoTag & ".png"
                destinoCategoria = "Bus  3 Ejes"

                Reclasificar(True, destinoTag, destinoCategoria, rutaImagen)

            Case "T03B"

                _sesion.OperacionTemp = "Reclasifica"
                LblNumerosTecleados.text = "Reclasifica"
                _reclasificando = True

                destinoTag = "T03C"
                rutaImagen = "../../Resources/" & destinoTag & ".png"
                destinoCategoria = "Carga  3 Ejes"

                Reclasificar(True, destinoTag, destinoCategoria, rutaImagen)

            Case "T04C"

                _sesion.OperacionTemp = "Reclasifica"
                LblNumerosTecleados.text = "Reclasifica"
                _reclasificando = True

                destinoTag = "T04B"
                rutaImagen = "../../Resources/" & destinoTag & ".png"
                destinoCategoria = "Bus  4 Ejes"

                Reclasificar(True, destinoTag, destinoCategoria, rutaImagen)

            Case "T04B"

                _sesion.OperacionTemp = "Reclasifica"
                LblNumerosTecleados.text = "Reclasifica"
                _reclasificando = True

                destinoTag = "T04C"
                rutaImagen = "../../Resources/" & destinoTag & ".png"
                destinoCategoria = "Carga  4 Ejes"

                Reclasificar(True, destinoTag, destinoCategoria, rutaImagen)

            Case "T01A"

                _sesion.OperacionTemp = "Reclasifica"
                LblNumerosTecleados.text = "Reclasifica"
                _reclasificando = True

                destinoTag = "T01M"
                rutaImagen = "../../Resources/" & destinoTag & ".png"
                destinoCategoria = "Moto"

                Reclasificar(True, destinoTag, destinoCategoria, rutaImagen)

            Case "T01M"

                _sesion.OperacionTemp = "Reclasifica"
                LblNumerosTecleados.text = "Reclasifica"
                _reclasificando = True

                destinoTag = "T01A"
                rutaImagen = "../../Resources/" & destinoTag & ".png"
                destinoCategoria = "Auto"

                Reclasificar(True, destinoTag, destinoCategoria, rutaImagen)

        End Select

        Cursor = Cursors.Default

    End Sub

    Private Sub Picture1000_Click(sender As Object, e As EventArgs) _
    Handles Picture1000.Click

        ' Each of these picture handlers passes its own fixed amount (1000, 500, 200, 100 or 50)
        ' to PagarBotonPre, which does the payment work.
        PagarBotonPre(1000.0)

    End Sub

    Private Sub Picture500_Click(sender As Object, e As EventArgs) _
    Handles Picture500.Click

        PagarBotonPre(500.0)

    End Sub

    Private Sub Picture200_Click(sender As Object, e As EventArgs) _
    Handles Picture200.Click

        PagarBotonPre(200.0)

    End Sub

    Private Sub Picture100_Click(sender As Object, e As EventArgs) _
    Handles Picture100.Click

        PagarBotonPre(100.0)

    End Sub

    Private Sub Picture50_Click(sender As Object, e As EventArgs) _
    Handles Picture50.Click

        PagarBotonPre(50.0)

    End Sub

    Private Sub btnCambioSentido_Click_2(sender As Object, e As EventArgs) Handles BtnReversible.Click

        CambiarAReversible()

    End Sub

    Private Sub RespuestaRemota(msj As Object)

        ' The message goes by UDP to the address in the IPRespuestaRemota setting on port 20145;
        ' the UDPs helper does the sending.
        UDPs.UDP_Send(My.Settings.IPRespuestaRemota, 20145, msj)

    End Sub

    ''' <summary>
    ''' Returns False only when an exception is raised; otherwise it returns True, whether or not
    ''' the cashier matched. The match result is left in _corte.MismoCajero, and the other _corte
    ''' fields are filled in for the cut that follows.
    ''' </summary>
    Private Function EsMismoCR() As Boolean
        Dim res As Boolean = False
        Dim usuarioId As String = ""

        Try

            ' The subquery picks the row with the highest DetalleTurnoID, so only the most recent
            ' turn detail is compared with the session.
            _consulta = "select * From DetalleTurno where DetalleTurnoID in (Select Max(DetalleTurnoID) From DetalleTurno)"

            Dim _rs As New DataSet

            _rs = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            If _conexionDatos.EsFuenteDatosValido(_rs) Then

                usuarioId = _rs.Tables(0).Rows(0).Item("UsuarioID").ToString.Trim.TrimEnd.TrimStart

            End If

            ' The flag is cleared before the comparison, so it stays False if the query returned
            ' no valid data and usuarioId is still empty.
            _corte.MismoCajero = False

            If usuarioId IsNot Nothing AndAlso Not String.IsNullOrEmpty(usuarioId) Then

                ' The user counts as the same cashier only when the trimmed IDs are equal and the
                ' session is not closed; a matching ID on a closed session gives False.
                If usuarioId.Trim.TrimEnd.TrimStart = _sesion.UsuarioID.Trim.TrimEnd.TrimStart And
                   Not _sesion.Cerrado Then

                    _corte.MismoCajero = True

                Else

                    _corte.MismoCajero = False

                End If

            End If

            ' When an initial float is being requested, the cut is tagged with payment FONDO and
            ' ID FON; otherwise Pago and PagoID keep whatever they held before.
            If _sesion.SolicitarFondoInicial Then
                _corte.Pago = "FONDO"
                _corte.PagoID = "FON"
            End If

            _corte.TipoMoneda = "MXN"
            _corte.FondoInicialPendiente = _sesion.SolicitarFondoInicial
            _corte.ModoOperacion = _sesion.Operacion
            _corte.OperacionID = _sesion.OperacionID
            _corte.Cancelado = False
            _corte.EsRemoto = False

            res = True

        Catch ex As Exception

            ' On any failure the cashier match is forced to False before the error is shown, so
            ' callers never act on a half-set flag.
            _corte.MismoCajero = False

            MostrarExcepcion(ex.Message, 2)

            res = False

        End Try

        Return res

    End Function

    Private Sub tmrUDP_Tick(sender As Object, e As EventArgs) Handles tmrSocket.Tick

        ' The timer is stopped while one message is handled so a second tick cannot start over the
        ' same buffer, and it is started again on each exit path, including the Catch.
        tmrSocket.Stop()

        Try

            If _strDataUDP.Length <= 0 Then

                tmrSocket.Start()
                Exit Sub

            End If

            ' OperarRebersible runs first and may consume the buffer, which is why the length is
            ' checked again before any other parsing.
            OperarRebersible(_strDataUDP)

            Dim _usarUDP As Boolean = False

            If _strDataUDP.Length <= 0 Then
                tmrSocket.Start()
                Exit Sub
            End If

            ' A message with no dash is read as a plain integer command. For example, "7" calls
            ' OperacionRemotoPorUDP(7), while text that does not parse is dropped. In both cases
            ' the buffer is cleared.
            If InStr(_strDataUDP, "-", CompareMethod.Text) <= 0 Then
                Dim intNumero As Integer
                intNumero = -100

                If Integer.TryParse(_strDataUDP, intNumero) = True Then
                    If intNumero >= 0 Then
                        OperacionRemotoPorUDP(CInt(_strDataUDP))
                    End If
                End If

                _strDataUDP = ""

            Else

                ' Messages with a dash are routed by their first two characters. For example,
                ' "10-Hola" shows the remote message "Hola", and "01-…" sets _cerrarFormularioPago
                ' before starting the cut, whereas "02-…" starts the cut without setting it.
                Select Case Strings.Left(_strDataUDP, 2)

                    Case "01"

                        _cerrarFormularioPago = True
                        IniciarCorte(_strDataUDP, True)
                        _strDataUDP = ""

                        tmrSocket.Start()

                    Case "02"

                        IniciarCorte(_strDataUDP, True)
                        _strDataUDP = ""

                        tmrSocket.Start()

                    Case "10"

                        Dim _varEntrada = Split(_strDataUDP, "-", , CompareMethod.Text)

                        If _varEntrada.Length > 0 Then

                            EjecutarAccionesRemotos("MSJ", 0, _varEntrada(1).ToString)
                            _strDataUDP = ""

                        End If

                    Case 16

                        Dim _varEntrada = Split(_strDataUDP, "-", , CompareMethod.Text)

                        If _varEntrada.Length > 0 Then

                            _strDataUDP = ""

                            ' The notice dialog is modal and the timer is still stopped, so no
                            ' further UDP message is processed until the user closes it; only then
                            ' is the text after the first dash handed to ProcesarCodigoBarras.
                            _datosAviso.Espera = 1
                            _frmAviso = New frmAviso
                            _datosAviso.Mensaje = "Inicia Cobro Telepeaje Remoto"
                            _frmAviso.ShowDialog()
                            ProcesarCodigoBarras(_varEntrada(1).ToString)

                        End If
                End Select

            End If

            ' The buffer is cleared once more here so that a prefix not matched by any case is
            ' also discarded rather than handled again on the next tick.
            _strDataUDP = ""

            tmrSocket.Start()

        Catch ex As Exception

            MostrarExcepcion(ex.Message, 2)

            _strDataUDP = ""

            tmrSocket.Start()

        End Try
    End Sub

    Private Sub ReconectarImpresora()
        Dim _soloIBM As Boolean = True

        Try
            Cursor = Cursors.WaitCursor

            ' The printer port is reopened only when _esIpBoletera is True. Any exception just
            ' restores the cursor and leaves without a message.
            If _esIpBoletera = _soloIBM Then

                AbreCierraPuertoImpresora(True)
                ' DoEvents lets the form repaint and process pending input right after the port
                ' operation.
                System.Windows.Forms.Application.DoEvents()

            End If

            Cursor = Cursors.Default

        Catch ex As Exception

            Cursor = Cursors.Default
            Exit Sub

        End Try

    End Sub

    Private Sub PictureImpresora_Click(sender As Object, e As EventArgs) _
    Handles PictureImpresora.Click

        Dim _soloIBM As Boolean = True

        Cursor = Cursors.WaitCursor

        ' When _esIpBoletera is True the port is always reopened; otherwise it is reopened only if
        ' ImpresoraActiva reports the printer inactive.
        If _esIpBoletera = _soloIBM Then

            AbreCierraPuertoImpresora(True)
            System.Windows.Forms.Application.DoEvents()

        Else

            If Not ImpresoraActiva Then

                AbreCierraPuertoImpresora(True)
                System.Windows.Forms.Application.DoEvents()

            End If

        End If

        Cursor = Cursors.Default

    End Sub

    Public Sub CierraMarquesina()


        ' MarquesinaOn is cleared before the early exits, so the flag drops even when the barrier
        ' is inactive or the relay number is 0.
        _sesion.MarquesinaOn = False

        If Not BarreraActiva Then
            Exit Sub

        End If

        If Marquesina_rele = 0 Then
            Exit Sub
        End If

        Console.WriteLine("MARQUESINA TACHE")

    End Sub

    Private Sub tmrBateria_Tick(sender As Object, e As EventArgs) Handles tmrBateria.Tick

        Dim t = GetType(System.Windows.Forms.PowerStatus)
        Dim _PropiedadesDevuelta() As System.Reflection.PropertyInfo = t.GetProperties
        ' The properties are taken by position in the reflected list: index 3 is read as a
        ' fraction and scaled by 100. For example, 0.87 shows "87 %". The progress bar value is
        ' capped at its Maximum.
        Dim propiedadBateria As System.Reflection.PropertyInfo = _PropiedadesDevuelta(3)

        Dim nivelbat As Object = propiedadBateria.GetValue(SystemInformation.PowerStatus, Nothing)
        lblPorcentajeBateria.Text = nivelbat * 100 & " %"
        progressBarBateria.Value = Math.Min(CInt(nivelbat * 100), progressBarBateria.Maximum)

        Dim PowerLineStatus As System.Reflection.PropertyInfo = _PropiedadesDevuelta(0)

        Dim estado As Object = PowerLineStatus.GetValue(SystemInformation.PowerStatus, Nothing)

        ' Only a value of 1 counts as charging; in that case the battery picture is shown and the
        ' minutes label is hidden, and any other value does the opposite.
        Select Case estado
            Case 1
                lblEstatusCarga.Text = "CARGANDO"
                PictureBateria.Visible = True
                lblMinutos.Visible = False
            Case Else
                lblEstatusCarga.Text = "NO CARGANDO"
                PictureBateria.Visible = False
                lblMinutos.Visible = True
        End Select
        Dim BatteryLifeRemaining As System.Reflection.PropertyInfo = _PropiedadesDevuelta(4)
        Dim tiempo As Object = BatteryLifeRemaining.GetValue(SystemInformation.PowerStatus, Nothing)
        ' The value at index 4 is divided by 60 and shown as minutes. For example, 5400 becomes
        ' "90 minutos".
        lblMinutos.Text = CInt(tiempo / 60) & " minutos"

    End Sub

    ''' <summary>
    ''' Does the same reads and label updates as the battery timer tick, but can be called directly,
    ''' for example to fill the labels before the first tick.
    ''' </summary>
    Public Sub BATERIA()

        Dim t = GetType(System.Windows.Forms.PowerStatus)
        Dim _PropiedadesDevuelta() As System.Reflection.PropertyInfo = t.GetProperties
        Dim propiedadBateria As System.Reflection.PropertyInfo = _PropiedadesDevuelta(3)

        Dim nivelbat As Object = propiedadBateria.GetValue(SystemInformation.PowerStatus, Nothing)
        lblPorcentajeBateria.Text = nivelbat * 100 & " %"
        progressBarBateria.Value = Math.Min(CInt(nivelbat * 100), progressBarBateria.Maximum)

        Dim PowerLineStatus As System.Reflection.PropertyInfo = _PropiedadesDevuelta(0)

        Dim estado As Object = PowerLineStatus.GetValue(SystemInformation.PowerStatus, Nothing)

        Select Case estado
            Case 1
                lblEstatusCarga.Text = "CARGANDO"
                PictureBateria.Visible = True
                lblMinutos.Visible = False
            Case Else
                lblEstatusCarga.Text = "NO CARGANDO"
                PictureBateria.Visible = False
                lblMinutos.Visible = True
        End Select

        Dim BatteryLifeRemaining As System.Reflection.PropertyInfo = _PropiedadesDevuelta(4)
        Dim tiempo As Object = BatteryLifeRemaining.GetValue(SystemInformation.PowerStatus, Nothing)

        lblMinutos.Text = CInt(tiempo / 60) & " minutos"

    End Sub

    Private Sub PictureAdministracion_Click(sender As Object, e As EventArgs) Handles PictureAdministracion.Click

        ' Administration is ignored while _espararCruce is set.
        If _espararCruce Then
            Exit Sub
        End If

        CargarConfiguracionPadron()

    End Sub

    Private Sub AperturaMarquesina(Abrir As Boolean)

        Try

            ' Without a valid device dataset the marquee is marked inactive, so later calls to
            ' EnviaPtoMarquesinaEnt send nothing.
            If Not _conexionDatos.EsFuenteDatosValido(_dataSetDispositivos) Then

                MarquesinaActiva = False
                lblEstatus.Text = "Marquesina no activa"

                Exit Sub

            End If

            ' Only the first active row with Dispositivo MARQUESINA is used. If there is none, the
            ' marquee is marked inactive whether the call was to open or to close.
            _fila = _dataSetDispositivos.Tables(0).Select("Dispositivo='MARQUESINA' And Activo=TRUE")

            If _fila.Length <= 0 Then

                lblEstatus.Text = "Dispositivo Marquesina no activa"
                MarquesinaActiva = False

            Else

                ' When closing, the close command must be sent while MarquesinaActiva is still
                ' True, because EnviaPtoMarquesinaEnt returns without sending once the flag is
                ' False. It is sent using the brand stored on the previous open.
                If Abrir = False Then

                    If MarquesinaActiva = False Then
                        Exit Sub

                    End If

                    'Cerrando puerto de marquesina

                    EnviaPtoMarquesinaEnt("<Sc><GX><PX><I1>" & vbCrLf)

                    Select Case MarcaMarquesina

                        Case "Madise"

                            WSockMarquesina.Desconectar()

                        Case "Madise_UDP"

                            'Cerrada

                    End Select

                    lblEstatus.AppendText("Puerto de Marquesina cerrado a las " & Now.ToString & vbCrLf)
                    MarquesinaActiva = False
                    Exit Sub

                Else

                    ' For "Madise" a TCP socket is connected now. For "Madise_UDP" only the IP and
                    ' port are stored, because each send opens its own UDP client.
                    Select Case _fila(0).Item("Marca")

                        Case "Madise"

                            With WSockMarquesina
                                .IPDelHost = _fila(0).Item("IPInterna")
                                .PuertoDelHost = _fila(0).Item("TCP")
                                .Conectar("MarquesinaMadise")
                                lblEstatus.AppendText("Puerto de marquesina abierto a las " & Now.ToString & vbCrLf)

                            End With

                        Case "Madise_UDP"

                            IPMarquesina = _fila(0).Item("IPInterna")
                            PtoMarquesina = _fila(0).Item("TCP")
                            lblEstatus.AppendText("Puerto de marquesina cargado a las " & Now.ToString & vbCrLf)

                    End Select

                    ' The brand and active flag are set after connecting so that
                    ' EnviaPtoMarquesinaEnt routes later messages by this brand. An exception
                    ' while connecting leaves both with their previous values.
                    MarcaMarquesina = _fila(0).Item("Marca")
                    MarquesinaActiva = True

                End If

            End If

        Catch ex As Exception

            lblEstatus.AppendText("Error al abrir Marquesina: " & ex.Source & " : " & ex.Message)

        End Try

    End Sub

    Public Sub EnviaPtoMarquesinaEnt(peSalida As String)

        ' Nothing is sent while the marquee is inactive, and a brand other than the two handled
        ' also sends nothing.
        If MarquesinaActiva = False Then
            Exit Sub

        End If

        Select Case MarcaMarquesina

            Case "Madise"

                WSockMarquesina.EnviarDatos(peSalida)

            Case "Madise_UDP"

                Dim UDP_Cliente As New System.Net.Sockets.UdpClient
                Try
                    UDP_Cliente.Connect(IPMarquesina, PtoMarquesina)
                    ' The text is encoded as ASCII. The Finally closes the client even when
                    ' Connect or Send throws, and the exception still reaches the caller.
                    Dim BytesEnvio As Byte() = System.Text.Encoding.ASCII.GetBytes(peSalida)
                    UDP_Cliente.Send(BytesEnvio, BytesEnvio.Length)
                Finally
                    UDP_Cliente.Close()
                End Try

        End Select

    End Sub

    ''' <summary>
    ''' Returns Nothing when remote actions are disabled, when there is no transaction connection,
    ''' or when the query gives no valid data. Otherwise it returns the pending (Atendido=0)
    ''' requests for this lane and body with the given action type.
    ''' </summary>
    Public Function CargarSolicitudOperacion(ByVal accion As Decimal) As DataSet

        If _sesion.AccionRemota = False Then
            Return Nothing
        End If


        If _transaciones Is Nothing Then
            Return Nothing
        End If

        ' Backslashes and single quotes are doubled so the body text can sit inside the quoted SQL
        ' literal. For example, a\b'c becomes a\\b''c.
        Dim cuerpoSeguro As String = Replace(Replace(_sesion.Cuerpo, "\", "\\"), "'", "''")

        _consulta = "select * from solicitud where CarrilID=" & _sesion.CarrilID & " And Cuerpo='" & cuerpoSeguro & "' And Atendido=0 And tipoaccionID=" & accion

        Dim _rs As New DataSet

        _rs = _transaciones.ObtenerFuenteDeDatosMYSQL(_consulta)

        If Not _transaciones.EsFuenteDatosValido(_rs) Then
            Return Nothing
        End If

        Return _rs

    End Function

    Public Function CargarSolicitudTurno() As DataSet

        If _sesion.AccionRemota = False Then
            Return Nothing
        End If

        If _transaciones Is Nothing Then
            Return Nothing
        End If

        ' Before querying, it needs a non-blank MySQL address, an available network and a
        ' successful ping, so an unreachable server yields Nothing instead of a failed query.
        If _ipmysql.Trim.Length <= 0 Then
            Return Nothing
        End If

        If My.Computer.Network.IsAvailable = False Then
            Return Nothing
        End If

        If My.Computer.Network.Ping(_ipmysql) = False Then
            Return Nothing
        End If

        Dim cuerpoSeguro As String = Replace(Replace(_sesion.Cuerpo, "\", "\\"), "'", "''")

        ' Unlike CargarSolicitudOperacion, this fetches pending requests of action types 1 and 2
        ' together.
        _consulta = "select * from solicitud where CarrilID=" & _sesion.CarrilID & " And Cuerpo='" & cuerpoSeguro & "' And Atendido=0 And tipoaccionID In (1,2);"

        Dim _rs As New DataSet

        _rs = _transaciones.ObtenerFuenteDeDatosMYSQL(_consulta)

        If Not _transaciones.EsFuenteDatosValido(_rs) Then
            Return Nothing
        End If

        Return _rs

    End Function

    Private Sub ReiniciarSolicitud()

        ' Every field is set to zero, empty or False, and the dates are set to 2000-01-01. The
        ' reset object is then assigned to the session so both refer to the cleared request.
        With _solicitud

            .SolicitudID = 0
            .CarrilID = 0
            .Cuerpo = ""
            .TipoAccionID = 0
            .Importe = 0.0
            .JefeTurnoID = 0
            .UsuarioID = 0
            .Atendido = False
            .FechaSolicitud = CDate("2000-01-01 00:00:00")
            .FechaAtencion = CDate("2000-01-01 00:00:00")
            .FechaSolicitud = CDate("2000-01-01 00:00:00")
            .Consecutivo = 0

        End With

        _sesion.solicitud = _solicitud

    End Sub

    Private Sub PictureLimpiarTagManual_Click(sender As Object, e As EventArgs) Handles PictureLimpiarTagManual.Click

        txtTagIDManual.Text = ""

    End Sub
End Class
