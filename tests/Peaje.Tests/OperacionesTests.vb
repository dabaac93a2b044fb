Imports System.Windows.Forms
Imports Peaje

''' <summary>
''' Cash operations of the shift (withdrawal, initial float, arqueo) through the lane's
''' operation gateway, incidents and the bank terminal support.
''' </summary>
Public Class OperacionesTests

    ''' <summary>
    ''' A float left in the drawer refuses the next shift change (frmCorte), so the test's floats
    ''' count as withdrawn afterwards. Operaciones gives the cash operations stored since the case
    ''' began.
    ''' </summary>
    Private NotInheritable Class Caso
        Implements IDisposable

        ''' <summary>
        ''' The highest RetiroID stored before the case began, or 0 when the table is empty.
        ''' Operaciones returns only rows above it, so rows left by earlier tests or runs are never
        ''' counted.
        ''' </summary>
        Private ReadOnly _desde As Integer

        ''' <summary>
        ''' The sleep waits until the next second starts. At 250 ms past a second it waits 750 ms,
        ''' and at 0 ms it waits a full second. Because Using builds caso before carril, the lane
        ''' always opens in a new second.
        ''' </summary>
        Public Sub New()
            ' A shift opening is known by its second (HoraInicio): the case's lane opens in a later
            ' second than any lane before it.
            Threading.Thread.Sleep(1000 - Now.Millisecond)
            ' Floats left open by earlier tests or runs are marked withdrawn first, so none of
            ' them refuses this case's arqueo or shift change.
            FondosRetirados()
            ' Max over an empty table gives DBNull, which the next line turns into 0.
            Dim ultimo = Carril.Ejecutar("Select Max(RetiroID) From Operacion").Rows(0)(0)
            _desde = If(IsDBNull(ultimo), 0, CInt(ultimo))
        End Sub

        Public Function Operaciones(tipo As String) As DataTable
            ' Rows come newest first, so Rows(0) is the latest operation of that type. tipo and
            ' _desde are joined into the SQL text, and callers pass fixed type names such as
            ' RETIRO, FONDO or ARQUEO.
            Return Carril.Ejecutar("Select Importe, RetiroFondo, UsuarioID From Operacion Where TipoOperacion='" & tipo & "' And RetiroID>" & _desde & " Order By RetiroID Desc")
        End Function

        Private Shared Sub FondosRetirados()
            ' This marks every open float in the table, not only this case's. RETIRO and ARQUEO
            ' rows are left as they are.
            Carril.Ejecutar("Update Operacion Set RetiroFondo=1 Where TipoOperacion='FONDO' And RetiroFondo=0")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Runs even when an assertion fails. Using disposes in reverse order, so the lane is
            ' disposed before its floats are marked.
            FondosRetirados()
        End Sub
    End Class

    ''' <summary>The seed's supervisor authorises the operation (Carril.SolicitarAutorizacion).</summary>
    Private Shared Sub Autorizar(carril As Carril)
        ' The handler is registered before Operar, which is the step that opens frmLogin, so it
        ' answers that form with the supervisor of the seed.
        carril.AlAbrir("frmLogin", AddressOf Carril.AutorizarJefe)
    End Sub

    ''' <summary>Picks an option of frmOpciones.</summary>
    Private Shared Sub Opcion(carril As Carril, etiqueta As String)
        ' etiqueta is the name of the option's control, such as lblRetiro, lblFondo, lblArqueo or
        ' lblConfiguracion.
        carril.AlAbrir("frmOpciones", Sub(f) Pulsar(f, etiqueta))
    End Sub

    ''' <summary>
    ''' Answers frmRetiro with an amount (where the field is open) and a cashier; Aceptar when it is
    ''' enabled, and the form is left with Cerrar if still open. The form's texts go to estatus.
    ''' </summary>
    Private Shared Sub Capturar(carril As Carril, importe As String, usuario As String, password As String, Optional estatus As List(Of String) = Nothing)
        carril.AlAbrir("frmRetiro", Sub(f)
                                        Dim retiro = DirectCast(f, frmRetiro)
                                        ' When the amount field is locked, importe is ignored.
                                        ' With a float in the drawer, a withdrawal passed "1"
                                        ' stores 1000.
                                        If retiro.txtImporte.Enabled Then retiro.txtImporte.Text = importe
                                        retiro.txtID.Text = usuario
                                        retiro.txtPws.Text = password
                                        ' If Aceptar is disabled, nothing is submitted and the
                                        ' form is only closed below.
                                        If retiro.lblAceptar.Enabled Then Clic(retiro.lblAceptar)
                                        ' Records the authorization label and the status text
                                        ' after Aceptar, joined by "|", so a caller can look for a
                                        ' refusal in either.
                                        If estatus IsNot Nothing Then estatus.Add(retiro.lblautorizacion.Text & "|" & retiro.txtEstatus.Text)
                                        ' Closing with btnCerrar is how the lane sees a cancel;
                                        ' the other-cashier test expects "Cancelado" from it. Find
                                        ' searches child controls too, and (0) fails if the button
                                        ' is missing.
                                        If retiro.Visible Then DirectCast(retiro.Controls.Find("btnCerrar", True)(0), Button).PerformClick()
                                    End Sub)
    End Sub

    ''' <summary>The lane's Configuración button: the gateway of the supervised operations.</summary>
    Private Shared Sub Operar(carril As Carril)
        ' The handler is called by name with a Nothing sender. It opens frmLogin, frmOpciones and
        ' frmRetiro in turn, and the handlers registered beforehand answer each one.
        carril.Llamar("btnConfiguracion_Click", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Registers the three answers in the order the gateway opens its forms, then runs it. The
    ''' capture uses cashier 1001, the one who opened the shift.
    ''' </summary>
    Private Shared Sub Realizar(carril As Carril, etiqueta As String, importe As String)
        Autorizar(carril)
        Opcion(carril, etiqueta)
        Capturar(carril, importe, "1001", "1234")
        Operar(carril)
    End Sub

    <Fact>
    Public Sub RetiroGuardaLaOperacionEImprimeElComprobante()
        ' caso is built before the lane, so its wait and watermark come before the lane's shift
        ' opening.
        Using caso As New Caso(), carril As New Carril()
            Realizar(carril, "lblRetiro", "500")

            Dim filas = caso.Operaciones("RETIRO")
            ' Exactly one row after the watermark shows that the withdrawal was inserted once.
            Assert.Equal(1, filas.Rows.Count)
            Assert.Equal(500D, CDec(filas.Rows(0)("Importe")))
            Assert.Equal(1001, CInt(filas.Rows(0)("UsuarioID")))
            Assert.Contains("Pago: RET", carril.Forma.txtResultado.Text)
            Assert.Contains("Total: $500", carril.Forma.txtResultado.Text)
            Assert.Contains(carril.Avisos, Function(a) a.Contains("RETIRO de $: 500") AndAlso a.Contains("Realizado con éxito"))
            ' After the operation ends, the gateway button is enabled again for the next one.
            Assert.True(carril.Control("btnConfiguracion").Enabled)
            ' The reprint panel prints one copy and hides.
            Assert.True(carril.Forma.PanelReImprimir.Visible)
            Clic(carril.Forma.PicturePrinter)
            Assert.False(carril.Forma.PanelReImprimir.Visible)
            ' After the copy is printed, the ticket buffer is left empty.
            Assert.Equal("", CStr(carril.Campo("_cadenaBoleto")))
        End Using
    End Sub

    <Fact>
    Public Sub RetiroRechazaAOtroCajeroYSinAutorizacionNoSigue()
        Using caso As New Caso(), carril As New Carril()
            ' A cashier other than the shift's is refused by frmRetiro; leaving it cancels.
            Dim estatus As New List(Of String)
            Autorizar(carril)
            Opcion(carril, "lblRetiro")
            ' Cashier 2001 did not open the shift, so frmRetiro refuses the capture and Capturar
            ' then closes the form.
            Capturar(carril, "500", "2001", "4321", estatus)
            Operar(carril)
            ' Single also proves that frmRetiro opened exactly once.
            Assert.Contains("Debe ser el mismo usuario que inicio el Turno", estatus.Single())
            Assert.Contains(carril.Avisos, Function(a) a.Contains("No se realizó la operación. Causa: Cancelado"))

            ' A supervisor password that does not match keeps frmLogin open; cancelling it stops.
            carril.AlAbrir("frmLogin", Sub(f)
                                           Dim login = DirectCast(f, frmLogin)
                                           ' This id and password pair does not match, so
                                           ' lblEstatus holds the refusal when it is read.
                                           login.txtUsuario.Text = "2001"
                                           login.txtPassword.Text = "9999"
                                           login.btnAceptar.PerformClick()
                                           estatus.Add(login.lblEstatus.Text)
                                           ' A failed login keeps the form open, so Cancelar is
                                           ' what ends the request.
                                           login.btnCancelar.PerformClick()
                                       End Sub)
            Operar(carril)
            Assert.Contains("no es válida", estatus.Last())
            ' Without an authorization, the option list is empty and the gateway stops with this
            ' notice.
            Assert.Contains(carril.Avisos, Function(a) a.Contains("Imposible continuar. Lista vacía."))
            ' Neither attempt stored a withdrawal.
            Assert.Equal(0, caso.Operaciones("RETIRO").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub FondoInicialSeGuardaYSuRetiroLoMarcaRetirado()
        Using caso As New Caso(), carril As New Carril()
            Realizar(carril, "lblFondo", "1000")
            Dim fondo = caso.Operaciones("FONDO")
            Assert.Equal(1000D, CDec(fondo.Rows(0)("Importe")))
            ' False means the float is still in the drawer, which is the state the arqueo block
            ' below depends on.
            Assert.False(CBool(fondo.Rows(0)("RetiroFondo")))
            Assert.Contains("Pago: FON", carril.Forma.txtResultado.Text)
            Assert.Contains(carril.Avisos, Function(a) a.Contains("FONDO de $: 1000") AndAlso a.Contains("Realizado con éxito"))

            ' While the float is in the drawer an arqueo is refused.
            Dim estatus As New List(Of String)
            Autorizar(carril)
            Opcion(carril, "lblArqueo")
            ' The refusal happens inside frmRetiro itself; it is only seen through estatus.
            Capturar(carril, "0", "1001", "1234", estatus)
            Operar(carril)
            Assert.Contains("No se puede realizar el arqueo. Debe Retirar el Fondo Inicial.", estatus.Single())
            Assert.Equal(0, caso.Operaciones("ARQUEO").Rows.Count)

            ' A withdrawal then takes the float's amount (the field is locked) and marks it withdrawn.
            Realizar(carril, "lblRetiro", "1")
            ' The locked field held the float's 1000, so the 1 typed by Realizar was ignored.
            Assert.Equal(1000D, CDec(caso.Operaciones("RETIRO").Rows(0)("Importe")))
            Assert.True(CBool(caso.Operaciones("FONDO").Rows(0)("RetiroFondo")))
        End Using
    End Sub

    <Fact>
    Public Sub FondoEnCeroNoSeImprimeNiOfreceReimpresion()
        Using caso As New Caso(), carril As New Carril()
            Realizar(carril, "lblFondo", "0")
            ' A float of zero is still stored as a row.
            Assert.Equal(0D, CDec(caso.Operaciones("FONDO").Rows(0)("Importe")))
            ' Unlike the 500 withdrawal, a zero float leaves no reprint panel.
            Assert.False(carril.Forma.PanelReImprimir.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub RetiroForzadoDelFondoAntesDelCorteNoSePuedeCancelar()
        Using caso As New Caso(), carril As New Carril()
            ' This float of 400 stays in the drawer, and the forced withdrawal below must take it.
            Realizar(carril, "lblFondo", "400")
            ' cancelable starts True, so the assertion fails if frmRetiro never opens and sets it.
            Dim mensaje As String = Nothing, habilitadas As String = Nothing, cancelable As Boolean = True
            carril.AlAbrir("frmLogin", Sub(f)
                                           mensaje = DirectCast(f, frmLogin).lblMensaje.Text
                                           ' The prompt is read first, then the form is authorised
                                           ' with the same helper Autorizar uses.
                                           Carril.AutorizarJefe(f)
                                       End Sub)
            carril.AlAbrir("frmOpciones", Sub(f)
                                              ' Lists the enabled option labels in a fixed order;
                                              ' in the forced case only lblRetiro should remain.
                                              habilitadas = String.Join(",", {"lblRetiro", "lblFondo", "lblArqueo", "lblConfiguracion", "lblCerrar"}.Where(Function(n) f.Controls.Find(n, True)(0).Enabled))
                                              Pulsar(f, "lblRetiro")
                                          End Sub)
            carril.AlAbrir("frmRetiro", Sub(f)
                                            Dim retiro = DirectCast(f, frmRetiro)
                                            ' Read before Aceptar, while the form is still open.
                                            cancelable = retiro.Controls.Find("btnCerrar", True)(0).Enabled
                                            retiro.txtID.Text = "1001"
                                            retiro.txtPws.Text = "1234"
                                            ' No amount is typed, because the locked field already
                                            ' holds the float's 400.
                                            Clic(retiro.lblAceptar)
                                        End Sub)
            ' As the shift-end timer asks for it when the float is still in the drawer.
            Dim sesion = DirectCast(carril.Campo("_sesion"), Negocio.Entidades.Sesion)
            ' The test sets this flag on the lane's own session object, and the final assertion
            ' shows that the withdrawal clears it again.
            sesion.ForzarRetiro = True
            ' This message reaches frmLogin, and mensaje later holds its "Falta Retirar el Fondo
            ' Inicial" part.
            carril.Llamar("EjecutarOperacionCarril", "Imposible realizar corte. Carril: 1A Falta Retirar el Fondo Inicial.")

            Assert.Contains("Falta Retirar el Fondo Inicial", mensaje)
            Assert.Equal("lblRetiro", habilitadas)
            Assert.False(cancelable)
            Assert.Equal(400D, CDec(caso.Operaciones("RETIRO").Rows(0)("Importe")))
            Assert.True(CBool(caso.Operaciones("FONDO").Rows(0)("RetiroFondo")))
            Assert.Contains(carril.Avisos, Function(a) a.Contains("Favor de cortar el Ticket para Imprimir el retiro."))
            Assert.False(sesion.ForzarRetiro)
        End Using
    End Sub

    <Fact>
    Public Sub ReimpresionFondoMuestraElFondoDelTurnoYPideLaImpresora()
        Using caso As New Caso(), carril As New Carril()
            Realizar(carril, "lblFondo", "750")
            Dim importes As New List(Of Decimal)
            Autorizar(carril)
            ' lblConfiguracion leads to frmPrincipal. Its handler clicks the float-reprint button
            ' and then closes the form.
            Opcion(carril, "lblConfiguracion")
            carril.AlAbrir("frmPrincipal", Sub(f)
                                               DirectCast(f, frmPrincipal).btnRempresionFondo.PerformClick()
                                               f.Close()
                                           End Sub)
            carril.AlAbrir("frmReImpresionFondo", Sub(f)
                                                      Dim reimpresion = DirectCast(f, frmReImpresionFondo)
                                                      Dim grid = reimpresion.dgvLista
                                                      ' Every Importe in the grid is collected before the
                                                      ' click, so the check below does not depend on row
                                                      ' order.
                                                      importes.AddRange(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CDec(r.Cells("Importe").Value)))
                                                      ' Clicks the "btn" cell of the first row, which
                                                      ' starts the reprint.
                                                      PulsarCelda(reimpresion, grid, "dgvLista_CellClick", 0, "btn")
                                                      reimpresion.Close()
                                                  End Sub)
            Operar(carril)
            ' Contains rather than equality, because the list may hold other floats besides the
            ' 750.
            Assert.Contains(750D, importes)
            ' The printer port is not open on this machine: the reprint stops at the printer.
            Assert.Contains(carril.Avisos, Function(a) a.Contains("Impresora apagada, Favor de revisarlo"))
        End Using
    End Sub

    <Fact>
    Public Sub ArqueoImprimeElInformeYEmpiezaElCorte()
        Using caso As New Caso(), carril As New Carril()
            ' A 300 withdrawal of this opening, which should appear in the arqueo report.
            Realizar(carril, "lblRetiro", "300")
            ' A withdrawal of an earlier opening of the same shift, counted at that opening's cut.
            Dim sesion = DirectCast(carril.Campo("_sesion"), Negocio.Entidades.Sesion)
            ' The 999 row has the session's date and turn but HoraInicio 00:00:01, earlier than
            ' any opening the case starts. That places it in an earlier opening of the same shift.
            Carril.Ejecutar("Insert Into Operacion (CasetaID, TramoID, UsuarioID, CarrilID, Cuerpo, TurnoID, FechaOperacion, FechaTurno, HoraInicio, Importe, " &
                            "TipoMoneda, TipoOperacion, RetiroFondo) Values (1, 1, 1001, 1, 'A', " & sesion.TurnoID & ", '" & sesion.FechaOperacion.ToString("yyyy-MM-dd") &
                            "', '" & sesion.FechaOperacion.ToString("yyyy-MM-dd") & "', '00:00:01', 999, 'MXN', 'RETIRO', 0)")
            Try
                ' Read before the arqueo, because the cut closes this row and a new one follows,
                ' so Max taken afterwards would point to the next shift.
                Dim turno = CInt(Carril.Ejecutar("Select Max(DetalleTurnoID) From DetalleTurno").Rows(0)(0))
                Dim informe As String = Nothing
                carril.AlAbrir("frmAviso", Sub(f)
                                               ' Only the notice asking to cut the ticket marks the
                                               ' moment the report sits in txtResultado. Every
                                               ' frmAviso is closed so none of them holds up the
                                               ' flow.
                                               If DirectCast(f, frmAviso).txtMensaje.Text.StartsWith("Favor de cortar el Ticket") Then informe = carril.Forma.txtResultado.Text
                                               f.Close()
                                           End Sub)
                ' 2500 is the counted cash, stored as the ARQUEO amount.
                Realizar(carril, "lblArqueo", "2500")

                Assert.Equal(2500D, CDec(caso.Operaciones("ARQUEO").Rows(0)("Importe")))
                ' The printed report holds the cash operations of this opening only.
                Assert.StartsWith("ARQUEO", informe.Trim())
                ' Count 1 and 300.00. Had the 999 row of the earlier opening been included, this
                ' would read 2 and 1299.00.
                Assert.Matches("RETIRO +1 +300\.00", informe)
                Assert.Matches("ARQUEO +1 +2500\.00", informe)
                ' Then the cut: the shift of the arqueo is closed (and the harness opens the next one).
                Assert.True(CBool(Carril.Ejecutar("Select Cerrado From DetalleTurno Where DetalleTurnoID=" & turno).Rows(0)(0)))
            Finally
                ' Removes the inserted row even when an assertion fails, matching it by its hour
                ' and amount.
                Carril.Ejecutar("Delete From Operacion Where HoraInicio='00:00:01' And Importe=999")
            End Try
        End Using
    End Sub

#Region "Incidencias, terminal bancaria"

    Private Shared Function AlarmasDesde(consecutivo As Integer, alarmaID As Integer) As List(Of DataRow)
        ' Alarm rows of one AlarmaID above a Consecutivo mark, oldest first. Callers pass the mark
        ' taken with Ultimo before they act.
        Return Carril.Ejecutar("Select * From DetalleAlarma Where Consecutivo>" & consecutivo & " And AlarmaID=" & alarmaID & " Order By Consecutivo").Rows.Cast(Of DataRow)().ToList()
    End Function

    <Fact>
    Public Sub IncidenciaSeGuardaConElUltimoCruceYElNombreDeLaFoto()
        ' Taken before anything is inserted, so Finally removes only the crossings this test adds.
        Dim cruce = Ultimo("AforoTemporal")
        Using caso As New Caso(), carril As New Carril()
            Try
                Dim alarmas = Ultimo("DetalleAlarma")
                ' Leaving the picker records nothing.
                carril.AlAbrir("frmIncidencias", Sub(f) DirectCast(f, frmIncidencias).btnCancelar.PerformClick())
                DirectCast(carril.Control("btnIncidencias"), Button).PerformClick()
                ' An unchanged mark shows that cancelling the picker stored no alarm.
                Assert.Equal(alarmas, Ultimo("DetalleAlarma"))

                ' A crossing with Secuencial 77, vehicle T01, class A and payment NOR. The
                ' incident text below is built from this latest crossing.
                Carril.Ejecutar("Insert Into AforoTemporal (CasetaID, FechaOperacion, TurnoID, HoraEvento, CarrilID, Cuerpo, Secuencial, Folio, VehiculoID_CR, " &
                                "TipoVehiculo_CR, Importe_CR, ImporteEE_CR, PagoID, UsuarioID, Fecha) Values (1, '2026-01-02', 1, '10:00:00', 1, 'A', 77, 77, " &
                                "'T01', 'A', 50, 0, 'NOR', 1001, '2026-01-02 10:00:00')")
                ' Alarm 20 comes with a photo name: 14 digits, then the lane 1A, then ".jpg".
                RegistrarIncidencia(carril, 20)
                Dim fila = AlarmasDesde(alarmas, 20).Single()
                Assert.StartsWith("INCIDENCIA EN CARRIL-Evento:77; Clase:T01A NOR-", CStr(fila("Descripcion")))
                Assert.Contains("Carril: 1A-Turno: ", CStr(fila("Descripcion")))
                Assert.Matches("^\d{14}1A\.jpg$", CStr(fila("Folio")))
                Assert.Equal(1001, CInt(fila("UsuarioID")))
                Assert.Equal(0, CInt(fila("Solicitud")))

                ' A plain record (TipoID 0) keeps its text and no photo; 22 and 23 ask for a report.
                Carril.Ejecutar("Insert Into Alarma (AlarmaID, TipoID, Descripcion) Values (22, 0, 'FALLA DE CARRIL')")
                ' Alarm 22 is added to the catalogue only for this case and is deleted in Finally.
                RegistrarIncidencia(carril, 22)
                fila = AlarmasDesde(alarmas, 22).Single()
                Assert.StartsWith("FALLA DE CARRIL-", CStr(fila("Descripcion")))
                Assert.Equal("NA", CStr(fila("Folio")))
                Assert.Equal(1, CInt(fila("Solicitud")))
            Finally
                ' Cleanup runs even if the test fails before alarm 22 exists; deleting a missing
                ' row is harmless.
                Carril.Ejecutar("Delete From Alarma Where AlarmaID=22")
                Carril.Ejecutar("Delete From AforoTemporal Where Consecutivo>" & cruce)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BoletoDePruebaSeImprimeYSeGuarda()
        ' Inserted outside Using, so Finally deletes it only after the lane is disposed.
        Carril.Ejecutar("Insert Into Alarma (AlarmaID, TipoID, Descripcion) Values (90, 4, 'BOLETO DE PRUEBA')")
        Try
            Using caso As New Caso(), carril As New Carril()
                Dim alarmas = Ultimo("DetalleAlarma")
                RegistrarIncidencia(carril, 90)
                ' The ticket begins with its title and then the booth line from the seed.
                Assert.StartsWith("BOLETO PRUEBA" & vbNewLine & "Pza: 1 Plaza Uno", carril.Forma.txtResultado.Text)
                Assert.Matches("CR:1001 ANA +CAJERA", carril.Forma.txtResultado.Text)
                Dim fila = AlarmasDesde(alarmas, 90).Single()
                ' The same print is also stored as the alarm row's description.
                Assert.StartsWith("BOLETO PRUEBA", CStr(fila("Descripcion")))
            End Using
        Finally
            Carril.Ejecutar("Delete From Alarma Where AlarmaID=90")
        End Try
    End Sub

    ''' <summary>The bank terminal's status row (EstadoDispositivos ID 20), added for the case.</summary>
    Private Shared Function EstadoTPV() As String
        ' Rows(0) fails when row 20 is absent, so this is only called inside the test that inserts
        ' it.
        Dim fila = Carril.Ejecutar("Select Estatus, AlarmaID From EstadoDispositivos Where ID=20").Rows(0)
        ' The inserted row reads "/0" until the lane writes its status.
        Return CStr(fila("Estatus")) & "/" & CStr(fila("AlarmaID"))
    End Function

    <Fact>
    Public Sub TerminalBancariaSinUsuarioQuedaFueraDeLineaYSeReconectaConEl()
        ' An empty status with alarm 0 gives the "/0" that the wait below is waiting to leave.
        Carril.Ejecutar("Insert Into EstadoDispositivos (ID, Dispositivo, Estatus, AlarmaID, Fecha) Values (20, 'TPV', '', 0, '2026-01-02 10:00:00')")
        Try
            Using caso As New Caso(), carril As New Carril()
                ' The start-up login thread: the configuration names no terminal user.
                EsperarHasta(Function() EstadoTPV() <> "/0")
                ' With no user, the login stores NOTOK with alarm 60 and the label turns red.
                Assert.Equal("NOTOK/60", EstadoTPV())
                Assert.Equal(Drawing.Color.Red, carril.Forma.lblTPV.BackColor)

                ' Reconnection (incident 66) once the lane has the terminal's user and password.
                Dim ini = DirectCast(carril.Campo("_iniLog"), Negocio.Entidades.Ini)
                ' Set on the lane's Ini object, where the reconnection incident reads them.
                ini.UsuarioTPV = "carril1"
                ini.PasswordTPV = "clave1"
                Dim alarmas = Ultimo("DetalleAlarma")
                RegistrarIncidencia(carril, 66)
                ' A successful reconnection writes OK with alarm 59.
                Assert.Equal("OK/59", EstadoTPV())
                Assert.Equal(Drawing.Color.Green, carril.Forma.lblTPV.BackColor)
                Assert.Equal("Reeconexion TPV.", CStr(AlarmasDesde(alarmas, 66).Single()("Descripcion")))
            End Using
        Finally
            Carril.Ejecutar("Delete From EstadoDispositivos Where ID=20")
        End Try
    End Sub

    <Fact>
    Public Sub ReimpresionDeVoucherImprimeSoloElAprobado()
        Using caso As New Caso(), carril As New Carril()
            ' As a card payment leaves the lane: its authorization, and the terminal's user in Program.
            Program.User = "carril1"
            Program.Pass = "clave1"
            ' The authorization to reprint. The last assertion shows it is emptied after an
            ' approved reprint.
            carril.Fijar("_numeroAutorizacion", "654321")
            Dim alarmas = Ultimo("DetalleAlarma")

            ' The bank declines: nothing is printed or recorded.
            RegistrarIncidencia(carril, 65)
            ' A decline shows the credentials notice and stores no alarm 65 row.
            Assert.Contains(carril.Avisos, Function(a) a.Contains("Credenciales TPV incorrectas."))
            Assert.Empty(AlarmasDesde(alarmas, 65))

            ' The next terminal operation is approved for 654321, so the second attempt prints the
            ' voucher.
            Program.cpIntegraEMV.AprobarSiguienteOperacion("654321")
            RegistrarIncidencia(carril, 65)
            ' The printed voucher carries the authorization number set above.
            Assert.Contains("AUTORIZACION 654321", Program.cpIntegraEMV.VoucherImpreso)
            Assert.Equal("Reeimpresión voucher.", CStr(AlarmasDesde(alarmas, 65).Single()("Descripcion")))
            ' Emptied only after the approved reprint, since the declined attempt left it in
            ' place.
            Assert.Equal("", CStr(carril.Campo("_numeroAutorizacion")))
        End Using
    End Sub

    <Fact>
    Public Sub ConsultaDeTransaccionMuestraLaRespuestaDelBanco()
        ' Taken outside Using, so Finally can delete this test's alarm 69 rows.
        Dim alarmas = Ultimo("DetalleAlarma")
        Try
            Using caso As New Caso(), carril As New Carril()
                ' As a card payment leaves the lane: its reference and payment date.
                carril.Fijar("_referencia", "REF123")
                carril.Fijar("_fechaPago", "2026-01-02 10:00:00")
                ' With no bank operation for that reference, the notice names the reference and
                ' the payment date, shown as day/month/year.
                RegistrarIncidencia(carril, 69)
                Assert.Contains(carril.Avisos, Function(a) a.Contains("Sin operaciones con referencia REF123 el 02/01/2026"))
                ' The reference is cleared after the query, even though nothing was found.
                Assert.Equal("", CStr(carril.Campo("_referencia")))
                ' The query stores exactly one alarm 69 row.
                Assert.Single(AlarmasDesde(alarmas, 69))
            End Using
        Finally
            ' Alarm 69 is also the booth-taken incident of the catalogue: the lane is released again.
            Carril.Ejecutar("Delete From DetalleAlarma Where AlarmaID=69 And Consecutivo>" & alarmas)
        End Try
    End Sub

#End Region

End Class
