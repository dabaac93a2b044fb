' Watches the lane's devices and the incoming serial text. Each device check writes its state to
' the EstadoDispositivos table through _conexionDatos. It can also save an alarm detail row tagged
' with the session's user, lane, booth and shift. _estaDispositivos remembers the last state
' reported for each device, so an online event is logged once per change, while offline checks
' keep logging. The two board checks compare the time since the last board activity with
' _iniLog.rangoDescnexion. SonDatosValidos loads query results into the shared _dataSet, and
' DetectarEAP collects text into lines in StrAcumEAP across calls. Option Compare Text makes every
' string comparison here ignore case, so "placa" still matches Case "Placa".
Option Compare Text

Imports Negocio

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Alarmas"
    Private Sub ActualizaAlarmaEstatusDispositivos(ByVal id As Integer, ByVal ip As String, ByVal conectado As Integer, ByVal desconectado As Integer, ByVal msj As String, ByRef ipValido As Boolean, ByVal dispositivo As String)
        ' Nalarma starts as desconectado. When ip is blank the ping block is skipped, so the row
        ' is written with an empty Estatus and the desconectado alarm, and ipValido keeps the
        ' value passed in. Because _estatus stays "", no Select branch matches and no alarm detail
        ' is saved.
        Dim Nalarma As Integer = desconectado
        Dim strDescrip As String = ""
        Dim _estatus As String = ""
        Try
            If ip.Trim.Length > 0 Then
                ' A device counts as online only if the network is available and both pings
                ' succeed: first with a 200 ms timeout, then with the default timeout. Any failure
                ' leads to NOTOK.
                If My.Computer.Network.IsAvailable AndAlso My.Computer.Network.Ping(ip, 200) = True Then
                    If My.Computer.Network.Ping(ip) Then
                        Nalarma = conectado
                        strDescrip = msj & " en Linea."
                        ipValido = True
                        _estatus = "OK"
                    Else
                        Nalarma = desconectado
                        strDescrip = msj & " fuera de Linea"
                        ipValido = False
                        _estatus = "NOTOK"
                    End If
                Else
                    Nalarma = desconectado
                    strDescrip = msj & " fuera de Linea"
                    ipValido = False
                    _estatus = "NOTOK"
                End If
            End If
            Dim fecha As String = Now().ToString("yyyy-MM-dd HH:mm:ss")
            Dim consulta As String = "Update EstadoDispositivos SET Estatus='" & _estatus & "', AlarmaID=" & Nalarma & ",Fecha='" & fecha & "' where ID=" & id
            _excepcion = _conexionDatos.Actualizar(consulta) 'Actualizar el estado Actual 

            ' If the status update fails, the method stops before saving a detail or changing a
            ' flag. This keeps each flag equal to the last state actually recorded.
            If _excepcion IsNot Nothing Then Exit Sub
            ' The rule for each device: OK with flag False saves an online detail and sets the
            ' flag. NOTOK with flag True saves an offline detail and clears it. NOTOK with flag
            ' False saves again on every check. OK with flag True saves nothing. For example,
            ' checks OK, OK, NOTOK, NOTOK starting from False save four rows minus one: the first
            ' OK and both NOTOKs. A device name not listed only gets the status row.
            Select Case dispositivo
                Case "Placa"
                    If _estatus = "OK" And _estaDispositivos.CamaraPlacas = False Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        ' The flag is set only when the save works. A failed save leaves it False,
                        ' so the next OK check tries to log the online event again.
                        If _excepcion Is Nothing Then
                            _estaDispositivos.CamaraPlacas = True
                        Else
                        End If
                    ElseIf _estatus = "NOTOK" And _estaDispositivos.CamaraPlacas = True Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                            _estaDispositivos.CamaraPlacas = False
                        Else
                        End If
                    ElseIf _estatus = "NOTOK" And _estaDispositivos.CamaraPlacas = False Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                        Else
                        End If
                        ' The flag stays False here whether or not the save worked, so each later
                        ' offline check logs once more.
                        _estaDispositivos.CamaraPlacas = False
                    End If
                ' Auditoria, Servidor and Display follow the same three cases as Placa, each with
                ' its own flag in _estaDispositivos.
                Case "Auditoria"
                    If _estatus = "OK" And _estaDispositivos.CamaraAuditoria = False Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                            _estaDispositivos.CamaraAuditoria = True
                        Else
                        End If
                    ElseIf _estatus = "NOTOK" And _estaDispositivos.CamaraAuditoria = True Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                            _estaDispositivos.CamaraAuditoria = False
                        Else
                        End If
                    ElseIf _estatus = "NOTOK" And _estaDispositivos.CamaraAuditoria = False Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                        Else
                        End If
                        _estaDispositivos.CamaraAuditoria = False
                    End If
                Case "Servidor"
                    If _estatus = "OK" And _estaDispositivos.Servidor = False Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                            _estaDispositivos.Servidor = True
                        Else
                        End If
                    ElseIf _estatus = "NOTOK" And _estaDispositivos.Servidor = True Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                            _estaDispositivos.Servidor = False
                        Else
                        End If
                    ElseIf _estatus = "NOTOK" And _estaDispositivos.Servidor = False Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                        Else
                        End If
                        _estaDispositivos.Servidor = False
                    End If

                Case "Display"
                    If _estatus = "OK" And _estaDispositivos.Display = False Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                            _estaDispositivos.Display = True
                        Else
                        End If
                    ElseIf _estatus = "NOTOK" And _estaDispositivos.Display = True Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                            _estaDispositivos.Display = False
                        Else
                        End If
                    ElseIf _estatus = "NOTOK" And _estaDispositivos.Display = False Then
                        _sesion.descripcion = strDescrip
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Nalarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion Is Nothing Then
                        Else
                        End If
                        _estaDispositivos.Display = False
                    End If
            End Select
        Catch ex As Exception
            ' Exceptions are shown in txtEstatusNFC and not passed on. This includes the one
            ' thrown when ip is Nothing. Flags not yet reached stay as they were.
            txtEstatusNFC.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' idAlarma goes only into the status row. The alarm detail is always saved with alarm 42 and
    ''' msj. Only the status text has its single quotes doubled before it is joined into the query.
    ''' </summary>
    Private Sub ActualizarEstatusDispositivosDirectoDirecto(ByVal idAlarma As Integer, ByVal idDispositivo As Integer, ByVal estatusID As String, ByVal msj As String)
        Dim alarmaID As Integer = idAlarma
        Dim fecha As String = Now().ToString("yyyy-MM-dd HH:mm:ss")
        Dim id As Integer = idDispositivo
        Dim status As String = estatusID
        If status IsNot Nothing Then status = status.Replace("'", "''")
        _consulta = "Update EstadoDispositivos SET Estatus='" & status & "',AlarmaID=" & alarmaID & ",Fecha='" & fecha & "' where ID=" & id
        _excepcion = _conexionDatos.Actualizar(_consulta) 'Actualizar el estado Actual 

        _datosAviso.Mensaje = msj
        _sesion.descripcion = _datosAviso.Mensaje
        ' This save runs whatever the update returned. Afterwards _excepcion holds only the save's
        ' result.
        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 42, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        If _excepcion Is Nothing Then
        Else
        End If

    End Sub
    Private Sub ActualizarEstatusTarjetaPiso()
        Dim decResult As Decimal = 0
        ' DateDiff counts whole seconds. For example, a last read at 10:00:00 checked at 10:00:45
        ' gives 45.
        decResult = DateDiff(DateInterval.Second, _ultimaLecturaPiso, Now())
        ' The elapsed time must be strictly greater than the range. With a range of 30, 45 counts
        ' as disconnected and 30 does not. Nothing latches, so every call past the window rewrites
        ' the row and saves another detail.
        If decResult > _iniLog.rangoDescnexion Then
            Dim alarmaID As Integer = 57 'Tarjeta de Piso Fuera de Línea
            Dim fecha As String = Now().ToString("yyyy-MM-dd HH:mm:ss")
            Dim id As Integer = 1
            Dim status As String = "NOTOK"
            PicturePisoActivo.Visible = False
            PicturePisoApagado.Visible = True
            ' Row ID 1 holds the floor board's status. It gets alarm 57, while the detail row
            ' below uses 42.
            _consulta = "Update EstadoDispositivos SET Estatus='" & status & "',AlarmaID=" & alarmaID & ",Fecha='" & fecha & "' where ID=" & id
            _excepcion = _conexionDatos.Actualizar(_consulta) 'Actualizar el estado Actual 

            _datosAviso.Mensaje = "Desconexión de Tarjeta de Piso"
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 42, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion Is Nothing Then
            Else
            End If

        End If
    End Sub
    ''' <summary>
    ''' Works like the floor board check, but uses _ultimaRevisionReveladores, row ID 9 and alarm
    ''' 58, then calls ReaperturaTarjetaAutomatico.
    ''' </summary>
    Private Sub ActualizarEstatusTarjetaRelevadores()
        Dim decResult As Decimal = 0
        decResult = DateDiff(DateInterval.Second, _ultimaRevisionReveladores, Now())
        If decResult > _iniLog.rangoDescnexion Then
            Dim alarmaID As Integer = 58 'Tarjeta Reveladores Fuera de Línea
            Dim fecha As String = Now().ToString("yyyy-MM-dd HH:mm:ss")
            Dim id As Integer = 9
            Dim status As String = "NOTOK"
            PictureTarjetaActivo.Visible = False
            PictureTarjetaApagado.Visible = True
            _consulta = "Update EstadoDispositivos SET Estatus='" & status & "',AlarmaID=" & alarmaID & ",Fecha='" & fecha & "' where ID=" & id
            _excepcion = _conexionDatos.Actualizar(_consulta) 'Actualizar el estado Actual 

            _datosAviso.Mensaje = "Desconexión de Tarjeta de Relevadores"
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 42, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion Is Nothing Then
            Else
            End If
            ' Called only when the board is past the window, after its offline state has been
            ' recorded.
            ReaperturaTarjetaAutomatico()
        End If
    End Sub
#End Region

    Private Function SonDatosValidos(ByVal consulta As String) As Boolean
        ' _resultado is cleared first. A False return with an empty _resultado then means no data,
        ' no tables or no rows, while a message means the query threw.
        _resultado = String.Empty
        Try
            If _dataSet IsNot Nothing Then
                _dataSet.Clear()
            Else
                _dataSet = New DataSet
            End If
            ' The query result replaces _dataSet. After a True return, callers read the rows from
            ' _dataSet.Tables(0).
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(consulta)
            If _dataSet Is Nothing Then
                Return False
            ElseIf Not _dataSet.Tables.Count > 0 Then
                Return False
            ElseIf Not _dataSet.Tables(0).Rows.Count > 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            _resultado = ex.Message
            Return False
        End Try
    End Function
    Private Sub DetectarEAP(ByVal str As String)
        Try
            ' Exit Try jumps past the whole Try body, so in reversible mode nothing is scanned or
            ' added to StrAcumEAP.
            If _sesion.EsReversible Then Exit Try
            ' The raw chunk goes to DetectarAlarmaPiso before it is split into lines. Floor alarms
            ' are therefore seen in chunks that have no line end yet.
            If str.Trim.Length > 0 Then DetectarAlarmaPiso(str)
            ' StrAcumEAP keeps its text between calls, so a line split across chunks is joined.
            ' For example, "AB" and then "C" & vbCrLf process "ABC" once, at the CR.
            For Each caracter As Char In str
                If caracter = Chr(CInt(13)) Or caracter = Chr(CInt(13)) & Chr(CInt(10)) Or caracter = Chr(CInt(10)) Then

                    ' The LF after a CR finds the buffer empty and is skipped, so a CRLF ending
                    ' processes the line once.
                    If StrAcumEAP IsNot Nothing AndAlso StrAcumEAP <> "" Then
                        ProcesarDetectadoEAP(StrAcumEAP)
                    End If
                    StrAcumEAP = ""
                Else
                    StrAcumEAP += caracter
                End If
            Next
        Catch ex As Exception
            ' Any exception is reported with level 2, including the one thrown when str is
            ' Nothing. StrAcumEAP keeps whatever had been collected.
            MostrarExcepcion("Falla al EAP Causa: " & ex.ToString, 2)
        End Try
    End Sub
End Class
