Option Compare Text

Imports System.IO.Ports
Imports Negocio
Imports Negocio.Entidades.Transaccion.EstadoTran
Imports Negocio.Excepciones
Imports System.Runtime.InteropServices


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Blocks the calling thread for five seconds before opening the printer port. Any exception
    ''' goes only to MostrarExcepcion at level 2, so the caller never sees it.
    ''' </summary>
    Public Sub DelegarAperturaImpresora()
        Try
            System.Threading.Thread.Sleep(5000)
            AbreCierraPuertoImpresora(True)
        Catch ex As Exception
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub

    Private Sub CargaDispositivos()
        Try
            ' The "not active" line is appended before the device-table check, so the status box
            ' shows it even when the display then opens.
            lblEstatus.AppendText("Display no activo. " & Now & vbNewLine)
            If _validacion.Activo("DISPLAY", _dataSetDispositivos) = True Then AperturaDisplaySerial()
            ' The printer is first set to inactive: flag, image, and an empty brand in both the
            ' field and the session. If the device table does not mark the printer active, these
            ' values remain.
            ImpresoraActiva = False
            ' The image path is relative to the process's current directory, so it resolves only
            ' when the program runs from a folder two levels below the one holding Resources.
            PictureImpresora.Image = Image.FromFile("../../Resources/ImpresoraInactiva.png")

            lblEstatus.AppendText("Impresora no activa" & Space(1) & Date.Now.ToString & vbNewLine)
            _marcaImpresora = ""
            _sesion.MarcaImpresora = ""
            If _validacion.Activo("IMPRESORA", _dataSetDispositivos) = True Then AbreCierraPuertoImpresora(True)

            ' These four devices open with no check against the device table.
            AperturaTitulacion(True)
            AperturaTarjeta(True)
            AperturaPiso(True)
            AperturaPisoEAP(True)

            Dim result = 0
            result = AbrirBaseDeDatos("MYSQL")

            lblEstatus.AppendText("TELEPEAJE no activo. " & Now & vbNewLine)
            If _validacion.Activo("TELEPEAJE", _dataSetDispositivos) = True Then AperturaTelepeaje(True)
            lblEstatus.AppendText("NFC no activo. " & Now & vbNewLine)
            ' The NFC reader and AperturaIroundBound are both gated by the same NFC entry in the
            ' device table.
            If _validacion.Activo("NFC", _dataSetDispositivos) = True Then AperturaNFC(False)
            lblEstatus.AppendText("IronBound no activo. " & Now & vbNewLine)
            If _validacion.Activo("NFC", _dataSetDispositivos) = True Then AperturaIroundBound()
            lblEstatus.AppendText("Placa no activo. " & Now & vbNewLine)
            If _validacion.Activo("PLACA", _dataSetDispositivos) = True Then AperturaPlacas()
            lblEstatus.AppendText("Consola no activo. " & Now & vbNewLine)
            If _validacion.Activo("CONSOLA", _dataSetDispositivos) = True Then AperturaConsola()
            ' Marks, barcode and signature load with no table check here; ObtenerFirma reads its
            ' own FIRMA row.
            AperturaMarcaciones()
            AperturaCodigoBarras(True)
            ObtenerFirma()
        Catch ex As Exception
            ' All devices share one Try, so an exception in any step skips every device after it.
            ' The Finally clears _consulta either way.
            MostrarExcepcion("Falla al cargar dispositivos Causa:" & ex.ToString(), 2)
        Finally
            _consulta = ""
        End Try
    End Sub

    ''' <summary>
    ''' The brand and active flag are cleared first. An invalid data source, no matching row, or any
    ''' exception (swallowed by the empty Catch) therefore leaves the signature device inactive with
    ''' no brand.
    ''' </summary>
    Private Sub ObtenerFirma()
        Try
            Me._firma.Marca = ""
            Me._firma.Activo = False

            If Me._conexionDatos.EsFuenteDatosValido(Me._dataSetDispositivos) = False Then
                Exit Sub
            End If

            ' The filter keeps rows with Dispositivo FIRMA and Activo 1. With several matches,
            ' only the first is used.
            Dim drsDispositivosActivos As DataRow() = Me._dataSetDispositivos.Tables(0).Select("Dispositivo='FIRMA' And Activo=1")

            If drsDispositivosActivos.Length > 0 Then
                Me._firma.Marca = drsDispositivosActivos(0)("Marca").ToString
                Me._firma.Activo = drsDispositivosActivos(0)("Activo")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only for remote actions of type 1 or 2. It looks up the newest solicitud of this lane
    ''' and cuerpo and marks it attended.
    ''' </summary>
    Private Sub ActualizarSolicitudRemoto()
        If _sesion.AccionRemota Then
            If _sesion.solicitud.TipoAccionID = 1 Or _sesion.solicitud.TipoAccionID = 2 Then
                Dim consecutivo As Integer = 0

                ' The subquery takes the highest SolicitudID for this CarrilID and Cuerpo, so the
                ' update targets the latest request of the lane. consecutivo starts at 0 and is
                ' read after this call.
                Dim resultado = _transaciones.Maximo("SELECT * From solicitud where SolicitudID=(SELECT MAX(SolicitudID) FROM solicitud WHERE CarrilID=" & _sesion.CarrilID & " AND Cuerpo='" & _sesion.Cuerpo & "');", consecutivo)

                ' A Nothing result is taken as success. Only then, and only with a positive
                ' consecutivo, is the request ID stored in the session and updated.
                If IsNothing(resultado) Then
                    If consecutivo > 0 Then
                        _sesion.solicitud.SolicitudID = consecutivo
                        Dim query As String = "Update solicitud Set Atendido=1 where SolicitudID=" & _sesion.solicitud.SolicitudID

                        resultado = _transaciones.Actualizar(query)

                        ' On failure, a modal aviso shows the returned Message and the session
                        ' request stays unattended. On success, Consecutivo resets to 0 and
                        ' Atendido becomes True.
                        If IsNothing(resultado) = False Then
                            _datosAviso.Espera = 1
                            _datosAviso.Mensaje = "Falla al actualizar la solicitud remota. Causa: " & resultado.Message
                            _frmAviso = New Peaje.frmAviso()
                            _frmAviso.ShowDialog()
                        Else
                            _sesion.solicitud.Consecutivo = 0
                            _sesion.solicitud.Atendido = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tariff refresh and the later steps run only when opening MySQL returns 1.
    ''' </summary>
    Private Sub ResetBaseMySQL()
        'Actualiza la base MYSQL 

        Dim result As Short = 0
        result = AbrirBaseDeDatos("MYSQL")

        If result = 1 Then
            'Actualizar tarifa MYSQL
            result = 0
            result = ActualizarTarifaRemotoMySQL()
            ' A tariff result of 5 ends the whole program. Only 1 goes on to reload tariffs, the
            ' key base and the user table; any other value skips them.
            If result = 5 Then
                End
            End If
            If result = 1 Then
                CargarTarifas()
                ActualizarRemotoBaseLlave()
                'actualizar la tabla de usuarios
                ActualizarUsuarioRemoto("MYSQL")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the active TipoPagoID/VehiculoID pairs of the current caseta into
    ''' _dataSetDetalleTipoPago.
    ''' </summary>
    Private Sub CargarDetalleTipoPago()
        Me._resultado = String.Empty

        _dataSetDetalleTipoPago = New DataSet()

        Try
            Me._consulta = "Select TipoPagoID,VehiculoID,Activo from DetalleTipoPago where CasetaID=" & _sesion.CasetaID & " And Activo=1;"
            _dataSetDetalleTipoPago = Me._conexionDatos.ObtenerFuenteDeDatos(Me._consulta)
            ' A missing table or zero rows is reported and then ends the program.
            If (_dataSetDetalleTipoPago.Tables(0)) Is Nothing Then
                MostrarExcepcion("Filas no encontradas al cargar detalle pago.", 2)
                End
            End If

            If (_dataSetDetalleTipoPago.Tables(0).Rows.Count <= 0) Then
                MostrarExcepcion("Filas no encontradas al cargar detalle pago.", 2)
                End
            End If
        Catch ex As Exception
            ' An exception from the query or from reading Tables(0) is only appended to the status
            ' box. The dataset keeps whatever value it last held.
            lblEstatus.AppendText(ex.Message() & " " & Now & vbNewLine)
        Finally
            Me._consulta = ""
        End Try
    End Sub

    ''' <summary>
    ''' The open flag comes from the caller (IniciarCorte passes _frmPagoAbierto), and the form is
    ''' cleared before it is closed.
    ''' </summary>
    Public Sub CerrarFormularioPago(abierto As Boolean)
        Try
            If abierto Then
                Me._frmPago.Limpiar("")
                Me._frmPago.Close()
            End If
        Catch ex As Exception
            MostrarExcepcion("Falla Cerrar Formulario. Causa: " & ex.ToString, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the current shift in MatrizTurno and returns, through the ByRef arguments, the shift
    ''' number, operation date and shift start/end. The Turno table is only used to validate the
    ''' configuration; an invalid source ends the program.
    ''' </summary>
    Private Sub ValidarFechaActual(ByRef CurrentShift As Short, ByRef mFechaOper As Date, ByRef FecHoraIni As Date, ByRef FecHoraFin As Date)
        Try
            Me._consulta = "select * From Turno where CasetaID=" & _sesion.CasetaID & " order by TurnoID asc"
            Dim _dataSetTurnoCorte As New DataSet()
            _dataSetTurnoCorte = Me._conexionDatos.ObtenerFuenteDeDatos(Me._consulta)

            If EsFuenteDatosValido(_dataSetTurnoCorte) = False Then
                MostrarExcepcion("Turno no configurado", 2)
                End
            End If

            Dim Idx As Short
            For Each rowTurno As DataRow In _dataSetTurnoCorte.Tables(0).Rows
                ' Counts shifts whose start is later than their end, i.e. shifts that cross
                ' midnight. Two or more end the program.
                If rowTurno("HoraInicio") > rowTurno("HoraFinal") Then
                    Idx = Idx + 1
                End If
            Next

            If Idx > 1 Then
                MostrarExcepcion("Falla en la configuración de turnos.", 2)
                End
            End If

            ' Columns as used below: 0 is the shift number, 1 the start as HHmmss, 2 the end as
            ' HHmmss, 3 the date rule, 4 the segment.
            Dim maxRow As Short = UBound(MatrizTurno)
            Idx = 0
            Dim mHour As String = String.Empty
            Dim Segment As Short
            Dim FileDate As String = String.Empty

            For Idx = 0 To maxRow
                ' Builds the current time as six digits, e.g. 14:05:09 becomes "140509". When the
                ' matrix cells hold strings this is a text comparison, which orders times
                ' correctly because both sides have the same zero-padded width.
                mHour = Replace(Mid(Now.TimeOfDay.ToString, 1, 8), ":", "")
                If mHour >= MatrizTurno(Idx, 1) And mHour <= MatrizTurno(Idx, 2) Then
                    CurrentShift = MatrizTurno(Idx, 0)
                    Segment = MatrizTurno(Idx, 4)
                    FileDate = MatrizTurno(Idx, 3)

                    ' The rule moves the operation date one day back or forward. An unknown rule
                    ' leaves mFechaOper unchanged, and the first matching row ends the search.
                    Select Case FileDate
                        Case "UnDiaAntes"
                            mFechaOper = DateAdd(DateInterval.Day, -1, Now.Date)
                        Case "MismoDia"
                            mFechaOper = Now.Date
                        Case "UnDiaDespues"
                            mFechaOper = DateAdd(DateInterval.Day, 1, Now.Date)
                    End Select

                    Exit For
                End If
            Next

            ' A shift crossing midnight is stored as two rows with the same number. Example: rows
            ' 220000-235959 and 000000-060000. At 02:00 the second row matches; if its segment is
            ' not 1, the first row gives start yesterday 22:00 and the second gives end today
            ' 06:00. Segment 1 puts the start today and the second row's end tomorrow.
            Dim Cont As Short = 0

            For Idx = 0 To UBound(MatrizTurno)

                If MatrizTurno(Idx, 0) = CurrentShift Then
                    Cont = Cont + 1
                    If Segment = 1 Then
                        If Cont = 1 Then
                            ' Date.Parse relies on the current culture reading back its own short
                            ' date format.
                            FecHoraIni = Date.Parse(Now.Date.ToShortDateString & " " & MatrizTurno(Idx, 1).Substring(0, 2) & ":" & MatrizTurno(Idx, 1).Substring(2, 2) & ":" & MatrizTurno(Idx, 1).Substring(4, 2))
                            FecHoraFin = Date.Parse(Now.Date.ToShortDateString & " " & MatrizTurno(Idx, 2).Substring(0, 2) & ":" & MatrizTurno(Idx, 2).Substring(2, 2) & ":" & MatrizTurno(Idx, 2).Substring(4, 2))
                        Else
                            FecHoraFin = Date.Parse(DateAdd(DateInterval.Day, 1, Now.Date).ToShortDateString & " " & MatrizTurno(Idx, 2).Substring(0, 2) & ":" & MatrizTurno(Idx, 2).Substring(2, 2) & ":" & MatrizTurno(Idx, 2).Substring(4, 2))
                        End If
                    Else
                        If Cont = 1 Then
                            FecHoraIni = Date.Parse(DateAdd(DateInterval.Day, -1, Now.Date).ToShortDateString & " " & MatrizTurno(Idx, 1).Substring(0, 2) & ":" & MatrizTurno(Idx, 1).Substring(2, 2) & ":" & MatrizTurno(Idx, 1).Substring(4, 2))
                        Else
                            FecHoraFin = Date.Parse(Now.Date.ToShortDateString & " " & MatrizTurno(Idx, 2).Substring(0, 2) & ":" & MatrizTurno(Idx, 2).Substring(2, 2) & ":" & MatrizTurno(Idx, 2).Substring(4, 2))

                        End If
                    End If
                End If
            Next
        Catch Ex As Exception
            ' A failure is reported at level 5. The ByRef outputs keep whatever values they had
            ' reached.
            MostrarExcepcion("Falla ValidarFechaActual Causa: " & Ex.ToString, 5)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the shift ends in fewer than _sesion.Tolerancia minutes. Example: end
    ''' 14:00, now 13:50, tolerance 15 gives 10 &lt; 15, so True. If Dfin was never set it stays
    ''' Date.MinValue, the difference is negative, and the result is also True.
    ''' </summary>
    Private Function ImpideCorte() As Boolean

        Dim oper As Date
        Dim Dini As Date
        Dim Dfin As Date
        Dim tur As Short

        Try
            ValidarFechaActual(tur, oper, Dini, Dfin)
            If DateAndTime.DateDiff(DateInterval.Minute, Date.Now, Dfin) < _sesion.Tolerancia Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MostrarExcepcion("Falló Impide corte Causa: " & ex.ToString, 5)
            End
        End Try
    End Function

    ''' <summary>
    ''' Keyboard-driven corte. It stops the semaphore, closes the payment form, takes credentials
    ''' from a modal frmCorte and copies them into the session. It then runs RealizarCorteTurno with
    ''' Hilos.CorteEnCurso raised around it.
    ''' </summary>
    Private Sub IniciarCorteConTeclado()
        Try
            PanelReImprimir.Visible = False
            CerrarFormularioPago(Me._frmPagoAbierto)
            EstatusSemaforo("", "Alto")

            Dim CargarCorte As Boolean = ImpideCorte()

            ' Near the end of the shift, a modal aviso is shown and nothing else happens.
            If CargarCorte = True Then
                'No Inicia corte proximo a finalizar el turno
                My.Forms.frmAviso = New frmAviso()
                My.Forms.frmAviso.txtMensaje.Text = "Turno proximo a finalizar, favor de esperar."
                My.Forms.frmAviso.ShowDialog()
                Exit Sub
            End If

            Dim forzarCierre As Boolean = False

                ' A closed lane makes the corte non-cancellable and prompts for an ID to open a
                ' shift. An open lane allows cancelling.
                If _sesion.Cerrado Then
                    Me._sesion.CancelarCorte = False
                    Me._sesion.Msj = "Carril Cerrado " & lblFechaCierre.Text & Space(2) & "Capture su ID para aperturar Turno Carril: " & _sesion.CarrilID & _sesion.Cuerpo
                Else
                    Me._sesion.CancelarCorte = True
                    Me._sesion.Msj = "Realizar corte turno. Carril: " & _sesion.CarrilID & _sesion.Cuerpo
                End If

                Dim frmCorte As New frmCorte(_sesion)

                frmCorte.ShowDialog()
                If frmCorte._corte.Cancelado Then Exit Sub

                Me._sesion.UsuarioID = frmCorte._sesion.UsuarioID.Trim.TrimEnd.TrimStart
                Me._sesion.UsuarioNombre = frmCorte._sesion.UsuarioNombre.Trim.TrimEnd.TrimStart
                Me._sesion.UsuarioPWS = frmCorte._sesion.UsuarioPWS.Trim.TrimEnd.TrimStart
                Me._sesion.JefeTurnoID = frmCorte._sesion.JefeTurnoID.Trim.TrimEnd.TrimStart
                Me._sesion.JefeTurno = frmCorte._sesion.JefeTurno
                Me._sesion.Operacion = frmCorte._corte.ModoOperacion.Trim.TrimEnd.TrimStart
                Me._sesion.OperacionID = frmCorte._corte.OperacionID.ToString.Trim


                Me._corte = frmCorte._corte

                frmCorte.Close()
                ' Day and hour as two digits each, e.g. day 5 at 09h gives "0509". A user password
                ' equal to this logs Cerro_Carril and ends the program instead of doing the corte.
                Dim password = (Now.Day.ToString.PadLeft(2, "0") & Now.Hour.ToString.PadLeft(2, "0"))

                If password = _sesion.UsuarioPWS Then
                    _sesion.Msj = "Cerro Carril"
                    _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, LogMovimiento.Cerro_Carril, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                    Me.Close()
                    End
                End If

                ' The corte start is logged under the Cerro_Carril movement type with the message
                ' "Inicia Corte".
                Me._sesion.Msj = "Inicia Corte"
                Me._conexionDatos.GuardarDatosLog(_sesion.UsuarioID, LogMovimiento.Cerro_Carril, Me._sesion.Msj, Me._sesion.CarrilID, _sesion.Cuerpo)
                ' CorteEnCurso is True only while RealizarCorteTurno runs. If it throws, the Catch
                ' clears the flag.
                Hilos.CorteEnCurso = True
                RealizarCorteTurno(_sesion.UsuarioID)
                Hilos.CorteEnCurso = False


            Me.Cursor = Cursors.WaitCursor
            Hilos.CorteEnCurso = True
            ' If no shift is open after the corte, IniciarCorte prompts again in keyboard mode.
            If Not Me._sesion.TurnoAbierto Then
                Me.IniciarCorte("", False)
            End If
            Hilos.CorteEnCurso = False
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Hilos.CorteEnCurso = False
            MostrarExcepcion("Falla Inicia Corte. Causa: " & ex.ToString, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the local and remote paths. Local mode uses frmCorte as the keyboard path does.
    ''' Remote mode takes credentials and importe from textoRemoto and checks both users against the
    ''' Usuario table.
    ''' </summary>
    Private Sub IniciarCorte(Optional textoRemoto As String = "", Optional esRemoto As Boolean = False)
        Try
            PanelReImprimir.Visible = False
            CerrarFormularioPago(Me._frmPagoAbierto)
            EstatusSemaforo("", "Alto")

            Dim CargarCorte As Boolean = ImpideCorte()

            If CargarCorte = True Then
                'No Inicia corte proximo a finalizar el turno
                txtEstatusNFC.Text = "Turno proximo a finalizar, favor de esperar."
                Exit Sub
            End If

            Dim forzarCierre As Boolean = False

                If _sesion.Cerrado Then
                    Me._sesion.CancelarCorte = False
                    Me._sesion.Msj = "Carril Cerrado " & lblFechaCierre.Text & Space(2) & "Capture su ID para aperturar Turno Carril: " & _sesion.CarrilID & _sesion.Cuerpo
                Else
                    Me._sesion.CancelarCorte = True
                    Me._sesion.Msj = "Realizar corte turno. Carril: " & _sesion.CarrilID & _sesion.Cuerpo
                End If

            Dim password As String
            Dim credencialesValidas As Boolean = True

            Select Case esRemoto
                Case False
                    ' The socket timer is started and the UDP buffer cleared before the modal
                    ' dialog.
                    tmrSocket.Start()
                    Me._strDataUDP = ""
                    Dim frmCorte As New frmCorte(_sesion)

                    frmCorte.ShowDialog()
                    If frmCorte._corte.Cancelado Then
                        frmCorte.Close()
                        Exit Sub
                    End If

                    Me._sesion.UsuarioID = frmCorte._sesion.UsuarioID.Trim.TrimEnd.TrimStart
                    Me._sesion.UsuarioNombre = frmCorte._sesion.UsuarioNombre.Trim.TrimEnd.TrimStart
                    Me._sesion.UsuarioPWS = frmCorte._sesion.UsuarioPWS.Trim.TrimEnd.TrimStart
                    Me._sesion.JefeTurnoID = frmCorte._sesion.JefeTurnoID.Trim.TrimEnd.TrimStart
                    Me._sesion.JefeTurno = frmCorte._sesion.JefeTurno
                    Me._sesion.Operacion = frmCorte._corte.ModoOperacion.Trim.TrimEnd.TrimStart
                    Me._sesion.OperacionID = frmCorte._corte.OperacionID.ToString.Trim


                    Me._corte = frmCorte._corte

                    frmCorte.Close()
                Case True
                    If textoRemoto Is Nothing Then Exit Sub
                    If textoRemoto.Trim.Length <= 0 Then Exit Sub

                    Dim validarTrama As Boolean = False

                    ' The frame must start with "01" or "02" and have at least six dash-separated
                    ' fields. Example: "01-J1-pj-U7-pu-150.00" gives chief J1/pj, user U7/pu and
                    ' importe 150.00. Any other frame is ignored without a message.
                    If Strings.Left(textoRemoto.Trim, 2) = "01" Then
                        validarTrama = True
                    ElseIf Strings.Left(textoRemoto.Trim, 2) = "02" Then
                        validarTrama = True
                    End If

                    If validarTrama = False Then Exit Sub
                    If InStr(textoRemoto, "-", vbTextCompare) <= 0 Then Exit Sub

                    Dim ArrTextoRemoto = Split(textoRemoto, "-", -1, vbTextCompare)

                    If ArrTextoRemoto.Length < 6 Then Exit Sub

                    Me._sesion.UsuarioID = ArrTextoRemoto(3).Trim
                    Me._sesion.UsuarioPWS = ArrTextoRemoto(4).Trim
                    Me._sesion.UsuarioNombre = ""

                    Me.EsMismoCR()

                    Dim dataSetUsuario As DataSet

                    dataSetUsuario = New DataSet()
                    Dim consulta As String
                    ' Returns the full name for a matching ID and password. Single quotes are
                    ' doubled for the SQL literal. With no valid row, credencialesValidas becomes
                    ' False, but the chief lookup still runs.
                    consulta = "select Nombre + SPACE(1) + ApellidoPaterno + SPACE(1) + ApellidoMaterno as Nombre
                                             from Usuario 
                                            where UsuarioID='" & Me._sesion.UsuarioID.Trim.Replace("'", "''") & "' And [Password]='" & Me._sesion.UsuarioPWS.Trim.Replace("'", "''") & "';"
                    dataSetUsuario = Me._conexionDatos.ObtenerFuenteDeDatos(consulta)

                    If _conexionDatos.EsFuenteDatosValido(dataSetUsuario) Then
                        Me._sesion.UsuarioNombre = dataSetUsuario.Tables(0).Rows(0).Item("Nombre").ToString.Trim
                    Else
                        credencialesValidas = False
                    End If

                    Me._sesion.JefeTurnoID = ArrTextoRemoto(1).Trim
                    Me._sesion.JefeTurnoPWS = ArrTextoRemoto(2).Trim
                    Me._sesion.JefeTurno = ""

                    dataSetUsuario = New DataSet()

                    consulta = "select Nombre + SPACE(1) + ApellidoPaterno + SPACE(1) + ApellidoMaterno as Nombre
                                             from Usuario 
                                            where UsuarioID='" & Me._sesion.JefeTurnoID.Trim.Replace("'", "''") & "' And [Password]='" & Me._sesion.JefeTurnoPWS.Trim.Replace("'", "''") & "';"
                    dataSetUsuario = Me._conexionDatos.ObtenerFuenteDeDatos(consulta)

                    If _conexionDatos.EsFuenteDatosValido(dataSetUsuario) Then
                        Me._sesion.JefeTurno = dataSetUsuario.Tables(0).Rows(0).Item("Nombre").ToString.Trim
                    Else
                        credencialesValidas = False
                    End If
                    ' Assigned before the credential check, so it is stored even when a lookup
                    ' failed.
                    Me._corte.Importe = ArrTextoRemoto(5)
            End Select

            ' Remote requests stop here if either lookup failed. Local ones depend on frmCorte.
            If esRemoto AndAlso Not credencialesValidas Then Exit Sub

            ' Same day-and-hour value as the keyboard path; a match closes the lane and ends the
            ' program.
            password = (Now.Day.ToString.PadLeft(2, "0") & Now.Hour.ToString.PadLeft(2, "0"))

            If password = _sesion.UsuarioPWS Then
                _sesion.Msj = "Cerro Carril"
                _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, LogMovimiento.Cerro_Carril, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                Me.Close()
                End
            End If

            Me._sesion.Msj = "Inicia Corte"
            Me._conexionDatos.GuardarDatosLog(_sesion.UsuarioID, LogMovimiento.Cerro_Carril, Me._sesion.Msj, Me._sesion.CarrilID, _sesion.Cuerpo)
            Hilos.CorteEnCurso = True
            RealizarCorteTurno(_sesion.UsuarioID)
            Hilos.CorteEnCurso = False
            Me.Cursor = Cursors.WaitCursor
            ' Prompts again only when no shift is open and the user is not an auditor. The
            ' recursive call always runs in local mode.
            If Me._sesion.TurnoAbierto = False And Me._sesion.EsAuditor = False Then
                Me.IniciarCorte("", False)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MostrarExcepcion("Falla Inicia Corte. Causa: " & ex.ToString, 5)
        End Try
    End Sub

    ''' <summary>
    ''' valor must equal CarrilID followed by the two-digit day and hour, e.g. lane 3 on day 5 at
    ''' 09h expects "30509". Any other value does nothing.
    ''' </summary>
    Public Sub ForzarCierre(valor As String)
        If valor = _sesion.CarrilID & Now.Day.ToString.PadLeft(2, "0") & Now.Hour.ToString.PadLeft(2, "0") Then
            _sesion.Msj = "Cerro Carril"
            _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, LogMovimiento.Cerro_Carril, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
            _esCierreNormal = True
            ' The lane's closing steps run here and end the program: while frmCorte is modal this
            ' screen is disabled, and a Close on it may never reach FormClosing.
            FinalizarSesion()
        End If
    End Sub
End Class
