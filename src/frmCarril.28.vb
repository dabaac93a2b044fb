' Moves paid rows from AforoTemporal into Aforo, keeps three external replication programs running
' and shows their status, checks device addresses when asked, and counts down to the shift close
' time. EnviarTransacciones takes AforoTemporal rows with Pagado=1, oldest first. It inserts each
' row that has no matching Aforo row, then deletes the temporary row once the row exists in Aforo.
' Both timer handlers do nothing until _cargado is set. Otherwise they stop their timer at the
' start of the tick and start it again at the end, so ticks never overlap. The methods share the
' form-level _consulta, _dataSet, _excepcion, _sesion and _iniLog. Option Compare Text makes
' string comparisons here, such as _estatus <> "OK", ignore case.
Option Compare Text

Imports System.Drawing.Imaging
Imports System.Xml.XPath
Imports System.Runtime.InteropServices
Imports System.Security
Imports Negocio
Imports Ensamblado
Imports System.Security.Cryptography
Imports Peaje.clsFinalizaDeteccion
Imports System.Data.SqlClient
Imports System.Printing
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Data.OleDb
Imports IntegracionEMV
Imports Peaje.Hilos


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each pending row is processed on its own, so a failure on one row leaves the others free to
    ''' move. A row whose insert or delete fails stays in AforoTemporal and is tried again on the
    ''' next call.
    ''' </summary>
    Private Sub EnviarTransacciones()
        Dim _dtAforoTemp As New DataSet
        Dim _dtAforo As New DataSet
        Dim _folio As Long
        ' Sorting by Fecha ascending moves older events before newer ones.
        _consulta = "Select * From AforoTemporal where Pagado=1 order by Fecha asc"
        _dtAforoTemp = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        ' With no valid pending data the method returns at once, before any lookups or deletes.
        If Not EsFuenteDatosValido(_dtAforoTemp) Then
            Return
        End If
        _formato = New Formatos
        For Each fila As DataRow In _dtAforoTemp.Tables(0).Rows
            Dim _excepcion As Exception
            ' FormatearFecha fills _formato.fechaSql. The same string is used in both the lookup
            ' and the delete, so both match the same row.
            _formato.FormatearFecha(CDate(fila!FechaOperacion))
            Dim fechaSql As String = _formato.fechaSql
            ' CasetaID, FechaOperacion, HoraEvento, TurnoID, CarrilID, Cuerpo and Secuencial
            ' together identify one event, both when finding it in Aforo and when deleting it from
            ' AforoTemporal.
            _consulta = "select * From Aforo where CasetaID=" & fila!CasetaID & " And FechaOperacion='" & fechaSql & "' And HoraEvento='" &
                fila!HoraEvento.ToString & "' And TurnoID=" & fila!TurnoID & " And CarrilID=" & fila!CarrilID & " And Cuerpo='" & fila!cuerpo &
                "' And Secuencial=" & fila!Secuencial
            _dtAforo = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            ' No match in Aforo means the row still has to be inserted. A match means it was moved
            ' earlier, so only the temporary copy is removed.
            If Not EsFuenteDatosValido(_dtAforo) Then

                'Guardar
                Dim _horaEvento As TimeSpan = New TimeSpan
                ' CType to TimeSpan needs the column to hold a time value. Any other type throws
                ' InvalidCastException, and this method does not catch it.
                _horaEvento = CType(fila!HoraEvento, TimeSpan)
                ' GuardarDatosAforo reports failure by returning an Exception, with Nothing
                ' meaning success. The CInt, CDec, CDate and CBool conversions throw on DBNull
                ' before the call is made.
                _excepcion = _conexionDatos.GuardarDatosAforo(fila!DetectadosPREID,
                fila!CasetaID,
                CDate(fila!FechaOperacion),
                CDate(fila!FechaTurno),
                CInt(fila!TurnoID),
                _horaEvento,
                CInt(fila!TramoID),
                CInt(fila!CarrilID),
                fila!Cuerpo.ToString.Trim, CInt(fila!Secuencial), CInt(fila!Folio),
                fila!VehiculoID_ECT.ToString.Trim, fila!TipoVehiculo_ECT.ToString.Trim, CDec(fila!Importe_ECT), CDec(fila!TarifaEE_ECT),
               fila!TipoEje_ECT.ToString.Trim, CInt(fila!CantidadEje_ECT), CDec(fila!ImporteEE_ECT),
               fila!VehiculoID_CR.ToString.Trim, CDec(fila!Importe_CR), fila!TipoVehiculo_CR.ToString.Trim, CDec(fila!tarifaEE_CR),
               fila!TipoEje_CR.ToString.Trim, CInt(fila!CantidadEje_CR), CDec(fila!ImporteEE_CR), fila!PagoID.ToString.Trim,
               CInt(fila!ExcentoID), CInt(fila!UsuarioID), fila!numeroTarjeta.ToString.Trim, fila!TipoTarjeta.ToString.Trim,
               CDate(fila!FechaMarcacionCR), fila!CodigoFacturacion.ToString.Trim, CShort(fila!Pagado), CDec(fila!Importe_EAP),
               fila!TipoEje_EAP.ToString.Trim, CInt(fila!CantidadEje_EAP), CDec(fila!TarifaEE_EAP), CDec(fila!importeEE_EAP),
               CDate(fila!fechaDeteccionEAP), CDate(fila!fechaDeteccionECT), fila!VehiculoID_EAP.ToString.Trim, fila!TipoVehiculo_EAP.ToString.Trim, CDate(fila!Fecha), CStr(fila!Placas),
               CInt(fila!TramoIDOrigen), CInt(fila!OperacionID), CStr(fila!Residente), fila!Autorizacion.ToString(),
               CDec(fila!Importe), fila!OperadorTLP.ToString, fila!TipoTLP.ToString, fila!CategoriaTLP.ToString, CBool(fila!EstatusTLP), CStr(fila!NombreImagen))
                ' The temporary row is deleted only after a successful insert, so a failed insert
                ' never loses data.
                If _excepcion Is Nothing Then
                    _consulta = "Delete From AforoTemporal where CasetaID=" & fila!CasetaID & " And FechaOperacion='" & fechaSql & "' And HoraEvento='" &
                        fila!HoraEvento.ToString & "' And TurnoID=" & fila!TurnoID & " And CarrilID=" & fila!CarrilID & " And Cuerpo='" & fila!cuerpo &
                        "' And Secuencial=" & fila!Secuencial
                    ' If this delete fails, the row stays pending. On the next pass the lookup
                    ' finds it in Aforo and only the delete is retried.
                    _excepcion = _conexionDatos.EliminarDatosAforoTemporal(_consulta)
                    If _excepcion Is Nothing Then
                    Else
                    End If
                Else
                    ' After a failed insert the temporary row is left in place, so the insert is
                    ' tried again on the next call.
                    MostrarExcepcion("ALERTA Falla al Guardar AforoTemporal Causa: " & _excepcion.Message, 5)

                End If
            Else
                ' This covers a row whose earlier insert succeeded but whose delete failed.
                _consulta = "Delete From AforoTemporal where CasetaID=" & fila!CasetaID & " And FechaOperacion='" & fechaSql & "' And HoraEvento='" &
                        fila!HoraEvento.ToString & "' And TurnoID=" & fila!TurnoID & " And CarrilID=" & fila!CarrilID & " And Cuerpo='" & fila!cuerpo &
                        "' And Secuencial=" & fila!Secuencial
                _excepcion = _conexionDatos.EliminarDatosAforoTemporal(_consulta)
                If _excepcion Is Nothing Then
                Else
                    MostrarExcepcion("ALERTA Falla al Eliminar AforoTemporal Causa: " & _excepcion.Message, 5)
                End If

            End If

        Next

        ' The outer DataSet is released after the loop. _dtAforo still holds the last lookup, or
        ' the empty DataSet it started with if no rows were processed.
        _dtAforoTemp.Clear()
        _dtAforoTemp = Nothing
        _dtAforo.Clear()
        _dtAforo = Nothing
    End Sub

    ''' <summary>
    ''' Checks the replicator processes only once every rangoReplicacion ticks, and between checks
    ''' only counts ticks.
    ''' </summary>
    Private Sub tmrTransacciones_Tick(sender As Object, e As EventArgs) Handles tmrTransacciones.Tick
        ' Returning before Stop leaves the timer running, so it keeps polling until the form has
        ' loaded.
        If Not _cargado Then Return
        ' Stopping first keeps a slow database or process check from overlapping the next tick.
        ' The restart at the end also runs after a caught exception.
        tmrTransacciones.Stop()

        ' Example with rangoReplicacion = 5: ticks 1 to 4 leave the counter below 5 and do
        ' nothing. On tick 5 the check runs and the counter goes back to 0.
        ReiniciarReplicador += 1
        Dim _query = ""
        Try
            If ReiniciarReplicador < _iniLog.rangoReplicacion
            Else

                'TABLA PAGOS
                Dim procesos() As Process = Process.GetProcessesByName("Transacciones")
                If procesos.Length = 0 Then
                    Shell(_sesion.RutaReplicador)
                End If
                ' The counter is reset right after the first process check, so the next check
                ' again waits a full rangoReplicacion ticks.
                ReiniciarReplicador = 0
                RedActivo = True

                'TABLA PAGOSLOG
                Dim procesos2() As Process = Process.GetProcessesByName("TransaccionesLog")
                If procesos2.Length = 0 Then
                    Shell(_sesion.RutaReplicadorLog)
                End If

                'TABLA PAGOSLOGRESIDENTE
                Dim procesos3() As Process = Process.GetProcessesByName("TransaccionesResidente")
                If procesos3.Length = 0 Then
                    Shell(_sesion.RutaReplicadorResidente)
                End If

                Dim _noAlarma = 0
                Dim _dispositivoID = 0
                Dim _desc = ""
                Dim _titulo = ""
                Dim _estatus = ""
                Dim _mensaje = ""

                'ESTAUS de transacciones en pltaza a central.
                _query = "select Top 1 * from EstatusTransacciones"
                Dim _dt As New DataSet
                _dt = _conexionDatos.ObtenerFuenteDeDatos(_query)
                If _conexionDatos.EsFuenteDatosValido(_dt) Then

                    ' Boolean.Parse accepts only the text True or False, in any case. Any other
                    ' value throws, and the catch then shows the gears image and resets the
                    ' counter.
                    If Boolean.Parse(_dt.Tables(0).Rows(0)!Enviado) Then
                        CambiarImagen(PictureReplicador, Environment.CurrentDirectory & "\sincroniza.gif")
                        ReplicadorActivo = True

                        ' On the connected path, EstadoDispositivos is updated only when
                        ' ProcesarAlarma is 1, and the alarm detail is saved only when
                        ' EnviarAlarmaReplicador is 1 as well.
                        If _iniLog.ProcesarAlarma = 1 Then
                            _noAlarma = 59
                            _desc = _titulo & " en Linea"
                            _estatus = "OK"
                            _dispositivoID = 16
                            ' The date is written in yyyy-MM-dd HH:mm:ss form so it can be placed
                            ' directly in the SQL text.
                            Dim _fechaStr As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
                            _query = "Update EstadoDispositivos SET Estatus='" & _estatus & "',AlarmaID=" & _noAlarma & ",Fecha='" & _fechaStr &
                                "' where ID=" & _dispositivoID
                            ' The result goes into the form-level _excepcion and is not checked,
                            ' so a failed update does not change what the tick does.
                            _excepcion = _conexionDatos.Actualizar(_query)
                            If _iniLog.EnviarAlarmaReplicador = 1 Then
                                _sesion.Descripcion = "Replicación de datos a plaza sincronizado."
                                _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), _noAlarma,
                                     _sesion.CasetaID, _sesion.Descripcion, _sesion.TurnoID)
                                If _excepcion Is Nothing Then
                                Else
                                End If
                            End If
                        End If

                    Else
                        ' On the disconnected path, EstadoDispositivos is updated whatever the
                        ' settings, and the alarm detail needs both EnviarAlarmaReplicador and
                        ' ProcesarAlarma to be 1.
                        CambiarImagen(PictureReplicador, Environment.CurrentDirectory & "\stopGif.gif")
                        ReplicadorActivo = False

                        _noAlarma = 60
                        _estatus = "NOTOK"
                        _dispositivoID = 16
                        Dim _fechaStr As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
                        _query = "Update EstadoDispositivos SET Estatus='" & _estatus & "',AlarmaID=" & _noAlarma & ",Fecha='" & _fechaStr &
                            "' where ID=" & _dispositivoID
                        _excepcion = _conexionDatos.Actualizar(_query)
                        If _iniLog.EnviarAlarmaReplicador = 1 Then
                            If _iniLog.ProcesarAlarma = 1 Then
                                _sesion.Descripcion = "Replicación de datos a plaza desconectado."
                                _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), _noAlarma,
                                     _sesion.CasetaID, _sesion.Descripcion, _sesion.TurnoID)
                                If _excepcion Is Nothing Then
                                Else
                                End If
                            End If
                        End If
                    End If

                    ' The Mensaje from the status row is shown whether or not Enviado was true.
                    txtEstatusTransacciones2.Text = _dt.Tables(0).Rows(0)!Mensaje.ToString
                    If _iniLog.ResolucionMenor1024 = 1 Then
                        txtEstatusTransacciones2.Text = _dt.Tables(0).Rows(0)!Mensaje.ToString
                    End If
                    ' _estatus stays empty when Enviado is true but ProcesarAlarma is not 1, so
                    ' that case is logged as well. Only the "OK" path skips GuardarLogAccess.
                    If _estatus <> "OK" Then
                        GuardarLogAccess("Replicacion", _dt.Tables(0).Rows(0)!Mensaje.ToString, _estatus)
                    End If
                    _dt.Clear()
                    _dt = Nothing
                End If

            End If
        Catch ex As Exception
            ' The inner Try stops a failed image change from skipping the reset of the counter and
            ' the flag.
            Try
                CambiarImagen(PictureReplicador, "../../Resources/gears0.png")
            Catch
            End Try
            ' After an error the counter starts from 0, so the next replicator check comes another
            ' rangoReplicacion ticks later.
            ReiniciarReplicador = 0
            ReplicadorActivo = False
        End Try

        tmrTransacciones.Start()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        ' Each of these handlers stores a fixed code in VehiculoPos and does nothing else.
        VehiculoPos = "T01A"
    End Sub

    Private Sub T01M_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T01M"
    End Sub
    Private Sub T_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T02C"
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T03C"
    End Sub
    Private Sub Button6_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T04C"
    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T05C"
    End Sub
    Private Sub Button8_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T06C"
    End Sub
    Private Sub Button9_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T07C"
    End Sub
    Private Sub Button10_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T08C"
    End Sub
    Private Sub Button11_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T09C"
    End Sub
    Private Sub Button12_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T02B"
    End Sub
    Private Sub Button13_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T03B"
    End Sub
    Private Sub Button14_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T04B"
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        VehiculoPos = "T01L01A"
        ' This handler also sets _cadenaPiso to the code followed by CR LF.
        _cadenaPiso = VehiculoPos & vbCrLf
    End Sub
    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
        VehiculoPos = "T09P08C"
    End Sub
    ''' <summary>
    ''' Adds reachability lines to lblEstatus, shows them, restarts devices through Reiniciar and
    ''' AperturaTarjeta, and then opens a modal dialog with the full text. lblEstatus is never
    ''' cleared here, so text from earlier calls stays in it.
    ''' </summary>
    Public Sub ReconectarDispositivosManual()
        'Reiniciar todos los dispositivos.
        Try
            Me.Cursor = Cursors.WaitCursor
            Try

                ' No filter is applied, so the first row's Mensaje is added along with the current
                ' time.
                _consulta = "select Mensaje from EstatusTransacciones"
                _dataSet = New DataSet
                _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                    Dim _varMensaje As String = _dataSet.Tables(0).Rows(0)!Mensaje
                    lblEstatus.AppendText(_varMensaje & Space(1) & Now & vbCrLf)
                    _dataSet.Tables(0).Rows.Clear()
                End If

                'Replicador
                _consulta = "select * from Dispositivo where CasetaID=" & _sesion.casetaID & " And Dispositivo='Replicador' and Marca='MYSQL' And Activo=1"
                _dataSet = New DataSet
                _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If _conexionDatos.EsFuenteDatosValido(_dataSet) Then

                    Dim _ipInternaReplicador As String = _dataSet.Tables(0).Rows(0)!IPInterna.ToString
                    Dim _ipExternaReplicador As String = _dataSet.Tables(0).Rows(0)!IPExterna.ToString
                    Dim _ipReplicador As String = ""
                    ' IPInterna is used when present and IPExterna otherwise. With neither set,
                    ' nothing is pinged.
                    If Not String.IsNullOrEmpty(_ipInternaReplicador) Then
                        _ipReplicador = _dataSet.Tables(0).Rows(0)!IPInterna.ToString
                    Else
                        If Not String.IsNullOrEmpty(_ipExternaReplicador) Then
                            _ipReplicador = _dataSet.Tables(0).Rows(0)!IPExterna.ToString
                        End If
                    End If
                    If String.IsNullOrEmpty(_ipReplicador) Then
                        lblEstatus.AppendText("Ip no activa. " & Space(1) & Now & vbCrLf)
                    Else
                        ' The replicator address is stored encrypted and is decrypted before the
                        ' ping. The camera address further down is used as stored.
                        _ipReplicador = _encripta.DesEncriptrar(_ipReplicador)
                    End If

                    ' With no network, the replicator is reported as not active without a ping. A
                    ' ping that throws, for example on a name that cannot be resolved, jumps to
                    ' the inner catch and skips the rest, including Reiniciar.
                    If My.Computer.Network.IsAvailable Then
                        If Not String.IsNullOrEmpty(_ipReplicador) AndAlso Not My.Computer.Network.Ping(_ipReplicador) Then
                            lblEstatus.AppendText("IP no activa servidor no activo. " & Space(1) & Now & vbCrLf)
                        End If
                    Else
                        lblEstatus.AppendText("IP no activa servidor no activo. " & Space(1) & Now & vbCrLf)
                    End If
                Else
                    lblEstatus.AppendText("IP no activa servidor no activo. " & Space(1) & Now & vbCrLf)
                End If

                ' MostrarExcepcion gets the whole text so far, so the second call shows the
                ' replicator lines again together with the camera lines.
                MostrarExcepcion(lblEstatus.Text, 10)
                'CAMARA
                _consulta = "select * from Dispositivo where CasetaID=" & _sesion.casetaID & " And Dispositivo='TITULACION' and Activo=1"
                _dataSet = New DataSet
                _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                    Dim _ip1 As String = _dataSet.Tables(0).Rows(0)!IPInterna.ToString
                    Dim _ip2 As String = _dataSet.Tables(0).Rows(0)!IPExterna.ToString
                    Dim _ip As String = ""
                    If Not String.IsNullOrEmpty(_ip1) Then
                        _ip = _dataSet.Tables(0).Rows(0)!IPInterna.ToString
                    Else
                        If Not String.IsNullOrEmpty(_ip2) Then
                            _ip = _dataSet.Tables(0).Rows(0)!IPExterna.ToString
                        End If
                    End If
                    If String.IsNullOrEmpty(_ip) Then
                        lblEstatus.AppendText("Ip no activa. " & Space(1) & Now & vbCrLf)
                    Else
                        _ip = _ip
                    End If
                    If Not String.IsNullOrEmpty(_ip) Then
                        If My.Computer.Network.IsAvailable Then
                            If Not My.Computer.Network.Ping(_ip) Then
                                lblEstatus.AppendText("IP Camara OCX no está activa. " & Space(1) & Now & vbCrLf)
                            End If
                        Else
                            lblEstatus.AppendText("IP Camara OCX no está activa. " & Space(1) & Now & vbCrLf)
                        End If
                    Else
                        lblEstatus.AppendText("IP Camara OCX no está Vacio. " & Space(1) & Now & vbCrLf)
                    End If
                Else
                    lblEstatus.AppendText("IP Camara OCX no está activa. " & Space(1) & Now & vbCrLf)
                End If
                MostrarExcepcion(lblEstatus.Text, 10)

                ' The devices are restarted whatever the ping results were.
                Reiniciar()
                AperturaTarjeta(True)

                ' DoEvents lets the form repaint before the cursor is reset and the modal dialog
                ' blocks.
                Application.DoEvents()
                Me.Cursor = Cursors.Default
                Dim _manual As New frmEstatusDispositivos
                _manual.TextBox1.Text = lblEstatus.Text
                _manual.ShowDialog()
            Catch ex As Exception
                MostrarExcepcion(ex.Message, 2)
                Me.Cursor = Cursors.Default
            End Try
        Catch ex0 As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same camera check as ReconectarDispositivosManual without restarting anything. Each
    ''' branch sets _mensaje, so only a single reason is shown, and only through MostrarExcepcion.
    ''' </summary>
    Public Sub ReconectarCamaraManual()
        Dim _contar As Integer
        Dim _lecturaFallaBD As Boolean
        Dim _mensaje As String = ""
        Try


            Me.Cursor = Cursors.WaitCursor
            Try

                'Cámara
                _consulta = "select * from Dispositivo where CasetaID=" & _sesion.casetaID & " And Dispositivo='TITULACION' and Activo=1"
                _dataSet = New DataSet
                _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                    Dim _ip1 As String = _dataSet.Tables(0).Rows(0)!IPInterna.ToString
                    Dim _ip2 As String = _dataSet.Tables(0).Rows(0)!IPExterna.ToString
                    Dim _ip As String = ""
                    If Not String.IsNullOrEmpty(_ip1) Then
                        _ip = _dataSet.Tables(0).Rows(0)!IPInterna.ToString
                    Else
                        If Not String.IsNullOrEmpty(_ip2) Then
                            _ip = _dataSet.Tables(0).Rows(0)!IPExterna.ToString
                        End If
                    End If
                    ' With neither address present, this message is replaced by the "Vacio" one
                    ' below, because the ping branch needs a non-empty address.
                    If String.IsNullOrEmpty(_ip) Then
                        _mensaje = "Ip no activa. "
                    Else
                        _ip = _ip
                    End If
                    If Not String.IsNullOrEmpty(_ip) Then
                        If My.Computer.Network.IsAvailable Then
                            If Not My.Computer.Network.Ping(_ip) Then
                                _mensaje = "IP Camara OCX no está activa. "
                            End If
                        Else
                            _mensaje = "IP Camara OCX no está activa. "
                        End If
                    Else
                        _mensaje = "IP Camara OCX no está Vacio. "
                    End If
                Else
                    _mensaje = "IP Camara OCX no está activa. "
                End If
                MostrarExcepcion(_mensaje, 10)

                Me.Cursor = Cursors.Default

            Catch ex As Exception
                MostrarExcepcion(ex.Message, 2)
                Me.Cursor = Cursors.Default
            End Try
        Catch ex0 As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Each tick updates the countdown label and, from 4 seconds before FecHrDebeCerrar onward,
    ''' runs the forced shift cut.
    ''' </summary>
    Private Sub TimerEstatus_Tick(sender As Object, e As EventArgs) Handles TimerEstatus.Tick
        If Not _cargado Then Return
        TimerEstatus.Stop()
        ' ForzarRetiro is cleared on every tick and set again only if ForzarRetiroFIO reports a
        ' pending withdrawal.
        _sesion.ForzarRetiro = False

        ' DateDiff by minute counts the minute boundaries crossed between the two times. With Now
        ' 10:58:30 and a close time of 11:00:00 it gives 2, so the label reads "2 mnts.".
        Dim _min As Long = DateDiff(DateInterval.Minute, Now, _sesion.FecHrDebeCerrar)
        Dim _segL As Long
        lblAlarmaCierre.Text = ""
        If (_min >= 0 And _min <= 6) Then
            ' A result of 0 means both times fall in the same clock minute. With Now 11:00:15 and
            ' a close time of 11:00:45 the label reads "30 segs.".
            If _min = 0 Then
                _segL = DateDiff(DateInterval.Second, Now, _sesion.FecHrDebeCerrar)
                If _segL = 0 Then
                    lblAlarmaCierre.Text = ""
                Else
                    lblAlarmaCierre.Text = "Turno finalizará en " & _segL & " segs."
                End If
            Else
                lblAlarmaCierre.Text = "Turno finalizará en " & _min & " mnts."
            End If
        End If

        Dim _seg As Long = DateDiff(DateInterval.Second, Now, _sesion.FecHrDebeCerrar)
        ' The cut starts 4 seconds early and applies to every moment after the close time. For
        ' example, 3 seconds left gives -1, which triggers it. OperacionID 4 skips it entirely.
        Dim _alerta As Long = _seg - 4
        If _alerta <= 0 And _sesion.operacionID <> 4 Then
            lblAlarmaCierre.Text = ""
            ' Visible = Nothing is the same as comparing with False, so the label flips on every
            ' tick while the cut condition holds, which makes it blink.
            If lblCierraTurno.Visible = Nothing Then
                lblCierraTurno.Visible = True
            Else
                lblCierraTurno.Visible = False
            End If
            Dim _forzaCorte As Boolean = False
            ' The subquery picks the highest DetalleTurnoID among rows where Cerrado=0.
            ' _forzaCorte becomes true only if EsFuenteDatosValido accepts the result.
            Dim _consulta = "select * from DetalleTurno where DetalleTurnoID=(select IsNull(Max(DetalleTurnoID),0) as Maximo from DetalleTurno where Cerrado=0)"
            Dim _dtDetalladoTurno = New DataSet
            _dtDetalladoTurno = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If _conexionDatos.EsFuenteDatosValido(_dtDetalladoTurno) Then
                _forzaCorte = True
            End If
            ' The cut runs only when the session asks for a forced cut and the open-detail lookup
            ' succeeded.
            If _sesion.ForzarCorte AndAlso _forzaCorte Then
                _operacionCarril = New OperacionCarril(_sesion)
                ' A pending withdrawal of the initial fund is shown through
                ' EjecutarOperacionCarril, but IniciarCorte is still called afterwards.
                If _operacionCarril.ForzarRetiroFIO Then
                    _sesion.ForzarRetiro = True
                    Dim _varGetCuerpo As String = "Carril: " & _sesion.CarrilID & _sesion.Cuerpo
                    EjecutarOperacionCarril("Imposible realizar corte. " & _varGetCuerpo & " Falta Retirar el Fondo Inicial." & vbCrLf &
                                            "Solicitar autorización del Jefe de Turno")
                End If
                _sesion.TurnoPrimeravez = True 'Le pongo un True, para que haga un nuevo corte de caja hasta el siguente turno.
                IniciarCorte("", False)
                ' Resetting the flag right after IniciarCorte means only that call sees it as
                ' true.
                _sesion.TurnoPrimeravez = False
            End If
        Else
            ' Outside the cut window the blinking label is kept hidden.
            lblCierraTurno.Visible = False
        End If
        TimerEstatus.Start()
    End Sub

End Class
