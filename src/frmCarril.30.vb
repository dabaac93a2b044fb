' Records a lane incident that the operator picks from a dialog, then tells the lane's outputs
' about it and stores it in the database. The chosen alarm ID is looked up in Alarma, and its
' TipoID selects a branch that builds the same event text in several separators (semicolon, comma,
' dash, plain) for the different sender and print calls. After that branch, blocks keyed on
' particular alarm IDs run extra actions: a card voucher reprint, a payment query, a login retry,
' or a relay command. The method ends by writing one DetalleAlarma row. The method shares state
' with the rest of the form through fields such as _sesion, _formato, _consulta,
' _descripcionSentido, _numeroAutorizacion and _ticktes. Option Compare Text makes every string
' "=" in the file ignore case, so "pos", "APPROVED" or "displaykzs" also match.
Option Compare Text

Imports System.Drawing.Printing
Imports Negocio

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shows the incident picker and acts on the chosen alarm. It dispatches first on the alarm's
    ''' TipoID, then on specific AlarmaID values, and finally inserts a DetalleAlarma row. Every
    ''' Exit Sub below leaves before that insert, so those paths record nothing. Any exception is
    ''' shown to the operator by the outer Catch, which also skips the insert.
    ''' </summary>
    Private Sub RegistrarIncidencias()
        Try
            ' The reprint panel is hidden before the modal incident dialog opens, so it cannot
            ' stay visible behind the dialog.
            PanelReImprimir.Visible = False

            _datosAviso.Espera = 1
            ' The tag-reading flag is cleared on every call, and only the TipoID 9 branch turns it
            ' back on, so any other choice disarms a pending tag read.
            _consultaTag = False
            Dim _excentoID As Integer = 0
            Dim _tipo As String = String.Empty
            Dim _comando As String = ""
            Dim _comandoApps As String = ""
            Dim imagen As String = ""
            Dim imagen1 As String = ""
            Dim cadenaCard As String = ""
            Dim cadenaJSON As String = ""
            Dim _listaIncidencias As New ArrayList

            Dim _frmIncidencias As New frmIncidencias

            ' ShowDialog blocks until the picker closes, and only then are its chosen ID and type
            ' text read back.
            _frmIncidencias.ShowDialog()
            _excentoID = _frmIncidencias._excentoID
            _tipo = _frmIncidencias._tipoExcento

            ' An ID of zero or less means nothing was picked, so the method does nothing at all
            ' and writes no DetalleAlarma row.
            If (_excentoID > 0) Then

                ' Now is formatted once and reused, so every string built below and the inserted
                ' row carry the same date and time.
                _formato = New Formatos
                _formato.FormatearFecha(Now)
                Dim _cadena5 As String = ""

                ' imagen is the full path passed to the photo call, and imagen1 is only the file
                ' name, later stored in the Folio column. Both are date digits, time digits,
                ' CarrilID and Cuerpo, so lane 5 with body "A" gives "<date><time>5A.jpg". Several
                ' branches replace imagen1 with "NA".
                imagen = _sesion.IPFTPLocal & "\" & _formato.FechaNumerica & _formato.HoraNumerica & _sesion.CarrilID & _sesion.Cuerpo & ".jpg"
                imagen1 = _formato.FechaNumerica & _formato.HoraNumerica & _sesion.CarrilID & _sesion.Cuerpo & ".jpg"

                _consulta = "Select * From Alarma Where AlarmaID =" & _excentoID

                _dataSet = New DataSet
                _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

                ' If the alarm row is not found, no TipoID branch runs, but the ID-specific blocks
                ' and the insert further down still do.
                If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                    ' Only the first returned row is used; the query is by ID, so it is normally a
                    ' single row.
                    Dim _tipoID As Integer = CInt(_dataSet.Tables(0).Rows(0)("TipoID"))
                    ' This flag is never set to True in this method, so the TipoID 1 inner block
                    ' always runs.
                    Dim _hayTitulareacion As Boolean = False

                    Select Case _tipoID
                        Case 1
                            If _hayTitulareacion = False Then
                                Dim _ds As New DataSet

                                ' The POS setting reads the temporary table; any other value reads
                                ' the main one. Either way the row with the highest Consecutivo
                                ' (the latest event) supplies the description text.
                                If _sesion.Aforo = "POS" Then
                                    ' IsNull(..., 0) keeps the subquery from returning NULL on an
                                    ' empty table. The outer query then matches no row,
                                    ' EsFuenteDatosValido fails, and nothing is sent.
                                    _consulta = "Select 'Evento:' + cast(Secuencial as varchar(50)) + ';' + space(1) + 'Clase:' + VehiculoID_CR+TipoVehiculo_CR + space(1) + PagoID as Descripcion" &
                                    " From AforoTemporal where Consecutivo = (Select IsNull(Max(Consecutivo),0) as Consecutivo from AforoTemporal);"
                                Else
                                    _consulta = "Select 'Evento:' + cast(Secuencial as varchar(50)) + ';' + space(1) + 'Clase:' + VehiculoID_CR+TipoVehiculo_CR + space(1) + PagoID as Descripcion" &
                                   " From Aforo where Consecutivo = (Select IsNull(Max(Consecutivo),0) as Consecutivo from Aforo);"
                                End If
                                _ds = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

                                If _conexionDatos.EsFuenteDatosValido(_ds) Then
                                    ' _descripcionSentido is a form field. Two CasetaID values get
                                    ' a fixed label and every other plaza falls back to Cuerpo.
                                    ' Branches 14, 57 and 58 read this field without setting it,
                                    ' so they use whatever value was assigned last.
                                    Select Case _sesion.CasetaID
                                        Case 32
                                            _descripcionSentido = "Maravatio"
                                        Case 54
                                            _descripcionSentido = "Atlacomulco"

                                        Case Else
                                            _descripcionSentido = _sesion.Cuerpo
                                    End Select

                                    ' One event is built three ways: _comando uses semicolons and
                                    ' the direction label, _tipo uses dashes and Cuerpo and
                                    ' becomes the stored description, and _cadena5 uses commas.
                                    ' Mid(..., 1, 28) keeps at most 28 characters of the user
                                    ' name.
                                    _comando = _tipo & ";" & _ds.Tables(0).Rows(0)("Descripcion") & ";" & _formato.FechaSQL & " " & _formato.HoraSQL & ";Carril: " & _sesion.CarrilID.ToString().Trim() & _descripcionSentido.Trim() & " Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID & ";" & Mid(_sesion.UsuarioNombre, 1, 28)
                                    _tipo = _tipo & "-" & _ds.Tables(0).Rows(0)("Descripcion") & "-" & _formato.FechaSQL & " " & _formato.HoraSQL & "-" & "Carril: " & _sesion.CarrilID.ToString().Trim() & _sesion.Cuerpo.ToString().Trim() & "-Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID & "-" & Mid(_sesion.UsuarioNombre, 1, 28)
                                    _cadena5 = _ds.Tables(0).Rows(0)("Descripcion") & "," & _formato.FechaSQL & " " & _formato.HoraSQL & "," & "Carril: " & _sesion.CarrilID.ToString().Trim() & _sesion.Cuerpo.ToString().Trim() & " Turno: " & _sesion.TurnoID & ",CR:" & _sesion.UsuarioID & "," & Mid(_sesion.UsuarioNombre, 1, 28)

                                    ' The comma form, the semicolon form and then the photo path
                                    ' go to three separate output calls.
                                    GenerarTitulacionDirecta(_cadena5)

                                    GenerarTitulacionDirectaEclipse(_comando)

                                    GenerarTitulacionConFoto(imagen)

                                End If
                            End If

                        Case 14
                            ' The dialog's type text is discarded here; this branch always records
                            ' a fixed label.
                            _tipo = "AbreBarrera"

                            ' The empty field between ", ," (and "; ;" in _comando) keeps these
                            ' lines with the same field count as formats that carry a description
                            ' in that slot.
                            _cadena5 =
                            "Pza:" & _sesion.Caseta & ", ," & _tipo & "," & _formato.FechaSQL & " " & _formato.HoraSQL & ",Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() & ",Turno: " & _sesion.TurnoID & ",CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            _comando =
                            "Pza:" & _sesion.Caseta & "; ;" & _tipo & ";" & _formato.FechaSQL & " " & _formato.HoraSQL & ";Carril: " & _sesion.CarrilID.ToString.Trim() & _descripcionSentido.ToString.Trim() & ";Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            _tipo =
                            _tipo & "-" & _formato.FechaSQL & " " & _formato.HoraSQL & "-Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() &
                            "-Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.Trim() & "-" & _sesion.CRAbreviado
                            ' No photo call is made in this branch, so "NA" is stored in Folio
                            ' instead of a file name.
                            imagen1 = "NA"

                            _comandoApps = "AbreBarrera " & _sesion.CasetaID & " " & _sesion.CarrilID.ToString.Trim() & " Turno:" & _sesion.TurnoID & " " & _formato.FechaSQL & " " & _formato.HoraSQL & " CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado
                            ' VB string literals have no escapes, so "\n" stays a backslash
                            ' followed by n and is passed to the receiver as typed.
                            cadenaCard = "AbreBarrera " & _sesion.CasetaID & "\n" & _sesion.CarrilID.ToString.Trim() & "\nTurno:" & _sesion.TurnoID & " " & _formato.FechaSQL & " " & _formato.HoraSQL & "\nCR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            EnviarTitulacionHikVisionPos(_comando, ";")

                            EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & _comandoApps)

                            GenerarTitulacionDirecta(_cadena5)

                            GenerarTitulacionDirectaEclipse(_comando)

                            ' Each endpoint, internal and external, gets the card text only while
                            ' its own Hilos flag is active, so either, both or neither may be
                            ' sent.
                            If Hilos.Insertador1Activo = True Then EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, cadenaCard)
                            If Hilos.Insertador2Activo = True Then EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, cadenaCard)

                            ' The remote barrier command has its own Try that swallows any
                            ' failure, so a barrier error neither reaches the operator nor stops
                            ' the DetalleAlarma insert.
                            Try
                                AbrirBareraPosRemoto("cmd1")
                            Catch ex As Exception

                            End Try

                        Case 4
                            ' This first _comando is printable text with line breaks; the four
                            ' trailing line breaks add blank space below the printed test ticket.
                            _comando =
                            "BOLETO PRUEBA" &
                            vbNewLine & "Pza: " & _sesion.CasetaID & Space(1) & _sesion.Caseta & vbNewLine &
                            _formato.FechaSQL & " " & _formato.HoraSQL & vbNewLine &
                            "Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() & "Turno: " & _sesion.TurnoID & vbNewLine &
                            "CR:" & _sesion.UsuarioID.Trim() & Space(1) & _sesion.UsuarioNombre.Trim() & vbNewLine & vbNewLine & vbNewLine & vbNewLine

                            ' _tipo keeps the multi-line printed text, so the stored description
                            ' for this alarm contains line breaks.
                            _tipo = _comando
                            ImprimirBoleto(_tipo)

                            Select Case _sesion.CasetaID
                                Case 32
                                    _descripcionSentido = "Maravatio"
                                Case 54
                                    _descripcionSentido = "Atlacomulco"

                                Case Else
                                    _descripcionSentido = _sesion.Cuerpo
                            End Select

                            ' _comando is rebuilt in semicolon form after printing. Date and time
                            ' are separated by ";" here instead of the space used elsewhere, and
                            ' Caseta and the user name are cut to 28 and 17 characters.
                            _comando =
                            "BOLETO PRUEBA; Pza: " & _sesion.CasetaID & Space(1) & Mid(_sesion.Caseta, 1, 28) & ";" &
                              _formato.FechaSQL & ";" & _formato.HoraSQL & ";Carril: " & _sesion.CarrilID.ToString.Trim() & _descripcionSentido.ToString.Trim() &
                              ";Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.ToString.Trim() & ";" & Mid(_sesion.UsuarioNombre, 1, 17)

                            ' cadenaJSON is a short form appended straight onto _sesion.URL for
                            ' the send call below.
                            cadenaJSON = "BOLETO PRUEBA: " & _formato.FechaSQL & " " & _formato.HoraSQL & " C: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() & " T:" & _sesion.TurnoID & " CR:" & _sesion.UsuarioID.ToString.Trim()

                            _cadena5 =
                              "BOLETO PRUEBA, Pza: " & _sesion.CasetaID & Space(1) & Mid(_sesion.Caseta, 1, 28) & "," &
                                _formato.FechaSQL & ";" & _formato.HoraSQL & ",Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() &
                                ",Turno: " & _sesion.TurnoID & ",CR:" & _sesion.UsuarioID.ToString.Trim() & "," & Mid(_sesion.UsuarioNombre, 1, 17)

                            GenerarTitulacionDirecta(_cadena5)

                            GenerarTitulacionDirectaEclipse(_comando)

                            GenerarTitulacionConFoto(imagen)

                            EnviarTitulacionHikVisionPos(_comando, ";")

                            EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & cadenaJSON)

                        ' Reprints the ticket of the latest traffic event through three reads.
                        ' They get the latest row, the ticket template enabled for this plaza and
                        ' that row's PagoID, and a reduced column set for the confirmation dialog.
                        ' Each failure exits before the insert.
                        Case 8
                            If _sesion.Aforo = "POS" Then
                                _consulta = "select * from aforoTemporal where Consecutivo In (Select Max(Consecutivo) as Consecutivo From aforoTemporal);"
                            Else
                                _consulta = "select * from aforo where Consecutivo In (Select Max(Consecutivo) as Consecutivo From Aforo);"
                            End If

                            Dim _ds As New DataSet
                            _ds = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                            If _conexionDatos.EsFuenteDatosValido(_ds) = False Then
                                MessageBox.Show("Datos no encontrados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If

                            ' PagoID from the latest event is placed inside quotes, so the Tickets
                            ' lookup matches it as text.
                            _consulta = "select * from Tickets where CasetaID=" & _sesion.CasetaID &
                                            " And TipoPagoID='" & _ds.Tables(0).Rows(0)("PagoID") & "' And ImprimeBoleto=1;"

                            Dim _ds1 As New DataSet
                            _ds1 = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                            If _conexionDatos.EsFuenteDatosValido(_ds1) = False Then
                                MessageBox.Show("No esta activado la impresión de Tickets.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If

                            If _sesion.Aforo = "POS" Then
                                _consulta = "Select Consecutivo,Secuencial,PagoID,FechaOperacion,HoraEvento" &
                                " from AforoTemporal where Consecutivo In (Select Max(Consecutivo) as Consecutivo From AforoTemporal);"
                            Else
                                _consulta = "Select Consecutivo,Secuencial,PagoID,FechaOperacion,HoraEvento" &
                                " from aforo where Consecutivo In (Select Max(Consecutivo) as Consecutivo From Aforo);"
                            End If

                            Dim _ds2 As New DataSet
                            _ds2 = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                            If _conexionDatos.EsFuenteDatosValido(_ds1) = False Then
                                MessageBox.Show("No esta activado la impresión de Tickets.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If

                            ' The reduced row set is shown for confirmation. Closing the dialog
                            ' without setting _imprimir cancels the reprint and records nothing.
                            Dim frmReImpresionTicket As New frmReImpresionTicket(_ds2)
                            frmReImpresionTicket.ShowDialog()

                            If frmReImpresionTicket._imprimir = False Then
                                MessageBox.Show("Proceso cancelado..", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If

                            ' The ticket fields come from the full row in _ds, not from the
                            ' reduced set shown in the dialog.
                            _ticktes.Cuerpo = _ds.Tables(0).Rows(0)("Cuerpo")
                            _ticktes.Secuencial = _ds.Tables(0).Rows(0)("Secuencial")
                            _ticktes.Folio = _ds.Tables(0).Rows(0)("Folio")
                            _ticktes.Fecha = _ds.Tables(0).Rows(0)("FechaOperacion")
                            _ticktes.Hora = _ds.Tables(0).Rows(0)("HoraEvento").ToString()
                            ' The printed total is the sum of the two amount columns of the latest
                            ' event.
                            _ticktes.Importe = _ds.Tables(0).Rows(0)("Importe_CR") + _ds.Tables(0).Rows(0)("ImporteEE_CR")
                            ' ValorIVA acts as a divisor that holds tax included. For example, an
                            ' Importe of 116 with a ValorIVA of 1.16 gives a subtotal of 100 and a
                            ' tax of 16.
                            Dim vSubtotal As Decimal = _ticktes.Importe / Convert.ToDouble(_sesion.ValorIVA)
                            Dim vIVA As Decimal = _ticktes.Importe - vSubtotal

                            ' "##,##0.00" groups thousands and keeps two decimals, so 1234.5
                            ' prints as "1,234.50".
                            _ticktes.SubTotal = vSubtotal.ToString("##,##0.00")
                            _ticktes.Iva = vIVA.ToString("##,##.00")
                            _ticktes.ImporteSinIva = 0

                            _ticktes.CarrilNacional = _sesion.CarrilNacional
                            _ticktes.CarrilID = _ds.Tables(0).Rows(0)("CarrilID")
                            _ticktes.VehiculoID_CR = _ds.Tables(0).Rows(0)("VehiculoID_CR") + _ds.Tables(0).Rows(0)("TipoVehiculo_CR")
                            _ticktes.VehiculoID_ECT = _ds.Tables(0).Rows(0)("VehiculoID_ECT") + _ds.Tables(0).Rows(0)("TipoVehiculo_ECT")
                            _ticktes.PagoID = _ds.Tables(0).Rows(0)("PagoID")
                            _ticktes.Tarjeta = _ds.Tables(0).Rows(0)("NumeroTarjeta")

                            ' A fixed marker in the observations field labels the printout as a
                            ' reprint.
                            _ticktes.Obervaciones = "*** REEIMPRESION ****"
                            _ticktes.FirmaElectronica = _ds.Tables(0).Rows(0)("CodigoFacturacion")
                            ' When the billing code is Nothing, the barcode falls back to an empty
                            ' string so the template still gets a value.
                            _ticktes.CodigoBarras = IIf(_ticktes.FirmaElectronica Is Nothing, "", _ticktes.FirmaElectronica)
                            _ticktes.DescVehiculo = ""
                            _ticktes.VehiculoID_EAP = String.Empty
                            _ticktes.Placas = _ds.Tables(0).Rows(0)("Placas")

                            _ticktes.TramoIDOrigen = _ds.Tables(0).Rows(0)("TramoIDOrigen")
                            _ticktes.TramoOrigen = ""
                            _ticktes.Residente = _ds.Tables(0).Rows(0)("Residente")

                            ' The ticket layout comes from the Tickets row. ImprimeBoleto is
                            ' checked again even though the query already asked for
                            ' ImprimeBoleto=1.
                            _cadenaBoleto = _ds1.Tables(0).Rows(0)("Ticket").ToString
                            Dim _imprimeHabilitado As Boolean = CBool(_ds1.Tables(0).Rows(0)("ImprimeBoleto"))
                            If _imprimeHabilitado = True Then
                                ImprimeBoleto(_cadenaBoleto, "", False)
                            End If

                            ' The CR value here is the UsuarioID stored on the reprinted event,
                            ' not the current session user.
                            _comando = "Reeimpresion Ticket ; Secuencial:" & _ticktes.Secuencial & "; Fecha:" & _ticktes.Fecha & ";" & _ticktes.Hora & "; PagoID:" & _ticktes.PagoID & ";CR:" & _ds.Tables(0).Rows(0)("UsuarioID").ToString().Trim()
                            _cadena5 = "Reeimpresion Ticket , Secuencial:" & _ticktes.Secuencial & ", Fecha:" & _ticktes.Fecha & "," & _ticktes.Hora & ", PagoID:" & _ticktes.PagoID & ",CR:" & _ds.Tables(0).Rows(0)("UsuarioID").ToString().Trim()

                            GenerarTitulacionDirecta(_cadena5)

                            GenerarTitulacionDirectaEclipse(_comando)

                            GenerarTitulacionConFoto(imagen)

                            EnviarTitulacionHikVisionPos(_comando, ";")


                        Case 9
                            ' Turns the tag-reading flag back on, after the start of the method
                            ' cleared it, and prompts the operator while clearing the previous tag
                            ' ID.
                            _consultaTag = True
                            txtEstatusNFC.Text = "Coloca el Tag en el Lector"
                            txtTagID.Text = ""

                        Case 10
                            MostrarTagManual(True)

                        Case 20
                            ' Marks this lane and body's solicitud rows as attended. The returned
                            ' exception is stored but not checked here, so the method goes on to
                            ' the insert either way.
                            _consulta = "Update solicitud SET Atendido=1 where CarrilID=" & _sesion.CarrilID & " And Cuerpo='" & _sesion.Cuerpo & "';"
                            _excepcion = _transaciones.Actualizar(_consulta)

                        Case 57
                            ' Same send sequence as TipoID 14 but without the barrier command, and
                            ' it also marks the lane as taken on screen.
                            _tipo = "Toma Caseta"

                            _cadena5 =
                            "Pza:" & _sesion.Caseta & ", ," & _tipo & "," & _formato.FechaSQL & " " & _formato.HoraSQL & ",Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() & ",Turno: " & _sesion.TurnoID & ",CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            _comando =
                            "Pza:" & _sesion.Caseta & "; ;" & _tipo & ";" & _formato.FechaSQL & " " & _formato.HoraSQL & ";Carril: " & _sesion.CarrilID.ToString.Trim() & _descripcionSentido.ToString.Trim() & ";Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            _tipo =
                            _tipo & "-" & _formato.FechaSQL & " " & _formato.HoraSQL & "-Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() &
                            "-Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.Trim() & "-" & _sesion.CRAbreviado
                            imagen1 = "NA"

                            _comandoApps = "Toma Caseta " & _sesion.CasetaID & " " & _sesion.CarrilID.ToString.Trim() & " Turno:" & _sesion.TurnoID & " " & _formato.FechaSQL & " " & _formato.HoraSQL & " CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado
                            cadenaCard = "Toma Caseta " & _sesion.CasetaID & "\n" & _sesion.CarrilID.ToString.Trim() & " Turno:" & _sesion.TurnoID & "\n" & _formato.FechaSQL & " " & _formato.HoraSQL & "\n CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            EnviarTitulacionHikVisionPos(_comando, ";")

                            EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & _comandoApps)

                            GenerarTitulacionDirecta(_cadena5)

                            GenerarTitulacionDirectaEclipse(_comando)

                            If Hilos.Insertador1Activo = True Then EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, cadenaCard)
                            If Hilos.Insertador2Activo = True Then EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, cadenaCard)

                            lblNuevoDisplay.Text = "Toma Caseta"
                            lblCasetaTomado.Text = "TOMA" & vbCrLf & "CASETA"
                            ' A red panel plus the two-line label mark the taken state; TipoID 58
                            ' turns it back to white and clears the label.
                            Dim _color As Color = Color.Red
                            PanelPantalla.BackColor = _color

                            ' Only for this display brand are three messages sent over serial, in
                            ' order, starting with "1", "2" and "3"; the third carries just a
                            ' space.
                            If _displayPos.Marca = "DISPLAYKZS" Then
                                Dim _mensaje As String = "1Toma"
                                Dim _mensaje1 As String = "2Caseta"
                                Dim _mensaje2 As String = "3 "
                                EnviarDatosDisplaySerial(_mensaje, False)
                                EnviarDatosDisplaySerial(_mensaje1, False)
                                EnviarDatosDisplaySerial(_mensaje2, False)
                            End If


                        Case 58
                            ' Undoes TipoID 57 on screen. Unlike 57, no card text is built and
                            ' neither endpoint send is made.
                            _tipo = "Libera Caseta"

                            _cadena5 =
                            "Pza:" & _sesion.Caseta & ", ," & _tipo & "," & _formato.FechaSQL & " " & _formato.HoraSQL & ",Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() & ",Turno: " & _sesion.TurnoID & ",CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            _comando =
                            "Pza:" & _sesion.Caseta & "; ;" & _tipo & ";" & _formato.FechaSQL & " " & _formato.HoraSQL & ";Carril: " & _sesion.CarrilID.ToString.Trim() & _descripcionSentido.ToString.Trim() & ";Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            _tipo =
                            _tipo & "-" & _formato.FechaSQL & " " & _formato.HoraSQL & "-Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() &
                            "-Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.Trim() & "-" & _sesion.CRAbreviado
                            imagen1 = "NA"

                            _comandoApps = "Libera Caseta " & _sesion.CasetaID & " " & _sesion.CarrilID.ToString.Trim() & " Turno:" & _sesion.TurnoID & " " & _formato.FechaSQL & " " & _formato.HoraSQL & " CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            EnviarTitulacionHikVisionPos(_comando, ";")

                            EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & _comandoApps)

                            GenerarTitulacionDirecta(_cadena5)

                            GenerarTitulacionDirectaEclipse(_comando)

                            lblNuevoDisplay.Text = "Libera Caseta"
                            Dim _color As Color = Color.White
                            PanelPantalla.BackColor = _color
                            lblCasetaTomado.Text = ""

                            If _displayPos.Marca = "DISPLAYKZS" Then
                                Dim _mensaje As String = "1Libera"
                                Dim _mensaje1 As String = "2Caseta"
                                Dim _mensaje2 As String = "3 "
                                EnviarDatosDisplaySerial(_mensaje, False)
                                EnviarDatosDisplaySerial(_mensaje1, False)
                                EnviarDatosDisplaySerial(_mensaje2, False)
                            End If


                        ' Any other TipoID records the dialog's own type text, sending it in
                        ' semicolon, comma and plain forms.
                        Case Else

                            Select Case _sesion.CasetaID
                                Case 32
                                    _descripcionSentido = "Maravatio"
                                Case 54
                                    _descripcionSentido = "Atlacomulco"

                                Case Else
                                    _descripcionSentido = _sesion.Cuerpo
                            End Select

                            _cadena5 =
                            "Pza:" & _sesion.Caseta & ", ," & _tipo & "," & _formato.FechaSQL & " " & _formato.HoraSQL & ",Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() & ",Turno: " & _sesion.TurnoID & ",CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            _comando =
                            "Pza:" & _sesion.Caseta & "; ;" & _tipo & ";" & _formato.FechaSQL & " " & _formato.HoraSQL & ";Carril: " & _sesion.CarrilID.ToString.Trim() & _descripcionSentido.ToString.Trim() & ";Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.Trim() & " " & _sesion.CRAbreviado

                            _tipo =
                              _tipo & "-" & _formato.FechaSQL & " " & _formato.HoraSQL & "-Carril: " & _sesion.CarrilID.ToString.Trim() & _sesion.Cuerpo.ToString.Trim() &
                              "-Turno: " & _sesion.TurnoID & ";CR:" & _sesion.UsuarioID.Trim() & "-" & _sesion.CRAbreviado

                            imagen1 = "NA"

                            ' _tipo already holds the dash form at this point, so the URL suffix
                            ' is a space followed by that whole text.
                            _comandoApps = " " & _tipo

                            EnviarTitulacionHikVisionPos(_comando, ";")

                            EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & _comandoApps)

                            GenerarTitulacionDirecta(_cadena5)

                            GenerarTitulacionDirectaEclipse(_comando)

                    End Select

                End If

                ' Only alarm IDs 22 and 23 set this to 1, and the value is stored in the Solicitud
                ' column.
                Dim _hayReporte As Byte = 0
                ' The blocks from here to the insert test the alarm ID, not TipoID, so they run
                ' after whatever TipoID branch ran above, or alone when the Alarma lookup failed.
                If _excentoID = 22 Or _excentoID = 23 Then
                    _hayReporte = 1
                End If

                If _excentoID = 65 Then
                    ' The authorization number must exist and read as a number above zero. Text
                    ' that does not convert makes CDbl throw, which the outer Catch shows.
                    If _numeroAutorizacion Is Nothing = True Then
                        MostrarExcepcion("Autorización incorrecta incorrectas.", 2)
                        Exit Sub
                    End If
                    If CDbl(_numeroAutorizacion.Trim()) <= 0 Then
                        MostrarExcepcion("Autorización incorrecta incorrectas.", 2)
                        Exit Sub
                    End If
                    ' The voucher request goes out only when the check returns "1"; otherwise the
                    ' method skips to clearing the number and recording the event.
                    If cpIntegraEMV.chkPp_Printer() = "1" Then

                        If User Is Nothing = True OrElse Pass Is Nothing = True Then
                            MostrarExcepcion("Credenciales TPV incorrectas.", 2)
                            Exit Sub
                        End If

                        ' Reprints the voucher of the stored authorization number with the form's
                        ' terminal credentials.
                        cpIntegraEMV.sndReimpresion(
                                    User,
                                    Pass,
                                    Company,
                                    Branch,
                                    Country,
                                    _numeroAutorizacion
                                    )

                        Dim vResponse As String = cpIntegraEMV.getRspDsResponse()
                        ' Only an "approved" response prints the returned voucher. Denied and any
                        ' other response both show the same message and exit without recording.
                        If vResponse = "approved" Then
                            Dim vVoucher As String = cpIntegraEMV.getRspVoucher()

                            cpIntegraEMV.dbgPrintVoucher(vVoucher)

                        ElseIf vResponse = "denied" Then
                            MostrarExcepcion("Credenciales TPV incorrectas.", 2)
                            Exit Sub
                        Else
                            MostrarExcepcion("Credenciales TPV incorrectas.", 2)
                            Exit Sub
                        End If
                    End If

                    ' Voucher and authorization number are cleared, so another reprint needs a new
                    ' number.
                    _voucher = ""
                    _numeroAutorizacion = ""

                    _tipo = "Reeimpresión voucher."
                End If


                If _excentoID = 69 Then
                    ' The query runs only when both reference and payment date are non-empty, with
                    ' the date re-formatted as dd/MM/yyyy. _tipo is not changed here, so the
                    ' stored description is the one built above.
                    If _referencia.Length > 0 And _fechaPago.Length > 0 Then

                        Dim consulta As String
                        consulta = cpIntegraEMV.sndConsulta(User, Pass, Company, Branch, Convert.ToDateTime(_fechaPago).ToString("dd/MM/yyyy"), _referencia)

                        ' The text returned by the query is shown to the operator, and both inputs
                        ' are then cleared so they are not reused.
                        MostrarExcepcion(consulta, 4)
                        _referencia = ""
                        _fechaPago = ""
                    End If
                End If


                If _excentoID = 66 Then

                    ' EsLoginValido is called and its result is not used here; the event is
                    ' recorded as a reconnection either way.
                    EsLoginValido()

                    _tipo = "Reeconexion TPV."
                End If

                If _excentoID = 67 Then

                    _tipo = "Apertura Exclusa."
                    ' IDs 67 and 68 drive the same BarreraPre relay with the open and the close
                    ' command, using the card's delay and its porIP setting.
                    ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoAbre, "BarreraPre", CInt(_tarjeta.Retardo), _tarjeta.porIP)

                End If

                If _excentoID = 68 Then

                    _tipo = "Cierra Exclusa."
                    ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoCierre, "BarreraPre", CInt(_tarjeta.Retardo), _tarjeta.porIP)
                End If

                ' Only _tipo has its single quotes doubled, so apostrophes in the description
                ' cannot end the SQL literal. UsuarioID is inserted without quotes and must
                ' therefore be numeric text. Enviado always starts at 0, and Folio takes imagen1.
                Dim _insercion As String =
                                  "Insert Into DetalleAlarma(Fecha, Hora, UsuarioID, cuerpo, CarrilID, CarrilNacional, alarmaID, CasetaID, descripcion,Enviado,Folio,TurnoID,Solicitud) " &
                                  "Values ('" & _formato.FechaSQL &
                                  "','" & _formato.HoraSQL &
                                  "'," & _sesion.UsuarioID.ToString.Trim() &
                                  ",'" & _sesion.Cuerpo &
                                  "'," & _sesion.CarrilID &
                                  "," & _sesion.CarrilNacional &
                                  "," & _excentoID &
                                  "," & _sesion.CasetaID &
                                  ",'" & Replace(_tipo, "'", "''") &
                                  "'," & 0 &
                                  ",'" & imagen1 &
                                  "'," & CInt(_sesion.TurnoID) &
                                  "," & _hayReporte & ");"

                ' Actualizar returns an exception instead of throwing. When it is not Nothing, its
                ' message is passed through _datosAviso to a modal notice.
                Dim _errorInsercion As Exception = _conexionDatos.Actualizar(_insercion)
                If _errorInsercion Is Nothing = False Then
                    _datosAviso.Mensaje = _errorInsercion.Message
                    _frmAviso = New frmAviso
                    _frmAviso.ShowDialog()
                End If

            End If

        Catch ex As Exception
            ' Any exception thrown in the body, including database, cast and device errors, is
            ' shown here and skips the remaining steps, including the insert.
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub

End Class
