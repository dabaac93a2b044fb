Option Compare Text

Imports AForge.Video.DirectShow
Imports Negocio
Imports Negocio.ConexionDatos.Enumerados
Imports Negocio.Entidades
Imports Peaje.Controles.Carril.PreTag
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Speech

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates one tag read held in the row (column n_tarjeta) in three stages: the telepeaje
    ''' server must be reachable, the padron status is checked when configured, and the tag is
    ''' looked up through spToll_Tag. The row is changed in place because it is passed ByRef, so the
    ''' caller sees "valida" and, on acceptance, the TLP columns. Each rejection shows its cause in
    ''' txtEstatusNFC, stores an Error alarm for the current session, and returns "NOTOK" or "Falla
    ''' categoria."; an accepted read returns "OK".
    ''' </summary>
    Private Function ValidarEstatusTAG(ByRef reng As DataRow) As String
        ' This check runs before any database query. If IPTelepeaje is unreachable, the tag is
        ' marked invalid and its raw number is copied into Desencriptado, so the alarm text can
        ' include it.
        If ExisteComunicacionConServidor(_sesion.IPTelepeaje) = False Then
            reng("valida") = False
            reng("Desencriptado") = reng.Item("n_tarjeta")
            txtEstatusNFC.Text = "Sin enlace al servidor "
            ' The alarm text is the status label followed by the tag number, for example "Sin
            ' enlace al servidor " plus the tag. The same text goes into _sesion.descripcion,
            ' which is the description GuardarDetalleAlarmas receives along with the session's
            ' user, lane, booth and shift IDs.
            _datosAviso.Mensaje = txtEstatusNFC.Text & reng("Desencriptado")
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            Return "NOTOK"
        End If

        Dim dsResultado As New DataSet
        ' The padron check is skipped unless the ini setting ValidarEstatusBase is exactly 1. With
        ' any other value, control goes straight to the tag lookup.
        If _iniLog.ValidarEstatusBase = 1 Then
            dsResultado = _conexionDatos.ObtenerFuenteDeDatosStore("spToll_Estatus")
            ' If EsFuenteDatosValido rejects the spToll_Estatus result, the read is refused with
            ' "Padron no cargado" before the tag table is consulted.
            If Not _conexionDatos.EsFuenteDatosValido(dsResultado) Then
                reng("valida") = False
                reng("Desencriptado") = reng.Item("n_tarjeta")
                txtEstatusNFC.Text = "Padron no cargado "
                _datosAviso.Mensaje = txtEstatusNFC.Text & reng("Desencriptado")
                _sesion.descripcion = _datosAviso.Mensaje
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If
                Return "NOTOK"
            Else
                ' Only the EstatusID in the first row of the status result is read. Any value
                ' other than 1 marks the read invalid here, with the message "Padron en
                ' actualizacion".
                If dsResultado.Tables(0).Rows(0).Item("EstatusID") <> 1 Then
                    reng("valida") = False
                    reng("Desencriptado") = reng.Item("n_tarjeta")
                    txtEstatusNFC.Text = "Padron en actualizacion "
                    _datosAviso.Mensaje = txtEstatusNFC.Text & reng("Desencriptado")
                    _sesion.descripcion = _datosAviso.Mensaje
                    _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    If _excepcion IsNot Nothing Then
                    End If
                    Return "OK"
                End If
            End If
        End If

        Dim estadoEnListaNegra As String = String.Empty
        Dim strTAG = CStr(reng.Item("n_tarjeta"))

        dsResultado = New DataSet
        ' The tag number is passed to spToll_Tag, and from here on only Rows(0) of the result is
        ' consulted. Zero rows means the tag is unknown; an EstadoID other than 1 means it is
        ' listed but not active.
        dsResultado = _conexionDatos.ObtenerFuenteDeDatosStore("spToll_Tag", strTAG)
        If dsResultado.Tables(0).Rows.Count = 0 Then
            reng("valida") = False
            txtEstatusNFC.Text = reng.Item("n_tarjeta") & " NoEnLista."
            _datosAviso.Mensaje = txtEstatusNFC.Text
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            ' Unlike the server and padron rejections above, every outcome from here on also
            ' writes a "consulta" reading-history entry keyed by the tag number. That entry holds
            ' either the rejection text or "OK".
            Call _conexionDatos.GuardarHistorialLecturas("consulta", _sesion.descripcion, strTAG)
            Return "NOTOK"
        ElseIf dsResultado.Tables(0).Rows(0).Item("EstadoID") <> 1 Then
            Dim estatus = CStr(dsResultado.Tables(0).Rows(0).Item("EstadoID"))
            txtEstatusNFC.Text = strTAG & " Rechazada, Causa: Estatus no valido " & estatus
            reng("valida") = False
            _datosAviso.Mensaje = txtEstatusNFC.Text
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            Call _conexionDatos.GuardarHistorialLecturas("consulta", _sesion.descripcion, strTAG)
            Return "NOTOK"
        End If

        ' Dispatch on TipoTag: 0 is accepted only after a balance check, 1 is accepted with no
        ' balance check, and 3, 4 or any other value is rejected with the same "Tipo tag no
        ' válido." text.
        If dsResultado.Tables(0).Rows(0).Item("TipoTag") = 0 Then 'TAG

            Dim categoria As String = String.Empty
            Dim importeTag As Integer = 0

            Dim claseId As Integer = 0

            ' The vehicle category comes from lblVehiculoPRE when that label is non-blank;
            ' otherwise it comes from ObtenerClaseVehiculo with the tag's ClaseID. Any exception
            ' in this block, such as a ClaseID or tariff text that cannot be converted, rejects
            ' the read and returns "Falla categoria.".
            Try
                If dsResultado.Tables(0).Rows(0).Item("ClaseID") IsNot Nothing Then
                    claseId = CInt(dsResultado.Tables(0).Rows(0).Item("ClaseID"))
                End If

                Dim strCategoria As String = lblVehiculoPRE.Text
                If strCategoria.Trim.Length > 0 Then
                    categoria = strCategoria.Trim
                Else
                    categoria = ObtenerClaseVehiculo(claseId)
                End If

                ' The amount to cover comes from the tariff label, with the session minimum used
                ' when the label is empty. For example, an empty label with SaldoMinimo 30 gives
                ' 30, a label of "45" gives 45, and a label of "abc" throws, which the Catch below
                ' handles.
                importeTag = CInt(IIf(lblTarifa.Text = "", _sesion.SaldoMinimo, lblTarifa.Text))

            Catch ex As Exception
                reng("valida") = False
                txtEstatusNFC.Text = strTAG & " Se pudo obtener la categoria."
                _sesion.descripcion = txtEstatusNFC.Text
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If
                Call _conexionDatos.GuardarHistorialLecturas("consulta", _sesion.descripcion, strTAG)
                Return "Falla categoria."
            End Try

            ' The balance must be at least the amount, so equality passes. For example, Saldo 45
            ' against importeTag 45 is valid, while Saldo 44 is rejected with "Saldo insuficiente
            ' 44".
            If dsResultado.Tables(0).Rows(0).Item("Saldo") >= importeTag Then
                reng("valida") = True
                Call _conexionDatos.GuardarHistorialLecturas("consulta", "OK", strTAG)
            Else
                reng("valida") = False
                txtEstatusNFC.Text = strTAG & " Saldo insuficiente " & dsResultado.Tables(0).Rows(0).Item("saldo")
                _sesion.descripcion = txtEstatusNFC.Text
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If
                Call _conexionDatos.GuardarHistorialLecturas("consulta", _sesion.descripcion, strTAG)
                Return "NOTOK"
            End If

        ElseIf dsResultado.Tables(0).Rows(0).Item("TipoTag") = 3 Or dsResultado.Tables(0).Rows(0).Item("TipoTag") = 4 Then
            reng("valida") = False
            txtEstatusNFC.Text = strTAG & " Tipo tag no válido. " & dsResultado.Tables(0).Rows(0).Item("TipoTag")

            _sesion.descripcion = txtEstatusNFC.Text
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            Call _conexionDatos.GuardarHistorialLecturas("consulta", _sesion.descripcion, strTAG)
            Return "NOTOK"
        ElseIf dsResultado.Tables(0).Rows(0).Item("TipoTag") = 1 Then
            ' A type 1 tag is accepted on its status alone, with no balance comparison.
            reng("valida") = True
            Call _conexionDatos.GuardarHistorialLecturas("consulta", "OK", strTAG)

        Else
            reng("valida") = False
            txtEstatusNFC.Text = strTAG & " Tipo tag no válido. " & dsResultado.Tables(0).Rows(0).Item("TipoTag")

            _sesion.descripcion = txtEstatusNFC.Text
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
            Call _conexionDatos.GuardarHistorialLecturas("consulta", _sesion.descripcion, strTAG)
            Return "NOTOK"

        End If

        ' Only accepted reads reach this point: type 0 with enough balance, or type 1. Type, class
        ' and status are copied into the TLP columns. Errors in these assignments are swallowed,
        ' so a row that cannot take them still ends as valid.
        reng("Desencriptado") = reng.Item("n_tarjeta")
        Try
            reng("TipoTLP") = IIf(dsResultado.Tables(0).Rows(0).Item("TipoTag") Is Nothing, 0, dsResultado.Tables(0).Rows(0).Item("TipoTag"))
            reng("CategoriaTLP") = IIf(dsResultado.Tables(0).Rows(0).Item("ClaseID") Is Nothing, "0", dsResultado.Tables(0).Rows(0).Item("ClaseID"))
            reng("EstatusTLP") = IIf(dsResultado.Tables(0).Rows(0).Item("EstadoID") Is Nothing, 0, dsResultado.Tables(0).Rows(0).Item("EstadoID"))
            reng("OperadorTLP") = "0"
        Catch ex As Exception

        End Try

        ' The timestamp of the last valid read is updated only on this accepted path.
        _ultimaFechaLecturaValida = Now
        Return "OK"
    End Function

    ''' <summary>
    ''' Runs the same server, padron and status checks as ValidarEstatusTAG, with three differences.
    ''' The tag comes from FiltrarTag, the balance is compared with _detectadosTelepeaje.ImporteCR,
    ''' and each outcome also fills EstatusTag, DescripcionTag and SaldoTag on _detectadosTelepeaje
    ''' for later consumers. Rejections return the specific message, such as
    ''' "&lt;tag&gt;-NoEnLista"; an accepted read returns "OK".
    ''' </summary>
    Private Function ValidarEstatusTAGPRE(ByRef reng As DataRow) As String
        Dim tarjetaNFC As String = CStr(reng.Item("n_tarjeta"))
        Dim mensaje As String = ""
        ' Both columns are preset to -1, so any rejection before the tag row is found leaves them
        ' marked as not looked up. They are overwritten inside the loop once a row exists.
        reng("tipoTag") = "-1"
        reng("CategoriaTLP") = "-1"

        Try
            ' The reachability result is kept in the _iptlpvalido field. An exception thrown by
            ' the connectivity check is treated the same as an unreachable server.
            _iptlpvalido = False
            If ExisteComunicacionConServidor(_sesion.IPTelepeaje) = True Then
                _iptlpvalido = True
            Else
                _iptlpvalido = False
            End If
        Catch ex As Exception
            _iptlpvalido = False
        End Try

        If Not IPtlpvalido Then
            reng("valida") = False
            reng("Desencriptado") = tarjetaNFC
            mensaje = "Sin enlace al servidor "
            txtEstatusNFC.Text = mensaje
            VerLogSerial(mensaje)

            _datosAviso.Mensaje = txtEstatusNFC.Text & reng("Desencriptado")
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If

            ' Every early rejection sets SinCoincidencia with a zero balance, which overwrites
            ' whatever the previous read left in _detectadosTelepeaje.
            _detectadosTelepeaje.EstatusTag = Enumerados.EstatusDeTag.SinCoincidencia
            _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
            _detectadosTelepeaje.SaldoTag = Decimal.Zero

            Return mensaje
        End If

        Dim dsResultado As New DataSet
        If _iniLog.ValidarEstatusBase = 1 Then
            dsResultado = _conexionDatos.ObtenerFuenteDeDatosStore("spToll_Estatus")
            If Not _conexionDatos.EsFuenteDatosValido(dsResultado) Then
                reng("valida") = False
                reng("Desencriptado") = tarjetaNFC
                mensaje = "Padron no cargado "
                txtEstatusNFC.Text = mensaje

                _datosAviso.Mensaje = txtEstatusNFC.Text & reng("Desencriptado")
                _sesion.descripcion = _datosAviso.Mensaje
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If

                _detectadosTelepeaje.EstatusTag = Enumerados.EstatusDeTag.SinCoincidencia
                _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                _detectadosTelepeaje.SaldoTag = Decimal.Zero

                Return mensaje
            Else
                If dsResultado.Tables(0).Rows(0).Item("EstatusID") <> 1 Then
                    reng("valida") = False
                    reng("Desencriptado") = tarjetaNFC
                    mensaje = "Padron en actualizacion "
                    txtEstatusNFC.Text = mensaje

                    _datosAviso.Mensaje = txtEstatusNFC.Text & reng("Desencriptado")
                    _sesion.descripcion = _datosAviso.Mensaje
                    _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    If _excepcion IsNot Nothing Then
                    End If

                    _detectadosTelepeaje.EstatusTag = Enumerados.EstatusDeTag.SinCoincidencia
                    _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                    _detectadosTelepeaje.SaldoTag = Decimal.Zero

                    Return "OK"
                End If
            End If
        End If

        Dim estatusTag = CByte(0)
        Dim tipoTag = CByte(0)
        Dim importeTag = CDec(0)
        Dim claseId As Integer = 0
        dsResultado = New DataSet

        Dim dtTAG As New DataTable
        ' FiltrarTag returns a DataTable, which is wrapped in a fresh DataSet so that
        ' EsFuenteDatosValido can judge it the same way as stored-procedure results. Unlike
        ' ValidarEstatusTAG, none of the branches in this method write reading-history entries.
        dtTAG = _conexionDatos.FiltrarTag("spToll_Tag", tarjetaNFC)
        dsResultado.Tables.Add(dtTAG)

        If Not _conexionDatos.EsFuenteDatosValido(dsResultado) Then
            reng("valida") = False
            mensaje = tarjetaNFC & "-NoEnLista"
            txtEstatusNFC.Text = mensaje
            _datosAviso.Mensaje = txtEstatusNFC.Text
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If

            _detectadosTelepeaje.EstatusTag = Enumerados.EstatusDeTag.SinCoincidencia
            _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
            _detectadosTelepeaje.SaldoTag = Decimal.Zero

            Return mensaje
        Else
            ' Every path through the loop body ends in a Return, so the first matching row alone
            ' decides the outcome.
            For Each rt As DataRow In dsResultado.Tables(0).Rows
                ' The fields are converted implicitly into Byte, Byte, Integer and Decimal locals.
                ' tipoTag and ClaseID are copied into the row before the status test, so even
                ' rejected reads record them.
                estatusTag = rt.Item("EstadoID")
                tipoTag = rt.Item("TipoTag")
                claseId = rt.Item("ClaseID")
                importeTag = rt.Item("Saldo")

                reng("tipoTag") = tipoTag
                reng("CategoriaTLP") = claseId

                ' A status other than 1 returns the short "<tag>-Inactivo" message to the caller.
                ' The screen and DescripcionTag show the longer cause with the number, for example
                ' "Rechazada, Causa: Estatus no valido 3".
                If estatusTag <> 1 Then
                    txtEstatusNFC.Text = tarjetaNFC & " Rechazada, Causa: Estatus no valido " & CStr(estatusTag)
                    reng("valida") = False
                    mensaje = tarjetaNFC & "-Inactivo"
                    _datosAviso.Mensaje = mensaje
                    _sesion.descripcion = _datosAviso.Mensaje
                    _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    If _excepcion IsNot Nothing Then
                    End If

                    _detectadosTelepeaje.EstatusTag = Enumerados.EstatusDeTag.SinCoincidencia
                    _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                    _detectadosTelepeaje.SaldoTag = Decimal.Zero

                    Return mensaje
                Else
                    If tipoTag = 0 Then
                        ' For example, with Saldo 50 and ImporteCR 35 the read is valid and
                        ' SaldoTag becomes 50. With Saldo 20 it is refused as "-Saldo
                        ' Insuficiente", but SaldoTag still reports 20 rather than zero.
                        If importeTag >= _detectadosTelepeaje.ImporteCR Then
                            reng("valida") = True
                            _detectadosTelepeaje.EstatusTag = Enumerados.EstatusDeTag.Valido
                            _detectadosTelepeaje.DescripcionTag = "OK"
                            _detectadosTelepeaje.SaldoTag = importeTag
                        Else
                            reng("valida") = False
                            mensaje = tarjetaNFC & "-Saldo Insuficiente"
                            txtEstatusNFC.Text = mensaje

                            _sesion.descripcion = txtEstatusNFC.Text
                            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            If _excepcion IsNot Nothing Then
                            End If

                            _detectadosTelepeaje.EstatusTag = Enumerados.EstatusDeTag.SinCoincidencia
                            _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                            _detectadosTelepeaje.SaldoTag = importeTag

                            Return mensaje
                        End If
                    ElseIf tipoTag = 3 Or tipoTag = 4 Then
                        reng("valida") = False
                        mensaje = tarjetaNFC & "-TipoNoValido"
                        txtEstatusNFC.Text = mensaje

                        _sesion.descripcion = mensaje
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion IsNot Nothing Then
                        End If

                        _detectadosTelepeaje.EstatusTag = Enumerados.EstatusDeTag.SinCoincidencia
                        _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                        _detectadosTelepeaje.SaldoTag = importeTag

                        Return mensaje
                    ElseIf tipoTag = 1 Then
                        ' A type 1 tag is accepted without a balance check. Here EstatusTag
                        ' receives the raw EstadoID (1) instead of the named Valido value used for
                        ' type 0.
                        reng("valida") = True
                        _detectadosTelepeaje.EstatusTag = estatusTag
                        _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                        _detectadosTelepeaje.SaldoTag = importeTag
                    Else
                        reng("valida") = False
                        mensaje = tarjetaNFC & "-TipoTagNoValido"
                        txtEstatusNFC.Text = mensaje

                        _sesion.descripcion = txtEstatusNFC.Text
                        _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, Enumerados.TipoAlarma.Error, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion IsNot Nothing Then
                        End If

                        _detectadosTelepeaje.EstatusTag = estatusTag
                        _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                        _detectadosTelepeaje.SaldoTag = importeTag

                        Return mensaje
                    End If
                End If

                ' This point is reached only for accepted reads. The TLP columns are filled from
                ' Rows(0), which is the same row the loop just examined, and errors are swallowed
                ' so acceptance stands.
                reng("Desencriptado") = reng.Item("n_tarjeta")
                Try
                    reng("TipoTLP") = IIf(dsResultado.Tables(0).Rows(0).Item("TipoTag") Is Nothing, 0, dsResultado.Tables(0).Rows(0).Item("TipoTag"))
                    reng("CategoriaTLP") = IIf(dsResultado.Tables(0).Rows(0).Item("ClaseID") Is Nothing, "0", dsResultado.Tables(0).Rows(0).Item("ClaseID"))
                    reng("EstatusTLP") = IIf(dsResultado.Tables(0).Rows(0).Item("EstadoID") Is Nothing, 0, dsResultado.Tables(0).Rows(0).Item("EstadoID"))
                    reng("OperadorTLP") = "0"
                Catch ex As Exception

                End Try

                _ultimaFechaLecturaValida = Now

                ' The final published state keeps the raw status, the current status text and the
                ' tag's balance, and "OK" is returned to the caller.
                _detectadosTelepeaje.EstatusTag = estatusTag
                _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                _detectadosTelepeaje.SaldoTag = importeTag

                Return "OK"
            Next
        End If

    End Function

End Class
