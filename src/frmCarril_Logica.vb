' Handles tag (TLP) charging and related lane housekeeping for the lane form. EjecutarTLP takes
' the oldest DetectadosPRE row or the manual tag box and checks the inputs with EsCobroTLPValido.
' It then checks the balance with EsSaldoTLPValido, writes an alarm record, and on "OK" passes
' control to RealizarOtrosPagos; any other status sets _sinSaldo. tmrEjecutarTLP counts ticks and
' stops itself before calling EjecutarTLP. The in-memory LecturaTLP table is shared by the
' tag-selection, cleanup and reset methods and by the shift-cut timer, which acts only while that
' table is empty. Option Compare Text makes every "=" string test here case-insensitive, for
' example on _sesion.Aforo and form.Name.
Option Compare Text

Imports System
Imports System.IO.Ports
Imports Autenticacion2FA
Imports Peaje.DescuentoTA.DescuentosTA
Imports cpIntegracionEMV
Imports Negocio


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the tag is known. A server name holding either instance marker counts as
    ''' local and skips the ping. Local servers and reachable remote servers both use the spToll
    ''' stored procedure. Only an unreachable remote server, or no network at all, falls back to
    ''' counting active rows (EstatusPadronID=1) in AsiganacionPadron. Any exception returns False.
    ''' </summary>
    Private Function EsTagRemotoValido(ByVal tagID As String) As Boolean

        Dim esValido As Boolean = False
        Dim servidor As String = _sesion.IPServidor
        Dim esPing As Boolean = True
        Dim Archfilas As Integer = 0

        Try
            Dim esLocal As Boolean = False

            ' InStr returns a 1-based position and 0 when the text is absent, so "> 0" means
            ' found; CompareMethod.Text ignores case.
            If InStr(servidor, "SQLEXPRESS", CompareMethod.Text) > 0 Then
                esLocal = True
            ElseIf InStr(servidor, "servidor-local.example\INSTANCIA", CompareMethod.Text) > 0 Then
                esLocal = True
            Else
                If My.Computer.Network.IsAvailable Then
                    If Not My.Computer.Network.Ping(_sesion.IPServidor.Trim.TrimEnd.TrimStart) Then
                        esPing = False
                    End If
                Else
                    esPing = False
                End If
            End If

            ' esPing is False only on the remote path when the network or the ping fails.
            If esPing = False Then
                ' Single quotes are doubled, so a tag such as AB'1 becomes AB''1 and the SQL
                ' literal stays closed.
                _consulta = "select IsNull(Count(TagID),0) as Fila from AsiganacionPadron " & _
                    "where TagID='" & Replace(tagID, "'", "''") & "' and EstatusPadronID=1"
                _excepcion = Nothing
                Archfilas = 0
                _excepcion = _conexionDatos.Maximo(_consulta, Archfilas)
                ' A non-Nothing exception from Maximo is treated as "not found" rather than being
                ' raised.
                If _excepcion IsNot Nothing Then Return esValido
                If Archfilas > 0 Then esValido = True
                Return esValido
            End If

            esValido = False
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatosStore("spToll", tagID)

            ' Any valid result set from spToll is taken as proof that the tag exists; its contents
            ' are not read.
            If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                esValido = True
            End If

            Return esValido
        Catch ex As Exception
            Return esValido
        End Try

    End Function

    ''' <summary>
    ''' Checks that the vehicle category and tag ID are present, and puts the failure text in msj.
    ''' msj is cleared first, so a passing call leaves it empty. EjecutarTLP passes _estatus here,
    ''' so that text becomes the lane status.
    ''' </summary>
    Public Function EsCobroTLPValido(ByRef msj As String,
                                    ByVal vehiculo As String,
                                    ByVal tagID As String,
                                    ByVal tarifa As Decimal) As Boolean

        Dim esValido As Boolean = False

        msj = ""

        Try

            If String.IsNullOrEmpty(vehiculo) Then
                msj = "Falta marcar el vehiculo."
                Return esValido
            End If

            If String.IsNullOrEmpty(tagID) Then
                msj = "Tag Vacio."
                Return esValido
            End If

            If String.IsNullOrEmpty(tarifa) Then
                msj = "Tarifa Vacio."
                Return esValido
            End If

            esValido = True

            Return esValido
        Catch ex As Exception
            Return esValido
        End Try

    End Function

    ''' <summary>
    ''' Returns the valid reading with the lowest Prioridad, breaking ties by the earliest
    ''' FecHoraLect, since both sort ascending. Returns Nothing when no row is valid or the Select
    ''' fails.
    ''' </summary>
    Public Function SeleccionarTagValido() As DataRow

        Dim dr As DataRow = Nothing
        Dim drSeleccionados() As DataRow

        Dim ordenStr As String = ""

        ordenStr = "Prioridad, FecHoraLect"

        Try

            drSeleccionados = LecturaTLP.Select("valida = True", ordenStr)

            If drSeleccionados.Length > 0 Then
                dr = drSeleccionados(0)
            End If

            Return dr
        Catch ex As Exception
            Return dr
        End Try
    End Function

    ''' <summary>
    ''' Retires the reading just charged. On a "Salida" lane it picks the row SeleccionarTagValido
    ''' would pick and sets valida to False, so later selections skip it. On other lanes it picks
    ''' the earliest reading and only sets borrar, leaving valida True.
    ''' </summary>
    Private Sub EliminarTagCobrado()

        Dim dr As DataRow = Nothing
        Dim drSeleccionados() As DataRow

        Dim ordenStr As String = ""
        If _sesion.Aforo = "Salida" Then
            ordenStr = "Prioridad, FecHoraLect"
        Else
            ordenStr = "FecHoraLect"
        End If

        drSeleccionados = LecturaTLP.Select("valida = True", ordenStr)

        If drSeleccionados.Length > 0 Then
            If _sesion.Aforo = "Salida" Then
                drSeleccionados(0).Item("valida") = False
            Else
                drSeleccionados(0).Item("borrar") = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' The Nothing checks let this run before either reading table has been created.
    ''' </summary>
    Public Sub ResetarLecturasTLP()
        If LecturaTLP IsNot Nothing Then
            If LecturaTLP.Rows.Count > 0 Then
                LecturaTLP.Clear()
            End If
        End If
        If LecturaTLPInv IsNot Nothing Then
            If LecturaTLPInv.Rows.Count > 0 Then
                LecturaTLPInv.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs one tag charge. In automatic mode (esTlpManual False) the tag comes from the oldest
    ''' DetectadosPRE row, and an assigned tag there takes priority over the manual box. Status,
    ''' labels and an alarm record are updated on every outcome; only an "OK" balance check goes on
    ''' to RealizarOtrosPagos.
    ''' </summary>
    Public Sub EjecutarTLP(ByVal esTlpManual As Boolean)
        Try
            ' Starting at "NOTOK" means an early exit or exception never leaves a stale success
            ' status.
            _estatus = "NOTOK"
            Dim msj As String = ""
            Dim esAsignado As Boolean = False
            Dim tagIDAsignado As String = ""

            ' IIf evaluates both arms and the label text is converted to Decimal implicitly, so
            ' "45.00" gives 45 while non-numeric text throws and reaches the Catch below.
            Dim tarifa As Decimal = IIf(lblTarifa.Text Is Nothing, 0, lblTarifa.Text)

            Dim categoria As String = IIf(lblVehiculoPRE.Text Is Nothing, String.Empty, lblVehiculoPRE.Text)

            If Not esTlpManual Then
                ' The lowest DetectadosPREID is the oldest detection; EstatusTag must parse as a
                ' Boolean ("True"/"False") or Boolean.Parse throws.
                _consulta = "Select top 1 * from DetectadosPRE order by DetectadosPREID asc;"
                Dim dsDetectados As New DataSet
                dsDetectados = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If _conexionDatos.EsFuenteDatosValido(dsDetectados) Then
                    esAsignado = Boolean.Parse(dsDetectados.Tables(0).Rows(0).Item("EstatusTag"))
                    tagIDAsignado = dsDetectados.Tables(0).Rows(0).Item("TagID").ToString.Trim
                    lblNumeroTag.Text = tagIDAsignado
                    TBTags(0).Text = tagIDAsignado
                End If
            End If

            If esAsignado Then
                _tarjetaResidente = tagIDAsignado.Trim
            Else
                ' With no assigned tag and an empty manual box the tag becomes "", which
                ' EsCobroTLPValido then rejects.
                _tarjetaResidente = IIf(txtTagIDManual.Text.Trim.Length > 0, txtTagIDManual.Text.Trim, "")
            End If

            _pagoID = "IAV"
            ' _tipoTag depends only on whether the manual box has text, even when an assigned tag
            ' was the one charged.
            If txtTagIDManual.Text.Trim.Length > 0 Then
                _tipoTag = "QR"
            Else
                _tipoTag = "TLP"
            End If

            _nombreResidente = ""
            _sesion.TramoIDOrigen = _sesion.TramoID
            _sesion.TramoOrigen = ""

            ' _estatus is passed as the message, so on failure it holds the text shown in
            ' lblmsjTelepeaje.
            If Not EsCobroTLPValido(_estatus, categoria, _tarjetaResidente, tarifa) Then
                lblmsjTelepeaje.Text = _estatus
                txtEstatusNFC.Text = lblmsjTelepeaje.Text
                VerLogSerial(_estatus)
                _sesion.descripcion = "Ejecuta TLP: " & _estatus
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID,
                                                  _sesion.CarrilNacional, 1, _sesion.CasetaID,
                                                  _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If
                Exit Sub
            End If

            ' Reset needed because a passing EsCobroTLPValido leaves _estatus empty.
            _estatus = "NOTOK"

            _dataTable = New DataTable
            ' The branch below reads _estatus after this call; only the exact value "OK" counts as
            ' success.
            _dataTable = EsSaldoTLPValido(tarifa, _tarjetaResidente, _estatus)
            VerLogSerial(_estatus)
            lblNumeroTag.Text = _tarjetaResidente

            ' "OK" is shown to the operator as "Valido"; any other status is shown as is.
            lblmsjTelepeaje.Text = IIf(_estatus = "OK", "Valido", _estatus)
            txtEstatusNFC.Text = lblmsjTelepeaje.Text
            VerLogSerial(_estatus)

            If _estatus = "OK" Then
                _sesion.descripcion = "Ejecuta TLP: " & _estatus
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID,
                                                  _sesion.CarrilNacional, 1, _sesion.CasetaID,
                                                  _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If
                VerLogSerial("IniciaOtrosPagos")
                RealizarOtrosPagos()
                VerLogSerial("Fin IniciaOtrosPagos")
            Else
                _msj = _estatus
                txtEstatusNFC.Text = _estatus
                _sesion.descripcion = "Ejecuta TLP: " & _estatus
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID,
                                                  _sesion.CarrilNacional, 1, _sesion.CasetaID,
                                                  _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If
                ' _sinSaldo records that the last charge attempt did not pass the balance check.
                _sinSaldo = True
            End If

        Catch ex As Exception
            ' A failure is recorded three ways: an alarm row, the serial log and a level-2 message
            ' from MostrarExcepcion.
            _sesion.descripcion = "Falla Ejecuta TLP Causa: " & ex.Message
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            VerLogSerial("Falla EjecutaTLP." & ex.Message)
            MostrarExcepcion("Falla ejecusión TLP Causa:" & ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Records a rejected tag as a "RHZ" payment through GuardarPRE(0), using the oldest
    ''' DetectadosPRE row. It does nothing when there is no row, or when the tag ID is longer than
    ''' 11 characters and EstatusTag is True. For example, a 12-character assigned tag is skipped,
    ''' but the same ID with EstatusTag False is recorded.
    ''' </summary>
    Public Sub EjecutarRechazadosTLP()
        Try
            Dim consulta As String = "Select top 1 * from DetectadosPRE order by DetectadosPREID asc;"
            Dim dsDetectados As New DataSet
            dsDetectados = _conexionDatos.ObtenerFuenteDeDatos(consulta)
            If Not _conexionDatos.EsFuenteDatosValido(dsDetectados) Then Exit Sub
            Dim tagIDAsignado As String = dsDetectados.Tables(0).Rows(0).Item("TagID").ToString.Trim
            Dim tagAsignado As Boolean = Boolean.Parse(dsDetectados.Tables(0).Rows(0).Item("EstatusTag"))
            If tagIDAsignado.Trim.Length > 11 And tagAsignado Then Exit Sub
            _pagoID = "RHZ"
            _excentoID = 0
            _tarjetaResidente = tagIDAsignado
            _tipoTag = "NA"
            _nombreResidente = ""
            _sesion.TramoIDOrigen = _sesion.TramoID
            _sesion.TramoOrigen = String.Empty
            ' _estatus here is whatever the last EjecutarTLP run left, so the alarm text carries
            ' that earlier status.
            _sesion.descripcion = "EjecutarRechazadosTLP: " & _estatus
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            VerLogSerial("Inicia GuardarPRE")
            GuardarPRE(0)
            VerLogSerial("Fin GuardarPRE")
        Catch ex As Exception
            _sesion.descripcion = "EjecutarRechazadosTLP Causa: " & ex.Message
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            VerLogSerial("EjecutarRechazadosTLP." & ex.Message)
            MostrarExcepcion("EjecutarRechazadosTLP Causa:" & ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Configures the plate camera from _placas and _iniLog. The backup folder is created before it
    ''' is assigned, and Initialize runs before MueveArchs. Any failure shows a modal frmAviso with
    ''' Espera = 2 and leaves _camaraPlacas as far as it got.
    ''' </summary>
    Public Sub InicializarCamaraOCR()
        Try
            _camaraPlacas = New LecturaCamaraOCR
            _camaraPlacas.FicheroPrincipal = _placas.FTP
            _camaraPlacas.Fichero = _placas.FTP
            _camaraPlacas.MarcaCamara = _placas.Marca
            _camaraPlacas.EliminarPlacas = _iniLog.EliminarPlacas
            _camaraPlacas.TiempoEliminaPlaca = _iniLog.TiempoEliminaPlaca
            CrearDirectorio(_iniLog.FTPRespaldoPlacas)
            _camaraPlacas.FtpResplaldoPlaca = _iniLog.FTPRespaldoPlacas
            _camaraPlacas.Initialize()
            _camaraPlacas.MueveArchs()
        Catch ex As Exception
            _datosAviso.Espera = 2
            _datosAviso.Mensaje = "Falla al inicializar camara placas. Causa: " & ex.Message
            _frmAviso = New frmAviso()
            _frmAviso.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the focused manual tag box and stores it in _objetoTextBox so other form code can
    ''' act on the active text box.
    ''' </summary>
    Private Sub txtTagIDManual_GotFocus(sender As Object, e As EventArgs) Handles txtTagIDManual.GotFocus
        Dim objetoTexBox As TextBox = CType(sender, TextBox)
        objetoTexBox.BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = CType(sender, TextBox)
    End Sub

    ''' <summary>
    ''' Closes any open form named frmTecladoCarril; errors while closing are ignored.
    ''' </summary>
    Private Sub CerrarTeclado()

        Try
            For Each form As System.Windows.Forms.Form In My.Application.OpenForms
                If form.Name = "frmTecladoCarril" Then
                    form.Close()
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Drives automatic charging. It returns early while the form is not loaded, the lane is
    ''' blocked, or a temporary payment or DE count save is in progress. With CobroTLPAutomatico it
    ''' also waits RetardoCobro seconds after _ultimoPago. It then counts ticks; with
    ''' RetardoCobroTLP = 3 the ticks see 0, 1 and 2 and only count, and the fourth tick charges.
    ''' The timer is stopped before EjecutarTLP and this handler never restarts it.
    ''' </summary>
    Private Sub tmrEjecutarTLP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEjecutarTLP.Tick

        Try

            If Not _cargado Then Return
            If _sesion.bloqueado Then Return
            If _pagandoTemporal Then Return
            If _guardaAforoTemporalDE Then Return

            If _iniLog.CobroTLPAutomatico Then
                Dim seg As Long = DateDiff(DateInterval.Second, _ultimoPago, Now)
                If seg < _iniLog.RetardoCobro Then Return
            End If

            Dim tiempo As Integer = _iniLog.RetardoCobroTLP

            If Not _conteoCobroTLP < tiempo Then
                _conteoCobroTLP = 0
                tmrEjecutarTLP.Stop()
                EjecutarTLP(False)
            End If
            ' The increment runs after the reset too, so the count after a charge is 1, not 0.
            _conteoCobroTLP += 1
        Catch ex As Exception
            txtEstatusNFC.Text = "EJTLP: " & ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Ignores clicks within 2 seconds of the last toggle and disables the picture while the relays
    ''' switch, so one touch cannot toggle twice.
    ''' </summary>
    Private Sub PictureOperacion_Click(sender As Object, e As EventArgs) Handles PictureOperacion.Click

        If DateDiff(DateInterval.Second, _ultimoOperacionMarquesina, Now) < 2 Then
            Exit Sub
        End If

        PictureOperacion.Enabled = False
        Cursor = Cursors.WaitCursor
        AbrirMarquesinaOperacion()
        _ultimoOperacionMarquesina = Now
        Cursor = Cursors.Default
        PictureOperacion.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles the three marquesina relays together. The branch taken flips _abierto, sends "0"
    ''' when it becomes True and "1" when it becomes False, and logs each send to TextBox1. Both
    ''' pictures are swapped, and the True state shows cerrado.png.
    ''' </summary>
    Public Sub AbrirMarquesinaOperacion()

        If Not _abierto Then

            _abierto = True
            ActivarRelevador(_tarjeta.MarquesinaOperacion, "0", "MarquesinaOperacion", CInt(_tarjeta.Retardo), _tarjeta.porIP)

            Dim msj As String = Now.ToString("HH:mm:ss") + Space(5) + "EnviaMarquesinaOperacion:" + Space(5) + "0"
            TextBox1.AppendText(msj + vbCrLf)


            ActivarRelevador(_tarjeta.MarquesinaIAV, "0", "MarquesinaIAV", CInt(_tarjeta.Retardo), _tarjeta.porIP)

            msj = Now.ToString("HH:mm:ss") + Space(5) + "EnviaMarquesinaIAV:" + Space(5) + "0"
            TextBox1.AppendText(msj + vbCrLf)

            ActivarRelevador(_tarjeta.MarquesinaCR, "0", "MarquesinaCR", CInt(_tarjeta.Retardo), _tarjeta.porIP)

            msj = Now.ToString("HH:mm:ss") + Space(5) + "EnviaMarquesinaCR:" + Space(5) + "0"
            TextBox1.AppendText(msj + vbCrLf)
            GuardarLogTarjeta(msj)

            CambiarImagen(PictureOperacion, "../../Resources/cerrado.png")
            CambiarImagen(PictureOperacionPos, "../../Resources/cerrado.png")
        Else
            _abierto = False

            ActivarRelevador(_tarjeta.MarquesinaOperacion, "1", "MarquesinaOperacion", CInt(_tarjeta.Retardo), _tarjeta.porIP)

            Dim msj As String = Now.ToString("HH:mm:ss") + Space(5) + "EnviaMarquesinaOperacion:" + Space(5) + "1"
            TextBox1.AppendText(msj + vbCrLf)
            GuardarLogTarjeta(msj)

            ActivarRelevador(_tarjeta.MarquesinaIAV, "1", "MarquesinaIAV", CInt(_tarjeta.Retardo), _tarjeta.porIP)

            msj = Now.ToString("HH:mm:ss") + Space(5) + "EnviaMarquesinaIAV:" + Space(5) + "1"
            TextBox1.AppendText(msj + vbCrLf)
            GuardarLogTarjeta(msj)

            ActivarRelevador(_tarjeta.MarquesinaCR, "1", "MarquesinaCR", CInt(_tarjeta.Retardo), _tarjeta.porIP)

            msj = Now.ToString("HH:mm:ss") + Space(5) + "EnviaMarquesinaCR:" + Space(5) + "1"
            TextBox1.AppendText(msj + vbCrLf)
            GuardarLogTarjeta(msj)

            CambiarImagen(PictureOperacion, "../../Resources/abierto.png")
            CambiarImagen(PictureOperacionPos, "../../Resources/abierto.png")
        End If

    End Sub

    ''' <summary>
    ''' Shows the image file in the picture box and disposes the image it replaces.
    ''' </summary>
    Private Sub CambiarImagen(ByVal pic As PictureBox, ByVal ruta As String)
        Dim anterior As Image = pic.Image
        pic.Image = Image.FromFile(ruta)
        ' The old image is disposed only after the new one is assigned, so the box never paints a
        ' disposed image; Image.FromFile keeps its file locked until disposal.
        If anterior IsNot Nothing Then anterior.Dispose()
    End Sub

    ''' <summary>
    ''' Closes any open form named frmManual; errors while closing are ignored.
    ''' </summary>
    Private Sub CerrarPagoManual()

        Try
            For Each form As System.Windows.Forms.Form In My.Application.OpenForms
                If form.Name = "frmManual" Then
                    form.Close()
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs an automatic shift cut when OperacionID is 4, the shift is open and not blocked, and
    ''' the lane is not reversible. It also needs TLPCorteAutomatico = 1, a shift past its first
    ''' run, no pending tag readings, FecHrDebeCerrar passed and no vehicle marked. On POS lanes
    ''' _maximoDE must be 0. The timer is stopped while this runs and restarted at the end of the
    ''' Try.
    ''' </summary>
    Private Sub tmrCorte_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCorte.Tick

        If _sesion.EstoyReversible Then
            Exit Sub
        End If

        If Not _cargado Then
            Return
        End If

        If Not _sesion.OperacionID = 4 Then
            Return
        End If

        If Not _sesion.TurnoAbierto Then
            Return
        End If
        If _sesion.bloqueado Then
            Return
        End If

        Dim msg As String = ""
        Dim mensaje As String = ""
        Dim msgSQL As String = ""
        Dim vehiculo As String = ""
        Dim contClasificaciones As Short = 0
        tmrCorte.Stop()
        Try

            If _sesion.Aforo = "POS" Then
                vehiculo = lblVehiculoPRE.Text
            Else
                vehiculo = lblVehiculoPRE.Text
            End If

            If _sesion.TLPCorteAutomatico = 1 Then
                If _sesion.OperacionID = 4 Then
                    If Not _sesion.TurnoPrimeravez Then
                        If LecturaTLP.Rows.Count = 0 Then
                            ' CDate parses FecHrDebeCerrar as a date; text that cannot be parsed
                            ' throws and is logged by the Catch.
                            If CDate(_sesion.FecHrDebeCerrar) < Now Then
                                If vehiculo = "" Then
                                    Dim validaCorte As Boolean = True

                                    If _sesion.Aforo = "POS" Then
                                        If _maximoDE > 0 Then
                                            validaCorte = False
                                        End If
                                    End If


                                    If validaCorte Then
                                        Dim sqlCambioUsuario As String = ""
                                        Dim dsCambioUsuario As New DataSet
                                        ' The session user cycles through three fixed IDs: 50005
                                        ' becomes 50006, 50006 becomes 50007, and any other ID,
                                        ' including 50007, becomes 50005. The new user's full name
                                        ' is loaded and copied into the shift-chief fields before
                                        ' IniciarCorte.
                                        Select Case Integer.Parse(_sesion.UsuarioID)
                                            Case 50005
                                                _sesion.UsuarioID = 50006
                                                sqlCambioUsuario = "select * from Usuario where UsuarioID=" & _sesion.UsuarioID
                                                dsCambioUsuario = _conexionDatos.ObtenerFuenteDeDatos(sqlCambioUsuario)
                                                If _conexionDatos.EsFuenteDatosValido(dsCambioUsuario) Then
                                                    _sesion.UsuarioNombre = dsCambioUsuario.Tables(0).Rows(0)("Nombre") &
                                                    " " & dsCambioUsuario.Tables(0).Rows(0)("ApellidoPaterno") &
                                                    " " & dsCambioUsuario.Tables(0).Rows(0)("ApellidoMaterno")
                                                    _sesion.UsuarioPWS = _sesion.UsuarioID
                                                    _sesion.JefeTurnoID = _sesion.UsuarioID
                                                    _sesion.JefeTurno = _sesion.UsuarioNombre
                                                    _sesion.JefeTurnoPWS = _sesion.UsuarioID
                                                End If
                                                IniciarCorte("", False)
                                            Case 50006
                                                _sesion.UsuarioID = 50007
                                                sqlCambioUsuario = "select * from Usuario where UsuarioID=" & _sesion.UsuarioID
                                                dsCambioUsuario = _conexionDatos.ObtenerFuenteDeDatos(sqlCambioUsuario)
                                                If _conexionDatos.EsFuenteDatosValido(dsCambioUsuario) Then
                                                    _sesion.UsuarioNombre = dsCambioUsuario.Tables(0).Rows(0)("Nombre") &
                                                    " " & dsCambioUsuario.Tables(0).Rows(0)("ApellidoPaterno") &
                                                    " " & dsCambioUsuario.Tables(0).Rows(0)("ApellidoMaterno")
                                                    _sesion.UsuarioPWS = _sesion.UsuarioID
                                                    _sesion.JefeTurnoID = _sesion.UsuarioID
                                                    _sesion.JefeTurno = _sesion.UsuarioNombre
                                                    _sesion.JefeTurnoPWS = _sesion.UsuarioID
                                                End If
                                                IniciarCorte("", False)
                                            Case Else
                                                _sesion.UsuarioID = 50005
                                                sqlCambioUsuario = "select * from Usuario where UsuarioID=" & _sesion.UsuarioID
                                                dsCambioUsuario = _conexionDatos.ObtenerFuenteDeDatos(sqlCambioUsuario)
                                                If _conexionDatos.EsFuenteDatosValido(dsCambioUsuario) Then
                                                    _sesion.UsuarioNombre = dsCambioUsuario.Tables(0).Rows(0)("Nombre") &
                                                    " " & dsCambioUsuario.Tables(0).Rows(0)("ApellidoPaterno") &
                                                    " " & dsCambioUsuario.Tables(0).Rows(0)("ApellidoMaterno")
                                                    _sesion.UsuarioPWS = _sesion.UsuarioID
                                                    _sesion.JefeTurnoID = _sesion.UsuarioID
                                                    _sesion.JefeTurno = _sesion.UsuarioNombre
                                                    _sesion.JefeTurnoPWS = _sesion.UsuarioID
                                                End If
                                                IniciarCorte("", False)
                                        End Select

                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            tmrCorte.Start()
        Catch ex As Exception
            ' Errors are written to the LogTKZ log, the status box and an alarm record.
            GuardarLogPagadoPos("Error Corte: " & ex.Message & " " & Now, "LogTKZ")
            lblEstatus.AppendText("Corte: " + msg + " - " + ex.Source + " - " + ex.Message + vbCr + vbCrLf)
            _sesion.descripcion = "Falla Corte Causa:" & ex.Message
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Removes readings whose CruceIniciadoCRI equals the fixed value in cRojo. Matching rows are
    ''' first flagged with Eliminar = 1 and logged, then deleted in a second pass. This two-step
    ''' order avoids deleting rows from LecturaTLP.Rows while a For Each is walking it. Any error
    ''' stops the cleanup silently.
    ''' </summary>
    Private Sub EliminarLecturasSinClasificacion()
        Try
            Dim cRojo As Long
            Dim dRowRojo() As DataRow
            Dim i As Integer
            Dim mensaje As String

            If LecturaTLP Is Nothing Then
                Exit Sub
            End If

            If LecturaTLP.Rows.Count <= 0 Then
                Exit Sub
            End If

            cRojo = 20000101000000

            ' This Select only serves as a quick exit; it skips both loops when no row matches.
            dRowRojo = LecturaTLP.Select("CruceIniciadoCRI = " & cRojo & "")

            If dRowRojo.Length <= 0 Then
                Exit Sub
            End If

            i = 0
            ' i tracks each row's position, so Rows(i) is the same row as dr; rows already marked
            ' Deleted are skipped because their values can no longer be read.
            For Each dr As DataRow In LecturaTLP.Rows

                If dr.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dr("CruceIniciadoCRI")) Then
                    ' The stored value goes through CStr and Long.Parse, so a string column
                    ' holding the same digits still matches the numeric cRojo.
                    If cRojo = Long.Parse(CStr(dr("CruceIniciadoCRI"))) Then
                        LecturaTLP.Rows(i)("Eliminar") = 1
                        mensaje = "Sin clasificación: " & LecturaTLP.Rows(i)("n_tarjeta")
                        GuardarLogOperacionTLP(mensaje)
                    End If
                End If
                i += 1
            Next

            Dim dRowEliminar() As DataRow

            ' Any row already carrying Eliminar = 1 is deleted here too, not only the rows flagged
            ' by the loop above.
            dRowEliminar = LecturaTLP.Select("Eliminar = 1")

            For Each dRow As DataRow In dRowEliminar
                mensaje = "Elimina sin clasificación: " & dRow("n_tarjeta").ToString.Trim
                GuardarLogOperacionTLP(mensaje)
                dRow.Delete()
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
