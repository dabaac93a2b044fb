' Runs the lane form's background work: it checks the database for an open shift, polls board
' input and charged-event counts on timers, paces the delayed run of rejected charges, and handles
' emergency barrier openings by sending caption texts to several channels. Failed caption sends go
' to LlenarTablaTitulados and start tmrRetitular so they can be tried again. Most entry points
' first read shared state such as _cargado, _sesion.TurnoAbierto, _sesion.bloqueado and _iniLog
' flags, and leave quietly if a condition is not met. Option Compare Text makes string comparisons
' and string Select Case here case-insensitive, so "ok" passes as "OK".
Option Compare Text

Imports System.IO
Imports Negocio

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every gate passes and the query finds at least one row. The gates
    ''' are: the ValidaSesioCR setting equals 1, a MySQL connection string is set, and the network
    ''' is up. Any exception, including one from the query, gives False, so a caller cannot tell "no
    ''' open shift" apart from "could not check".
    ''' </summary>
    Public Function ExisteSesionAbierta(ByVal usuarioID As Integer) As Boolean
        _excepcion = Nothing
        _dataSet = New Data.DataSet
        Try

            If _iniLog.ValidaSesioCR = 1 Then
            Else
                Return False
            End If

            If _cadenaMySQL.Trim.Length > 0 Then
            Else
                Return False
            End If

            If My.Computer.Network.IsAvailable Then
                ' When the ping succeeds, the connection is also checked. When the ping fails, the
                ' code goes on to the query without that check.
                If My.Computer.Network.Ping(Hilos._ipmysql) Then
                    If _transaciones.EsconexionValida() Then
                    Else
                        Return False
                    End If
                End If
            Else
                Return False
            End If

            ' An open shift is a detalleturno row whose FechaFin and HoraFin still hold the fixed
            ' values '2000-01-01' and '00:00:00'. Closing a shift must overwrite both columns, or
            ' this method will still report the shift as open.
            _consulta = "SELECT * FROM detalleturno WHERE UsuarioID=" & usuarioID & " AND FechaFin='2000-01-01' AND HoraFin='00:00:00';"
            'Buscar: si hay turno abierto
            _dataSet = _transaciones.ObtenerFuenteDeDatos(_consulta)
            If _transaciones.EsFuenteDatosValido(_dataSet) Then
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub IniciarEstatusToll()
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs ConsultarEstatusToll only when the form is loaded, a shift is open, the session is not
    ''' blocked and TipoTXT is "CHI". Any error is swallowed.
    ''' </summary>
    Private Sub ObtenerEstatusToll()
        Try
            If _cargado Then
            Else
                Exit Sub
            End If

            If _sesion.TurnoAbierto Then
            Else
                Exit Sub
            End If

            If _sesion.bloqueado Then
                Exit Sub
            End If

            If _sesion.TipoTXT = "CHI" Then
                ConsultarEstatusToll()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the lower-barrier pictures and the pending count while _tablaCobrados has rows and the
    ''' lane type is "CHI". Otherwise it hides them and clears the label.
    ''' </summary>
    Private Sub tmrCobrados_Tick(sender As Object, e As EventArgs) Handles tmrCobrados.Tick
        If _cargado Then
        Else
            Exit Sub
        End If

        If _sesion.TurnoAbierto Then
        Else
            Exit Sub
        End If

        ' The timer is stopped while the UI is updated and restarted afterwards, so a slow update
        ' cannot overlap the next tick. The two early exits leave the timer running.
        tmrCobrados.Stop()
        If _tablaCobrados.Rows.Count > 0 And _sesion.TipoTXT = "CHI" Then
            PictureBajaBarrera.Visible = True
            PictureBajaBarreraPos.Visible = True
            lblCola.Text = "eventos cobrados: " & _tablaCobrados.Rows.Count & vbCrLf
        Else
            PictureBajaBarrera.Visible = False
            PictureBajaBarreraPos.Visible = False
            lblCola.Text = ""
        End If
        tmrCobrados.Start()
    End Sub

    Private Sub tmrEscuchaTarjeta_Tick(sender As Object, e As EventArgs) Handles tmrEscuchaTarjeta.Tick

        ' Drains _tablaRecibidosTarjeta once per tick. Each row is marked Procesado = 1 before its
        ' command is handled. Afterwards every marked row is deleted and the timer is restarted.
        ' The timer stays stopped while the commands run, so a long-running command cannot
        ' re-enter this method.
        Try
            ' Text from a board linked by TCP (_socketTarjeta) is sorted as the serial port's is.
            If _textoTarjeta.Length > 0 Then DepurarEntradaTarjeta(TextoTarjeta)
            ' With an empty queue the method returns before stopping the timer, so polling simply
            ' continues.
            If _tablaRecibidosTarjeta.Rows.Count > 0 Then
            Else
                Exit Sub
            End If
            tmrEscuchaTarjeta.Stop()
            _tablaRecibidosTarjeta.DefaultView.Sort = "Fecha ASC"
            ' NewID advances in step with the For Each, so Rows(NewID) is the same row as fila.
            ' That row is marked before ProcesarEntradaTarjeta runs, which means it is cleared
            ' even if that call throws.
            Dim NewID As Integer = 0
            For Each fila As DataRow In _tablaRecibidosTarjeta.Rows
                _tablaRecibidosTarjeta.Rows(NewID)("Procesado") = 1
                If fila("Comando") IsNot Nothing Then
                    ' Commands of one character or less, after trimming, are skipped but still
                    ' marked and deleted.
                    If fila("Comando").ToString.Trim.Length > 1 Then
                        ProcesarEntradaTarjeta(fila("Comando").ToString.Trim.TrimEnd.TrimStart)
                    End If
                End If
                NewID = NewID + 1
            Next
            ' Select returns a separate array, so rows can be deleted while looping over it
            ' without changing the collection being enumerated.
            For Each fila As DataRow In _tablaRecibidosTarjeta.Select("Procesado = 1")
                fila.Delete()
            Next
            tmrEscuchaTarjeta.Start()
        Catch ex As Exception
            ' Rows already reached in this pass, including the one that failed, are removed so the
            ' next tick does not process them again.
            For Each fila As DataRow In _tablaRecibidosTarjeta.Select("Procesado = 1")
                fila.Delete()
            Next
            txtEstatusNFC.Text = "Serializa DT:" & ex.Message
            _sesion.descripcion = ex.Message
            ' Every failure is also stored as alarm type 1, with the session's user, lane, plaza
            ' and shift, and the message in _sesion.descripcion.
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
            _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            tmrEscuchaTarjeta.Start()
        End Try
    End Sub

    ''' <summary>
    ''' Sends a caption by issuing an HTTP GET to mensaje, which must be a full URL, using Basic
    ''' authentication. It runs only when TitulacionPorAIX is 1 and _ipTitulacionInterna is set.
    ''' </summary>
    Private Sub EnviarTitulacionAIX(ByVal usuarioID As String, ByVal passwordd As String, mensaje As String)
        If _iniLog.TitulacionPorAIX = 1 Then
        Else
            Exit Sub
        End If

        If String.IsNullOrEmpty(_ipTitulacionInterna) Then
            Exit Sub
        End If

        ' If the network is down, the failure is only written to the log; nothing is queued and no
        ' retry timer starts. If only the 300 ms ping fails, the caption is queued and
        ' tmrRetitular is started.
        If My.Computer.Network.IsAvailable Then
            If My.Computer.Network.Ping(_ipTitulacionInterna, 300) Then
            Else
                LlenarTablaTitulados(Now, mensaje)
                Dim _objLog As New LogTxt
                With _objLog
                    ' The daily log name is built from the year, the zero-padded month and day,
                    ' and "Titulacion". For example, month 3 and day 7 become "0307", so all
                    ' caption failures for one day go to one file.
                    .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                    .Renglon = "Falla RED Titulacion " & mensaje & " " & Now.ToString
                    .GuardaEnArch()
                End With
                tmrRetitular.Start()
                Exit Sub
            End If
        Else
            Dim _objLog As New LogTxt
            With _objLog
                .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                .Renglon = "Falla RED INACTIVO Titulacion " & mensaje & " " & Now.ToString
                .GuardaEnArch()
            End With
            Exit Sub
        End If

        Dim encodedData As String = mensaje
        Dim encodedData_usuarioID As String = usuarioID
        Dim encodedData_passwordd As String = passwordd

        Try
            Dim strResponseValue As String = ""
            'Create the request object
            Dim mreq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(encodedData)

            mreq.Method = "get"

            'Create the data we want to send
            Dim myParamData As String = encodedData_usuarioID & ":" & encodedData_passwordd
            ' The Basic token is Base64 of "user:password" encoded as ISO-8859-1. The same
            ' credentials are also registered in a CredentialCache for the URI, so they are
            ' available if the server sends an authentication challenge.
            Dim base64AuthorizationData As String = Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(myParamData))

            mreq.Headers.Add("Authorization", "Basic " & base64AuthorizationData)

            Dim credCache As System.Net.CredentialCache = New System.Net.CredentialCache()
            ' New Uri throws for a malformed mensaje. That exception lands in the Catch, which
            ' queues the caption for a retry.
            credCache.Add(New Uri(encodedData), "Basic", New System.Net.NetworkCredential(encodedData_usuarioID, encodedData_passwordd))
            mreq.Credentials = credCache
            Dim myHttpWebResponse1 As System.Net.HttpWebResponse = mreq.GetResponse
            Using SR1 As New StreamReader(myHttpWebResponse1.GetResponseStream)
                strResponseValue = SR1.ReadToEnd().Trim()

                'Verificar si fallo manda a retitular
                If strResponseValue = "OK" Then
                    'Titulo enviado
                Else
                    LlenarTablaTitulados(Now, mensaje)
                    Dim _objLogCausa As New LogTxt
                    With _objLogCausa
                        .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                        .Renglon = "Falla Causa: " & strResponseValue & " " & mensaje & " " & Now.ToString
                        .GuardaEnArch()
                    End With
                    tmrRetitular.Start()
                End If
            End Using
        Catch ex As Exception
            Dim _objLogCausa As New LogTxt
            With _objLogCausa
                .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                .Renglon = "Falla Causa: " & ex.Message & " " & mensaje & " " & Now.ToString
                .GuardaEnArch()
            End With
            ' Queues the caption for another attempt and starts tmrRetitular.
            LlenarTablaTitulados(Now, mensaje)
            tmrRetitular.Start()
        End Try
    End Sub

    ''' <summary>
    ''' Sends a caption through _dllAIX using a JSON template. It proceeds only when
    ''' TitulacionPorAIX is not 1, the target ip is set and the device is active. Every outcome is
    ''' also written to the access log as "OK" or "NOTOK".
    ''' </summary>
    Private Sub EnviarTitulacionAIX365(ip As String, url As String, textoJSON As String, nuevoTextoJson As String)
        If Not _iniLog.TitulacionPorAIX = 1 Then
        Else
            Exit Sub
        End If

        If String.IsNullOrEmpty(ip) Then
            Exit Sub
        End If

        If _dispositivo.Activo Then
        Else
            Exit Sub
        End If

        If My.Computer.Network.IsAvailable Then
            If My.Computer.Network.Ping(ip, 300) Then
            Else
                ' A failed 300 ms ping queues nuevoTextoJson, not the full JSON, and starts
                ' tmrRetitular. A down network only logs "NOTOK" and does not queue.
                LlenarTablaTitulados(Now, nuevoTextoJson)
                Dim _objLog As New LogTxt
                With _objLog
                    .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                    .Renglon = "Falla RED Titulacion " & nuevoTextoJson & " " & Now.ToString
                    .GuardaEnArch()
                    GuardarLogAccess("Titulacion", GenerarComando(), "NOTOK")
                End With
                tmrRetitular.Start()
                Exit Sub
            End If
        Else
            Dim _objLog As New LogTxt
            With _objLog
                .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                .Renglon = "Falla RED INACTIVO Titulacion " & nuevoTextoJson & " " & Now.ToString
                .GuardaEnArch()
                GuardarLogAccess("Titulacion", GenerarComando(), "NOTOK")
            End With
            Exit Sub
        End If

        Try
            ' The template must contain the "*CADENA" placeholder. The caption text replaces every
            ' occurrence of it.
            textoJSON = textoJSON.Replace("*CADENA", nuevoTextoJson)

            ' _respuesta is reset to "NOTOK" before the call, so a leftover "OK" from an earlier
            ' send cannot be read as success if EnviarTitulacion does not set it.
            _dllAIX._respuesta = "NOTOK"

            _dllAIX.EnviarTitulacion(_dispositivo.ClaveID, _dispositivo.Password, url, textoJSON)

            ' A non-"OK" reply is only recorded as "NOTOK". Only an exception queues the caption
            ' again.
            If _dllAIX._respuesta = "OK" Then
                GuardarLogAccess("Titulacion", GenerarComando(), "OK")
            Else
                GuardarLogAccess("Titulacion", GenerarComando(), "NOTOK")
            End If
        Catch ex As Exception
            Dim _objLogCausa As New LogTxt
            With _objLogCausa
                .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                .Renglon = "Falla Causa: " & ex.Message & " " & nuevoTextoJson & " " & Now.ToString
                .GuardaEnArch()
            End With
            LlenarTablaTitulados(Now, nuevoTextoJson)
            tmrRetitular.Start()
        End Try
    End Sub

    ''' <summary>
    ''' Paces the automatic run of rejected lane charges. It acts only when the form is loaded, the
    ''' session is not blocked, no payment or temporary count save is in progress, OperacionID is 4,
    ''' and the operation is not reversible.
    ''' </summary>
    Private Sub tmrEjecutarRHZ_Tick(sender As Object, e As EventArgs) Handles tmrEjecutarRHZ.Tick
        Dim segundosUltimoPago As Long
        Try
            If _cargado Then
            Else
                Exit Sub
            End If

            If _sesion.bloqueado Then
                Exit Sub
            End If

            'Evitar pagos simultaneos
            If _pagandoTemporal Then
                Exit Sub
            End If

            If _guardaAforoTemporalDE Then
                Exit Sub
            End If

            If _sesion.OperacionID = 4 Then
            Else
                Exit Sub
            End If

            If _sesion.EsReversible Then
                Exit Sub
            End If

            'Ultimo pago - pago tlp automatico
            If _iniLog.CobroTLPAutomatico <> 0 Then
                segundosUltimoPago = DateDiff(DateInterval.Second, _ultimoPago, Now)
                If segundosUltimoPago >= 3 Then
                Else
                    Exit Sub
                End If
            End If

            ' _conteoCobroRHZ counts ticks. When it reaches RetardoCobroTLP, the counter resets,
            ' the timer stops and the rejected charges run. The increment after the If then leaves
            ' the counter at 1. With a delay of 3, the first run comes on the 4th tick and later
            ' runs every 3rd tick. This method never restarts the timer.
            If _conteoCobroRHZ >= _iniLog.RetardoCobroTLP Then
                _conteoCobroRHZ = 0
                tmrEjecutarRHZ.Stop()
                EjecutarRechazadosTLP()
            End If
            _conteoCobroRHZ += 1
        Catch ex As Exception
            txtEstatusNFC.Text = "EjecutaRHZ: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Sends the caption again with the same GET and Basic authentication as EnviarTitulacionAIX.
    ''' Failures are only logged and never re-queued, so a retry cannot add itself back to the
    ''' queue. There is no network or ping check before the request.
    ''' </summary>
    Private Sub ReenviarTitulacionAIX(ByVal usuarioID As String, ByVal passwordd As String, mensaje As String)
        If _iniLog.TitulacionPorAIX = 1 Then
        Else
            Exit Sub
        End If

        Dim encodedData As String = mensaje
        Dim encodedData_usuarioID As String = usuarioID
        Dim encodedData_passwordd As String = passwordd

        Try
            Dim strResponseValue As String = ""
            'Create the request object
            Dim mreq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(encodedData)

            mreq.Method = "get"

            'Create the data we want to send
            Dim myParamData As String = encodedData_usuarioID & ":" & encodedData_passwordd
            Dim base64AuthorizationData As String = Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(myParamData))

            mreq.Headers.Add("Authorization", "Basic " & base64AuthorizationData)

            Dim credCache As System.Net.CredentialCache = New System.Net.CredentialCache()
            credCache.Add(New Uri(encodedData), "Basic", New System.Net.NetworkCredential(encodedData_usuarioID, encodedData_passwordd))
            mreq.Credentials = credCache
            Dim myHttpWebResponse1 As System.Net.HttpWebResponse = mreq.GetResponse
            Using SR1 As New StreamReader(myHttpWebResponse1.GetResponseStream)
                strResponseValue = SR1.ReadToEnd().Trim()

                'Verificar si fallo
                If strResponseValue = "OK" Then
                    'Titulo enviado
                Else
                    Dim _objLogCausa As New LogTxt
                    With _objLogCausa
                        .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                        .Renglon = "Falla Reenviar Titulacion Causa: " & strResponseValue & " " & Now.ToString
                        .GuardaEnArch()
                    End With
                End If
            End Using
        Catch ex As Exception
            Dim _objLogCausa As New LogTxt
            With _objLogCausa
                .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                .Renglon = "Falla Reenviar Titulacion Causa: " & ex.Message & " " & Now.ToString
                .GuardaEnArch()
            End With
            'No detener al cliente
        End Try
    End Sub

    ''' <summary>
    ''' Has the same body as ReenviarTitulacionAIX: one GET attempt, with failures only logged.
    ''' </summary>
    Private Sub ReenviarTitulacionAIX365(ByVal usuarioID As String, ByVal passwordd As String, mensaje As String)
        If _iniLog.TitulacionPorAIX = 1 Then
        Else
            Exit Sub
        End If

        Dim encodedData As String = mensaje
        Dim encodedData_usuarioID As String = usuarioID
        Dim encodedData_passwordd As String = passwordd

        Try
            Dim strResponseValue As String = ""
            'Create the request object
            Dim mreq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(encodedData)

            mreq.Method = "get"

            'Create the data we want to send
            Dim myParamData As String = encodedData_usuarioID & ":" & encodedData_passwordd
            Dim base64AuthorizationData As String = Convert.ToBase64String(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(myParamData))

            mreq.Headers.Add("Authorization", "Basic " & base64AuthorizationData)

            Dim credCache As System.Net.CredentialCache = New System.Net.CredentialCache()
            credCache.Add(New Uri(encodedData), "Basic", New System.Net.NetworkCredential(encodedData_usuarioID, encodedData_passwordd))
            mreq.Credentials = credCache
            Dim myHttpWebResponse1 As System.Net.HttpWebResponse = mreq.GetResponse
            Using SR1 As New StreamReader(myHttpWebResponse1.GetResponseStream)
                strResponseValue = SR1.ReadToEnd().Trim()

                'Verificar si fallo
                If strResponseValue = "OK" Then
                    'Titulo enviado
                Else
                    Dim _objLogCausa As New LogTxt
                    With _objLogCausa
                        .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                        .Renglon = "Falla Reenviar Titulacion Causa: " & strResponseValue & " " & Now.ToString
                        .GuardaEnArch()
                    End With
                End If
            End Using
        Catch ex As Exception
            Dim _objLogCausa As New LogTxt
            With _objLogCausa
                .RutaArch = Now.Year.ToString & Now.Month.ToString.PadLeft(2, "0") & Now.Day.ToString.PadLeft(2, "0") & "Titulacion"
                .Renglon = "Falla Reenviar Titulacion Causa: " & ex.Message & " " & Now.ToString
                .GuardaEnArch()
            End With
            'No detener al cliente
        End Try
    End Sub

    'Remotos
    Private Sub EjecutarAccionesRemotos(marquesina As String, estatusID As Byte, msj As String)

        ' ShowDialog blocks until the notice closes, so the relay or barrier command runs only
        ' afterwards. _datosAviso is filled before each dialog opens. "MSJ" shows the notice with
        ' no follow-up action, and unknown values do nothing.
        Select Case marquesina
            Case "IAV"
                _datosAviso.Espera = 2
                _frmAviso = New frmAviso
                _datosAviso.Mensaje = msj
                _frmAviso.ShowDialog()
                ' The relay number, delay and IP mode all come from the _tarjeta settings.
                ActivarRelevador(_tarjeta.MarquesinaIAV, estatusID, "MarquesinaIAV", _tarjeta.Retardo, _tarjeta.porIP)
            Case "BAJABARRERAPOS"
                _datosAviso.Espera = 2
                _frmAviso = New frmAviso
                _datosAviso.Mensaje = msj
                _frmAviso.ShowDialog()
                ' The two barrier values differ only in the command sent: "cmd2" or "cmd4".
                BajarBarreraPosPorEmergencia("cmd2")
            Case "BAJABARRERAPOS2"
                _datosAviso.Espera = 2
                _frmAviso = New frmAviso
                _datosAviso.Mensaje = msj
                _frmAviso.ShowDialog()
                BajarBarreraPosPorEmergencia("cmd4")
            Case "MSJ"
                _datosAviso.Espera = 3
                _frmAviso = New frmAviso
                _datosAviso.Mensaje = msj
                _frmAviso.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Lowers the exit barrier. With ControlTarjeta = 1, it sends the command straight to the board
    ''' and records the time. Otherwise it removes the first pending opening row and sets
    ''' _textoTarjeta to "LS0", which the tmrEscuchaTarjeta tick will handle on its next pass.
    ''' Captions and the alarm are produced only when the board path ran or no opening rows remain.
    ''' </summary>
    Public Sub BajarBarreraPosPorEmergencia(ByVal comando As String)
        Try
            Dim btnAplica As Boolean
            btnAplica = False
            If _iniLog.ControlTarjeta = 1 Then
                ' The command is sent with 100 and the board's IP mode. Each send is echoed to
                ' TextBox1 with an HH:mm:ss stamp and written to the board log.
                ActivarComandoEspecial(comando, 100, _tarjeta.porIP)
                _ultimoEnvioBarreaManual = Now
                Dim descripcion As String = Now.ToString("HH:mm:ss") & Space(5) & "AbreBarreraM:" & Space(5) & comando
                TextBox1.AppendText(descripcion & vbCrLf)
                GuardarLogTarjeta(descripcion)
                btnAplica = True
            Else
                If _tablaAperturaBarrea.Rows.Count > 0 Then
                    _tablaAperturaBarrea.DefaultView.Sort = "ID ASC"
                    _tablaAperturaBarrea.Rows(0).Delete()
                End If
                _textoTarjeta = "LS0" & vbCrLf
                If _tablaAperturaBarrea.Rows.Count > 0 Then
                Else
                    btnAplica = True
                End If
            End If

            If btnAplica Then
                Dim _operacionCarril As New OperacionCarril(_sesion)
                ' Only the semicolon caption uses _descripcionSentido. Two specific CasetaID
                ' values get fixed direction labels, and any other plaza uses _sesion.Cuerpo.
                Select Case _sesion.CasetaID
                    Case 32
                        _descripcionSentido = "Maravatio"
                    Case 54
                        _descripcionSentido = "Atlacomulco"
                    Case Else
                        _descripcionSentido = _sesion.Cuerpo
                End Select

                ' With CasetaID 5, CarrilID 2 and UsuarioID 17, this string is "Pza:5;Carril:2"
                ' followed by the direction, then ";Barrera Manual;CR:17;", the short name,
                ' ";Fecha: " with yyyy-MM-dd, ";" with HH:mm:ss, and ";T:".
                Dim clavesTitulacion As String = "Pza:" & _sesion.CasetaID & _
                ";Carril:" & _sesion.CarrilID & _descripcionSentido & _
                ";Barrera Manual" & _
                ";CR:" & _sesion.UsuarioID & _
                ";" & _operacionCarril.ObtenerNombreCorto(_sesion.UsuarioNombre) & _
                ";Fecha: " & Now.ToString("yyyy-MM-dd") & _
                ";" & Now.ToString("HH:mm:ss") & _
                ";T:"

                Dim clavesTitulacionEclipse As String = "Pza:" & _sesion.CasetaID & _
               ",Carril:" & _sesion.CarrilID.ToString.Trim & _sesion.Cuerpo.ToString.Trim & _
               ",Barrera Manual" & _
               ",CR:" & _sesion.UsuarioID.ToString.Trim & _
               "," & _operacionCarril.ObtenerNombreCorto(_sesion.UsuarioNombre) & _
               ",Fecha: " & Now.ToString("yyyy-MM-dd") & _
               "," & Now.ToString("HH:mm:ss") & _
               ",,"

                ' Has no separator between the user, the abbreviation and the timestamp. This
                ' string is appended to _sesion.URL and becomes the request URL in
                ' EnviarTitulacionAIX.
                Dim clavesTitulacion365 As String = "C:" & _sesion.CarrilID & _sesion.Cuerpo &
                    "Barrera Manual" &
                    ";CR:" & _sesion.UsuarioID.ToString.Trim &
                    _sesion.CRAbreviado.Trim &
                    Now.ToString("yyyy-MM-dd HH:mm:ss")

                ' VB has no escape sequences, so "\n" here is a backslash followed by n. Once the
                ' string is placed in the JSON template, those two characters read as a JSON
                ' newline.
                Dim clavesTitulacion365Nuevo As String = "C:" & _sesion.CarrilID & _sesion.Cuerpo &
                    "Barrera Manual" &
                    ";CR:" & _sesion.UsuarioID.ToString.Trim &
                    "\n" & _sesion.CRAbreviado.Trim &
                    Now.ToString("yyyy-MM-dd HH:mm:ss")

                EnviarTitulacionHikVisionPos(clavesTitulacion, ";")
                EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & clavesTitulacion365)
                ' Each of the two 365 targets, internal and external, is sent to only when its
                ' Hilos insertador flag is on. Both use the same JSON template and text.
                If Hilos.Insertador1Activo Then
                    EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, clavesTitulacion365Nuevo)
                End If

                If Hilos.Insertador2Activo Then
                    EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, clavesTitulacion365Nuevo)
                End If

                GenerarTitulacionDirecta(clavesTitulacionEclipse)
                GenerarTitulacionDirectaEclipse(clavesTitulacion)

                _datosAviso.Mensaje = "Apertura barrera manual."
                _sesion.descripcion = _datosAviso.Mensaje
                ' The manual opening is stored as alarm type 14, with the message "Apertura
                ' barrera manual."
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 14,
                _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            End If

            ' The pending crossing is finished whether or not captions were sent.
            If _espararCruce Then
                FinalizarCruce()
            End If
        Catch ex As Exception
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a class code to a short label. Exact codes use the table. Matching is case-insensitive,
    ''' and both "T01M" and "T1M" give "M". Other codes are handled only when they are 7 characters
    ''' long and start with "T01" or "T09". Any other input returns "".
    ''' </summary>
    Public Function ObtenerClase(ByVal clase As String) As String
        Dim Claseresultante As String = ""
        Dim claseTemp As String = ""

        Try
            Select Case clase
                Case "T01A"
                    Claseresultante = "A"
                Case "T02B"
                    Claseresultante = "B2"
                Case "T03B"
                    Claseresultante = "B3"
                Case "T04B"
                    Claseresultante = "B4"
                Case "T02C"
                    Claseresultante = "C2"
                Case "T03C"
                    Claseresultante = "C3"
                Case "T04C"
                    Claseresultante = "C4"
                Case "T05C"
                    Claseresultante = "C5"
                Case "T06C"
                    Claseresultante = "C6"
                Case "T07C"
                    Claseresultante = "C7"
                Case "T08C"
                    Claseresultante = "C8"
                Case "T09C"
                    Claseresultante = "C9"
                Case "T01M", "T1M"
                    Claseresultante = "M"
                Case ""
                    Claseresultante = ""
                Case Else
                    ' For a 7-character "T01" code, the result is the last character followed by
                    ' the sixth. For example, "T01ABCD" gives "DC".
                    If Len(clase) = 7 Then
                        If Strings.Left(clase, 3) = "T01" Then
                            claseTemp = Strings.Right(clase, 2)
                            claseTemp = Strings.Left(claseTemp, 1)
                            Claseresultante = Strings.Right(clase, 1) & Strings.Left(claseTemp, 1)
                        ElseIf Strings.Left(clase, 3) = "T09" Then
                            ' For a 7-character "T09" code, characters 5 and 6 are read as a
                            ' number and 9 is added, and the result is prefixed with the last
                            ' character. For example, "T09A03C" gives "C12". A non-numeric pair
                            ' throws, and the Catch returns "".
                            claseTemp = Strings.Right(clase, 3)
                            claseTemp = Strings.Left(claseTemp, 2)
                            Claseresultante = Strings.Right(clase, 1) & (9 + Int(CObj(claseTemp)))
                        End If
                    End If
            End Select
            Return Claseresultante
        Catch ex As Exception
            Return Claseresultante
        End Try
    End Function

    ''' <summary>
    ''' Closes every open form whose Name is "frmPago". It matches by name, not by type, and any
    ''' error is ignored.
    ''' </summary>
    Private Sub CerrarPagoPos()
        Try
            Dim Frm As Form
            For Each Frm In Application.OpenForms
                If Frm.Name = "frmPago" Then
                    Frm.Close()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
