Option Compare Text

Imports System.Threading
Imports Negocio
Imports System.Media
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Net.Sockets
Imports cpIntegracionEMV

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each tick of the reading timer and drives the lane's tag flow in order: it may
    ''' trigger an automatic shift cut, refreshes the grid of invalid reads, validates undecoded
    ''' reads in LecturaTLP by brand, moves decoded but non-valid reads into LecturaTLPInv, purges
    ''' flagged or expired rows, shows up to five valid tags, may start an automatic charge, and
    ''' resends one pending TEDISA record. These guard exits return before the timer is stopped, so
    ''' the timer keeps running and the next tick checks the conditions again.
    ''' </summary>
    Private Sub tmrLectura_Tick(sender As Object, e As EventArgs) Handles tmrLectura.Tick
        If _sesion.EstoyReversible Then Exit Sub
        If Not _cargado Then Exit Sub
        If _iniLog.TelepeajePRE = 1 Then Exit Sub
        If Not _sesion.TurnoAbierto Then Exit Sub
        If _sesion.bloqueado Then Exit Sub
        Dim peEstatusComunicacion As String = ""
        Dim Nfc As String = ""
        Dim CadenaATexto As String = ""
        Dim peTarjetaBuscar As String = ""
        Dim ContadorMensajes As Int16 = 0
        Dim TagsZl As Integer

        ' The timer is stopped while a tick is processed so that Application.DoEvents further down
        ' cannot re-enter this handler. Both the normal path and the Catch block restart it, so
        ' reading never stays stopped after an exception.
        tmrLectura.Stop()
        Try
            ' Both branches read the same label, so the vehicle shown decides later steps whatever
            ' the Aforo value is.
            If _sesion.Aforo = "POS" Then
                peTarjetaBuscar = lblVehiculoPRE.Text
            Else
                peTarjetaBuscar = lblVehiculoPRE.Text
            End If

            ' The automatic cut applies only with TLPCorteAutomatico = 1, OperacionID = 4 and not
            ' on the first shift. It also needs no pending reads, a passed FecHrDebeCerrar
            ' deadline and no vehicle on the label.
            If _sesion.TLPCorteAutomatico = 1 AndAlso _sesion.OperacionID = 4 AndAlso Not _sesion.TurnoPrimeravez Then
                If LecturaTLP.Rows.Count = 0 AndAlso _sesion.FecHrDebeCerrar < Now AndAlso peTarjetaBuscar = "" Then
                    Dim cerrarTurno As Boolean = True
                    ' In POS mode a positive _maximoDE keeps the shift open even when every other
                    ' cut condition holds.
                    If _sesion.Aforo = "POS" AndAlso _maximoDE > 0 Then cerrarTurno = False
                    If cerrarTurno Then
                        Dim consultaUsuario As String = ""
                        Dim datasetUsuario As New DataSet
                        ' The session user rotates 50005 → 50006 → 50007 → 50005, because any ID
                        ' other than 50005 or 50006 falls to Case Else. For example, 50007 becomes
                        ' 50005. A non-numeric UsuarioID makes Integer.Parse throw, which the
                        ' Catch block logs before it restarts the timer.
                        Select Case Integer.Parse(_sesion.UsuarioID)
                            Case 50005
                                _sesion.UsuarioID = 50006
                                consultaUsuario = "select * from Usuario where UsuarioID=" & _sesion.UsuarioID
                                datasetUsuario = _conexionDatos.ObtenerFuenteDeDatos(consultaUsuario)
                                ' The new UsuarioID is assigned before this lookup. If the user
                                ' row is missing, the session keeps the new ID with the previous
                                ' names, and IniciarCorte is still called.
                                If _conexionDatos.EsFuenteDatosValido(datasetUsuario) Then
                                    _sesion.UsuarioNombre = datasetUsuario.Tables(0).Rows(0)("Nombre") & " " & datasetUsuario.Tables(0).Rows(0)("ApellidoPaterno") & " " & datasetUsuario.Tables(0).Rows(0)("ApellidoMaterno")
                                    _sesion.UsuarioPWS = _sesion.UsuarioID
                                    _sesion.JefeTurnoID = _sesion.UsuarioID
                                    _sesion.JefeTurno = _sesion.UsuarioNombre
                                    _sesion.JefeTurnoPWS = _sesion.UsuarioID
                                End If
                                IniciarCorte("", False)
                            Case 50006
                                _sesion.UsuarioID = 50007
                                consultaUsuario = "select * from Usuario where UsuarioID=" & _sesion.UsuarioID
                                datasetUsuario = _conexionDatos.ObtenerFuenteDeDatos(consultaUsuario)
                                If _conexionDatos.EsFuenteDatosValido(datasetUsuario) Then
                                    _sesion.UsuarioNombre = datasetUsuario.Tables(0).Rows(0)("Nombre") & " " & datasetUsuario.Tables(0).Rows(0)("ApellidoPaterno") & " " & datasetUsuario.Tables(0).Rows(0)("ApellidoMaterno")
                                    _sesion.UsuarioPWS = _sesion.UsuarioID
                                    _sesion.JefeTurnoID = _sesion.UsuarioID
                                    _sesion.JefeTurno = _sesion.UsuarioNombre
                                    _sesion.JefeTurnoPWS = _sesion.UsuarioID
                                End If
                                IniciarCorte("", False)
                            Case Else
                                _sesion.UsuarioID = 50005
                                consultaUsuario = "select * from Usuario where UsuarioID=" & _sesion.UsuarioID
                                datasetUsuario = _conexionDatos.ObtenerFuenteDeDatos(consultaUsuario)
                                If _conexionDatos.EsFuenteDatosValido(datasetUsuario) Then
                                    _sesion.UsuarioNombre = datasetUsuario.Tables(0).Rows(0)("Nombre") & " " & datasetUsuario.Tables(0).Rows(0)("ApellidoPaterno") & " " & datasetUsuario.Tables(0).Rows(0)("ApellidoMaterno")
                                    _sesion.UsuarioPWS = _sesion.UsuarioID
                                    _sesion.JefeTurnoID = _sesion.UsuarioID
                                    _sesion.JefeTurno = _sesion.UsuarioNombre
                                    _sesion.JefeTurnoPWS = _sesion.UsuarioID
                                End If
                                IniciarCorte("", False)
                        End Select
                    End If
                End If
            End If

            TagsZl = 4
            Dim rowP As DataRow()
            Dim seEncontroTagValido As Boolean

            ' Both display arrays are indexed 0 to 4 here and below, so each must hold at least
            ' five controls.
            For z As Integer = 0 To 4
                TBTags(z).Text = ""
                TagsInv(z).Text = ""
            Next

            ' The loop walks backwards so that deleting a row does not shift the indexes still to
            ' be visited. Invalid reads older than 30 seconds are dropped from the display table.
            For i As Integer = LecturaTLPInv.Rows.Count - 1 To 0 Step -1
                If (DateDiff(DateInterval.Second, CDate(LecturaTLPInv.Rows(i)("FecHoraLect")), Now) > 30) Then
                    LecturaTLPInv.Rows(i).Delete()
                End If
            Next

            'poner los que hay en la lista inválidos
            ContadorMensajes = 0


            seEncontroTagValido = False
            ' Validity here reflects reads already decoded on earlier ticks, because this tick's
            ' validation runs later.
            rowP = LecturaTLP.Select("Desencriptado <> ''")
            If (rowP.Length > 0) Then
                seEncontroTagValido = True
            End If

            ' For SentidoID 2 the Prioridad column sorts ahead of read time. Every other direction
            ' sorts by read time alone.
            If _sesion.SentidoID = 2 Then
                'Telepeaje/DE
                LecturaTLPInv.DefaultView.Sort = "Prioridad, FecHoraLect"
            Else
                LecturaTLPInv.DefaultView.Sort = "FecHoraLect"
            End If


            Dim dataView_Prueba_Inv As DataView

            dataView_Prueba_Inv = LecturaTLPInv.DefaultView
            ' Only the first five invalid reads are shown. The counter stops at 6 when more exist,
            ' so it is not a full row count.
            For Each rowView As DataRowView In dataView_Prueba_Inv
                ContadorMensajes = ContadorMensajes + 1
                If ContadorMensajes > 5 Then
                    Exit For
                End If
                TagsInv(ContadorMensajes - 1).Text = rowView("n_tarjeta")

                ' "Tag Inválido." appears only when no decoded tag is pending, so a valid tag's
                ' message takes precedence.
                If ContadorMensajes = 1 And seEncontroTagValido = False Then
                    lblmsjTelepeaje.Visible = True
                    lblmsjTelepeaje.ForeColor = Color.DarkRed
                    lblmsjTelepeaje.Text = "Tag Inválido."
                End If

            Next
            ' With nothing valid and nothing invalid to show, the message is hidden and the five
            ' tag boxes lose their highlight.
            If ContadorMensajes = 0 And seEncontroTagValido = False Then
                lblmsjTelepeaje.Visible = False

                TBTags(0).BackColor = Color.Transparent
                TBTags(1).BackColor = Color.Transparent
                TBTags(2).BackColor = Color.Transparent
                TBTags(3).BackColor = Color.Transparent
                TBTags(4).BackColor = Color.Transparent
            End If

            ' Clearing TagXProcesar here means the next valid tag is announced as new when it
            ' reaches the first-row check further down.
            If LecturaTLP.Rows.Count = 0 Then
                PictureDeleteTel.Visible = False
                TagXProcesar = ""
            Else
                'Aquí es importante que se evalúen las lecturas acumuladas para validarse si son válidas measilbre/granel o si son inválidas
                For Each R As System.Data.DataRow In LecturaTLP.Rows
                    ' Only reads that have not been decoded yet are processed, and CompaniaGral
                    ' chooses how each one is decoded.
                    If R("Desencriptado") = "" Then
                        Select Case R("CompaniaGral")
                            ' TEDISA numbers are accepted as read, with no character check or
                            ' status lookup.
                            Case "TEDISA"
                                R("Desencriptado") = R("n_tarjeta")
                            Case "VIAPASS"
                                ValidaTarjTORLEVAN(R)
                            Case "GENERICO"
                                If R("Desencriptado") = "" Then
                                    ' Reads ending in ".." skip the character check. Otherwise any
                                    ' non-alphanumeric character or lowercase letter flags the row
                                    ' for deletion. For example, "AB12c" is flagged because of the
                                    ' "c".
                                    Dim prueba As String = Strings.Right(R("n_tarjeta"), 2)
                                    If prueba <> ".." Then
                                        Nfc = R("n_tarjeta")
                                        For i As Integer = 1 To Len(Nfc)
                                            If Not Char.IsLetterOrDigit(Mid(Nfc, i, 1)) Then
                                                R("borrar") = True
                                            End If
                                            If Char.IsLetter(Mid(Nfc, i, 1)) Then
                                                If Char.IsLower(Mid(Nfc, i, 1)) Then
                                                    R("borrar") = True
                                                End If
                                            End If
                                        Next
                                    End If

                                    'valida que la lectura no se repita hasta cumplir con el tiempo definido en el inicializador
                                    Dim td As Long = DateDiff(DateInterval.Second, _ultimaFechaLecturaValida, Now)
                                    ' td holds the seconds since the last valid read. If td is
                                    ' below TLPTiempoLectura the read counts as a repeat and is
                                    ' deleted. For example, td = 5 with a limit of 10 gives
                                    ' "Repetido".
                                    lblEstatusTag.Text = ""
                                    If td < _sesion.TLPTiempoLectura Then
                                        R("borrar") = True
                                        R("valida") = False
                                        lblEstatusTag.Text = "Repetido " & Now.ToShortTimeString
                                    ElseIf Not CBool(R("borrar")) Then
                                        Dim peEstatusTag As String = "NOTOK"
                                        peEstatusTag = ValidarEstatusTAG(R)
                                        txtEstatusNFC.Text = peEstatusTag
                                        lblmsjTelepeaje.Text = peEstatusTag
                                        ' In operation 4, a status other than "OK" records a "DE"
                                        ' payment with a zero amount through GuardarPRE, using the
                                        ' status text as the resident name. The row is then
                                        ' flagged so the purge below removes it.
                                        If _sesion.OperacionID = 4 Then
                                            If peEstatusTag <> "OK" Then
                                                R("valida") = False
                                                R("borrar") = True
                                                _pagoID = "DE"
                                                _nombreResidente = txtEstatusNFC.Text
                                                GuardarPRE(0D)
                                            End If
                                        End If
                                    End If
                                End If
                            ' The character check still flags bad characters. The fields below are
                            ' filled either way, but a flagged row is removed by the purge further
                            ' down.
                            Case "CHINAPRO"
                                If R("Desencriptado") = "" Then
                                    Nfc = R("n_tarjeta")

                                    For i As Integer = 1 To Len(Nfc)
                                        If Not Char.IsLetterOrDigit(Mid(Nfc, i, 1)) Then
                                            R("borrar") = True
                                        End If
                                        If Char.IsLetter(Mid(Nfc, i, 1)) Then
                                            If Char.IsLower(Mid(Nfc, i, 1)) Then
                                                R("borrar") = True
                                            End If
                                        End If
                                    Next
                                    'para chinapro no hay lista negra ni autorizada, con ser de esta marca ya es clase primo
                                    R("ClaseAutorizada") = "A1"
                                    R("SaldoAnt") = 10000
                                    R("valida") = True
                                    R("Desencriptado") = R("n_tarjeta")
                                    R("TipoTag") = 1
                                    R("OperadorTLP") = 1
                                    R("Estatus_IdIAV") = 128
                                End If
                        End Select
                    End If
                Next

                'Copiamos los que no se validaron a la tabla invalida
                For i As Integer = LecturaTLP.Rows.Count - 1 To 0 Step -1
                    ' Reads that are decoded but not valid are copied to the invalid table with
                    ' their origin fields and flagged. Rows still undecoded stay in LecturaTLP.
                    If LecturaTLP.Rows(i)("Desencriptado") <> "" And Not LecturaTLP.Rows(i)("valida") Then
                        Dim dr As DataRow = LecturaTLPInv.NewRow
                        dr("n_tarjeta") = LecturaTLP.Rows(i)("n_tarjeta")
                        dr("FecHoraLect") = LecturaTLP.Rows(i)("FecHoraLect")
                        dr("OrigCas") = LecturaTLP.Rows(i)("OrigCas").ToString
                        dr("OrigCar") = LecturaTLP.Rows(i)("OrigCar")
                        dr("OrigFecHr") = LecturaTLP.Rows(i)("OrigFecHr")
                        dr("OrigTram") = LecturaTLP.Rows(i)("OrigTram")
                        LecturaTLPInv.Rows.Add(dr)
                        LecturaTLP.Rows(i)("borrar") = True
                    End If
                Next

                'para telepeaje mandamos la matriz a 'borrar'
                For i As Integer = LecturaTLP.Rows.Count - 1 To 0 Step -1
                    ' Outside SentidoID 2, reads older than ToleranciaTelepeaje seconds expire.
                    ' SentidoID 2 keeps its reads until they are handled.
                    If Not _sesion.SentidoID = 2 Then 'DE en salida
                        If (DateDiff(DateInterval.Second, CDate(LecturaTLP.Rows(i)("FecHoraLect")), Now) > _sesion.ToleranciaTelepeaje) Then
                            LecturaTLP.Rows(i)("borrar") = True
                        End If
                    End If

                    ' The loop runs backwards for the same index reason as above. Any deletion
                    ' clears the tag number label, and the display step below refills it only when
                    ' a new tag comes first.
                    If LecturaTLP.Rows(i)("borrar") Then
                        LecturaTLP.Rows(i).Delete()
                        lblNumeroTag.Text = ""
                    End If
                Next

                If _sesion.SentidoID = 2 Then
                    'Telepeaje/DE
                    LecturaTLP.DefaultView.Sort = "Prioridad, FecHoraLect"
                Else
                    LecturaTLP.DefaultView.Sort = "FecHoraLect"
                End If
                Dim dataView_Prueba As DataView
                Dim ContGrid As Int16 = 0

                dataView_Prueba = LecturaTLP.DefaultView
                For Each rowView As DataRowView In dataView_Prueba
                    ' The grid lists only rows that are decoded, valid and not flagged, in the
                    ' sort order set above, up to five of them.
                    If rowView("Desencriptado") <> "" And rowView("valida") And rowView("borrar") = False Then
                        ContGrid = ContGrid + 1
                        If ContGrid > 5 Then
                            Exit For
                        End If

                        ' The first row is announced only when it differs from TagXProcesar, so a
                        ' tag already in process is not re-announced on every tick.
                        If ContGrid = 1 And TagXProcesar <> rowView("Desencriptado") Then
                            TagXProcesar = rowView("Desencriptado")
                            lblNumeroTag.Text = rowView("Desencriptado")

                            TBTags(ContGrid - 1).BackColor = Color.Green
                            lblmsjTelepeaje.Visible = True
                            lblmsjTelepeaje.ForeColor = Color.Green
                            lblmsjTelepeaje.Text = "Tag VALIDO"
                            'Modificacion PAra PERU solo tiene mensaje de VALIDO o NO VALIDO
                            lblmsjTelepeaje.Text = "OK"
                            txtEstatusNFC.Text = "OK"
                            ' SentidoID 3 replaces the "OK" text with "IDENTIFICADO".
                            If _sesion.SentidoID = 3 Then
                                lblmsjTelepeaje.Text = "IDENTIFICADO"
                            End If
                            PictureDeleteTel.Visible = True

                        End If
                        ' Rows after the first get the dark background, and the first keeps the
                        ' green set when it was announced.
                        If ContGrid > 1 Then
                            TBTags(ContGrid - 1).BackColor = Color.FromArgb(39, 57, 80)
                        End If

                        TBTags(ContGrid - 1).Text = rowView("Desencriptado")

                    End If
                Next
            End If
            ' _sinSaldo is reset before the charge steps read it after EjecutarTLP, and it is
            ' reset again after them.
            _sinSaldo = False
            ' The empty Then branch skips automatic charging when the direction is not 1 and Aforo
            ' is "PRE". For example, SentidoID 2 with "PRE" skips it, while SentidoID 1 with "PRE"
            ' charges.
            If _sesion.SentidoID <> 1 AndAlso _sesion.Aforo = "PRE" Then
            Else
                Dim dataRowCarrilTag As DataRow = Nothing
                ' Charging needs TLPCobroAutomatico = 1, a vehicle on the label and at least one
                ' read, and it starts only when the first read's TpoId is "K". A lack of funds
                ' after EjecutarTLP removes the tag through EliminarTag.
                If _sesion.TLPCobroAutomatico = 1 Then
                    If peTarjetaBuscar <> "" Then
                        If LecturaTLP.Rows.Count > 0 Then
                            If LecturaTLP.Rows(0)("TpoId") = "K" Then
                                dataRowCarrilTag = SeleccionarTagValido()
                                If dataRowCarrilTag IsNot Nothing Then
                                    If dataRowCarrilTag("valida") = True Then
                                        EjecutarTLP(False)
                                        If _sinSaldo Then
                                            If LecturaTLP IsNot Nothing Then
                                                If LecturaTLP.Rows.Count > 0 Then
                                                    EliminarTag()
                                                End If
                                            End If
                                        End If
                                        ' DoEvents lets the form repaint during the charge.
                                        ' Because the timer is stopped, this handler cannot fire
                                        ' again meanwhile.
                                        Application.DoEvents()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                If _sesion.TLPCobroAutomatico = 1 Then
                    If peTarjetaBuscar <> "" Then
                        If LecturaTLP.Rows.Count > 0 Then
                            ' The same charge sequence is repeated for TpoId "I". It re-reads row
                            ' 0, which the "K" block above may have changed or removed.
                            If LecturaTLP.Rows(0)("TpoId") = "I" Then
                                dataRowCarrilTag = SeleccionarTagValido()
                                If dataRowCarrilTag IsNot Nothing Then
                                    If dataRowCarrilTag("valida") = True Then
                                        EjecutarTLP(False)
                                        If _sinSaldo Then
                                            If LecturaTLP IsNot Nothing Then
                                                If LecturaTLP.Rows.Count > 0 Then
                                                    EliminarTag()
                                                End If
                                            End If
                                        End If
                                        Application.DoEvents()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            End If

            'Actualización METODO TEDISA
            If (_pagoRFID.InferiorActivo) And (_pagoRFID.Marca = "TEDISA") Then
                ' At most one unsent TelepeajeDetalle row for the brand is fetched per tick, and
                ' its stored string is resent through EnviaPtoPagoElec5.
                Dim consulta As String = "select Top 1 * from TelepeajeDetalle where Marca='" & _pagoRFID.Marca & "' And Enviado=0"
                Dim dataset_Envio_PE5 As New DataSet
                dataset_Envio_PE5 = _conexionDatos.ObtenerFuenteDeDatos(consulta)

                If _conexionDatos.EsFuenteDatosValido(dataset_Envio_PE5) Then
                    For Each wRow As DataRow In dataset_Envio_PE5.Tables(0).Rows
                        EnviaPtoPagoElec5(wRow("CadenaEnviada").ToString.Trim.TrimEnd.TrimStart)
                    Next
                End If
            End If

            _sinSaldo = False

            ' This restart is reached only when the whole tick succeeds. The Catch block restarts
            ' the timer on failure.
            tmrLectura.Start()
        Catch ex As Exception
            ' Errors are written to the LogTKZ log and to the on-screen status box. CadenaATexto
            ' is never filled in this method, so that part of the message is empty.
            GuardarLogPagadoPos("Error Lecturas: " & ex.Message & " " & Now, "LogTKZ")
            lblEstatus.AppendText("TLP: " & CadenaATexto & " - " & ex.Source & " - " & ex.Message + vbCr + vbCr + vbLf)
            tmrLectura.Start()
        End Try
    End Sub


    ''' <summary>
    ''' Runs the status lookup on every pending read and updates the status controls. Unlike the
    ''' timer tick, it never flags, moves or deletes rows, so when several reads qualify the last
    ''' one's status is what stays shown.
    ''' </summary>
    Sub AsociarTagClasificacion()
        ' Only the reversible and loaded guards apply here, with none of the shift, lock or timer
        ' checks used by the tick.
        If _sesion.EstoyReversible Then Exit Sub
        If Not _cargado Then Exit Sub

        Dim peEstatusComunicacion As String = ""
        Dim Nfc As String = ""
        Dim CadenaATexto As String = ""
        Dim peTarjetaBuscar As String = ""
        Dim ContadorMensajes As Int16 = 0
        Dim TarjetaMalla As Boolean = False
        Dim peEstatusTag As String = "NOTOK"


        Try

            For Each R As System.Data.DataRow In LecturaTLP.Rows
                ' The malformed flag is reset for each row. The ".." suffix and character rules
                ' match the GENERICO branch of the timer tick.
                TarjetaMalla = False
                Dim finTarjeta As String = Strings.Right(R("n_tarjeta"), 2)
                If finTarjeta <> ".." Then
                    Nfc = R("n_tarjeta")
                    For i As Integer = 1 To Len(Nfc)
                        If Not Char.IsLetterOrDigit(Mid(Nfc, i, 1)) Then
                            TarjetaMalla = True
                        End If
                        If Char.IsLetter(Mid(Nfc, i, 1)) Then
                            If Char.IsLower(Mid(Nfc, i, 1)) Then
                                TarjetaMalla = True
                            End If
                        End If
                    Next
                End If

                If Not TarjetaMalla Then
                    'Valida que el tag no se repita hasta cumplir con el tiempo definido en el inicializador
                    Dim td As Long = DateDiff(DateInterval.Second, _ultimaFechaLecturaValida, Now)
                    lblEstatusTag.Text = ""
                    ' A strict greater-than is used, whereas the tick treats only values below the
                    ' limit as repeats. For example, td = 10 with TLPTiempoLectura = 10 is skipped
                    ' here but validated in the tick.
                    If (td > _sesion.TLPTiempoLectura) Then
                        peEstatusTag = ValidarEstatusTAG(R)
                        txtEstatusNFC.Text = peEstatusTag
                        lblmsjTelepeaje.Text = peEstatusTag
                    End If
                End If

            Next

        Catch ex As Exception
            GuardarLogPagadoPos("Error Lecturas: " & ex.Message & " " & Now, "LogTKZ")
            lblEstatus.AppendText("TLP: " & CadenaATexto & " - " & ex.Source & " - " & ex.Message + vbCr + vbCr + vbLf)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only raw reads of 25, 53 or 69 characters. The first five characters must match an
    ''' antenna configuration row, or the read is silently dropped. A match passes the prefix, the
    ''' trimmed number and that row to ColaLecturas.
    ''' </summary>
    Sub ValidaLectSal(ByVal peMarcaAntena As String, ByVal Tarjeta As String)

        If Not Len(Tarjeta) = 69 And Not Len(Tarjeta) = 53 And Not Len(Tarjeta) = 25 Then
            Exit Sub
        End If
        Dim DatosTarjeta As String = Mid(Tarjeta, 1, 5)
        Dim rowAntena As DataRow = Nothing
        Select Case DatosTarjeta
            Case "#5026"
                ' For "#5026" the configuration row is matched on identifier and antenna alone,
                ' and everything after the five-character prefix is kept.
                Dim rowP0 As DataRow() = _dataSetAntena.Tables(0).Select("Identificador = '#5026' AND Antena = '" & peMarcaAntena & "'")
                If rowP0.Length = 0 Then Exit Sub
                rowAntena = rowP0(0)
                Tarjeta = Mid(Tarjeta, 6)
            Case "#3002"
                ' For "#3002" the match also uses characters 6–9 as the company, and only the 12
                ' characters starting at position 6 are kept. For a 25-character read, that means
                ' characters 6–17.
                Dim rowP1 As DataRow() = _dataSetAntena.Tables(0).Select("Identificador = '#3002' AND Antena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 6, 4) & "'")
                If rowP1.Length = 0 Then Exit Sub
                rowAntena = rowP1(0)
                Tarjeta = Mid(Tarjeta, 6, 12)
            Case Else
                Exit Sub

        End Select
        ' DatosTarjeta still holds the original five-character prefix, so the queue receives the
        ' prefix separately from the trimmed number.
        ColaLecturas(DatosTarjeta, Tarjeta, rowAntena)
    End Sub


End Class
