' Case is ignored in this file's string comparisons, which include the Select Case tests on the
' device brand and on the database brand. The form opens or closes the EAP floor detector over a
' serial port or TCP, builds a MySQL connection from an encrypted device row, and copies the
' booth's active users from that server through _conexionDatos. The methods share form fields:
' _fila, _pisoEAP, _transaciones, _excepcion, _consulta and _sesion. Failures are recorded with
' GuardarDetalleAlarmas and shown in frmAviso after _datosAviso is filled. AbrirBaseDeDatos must
' succeed before ActualizarUsuarioRemoto, which queries through the _transaciones object that
' AbrirBaseDeDatos creates.
Option Compare Text
Imports System.Threading
Imports Negocio
Imports Negocio.Entidades
Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Abrir False closes the detector and Abrir True opens it. The close path is chosen by
    ''' _pisoEAP.IP, which records how the last open connected, and not by the row's IP column.
    ''' </summary>
    Private Sub AperturaPisoEAP(Abrir As Boolean)
        Try
            _fila = _dataSetDispositivos.Tables(0).Select("Dispositivo='PISOEAP' And Activo = 1")

            ' With no active PISOEAP row it only logs and returns, leaving ports, sockets and the
            ' timer untouched.
            If _fila.Length <= 0 Then
                lblEstatus.AppendText("Piso EAP no activada." & Space(1) & Now & vbNewLine)
                Exit Sub
            End If

            ' Only BANDA does any work. SCANER, PEANA and any other brand fall through and do
            ' nothing.
            Select Case _fila(0)("Marca")
                Case "BANDA"
                    If Abrir = False Then
                        If _pisoEAP.IP = False Then
                            If PuertoPisoEAP.IsOpen Then
                                ' The timer is stopped before the port is closed, and both happen
                                ' only when the port is open, so the success message is logged
                                ' either way.
                                tmrEAP.Stop()
                                PuertoPisoEAP.Close()
                            End If
                            lblEstatus.AppendText("Piso EAP cerrado con exito. " & Space(1) & Now & Space(1) & vbNewLine)
                            Exit Sub
                        Else
                            _socketPiso_ConexionTerminada()
                            Exit Sub
                        End If
                    End If

                    Try

                        ' A non-numeric or null column throws here and goes to the inner Catch.
                        ' After that Catch, execution still continues at the "abierto" log and the
                        ' _pisoEAP copy below.
                        Dim serialInferior As Integer = Integer.Parse(_fila(0)("SerialInferior"))
                        Dim serialSuperior As Integer = Integer.Parse(_fila(0)("SerialSuperior"))
                        Dim velocidad As Integer = Integer.Parse(_fila(0)("Velocidad"))
                        Dim PuertoApertura As Integer = 0
                        Dim excepcion As Exception = Nothing
                        Dim activoIP As Boolean = Boolean.Parse(_fila(0)("IP"))

                        If activoIP = False Then

                            ' With no serial port configured, it records an alarm and returns
                            ' without starting tmrEAP or updating _pisoEAP.
                            If serialInferior <= 0 And serialSuperior <= 0 Then
                                lblEstatus.AppendText("Detector piso eap no activo" & Space(1) & Now & vbNewLine)
                                _sesion.descripcion = "Detector piso eap no activo"
                                Dim excepcionDetallada As Exception
                                excepcionDetallada = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
                            _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                If excepcionDetallada IsNot Nothing Then
                                End If
                                Exit Sub
                            End If
                            ' Exactly one positive port is used; for example SerialInferior 3 with
                            ' SerialSuperior 0 gives "COM3". When both are positive, neither
                            ' branch runs and PuertoApertura keeps its initial 0.
                            If serialInferior > 0 And serialSuperior <= 0 Then
                                PuertoApertura = serialInferior
                            ElseIf serialInferior <= 0 And serialSuperior > 0 Then
                                PuertoApertura = serialSuperior
                            End If

                            PicturePisoApagado.Visible = False
                            ' (El objeto de puerto serie cambia la propiedad IsOpen a True)
                            PuertoPisoEAP = My.Computer.Ports.OpenSerialPort("COM" & PuertoApertura, velocidad, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                            lblEstatus.AppendText("Falla en la apertura piso " & _fila(0)("Marca") & Now & Space(1) & vbNewLine)

                            PicturePisoActivo.Visible = True

                        Else ' BANDA EAP CON IP
                            If activoIP = True Then
                                ' ConectarPisoEAP reports failure by returning an Exception rather
                                ' than throwing. On failure the timer is not started and
                                ' _pisoEAP.IP stays unchanged.
                                excepcion = ConectarPisoEAP(_fila(0)("IPInterna").ToString.Trim.TrimEnd.TrimStart, _fila(0)("TCP").ToString.Trim.TrimEnd.TrimStart)

                                If excepcion IsNot Nothing Then
                                    lblEstatus.AppendText(excepcion.ToString & vbCr & vbNewLine)
                                    Exit Sub
                                End If
                                ' The flag is set only after a successful connect, so a later call
                                ' with Abrir False goes through _socketPiso_ConexionTerminada.
                                _pisoEAP.IP = True
                            End If

                        End If
                        ' The same timer is started for both the serial link and the TCP link.
                        tmrEAP.Enabled = True
                        tmrEAP.Start()
                    Catch ex As Exception
                        lblEstatus.AppendText("Falla en la apertura piso eap. Causa: " & ex.ToString & Space(1) & _fila(0)("Marca") & Now & Space(1) & vbNewLine)
                        _sesion.descripcion = "Falla en la apertura piso eap. Causa: " & ex.Message
                        Dim excepcionDetallada As Exception
                        excepcionDetallada = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
                        _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If excepcionDetallada IsNot Nothing Then
                        End If
                    End Try
                    lblEstatus.AppendText(_fila(0)("Marca") & " abierto a las " & Date.Now.ToString() & vbNewLine)
                    ' The row's values are kept in _pisoEAP as trimmed text for later use by the
                    ' form.
                    _pisoEAP.Marca = _fila(0)("Marca").ToString.Trim.TrimEnd.TrimStart
                    _pisoEAP.Activo = _fila(0)("Activo").ToString.Trim.TrimEnd.TrimStart
                    _pisoEAP.SerialSuperior = _fila(0)("SerialSuperior").ToString.Trim.TrimEnd.TrimStart
                    _pisoEAP.SerialInferior = _fila(0)("SerialInferior").ToString.Trim.TrimEnd.TrimStart
                    _pisoEAP.Velocidad = _fila(0)("Velocidad").ToString.Trim.TrimEnd.TrimStart

                Case "SCANER"
                Case "PEANA"
            End Select
        Catch ex As Exception
            ' Any failure outside the inner Try clears Hilos.BarreraActiva and shows the error
            ' through MostrarExcepcion with level 2.
            Hilos.BarreraActiva = False
            MostrarExcepcion("Falla Piso EAP Causa: " & ex.Message, 2)
        End Try

    End Sub

    ''' <summary>
    ''' Returns 1 when _transaciones was built for the active row of the given brand. Returns 0 when
    ''' there is no such row or any step throws, after showing frmAviso.
    ''' </summary>
    Private Function AbrirBaseDeDatos(marca As String) As Int16
        ' Both values are cleared first, so every failure path leaves them empty. Hilos._ipmysql
        ' is only filled as the last step of success.
        _cadenaMySQL = ""
        Hilos._ipmysql = ""

        _datosAviso.Espera = 1
        Dim fila As DataRow() = Nothing
        _encripta = New Encriptar

        Try
            fila = _dataSetDispositivos.Tables(0).Select("Marca='" & marca & "' And Activo=1")
            If fila.Length <= 0 Then
                _datosAviso.Mensaje = "Base de datos no está activado. " & vbCrLf & "Favor de reportar a su Encargado de Turno."
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                Return 0
            Else
                ' Every part of the connection is stored encrypted in the device row and decrypted
                ' column by column. The string adds a 5-second connect timeout and disables SSL.
                _cadenaMySQL = "Server=" & _encripta.DesEncriptrar(fila(0)("IPInterna").ToString.Trim.TrimEnd.TrimStart) &
                               ";database=" & _encripta.DesEncriptrar(fila(0)("Catalogo").ToString.Trim.TrimEnd.TrimStart) &
                               ";user id=" & _encripta.DesEncriptrar(fila(0)("ClaveID").ToString.Trim.TrimEnd.TrimStart) &
                               "; password=" & _encripta.DesEncriptrar(fila(0)("Password").ToString.Trim.TrimEnd.TrimStart) &
                               ";port=" & _encripta.DesEncriptrar(fila(0)("TCP").ToString.Trim.TrimEnd.TrimStart) &
                               ";Connect Timeout=5;SslMode=none"
                ' ActualizarUsuarioRemoto runs its queries through this object, so it depends on
                ' this line having run.
                _transaciones = New Transacciones(fila, _cadenaMySQL, True)
            End If
            Hilos._ipmysql = _encripta.DesEncriptrar(fila(0)("IPInterna").ToString.Trim.TrimEnd.TrimStart)
        Catch ex As Exception
            ' The string is cleared again because the exception may occur after it was assembled.
            _cadenaMySQL = ""
            _datosAviso.Mensaje = "Servidor no enlazado. Causa " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            Dim excepcionDetallada As Exception
            excepcionDetallada = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
                        _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If excepcionDetallada IsNot Nothing Then
            End If

            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
            Return 0
        End Try

        Return 1
    End Function

    ''' <summary>
    ''' Only the MYSQL brand is handled. Each active remote user of the booth is saved locally as
    ''' 'Temporal'. Then the existing 'Activo' row for that UsuarioID is deleted and the temporary
    ''' row is promoted, so the old row is removed only after the new copy exists.
    ''' </summary>
    Private Sub ActualizarUsuarioRemoto(baseMarca As String)
        Dim fila As DataRow = Nothing
        Dim datasetLocal As New DataSet

        _datosAviso.Espera = 1
        _datosAviso.Mensaje = ""

        Try
            Select Case baseMarca
                Case "MYSQL"
                    _consulta = "select * from Usuario where CasetaID=" & _sesion.CasetaID & " And UPPER(Activo)='ACTIVO' order by UsuarioID asc;"
                    datasetLocal = _transaciones.ObtenerFuenteDeDatos(_consulta)

                    If _conexionDatos.EsFuenteDatosValido(datasetLocal) = False Then
                        ' _excepcion is not set by this query, so the cause shown is whatever an
                        ' earlier call left in the field.
                        _datosAviso.Mensaje = "Falla al consultar usuario. Causa:" & If(_excepcion IsNot Nothing, _excepcion.Message, "")
                        _sesion.descripcion = _datosAviso.Mensaje
                        Dim excepcionDetallada As Exception
                        excepcionDetallada = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
                            _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If excepcionDetallada IsNot Nothing Then
                        End If
                        _frmAviso = New frmAviso
                        _frmAviso.ShowDialog()
                        Exit Sub
                    End If

                    _excepcion = Nothing
                    _consulta = ""
                    Dim ID As Integer = 0

                    For Each fila In datasetLocal.Tables(0).Rows
                        ' CInt throws on a non-numeric UsuarioID or Password. The outer Catch then
                        ' ends the loop, and the remaining users are not copied.
                        ID = CInt(fila("UsuarioID"))
                        _excepcion = _conexionDatos.GuardarDatosUsuario(_sesion.CasetaID, ID,
                                                                       fila("Nombre").ToString.Trim.TrimEnd.TrimStart,
                                                                       fila("ApellidoPaterno").ToString.Trim.TrimEnd.TrimStart,
                                                                       fila("ApellidoMaterno").ToString.Trim.TrimEnd.TrimStart,
                                                                       CInt(fila("Password").ToString.Trim.TrimEnd.TrimStart),
                                                                       fila("UsuarioTipoID").ToString.Trim.TrimEnd.TrimStart, "Temporal", False)
                        ' If saving the user failed, neither the delete nor the promotion runs for
                        ' that ID, and no message is shown.
                        If _excepcion Is Nothing Then
                            _consulta = "Delete From Usuario Where UsuarioID=" & ID & " And UPPER(Activo)='ACTIVO'"

                            _excepcion = _conexionDatos.Actualizar(_consulta)
                            If _excepcion IsNot Nothing Then
                                _datosAviso.Mensaje = "Falla al eliminar el usuario. Causa:" & _excepcion.Message
                                _sesion.descripcion = _datosAviso.Mensaje
                                Dim excepcionDetallada As Exception
                                excepcionDetallada = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
                            _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                If excepcionDetallada IsNot Nothing Then
                                End If
                                _frmAviso = New frmAviso
                                _frmAviso.ShowDialog()
                            End If
                            ' The promotion runs even if the delete above failed, and each failure
                            ' shows its own modal dialog before the loop goes on.
                            _consulta = "Update Usuario Set Activo='Activo' where Activo='Temporal' And UsuarioID=" & ID

                            _excepcion = _conexionDatos.Actualizar(_consulta)
                            If _excepcion IsNot Nothing Then
                                _datosAviso.Mensaje = "Falla al consultar usuario. Causa:" & _excepcion.Message
                                _sesion.descripcion = _datosAviso.Mensaje
                                Dim excepcionDetallada As Exception
                                excepcionDetallada = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1,
                            _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                If excepcionDetallada IsNot Nothing Then
                                End If
                                _frmAviso = New frmAviso
                                _frmAviso.ShowDialog()
                            End If
                        End If
                    Next
                ' Any other brand leaves users unchanged.
                Case Else
            End Select
        Catch ex As Exception
            ' The outer Catch shows a message but records no alarm, unlike the other failure
            ' paths.
            _datosAviso.Mensaje = "Falla al consultar usuario. Causa:" & ex.Message
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        End Try

    End Sub

End Class
