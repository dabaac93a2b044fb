Imports System.Windows.Forms
Imports Peaje

''' <summary>
''' Charging a vehicle: by class through frmPago, the detected vehicle on PRE lanes in
''' cash or another payment type, exempt, resident, bank card, evader, erroneous detection,
''' manual classification, reclassification, the console keypad and the ticket reprint.
''' </summary>
Public Class CobroTests

#Region "Ayudas"

    ''' <summary>
    ''' Returns the rows of the named crossing table whose Consecutivo is above the mark, in
    ''' Consecutivo order. A case takes the mark with Ultimo before acting, so it reads only the
    ''' crossings it recorded, and Single() then asserts there is exactly one. Every caller passes
    ''' either "Aforo" or "AforoTemporal".
    ''' </summary>
    Private Shared Function CrucesDesde(tabla As String, consecutivo As Integer) As List(Of DataRow)
        Return Carril.Ejecutar("Select * From " & tabla & " Where Consecutivo>" & consecutivo & " Order By Consecutivo").Rows.Cast(Of DataRow)().ToList()
    End Function

    ''' <summary>
    ''' Runs a case on a lane set up by the given SQL, started with its shift opened by the seed's
    ''' cashier, then puts the rows back and removes the crossings it recorded. The lane is linked
    ''' to the given devices and drops its links before they go.
    ''' </summary>
    Private Shared Sub EnCarril(preparar As String, restaurar As String, prueba As Action(Of Carril), ParamArray equipos() As Equipo)
        ' Both marks are taken before the preparing SQL runs. The cleanup in the outer Finally
        ' deletes every crossing above them, including any the setup itself records. For example,
        ' if Ultimo("Aforo") is 120, crossings 121 and up are removed.
        Dim aforo = Ultimo("Aforo"), aforoTemporal = Ultimo("AforoTemporal")
        ' The preparing SQL runs first, then each device's Activar statement in the order the
        ' devices were passed. Empty statements are filtered out, so a case passes "" when it
        ' needs no setup and a device may have no activation SQL.
        For Each consulta In {preparar}.Concat(equipos.Select(Function(e) e.Activar)).Where(Function(q) q <> "")
            Carril.Ejecutar(consulta)
        Next
        ' The outer Try covers both a failing constructor and a failing case, so the tables are
        ' cleaned and the devices released either way.
        Try
            Using carril As New Carril()
                ' The inner Finally runs even when an assertion in prueba throws. Both sockets of
                ' the lane's form are disconnected before Using disposes the lane and before the
                ' outer Finally disposes the devices.
                Try
                    prueba(carril)
                Finally
                    carril.Forma._socketTarjeta.Desconectar()
                    carril.Forma._socketImpresora.Desconectar()
                End Try
            End Using
        Finally
            ' Both crossing tables are cleaned in one statement against the marks taken on entry,
            ' whichever table the case wrote to.
            Carril.Ejecutar("Delete From Aforo Where Consecutivo>" & aforo & "; Delete From AforoTemporal Where Consecutivo>" & aforoTemporal)
            ' This mirrors the setup order: the restoring SQL runs first, then each device's
            ' Desactivar statement, again skipping empty ones.
            For Each consulta In {restaurar}.Concat(equipos.Select(Function(e) e.Desactivar)).Where(Function(q) q <> "")
                Carril.Ejecutar(consulta)
            Next
            ' Devices are disposed last, after their deactivation SQL has run and the lane has
            ' dropped its sockets.
            For Each equipo In equipos
                equipo.Dispose()
            Next
        End Try
    End Sub

#End Region

#Region "Cobro por clase"

    ''' <summary>
    ''' Class charging in MODAL operation. The frmPago handler is registered before the class click
    ''' that opens the form, so it can press Pagar as soon as the form appears. The case then checks
    ''' the crossing, the folio, the ticket and the relays.
    ''' </summary>
    <Fact>
    Public Sub CobroPorClaseImprimeAbreLaBarreraYGuardaElCruce()
        Dim impresora = Equipo.Impresora(), tarjeta = Equipo.Tarjeta()
        EnCarril("Update Carril Set Operacion='MODAL'", "Update Carril Set Operacion='NORMAL'",
                 Sub(carril)
                     Dim aforo = Ultimo("AforoTemporal")
                     ' The folio is read before charging. The crossing must carry the next number,
                     ' and the Folio row for OperacionID 1 must advance to it; for example, a
                     ' folio of 40 expects 41 in both places.
                     Dim folio = CInt(Valor("Select Folio From Folio Where OperacionID=1"))
                     carril.AlAbrir("frmPago", Sub(f) Clic(DirectCast(f, frmPago).lblPagar))
                     Clic(carril.Forma.lblAuto)
                     Dim cruce = CrucesDesde("AforoTemporal", aforo).Single()
                     Assert.Equal("T01", cruce("VehiculoID_CR"))
                     Assert.Equal("A", cruce("TipoVehiculo_CR"))
                     Assert.Equal("NOR", cruce("PagoID"))
                     Assert.Equal(50D, CDec(cruce("Importe_CR")))
                     Assert.Equal(folio + 1, CInt(cruce("Folio")))
                     Assert.Equal(folio + 1, CInt(Valor("Select Folio From Folio Where OperacionID=1")))
                     ' The ticket text is read from the printer device through the cut sequence,
                     ' then checked for the class and the total.
                     Dim boleto = impresora.Esperar(Equipo.Corte)
                     Assert.Contains("Clase: T01A", boleto)
                     Assert.Contains("Total: $50.00", boleto)
                     ' Barrier up (relay 1) and green light (relay 5).
                     Dim relevadores = tarjeta.Esperar("R51")
                     Assert.Contains("R11", relevadores)
                     Assert.Contains("R51", relevadores)
                 End Sub, impresora, tarjeta)
    End Sub

    ''' <summary>Excess light axles allowed for cash (the DetalleTipoPago row of class 'L').</summary>
    Private Const AgregarEjesLigeros As String = "Insert Into DetalleTipoPago (CasetaID, TipoPagoID, VehiculoID, Activo) Values (1, 'NOR', 'L', 1)"
    ''' <summary>
    ''' Removes every DetalleTipoPago row of class L, whatever its payment type.
    ''' </summary>
    Private Const QuitarEjesLigeros As String = "Delete From DetalleTipoPago Where VehiculoID='L'"

    ''' <summary>
    ''' Two presses of lblMas add two light axles. The class and fare labels are captured before
    ''' paying, while frmPago still shows them. The crossing still records CantidadEje_CR as 2,
    ''' although ImporteEE_CR holds a single axle's 25.
    ''' </summary>
    <Fact>
    Public Sub CobroPorClaseConEjesExcedentesCobraElEjeLigeroUnaVez()
        EnCarril(AgregarEjesLigeros, QuitarEjesLigeros,
                 Sub(carril)
                     Dim aforo = Ultimo("AforoTemporal")
                     Dim marcado As String = Nothing
                     carril.AlAbrir("frmPago", Sub(f)
                                                   Dim pago = DirectCast(f, frmPago)
                                                   Clic(pago.lblMas)
                                                   Clic(pago.lblMas)
                                                   marcado = pago.lblVehiculo.Text & " " & pago.lblTarifa.Text
                                                   Clic(pago.lblPagar)
                                               End Sub)
                     Clic(carril.Forma.lblAuto)
                     ' Without CobrarEEL the light axles are charged as one: 50 + 25.
                     Assert.Equal("T01L02A $ 75.00", marcado)
                     Dim cruce = CrucesDesde("AforoTemporal", aforo).Single()
                     Assert.Equal("T01L02", cruce("VehiculoID_CR"))
                     Assert.Equal(2, CInt(cruce("CantidadEje_CR")))
                     Assert.Equal(25D, CDec(cruce("ImporteEE_CR")))
                 End Sub)
    End Sub

    ''' <summary>
    ''' With the caseta type set to PLB, one extra axle paid in cash is refused. The status text is
    ''' captured and the form is cancelled, so no crossing may be recorded.
    ''' </summary>
    <Fact>
    Public Sub CobroPorClaseEnEfectivoRechazaElRemolqueEnCasetaPLB()
        ' Setup and restore each join two statements with "; ", and Ejecutar runs them as one
        ' batch.
        EnCarril(AgregarEjesLigeros & "; Update Carril Set TipoTXT='PLB'", QuitarEjesLigeros & "; Update Carril Set TipoTXT=''",
                 Sub(carril)
                     Dim aforo = Ultimo("AforoTemporal")
                     Dim estatus As String = Nothing
                     carril.AlAbrir("frmPago", Sub(f)
                                                   Dim pago = DirectCast(f, frmPago)
                                                   Clic(pago.lblMas)
                                                   Clic(pago.lblPagar)
                                                   estatus = pago.lblEstatus.Text
                                                   Clic(pago.lblCancelar)
                                               End Sub)
                     Clic(carril.Forma.lblAuto)
                     Assert.Equal("Marcación no Válida. Vehículo con Remolque marque la opción CRE.", estatus)
                     Assert.Empty(CrucesDesde("AforoTemporal", aforo))
                 End Sub)
    End Sub

#End Region

#Region "Cobro PRE en efectivo"

    ''' <summary>A lane that pre-classifies (Aforo PRE) with an empty queue; put back as a POS lane.</summary>
    Private Const CarrilPre As String = "Update Carril Set Aforo='PRE'; Delete From DetectadosPRE"
    ''' <summary>
    ''' The restoring SQL also empties DetectadosPRE, so vehicles a case left queued do not carry
    ''' into the next case.
    ''' </summary>
    Private Const CarrilPos As String = "Update Carril Set Aforo='POS'; Delete From DetectadosPRE"

    ''' <summary>Queues a detected vehicle as the floor classifier does, past the 5-s guard after the last payment.</summary>
    Private Shared Sub Detectar(carril As Carril, vehiculo As String)
        ' Queues the vehicle code through the lane's own InsertarDetectadosPRE method, the same
        ' path the floor classifier takes.
        carril.Llamar("InsertarDetectadosPRE", vehiculo)
        ' Moving the last-payment time 10 s into the past puts the next payment click outside the
        ' guard, so it is not refused as too soon.
        carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
    End Sub

    ''' <summary>
    ''' The queue is first in, first out. T02C, queued first, is shown and charged at 90, T01A moves
    ''' to the head, and one row remains in DetectadosPRE.
    ''' </summary>
    <Fact>
    Public Sub CobroPreEnEfectivoCobraLaCabezaDeLaColaEImprime()
        Dim impresora = Equipo.Impresora()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T02C")
                     Detectar(carril, "T01A")
                     Assert.Equal("T02C", carril.Forma.lblVehiculoPRE.Text)
                     Clic(carril.Forma.PictureVehiculoDetectado)
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("T02", cruce("VehiculoID_CR"))
                     Assert.Equal("C", cruce("TipoVehiculo_CR"))
                     Assert.Equal("NOR", cruce("PagoID"))
                     Assert.Equal(90D, CDec(cruce("Importe_CR")))
                     ' The queue advances to the next vehicle.
                     Assert.Equal("T01A", carril.Forma.lblVehiculoPRE.Text)
                     Assert.Equal(1, CInt(Valor("Select Count(*) From DetectadosPRE")))
                     Dim boleto = impresora.Esperar(Equipo.Corte)
                     Assert.Contains("Clase: T02C", boleto)
                     Assert.Contains("Total: $90.00", boleto)
                 End Sub, impresora)
    End Sub

    ''' <summary>
    ''' ConAsistente=1 shows the bill panel. Pressing the 100 bill on a T01A at 50 opens
    ''' frmConfirmacionPago with fare, tendered amount and change 50.00. Accepting it records a NOR
    ''' crossing.
    ''' </summary>
    <Fact>
    Public Sub CobroPreConBilleteConfirmaElCambio()
        EnCarril(CarrilPre & "; Update Plazas Set ConAsistente=1", CarrilPos & "; Update Plazas Set ConAsistente=0",
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Assert.True(carril.Forma.PanelBilletes.Visible)
                     Detectar(carril, "T01A")
                     Dim cambio As String = Nothing
                     carril.AlAbrir("frmConfirmacionPago", Sub(f)
                                                              Dim confirmacion = DirectCast(f, frmConfirmacionPago)
                                                              cambio = confirmacion.lblCobrar.Text & "/" & confirmacion.lblPagar.Text & "/" & confirmacion.lblCambio.Text
                                                              confirmacion.btnAceptar.PerformClick()
                                                          End Sub)
                     Clic(carril.Forma.Picture100)
                     Assert.Equal("50.00/100/50.00", cambio)
                     Assert.Equal("NOR", CrucesDesde("Aforo", aforo).Single()("PagoID"))
                 End Sub)
    End Sub

    ''' <summary>
    ''' A 50 bill against the 90.00 fare of T02C is refused with a notice. The last-payment time is
    ''' then set to now, so the following click falls inside the guard: nothing is recorded and the
    ''' vehicle stays queued.
    ''' </summary>
    <Fact>
    Public Sub CobroPreRechazaBilleteMenorYPulsacionDentroDeCincoSegundos()
        EnCarril(CarrilPre & "; Update Plazas Set ConAsistente=1", CarrilPos & "; Update Plazas Set ConAsistente=0",
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T02C")
                     Clic(carril.Forma.Picture50)
                     Assert.Contains("frmAviso: Billete seleccionado:50 es menor a la tarifa marcado: 90.00", carril.Avisos)
                     carril.Fijar("_ultimoPago", Now)
                     Clic(carril.Forma.PictureVehiculoDetectado)
                     Assert.Empty(CrucesDesde("Aforo", aforo))
                     Assert.Equal(1, CInt(Valor("Select Count(*) From DetectadosPRE")))
                 End Sub)
    End Sub

#End Region

#Region "Otros tipos de pago PRE"

    ''' <summary>
    ''' A payment type the seed lacks (RPI, EXE, CRE, TDD, VSO ...), made chargeable on every class
    ''' at the fares of NOR, with its own ticket: the SQL that adds it and the SQL that removes it.
    ''' </summary>
    Private Shared Function AgregarTipoPago(tipo As String, Optional solicitarDatos As Boolean = False) As String
        ' Builds one batch for the new type. It adds the TipoPago row, enables the type for every
        ' Vehiculo and every ModoOperacion, and copies each NOR Tarifa and Tickets row under the
        ' new TipoPagoID. Because fares are copied, a T01A charged under the new type costs the
        ' same 50 as in cash. solicitarDatos becomes the SolicitarDatos column as 1 or 0, which
        ' makes the lane ask for the exempt agency and plate (VSO) or the resident keypad (RPI).
        Return "Insert Into TipoPago (TipoPagoID, CasetaID, Tipo, EsMarcacion) Values ('" & tipo & "', 1, '" & tipo & "', 1); " &
            "Insert Into DetalleTipoPago (CasetaID, TipoPagoID, VehiculoID, Activo) Select 1, '" & tipo & "', VehiculoID, 1 From Vehiculo; " &
            "Insert Into ModoOperacionDetalle (CasetaID, TipoPagoID, OperacionID, Activo) Select 1, '" & tipo & "', OperacionID, 1 From ModoOperacion; " &
            "Insert Into Tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo, Enproceso, MEE) " &
            "Select CasetaID, TramoID, '" & tipo & "', VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo, Enproceso, MEE From Tarifa Where TipoPagoID='NOR'; " &
            "Insert Into Tickets (CasetaID, TipoPagoID, GeneraFolio, ImprimeBoleto, AbreBarrera, Ticket, Titulacion, TitulacionAlterna, SolicitarDatos) " &
            "Select CasetaID, '" & tipo & "', GeneraFolio, ImprimeBoleto, AbreBarrera, Ticket, Titulacion, TitulacionAlterna, " & If(solicitarDatos, 1, 0) & " From Tickets Where TipoPagoID='NOR'"
    End Function

    Private Shared Function QuitarTipoPago(tipo As String) As String
        ' Undoes AgregarTipoPago table by table. For "RPI" it yields "Delete From TipoPago Where
        ' TipoPagoID='RPI'; Delete From DetalleTipoPago Where TipoPagoID='RPI'; …" and so on for
        ' the five tables.
        Return String.Join("; ", {"TipoPago", "DetalleTipoPago", "ModoOperacionDetalle", "Tarifa", "Tickets"}.Select(Function(t) "Delete From " & t & " Where TipoPagoID='" & tipo & "'"))
    End Function

    ''' <summary>The payment button CrearBotonesPago built for a type on the PRE panel.</summary>
    Private Shared Function BotonPago(carril As Carril, tipo As String) As Button
        ' Buttons are matched by Name equal to the TipoPagoID. Single makes the case fail if the
        ' button is missing or appears twice.
        Return carril.Forma.PanelPagoPre.Controls.OfType(Of Button)().Single(Function(b) b.Name = tipo)
    End Function

    <Fact>
    Public Sub BotonesDePagoPreSeCreanPorModoYCobranElTipoElegido()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     ' Button names are kept only when they are payment types of the seed, so
                     ' other buttons on the panel do not affect the comparison. The names are
                     ' sorted before comparing.
                     Dim tipos = Carril.Ejecutar("Select TipoPagoID From TipoPago").Rows.Cast(Of DataRow)().Select(Function(f) CStr(f(0))).ToList()
                     ' Cash, reversal, rejected, detection and manual never get a button.
                     Assert.Equal({"ELU", "IAV", "RSP", "TDC", "VSC"}, carril.Forma.PanelPagoPre.Controls.OfType(Of Button)().Select(Function(b) b.Name).Where(Function(n) tipos.Contains(n)).OrderBy(Function(n) n))
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T03C")
                     ' Pressing ELU charges the head of the queue (T03C) as an evader with class
                     ' T03, and the queue is left empty.
                     BotonPago(carril, "ELU").PerformClick()
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("ELU", cruce("PagoID"))
                     Assert.Equal("T03", cruce("VehiculoID_CR"))
                     Assert.Equal(0, CInt(Valor("Select Count(*) From DetectadosPRE")))
                 End Sub)
    End Sub

    ''' <summary>
    ''' With MostrarBotonELU=0, only the ELU button is missing; IAV is still built.
    ''' </summary>
    <Fact>
    Public Sub BotonEludidoSeOcultaSiLaPlazaNoLoMuestra()
        EnCarril(CarrilPre & "; Update Plazas Set MostrarBotonELU=0", CarrilPos & "; Update Plazas Set MostrarBotonELU=1",
                 Sub(carril)
                     Assert.DoesNotContain(carril.Forma.PanelPagoPre.Controls.OfType(Of Button)(), Function(b) b.Name = "ELU")
                     Assert.Contains(carril.Forma.PanelPagoPre.Controls.OfType(Of Button)(), Function(b) b.Name = "IAV")
                 End Sub)
    End Sub

#End Region

#Region "Exentos"

    ''' <summary>
    ''' The exempt agency gets ExcentoID 7; ElegirExento finds it by that number.
    ''' </summary>
    Private Const AgregarExento As String = "Insert Into Excentos (ExcentoID, CasetaID, Dependencia, Imagen, EsActivo) Values (7, 1, 'CRUZ ROJA', 'cruzroja', 1)"
    Private Const QuitarExento As String = "Delete From Excentos Where ExcentoID=7"

    ''' <summary>Picks the exempt agency in frmExcentos by its ExcentoID.</summary>
    Private Shared Sub ElegirExento(f As Form)
        ' In PanelTipos the agency controls are named by their ExcentoID as text, so "7" selects
        ' the row inserted by AgregarExento.
        Clic(f.Controls("PanelTipos").Controls("7"))
    End Sub

    ''' <summary>
    ''' SolicitarPlacas=1 makes frmPlacas follow the agency choice. Handlers are registered for
    ''' frmPago, frmExcentos and frmPlacas in the order the forms open after the TC5 click. The
    ''' exempt crossing records class T05, agency 7, the typed plate and an amount of 0.
    ''' </summary>
    <Fact>
    Public Sub ExentoEnCobroPorClaseGuardaDependenciaYPlaca()
        EnCarril(AgregarExento & "; Update Carril Set SolicitarPlacas=1", QuitarExento & "; Update Carril Set SolicitarPlacas=0",
                 Sub(carril)
                     Dim aforo = Ultimo("AforoTemporal")
                     carril.AlAbrir("frmPago", Sub(f) Clic(DirectCast(f, frmPago).lblVSC))
                     carril.AlAbrir("frmExcentos", AddressOf ElegirExento)
                     carril.AlAbrir("frmPlacas", Sub(f)
                                                     Dim placas = DirectCast(f, frmPlacas)
                                                     placas.txtObservaciones.Text = "ABC1234"
                                                     placas.btnGuardar.PerformClick()
                                                 End Sub)
                     Clic(carril.Forma.TC5)
                     Dim cruce = CrucesDesde("AforoTemporal", aforo).Single()
                     Assert.Equal("VSC", cruce("PagoID"))
                     Assert.Equal("T05", cruce("VehiculoID_CR"))
                     Assert.Equal(7, CInt(cruce("ExcentoID")))
                     Assert.Equal("ABC1234", cruce("Placas"))
                     Assert.Equal(0D, CDec(cruce("Importe_CR")))
                 End Sub)
    End Sub

    ''' <summary>
    ''' The first press of VSC closes frmExcentos without a choice: nothing is recorded and the
    ''' vehicle stays queued. The second press picks agency 7 and records the exempt crossing.
    ''' </summary>
    <Fact>
    Public Sub ExentoCanceladoEnElBotonPreNoGuardaNada()
        EnCarril(CarrilPre & "; " & AgregarExento, CarrilPos & "; " & QuitarExento,
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T01A")
                     carril.AlAbrir("frmExcentos", Sub(f) DirectCast(f, frmExcentos).btnClose.PerformClick())
                     BotonPago(carril, "VSC").PerformClick()
                     Assert.Empty(CrucesDesde("Aforo", aforo))
                     Assert.Equal(1, CInt(Valor("Select Count(*) From DetectadosPRE")))
                     carril.AlAbrir("frmExcentos", AddressOf ElegirExento)
                     ' The last-payment time is pushed back again before the retry, so the second
                     ' press is not refused by the guard.
                     carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
                     BotonPago(carril, "VSC").PerformClick()
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("VSC", cruce("PagoID"))
                     Assert.Equal(7, CInt(cruce("ExcentoID")))
                 End Sub)
    End Sub

    ''' <summary>
    ''' VSO is added with SolicitarDatos on, so the button asks for both the agency and the plate.
    ''' The typed plate ends up inside the Residente column of the crossing.
    ''' </summary>
    <Fact>
    Public Sub ExentoVsoEnElBotonPrePideDependenciaYPlacaYGuarda()
        EnCarril(CarrilPre & "; " & AgregarExento & "; " & AgregarTipoPago("VSO", solicitarDatos:=True), CarrilPos & "; " & QuitarExento & "; " & QuitarTipoPago("VSO"),
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T02B")
                     carril.AlAbrir("frmExcentos", AddressOf ElegirExento)
                     carril.AlAbrir("frmPlacas", Sub(f)
                                                     Dim placas = DirectCast(f, frmPlacas)
                                                     placas.txtObservaciones.Text = "XYZ987"
                                                     placas.btnGuardar.PerformClick()
                                                 End Sub)
                     BotonPago(carril, "VSO").PerformClick()
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("VSO", cruce("PagoID"))
                     Assert.Equal(7, CInt(cruce("ExcentoID")))
                     Assert.Contains("XYZ987", CStr(cruce("Residente")))
                 End Sub)
    End Sub

#End Region

#Region "Residentes"

    ''' <summary>
    ''' A resident payment in class mode. The keypad takes the card number and name. The crossing
    ''' stores them with card type NFC, and one more row appears in AforoResidente.
    ''' </summary>
    <Fact>
    Public Sub ResidenteEnCobroPorClaseGuardaTarjetaYNombre()
        EnCarril("", "",
                 Sub(carril)
                     Dim aforo = Ultimo("AforoTemporal")
                     Dim residentes = CInt(Valor("Select Count(*) From AforoResidente"))
                     carril.AlAbrir("frmPago", Sub(f) Clic(DirectCast(f, frmPago).lblRSP))
                     carril.AlAbrir("frmTecladoRPA", Sub(f)
                                                         Dim teclado = DirectCast(f, frmTecladoRPA)
                                                         teclado.txtNumeroTarjeta.Text = "5550001"
                                                         teclado.txtNombre.Text = "JUAN PEREZ"
                                                         Pulsar(teclado, "btnValidar")
                                                     End Sub)
                     Clic(carril.Forma.lblAuto)
                     Dim cruce = CrucesDesde("AforoTemporal", aforo).Single()
                     Assert.Equal("RSP", cruce("PagoID"))
                     Assert.Equal("5550001", cruce("NumeroTarjeta"))
                     Assert.Equal("NFC", cruce("TipoTarjeta"))
                     Assert.Equal("JUAN PEREZ", cruce("Residente"))
                     Assert.Equal(residentes + 1, CInt(Valor("Select Count(*) From AforoResidente")))
                     ' Ordering by AforoResidenteID descending with Limit 1 reads the newest
                     ' resident row, the one this case added.
                     Assert.Equal("5550001", Valor("Select NumeroTarjeta From AforoResidente Order By AforoResidenteID Desc Limit 1"))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Choosing RSP for a TC3 class is refused with the excess-axle status. The form is cancelled,
    ''' so no crossing is recorded.
    ''' </summary>
    <Fact>
    Public Sub ResidenteSoloParaAutoEnCobroPorClase()
        EnCarril("", "",
                 Sub(carril)
                     Dim aforo = Ultimo("AforoTemporal")
                     Dim estatus As String = Nothing
                     carril.AlAbrir("frmPago", Sub(f)
                                                   Dim pago = DirectCast(f, frmPago)
                                                   Clic(pago.lblRSP)
                                                   estatus = pago.lblEstatus.Text
                                                   Clic(pago.lblCancelar)
                                               End Sub)
                     Clic(carril.Forma.TC3)
                     Assert.Equal("Marcación no válida. Ejes excedentes no Autorizado.", estatus)
                     Assert.Empty(CrucesDesde("AforoTemporal", aforo))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Cancelling the RPI keypad shows the cancellation notice and records nothing. Pressing the
    ''' button again and validating a card and name records the RPI crossing with the name in
    ''' Residente.
    ''' </summary>
    <Fact>
    Public Sub ResidenteRpiEnElBotonPreCanceladoNoGuardaYCapturadoSi()
        EnCarril(CarrilPre & "; " & AgregarTipoPago("RPI", solicitarDatos:=True), CarrilPos & "; " & QuitarTipoPago("RPI"),
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T01A")
                     carril.AlAbrir("frmTecladoRPA", Sub(f) Pulsar(f, "btnCancelar"))
                     BotonPago(carril, "RPI").PerformClick()
                     Assert.Contains("frmAviso: Pago tipo RPI se ha cancelado. Seleccione otro tipo de pago.", carril.Avisos)
                     Assert.Empty(CrucesDesde("Aforo", aforo))
                     carril.AlAbrir("frmTecladoRPA", Sub(f)
                                                         Dim teclado = DirectCast(f, frmTecladoRPA)
                                                         teclado.txtNumeroTarjeta.Text = "5550002"
                                                         teclado.txtNombre.Text = "ANA LOPEZ"
                                                         Pulsar(teclado, "btnValidar")
                                                     End Sub)
                     BotonPago(carril, "RPI").PerformClick()
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("RPI", cruce("PagoID"))
                     Assert.Contains("ANA LOPEZ", CStr(cruce("Residente")))
                 End Sub)
    End Sub

#End Region

#Region "Tarjeta bancaria"

    ''' <summary>
    ''' A PRE lane whose pinpad logs in at start-up (the terminal's user and password of the plaza;
    ''' ManualTPV off), with the TDC commission.
    ''' </summary>
    Private Const CarrilPinpad As String = CarrilPre & "; Update Plazas Set UsuarioTPV='cajero', PasswordTPV='clave'; " &
        "Insert Into ComisionBancaria (AutopistaID, Tarjeta, Comision, Activo) Values (1, 'TDC', 1.05, 1)"
    ''' <summary>
    ''' Restores the POS lane, clears the terminal credentials and deletes every ComisionBancaria
    ''' row, not only the TDC row added in setup.
    ''' </summary>
    Private Const QuitarPinpad As String = CarrilPos & "; Update Plazas Set UsuarioTPV='', PasswordTPV=''; Delete From ComisionBancaria"

    ''' <summary>Reads the card and sends the sale on the lane's bank terminal screen (frmTPV).</summary>
    Private Shared Sub CobrarEnTerminal(f As Form)
        ' The card read must come before the sale is sent on frmTPV.
        Pulsar(f, "CmdLeer")
        Pulsar(f, "CmdEnviar")
    End Sub

    <Fact>
    Public Sub TarjetaConPinpadRechazadaSoloRegistraElIntentoYAprobadaCobra()
        EnCarril(CarrilPinpad, QuitarPinpad,
                 Sub(carril)
                     ' The pinpad logs in when the lane starts. The case waits until _tpvConectado
                     ' reads OK, then asserts it so that a timeout fails here.
                     EsperarHasta(Function() CStr(carril.Campo("_tpvConectado")) = "OK")
                     Assert.Equal("OK", carril.Campo("_tpvConectado"))
                     Dim aforo = Ultimo("Aforo")
                     ' IsNull(Max(...),0) gives 0 on an empty table, so the DetalleTPVID filter
                     ' below still catches the first attempt.
                     Dim tpv = CInt(Valor("Select IsNull(Max(DetalleTPVID),0) From DetalleTPV"))
                     Detectar(carril, "T01A")
                     carril.AlAbrir("frmTPV", AddressOf CobrarEnTerminal)
                     BotonPago(carril, "TDC").PerformClick()
                     ' The bank declines: the attempt is kept, nothing is charged, the vehicle stays.
                     Dim intento = Carril.Ejecutar("Select * From DetalleTPV Where DetalleTPVID>" & tpv).Rows.Cast(Of DataRow)().Single()
                     Assert.Equal("NOTOK", intento("Descripcion"))
                     Assert.Equal(50D, CDec(intento("Monto")))
                     Assert.Empty(CrucesDesde("Aforo", aforo))
                     Assert.Equal(1, CInt(Valor("Select Count(*) From DetectadosPRE")))
                     ' Only the test's own call makes the stand-in terminal approve the next sale.
                     Program.cpIntegraEMV.AprobarSiguienteOperacion("AUT123")
                     ' The declined attempt is followed by pushing the last-payment time back, so
                     ' the second TDC press is not refused by the guard.
                     carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
                     BotonPago(carril, "TDC").PerformClick()
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("TDC", cruce("PagoID"))
                     ' The crossing keeps only the masked card number, not the full number.
                     Assert.Equal("XXXXXXXXXXXX0000", cruce("NumeroTarjeta"))
                     Assert.Equal(50D, CDec(cruce("Importe")))
                     Assert.NotEqual("", CStr(cruce("Autorizacion")))
                     Assert.Contains("AUT123", Program.cpIntegraEMV.VoucherImpreso)
                 End Sub)
    End Sub

    ''' <summary>
    ''' With ManualTPV=1, card payment opens frmDatosTarjeta instead of the terminal. It proposes
    ''' the fare with the commission applied: 50 × 1.05 = 52.50, with 1.05 shown as "5 %". The
    ''' crossing stores the charged 52.50 in Importe, while Importe_CR keeps the class fare of 50.
    ''' </summary>
    <Fact>
    Public Sub TarjetaManualCapturaAutorizacionEImporteConComision()
        EnCarril("Update Carril Set ManualTPV=1; Insert Into ComisionBancaria (AutopistaID, Tarjeta, Comision, Activo) Values (1, 'TDC', 1.05, 1)",
                 "Update Carril Set ManualTPV=0; Delete From ComisionBancaria",
                 Sub(carril)
                     Dim aforo = Ultimo("AforoTemporal")
                     Dim propuesta As String = Nothing
                     carril.AlAbrir("frmPago", Sub(f) Clic(DirectCast(f, frmPago).lblTDC))
                     carril.AlAbrir("frmDatosTarjeta", Sub(f)
                                                           Dim datos = DirectCast(f, frmDatosTarjeta)
                                                           propuesta = datos.txtImporte.Text & " " & datos.txtComision.Text
                                                           datos.txtAutorizacion.Text = "778899"
                                                           Pulsar(f, "btnAceptar")
                                                       End Sub)
                     Clic(carril.Forma.lblAuto)
                     Assert.Equal("52.50 5 %", propuesta)
                     Dim cruce = CrucesDesde("AforoTemporal", aforo).Single()
                     Assert.Equal("TDC", cruce("PagoID"))
                     Assert.Equal("778899", cruce("Autorizacion"))
                     Assert.Equal(52.5D, CDec(cruce("Importe")))
                     Assert.Equal(50D, CDec(cruce("Importe_CR")))
                 End Sub)
    End Sub

#End Region

#Region "Eludido"

    ''' <summary>
    ''' An evader in class mode. The TB3 click records ELU with class T03 and vehicle type B.
    ''' </summary>
    <Fact>
    Public Sub EludidoEnCobroPorClaseGuardaElCruceEvadido()
        EnCarril("", "",
                 Sub(carril)
                     Dim aforo = Ultimo("AforoTemporal")
                     carril.AlAbrir("frmPago", Sub(f) Clic(DirectCast(f, frmPago).lblELu))
                     Clic(carril.Forma.TB3)
                     Dim cruce = CrucesDesde("AforoTemporal", aforo).Single()
                     Assert.Equal("ELU", cruce("PagoID"))
                     Assert.Equal("T03", cruce("VehiculoID_CR"))
                     Assert.Equal("B", cruce("TipoVehiculo_CR"))
                 End Sub)
    End Sub

#End Region

#Region "Borrar detectado"

    ''' <summary>
    ''' Deleting the detected head is refused inside the guard and records nothing. Outside it, the
    ''' delete records a DE crossing with the detected class T05 in VehiculoID_ECT, and T01M becomes
    ''' the head.
    ''' </summary>
    <Fact>
    Public Sub BorrarDetectadoSacaLaCabezaDeLaColaComoDE()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T05C")
                     Detectar(carril, "T01M")
                     ' Within 3 s of the last payment the delete is refused.
                     carril.Fijar("_ultimoPago", Now)
                     Clic(carril.Forma.PictureDeltePRE)
                     Assert.Contains("frmAviso: Hay un proceso Activo. Favor de volver a intentarlo", carril.Avisos)
                     Assert.Empty(CrucesDesde("Aforo", aforo))
                     carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
                     Clic(carril.Forma.PictureDeltePRE)
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("DE", cruce("PagoID"))
                     Assert.Equal("T05", cruce("VehiculoID_ECT"))
                     Assert.Equal("T01M", carril.Forma.lblVehiculoPRE.Text)
                 End Sub)
    End Sub

#End Region

#Region "Marcacion manual"

    ''' <summary>
    ''' A manual class is shown with its fare and description without any detection. Charging it
    ''' leaves VehiculoID_ECT empty and DetectadosPREID 0, since the crossing did not come from the
    ''' queue.
    ''' </summary>
    <Fact>
    Public Sub MarcacionManualMuestraClaseYTarifaYSeCobra()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     carril.AlAbrir("frmManual", Sub(f) Clic(DirectCast(f, frmManual).T03C))
                     Clic(carril.Forma.btnInsertar)
                     Assert.Equal("T03C", carril.Forma.lblVehiculoPRE.Text)
                     Assert.Equal("90.00", carril.Forma.lblTarifa.Text)
                     Assert.Equal("Carga 3 Ejes", carril.Forma.lblTipoAuto.Text)
                     carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
                     Clic(carril.Forma.PictureVehiculoDetectado)
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("T03", cruce("VehiculoID_CR"))
                     Assert.Equal("", CStr(cruce("VehiculoID_ECT")))
                     Assert.Equal(0, CInt(cruce("DetectadosPREID")))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Cancelling the manual class brings back the queued T02C together with its 90.00 fare.
    ''' </summary>
    <Fact>
    Public Sub MarcacionManualCanceladaVuelveAlVehiculoDetectado()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     Detectar(carril, "T02C")
                     carril.AlAbrir("frmManual", Sub(f) Clic(DirectCast(f, frmManual).T01M))
                     Clic(carril.Forma.btnInsertar)
                     Assert.Equal("T01M", carril.Forma.lblVehiculoPRE.Text)
                     Clic(carril.Forma.btnCancelar)
                     Assert.Equal("T02C", carril.Forma.lblVehiculoPRE.Text)
                     Assert.Equal("90.00", carril.Forma.lblTarifa.Text)
                 End Sub)
    End Sub

#End Region

#Region "Reclasificacion"

    ''' <summary>
    ''' Reclassification changes the class to be charged (T04C at 120.00) and relabels the button
    ''' "Reclasificado". The crossing keeps the detected T02 in VehiculoID_ECT and the new T04 in
    ''' VehiculoID_CR, and the detection leaves the queue.
    ''' </summary>
    <Fact>
    Public Sub ReclasificarCobraLaNuevaClaseDelVehiculoDetectado()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T02C")
                     carril.AlAbrir("frmManual", Sub(f) Clic(DirectCast(f, frmManual).T04C))
                     Clic(carril.Forma.btnReclasificacion)
                     Assert.Equal("T04C", carril.Forma.lblVehiculoPRE.Text)
                     Assert.Equal("120.00", carril.Forma.lblTarifa.Text)
                     Assert.Equal("Reclasificado", carril.Forma.btnReclasificacion.Text)
                     Clic(carril.Forma.PictureVehiculoDetectado)
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("T02", cruce("VehiculoID_ECT"))
                     Assert.Equal("T04", cruce("VehiculoID_CR"))
                     Assert.Equal(120D, CDec(cruce("Importe_CR")))
                     Assert.Equal(0, CInt(Valor("Select Count(*) From DetectadosPRE")))
                 End Sub)
    End Sub

    ''' <summary>
    ''' PictureCambio swaps the vehicle type letter between C and B and keeps T03. A second press
    ''' returns to the original class.
    ''' </summary>
    <Fact>
    Public Sub CambioRapidoPasaDeCamionAAutobus()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     Detectar(carril, "T03C")
                     Clic(carril.Forma.PictureCambio)
                     Assert.Equal("T03B", carril.Forma.lblVehiculoPRE.Text)
                     Clic(carril.Forma.PictureCambio)
                     Assert.Equal("T03C", carril.Forma.lblVehiculoPRE.Text)
                 End Sub)
    End Sub

#End Region

#Region "Consola"

    ''' <summary>Feeds the console's key tokens as its port handler leaves them, one tick of the console timer each.</summary>
    Private Shared Sub Teclear(carril As Carril, ParamArray teclas() As String)
        ' Each token is stored in _cadenaConsola with a trailing line feed (Chr(10)), followed by
        ' one tick of the console timer. Tokens are therefore handled one at a time, in the order
        ' given.
        For Each tecla In teclas
            carril.Fijar("_cadenaConsola", tecla & Chr(10))
            carril.Llamar("tmrConsula_Tick", Nothing, EventArgs.Empty)
        Next
    End Sub

    <Fact>
    Public Sub ConsolaInsertaUnVehiculoManualYLoCobra()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     ' After this token sequence the lane shows T05C at 120.00. The later "p1"
                     ' records it as a NOR crossing once the guard has been pushed back.
                     Teclear(carril, "a0", "in", "05", "en")
                     Assert.Equal("T05C", carril.Forma.lblVehiculoPRE.Text)
                     Assert.Equal("120.00", carril.Forma.lblTarifa.Text)
                     carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
                     Teclear(carril, "p1")
                     Dim cruce = CrucesDesde("Aforo", aforo).Single()
                     Assert.Equal("NOR", cruce("PagoID"))
                     Assert.Equal("T05", cruce("VehiculoID_CR"))
                     ' Opening the console again closes an open one; the call after that opens it (its port fails here).
                     Carril.Ejecutar("Update Dispositivo Set Activo=1 Where Dispositivo='CONSOLA'")
                     Try
                         carril.Campo("_consola").Activo = True
                         carril.Llamar("AperturaConsola")
                         Assert.Contains("Consola cerrado con exito.", carril.Forma.lblEstatus.Text)
                         ' Notices are cleared so the next assertion sees only what the second
                         ' AperturaConsola call reports.
                         carril.Avisos.Clear()
                         carril.Llamar("AperturaConsola")
                         Assert.Contains(carril.Avisos, Function(a) a.Contains("Apertura consola Causa:"))
                     Finally
                         Carril.Ejecutar("Update Dispositivo Set Activo=0 Where Dispositivo='CONSOLA'")
                     End Try
                 End Sub)
    End Sub

    ''' <summary>
    ''' Three vehicles are queued. Key sequences then reclassify the head and record an exempt, an
    ''' evader and a detection-delete crossing in that order. The guard is pushed back before each
    ''' later record. The assertion pairs each PagoID with its detected and charged classes: only
    ''' the reclassified head differs (T02 to T03).
    ''' </summary>
    <Fact>
    Public Sub ConsolaReclasificaYRegistraExentoEludidoYDetectado()
        EnCarril(CarrilPre, CarrilPos,
                 Sub(carril)
                     Dim aforo = Ultimo("Aforo")
                     Detectar(carril, "T02C")
                     Detectar(carril, "T01A")
                     Detectar(carril, "T04C")
                     Teclear(carril, "a1", "f1", "03", "en")
                     Assert.Equal("T03C", carril.Forma.lblVehiculoPRE.Text)
                     Teclear(carril, "f5")
                     carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
                     Teclear(carril, "02", "f3")
                     carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
                     Teclear(carril, "05", "f3")
                     Dim cruces = CrucesDesde("Aforo", aforo)
                     Assert.Equal({"VSC T02 T03", "ELU T01 T01", "DE T04 T04"}, cruces.Select(Function(c) c("PagoID") & " " & c("VehiculoID_ECT") & " " & c("VehiculoID_CR")))
                 End Sub)
    End Sub

#End Region

#Region "Reimpresion"

    ''' <summary>
    ''' In EMERGENTE operation (OperacionID 3) with Impresiones=2, a charge leaves the reprint panel
    ''' visible. The first reprint must match the original ticket exactly and hide the panel. A
    ''' second press then prints nothing.
    ''' </summary>
    <Fact>
    Public Sub ReimpresionImprimeLaCopiaDelUltimoBoletoUnaVez()
        Dim impresora = Equipo.Impresora()
        EnCarril("Update Carril Set Operacion='EMERGENTE', OperacionID=3; Update ModoOperacion Set Impresiones=2 Where OperacionID=3",
                 "Update Carril Set Operacion='NORMAL', OperacionID=1; Update ModoOperacion Set Impresiones=1 Where OperacionID=3",
                 Sub(carril)
                     carril.AlAbrir("frmPago", Sub(f) Clic(DirectCast(f, frmPago).lblPagar))
                     Clic(carril.Forma.T02C)
                     Assert.True(carril.Forma.PanelReImprimir.Visible)
                     Dim original = impresora.Esperar(Equipo.Corte)
                     Assert.Contains("Clase: T02C", original)
                     ' Clearing what the printer received makes the next Esperar return only the
                     ' reprint, not the original ticket again.
                     impresora.Limpiar()
                     Clic(carril.Forma.PicturePrinter)
                     Assert.Equal(original, impresora.Esperar(Equipo.Corte))
                     Assert.False(carril.Forma.PanelReImprimir.Visible)
                     impresora.Limpiar()
                     Clic(carril.Forma.PicturePrinter)
                     ' No cut sequence is expected this time, so the case waits a fixed 200 ms
                     ' before checking that nothing at all reached the printer.
                     Carril.Esperar(200)
                     Assert.Equal("", impresora.Recibido)
                 End Sub, impresora)
    End Sub

#End Region

End Class
