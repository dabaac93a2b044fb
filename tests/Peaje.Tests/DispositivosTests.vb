Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Windows.Forms
Imports Peaje

''' <summary>
''' Vehicle detection (floor and post-booth classifiers), relay-board signals, OCR plates,
''' barrier, signs and lane state, each fed where the device or the screen feeds it.
''' </summary>
Public Class DispositivosTests

    ''' <summary>
    ''' Runs the SQL of a case, the test, then the SQL that puts the rows back; the folio counters the
    ''' lane moves while booking crossings are put back too.
    ''' </summary>
    Private Shared Sub ConDatos(preparar As String, restaurar As String, prueba As Action)
        Dim folios = Carril.Ejecutar("Select Consecutivo, Folio, Secuencial From Folio")
        ' The case's SQL runs before the Try, so if it throws, neither the restore SQL nor the
        ' folio rewrite runs. The folio rows were read just above, before this SQL, so the values
        ' written back in Finally are the ones from before the case.
        Carril.Ejecutar(preparar)
        Try
            prueba()
        Finally
            ' Finally restores even when an assertion inside prueba throws. The case's restore SQL
            ' runs first, then every folio row is written back, so booking crossings during the
            ' test cannot shift later folios.
            Carril.Ejecutar(restaurar)
            For Each folio As DataRow In folios.Rows
                ' Each folio row is keyed by Consecutivo, and CInt turns its values into integer
                ' literals in the SQL. For example, a row (Consecutivo 3, Folio 120, Secuencial 7)
                ' becomes "Update Folio Set Folio=120, Secuencial=7 Where Consecutivo=3".
                Carril.Ejecutar("Update Folio Set Folio=" & CInt(folio("Folio")) & ", Secuencial=" & CInt(folio("Secuencial")) & " Where Consecutivo=" & CInt(folio("Consecutivo")))
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Starts the lane linked to the board; the lane drops its links quietly before the devices go.
    ''' </summary>
    Private Shared Sub ConTablero(preparar As String, restaurar As String, prueba As Action(Of Carril, Equipo))
        ' The board is created before the data is prepared and disposed only after ConDatos
        ' returns. That is after its Desactivar SQL and the case's restore have run, so the device
        ' outlives the whole data context.
        Using tablero = Equipo.Tarjeta()
            ' The board's own Activar and Desactivar SQL lead each batch, joined to the case's SQL
            ' with "; ". The board is therefore switched on before the case's rows change and off
            ' before they are put back.
            ConDatos(tablero.Activar & "; " & preparar, tablero.Desactivar & "; " & restaurar,
                     Sub()
                         ' The lane is built inside the data context, so it starts with the board
                         ' already enabled in the database and is disposed before the restore SQL
                         ' runs.
                         Using carril As New Carril()
                             Try
                                 prueba(carril, tablero)
                             Finally
                                 ' Both links are dropped in Finally, before Using disposes the
                                 ' lane, whether or not the test failed.
                                 carril.Forma._socketTarjeta.Desconectar()
                                 carril.Forma._socketPisoEAP.Desconectar()
                             End Try
                         End Using
                     End Sub)
        End Using
    End Sub

    ''' <summary>Alarms logged since the given one, but for 42 (device state), which the lane's device checks log on their own timer.</summary>
    Private Shared Function AlarmasDesde(consecutivo As Integer) As List(Of Integer)
        ' Only rows after the mark are returned, in logging order, so tests can compare exact
        ' sequences. For example, with a mark of 100 and rows 101 (34), 102 (42), 103 (35), the
        ' result is {34, 35}.
        Return Carril.Ejecutar("Select AlarmaID From DetalleAlarma Where AlarmaID<>42 And Consecutivo>" & consecutivo & " Order By Consecutivo").Rows.Cast(Of DataRow)().Select(Function(f) CInt(f(0))).ToList()
    End Function

    ''' <summary>A counting-PRE lane with the floor classifier (BANDA) and its alarms on.</summary>
    Private Const CarrilPre As String = "Update Carril Set Aforo='PRE'; Update Plazas Set AlarmaECT=1; " &
        "Update Dispositivo Set Activo=1, SerialInferior='41' Where Dispositivo='PISO'; Delete From DetectadosPRE"
    ''' <summary>
    ''' CarrilPos is the restore counterpart of CarrilPre: Aforo back to POS, the alarm flag off,
    ''' the PISO device inactive with port '0', and the queue emptied again.
    ''' </summary>
    Private Const CarrilPos As String = "Update Carril Set Aforo='POS'; Update Plazas Set AlarmaECT=0; " &
        "Update Dispositivo Set Activo=0, SerialInferior='0' Where Dispositivo='PISO'; Delete From DetectadosPRE"

    ''' <summary>
    ''' The floor classifier's status frames, then a bracketed classification frame, with the queue
    ''' and labels checked. After that, a restart with a second port configured shows how an opening
    ''' failure is reported.
    ''' </summary>
    <Fact>
    Public Sub PisoClasificaYEncolaElVehiculo()
        ConDatos(CarrilPre, CarrilPos,
                 Sub()
                     Using carril As New Carril()
                         ' Ultimo gives the mark of the newest alarm row; AlarmasDesde later
                         ' counts only alarms logged after it.
                         Dim alarmas = Ultimo("DetalleAlarma")
                         ' One frame per line, as PuertoPiso_DataReceived hands them on.
                         carril.Llamar("DetectarVehiculo", "*010" & vbCrLf)
                         ' The two frames starting with "*" drive device-status row 2: the first
                         ' leaves it NOTOK, the second sets it OK. Together they log alarms 34 and
                         ' 35, in that order.
                         Assert.Equal("NOTOK", Valor("Select Estatus From EstadoDispositivos Where ID=2"))
                         carril.Llamar("DetectarVehiculo", "*011" & vbCrLf)
                         Assert.Equal("OK", Valor("Select Estatus From EstadoDispositivos Where ID=2"))
                         Assert.Equal({34, 35}, AlarmasDesde(alarmas))
                         ' "CRI" and "CRF" bracket the class frame "T05". Only after "CRF" is one
                         ' vehicle queued, as T05, type C, amount 120, with the PRE label showing
                         ' "T05C" and the queue count label showing 1.
                         carril.Llamar("DetectarVehiculo", "CRI" & vbCrLf)
                         carril.Llamar("DetectarVehiculo", "T05" & vbCrLf)
                         carril.Llamar("DetectarVehiculo", "CRF" & vbCrLf)
                         ' Single fails the test if the three frames queued no vehicle or more
                         ' than one.
                         Dim fila = Carril.Ejecutar("Select VehiculoID_ECT, TipoVehiculo_ECT, Importe_ECT From DetectadosPRE").Rows.Cast(Of DataRow)().Single()
                         Assert.Equal("T05", fila("VehiculoID_ECT"))
                         Assert.Equal("C", fila("TipoVehiculo_ECT"))
                         Assert.Equal(120D, CDec(fila("Importe_ECT")))
                         Assert.Equal("T05C", carril.Forma.lblVehiculoPRE.Text)
                         Assert.Equal("1", carril.Forma.lblFila.Text)
                     End Using
                     ' With a detector port set too, the band's port is the one opened: here a plain
                     ' file of that name, which is found but is no serial device.
                     Carril.Ejecutar("Update Dispositivo Set SerialSuperior='42' Where Dispositivo='PISO'")
                     ' The file is created in the current directory under the port's name, so
                     ' opening it finds something but the open fails. The lane constructor does
                     ' not throw; the failure text, with the exception, lands in lblEstatus.
                     IO.File.WriteAllText("COM41", "")
                     Try
                         Using carril As New Carril()
                             Assert.Contains("Falla en la apertura piso. Causa: System.IO.IOException: Inappropriate ioctl for device", carril.Forma.lblEstatus.Text)
                         End Using
                     Finally
                         ' SerialSuperior is not reset by CarrilPos, so it is put back here
                         ' together with the file, even when the assertion fails.
                         IO.File.Delete("COM41")
                         Carril.Ejecutar("Update Dispositivo Set SerialSuperior='0' Where Dispositivo='PISO'")
                     End Try
                 End Sub)
    End Sub

    ''' <summary>
    ''' With TipoClasificacion 'peana' the floor frames carry axle counts, and a reverse frame books
    ''' the vehicle and removes it from the queue.
    ''' </summary>
    <Fact>
    Public Sub PisoConPeanaRegistraLaReversaYLaSacaDeLaCola()
        ConDatos(CarrilPre & "; Update Plazas Set TipoClasificacion='peana'", CarrilPos & "; Update Plazas Set TipoClasificacion=''",
                 Sub()
                     Using carril As New Carril()
                         ' Mark of the newest Aforo row, so the booking made by the reverse frame
                         ' can be found and removed.
                         Dim aforo = Ultimo("Aforo")
                         ' Axle frames: T, axles, two digits, type, N normal / R reverse.
                         carril.Llamar("DetectarVehiculo", "T200CN" & vbCrLf)
                         Assert.Equal("T02", Valor("Select VehiculoID_ECT From DetectadosPRE"))
                         ' The same vehicle with R (reverse) books one Aforo row with PagoID "RVS"
                         ' instead of staying in the queue.
                         carril.Llamar("DetectarVehiculo", "T200CR" & vbCrLf)
                         Dim fila = Carril.Ejecutar("Select PagoID, VehiculoID_ECT From Aforo Where Consecutivo>" & aforo).Rows.Cast(Of DataRow)().Single()
                         ' The booked row is deleted before the assertions, so a failing assertion
                         ' cannot leave it behind; ConDatos does not restore Aforo.
                         Carril.Ejecutar("Delete From Aforo Where Consecutivo>" & aforo)
                         Assert.Equal("RVS", fila("PagoID"))
                         Assert.Equal("T02", fila("VehiculoID_ECT"))
                         ' The vehicle that backed out leaves the queue.
                         Assert.Equal(0, CInt(Valor("Select Count(*) From DetectadosPRE")))
                     End Using
                 End Sub)
    End Sub

    ''' <summary>
    ''' With TipoDeteccion 'PRECR' and the board alarm on, a board frame sets the board online. An
    ''' exit-loop signal books the first queued vehicle as an evader, the tag-panel signal books
    ''' nothing, and the horn relay goes on and off.
    ''' </summary>
    <Fact>
    Public Sub TarjetaReportaEnLineaYCobraElEludidoEnLaSalida()
        ' Device-status row 9 starts as NOTOK, so the test can see the board's frame turn it OK.
        ' The restore sets it back to OK.
        ConTablero("Update Carril Set Aforo='PRE', TipoDeteccion='PRECR'; Update Plazas Set AlarmaTarjeta=1; " &
                   "Update EstadoDispositivos Set Estatus='NOTOK' Where ID=9; Delete From DetectadosPRE",
                   "Update Carril Set Aforo='POS', TipoDeteccion=''; Update Plazas Set AlarmaTarjeta=0; Delete From DetectadosPRE; " &
                   "Update EstadoDispositivos Set Estatus='OK' Where ID=9",
                   Sub(carril, tablero)
                       Dim alarmas = Ultimo("DetalleAlarma")
                       Dim aforo = Ultimo("Aforo")
                       ' Two vehicles are queued in order; the evader booking takes the first
                       ' (T02) and leaves T04 in the queue.
                       carril.Llamar("InsertarDetectadosPRE", "T02C")
                       carril.Llamar("InsertarDetectadosPRE", "T04B")
                       ' Board traffic is cleared here, so the horn check below sees only commands
                       ' sent after this point.
                       tablero.Limpiar()
                       tablero.Enviar("$000" & vbCrLf)
                       ' Board frames are handled apart from this call, so the test waits for
                       ' alarm 50 in the database before checking row 9.
                       EsperarHasta(Function() AlarmasDesde(alarmas).Contains(50))
                       Assert.Equal("OK", Valor("Select Estatus From EstadoDispositivos Where ID=9"))
                       ' The exit loop with no paid crossing pending books the queued vehicle as an evader.
                       tablero.Enviar("E1" & vbCrLf)
                       ' The queue drops from two vehicles to one once the exit signal is handled.
                       EsperarHasta(Function() CInt(Valor("Select Count(*) From DetectadosPRE")) = 1)
                       ' The tag panel's signal books nobody (this lane doesn't operate by tag).
                       tablero.Enviar("EP1" & vbCrLf)
                       ' Seeing "EP1" in TextBox1 shows the frame was handled, so the check that
                       ' the queue still holds T04 is not made too early.
                       EsperarHasta(Function() carril.Forma.TextBox1.Text.Contains("EP1"))
                       Assert.Equal("T04", Valor("Select VehiculoID_ECT From DetectadosPRE"))
                       ' Single asserts exactly one new Aforo row: the evader booking for the
                       ' first queued vehicle, with PagoID "ELU".
                       Dim fila = Carril.Ejecutar("Select PagoID, VehiculoID_ECT From Aforo Where Consecutivo>" & aforo).Rows.Cast(Of DataRow)().Single()
                       Carril.Ejecutar("Delete From Aforo Where Consecutivo>" & aforo)
                       Assert.Equal("ELU", fila("PagoID"))
                       Assert.Equal("T02", fila("VehiculoID_ECT"))
                       ' The alarm horn sounds and stops.
                       EsperarHasta(Function() tablero.Recibido.Contains("R90"))
                       Assert.Contains("R91", tablero.Recibido)
                       Assert.Contains("R90", tablero.Recibido)
                   End Sub)
    End Sub

    ''' <summary>
    ''' When a paid crossing is pending in _tablaCobrados, the exit signal consumes that row only:
    ''' the queued vehicle stays and no Aforo row is booked.
    ''' </summary>
    <Fact>
    Public Sub SalidaConCruceCobradoPendienteSoloLoConsume()
        ConTablero("Update Carril Set Aforo='PRE', TipoDeteccion='PRECR'; Delete From DetectadosPRE",
                   "Update Carril Set Aforo='POS', TipoDeteccion=''; Delete From DetectadosPRE",
                   Sub(carril, tablero)
                       Dim aforo = Ultimo("Aforo")
                       carril.Llamar("InsertarDetectadosPRE", "T02C")
                       ' One row is added to the lane's pending paid crossings, for vehicle "T01A"
                       ' with PagoID "NOR" and the current time.
                       carril.Llamar("LlenarTablaCobrados", 7, "NOR", Now.ToString("yyyy-MM-dd HH:mm:ss"), "T01A", False)
                       ' This is the lane's own table, so the wait below sees its row disappear
                       ' when the exit signal is handled.
                       Dim cobrados = DirectCast(carril.Campo("_tablaCobrados"), DataTable)
                       tablero.Enviar("E1" & vbCrLf)
                       EsperarHasta(Function() cobrados.Rows.Count = 0)
                       ' The extra 300 ms gives any late booking time to show up, so the checks
                       ' that the queue and Aforo are unchanged are meaningful.
                       Carril.Esperar(300)
                       Assert.Equal(0, cobrados.Rows.Count)
                       Assert.Equal(1, CInt(Valor("Select Count(*) From DetectadosPRE")))
                       Assert.Equal(0, CInt(Valor("Select Count(*) From Aforo Where Consecutivo>" & aforo)))
                   End Sub)
    End Sub

    ''' <summary>A charged crossing of a POS lane, waiting for the post-booth class.</summary>
    Private Const CruceCobrado As String = "Insert Into AforoTemporal (CasetaID, FechaOperacion, TurnoID, CarrilID, Cuerpo, Secuencial, Folio, VehiculoID_CR, " &
        "TipoVehiculo_CR, Importe_CR, PagoID, Pagado, Fecha) Values (1, CURDATE(), 1, 1, 'A', 1, 1, 'T02', 'B', 90, 'NOR', 0, NOW())"

    ''' <summary>
    ''' A class read by the post-booth classifier over TCP is stored against the charged crossing
    ''' waiting in AforoTemporal, and the barrier commands are checked. A class picked in the
    ''' simulator is stored the same way.
    ''' </summary>
    <Fact>
    Public Sub ClasificadorPosGuardaLaClaseEnElCruceCobradoYCierraLaBarrera()
        Dim temporal = Ultimo("AforoTemporal")
        ' With no DetectadosEAP rows the mark is 0, so the filters "> eap" cover every row this
        ' test adds. The restore deletes exactly those rows.
        Dim eap = CInt(Valor("Select IsNull(Max(DetectadosEAPID),0) From DetectadosEAP"))
        ' The classifier is opened outside ConTablero, so its Activar SQL can join the prepare
        ' batch. It is disposed only after the restore has run.
        Using clasificador = Equipo.Clasificador()
            ' TiempoEAP is set to 0 for the test and put back to 5. The CruceCobrado row is
            ' inserted last, after DetectadosTemporal is emptied.
            ConTablero(clasificador.Activar & "; Update Plazas Set TipoClasificacion='eap'; Update Carril Set TiempoEAP=0; Delete From DetectadosTemporal; " & CruceCobrado,
                       clasificador.Desactivar & "; Update Plazas Set TipoClasificacion=''; Update Carril Set TiempoEAP=5; Delete From DetectadosTemporal; " &
                       "Delete From AforoTemporal Where Consecutivo>" & temporal & "; Delete From DetectadosEAP Where DetectadosEAPID>" & eap,
                       Sub(carril, tablero)
                           ' The lane runs in an operation that closes the post-booth barrier itself.
                           carril.Campo("_sesion").Operacion = "EMERGENTE"
                           tablero.Limpiar()
                           ' The classifier on its TCP link reads a class 3 truck.
                           clasificador.Enviar("T03")
                           ' The classifier's frame is handled apart from the test, so the test
                           ' waits for the DetectadosEAP row before reading the crossing.
                           EsperarHasta(Function() CInt(Valor("Select Count(*) From DetectadosEAP Where DetectadosEAPID>" & eap)) > 0)
                           ' The crossing's EAP columns hold the class read, T03 type C, and an
                           ' amount of 90, equal to the 90 charged in CruceCobrado.
                           Dim fila = Carril.Ejecutar("Select VehiculoID_EAP, TipoVehiculo_EAP, Importe_EAP From AforoTemporal Where Consecutivo>" & temporal).Rows(0)
                           Assert.Equal("T03 C 90", fila("VehiculoID_EAP") & " " & fila("TipoVehiculo_EAP") & " " & CDec(fila("Importe_EAP")).ToString("0"))
                           ' The detection row carries the crossing's PagoID "NOR".
                           Assert.Equal("NOR", Valor("Select PagoID From DetectadosEAP Where DetectadosEAPID>" & eap))
                           EsperarHasta(Function() tablero.Recibido.Contains("R40"))
                           ' The full board traffic since Limpiar must be exactly these three
                           ' commands, in this order.
                           Assert.Equal("R31R30R40", tablero.Recibido)

                           ' A class picked in the simulator's POS list is stored against the next charged crossing too.
                           Carril.Ejecutar(CruceCobrado)
                           ' MostrarPruebas=1 lets the click open frmPruebas; Single requires
                           ' exactly one such form to be open.
                           carril.Campo("_iniLog").MostrarPruebas = 1
                           carril.Llamar("PicturePruebas_Click", Nothing, EventArgs.Empty)
                           Dim pruebas = Application.OpenForms.OfType(Of frmPruebas)().Single()
                           Try
                               ' The class is stored as the items are selected, while the form is
                               ' open. Close in Finally only removes the form, even if a selection
                               ' throws.
                               pruebas.cboTipoClase.SelectedItem = "POS"
                               pruebas.cboClase.SelectedItem = "T07C"
                           Finally
                               pruebas.Close()
                           End Try
                           ' Newest first, so the row read is the second crossing, inserted just
                           ' above, not the one already classified as T03.
                           fila = Carril.Ejecutar("Select VehiculoID_EAP, TipoVehiculo_EAP From AforoTemporal Where Consecutivo>" & temporal & " Order By Consecutivo Desc").Rows(0)
                           Assert.Equal("T07 C", fila("VehiculoID_EAP") & " " & fila("TipoVehiculo_EAP"))
                       End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Plate pictures dropped into the camera's folder become suggestions; the first is shown with
    ''' its picture, and clicking another suggestion replaces it.
    ''' </summary>
    <Fact>
    Public Sub CamaraDePlacasSugiereLasPlacasYElCajeroEligeUna()
        ' The camera's folder, with a backup folder for the pictures already used.
        Dim carpeta = IO.Path.Combine(IO.Path.GetTempPath(), "placas-" & Guid.NewGuid().ToString("N"))
        ' The backup folder is not created here, so Finally deletes it only if it exists.
        Dim respaldo = carpeta & "-respaldo"
        IO.Directory.CreateDirectory(carpeta)
        Try
            ' The PLACA device points at the new folder through FTP, and pictures go to respaldo
            ' once used. The restore switches the device off and clears both paths.
            ConDatos("Update Carril Set Aforo='PRE'; Update Plazas Set FTPRespaldoPlacas='" & respaldo & "'; " &
                     "Update Dispositivo Set Activo=1, IPInterna='127.0.0.1', FTP='" & carpeta & "' Where Dispositivo='PLACA'; Delete From DetectadosPRE",
                     "Update Carril Set Aforo='POS'; Update Plazas Set FTPRespaldoPlacas=''; " &
                     "Update Dispositivo Set Activo=0, FTP='' Where Dispositivo='PLACA'; Delete From DetectadosPRE",
                     Sub()
                         Using carril As New Carril()
                             ' As the start does once the camera answers.
                             carril.Llamar("InicializarCamaraOCR")
                             ' The plate timer is started by hand, as the start would do once the
                             ' camera answers.
                             carril.Forma.tmrPlacas.Start()
                             ' A vehicle is queued before the pictures arrive.
                             carril.Llamar("InsertarDetectadosPRE", "T01A")
                             ' The camera leaves its pictures, named after the plate it read.
                             For Each nombre In {"ABC1234.jpg", "ABC1234-2.jpg", "XYZ987.jpg"}
                                 ' Blank 40x20 JPEGs: only the file name carries the plate, the
                                 ' picture content does not matter.
                                 Using foto As New Drawing.Bitmap(40, 20)
                                     foto.Save(IO.Path.Combine(carpeta, nombre), Drawing.Imaging.ImageFormat.Jpeg)
                                 End Using
                             Next
                             EsperarHasta(Function() carril.Forma.lblPlacas.Text <> "")
                             Assert.Equal("ABC1234", carril.Forma.lblPlacas.Text)
                             Assert.NotNull(carril.Forma.PicturePlaca.Image)
                             ' "ABC1234.jpg" and "ABC1234-2.jpg" give one suggestion, so the "-2"
                             ' suffix is folded into the same plate. The suggestions keep the
                             ' order ABC1234, then XYZ987.
                             Assert.Equal({"ABC1234", "XYZ987"}, carril.Forma.dgvPlcas.Rows.Cast(Of DataGridViewRow)().Select(Function(f) CStr(f.Cells(0).Value)))
                             ' The cashier picks the other suggestion.
                             carril.Llamar("dgvPlcas_CellClick", carril.Forma.dgvPlcas, New DataGridViewCellEventArgs(0, 1))
                             Assert.Equal("XYZ987", carril.Forma.lblPlacas.Text)
                         End Using
                     End Sub)
        Finally
            ' The camera folder is deleted with its contents even when the test fails.
            IO.Directory.Delete(carpeta, True)
            If IO.Directory.Exists(respaldo) Then IO.Directory.Delete(respaldo, True)
        End Try
    End Sub

    ''' <summary>
    ''' The manual barrier button and the sluice incidents 67 and 68 each send their relay commands
    ''' and log their descriptions.
    ''' </summary>
    <Fact>
    Public Sub BarreraYExclusaSeAbrenAMano()
        ConTablero("", "",
                   Sub(carril, tablero)
                       Dim alarmas = Ultimo("DetalleAlarma")
                       tablero.Limpiar()
                       carril.Llamar("PictureMostrarBarrera_Click", Nothing, EventArgs.Empty)
                       ' Open pulse on the post-booth barrier (relay 1), then the green light (5).
                       EsperarHasta(Function() tablero.Recibido.Length >= 9)
                       Assert.Equal("R11R10R51", tablero.Recibido)
                       tablero.Limpiar()
                       ' Incident 67 sends "R21" and incident 68 sends "R20". They log "Apertura
                       ' Exclusa." and "Cierra Exclusa.", in that order.
                       RegistrarIncidencia(carril, 67)
                       EsperarHasta(Function() tablero.Recibido.Length >= 3)
                       Assert.Equal("R21", tablero.Recibido)
                       tablero.Limpiar()
                       RegistrarIncidencia(carril, 68)
                       EsperarHasta(Function() tablero.Recibido.Length >= 3)
                       Assert.Equal("R20", tablero.Recibido)
                       Assert.Equal({"Apertura Exclusa.", "Cierra Exclusa."},
                                    Carril.Ejecutar("Select Descripcion From DetalleAlarma Where AlarmaID In (67,68) And Consecutivo>" & alarmas & " Order By Consecutivo").Rows.Cast(Of DataRow)().Select(Function(f) CStr(f(0))))
                   End Sub)
    End Sub

    ''' <summary>
    ''' With ControlTarjeta=1, two emergency-lower clicks in a row send one command and log one
    ''' alarm, because the second click falls within the 2-second spacing.
    ''' </summary>
    <Fact>
    Public Sub BarreraSeBajaPorEmergenciaUnaVezCadaDosSegundos()
        ConTablero("Update Plazas Set ControlTarjeta=1", "Update Plazas Set ControlTarjeta=0",
                   Sub(carril, tablero)
                       Dim alarmas = Ultimo("DetalleAlarma")
                       ' The lane took its last manual command more than 2 s ago.
                       carril.Fijar("_ultimoEnvioBarreaManual", Now.AddSeconds(-3))
                       tablero.Limpiar()
                       ' After the first click, the second comes right away, inside the 2 s
                       ' spacing.
                       carril.Llamar("PictureBajaBarrera_Click", Nothing, EventArgs.Empty)
                       carril.Llamar("PictureBajaBarrera_Click", Nothing, EventArgs.Empty)
                       EsperarHasta(Function() tablero.Recibido.Length >= 4)
                       ' The extra 200 ms lets a second command arrive, so "cmd2" alone shows that
                       ' the second click sent nothing.
                       Carril.Esperar(200)
                       Assert.Equal("cmd2", tablero.Recibido)
                       Assert.Equal({14}, AlarmasDesde(alarmas))
                       ' Valor reads the single new alarm, alarm 14, with this description.
                       Assert.Equal("Apertura barrera manual.", Valor("Select Descripcion From DetalleAlarma Where Consecutivo>" & alarmas))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Each accepted press toggles the signs: lit to off sends "R80R70R60" and sets _abierto. The
    ''' next accepted press sends "R81R71R61" and clears it.
    ''' </summary>
    <Fact>
    Public Sub MarquesinaSeApagaYEnciendeConElBoton()
        ConTablero("", "",
                   Sub(carril, tablero)
                       ' Signs lit, as the start leaves them; the last toggle was more than 2 s ago.
                       carril.Fijar("_abierto", False)
                       carril.Fijar("_ultimoOperacionMarquesina", Now.AddSeconds(-3))
                       tablero.Limpiar()
                       carril.Llamar("PictureOperacion_Click", Nothing, EventArgs.Empty)
                       ' A second press within 2 s does nothing.
                       carril.Llamar("PictureOperacion_Click", Nothing, EventArgs.Empty)
                       EsperarHasta(Function() tablero.Recibido.Length >= 9)
                       ' The wait lets any command from the second press arrive, so the exact
                       ' three-command text proves it was ignored.
                       Carril.Esperar(200)
                       Assert.Equal("R80R70R60", tablero.Recibido)
                       Assert.True(CBool(carril.Campo("_abierto")))
                       ' The last toggle is moved 3 s back again, so the next press is accepted.
                       carril.Fijar("_ultimoOperacionMarquesina", Now.AddSeconds(-3))
                       tablero.Limpiar()
                       carril.Llamar("PictureOperacion_Click", Nothing, EventArgs.Empty)
                       EsperarHasta(Function() tablero.Recibido.Length >= 9)
                       Assert.Equal("R81R71R61", tablero.Recibido)
                       Assert.False(CBool(carril.Campo("_abierto")))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Blocking the lane with maintenance ticked suspends it until the notice is confirmed. Relay
    ''' commands and the session's bloqueado flag are checked on both sides.
    ''' </summary>
    <Fact>
    Public Sub CarrilSeSuspendeHastaQueSeDesbloquea()
        Try
            ConTablero("", "",
                       Sub(carril, tablero)
                           Dim alarmas = Ultimo("DetalleAlarma")
                           Dim sesion = carril.Campo("_sesion")
                           Dim alSuspender As String = Nothing
                           Dim bloqueado As Boolean
                           ' When frmConfirmar opens, maintenance is ticked and Yes is pressed,
                           ' which confirms the suspension.
                           carril.AlAbrir("frmConfirmar", Sub(f)
                                                              Dim confirmar = DirectCast(f, frmConfirmar)
                                                              confirmar.CheckMantenimiento.Checked = True
                                                              confirmar.BtnSi.PerformClick()
                                                          End Sub)
                           ' The same dialog comes back as the suspension notice; the cashier unlocks it.
                           ' (After 10 s it is unlocked whatever the state, so a fault cannot hang the run.)
                           Dim desbloquear As New Windows.Forms.Timer With {.Interval = 100}
                           Dim limite = Now.AddSeconds(10)
                           AddHandler desbloquear.Tick, Sub()
                                                            Dim aviso = Application.OpenForms.OfType(Of frmConfirmar)().FirstOrDefault(Function(f) f.Visible)
                                                            ' Each tick waits until a visible frmConfirmar is
                                                            ' open and the session is blocked, or until the 10 s
                                                            ' limit has passed.
                                                            If aviso Is Nothing OrElse (Not sesion.bloqueado AndAlso Now < limite) Then Return
                                                            desbloquear.Stop()
                                                            ' The board traffic and bloqueado are captured at
                                                            ' the moment of suspension, before the board is
                                                            ' cleared and the notice is confirmed.
                                                            alSuspender = tablero.Recibido
                                                            bloqueado = sesion.bloqueado
                                                            tablero.Limpiar()
                                                            aviso.BtnSi.PerformClick()
                                                        End Sub
                           tablero.Limpiar()
                           desbloquear.Start()
                           ' The assertions after this line read values set by the timer, which
                           ' relies on this click returning only once the notice has been
                           ' dismissed.
                           DirectCast(carril.Control("btnBloquear"), Button).PerformClick()
                           desbloquear.Dispose()
                           ' Signs off, sluice closed and red light while suspended; back on when unlocked.
                           Assert.True(bloqueado)
                           Assert.Equal("R80R60R70R20R40", alSuspender)
                           ' Fifteen characters is five commands: the unlock sequence.
                           EsperarHasta(Function() tablero.Recibido.Length >= 15)
                           Assert.Equal("R81R61R71R21R40", tablero.Recibido)
                           Assert.False(CBool(sesion.bloqueado))
                           ' The only alarm logged, other than 42, is the maintenance reason.
                           Assert.Equal({CInt(Negocio.Motivos.MANTENIMIENTO)}, AlarmasDesde(alarmas))
                       End Sub)
        Finally
            ' The suspension dialog is the program's default instance; its timers stop with it.
            Global.Peaje.My.MyProject.Forms.frmConfirmar = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Switching to maintenance through frmPrincipal turns the signs and sluice off, shows the
    ''' maintenance picture and sets Accion to 28. Switching back sets everything on again and
    ''' Accion to 27; both switches log alarms and action rows.
    ''' </summary>
    <Fact>
    Public Sub ModoMantenimientoCierraElCarrilYModoNormalLoAbre()
        ' The restore puts Accion back to 27, in case the test stops while in maintenance mode.
        ConTablero("", "Update Accion Set TipoAccionID=27",
                   Sub(carril, tablero)
                       Dim alarmas = Ultimo("DetalleAlarma")
                       ' With no DetalleAccion rows the mark is 0, so all action rows from this
                       ' test are counted.
                       Dim acciones = CInt(Valor("Select IsNull(Max(DetalleAccionID),0) From DetalleAccion"))
                       ' Opens frmPrincipal modally and clicks the chosen mode button. If that
                       ' button is disabled or the other one is enabled, the form is closed
                       ' instead, so the run goes on to the assertions rather than hanging.
                       Dim configuracion = Sub(boton As String)
                                               carril.AlAbrir("frmPrincipal", Sub(f)
                                                                                  Dim principal = DirectCast(f, frmPrincipal)
                                                                                  Dim elegido = If(boton = "Mantenimiento", principal.btnModoMantenimiento, principal.btnNormal)
                                                                                  Dim otro = If(boton = "Mantenimiento", principal.btnNormal, principal.btnModoMantenimiento)
                                                                                  ' Only the switch to the other mode is offered.
                                                                                  If Not elegido.Enabled OrElse otro.Enabled Then principal.Close() Else elegido.PerformClick()
                                                                              End Sub)
                                               ' As the configuration gateway opens it for the shift chief.
                                               Using principal As New frmPrincipal(carril.Campo("_sesion"), carril.Campo("_PuertoImpresora"))
                                                   principal.ShowDialog()
                                               End Using
                                           End Sub
                       tablero.Limpiar()
                       configuracion("Mantenimiento")
                       ' Eighteen characters is six commands.
                       EsperarHasta(Function() tablero.Recibido.Length >= 18)
                       Assert.Equal(28, CInt(Valor("Select TipoAccionID From Accion")))
                       Assert.True(carril.Forma.PictureMantenimiento.Visible)
                       Assert.Equal("Modo Mantenimiento", carril.Forma.lblNuevoDisplay.Text)
                       Assert.Equal("R60R70R20R80R70R60", tablero.Recibido)
                       tablero.Limpiar()
                       configuracion("Normal")
                       EsperarHasta(Function() tablero.Recibido.Length >= 18)
                       Assert.Equal(27, CInt(Valor("Select TipoAccionID From Accion")))
                       Assert.False(carril.Forma.PictureMantenimiento.Visible)
                       Assert.Equal("R61R71R21R81R71R61", tablero.Recibido)
                       Assert.Equal({28, 27}, AlarmasDesde(alarmas))
                       ' Both switches are logged as action rows too, maintenance first.
                       Assert.Equal({28, 27}, Carril.Ejecutar("Select TipoAccionID From DetalleAccion Where DetalleAccionID>" & acciones & " Order By DetalleAccionID").Rows.Cast(Of DataRow)().Select(Function(f) CInt(f(0))))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Pressing the reversible button sends "CambiaANormal" to the paired lane over UDP and marks
    ''' this lane reversible. While reversible, the floor classifier is ignored; a "CambiaANormal"
    ''' received back returns the lane to normal.
    ''' </summary>
    <Fact>
    Public Sub CarrilPasaAReversibleYVuelveANormalPorElOtroCarril()
        ' The other lane of the pair, on the loopback address the lane sends to.
        Using otroCarril As New UdpClient(New IPEndPoint(IPAddress.Loopback, 20145))
            ' Receive throws a SocketException after 5 s if nothing arrives, instead of blocking
            ' the test.
            otroCarril.Client.ReceiveTimeout = 5000
            ConTablero("Update Carril Set IPReversible='127.0.0.1', Aforo='PRE'; Update Dispositivo Set Activo=1, SerialInferior='41' Where Dispositivo='PISO'; Delete From DetectadosPRE",
                       "Update Carril Set IPReversible='', EsReversible=0, Aforo='POS'; Update Dispositivo Set Activo=0, SerialInferior='0' Where Dispositivo='PISO'; Delete From DetectadosPRE",
                       Sub(carril, tablero)
                           tablero.Limpiar()
                           carril.Forma.BtnReversible.PerformClick()
                           Dim origen As IPEndPoint = Nothing
                           ' Receive fills origen with the sender's endpoint; the payload is
                           ' decoded as ASCII and must be exactly "CambiaANormal".
                           Assert.Equal("CambiaANormal", Encoding.ASCII.GetString(otroCarril.Receive(origen)))
                           Assert.True(CBool(Valor("Select EsReversible From Carril")))
                           Assert.Equal("Sentido Reversible", carril.Forma.lblModoOperacion.Text)
                           Assert.Contains(carril.Avisos, Function(a) a.Contains("Marquesina IAV Activado"))
                           ' Post-booth barrier up, red light, signs toggled, IAV sign off, sluice open.
                           EsperarHasta(Function() tablero.Recibido.Length >= 21)
                           Assert.Equal("R31R40R80R70R60R70R21", tablero.Recibido)
                           ' While reversible the floor classifier is not heard.
                           carril.Llamar("DetectarVehiculo", "T01" & vbCrLf)
                           ' The floor frame queues nothing while the lane is reversible.
                           Assert.Equal(0, CInt(Valor("Select Count(*) From DetectadosPRE")))
                           ' The other lane tells this one to serve its own direction again.
                           carril.Llamar("UDPArrival", "CambiaANormal")
                           EsperarHasta(Function() Not CBool(Valor("Select EsReversible From Carril")))
                           Assert.False(CBool(Valor("Select EsReversible From Carril")))
                           Assert.Equal("Sentido Normal", carril.Forma.lblModoOperacion.Text)
                           Assert.False(CBool(carril.Campo("_sesion").EsReversible))
                       End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Incident 69 turns the screen red with the take notice, and a lane started afterwards
    ''' restores that state. Incident 70 clears it.
    ''' </summary>
    <Fact>
    Public Sub TomaDeCasetaPoneElCarrilEnRojoHastaQueSeLibera()
        ' The mark is taken before the Try, so cleanup removes only the 69 and 70 alarms this test
        ' logged.
        Dim alarmas = Ultimo("DetalleAlarma")
        Try
            Using carril As New Carril()
                RegistrarIncidencia(carril, 69)
                Assert.Equal("TOMA" & vbCrLf & "CASETA", carril.Forma.lblCasetaTomado.Text)
                Assert.Equal(Drawing.Color.Red, carril.Forma.PanelPantalla.BackColor)
                Assert.Equal("Toma Caseta", carril.Forma.lblNuevoDisplay.Text)
            End Using
            ' A lane started while the booth is taken shows it so.
            Using carril As New Carril()
                ' A fresh lane reads the last take, so it starts red as well.
                carril.Llamar("OntenerUltimoTomaCaseta")
                Assert.Equal(Drawing.Color.Red, carril.Forma.PanelPantalla.BackColor)
                RegistrarIncidencia(carril, 70)
                Assert.Equal("", carril.Forma.lblCasetaTomado.Text)
                Assert.Equal(Drawing.Color.White, carril.Forma.PanelPantalla.BackColor)
            End Using
            ' Other alarms the lanes log on start are filtered out by keeping only 69 and above.
            Assert.Equal({69, 70}, AlarmasDesde(alarmas).Where(Function(a) a >= 69))
        Finally
            ' This test does not use ConDatos, so its alarm rows are deleted here.
            Carril.Ejecutar("Delete From DetalleAlarma Where AlarmaID In (69,70) And Consecutivo>" & alarmas)
        End Try
    End Sub

End Class
