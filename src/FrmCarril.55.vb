' Carries out numbered remote commands for the lane form and turns scanned barcode or QR input
' into a single code. The commands switch the lane between normal and maintenance mode, set
' signals, barriers and the lane lock, and record each change in the database and in several
' caption outputs. A scanned code goes either to a resident-tag read or to a toll charge that
' checks the code, refuses quick repeats and then runs the telepeaje path. The methods share form
' fields such as _sesion, _consulta and _excepcion, so each query string is rebuilt right before
' the call that uses it. Option Compare Text makes every = comparison between strings here ignore
' case, so "datalogic" or a "q" prefix also match.
Option Compare Text

Imports System.IO.Ports
Imports Negocio

Partial Public Class frmCarril
    Inherits Form

#Region "Variables"

#End Region

#Region "Operacion desde el Servidor"
    ''' <summary>
    ''' Picks one branch by the numeric action code and does nothing until the form is loaded or
    ''' while a cut is in progress. Codes 1 and 2 run the same IniciarCorte call, and codes 4 and 16
    ''' have empty branches. Any exception is shown through MostrarExcepcion at level 2 and is not
    ''' passed on to the caller.
    ''' </summary>
    Public Sub OperacionRemotoPorUDP(ByVal accion As Integer)
        Try

            If Not _cargado Then Exit Sub
            If Hilos.CorteEnCurso Then Exit Sub

            If accion = 1 Then
                IniciarCorte("", False)
            ElseIf accion = 2 Then
                IniciarCorte("", False)
            ElseIf accion = 15 Then
                AbrirBareraPosRemoto("cmd5")
            ElseIf accion = 17 Then
                AbrirBareraPosRemoto("cmd6")
            ElseIf accion = 16 Then
            ElseIf accion = 3 Then
                ' ForzarRetiro is cleared before EjecutarOperacionCarril runs, so that call sees
                ' False whatever value was set earlier.
                _sesion.ForzarRetiro = False
                EjecutarOperacionCarril("")
            ElseIf accion = 4 Then
            ElseIf accion = 5 Then 'Marquesina CR Apagado
                ' Codes 5 and 6 differ only in _abierto (False for 5, True for 6), which is set
                ' before AbrirMarquesinaOperacion is called.
                _tipoAccionRemoto = accion
                ActualizarAccionesRemotas(accion)
                _abierto = False
                AbrirMarquesinaOperacion()
            ElseIf accion = 6 Then 'Marquesina CR Encendido
                _tipoAccionRemoto = accion
                ActualizarAccionesRemotas(accion)
                _abierto = True
                AbrirMarquesinaOperacion()
            ElseIf accion = 7 Then 'Marquesina IAV apagado
                ' The IAV signal commands pass state 0 for off and 1 for on, together with a text
                ' that describes the change.
                EjecutarAccionesRemotos("IAV", 0, "Marquesina IAV Apagado")
                ActualizarAccionesRemotas(accion)
            ElseIf accion = 8 Then 'Marquesina IAV Encendido
                EjecutarAccionesRemotos("IAV", 1, "Marquesina IAV Activado")
                ActualizarAccionesRemotas(accion)
            ElseIf accion = 9 Then 'Baja Barrera
                EjecutarAccionesRemotos("BAJABARRERAPOS", 0, "Baja Barrera Manual")
                ActualizarAccionesRemotas(accion)
            ElseIf accion = 18 Then 'Baja Barrera 2
                EjecutarAccionesRemotos("BAJABARRERAPOS2", 0, "Baja Barrera Manual")
                ActualizarAccionesRemotas(accion)
            ElseIf accion = 10 Then
                ' Code 10 passes the description of the current request as the message text.
                EjecutarAccionesRemotos("MSJ", 0, _solicitud.Descripcion)
                ActualizarAccionesRemotas(accion)
            ElseIf accion = 11 Then ' Bloqueamos el carril
                ' The lane is blocked only if it is not already blocked. Unlike most branches,
                ' this one does not call ActualizarAccionesRemotas.
                If EstaBloqueadoCarril() Then
                Else
                    BloquearCarril(True, True)
                End If

            ElseIf accion = 12 Then
                ' Code 12 only records the action type and marks the matching request as attended.
                _tipoAccionRemoto = accion
                ActualizarAccionesRemotas(accion)
            ElseIf accion = 13 Then 'Pasar a Abierto
                ' This action type is used below by the Accion update, the alarm detail and the
                ' DetalleAccion insert.
                _sesion.TipoAccionID = 27
                PictureMantenimiento.Visible = False
                lblNuevoDisplay.Text = "Bienvenido"
                Dim str1 As String = "1Bienvenido"
                Dim str2 As String = "2 "
                Dim str3 As String = "3 "
                ' The three display strings go out in order, and the second and third carry only a
                ' space after their leading digit.
                EnviarDatosDisplaySerial(str1, False)
                EnviarDatosDisplaySerial(str2, False)
                EnviarDatosDisplaySerial(str3, False)
                ' The update has no WHERE clause, so every row in Accion gets the new type and the
                ' current timestamp.
                _consulta = "Update Accion SET TipoAccionID=" & _sesion.TipoAccionID & ", Fecha='" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "';"
                _excepcion = Nothing
                ' If the update fails, the branch stops before it marks the request, sends
                ' captions or switches any relay.
                _excepcion = _conexionDatos.Actualizar(_consulta)
                If _excepcion IsNot Nothing Then
                    Exit Sub
                End If
                ' The request is marked attended only after the Accion update succeeds.
                _tipoAccionRemoto = accion
                ActualizarAccionesRemotas(accion)

                ' Two caseta IDs get fixed direction text; any other caseta uses the session's
                ' Cuerpo.
                Select Case _sesion.CasetaID
                    Case 32
                        _descripcionSentido = "Maravatio"
                    Case 54
                        _descripcionSentido = "Atlacomulco"
                    Case Else
                        _descripcionSentido = _sesion.Cuerpo
                End Select

                ' The fields are separated by semicolons, with an empty field between CR and
                ' Fecha. For example, caseta 10, lane 3, direction "A" and user 7 give
                ' "Pza:10;Carril:3A;Modo Normal;CR:7;;Fecha: <date>;<time>;REMOTO".
                Dim Titulacion As String = "Pza:" & _sesion.CasetaID & ";Carril:" & _sesion.CarrilID & _descripcionSentido & ";" & "Modo Normal;CR:" & _sesion.UsuarioID & ";" & ";Fecha: " & Now.ToString("yyyy-MM-dd") & ";" & Now.ToString("HH:mm:ss") & ";REMOTO"

                ' The comma-separated form always uses Cuerpo directly, even for the two casetas
                ' that have fixed direction text.
                Dim TitulacionHik As String = "Pza:" & _sesion.CasetaID & ",Carril:" & _sesion.CarrilID & _sesion.Cuerpo & ",Modo Normal,CR:" & _sesion.UsuarioID & ",,Fecha: " & Now.ToString("yyyy-MM-dd") & "," & Now.ToString("HH:mm:ss") & ",REMOTO"


                ' No separator is placed between UsuarioID, CRAbreviado and the date, and the
                ' whole text is added to the end of _sesion.URL.
                Dim TitulacionEnviaAIX As String = "C:" & _sesion.CarrilID & _sesion.Cuerpo & "Modo Normal;CR:" & _sesion.UsuarioID _
                    & _sesion.CRAbreviado & Now.ToString("yyyy-MM-dd") & " " & Now.ToString("HH:mm:ss")
                ' VB strings have no escape sequences, so "\n" is sent as a literal backslash
                ' followed by n, not as a line break.
                Dim TitulacionvEnviaAIX365 As String = "C:" & _sesion.CarrilID & _sesion.Cuerpo & "Modo Normal;\nCR:" & _sesion.UsuarioID _
                    & _sesion.CRAbreviado & Now.ToString("yyyy-MM-dd") & "\n" & Now.ToString("HH:mm:ss")

                EnviarTitulacionHikVisionPos(Titulacion, ";")
                EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & TitulacionEnviaAIX)
                GenerarTitulacionDirecta(TitulacionHik)
                GenerarTitulacionDirectaEclipse(Titulacion) 'Para Eclipse


                ' Each inserter is sent the caption only while its thread flag is active: the
                ' first one on the internal address and the second on the external address.
                If Hilos.Insertador1Activo Then EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, TitulacionvEnviaAIX365)
                If Hilos.Insertador2Activo Then EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, TitulacionvEnviaAIX365)

                _datosAviso.Mensaje = "Modo Normal remoto"
                _sesion.descripcion = _datosAviso.Mensaje
                ' The result of saving the alarm detail is not acted on, so the relays and the
                ' insert below run either way.
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, _sesion.TipoAccionID, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then
                End If

                ' In normal mode both signals get state "1" and the pre-barrier gets the card's
                ' open command, each with the card's delay converted by CInt.
                ActivarRelevador(_tarjeta.MarquesinaCR, "1", "MarquesinaCR", CInt(_tarjeta.Retardo), _tarjeta.porIP)
                ActivarRelevador(_tarjeta.MarquesinaIAV, "1", "MarquesinaIAV", CInt(_tarjeta.Retardo), _tarjeta.porIP)
                ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoAbre, "BarreraPre", CInt(_tarjeta.Retardo), _tarjeta.porIP)
                ' The same timestamp is saved in _fechaAbreBarrera and used for the DetalleAccion
                ' row.
                _fechaAbreBarrera = Now.ToString("yyyy-MM-dd HH:mm:ss")
                _consulta = "Insert Into DetalleAccion(TipoAccionID,Fecha) Values (" &
                    _sesion.TipoAccionID & "," & "'" & _fechaAbreBarrera & "');"

                _excepcion = Nothing
                _excepcion = _conexionDatos.Actualizar(_consulta)
                If _excepcion IsNot Nothing Then
                    Exit Sub
                End If

            ElseIf accion = 14 Then
                ' Code 14 follows the same steps as code 13, but uses type 28, shows the
                ' maintenance picture, and sends "0" and the close command to the relays.
                _sesion.TipoAccionID = 28
                PictureMantenimiento.Visible = True
                lblNuevoDisplay.Text = "Modo Mantenimiento"
                Dim str1 As String = "1Modo Mantenimiento"
                Dim str2 As String = "2 "
                Dim str3 As String = "3 "
                EnviarDatosDisplaySerial(str1, False)
                EnviarDatosDisplaySerial(str2, False)
                EnviarDatosDisplaySerial(str3, False)
                _consulta = "Update Accion SET TipoAccionID=" & _sesion.TipoAccionID & ", Fecha='" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "';"
                _excepcion = Nothing
                _excepcion = _conexionDatos.Actualizar(_consulta)

                If _excepcion IsNot Nothing Then
                    Exit Sub
                End If
                ' As in action 13, the request is marked attended only after the Accion update
                ' succeeds.
                _tipoAccionRemoto = accion
                ActualizarAccionesRemotas(accion)
                'Titulaciones
                Select Case _sesion.CasetaID
                    Case 32
                        _descripcionSentido = "Maravatio"
                    Case 54
                        _descripcionSentido = "Atlacomulco"
                    Case Else
                        _descripcionSentido = _sesion.Cuerpo
                End Select
                ' Here the direction text is trimmed, which code 13 does not do.
                Dim Titulacion As String = "Pza:" & _sesion.CasetaID & ";Carril:" & _sesion.CarrilID & _descripcionSentido.Trim & ";" & "Modo Mantenimiento;CR:" & _sesion.UsuarioID & ";" & ";Fecha: " & Now.ToString("yyyy-MM-dd") & ";" & Now.ToString("HH:mm:ss") & ";REMOTO"
                Dim TitulacionHik As String = "Pza:" & _sesion.CasetaID & ",Carril:" & _sesion.CarrilID & _sesion.Cuerpo & ",Modo Mantenimiento,CR:" & _sesion.UsuarioID & ",,Fecha: " & Now.ToString("yyyy-MM-dd") & "," & Now.ToString("HH:mm:ss") & ",REMOTO"

                Dim TitulacionEnviaAIX As String = "C:" & _sesion.CarrilID & _sesion.Cuerpo & "Modo Mantenimiento;CR:" & _sesion.UsuarioID _
                   & _sesion.CRAbreviado & Now.ToString("yyyy-MM-dd") & " " & Now.ToString("HH:mm:ss")
                ' This text starts the mode on its own segment with a literal "\n" before "Modo
                ' Mantenimiento".
                Dim TitulacionvEnviaAIX365 As String = "C:" & _sesion.CarrilID & _sesion.Cuerpo & "\nModo Mantenimiento;\nCR:" & _sesion.UsuarioID _
                   & _sesion.CRAbreviado & Now.ToString("yyyy-MM-dd") & "\n" & Now.ToString("HH:mm:ss")

                EnviarTitulacionHikVisionPos(Titulacion, ";")
                EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & TitulacionEnviaAIX)
                GenerarTitulacionDirecta(TitulacionHik)
                GenerarTitulacionDirectaEclipse(Titulacion) 'Para Eclipse


                _datosAviso.Mensaje = "Modo Mantenimiento"
                _sesion.descripcion = _datosAviso.Mensaje
                _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, _sesion.TipoAccionID, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If _excepcion IsNot Nothing Then

                End If

                PictureMantenimiento.Visible = True

                ActivarRelevador(_tarjeta.MarquesinaCR, "0", "MarquesinaCR", CInt(_tarjeta.Retardo), _tarjeta.porIP)
                ActivarRelevador(_tarjeta.MarquesinaIAV, "0", "MarquesinaIAV", CInt(_tarjeta.Retardo), _tarjeta.porIP)
                ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoCierre, "BarreraPre", CInt(_tarjeta.Retardo), _tarjeta.porIP)

                ' After the full caption, a short mode-plus-timestamp caption is sent to the same
                ' four outputs. The semicolon form goes to the POS and Eclipse calls, and the
                ' comma form goes to GenerarTitulacionDirecta.
                Dim TitulacionHik1 As String = "Modo mantenimiento ;" & Now.ToString("yyyy-MM-dd HH:mm:ss")
                Dim TitulacionHik2 As String = "Modo mantenimiento ," & Now.ToString("yyyy-MM-dd HH:mm:ss")

                ' The format "HH:mm : ss" keeps the spaces around the second colon, so a time
                ' appears as "14:05 : 09".
                TitulacionEnviaAIX = "Modo mantenimiento " & Now.ToString("yyyy-MM-dd HH:mm : ss")
                TitulacionvEnviaAIX365 = "Modo mantenimiento \n" & Now.ToString("yyyy-MM-dd HH:mm : ss")

                EnviarTitulacionHikVisionPos(TitulacionHik1, ";")
                EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & TitulacionEnviaAIX)
                GenerarTitulacionDirecta(TitulacionHik2)
                GenerarTitulacionDirectaEclipse(TitulacionHik1) 'Para Eclipse

                ' In maintenance mode the inserters get only the short text, not the full caption.
                If Hilos.Insertador1Activo Then EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, TitulacionvEnviaAIX365)
                If Hilos.Insertador2Activo Then EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, TitulacionvEnviaAIX365)

                _fechaAbreBarrera = Now.ToString("yyyy-MM-dd HH:mm:ss")
                _consulta = "Insert Into DetalleAccion(TipoAccionID,Fecha) Values (" &
                    _sesion.TipoAccionID & "," & "'" & _fechaAbreBarrera & "');"

                _excepcion = Nothing
                _excepcion = _conexionDatos.Actualizar(_consulta)
                If _excepcion IsNot Nothing Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MostrarExcepcion(ex.Message, 2)
        End Try

    End Sub
    ''' <summary>
    ''' Runs only when remote actions are enabled for the session. It marks as attended the pending
    ''' Solicitud rows (Atendido=0) for this lane's CarrilID and Cuerpo with the given action type,
    ''' through _transaciones rather than _conexionDatos. When no row is pending, nothing is
    ''' changed. The returned exception is only stored in a local variable.
    ''' </summary>
    Public Sub ActualizarAccionesRemotas(ByVal accion As Integer)
        If Not _sesion.AccionRemota Then Exit Sub
        _consulta = "Update Solicitud SET Atendido=1 where CarrilID=" & _sesion.CarrilID & " And Cuerpo='" & _sesion.Cuerpo & "' And TipoAccionID=" & accion & " And Atendido=0;"
        Dim exc As Exception = _transaciones.Actualizar(_consulta)

    End Sub


    ''' <summary>
    ''' Clears the cancellation dataset and any earlier cancelled rows before showing the
    ''' cancellation form as a modal dialog. The form is disposed after it closes, because a form
    ''' shown with ShowDialog is not disposed when it is closed.
    ''' </summary>
    Private Sub LLamarCancelacion()
        _conexionDatos.DataSetCancela.Clear()
        If _sesion.dsCancelados IsNot Nothing Then
            ' Tables.Item(0) needs dsCancelados to hold at least one table.
            If _sesion.dsCancelados.Tables.Item(0).Rows.Count >= 0 Then
                _sesion.dsCancelados.Clear()
            End If
        End If
        Dim frm As New frmCancelacion
        frm.ShowDialog()
        frm.Dispose()
    End Sub

#End Region

#Region "Eventing"
    Private Sub tmrLogTLP_Tick(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Cancels only the newest record of a folio. It checks that the folio exists, finds its
    ''' highest Consecutivo, sets Cancelado=1 on that one row, and then loads the row into
    ''' _sesion.dsCancelados. For example, a folio with Consecutivo 40, 41 and 45 has only row 45
    ''' cancelled.
    ''' </summary>
    Public Sub CancelarCruce(folio As Integer)
        Try
            _consulta = "select * from aforo where Folio=" & folio
            Dim ds As New DataSet
            ds = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(ds) Then Exit Sub

            Dim max As Long = 0
            _consulta = "select Max(Consecutivo) as Maximo from aforo where Folio=" & folio
            ' max starts at 0 and is passed to Maximo. The value it holds afterwards is used as
            ' the row key for both the update and the reload.
            Dim exc As Exception = _conexionDatos.Maximo(_consulta, max)
            If exc IsNot Nothing Then Exit Sub

            _consulta = "Update Aforo Set Cancelado=1 where Consecutivo=" & max
            exc = _conexionDatos.Actualizar(_consulta)
            ' A failed update is shown in a message box, but the row is still reloaded into
            ' dsCancelados.
            If exc IsNot Nothing Then
                MessageBox.Show(exc.ToString)
            End If

            _consulta = "select * from aforo where Consecutivo=" & max
            _sesion.dsCancelados = _conexionDatos.ObtenerFuenteDeDatosCancelaEvento(_consulta)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With False, closes the reader port if it is open and logs the close. With True, it reads the
    ''' LECTORQR device row for this caseta and opens a serial port only when the brand is
    ''' DATALOGIC. LectorCodBarActivo is cleared first, so it stays False when no device row is
    ''' found.
    ''' </summary>
    Private Sub AperturaCodigoBarras(ByVal Abrir As Boolean)
        LectorCodBarActivo = False
        If Abrir = False Then
            If PuertoCodigoBarras.IsOpen = True Then
                PuertoCodigoBarras.Close()
            End If
            lblEstatus.AppendText("Puerto de LectorQR: " & PuertoCodigoBarras.PortName & " cerrado a las " & Now.ToString & vbNewLine)
        Else
            _consulta = "select * from dispositivo where CasetaID=" & _sesion.CasetaID & " And Dispositivo='LECTORQR'"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then Exit Sub
            LectorCodBarActivo = True
            ' Only the first device row is used. MarcaQR is also read later by
            ' ProcesarCodigoBarras to decide where each code goes.
            MarcaQR = Trim(_dataSet.Tables(0).Rows(0).Item("Marca"))
            If MarcaQR = "DATALOGIC" Then
                Try
                    ' The port name is "COM" followed by SerialInferior, and the speed is
                    ' Velocidad, with 8 data bits, no parity and one stop bit. For example, 4 and
                    ' 9600 open COM4 at 9600 baud. If opening fails, the error is logged while
                    ' LectorCodBarActivo stays True.
                    PuertoCodigoBarras = My.Computer.Ports.OpenSerialPort("COM" & _dataSet.Tables(0).Rows(0).Item("SerialInferior"), CInt(_dataSet.Tables(0).Rows(0).Item("Velocidad")), Parity.None, 8, StopBits.One)
                    lblEstatus.AppendText("Puerto Lector QR Abierto " & Now.ToString & vbCr & vbCrLf)
                Catch ex As Exception
                    lblEstatus.AppendText("Falla al abrir Lector QR" & " Causa: " & ex.Message & Space(1) & Now.ToString & vbCr & vbCrLf)
                End Try
            End If

        End If
    End Sub

    ''' <summary>
    ''' Reacts only to clicks on the first column of a data row; the header row has index -1. It
    ''' stops plate refreshing so the chosen plate stays on screen, and it shows the image from that
    ''' row's PlacaImg cell. An image error is written to the console.
    ''' </summary>
    Private Sub dgvPlcas_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPlcas.CellClick
        If e.ColumnIndex = 0 And e.RowIndex > -1 Then
            PuedoRefrescarPlaca = False
            lblPlacas.Text = dgvPlcas.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue
            Try
                PicturePlaca.Image = dgvPlcas.Rows(e.RowIndex).Cells("PlacaImg").Value
            Catch ex As Exception
                Console.WriteLine(ex.Source + ": " + ex.Message)
            End Try
        End If
    End Sub
#End Region

#Region "Subs"

    ''' <summary>
    ''' On each tick, expired pre-detections are removed only when the operation ID is 4.
    ''' </summary>
    Private Sub tmDE_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmDE.Tick
        If Not _cargado Then Exit Sub
        If _sesion.OperacionID = 4 Then
            EliminarDetectadosPRE_TLP_Caducados()
        End If

    End Sub

    ''' <summary>
    ''' Looks through open forms by Name so that only one keyboard window exists. The new window
    ''' gets this form as its owner reference.
    ''' </summary>
    Private Sub lblTagManual_Click(sender As Object, e As EventArgs) Handles lblTagManual.Click
        Dim Colecciones As FormCollection = Application.OpenForms
        For Each Formas As Form In Colecciones
            If (Formas.Name = "frmTecladoCarril") Then
                Exit Sub
            End If
        Next


        'Si llegamos aca, el formulario no esta abierto, se manda a crear y mostrar
        Dim f As frmTecladoCarril = New frmTecladoCarril(Me)
        f.Show()
    End Sub

    ''' <summary>
    ''' The vehicle class comes from lblVehiculoPRE. A code prefixed "*" loses one character, and a
    ''' code prefixed "Q" or "q" loses two, so "Q1ABC" becomes "ABC". The code then goes through
    ''' validation, the repeat-time check, the repeat-payment check and the tag status check, in
    ''' that order. Each rejection is logged and stops the charge.
    ''' </summary>
    Private Sub RealizarCobroCodigoBarras(entrada As String)
        Try
            Dim codigo As String = entrada
            Dim clase As String = lblVehiculoPRE.Text
            Dim subclase As String = ""

            Dim msjTelPeaje As String = "NOTOK"
            ' Setting _estatus to NOTOK first means an empty code shows NOTOK on the telepeaje
            ' label.
            _estatus = "NOTOK"
            If String.IsNullOrEmpty(clase) Then
                txtEstatusNFC.Text = "Clase vacio." & Now.ToString("HH:mm:ss")
                Exit Sub
            End If

            If String.IsNullOrEmpty(codigo) Then
                lblmsjTelepeaje.Text = _estatus
                txtEstatusNFC.Text = "Tag vacio: " & Now.ToString("HH:mm:ss")
                Exit Sub
            Else
                Dim str1 As String = Strings.Left(codigo, 1)
                If str1 = "*" Then
                    codigo = codigo.Substring(1, codigo.Length - 1)
                ElseIf str1 = "Q" Then
                    Dim Codigo2 As String
                    Codigo2 = codigo.Substring(1, codigo.Length - 1)
                    Codigo2 = Codigo2.Substring(1, Codigo2.Length - 1)
                    codigo = Codigo2
                End If


            End If
            ' subclase is always an empty string when the tag is validated here.
            _estatus = EsIdentificadorTLPValido(subclase, codigo, True)
            If _estatus <> "OK" Then
                lblmsjTelepeaje.Text = _estatus
                _msj = "Invalido"
                txtEstatusNFC.Text = "Tag Invalido. Causa: " & _estatus
                GuardarLogOperacionTLP("QR:  INVALIDO Tag: " & codigo & " Causa: " & _estatus & " Vehiculo: " & clase & " SEC: " & lblSecuencial.Text)
                Exit Sub
            Else
                lblEstatusTag.Text = ""
                'Si la ultima fecha menor a 5 seg lo salimos
                Dim segs As Long = DateDiff(DateInterval.Second, _ultimaFechaLecturaValida, Now)
                ' The same tag read again less than 6 seconds after the last valid read is
                ' refused, so reads 0 to 5 seconds apart are blocked. A different tag is not
                ' affected by this check.
                If segs < 6 And codigo = _ultimoTagValido Then
                    txtEstatusNFC.Text = "Tiempo menor a 5 seg, Favor de esperar."
                    GuardarLogOperacionTLP("QR:   " & txtEstatusNFC.Text & " " & codigo & " Vehiculo: " & clase & " SEC: " & lblSecuencial.Text)
                    Exit Sub
                End If

                If EsPagoRepetido(codigo) Then
                    txtEstatusNFC.Text = "Repetido en menos de " & _sesion.TLPCruce & " mnts."
                    GuardarLogOperacionTLP("QR:   " & txtEstatusNFC.Text & " " & codigo & " Vehiculo: " & clase & " SEC: " & lblSecuencial.Text)
                    Exit Sub
                End If

                txtTagIDManual.Text = codigo

                ' The current tariff label is passed along with the code to check the tag's
                ' status.
                msjTelPeaje = ValidarEstatusTagManual(codigo, lblTarifa.Text)
                If msjTelPeaje = "OK" Then
                    txtTagIDManual.Text = codigo
                    txtEstatusNFC.Text = msjTelPeaje
                    lblmsjTelepeaje.Text = msjTelPeaje
                    ' _telepeajeManual is True only while EjecutarTLP runs. If that call throws,
                    ' the catch sets it to Nothing, which for a Boolean is False.
                    _telepeajeManual = True
                    _msj = msjTelPeaje
                    GuardarLogOperacionTLP("QR:   " & txtEstatusNFC.Text & " " & codigo & " Vehiculo: " & clase & " SEC: " & lblSecuencial.Text)
                    EjecutarTLP(True)
                    _telepeajeManual = False
                Else
                    txtEstatusNFC.Text = msjTelPeaje
                    lblmsjTelepeaje.Text = msjTelPeaje
                    _msj = msjTelPeaje
                    GuardarLogOperacionTLP("QR:   " & txtEstatusNFC.Text & " " & codigo & " Vehiculo: " & clase & " SEC: " & lblSecuencial.Text)
                End If
            End If
        Catch ex As Exception
            _telepeajeManual = Nothing
            _sesion.descripcion = "Falla Realizar cobro por QR Causa: " & ex.Message
            GuardarLogOperacionTLP(_sesion.descripcion)

            ' The failure is saved as an alarm detail with action type 1.
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(
           _sesion.UsuarioID,
           _sesion.Cuerpo,
           _sesion.CarrilID,
                    _sesion.CarrilNacional,
           1,
           _sesion.CasetaID,
           _sesion.descripcion,
           _sesion.TurnoID)

            If _excepcion IsNot Nothing Then
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns without doing anything when the shift is closed, the lane is blocked, the form is
    ''' not loaded, a temporary payment or save is running, the lane is reversible or closing, or
    ''' the input is empty. A cut in progress also stops it, but with a message.
    ''' </summary>
    Public Sub ProcesarCodigoBarras(entrada As String)
        Try
            If Not _sesion.TurnoAbierto Then Exit Sub
            If _sesion.bloqueado Then Exit Sub
            If Not _cargado Then Exit Sub
            If _sesion.bloqueado Then Exit Sub
            If _pagandoTemporal Then Exit Sub
            If _guardaAforoTemporalDE Then Exit Sub
            If _sesion.EsReversible Then Exit Sub
            If _cerrandoCarril Then Exit Sub
            If entrada Is Nothing Then Exit Sub
            If entrada.Trim.Length <= 0 Then Exit Sub

            If Hilos.CorteEnCurso Then
                MostrarExcepcion("Favor de Esperar la finalización del Turno.", 2)
                Exit Sub
            End If

            Dim codigosDeBarras As String() = Nothing

            ' Input with no CR or LF leaves codigosDeBarras as Nothing and is ignored, so a code
            ' must end with a line break. Because CR is tested first, CRLF input is split at CR,
            ' and the LF left at the start of the next piece is removed by Trim.
            If InStr(entrada, Chr(13), CompareMethod.Text) > 0 Then
                codigosDeBarras = Split(entrada, Chr(13), , CompareMethod.Text)
            ElseIf InStr(entrada, vbCrLf, CompareMethod.Text) > 0 Then
                ' Split with a limit of 1 returns the whole input as a single element, so in this
                ' branch the line breaks stay in and are removed later by QuitarSaltosLinea.
                codigosDeBarras = Split(entrada, vbCrLf, 1, CompareMethod.Text)
            ElseIf InStr(entrada, Chr(10), CompareMethod.Text) > 0 Then
                codigosDeBarras = Split(entrada, Chr(10), , CompareMethod.Text)
            End If

            If codigosDeBarras Is Nothing Then Exit Sub

            ' Pieces of 10 characters or fewer after trimming are skipped. The first longer piece
            ' is handled and the loop then ends, so only one code is used from each input. For
            ' example, "ABC123" CR "12345678901" CR skips the 6-character piece and processes the
            ' 11-character one.
            For i As Integer = 0 To codigosDeBarras.GetUpperBound(0)
                Dim test0 As String = codigosDeBarras(i).ToString
                If test0 Is Nothing Then Continue For
                If codigosDeBarras(i).Trim.Length <= 10 Then Continue For
                Dim test1 As String = QuitarSaltosLinea(codigosDeBarras(i).Trim, "")
                If test1.Trim.Length <= 10 Then Exit Sub
                ' A DATALOGIC reader sends the code to the resident-tag read, and any other brand
                ' sends it to the charge path.
                If MarcaQR = "DATALOGIC" Then
                    LeeTagResidentesQR(test1.Trim)
                Else
                    RealizarCobroCodigoBarras(test1.Trim)
                End If
                Exit For
            Next

        Catch ex As Exception
            _telepeajeManual = Nothing
            _sesion.descripcion = "Falla procesar código de Barras Causa: " & ex.Message
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(
           _sesion.UsuarioID,
           _sesion.Cuerpo,
           _sesion.CarrilID,
                    _sesion.CarrilNacional,
           1,
           _sesion.CasetaID,
           _sesion.descripcion,
           _sesion.TurnoID)
            If _excepcion IsNot Nothing Then
            End If
        End Try
    End Sub


#End Region

End Class
