' Event handlers for the toll lane form: timers that turn tag reads into detection records, watch
' device links and alarms, feed floor-sensor strings to detection, and resend pending titling
' texts, plus click handlers for the barrier, cancel, test and camera buttons. Much of the work
' runs through shared form state: _conexionDatos._ultimoID names the detection that tag reads are
' matched to, _detectadosTelepeaje is a single record that is reused, LecturaTLP holds pending
' reads, and _sesion and _iniLog hold session and configuration values. Most timers stop
' themselves while they work and either restart or stay stopped depending on the outcome. Option
' Compare Text makes the = and Select Case string tests below ignore case, so "ok" matches "OK"
' and "t" matches "T".
Option Compare Text

Imports System.Data.SqlClient

Imports System.Threading.Thread
Imports System.Threading

Imports Negocio.Entidades
Imports Negocio.Reglas

Imports Peaje.UDPs
Imports System.Drawing.Imaging.ImageFormat
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Net.Sockets

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Permissions


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "           EVENTOS"


    ''' <summary>
    ''' Matches the pending tag reads in LecturaTLP to the detection in _conexionDatos._ultimoID and
    ''' saves one telepeaje record per read. Every exit stops the timer, so it runs once for each
    ''' start. On most exits _ultimoID is set back to 0, so a restart with no new detection goes
    ''' straight to the first branch and clears unclassified reads.
    ''' </summary>
    Private Sub tmrLecturasTag_Tick(sender As Object, e As EventArgs) Handles tmrLecturasTag.Tick
        Dim tagID As String = ""
        Dim consulta As String = ""
        Dim estado As String = ""
        Dim msj As String = ""
        Dim sql As String

        Try
            If _conexionDatos._ultimoID <= 0 Then
                tmrLecturasTag.Stop()
                msj = "TimerLecturas Inicia Eliminacion sin Clasificacion."
                GuardarLogOperacionTLP(msj)
                EliminarLecturasSinClasificacion()
                VerLogSerial("Not ID")
                Exit Sub

            End If
            ' IsNull turns missing amounts into 0, so the sum below never hits DBNull. For
            ' example, 45.50 plus 12.00 gives an ImporteCR of 57.50.
            sql = "Select IsNull(Importe_ECT,0) As Importe_ECT,IsNull(ImporteEE_ECT,0) As ImporteEE_ECT " & _
                    " from DetectadosPRE where DetectadosPREID=" & _conexionDatos._ultimoID

            Dim dsPRE As New DataSet
            dsPRE = _conexionDatos.ObtenerFuenteDeDatos(sql)
            If Not _conexionDatos.EsFuenteDatosValido(dsPRE) Then
                tmrLecturasTag.Stop()
                VerLogSerial("Not FILA")
                msj = "Timer Lecturas No hay Filas PRE"
                GuardarLogOperacionTLP(msj)
                EliminarLecturasSinClasificacion()
                _conexionDatos._ultimoID = 0
                Exit Sub
            End If

            ' A new record is made for each run so that values from an earlier detection do not
            ' carry over. The record is then shared by every read saved in the loop below.
            _detectadosTelepeaje = Nothing

            _detectadosTelepeaje = New DetectadosTelepeaje
            _detectadosTelepeaje.ImporteCR = dsPRE.Tables(0).Rows(0)("Importe_ECT") + dsPRE.Tables(0).Rows(0)("ImporteEE_ECT")

            If Not LecturaTLP.Rows.Count > 0 Then
                _detectadosTelepeaje = Nothing

                _detectadosTelepeaje = New DetectadosTelepeaje
                tmrLecturasTag.Stop()
                msj = "Timer Lecturas No hay Lecturas"
                GuardarLogOperacionTLP(msj)
                EliminarLecturasSinClasificacion()
                _conexionDatos._ultimoID = 0
                VerLogSerial("Not LECTURAS")
                Exit Sub
            End If

            Dim msjCRI As String = "NOTOK"
            Dim huboUnaAccion As Boolean = False
            Dim huboUnaAccionInvalida As Boolean = False

            LecturaTLP.DefaultView.Sort = "CruceIniciadoCRI ASC"

            Dim cri As Int64
            ' The cruce value is read from the first row of the table itself. All reads that share
            ' that value are handled as one crossing.
            cri = LecturaTLP.Rows(0)("CruceIniciadoCRI")

            ' This fixed value is treated the same as having no reads at all.
            If cri = 20000101000000 Then
                msj = "Timer Lecturas No hay Lecturas"
                GuardarLogOperacionTLP(msj)
                EliminarLecturasSinClasificacion()
                _conexionDatos._ultimoID = 0
                _detectadosTelepeaje = Nothing

                _detectadosTelepeaje = New DetectadosTelepeaje

                VerLogSerial("CRI =" & cri)
                tmrLecturasTag.Stop()
                Exit Sub
            End If

            Dim filasCRI() As DataRow
            filasCRI = LecturaTLP.Select("CruceIniciadoCRI = " & cri & "")

            If filasCRI.Length = 0 Then
                _detectadosTelepeaje = Nothing

                _detectadosTelepeaje = New DetectadosTelepeaje

                VerLogSerial("Not FILA CRI")
                msj = "Timer Lecturas No hay Lecturas con ID: " & cri
                GuardarLogOperacionTLP(msj)
                tmrLecturasTag.Stop()
            End If
            Dim filasV() As DataRow
            filasV = LecturaTLP.Select("CruceIniciadoCRI = " & cri & "")

            Dim i As Integer = 0
            ' Each matching read is saved, whether it is valid or not. Only the first valid read
            ' and the first invalid read get Actualiza = 1 and update the display; later reads are
            ' saved with Actualiza = 0. Because ImporteCR was set once above, every saved read
            ' carries the same amount.
            For Each fila In filasV
                lblEstatusTag.Text = ""

                ' A tag that already appears in DetectadosPreLog within the last five minutes is
                ' rejected before its status is checked.
                If EsTagAsignado(fila) Then
                    msjCRI = "Tag: " & fila("n_tarjeta") & " ya asignado a otro evento."
                Else
                    msjCRI = ValidarEstatusTAGPRE(fila)
                End If


                VerLogSerial("ESTATUS: " & msjCRI)

                msj = "Timer Lecturas Estatus=" & fila("n_tarjeta") & " " & msjCRI

                GuardarLogOperacionTLP(msj)

                If msjCRI = "OK" Then

                    'actualizamos variables globales

                    If huboUnaAccion Then
                        _detectadosTelepeaje.Actualiza = 0
                    Else
                        huboUnaAccion = True
                        tagID = fila("n_tarjeta")
                        _detectadosTelepeaje.Actualiza = 1
                        txtEstatusNFC.Text = msjCRI
                        lblmsjTelepeaje.Text = msjCRI
                        _msj = msjCRI
                    End If

                    _detectadosTelepeaje.DetectadosPPREID = _conexionDatos._ultimoID

                    _detectadosTelepeaje.DescripcionTag = msjCRI
                    _detectadosTelepeaje.TagID = fila("n_tarjeta").ToString.Trim

                    _detectadosTelepeaje.TipoTag = fila("tipoTag")
                    _detectadosTelepeaje.ClaseID = fila("CategoriaTLP")

                    _conexionDatos.GuardarDetectadosTelepeaje(_detectadosTelepeaje)

                    msj = "Timer Lecturas Inserta Validas en BD Tags: " & fila("n_tarjeta").ToString.Trim

                    GuardarLogOperacionTLP(msj)

                    ' When GuardarTagRechazados is 0, the loop stops at the first valid read.
                    ' Example: reads [invalid A, valid B, valid C] save A and B, and C is never
                    ' saved. All three are still removed below, because removal goes by cruce
                    ' value and not by whether a read was saved.
                    If _iniLog.GuardarTagRechazados = 0 Then
                        Exit For
                    End If

                Else


                    If huboUnaAccionInvalida Then
                        _detectadosTelepeaje.Actualiza = 0

                    Else
                        huboUnaAccionInvalida = True

                        _detectadosTelepeaje.Actualiza = 1
                        txtEstatusNFC.Text = msjCRI
                        lblmsjTelepeaje.Text = msjCRI
                        _msj = msjCRI

                    End If

                    _detectadosTelepeaje.DetectadosPPREID = _conexionDatos._ultimoID

                    _detectadosTelepeaje.DescripcionTag = msjCRI
                    _detectadosTelepeaje.TagID = fila("n_tarjeta").ToString.Trim

                    _detectadosTelepeaje.TipoTag = fila("tipoTag")
                    _detectadosTelepeaje.ClaseID = fila("CategoriaTLP")

                    _conexionDatos.GuardarDetectadosTelepeaje(_detectadosTelepeaje)

                    msj = "Timer Lecturas Inserta InValidas en BD Tags: " & fila("n_tarjeta").ToString.Trim

                    GuardarLogOperacionTLP(msj)

                End If
            Next
            ' Clearing the ID here ties the finished detection to this one pass.
            _conexionDatos._ultimoID = 0
            msj = ""
            Dim j As Integer = 0
            ' j follows the enumeration of Rows, so Rows(j) is the same row as filaCRI. Marking
            ' rows first and deleting them afterwards keeps the collection unchanged while it is
            ' being walked.
            For Each filaCRI As DataRow In LecturaTLP.Rows
                If filaCRI("CruceIniciadoCRI") IsNot Nothing Then

                    If filaCRI("CruceIniciadoCRI").ToString.Trim.Length > 1 Then

                        If cri = filaCRI("CruceIniciadoCRI") Then

                            LecturaTLP.Rows(j)("Eliminar") = 1

                            msj = "Timer Lecturas Marca Lecturas procesadas: " & filaCRI("n_tarjeta").ToString.Trim

                            GuardarLogOperacionTLP(msj)

                        End If
                    End If
                End If
                j += 1
            Next

            ' Select returns a separate array, so deleting rows does not change the sequence being
            ' looped over.
            For Each filav As DataRow In LecturaTLP.Select("Eliminar = 1")
                msj = "Timer Lecturas Elimina Lecturas procesadas: " & filav("n_tarjeta").ToString.Trim

                GuardarLogOperacionTLP(msj)
                filav.Delete()
                VerLogSerial("Limpia CRF: " & msjCRI)
            Next

            _detectadosTelepeaje = Nothing

            _detectadosTelepeaje = New DetectadosTelepeaje
            tmrLecturasTag.Stop()
            MostrarDetectadosPRE()
        Catch ex As Exception

            _detectadosTelepeaje = Nothing

            _detectadosTelepeaje = New DetectadosTelepeaje
            _conexionDatos._ultimoID = 0
            msj = "Timer Lecturas Falla Causa: " & ex.Message
            GuardarLogOperacionTLP(msj)
            VerLogSerial("Falla Lecturas Tags Causa:" & ex.Message)
            _datosAviso.Mensaje = "Falla Lecturas Tags Causa:" & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje

            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, _
                                                           1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)

            If _excepcion IsNot Nothing Then


            End If
            tmrLecturasTag.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the tag appears in DetectadosPreLog with a detection time in the last five
    ''' minutes. If the query throws, it returns False, so the tag is treated as not yet assigned.
    ''' </summary>
    Private Function EsTagAsignado(fila As DataRow) As Boolean
        Try
            Dim tag As String = fila("n_tarjeta").ToString
            Dim fechaLimite As Date = DateAdd(DateInterval.Minute, -5, Now)

            Dim total As Int64 = 0
            ' Doubling single quotes keeps a quote inside the tag value from ending the SQL
            ' literal. The cutoff is sent as yyyy-MM-dd HH:mm:ss.
            Dim consulta As String = "Select Count(*) as Filas From DetectadosPreLog where TagID='" & tag.Trim().Replace("'", "''") & _
                                        "' AND FechaDeteccionECT >='" & fechaLimite.ToString("yyyy-MM-dd HH:mm:ss") & "';"
            _excepcion = _conexionDatos.Maximo(consulta, total)

            If total > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets Cerrar to the given value on every row of both status tables, since neither update has
    ''' a WHERE clause. Each update has its own Try, so a failure in the first still lets the second
    ''' run.
    ''' </summary>
    Private Sub Abrir(valor As Integer)
        Try

            _consulta = "Update EstatusTransacciones Set Cerrar=" & valor
            _excepcion = _conexionDatos.Actualizar(_consulta)
        Catch ex As Exception

        End Try
        Try

            _consulta = "Update EstatusTransaccionesLog Set Cerrar=" & valor
            _excepcion = _conexionDatos.Actualizar(_consulta)
        Catch ex As Exception


        End Try
    End Sub
    ''' <summary>
    ''' Clears the wait-for-crossing flag and refreshes the detection view. btnCancelar calls this
    ''' when a crossing is still pending.
    ''' </summary>
    Public Sub FinalizarCruce()
        _espararCruce = False
        MostrarDetectadosPRE()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click

        ' Cancel does nothing when manual marking and the eluded state are both active.
        If _esMarcacionManual And _esEludido Then
            MostrarExcepcion("Marcación Manual no permitida.", 2)
            Exit Sub
        End If
        ResetearClasificacionManual()
        MostrarTagManual(False)
        CerrarTeclado()
        ActualizarMarcacionManualMinimo()
        Dim valido As Boolean = False
        ' Any display text that contains "Valido", which includes "Invalido", is kept. Any other
        ' text is replaced by the vehicle type and fare, or by "Bienvenido" when no type is shown.
        If InStr(lblNuevoDisplay.Text, "Invalido", CompareMethod.Text) > 0 Then
            valido = True
        End If
        If InStr(lblNuevoDisplay.Text, "Valido", CompareMethod.Text) > 0 Then
            valido = True
        End If
        If Not valido Then
            If lblTipoAuto.Text.Trim.Length > 0 Then
                _msj = lblTipoAuto.Text & vbCrLf & "$" & lblTarifa.Text
            Else
                _msj = "Bienvenido"
            End If
            lblNuevoDisplay.Text = _msj
        End If


        If _espararCruce Then

            FinalizarCruce()

        End If


        _esTecladoManual = False
        PictureCambio.Enabled = True



    End Sub

    Public Sub MostrarTextoDisplay(msj As String)
        VerLogSerial("Texto display " & msj)
        EnviarDisplayxSerial(msj, 0)
    End Sub

    ''' <summary>
    ''' Shows the balance the tag would have after paying the fare; nothing is written back. It
    ''' returns quietly when the server cannot be reached. Example: a Saldo of 150.00 and a fare of
    ''' 45.50 display "Saldo: 104.50".
    ''' </summary>
    Private Sub RecalcularSaldo(tarifa As Decimal, tagID As String)
        Dim respuesta As String = ""
        'Consultar saldo

        Try
            If Not ExisteComunicacionConServidor(_sesion.IPTelepeaje) Then
                Exit Sub
            End If
            Dim dt As New DataTable

            dt = _conexionDatos.RecalcularSaldo("spToll_TagID", tagID)


            ' An empty result is logged together with the data layer's response text, and nothing
            ' is displayed.
            If dt.Rows.Count = 0 Then
                _conexionDatos.GuardarHistorialLecturas("consulta", "Tag no encontrado al recalcular saldo.", tagID & _
                                                        " Causa:" & _conexionDatos._respuestaTexto)
                Exit Sub
            End If

            Dim saldoRealtmp As Decimal = 0
            saldoRealtmp = dt.Rows(0)("Saldo") - tarifa
            _msj = "Saldo: " & saldoRealtmp
            _conexionDatos.GuardarHistorialLecturas("saldo", _msj, tagID)
            EnviarDatosDisplaySerial(_msj, False)

        Catch ex As Exception
            _datosAviso.Mensaje = "Falla RecalcularSaldo Causa: " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje

            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, _
                                                           1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)

            If _excepcion IsNot Nothing Then


            End If
        End Try

    End Sub

    Private Sub PictureBajaBarrera_Click(sender As Object, e As EventArgs) Handles PictureBajaBarrera.Click

        ' On lanes of type CHI the barrier can only be lowered when at least one charged row
        ' exists.
        If _tablaCobrados.Rows.Count <= 0 And _sesion.TipoTXT = "CHI" Then
            Exit Sub
        End If


        ' Clicks that come less than 2 seconds after _ultimoEnvioBarreaManual are ignored. The
        ' picture is also disabled while the command runs, so repeated clicks during the send have
        ' no effect.
        If DateDiff(DateInterval.Second, _ultimoEnvioBarreaManual, Now) < 2 Then
            Exit Sub
        End If
        PictureBajaBarrera.Enabled = False

        Cursor = Cursors.WaitCursor

        BajarBarreraPosPorEmergencia("cmd2")
        Cursor = Cursors.Default
        PictureBajaBarrera.Enabled = True

    End Sub

    ''' <summary>
    ''' The ProcesarAlarma setting chooses between two modes: ping only the card's address, or check
    ''' devices and the network on separate counters. The timer is stopped during the work and
    ''' restarted on every path that returns, including the catch. Before loading has finished it
    ''' returns without stopping, so the timer keeps ticking.
    ''' </summary>
    Private Sub tmrAlarmas_Tick(sender As Object, e As EventArgs) Handles tmrAlarmas.Tick


        If Not _cargado Then
            Exit Sub
        End If
        tmrAlarmas.Stop()

        Try


            If _iniLog.ProcesarAlarma = 0 Then
                ' Tick counter. With TiempoAlarmaEAP = 3, ticks 1 and 2 return early and tick 3
                ' pings. Tick 4 pushes the count past the limit, so it resets to 0 and also pings.
                ' Pings therefore happen on two ticks in a row in each cycle.
                _conteoAlarma += 1
                If _conteoAlarma < _iniLog.TiempoAlarmaEAP Then
                    tmrAlarmas.Start()
                    Exit Sub
                Else
                    If _conteoAlarma > _iniLog.TiempoAlarmaEAP Then
                        _conteoAlarma = 0
                    End If
                End If


                Dim ipPing As String = ""
                If _tarjeta.Abierto Then

                    ' Uses the internal address when it is set, otherwise the external one,
                    ' otherwise a fixed fallback address.
                    If _tarjeta.IPInterna.Trim.Length > 0 And _tarjeta.IPExterna.Trim.Length > 0 Then
                        'si hay IP de reserva

                        ipPing = _tarjeta.IPInterna.Trim


                    ElseIf _tarjeta.IPInterna.Trim.Length > 0 And _tarjeta.IPExterna.Trim.Length <= 0 Then
                        'no hay IP de reserva

                        ipPing = _tarjeta.IPInterna.Trim


                    ElseIf _tarjeta.IPInterna.Trim.Length <= 0 And _tarjeta.IPExterna.Trim.Length > 0 Then
                        'no hay IP, se usa reserva

                        ipPing = _tarjeta.IPExterna.Trim


                    Else
                        ipPing = "203.0.113.82"


                    End If

                    If My.Computer.Network.IsAvailable Then
                        ' A reply within 100 ms shows the active picture; no reply or no network
                        ' shows the off picture.
                        If My.Computer.Network.Ping(ipPing, 100) Then

                            PictureTarjetaActivo.Visible = True
                            PictureTarjetaApagado.Visible = False

                        Else
                            PictureTarjetaApagado.Visible = True
                            PictureTarjetaActivo.Visible = False

                        End If
                    Else
                        PictureTarjetaApagado.Visible = True
                        PictureTarjetaActivo.Visible = False


                    End If

                End If

                tmrAlarmas.Start()
                Exit Sub

            Else


                If _iniLog.ProcesarAlarma = 0 Then
                    tmrAlarmas.Start()
                    Exit Sub
                End If

                ' Each check runs once its counter passes its configured limit. The counter is
                ' then reset and raised to 1 straight away, so with a limit of 5 the check runs
                ' every sixth tick after that.
                If _intervaloDesconexionDispositivos > _iniLog.DesconexionDispositivos Then
                    _intervaloDesconexionDispositivos = 0


                    DetectarDesconexionDispositivos()

                End If


                If _intervaloAlarmaRED > _iniLog.RangoDesconexionRED Then
                    _intervaloAlarmaRED = 0
                    ObtenerEstatusDispositivos()
                End If


                _intervaloAlarmaRED += 1
                _intervaloDesconexionDispositivos += 1

                tmrAlarmas.Start()
            End If


        Catch ex As Exception
            tmrAlarmas.Start()
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when the form is loaded, a shift is open and the session is not blocked. The
    ''' sensor text is appended to the log box on every such tick, with the time attached.
    ''' </summary>
    Private Sub TmrPOS_Tick(sender As Object, e As EventArgs) Handles tmrPisoPos.Tick
        If Not _cargado Then
            Exit Sub
        End If


        If Not _sesion.TurnoAbierto Then

            Exit Sub
        End If

        If _sesion.bloqueado Then

            Exit Sub
        End If

        txtResultado.AppendText(CadenaPisoEAP & " " & Now.ToString("HH:mm:ss"))

        ' The test reads the _strDataEAP field, while detection gets the RecibidoEAP value.
        If _strDataEAP.Length > 0 Then
            DetectarEAP(RecibidoEAP)

        End If

    End Sub

    Private Sub tmrEAP_Tick(sender As Object, e As EventArgs) Handles tmrEAP.Tick


        If Not _cargado Then
            Exit Sub
        End If


        If Not _sesion.TurnoAbierto Then
            Exit Sub
        End If

        If _sesion.bloqueado Then

            Exit Sub
        End If

        ' Detection runs only when the floor string is not empty. The same load, shift and block
        ' checks as the POS timer apply.
        If _cadenaPisoEAP.Length > 0 Then
            DetectarVehiculoEAP(CadenaPisoEAP)

        End If

    End Sub

    ''' <summary>
    ''' Unlike the other floor timers, this one checks only that the form is loaded, not the shift
    ''' or block state.
    ''' </summary>
    Private Sub tmrPisoEAPSocket_Tick(sender As Object, e As EventArgs) Handles tmrPisoEAPSocket.Tick


        If Not _cargado Then
            Exit Sub
        End If


        If _textoPisoEAP.Length > 0 Then
            DetectarVehiculoEAP(TextoPisoEAP)
        End If


    End Sub

    ''' <summary>
    ''' Lowers the barrier with no debounce or disable step, unlike PictureBajaBarrera.
    ''' </summary>
    Private Sub PictureBajaBarreraPos_Click(sender As Object, e As EventArgs) Handles PictureBajaBarreraPos.Click

        BajarBarreraPosPorEmergencia("cmd2")

    End Sub

    Private Sub PictureMarquisinaOperacionPos_Click(sender As Object, e As EventArgs) Handles PictureOperacionPos.Click
        AbrirMarquesinaOperacion()
    End Sub

    ''' <summary>
    ''' Turns a six-character code into a class string, and sets reversa when the code ends in R. A
    ''' code must start with T and end in N or R; position 5 is the subtype and positions 3–4 are
    ''' the axle or extra digits. Examples: "T100AN" gives "T01A", "T205BN" gives "T02B", and
    ''' "T303CR" gives "T03P03C" with reversa set to True. Codes that do not fit, or subtypes other
    ''' than A, M, B or C, return an empty string.
    ''' </summary>
    Public Function ObtenerClasificacionVehicular(ptcadena As String, ByRef reversa As Boolean) As String

        Dim dato = ptcadena
        Dim lsRta = ""
        Dim liCategoria As Integer = 0
        Dim lcSuptipo As Char = "" '-participante- tipo tecnologia
        Dim EsSymbol As Boolean = False
        reversa = False
        Try
            If (Len(dato) = 6 And Mid(dato, 1, 1) = "T" And Mid(dato, Len(dato)) = "N") Or (Len(dato) = 6 And Mid(dato, 1, 1) = "T" And Mid(dato, Len(dato)) = "R") Then
                lcSuptipo = Mid(dato, Len(dato) - 1, 1) 'Ojo Tipo Tecnologia
                If Strings.Right(ptcadena, 1) = "R" Then
                    reversa = True
                    _esReversa = True
                End If
                ' Integer.Parse throws if positions 2–4 are not digits. That sends the code to the
                ' catch block, which stores an alarm and returns an empty string.
                liCategoria = Integer.Parse(Mid(dato, Len(dato) - 3, 2) + Mid(dato, 2, 1)) ' OJO Categoria
                '1 Translate Categoria a 3 nuevas clases
                Select Case lcSuptipo
                    Case "A", "M"
                        lsRta = ("T01" & IIf(Mid(dato, Len(dato) - 3, 2) = "00", "", "L" & Mid(dato, Len(dato) - 3, 2))) & lcSuptipo
                    Case "B"
                        lsRta = "T0" & Mid(dato, 2, 1) & lcSuptipo
                    Case "C"
                        lsRta = ("T0" & Mid(dato, 2, 1)) & IIf(Mid(dato, Len(dato) - 3, 2) = "00", "", "P" & Mid(dato, Len(dato) - 3, 2)) & lcSuptipo
                End Select
            End If


        Catch ex As Exception
            _datosAviso.Mensaje = "Falla clasificacion Detectado: " & dato & "  causa: " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje

            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, _
                                                           1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)

            If _excepcion IsNot Nothing Then


            End If
        End Try
        Return lsRta

    End Function

    Private Sub PictureMostrarBarrera_Click(sender As Object, e As EventArgs) Handles PictureMostrarBarrera.Click
        AbrirBareraPosRemoto("cmd5")
    End Sub

    ''' <summary>
    ''' Stops the timer during the reopen check so the next interval starts only after the check has
    ''' finished.
    ''' </summary>
    Private Sub tmrActividad_Tick(sender As Object, e As EventArgs) Handles tmrActividad.Tick
        tmrActividad.Stop()
        ValidarReaperturaTarjeta()
        tmrActividad.Start()

    End Sub
    ''' <summary>
    ''' Moves the two log boxes between a visible spot and fixed outside positions, instead of
    ''' changing their Visible property.
    ''' </summary>
    Public Sub MostrarTextBoxLog(mostrar As Boolean)
        If mostrar Then
            txtTexto.Location = New Point(3, -3)
            txtResultado.Location = New Point(2, 423)
        Else
            txtTexto.Location = New Point(1338, 94)
            txtResultado.Location = New Point(1340, 374)

        End If

    End Sub

    ''' <summary>
    ''' Stores whether the telepeaje server answers. An exception clears both the validity flag and
    ''' _cargandoToll.
    ''' </summary>
    Private Sub ConsultarEstatusToll()
        Try
            If ExisteComunicacionConServidor(_sesion.IPTelepeaje) Then
                _iptlpvalido = True
            Else
                _iptlpvalido = False
            End If
        Catch ex As Exception
            _iptlpvalido = False
            _cargandoToll = False


        End Try
    End Sub

    ''' <summary>
    ''' Opens a new test form on each click, but only when no crossing is pending and MostrarPruebas
    ''' is 1.
    ''' </summary>
    Private Sub PicturePruebas_Click(sender As Object, e As EventArgs) Handles PicturePruebas.Click
        If _espararCruce Then
            Exit Sub
        End If
        If _iniLog.MostrarPruebas <> 1 Then
            Exit Sub
        End If
        Cursor = Cursors.Default
        _frmPrueba = New frmPruebas
        _frmPrueba.Show()
        Cursor = Cursors.Default

    End Sub

    Private Sub PictureCamara_Click(sender As Object, e As EventArgs) Handles PictureCamara.Click
        ReconectarCamaraManual()
    End Sub

    ''' <summary>
    ''' Resends each stored titling text to AIX, and to each active inserter at its internal or
    ''' external address, deleting each row after it is sent. After one pass the table is cleared
    ''' and the timer stops, so it must be started again for new rows. An empty table returns
    ''' without stopping the timer.
    ''' </summary>
    Private Sub tmrRetitular_Tick(sender As Object, e As EventArgs) Handles tmrRetitular.Tick
        Try
            Dim fila As DataRow

            _tablaTitulados.DefaultView.Sort = "Fecha ASC"
            If _tablaTitulados.Rows.Count <= 0 Then
                Exit Sub
            End If

            For Each fila In _tablaTitulados.Select()

                Dim textoTit As String = fila("Texto").ToString

                ReenviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, textoTit)

                If Hilos.Insertador1Activo Then _
                    EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, textoTit)
                If Hilos.Insertador2Activo Then _
                    EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, textoTit)
                If _tablaTitulados.Rows.Count > 0 Then
                    fila.Delete()
                End If


            Next
            _tablaTitulados.Rows.Clear()
            tmrRetitular.Stop()

        Catch ex As Exception
            tmrRetitular.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Logs in to the payment terminal service and loads its RSA public key. _tpvConectado ends as
    ''' "OK" or holds an error text. The Finally block sets the label color and device status from
    ''' that value on every path, including the early return for a manual terminal. That early
    ''' return is reported as NOTOK and skips the pinpad thread abort below.
    ''' </summary>
    Private Sub EsLoginValido()
        Try
            _tpvConectado = "NOTOK"
            If _sesion.ManualTPV Then
                Exit Sub
            End If


            Program.URL_PublicKey = _iniLog.Ambiente
            Program.Url = _iniLog.urlAmbiente
            Program.Url = Program.Url

            '20-12-2019 se activa lector magtek 
            Program.cpIntegraEMV.dbgSetUrl(Program.Url)
            Program.cpIntegraEMV.dbgSetActivateMagtek(True)

            If Program.cpIntegraEMV.dbgLoginUser(_iniLog.UsuarioTPV, _iniLog.PasswordTPV) Then
                Program.cpIntegraEMV.dbgSetUrlIpKeyWeb(Program.URL_PublicKey)
                Program.cpIntegraEMV.ObtieneLlavePublicaRSA()
                ' The key response is compared in upper case, so any spelling of "false" counts as
                ' failure. Any other response marks the terminal as connected.
                If Not Program.cpIntegraEMV.getRespPublicKeyRSA().ToUpper().Equals("FALSE") Then
                    _tpvConectado = Program.cpIntegraEMV.getErrorPublicKeyRSA
                    _tpvConectado = "OK"
                End If
            Else

                _tpvConectado = Program.cpIntegraEMV.dbgGetRspError()
            End If

        Catch ex As Exception
            _tpvConectado = ex.Message
        Finally
            If _tpvConectado = "OK" Then
                lblTPV.BackColor = Color.Green
                ActualizarEstatusDispositivosDirectoDirecto(59, 20, "OK", "TPV en Linea")
            Else
                lblTPV.BackColor = Color.Red
                ActualizarEstatusDispositivosDirectoDirecto(60, 20, "NOTOK", "TPV en Linea")
            End If

        End Try
        ' The pinpad thread is aborted only when the method gets past the Try block.
        If _pinpadHilo IsNot Nothing Then
            _pinpadHilo.Abort()
        End If


    End Sub

#End Region

End Class
