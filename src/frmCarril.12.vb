' Option Compare Text makes every string comparison here case-insensitive, including the inserter
' brand tests and the "cl" and Aforo checks. The code runs a toll lane form's device side: it
' sends caption text to the video overlay inserters and suspends or reactivates the lane through
' relays. It connects the socket clients for printer, HikVision, control card, telepeaje and floor
' detector. Each socket's received-data handler fills a single text slot that other code drains,
' and it waits while that slot still holds text. Card and console input is split into lines or
' characters and passed on to table, alarm and classification routines.
Option Compare Text

Imports Ensamblado
Imports System.Data.OleDb
Imports AxWEBWatch2Lib
Imports Negocio
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class frmCarril
    Inherits Form

    Sub GenerarTitulacionReImpresion(ByVal cadenaTitula As String)
        ' The ECLIPSE branches are exclusive, so inserter 1 wins when both qualify. And does not
        ' short-circuit, so both the active flag and the brand are always evaluated.
        If Hilos.Insertador1Activo And Hilos.MarcaInsertador = "ECLIPSE" Then
            AxWebWatch23.GetStrBMP2(cadenaTitula & ";", 20, 30, 16, 1, 255, 255, 51)
        ElseIf Hilos.Insertador2Activo And Hilos.MarcaInsertador2 = "ECLIPSE" Then
            AxWebWatch24.GetStrBMP2(cadenaTitula & ";", 20, 30, 16, 1, 255, 255, 51)
        End If

        ' This check is independent of the ECLIPSE one above. An ECLIPSE inserter 1 with a VIVOTEK
        ' inserter 2 therefore gets text on both, and both VIVOTEK branches issue the same call.
        If Hilos.Insertador1Activo And Hilos.MarcaInsertador = "VIVOTEK" Then
            GenerarTitulacion(2, cadenaTitula, 0)
        ElseIf Hilos.Insertador2Activo And Hilos.MarcaInsertador2 = "VIVOTEK" Then
            GenerarTitulacion(2, cadenaTitula, 0)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when an inserter is active, exactly one of the external or internal
    ''' caption IPs is set, the network is up and that IP answers a 300 ms ping. An open serial
    ''' link, both IPs set, neither set, or any exception yields False.
    ''' </summary>
    Private Function EsIpValido()
        Dim ipValido As Boolean = False
        Dim strCadenaIP As String = ""
        Try
            If _aperturaSerial Then
                ipValido = ipValido
                Return ipValido
            End If
            Dim Aforamiento As Boolean = False
            If Hilos.Insertador1Activo Or Hilos.Insertador2Activo Then Aforamiento = True
            If Not Aforamiento Then
                ipValido = ipValido
                Return ipValido
            End If

            ' Exactly one address must be configured. With both set or both blank, the method
            ' returns False without pinging.
            If _ipTitulacionExterna.Trim().Length > 0 And _ipTitulacionInterna.Trim().Length <= 0 Then
                strCadenaIP = _ipTitulacionExterna
            ElseIf _ipTitulacionExterna.Trim().Length <= 0 And _ipTitulacionInterna.Trim().Length > 0 Then
                strCadenaIP = _ipTitulacionInterna
            Else
                Return ipValido
            End If

            If My.Computer.Network.IsAvailable() Then
                If My.Computer.Network.Ping(strCadenaIP, 300) Then ipValido = True
            End If
            Return ipValido
        Catch exp As Exception
            Return ipValido
        End Try
    End Function

    ''' <summary>
    ''' Stops the lane: stop light, marquee relays off, pre-barrier closed, closed images and
    ''' captions. It then blocks on the confirm dialog until an operator dismisses it, and only
    ''' after that reopens the lane and resets the shared message state.
    ''' </summary>
    Private Sub SuspenderCarril(ByVal bloqueoRemoto As Boolean, ByVal desbloqueoRemoto As Boolean)      'SUSPENDIENDO EL CARRIL   ---'
        Dim msg = Mensajes.Instance()
        EstatusSemaforo("", "Alto")
        ActivarRelevador(_tarjeta.MarquesinaOperacion, 0, "MarquesinaOperacion", _tarjeta.Retardo, _tarjeta.porIP)
        _abierto = True
        CambiarImagen(PictureOperacion, "../../Resources/cerrado.png")
        CambiarImagen(PictureOperacionPos, "../../Resources/cerrado.png")
        ActivarRelevador(_tarjeta.MarquesinaCR, 0, "MarquesinaCR", _tarjeta.Retardo, _tarjeta.porIP)
        ActivarRelevador(_tarjeta.MarquesinaIAV, 0, "MarquesinaIAV", _tarjeta.Retardo, _tarjeta.porIP)
        ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoCierre, "BarreraPre", _tarjeta.Retardo, _tarjeta.porIP)
        ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", _tarjeta.Retardo, _tarjeta.porIP)
        If Not _sesion.EsReversible Then
        End If
        Dim operacion As New OperacionCarril(_sesion)
        ' The direction text from this mapping is used only in the semicolon caption. The comma
        ' captions and the reactivation captions use _sesion.Cuerpo directly.
        Select Case _sesion.CasetaID
            Case 32
                _descripcionSentido = "Maravatio"
            Case 54
                _descripcionSentido = "Atlacomulco"
            Case Else
                _descripcionSentido = _sesion.Cuerpo
        End Select
        ' Semicolons separate overlay lines for the Eclipse and HikVision senders. With Caseta
        ' "X", lane 3 and Cuerpo "A", the text starts "Pza:X;Carril:3A;Carril suspendido por;".
        Dim strCadenaTitula As String = "Pza:" & _sesion.Caseta & ";Carril:" & _sesion.CarrilID & _descripcionSentido & ";Carril suspendido por;" + _sesion.UsuarioID.ToString().Trim() & Space(1) & ";" & operacion.ObtenerNombreCorto(_sesion.UsuarioNombre) + ";Fecha: " & Now.ToString("yyyy-MM-dd") & ";" & Now.ToString("HH:mm:ss")
        ' The same content uses commas as line separators, for the direct caption sender that
        ' expects that format.
        Dim strCadenaTitula2 As String = "Pza:" & _sesion.Caseta & ",Carril:" & _sesion.CarrilID & _sesion.Cuerpo & ",Carril suspendido por," + _sesion.UsuarioID.ToString().Trim() & Space(1) & "," & operacion.ObtenerNombreCorto(_sesion.UsuarioNombre) & ",Fecha: " & Now.ToString("yyyy-MM-dd") & "," & Now.ToString("HH:mm:ss")
        Dim strCadenaTitula3 As String = "Suspendido por:," + _sesion.UsuarioID.ToString().Trim() & Space(1) & operacion.ObtenerNombreCorto(_sesion.UsuarioNombre.ToString()) & ", " & Now.ToString
        ' VB does not process escape sequences, so "\n" reaches the AIX365 payload as a literal
        ' backslash and n pair.
        Dim strMensaje3 As String = "Suspendido por:" + "\n" + _sesion.UsuarioID.ToString().Trim() & Space(1) & operacion.ObtenerNombreCorto(_sesion.UsuarioNombre.ToString()) + "\n" & Now.ToString
        GenerarTitulacionDirecta(strCadenaTitula2)
        GenerarTitulacionDirectaEclipse(strCadenaTitula)
        EnviarTitulacionHikVisionPos(strCadenaTitula, ";")
        If Hilos.Insertador1Activo Then EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, strMensaje3)
        If Hilos.Insertador2Activo Then EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, strMensaje3)
        ' The AIX caption is sent as part of the URL, which is the session URL with the third
        ' caption appended.
        If (_iniLog.TitulacionPorAIX = 1) Then EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL + strCadenaTitula3)

        msg.Mensaje = "Carril suspendido temporalmente, ¿Desea desbloquearla?"
        msg.TxtBoton = "Iniciar"
        msg.ColorF = System.Drawing.SystemColors.GradientInactiveCaption
        msg.Imagen = "../../Resources/Bloqueado.png"
        Me.MostrarFondo(Color.LightSlateGray)
        msg.Espera = 0
        _sesion.bloqueado = True
        ' The shared message object's flag is tested here, not the bloqueoRemoto parameter. When
        ' it is set, pending remote-lock requests (TipoAccionID 11, Atendido 0) for this lane and
        ' body are marked attended so they are not acted on again.
        If (msg.BloqueoRemoto = True) Then
            msg.DesbloquerRemoto = True
            ' Single quotes in Cuerpo are doubled so the value stays inside the SQL string
            ' literal.
            _consulta = "Update Solicitud SET Atendido=1 where CarrilID=" & _sesion.CarrilID & "  And Cuerpo='" & Replace(_sesion.Cuerpo, "'", "''") & "' And TipoAccionID=11 And Atendido=0;"
            Dim excp As Exception = _transaciones.Actualizar(_consulta)
            If excp IsNot Nothing Then MostrarExcepcion("Actualizar bloqueo remoto:" & excp.Message, 2)
            TimerEstatus.Start()
        End If
        ' The socket timer is started before the modal dialog so device polling keeps running
        ' while ShowDialog blocks this method.
        tmrSocket.Start()
        frmConfirmar.ShowDialog()
        Dim dColor As Color = Color.FromArgb(249, 250, 254)
        Me.MostrarFondo(dColor)
        ' Reversible lanes stay with marquees off and the barrier closed after the dialog closes.
        ' Only non-reversible lanes get their relays restored.
        If Not _sesion.EsReversible Then ActivarRelevador(_tarjeta.MarquesinaOperacion, 1, "MarquesinaOperacion", _tarjeta.Retardo, _tarjeta.porIP)
        _abierto = False
        CambiarImagen(PictureOperacion, "../../Resources/abierto.png")
        CambiarImagen(PictureOperacionPos, "../../Resources/abierto.png")
        If Not _sesion.EsReversible Then ActivarRelevador(_tarjeta.MarquesinaCR, 1, "MarquesinaCR", _tarjeta.Retardo, _tarjeta.porIP)
        If Not _sesion.EsReversible Then ActivarRelevador(_tarjeta.MarquesinaIAV, 1, "MarquesinaIAV", _tarjeta.Retardo, _tarjeta.porIP)
        If Not _sesion.EsReversible Then ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoAbre, "BarreraPre", _tarjeta.Retardo, _tarjeta.porIP)
        ' On reopening, the stop-light relay is again sent comandoCierre, as during suspension.
        If Not _sesion.EsReversible Then ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", _tarjeta.Retardo, _tarjeta.porIP)
        strCadenaTitula = "Pza:" & _sesion.Caseta & ";Carril:" & _sesion.CarrilID & _sesion.Cuerpo & ";Carril Activado por;" + _sesion.UsuarioID.ToString().Trim() & Space(1) & ";" & operacion.ObtenerNombreCorto(_sesion.UsuarioNombre) + ";Fecha: " & Now.ToString("yyyy-MM-dd") & ";" & Now.ToString("HH:mm:ss")
        strCadenaTitula2 = "Pza:" & _sesion.Caseta & ",Carril:" & _sesion.CarrilID & _sesion.Cuerpo & ",Carril Activado por," + _sesion.UsuarioID.ToString().Trim() & Space(1) & "," & operacion.ObtenerNombreCorto(_sesion.UsuarioNombre) & ",Fecha: " & Now.ToString("yyyy-MM-dd") & "," & Now.ToString("HH:mm:ss")
        GenerarTitulacionDirecta(strCadenaTitula2)
        GenerarTitulacionDirectaEclipse(strCadenaTitula)

        ' The message singleton is shared with later dialogs, so its colour, flags, text and image
        ' are reset here to keep the next dialog from inheriting the lock state.
        msg.ColorF = Color.FromArgb(39, 57, 80)
        _sesion.bloqueado = False
        msg.BloqueoRemoto = False
        msg.DesbloquerRemoto = False
        msg.Mensaje = ""
        msg.Imagen = Nothing
    End Sub

    ''' <summary>
    ''' Returns Nothing on success or the exception that caused failure, and never throws.
    ''' _sinConexionImpresora is cleared first and set on every failure path, so callers can read it
    ''' afterwards.
    ''' </summary>
    Private Function ConectarImpresora(ByVal ip As String, ByVal puerto As String) As Exception
        Try
            _sinConexionImpresora = False
            With _socketImpresora
                .IPDelHost = ip
                .PuertoDelHost = puerto
                .Conectar("Impresora")
            End With
            ' A status ID of zero or less counts as a failed connection. The thrown exception is
            ' caught by this method's own Catch and returned.
            If _socketImpresora._estatusID <= 0 Then
                _sinConexionImpresora = True
                Application.DoEvents()
                MostrarExcepcion("Falla Conectar Impresora: Causa: " & _socketImpresora._estatus, 2)
                Throw New Exception("Falla Conectar Impresora: Causa: " & _socketImpresora._estatus)
            Else
                ' A positive status can still carry a connection exception text, which is also
                ' treated as failure.
                If _socketImpresora.ExcepcionConexion.Trim().Length > 0 Then
                    _sinConexionImpresora = True
                    Throw New Exception(_socketImpresora.ExcepcionConexion)
                End If
            End If
            Return Nothing
        Catch exc As Exception
            _sinConexionImpresora = True
            Return exc
        End Try
    End Function

    ''' <summary>
    ''' _textoImpresora acts as a one-item mailbox. The loop spins while it still holds text and
    ''' proceeds only once it is emptied elsewhere; then the new data is stored with CR LF appended.
    ''' </summary>
    Private Sub _socketImpresora_DatosRecibidos(datos As String) Handles _socketImpresora.DatosRecibidos
        Try
            While _textoImpresora.Length > 0
            End While
            _textoImpresora = datos & Chr(13) & Chr(10)
        Catch ex As Exception
            MostrarExcepcion("Falla escucha socket causa: " & ex.ToString, 2)
        End Try
    End Sub

    Private Sub _socketImpresora_ConexionTerminada() Handles _socketImpresora.ConexionTerminada
        Try
            MostrarExcepcion("conexion finalizada.", 2)
        Catch ex As Exception
            MostrarExcepcion("Falla conexion tarjeta. " & ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the printer, a status of zero or less is only reported here. The method returns an
    ''' exception only when the socket exposes a non-empty connection exception text.
    ''' </summary>
    Private Function ConectarHIKVISION(ByVal ip As String, ByVal puerto As String) As Exception
        Try
            With _socketHikVision
                .IPDelHost = ip
                .PuertoDelHost = puerto
                .Conectar("HIKVISION")
            End With
            If _socketHikVision._estatusID <= 0 Then
                MostrarExcepcion("Conectar HIKVISION: Causa: " & _socketHikVision._estatus, 2)
            End If
            If _socketHikVision.ExcepcionConexion.Trim().Length > 0 Then Throw New Exception(_socketHikVision.ExcepcionConexion)
            Return Nothing
        Catch exc As Exception
            Return exc
        End Try
    End Function

    ''' <summary>
    ''' Same one-slot pattern as the printer handler, using _textoHiKVISION.
    ''' </summary>
    Private Sub _socketHIKVISION_DatosRecibidos(datos As String) Handles _socketHikVision.DatosRecibidos
        Try
            While _textoHiKVISION.Length > 0
            End While
            _textoHiKVISION = datos & Chr(13) & Chr(10)
        Catch ex As Exception
            MostrarExcepcion("Falla escucha socket causa: " & ex.ToString, 2)
        End Try
    End Sub

    Private Sub _socketHIKVISION_ConexionTerminada() Handles _socketHikVision.ConexionTerminada
        Try
            MostrarExcepcion("conexion finalizada.", 2)
        Catch ex As Exception
            MostrarExcepcion("Falla conexion tarjeta. " & ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Same connect pattern as ConectarHIKVISION, applied to the second HikVision socket and
    ''' labelled "HIKVISION2".
    ''' </summary>
    Private Function ConectarHIKVISION2(ByVal ip As String, ByVal puerto As String) As Exception
        Try
            With _socketHikVision2
                .IPDelHost = ip
                .PuertoDelHost = puerto
                .Conectar("HIKVISION2")
            End With
            If _socketHikVision2._estatusID <= 0 Then
                MostrarExcepcion("Conectar HIKVISION2: Causa: " & _socketHikVision2._estatus, 2)
            End If
            If _socketHikVision2.ExcepcionConexion.Trim().Length > 0 Then Throw New Exception(_socketHikVision2.ExcepcionConexion)
            Return Nothing
        Catch exc As Exception
            Return exc
        End Try
    End Function

    ''' <summary>
    ''' Stores the second HikVision's data in its own slot, so the two cameras never overwrite each
    ''' other's pending text.
    ''' </summary>
    Private Sub _socketHIKVISION2_DatosRecibidos(datos As String) Handles _socketHikVision2.DatosRecibidos
        Try
            While _textoHiKVISION2.Length > 0
            End While
            _textoHiKVISION2 = datos & Chr(13) & Chr(10)
        Catch ex As Exception
            MostrarExcepcion("Falla escucha socket HiIKVISION2 causa: " & ex.ToString, 2)
        End Try
    End Sub

    Private Sub _socketHIKVISION2_ConexionTerminada() Handles _socketHikVision2.ConexionTerminada
        Try
            MostrarExcepcion("conexion finalizada HiIKVISION2.", 2)
        Catch ex As Exception
            MostrarExcepcion("Falla conexion HiIKVISION2. " & ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' The control card socket is connected by the same pattern. A non-positive status is reported,
    ''' and only a connection exception text makes the method return an exception.
    ''' </summary>
    Private Function ConectarTarjeta(ByVal ip As String, ByVal puerto As String) As Exception
        Try
            With _socketTarjeta
                .IPDelHost = ip
                .PuertoDelHost = puerto
                .Conectar("TARJETA")
            End With
            If _socketTarjeta._estatusID <= 0 Then
                MostrarExcepcion("Conectar Tarjeta: Causa: " & _socketTarjeta._estatus, 2)
            End If
            If _socketTarjeta.ExcepcionConexion.Trim().Length > 0 Then Throw New Exception(_socketTarjeta.ExcepcionConexion)
            Return Nothing
        Catch exc As Exception
            Return exc
        End Try
    End Function

    ''' <summary>
    ''' The card's raw text waits in _textoTarjeta until consumed. It is the kind of text
    ''' DepurarEntradaTarjeta splits into lines.
    ''' </summary>
    Private Sub _socketTarjeta_DatosRecibidos(datos As String) Handles _socketTarjeta.DatosRecibidos
        Try
            While _textoTarjeta.Length > 0
            End While
            _textoTarjeta = datos & Chr(13) & Chr(10)
        Catch ex As Exception
            MostrarExcepcion("Falla escucha socket causa: " & ex.ToString, 2)
        End Try
    End Sub

    Private Sub _socketTarjeta_ConexionTerminada() Handles _socketTarjeta.ConexionTerminada
        Try
            MostrarExcepcion("conexion finalizada.", 2)
        Catch ex As Exception
            MostrarExcepcion("Falla conexion tarjeta. " & ex.Message, 2)
        End Try
    End Sub

    ' ------   Telepeaje   --------
    Private Function ConectarTelepeaje(ByVal ip As String, ByVal puerto As String) As Exception
        ' Telepeaje uses its own ConectarTelepeaje call instead of Conectar with a label, and
        ' reports the raw status text without a prefix.
        Try
            With _socketTelepeaje
                .IPDelHost = ip
                .PuertoDelHost = puerto
                .ConectarTelepeaje()
            End With
            If _socketTelepeaje._estatusID <= 0 Then
                MostrarExcepcion(_socketTelepeaje._estatus, 2)
            End If
            If _socketTelepeaje.ExcepcionConexion.Trim().Length > 0 Then Throw New Exception(_socketTelepeaje.ExcepcionConexion)
            Return Nothing
        Catch exc As Exception
            Return exc
        End Try
    End Function

    ''' <summary>
    ''' One-slot mailbox for telepeaje readings, which must be emptied before the next reading is
    ''' stored.
    ''' </summary>
    Private Sub _socketTelepeaje_DatosRecibidos(datos As String) Handles _socketTelepeaje.DatosRecibidos
        Try
            While _strTelepeaje.Length > 0
            End While
            _strTelepeaje = datos & Chr(13) & Chr(10)
        Catch ex As Exception
            MostrarExcepcion("Falla escucha telepeaje causa: " & ex.ToString, 2)
        End Try
    End Sub

    Private Sub _socketTelepeaje_ConexionTerminada() Handles _socketTelepeaje.ConexionTerminada
        Try
            MostrarExcepcion("conexion finalizada.", 2)
        Catch ex As Exception
            MostrarExcepcion("error conexion finalizada. causa: " & ex.ToString, 2)
        End Try
    End Sub
    ' --------------------------------------------------------------------

    'Simulacion de EAP'
    '--------------------------------------------------------'


    Private Function ConectarPisoEAP(ByVal ip As String, ByVal puerto As String) As Exception
        ' The floor detector socket is connected with the label "PISO" and the same error handling
        ' as the card.
        Try
            With _socketPisoEAP
                .IPDelHost = ip
                .PuertoDelHost = puerto
                .Conectar("PISO")
            End With
            If _socketPisoEAP._estatusID <= 0 Then
                MostrarExcepcion("Conectar Piso: Causa: " & _socketPisoEAP._estatus, 2)
            End If
            If _socketPisoEAP.ExcepcionConexion.Trim().Length > 0 Then Throw New Exception(_socketPisoEAP.ExcepcionConexion)
            Return Nothing
        Catch exc As Exception
            Return exc
        End Try
    End Function

    Private Sub _socketPisoEAP_DatosRecibidos(datos As String) Handles _socketPisoEAP.DatosRecibidos
        Try
            ' Waits until both EAP slots are empty, because either one may be filled depending on
            ' the lane's Aforo.
            While _textoPisoEAP.Length > 0 Or _strDataEAP.Length > 0
            End While
            ' A POS lane's reading is processed by TmrPOS_Tick (DetectarEAP), a PRE lane's by
            ' tmrPisoEAPSocket_Tick (DetectarVehiculoEAP).
            If _sesion.Aforo = "POS" Then _strDataEAP = datos & Chr(13) & Chr(10) Else _textoPisoEAP = datos & Chr(13) & Chr(10)
        Catch ex As Exception
            MostrarExcepcion("Falla escucha socket causa: " & ex.ToString, 2)
        End Try
    End Sub

    Private Sub _socketPiso_ConexionTerminada() Handles _socketPisoEAP.ConexionTerminada
        Try
            MostrarExcepcion("conexion finalizada.", 2)
        Catch ex As Exception
            MostrarExcepcion("Falla conexion tarjeta. " & ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' UDP text goes into its slot without a CR LF terminator. Errors raise a message box instead
    ''' of the exception log.
    ''' </summary>
    Private Sub UDPArrival(ByVal valor As String)
        Try
            While _strDataUDP.Length > 0
            End While
            _strDataUDP = valor
        Catch ex As Exception
            MsgBox("UDPArrival: " & ex.Source & " - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Guard order matters: reversible lanes, lane closing and Nothing input are rejected first.
    ''' Alarms are generated from the raw text before the "$" and line-splitting filters, so alarm
    ''' lines reach GenerarAlarmasTarjeta unfiltered.
    ''' </summary>
    Public Sub DepurarEntradaTarjeta(ByVal str As String)
        Try
            If _sesion.EsReversible Then Return

            If _cerrandoCarril = True Then Return

            If str Is Nothing Then Return

            If _iniLog.AlarmaTarjeta = 1 Then
                If str.Trim().Length > 0 Then
                    GenerarAlarmasTarjeta(str)
                End If
            End If
            If str.Trim().Length <= 0 Then Return
            If Strings.Left(str, 1) = "$" Then Return
            Dim renglones() As String = Nothing
            ' CR LF text also contains CR, so it is split here. The LF left at the start of each
            ' piece is removed by the Trim calls below. Text with no line break at all leaves
            ' renglones Nothing and is discarded.
            If InStr(str, vbCr) > 0 Then
                renglones = Split(str, vbCr)  '---(Original)---'
            ElseIf InStr(str, vbCrLf) > 0 Then
                renglones = Split(str, vbCrLf, 1)
            ElseIf InStr(str, vbLf) <> 0 Then
                renglones = Split(str, vbLf)
            End If
            If renglones Is Nothing Then Return
            ' For "A1" CR LF "$x" CR LF "B2", the pieces trim to "A1", "$x" and "B2". "$x" is
            ' skipped and the other two go to the table. Lines of one character are ignored.
            For i = 0 To renglones.GetUpperBound(0)
                If Strings.Left(renglones(i).ToString().Trim(), 1) <> "$" Then
                    If renglones(i).ToString() IsNot Nothing Then
                        If (renglones(i).Trim.Length > 1) Then
                            Dim Valor As String = QuitarSaltosLinea(renglones(i).Trim(), "")
                            If (Valor.Trim.Length > 1) Then LlenarTablaRecibidosTarjeta(Valor.Trim()) ' Necesario para telepeaje'
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Failures are shown in the status box, recorded as a lane alarm and appended to a
            ' daily file. The file name is year, two-digit month and two-digit day followed by
            ' "FallaDepuraTarjeta.dat".
            txtEstatusNFC.Text = "DT:" & ex.Message
            _sesion.descripcion = ex.Message
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            Dim log As New LogTxt
            Dim ahora As Date = Now
            log.RutaArch = ahora.Year.ToString() + ahora.Month.ToString().PadLeft(2, "0"c) + ahora.Day.ToString().PadLeft(2, "0"c) + "FallaDepuraTarjeta.dat"
            log.Renglon = "Falla DT Causa: " & ex.Source & " - " & ex.Message & " " & Now.ToString
            log.GuardaEnArch()
        End Try
    End Sub

    ''' <summary>
    ''' Invoke runs DepurarEntradaTarjeta synchronously on the form's UI thread, which is required
    ''' because it writes to txtEstatusNFC. The caller's thread waits until it finishes.
    ''' </summary>
    Private Sub DepurarTarjetaPorDelegado(ByVal valor As String)

        Dim ddt As New ejecutarDelegadoTarjeta(AddressOf DepurarEntradaTarjeta)
        Dim args(0) As Object
        args(0) = valor
        Invoke(ddt, args)
    End Sub

    ''' <summary>
    ''' Echoes input to txtTexto with a timestamp, clearing the box once it exceeds 5000 characters.
    ''' Characters accumulate in _acomulaConsola until a line break, and the completed token is then
    ''' dispatched.
    ''' </summary>
    Private Sub DepurarEntradaConsola(ByVal str As String)
        '--toma todo el texto de la consola'
        If (txtTexto.TextLength > 5000) Then txtTexto.Clear()
        txtTexto.AppendText(str & Space(1) & Now() & vbCrLf)
        For Each letra As Char In str

            If (letra = vbCr) Or (letra = vbCrLf) Or (letra = vbLf) Then
                '--genera tokens y recupera comando y ordena datos--'
                If _acomulaConsola IsNot Nothing Then
                    If _acomulaConsola <> "" Then

                        ' Only PRE lanes act on a completed token. POS and other values drop it,
                        ' but the accumulator is still cleared.
                        Select Case _sesion.Aforo
                            Case "POS"
                            Case "PRE"
                                PostPreClasifica(_acomulaConsola)
                            Case 3

                        End Select
                        _acomulaConsola = ""
                    End If
                End If
            Else
                _acomulaConsola = _acomulaConsola + letra
            End If
        Next
    End Sub

    ''' <summary>
    ''' "p0" ends vehicle presence and "p1" starts it, recording the start time and a vehicle count
    ''' of 1. Any other input, "BV" included, changes nothing.
    ''' </summary>
    Private Sub ProcesarEntradaConsola(ByVal CadEntrada As String)
        Select Case (CadEntrada)
            Case "p0"
                ' An empty post vehicle class defaults to "T01A" before saving, so the save below
                ' runs whenever presence was active.
                If String.IsNullOrEmpty(Hilos.VehiculoPos) Then Hilos.VehiculoPos = "T01A"
                If _presenciaVeh And Not String.IsNullOrEmpty(Hilos.VehiculoPos) Then
                    Dim aforoP As String = "Aforo"
                    ' The temporary aforo record is tagged "POS" on POS lanes and "Aforo"
                    ' otherwise.
                    If _sesion.Aforo = "POS" Then aforoP = "POS"
                    GuardarDatosAforoTemporal_EAP(Hilos.VehiculoPos, aforoP)
                End If
                ' All per-vehicle flags and counters are reset after the save, ready for the next
                ' vehicle's "p1".
                _presenciaVeh = False
                _hubieronChips = False
                _teleValido = False
                _abrioBarrera = False
                _IniciaPrescencia = #1/1/2100#
                _VehPre = ""
                _totalVehiculos = 0
                _entTpoId = ""
            Case "p1"
                _presenciaVeh = True
                _IniciaPrescencia = Now
                _totalVehiculos = 1

            Case "BV"

                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' "cl" clears both the key combination and the console accumulator; any other token is
    ''' appended to _combinacionTecla. POS lanes stop there, and the others pass the token to
    ''' ProcesarConsola.
    ''' </summary>
    Public Sub PostPreClasifica(ByVal entr As String)
        Try
            If entr = "cl" Then
                _combinacionTecla = String.Empty
                _acomulaConsola = String.Empty
            Else
                _combinacionTecla = _combinacionTecla + entr
            End If
            If _sesion.Aforo = "POS" Then
            Else
                ProcesarConsola(entr)
            End If
        Catch ex As Exception
            MostrarExcepcion("Falla tecladoPOSPRE Causa. " + ex.Message, 2)
        End Try
    End Sub


End Class
