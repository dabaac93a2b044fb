' Closes the lane and runs supervised lane operations such as withdrawal, float, count and
' configuration. CerrarRelevadores sends the close command to the lane's relays and then switches
' the input modes. OperacionCarril first gets a supervisor identity, either from a login dialog or
' from the current user's database row, then asks which operation to run and logs each outcome
' with code 21. Cash operations go through a withdrawal form, and configuration reopens settings
' and reloads the TLP flags. Option Compare Text makes every string comparison here
' case-insensitive, so "cancelar" matches "CANCELAR".
Option Compare Text

Imports Negocio
Imports Negocio.Entidades
Imports System.IO.Ports
Imports AxWEBWATCH2Lib
Imports Ensamblado
Partial Public Class frmCarril
    Inherits Form

    ''' <summary>
    ''' Only the relay commands depend on the board being active. The closing flag and the mode
    ''' changes below always run, so the software state shows the lane as closed even without
    ''' hardware.
    ''' </summary>
    Private Sub CerrarRelevadores()

        If _tarjeta.Activo = True Then

            ' Every relay gets the same close command, delay and IP flag. Only the relay and its
            ' label change, in this order: signs first, then barriers, then the stop light.
            ActivarRelevador(_tarjeta.MarquesinaOperacion, _tarjeta.comandoCierre, "MarquesinaOperacion", _tarjeta.Retardo, _tarjeta.porIP)
            ActivarRelevador(_tarjeta.MarquesinaCR, _tarjeta.comandoCierre, "MarquesinaCR", _tarjeta.Retardo, _tarjeta.porIP)
            ActivarRelevador(_tarjeta.MarquesinaIAV, _tarjeta.comandoCierre, "MarquesinaIAV", _tarjeta.Retardo, _tarjeta.porIP)
            ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoCierre, "BarreraPre", _tarjeta.Retardo, _tarjeta.porIP)
            ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoCierre, "BarreraPosCierra", _tarjeta.Retardo, _tarjeta.porIP)
            ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", _tarjeta.Retardo, _tarjeta.porIP)

        End If
        ' The flag is set before the mode calls, so those calls already see the lane as closing.
        ' NFC is the one mode turned on.
        _cerrandoCarril = True
        AperturaNFC(True)
        AperturaTitulacion(False)

        AperturaPiso(False)
        AperturaIroundBound()
    End Sub

    Private Sub OperacionCarril(ByVal msj As String)

        Try

            PanelReImprimir.Visible = False

            _datosAviso.Espera = 1
            Dim lista As New ArrayList
            Dim Resultado As String
            ' Both branches build the same six-element list: status, status text, name, ID,
            ' password and profile type. That list fills the supervisor fields of _sesion.
            If _sesion.SolicitarAutorizacion Then
                _frm = New frmLogin(_sesion, msj)
                _frm.ShowDialog()

                lista = _frm._lista
                ' Only a missing list is caught here. A list with fewer than six elements raises
                ' an exception, which the Catch block reports in lblEstatus.
                If lista Is Nothing Then
                    _datosAviso.Mensaje = "Imposible continuar. Lista vacía."
                    _frmAviso = New frmAviso()
                    _frmAviso.ShowDialog()
                    Return
                End If
                EstatusID = lista(0)
                EstatusTexto = CStr(lista(1))
                _sesion.JefeTurno = CStr(lista(2))
                _sesion.JefeTurnoID = CStr(lista(3))
                _sesion.JefeTurnoPWS = CStr(lista(4))
                _sesion.TipoPerfil = lista(5)
                _frm.Close()


            Else

                Dim TmpInfo As New DataSet
                ' This branch reads the session user's own record in place of asking for
                ' supervisor credentials.
                _consulta = "Select * From Usuario where UsuarioID=" & _sesion.UsuarioID
                TmpInfo = _conexionDatos.ObtenerFuenteDeDatos(_consulta)


                ' If the dataset is missing or has zero rows, the method stops with only a
                ' status-box message and writes no database log entry.
                If TmpInfo IsNot Nothing AndAlso TmpInfo.Tables(0).Rows.Count > 0 Then
                    ' The three name parts are joined with single spaces. For example, "Ana",
                    ' "Lopez" and an empty second surname give "Ana Lopez " with a trailing space.
                    Dim nombre As String = TmpInfo.Tables(0).Rows(0).Item("Nombre").ToString.Trim.TrimEnd.TrimStart & Space(1) & TmpInfo.Tables(0).Rows(0).Item("ApellidoPaterno").ToString.Trim.TrimEnd.TrimStart & Space(1) & TmpInfo.Tables(0).Rows(0).Item("ApellidoMaterno").ToString().Trim().TrimEnd.TrimStart

                    Dim lis As New ArrayList()
                    ' Status 1 with "OK" stands for success, so the check below lets the operation
                    ' go ahead.
                    lis.Add(1)
                    lis.Add("OK")
                    lis.Add(nombre)
                    lis.Add(TmpInfo.Tables(0).Rows(0).Item("UsuarioID").ToString.Trim.TrimEnd.TrimStart)
                    lis.Add(TmpInfo.Tables(0).Rows(0).Item("Password").ToString.Trim.TrimEnd.TrimStart)
                    lis.Add(TmpInfo.Tables(0).Rows(0).Item("UsuarioTipoID").ToString)
                    lista = lis

                    EstatusID = lista(0)
                    EstatusTexto = CStr(lista(1))
                    _sesion.JefeTurno = CStr(lista(2))
                    _sesion.JefeTurnoID = CStr(lista(3))
                    _sesion.JefeTurnoPWS = CStr(lista(4))
                    _sesion.TipoPerfil = lista(5)
                Else
                    lblEstatus.AppendText("Usuario no econtrado" & Microsoft.VisualBasic.Space(1) & Now & vbNewLine)
                    Exit Sub
                End If

            End If

            ' Any status other than 1 is logged with its reason and the method stops before the
            ' options dialog opens.
            If EstatusID <> 1 Then
                Resultado = "Operación no realizado. Causa: " + EstatusTexto
                _sesion.Msj = Resultado
                _conexionDatos.GuardarDatosLog(_sesion.JefeTurnoID, 21, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                Exit Sub
            End If
            _sesion.Msj = "inicia operación"
            Dim rr As Integer = _conexionDatos.GuardarDatosLog(_sesion.JefeTurnoID, 21, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)

            btnConfiguracion.Enabled = False

            ' The chosen operation is read from the dialog before the dialog is disposed.
            Dim fr As New frmOpciones(_sesion)
            fr.ShowDialog()
            Dim resp As String = fr._tipoOperacion
            fr.Dispose()

            If resp = "CANCELAR" Then
                btnConfiguracion.Enabled = True
                _sesion.Msj = "Operación  de carril cancelada"
                _conexionDatos.GuardarDatosLog(_sesion.JefeTurnoID, 21, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                Exit Sub
            End If
            Dim lista2 As New ArrayList()
            Dim tipo As String = ""

            ' Each choice maps to a short type code. The first element passed to frmRetiro is True
            ' only for RETIRO, and any other answer re-enables the button and stops.
            Select Case resp
                Case "RETIRO"
                    tipo = "RET"
                    lista2.Add(True)
                    lista2.Add(resp)
                    'Realizar retiro
                Case "FONDO"
                    tipo = "FON"
                    lista2.Add(False)
                    lista2.Add(resp)
                Case "ARQUEO"
                    tipo = "ARQ"
                    lista2.Add(False)
                    lista2.Add(resp)
                Case "CONFIGURACION"
                    tipo = "CONF"
                    lista2.Add(False)
                    lista2.Add(resp)
                Case Else
                    _datosAviso.Mensaje = "Opción no válida."
                    _frmAviso = New frmAviso()
                    _frmAviso.ShowDialog()
                    btnConfiguracion.Enabled = True
                    Exit Sub
            End Select
            If tipo <> "CONF" Then

                _frmRetiro = New frmRetiro(lista2, _sesion)
                _frmRetiro.ShowDialog()

                If lista.Count > 0 Then
                    lista.Clear()
                End If
                lista = _frmRetiro._lista

                ' The withdrawal form must return "OK" as its first element. A missing list throws
                ' an exception, which the Catch block handles.
                If Not lista(0) = "OK" Then
                    btnConfiguracion.Enabled = True
                    _sesion.Msj = "No se realizó la operación. Causa: " & lista(0).ToString
                    _conexionDatos.GuardarDatosLog(_sesion.JefeTurnoID, 21, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                    _datosAviso.Mensaje = _sesion.Msj
                    _frmAviso = New frmAviso()
                    _frmAviso.ShowDialog()
                    Exit Sub
                End If

                Dim uSesion As Boolean = False
                Dim pSesion As Boolean = False

                ' The credentials entered in the withdrawal form are checked against the logged-in
                ' session user, not the supervisor found earlier. If either the ID or the password
                ' differs, the method stops.
                If _sesion.UsuarioID.ToString.Trim.TrimEnd.TrimStart = lista(3).ToString.Trim Then
                    uSesion = True
                End If
                If _sesion.UsuarioPWS.ToString.Trim.TrimEnd.TrimStart = lista(4).ToString.Trim Then
                    pSesion = True
                End If
                If Not uSesion Or Not pSesion Then
                    btnConfiguracion.Enabled = True
                    _sesion.Msj = "Sin permisos para el usuario capturado."
                    _conexionDatos.GuardarDatosLog(_sesion.JefeTurnoID, 21, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                    _datosAviso.Mensaje = _sesion.Msj
                    _frmAviso = New frmAviso()
                    _frmAviso.ShowDialog()
                    Exit Sub

                End If

                Me.Cursor = Cursors.WaitCursor

                ' Elements 5 and 6 must convert to Boolean. Text other than "True" or "False"
                ' throws before RealizarRetiro runs, and the Catch block then restores the button
                ' and cursor.
                RealizarRetiro(lista(1), lista(2).ToString, resp, tipo, Boolean.Parse(lista(5)), Boolean.Parse(lista(6)))

                btnConfiguracion.Enabled = True
                Me.Cursor = Cursors.Default

            Else

                _sesion.Msj = "Inicia configuración " & _sesion.Operacion
                _conexionDatos.GuardarDatosLog(_sesion.JefeTurnoID, 21, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)

                ' The configuration form gets the session and the printer port. The button stays
                ' disabled until that form closes.
                Dim frmc As New frmPrincipal(_sesion, PuertoImpresora)
                frmc.ShowDialog()
                frmc.Dispose()
                btnConfiguracion.Enabled = True

                ' The two automatic-TLP flags are read again because configuration may have
                ' changed them. They come from the first active lane row, and if no valid data
                ' returns, the session keeps its old values.
                Dim consulta As String = "select top 1 * from Carril where Activo=1;"
                Dim dataSetCarril As New DataSet()
                dataSetCarril = _conexionDatos.ObtenerFuenteDeDatos(consulta)
                If _conexionDatos.EsFuenteDatosValido(dataSetCarril) Then
                    _sesion.TLPCobroAutomatico = dataSetCarril.Tables(0).Rows(0).Item("TLPCobroAutomatico")
                    _sesion.TLPCorteAutomatico = dataSetCarril.Tables(0).Rows(0).Item("TLPCorteAutomatico")
                End If


            End If

        Catch ex As Exception
            ' Any failure restores the button and cursor so the form stays usable. The error shows
            ' only in the status box with a timestamp and is not written to the database log.
            btnConfiguracion.Enabled = True
            Cursor = Cursors.Default



            lblEstatus.AppendText(ex.Message & Microsoft.VisualBasic.Space(1) & Now & vbNewLine)
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
