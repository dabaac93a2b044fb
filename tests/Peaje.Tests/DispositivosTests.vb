Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms
Imports Peaje

''' <summary>
''' J29-J39: vehicle detection (floor and post-booth classifiers), relay-board signals, OCR plates,
''' barrier, signs and lane state, each fed where the device or the screen feeds it.
''' </summary>
Public Class DispositivosTests

    ''' <summary>
    ''' Runs the SQL of a case, the test, then the SQL that puts the rows back; the folio counters the
    ''' lane moves while booking crossings are put back too.
    ''' </summary>
    Private Shared Sub ConDatos(preparar As String, restaurar As String, prueba As Action)
        Dim folios = Carril.Ejecutar("Select Consecutivo, Folio, Secuencial From Folio")
        Carril.Ejecutar(preparar)
        Try
            prueba()
        Finally
            Carril.Ejecutar(restaurar)
            For Each folio As DataRow In folios.Rows
                Carril.Ejecutar("Update Folio Set Folio=" & CInt(folio("Folio")) & ", Secuencial=" & CInt(folio("Secuencial")) & " Where Consecutivo=" & CInt(folio("Consecutivo")))
            Next
        End Try
    End Sub

    ''' <summary>
    ''' The relay board at the far end of the lane's TCP link (the TARJETA row by IP, brand NANO1),
    ''' listening on 127.0.0.1: keeps every command the lane sends and sends the board's signals.
    ''' </summary>
    Private NotInheritable Class Tablero
        Implements IDisposable

        Private ReadOnly _escucha As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly _recibido As New StringBuilder
        Private _cliente As TcpClient
        Public ReadOnly Puerto As Integer

        Public Sub New()
            _escucha.Start()
            Puerto = CType(_escucha.LocalEndpoint, IPEndPoint).Port
            Dim hilo As New Thread(AddressOf Atender) With {.IsBackground = True}
            hilo.Start()
        End Sub

        ''' <summary>The TARJETA row that points the lane at this board: relays 1-9, prefix R, open 1, close 0.</summary>
        Public ReadOnly Property Activar As String
            Get
                Return "Update Dispositivo Set Activo=1, IP=1, Marca='NANO1', IPInterna='127.0.0.1', TCP='" & Puerto & "', " &
                    "ComandoPrefijo='R', ComandoAbre='1', ComandoCierre='0', BarreraPosAbre='1', BarreraPre='2', " &
                    "BarreraPosCierra='3', SemaforoAlto='4', SemaforoSigue='5', MarquesinaCR='6', MarquesinaIAV='7', " &
                    "MarquesinaOperacion='8', SonidoAlarma='9', Retardo=0 Where Dispositivo='TARJETA'"
            End Get
        End Property

        Public Const Desactivar As String = "Update Dispositivo Set Activo=0, IP=0, Marca='RELEVADORES', TCP='9104', " &
            "ComandoPrefijo='', ComandoAbre='', ComandoCierre='', BarreraPosAbre='', BarreraPre='', BarreraPosCierra='', " &
            "SemaforoAlto='', SemaforoSigue='', MarquesinaCR='', MarquesinaIAV='', MarquesinaOperacion='', SonidoAlarma='', " &
            "Retardo=100 Where Dispositivo='TARJETA'"

        Private Sub Atender()
            Try
                Do
                    Dim cliente = _escucha.AcceptTcpClient()
                    _cliente = cliente
                    Dim lector As New Thread(Sub() Leer(cliente)) With {.IsBackground = True}
                    lector.Start()
                Loop
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Private Sub Leer(cliente As TcpClient)
            Dim bufer(1023) As Byte
            Try
                Dim flujo = cliente.GetStream()
                Do
                    Dim leidos = flujo.Read(bufer, 0, bufer.Length)
                    If leidos <= 0 Then Exit Do
                    SyncLock _recibido
                        _recibido.Append(Encoding.ASCII.GetString(bufer, 0, leidos))
                    End SyncLock
                Loop
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>Every command received so far, in order.</summary>
        Public ReadOnly Property Recibido As String
            Get
                SyncLock _recibido
                    Return _recibido.ToString()
                End SyncLock
            End Get
        End Property

        Public Sub Limpiar()
            SyncLock _recibido
                _recibido.Clear()
            End SyncLock
        End Sub

        ''' <summary>Sends a signal to the lane, as the board does.</summary>
        Public Sub Enviar(texto As String)
            Dim bytes = Encoding.ASCII.GetBytes(texto)
            _cliente.GetStream().Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _escucha.Stop()
            If _cliente IsNot Nothing Then _cliente.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Starts the lane linked to the board; the lane drops the link quietly before the board goes.
    ''' </summary>
    Private Shared Sub ConTablero(preparar As String, restaurar As String, prueba As Action(Of Carril, Tablero))
        Using tablero As New Tablero()
            ConDatos(tablero.Activar & "; " & preparar, Tablero.Desactivar & "; " & restaurar,
                     Sub()
                         Using carril = NuevoCarril()
                             Try
                                 prueba(carril, tablero)
                             Finally
                                 carril.Forma._socketTarjeta.Desconectar()
                             End Try
                         End Using
                     End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The lane started with its shift opened by the seed's cashier. Near a shift's end the lane
    ''' refuses to open one within Carril.Tolerancia minutes; the start is made with no tolerance.
    ''' </summary>
    Private Shared Function NuevoCarril() As Carril
        Dim tolerancia = Valor("Select Tolerancia From Carril")
        Carril.Ejecutar("Update Carril Set Tolerancia=0")
        Try
            Return New Carril()
        Finally
            Carril.Ejecutar("Update Carril Set Tolerancia=" & CInt(tolerancia))
        End Try
    End Function

    ''' <summary>Pumps the lane's message loop until the condition holds or 5 s pass.</summary>
    Private Shared Sub EsperarA(condicion As Func(Of Boolean))
        Dim fin = Now.AddSeconds(5)
        While Not condicion() AndAlso Now < fin
            Carril.Esperar(50)
        End While
    End Sub

    Private Shared Function Valor(sql As String) As Object
        Return Carril.Ejecutar(sql).Rows(0)(0)
    End Function

    ''' <summary>Highest Consecutivo of DetalleAlarma, to find the alarms a test adds.</summary>
    Private Shared Function UltimaAlarma() As Integer
        Return CInt(Valor("Select IsNull(Max(Consecutivo),0) From DetalleAlarma"))
    End Function

    Private Shared Function AlarmasDesde(consecutivo As Integer) As List(Of Integer)
        Return Carril.Ejecutar("Select AlarmaID From DetalleAlarma Where Consecutivo>" & consecutivo & " Order By Consecutivo").Rows.Cast(Of DataRow)().Select(Function(f) CInt(f(0))).ToList()
    End Function

    ''' <summary>Picks an incident in the lane's incident dialog (frmIncidencias) by its AlarmaID.</summary>
    Private Shared Sub RegistrarIncidencia(carril As Carril, alarmaID As Integer)
        carril.AlAbrir("frmIncidencias", Sub(f) DirectCast(DirectCast(f, frmIncidencias).PanelIncidencias.Controls(alarmaID.ToString()), Button).PerformClick())
        DirectCast(carril.Control("btnIncidencias"), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Makes the harness's lane the program's default frmCarril, as the start makes its main form
    ''' (forms that call frmCarril by its default instance then reach this lane).
    ''' </summary>
    Private Shared Sub ComoFormaPrincipal(forma As frmCarril)
        Global.Peaje.My.MyProject.Forms.m_frmCarril = forma
    End Sub

    ''' <summary>A counting-PRE lane with the floor classifier (BANDA) and its alarms on.</summary>
    Private Const CarrilPre As String = "Update Carril Set Aforo='PRE'; Update Plazas Set AlarmaECT=1; " &
        "Update Dispositivo Set Activo=1, SerialInferior='41' Where Dispositivo='PISO'; Delete From DetectadosPRE"
    Private Const CarrilPos As String = "Update Carril Set Aforo='POS'; Update Plazas Set AlarmaECT=0; " &
        "Update Dispositivo Set Activo=0, SerialInferior='0' Where Dispositivo='PISO'; Delete From DetectadosPRE"

    <Fact>
    Public Sub PisoClasificaYEncolaElVehiculo()
        ConDatos(CarrilPre, CarrilPos,
                 Sub()
                     Using carril = NuevoCarril()
                         Dim alarmas = UltimaAlarma()
                         ' One frame per line, as PuertoPiso_DataReceived hands them on.
                         carril.Llamar("DetectarVehiculo", "*010" & vbCrLf)
                         Assert.Equal("NOTOK", Valor("Select Estatus From EstadoDispositivos Where ID=2"))
                         carril.Llamar("DetectarVehiculo", "*011" & vbCrLf)
                         Assert.Equal("OK", Valor("Select Estatus From EstadoDispositivos Where ID=2"))
                         Assert.Equal({34, 35}, AlarmasDesde(alarmas))
                         carril.Llamar("DetectarVehiculo", "CRI" & vbCrLf)
                         carril.Llamar("DetectarVehiculo", "T05" & vbCrLf)
                         carril.Llamar("DetectarVehiculo", "CRF" & vbCrLf)
                         Dim fila = Carril.Ejecutar("Select VehiculoID_ECT, TipoVehiculo_ECT, Importe_ECT From DetectadosPRE").Rows.Cast(Of DataRow)().Single()
                         Assert.Equal("T05", fila("VehiculoID_ECT"))
                         Assert.Equal("C", fila("TipoVehiculo_ECT"))
                         Assert.Equal(120D, CDec(fila("Importe_ECT")))
                         Assert.Equal("T05C", carril.Forma.lblVehiculoPRE.Text)
                         Assert.Equal("1", carril.Forma.lblFila.Text)
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub PisoConPeanaRegistraLaReversaYLaSacaDeLaCola()
        ConDatos(CarrilPre & "; Update Plazas Set TipoClasificacion='peana'", CarrilPos & "; Update Plazas Set TipoClasificacion=''",
                 Sub()
                     Using carril = NuevoCarril()
                         Dim aforo = CInt(Valor("Select IsNull(Max(Consecutivo),0) From Aforo"))
                         ' Axle frames: T, axles, two digits, type, N normal / R reverse.
                         carril.Llamar("DetectarVehiculo", "T200CN" & vbCrLf)
                         Assert.Equal("T02", Valor("Select VehiculoID_ECT From DetectadosPRE"))
                         carril.Llamar("DetectarVehiculo", "T200CR" & vbCrLf)
                         Dim fila = Carril.Ejecutar("Select PagoID, VehiculoID_ECT From Aforo Where Consecutivo>" & aforo).Rows.Cast(Of DataRow)().Single()
                         Carril.Ejecutar("Delete From Aforo Where Consecutivo>" & aforo)
                         Assert.Equal("RVS", fila("PagoID"))
                         Assert.Equal("T02", fila("VehiculoID_ECT"))
                         ' The vehicle that backed out leaves the queue.
                         Assert.Equal(0, CInt(Valor("Select Count(*) From DetectadosPRE")))
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub TarjetaReportaEnLineaYCobraElEludidoEnLaSalida()
        ConTablero("Update Carril Set Aforo='PRE', TipoDeteccion='PRECR'; Update Plazas Set AlarmaTarjeta=1; " &
                   "Update EstadoDispositivos Set Estatus='NOTOK' Where ID=9; Delete From DetectadosPRE",
                   "Update Carril Set Aforo='POS', TipoDeteccion=''; Update Plazas Set AlarmaTarjeta=0; Delete From DetectadosPRE; " &
                   "Update EstadoDispositivos Set Estatus='OK' Where ID=9",
                   Sub(carril, tablero)
                       Dim alarmas = UltimaAlarma()
                       Dim aforo = CInt(Valor("Select IsNull(Max(Consecutivo),0) From Aforo"))
                       carril.Llamar("InsertarDetectadosPRE", "T02C")
                       ' Started as frmCarril_Load starts it, before the licence check the harness leaves out.
                       carril.Forma.tmrEscuchaTarjeta.Start()
                       tablero.Limpiar()
                       tablero.Enviar("$000" & vbCrLf)
                       EsperarA(Function() AlarmasDesde(alarmas).Contains(50))
                       Assert.Equal("OK", Valor("Select Estatus From EstadoDispositivos Where ID=9"))
                       ' The exit loop with no paid crossing pending books the queued vehicle as an evader.
                       tablero.Enviar("E1" & vbCrLf)
                       EsperarA(Function() CInt(Valor("Select Count(*) From DetectadosPRE")) = 0)
                       Dim fila = Carril.Ejecutar("Select PagoID, VehiculoID_ECT From Aforo Where Consecutivo>" & aforo).Rows.Cast(Of DataRow)().Single()
                       Carril.Ejecutar("Delete From Aforo Where Consecutivo>" & aforo)
                       Assert.Equal("ELU", fila("PagoID"))
                       Assert.Equal("T02", fila("VehiculoID_ECT"))
                       ' The alarm horn sounds and stops.
                       EsperarA(Function() tablero.Recibido.Contains("R90"))
                       Assert.Contains("R91", tablero.Recibido)
                       Assert.Contains("R90", tablero.Recibido)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SalidaConCruceCobradoPendienteSoloLoConsume()
        ConTablero("Update Carril Set Aforo='PRE', TipoDeteccion='PRECR'; Delete From DetectadosPRE",
                   "Update Carril Set Aforo='POS', TipoDeteccion=''; Delete From DetectadosPRE",
                   Sub(carril, tablero)
                       Dim aforo = CInt(Valor("Select IsNull(Max(Consecutivo),0) From Aforo"))
                       carril.Llamar("InsertarDetectadosPRE", "T02C")
                       carril.Llamar("LlenarTablaCobrados", 7, "NOR", Now.ToString("yyyy-MM-dd HH:mm:ss"), "T01A", False)
                       Dim cobrados = DirectCast(carril.Campo("_tablaCobrados"), DataTable)
                       ' Started as frmCarril_Load starts it, before the licence check the harness leaves out.
                       carril.Forma.tmrEscuchaTarjeta.Start()
                       tablero.Enviar("E1" & vbCrLf)
                       EsperarA(Function() cobrados.Rows.Count = 0)
                       Carril.Esperar(300)
                       Assert.Equal(0, cobrados.Rows.Count)
                       Assert.Equal(1, CInt(Valor("Select Count(*) From DetectadosPRE")))
                       Assert.Equal(0, CInt(Valor("Select Count(*) From Aforo Where Consecutivo>" & aforo)))
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClasificadorPosGuardaLaClaseEnElCruceCobradoYCierraLaBarrera()
        Dim temporal = CInt(Valor("Select IsNull(Max(Consecutivo),0) From AforoTemporal"))
        ConTablero("Update Plazas Set TipoClasificacion='eap'; Delete From DetectadosTemporal; " &
                   "Insert Into AforoTemporal (CasetaID, FechaOperacion, TurnoID, CarrilID, Cuerpo, Secuencial, Folio, VehiculoID_CR, " &
                   "TipoVehiculo_CR, Importe_CR, PagoID, Pagado, Fecha) Values (1, CURDATE(), 1, 1, 'A', 1, 1, 'T02', 'C', 90, 'NOR', 0, NOW())",
                   "Update Plazas Set TipoClasificacion=''; Delete From DetectadosTemporal; Delete From AforoTemporal Where Consecutivo>" & temporal,
                   Sub(carril, tablero)
                       Dim eap = CInt(Valor("Select IsNull(Max(DetectadosEAPID),0) From DetectadosEAP"))
                       ' The lane runs in an operation that closes the post-booth barrier itself.
                       carril.Campo("_sesion").Operacion = "EMERGENTE"
                       tablero.Limpiar()
                       carril.Llamar("ProcesarDetectadoEAP", "T02")
                       Dim fila = Carril.Ejecutar("Select VehiculoID_EAP, TipoVehiculo_EAP, Importe_EAP From AforoTemporal Where Consecutivo>" & temporal).Rows(0)
                       Assert.Equal("T02", fila("VehiculoID_EAP"))
                       Assert.Equal("C", fila("TipoVehiculo_EAP"))
                       Assert.Equal(90D, CDec(fila("Importe_EAP")))
                       Assert.Equal("NOR", Valor("Select PagoID From DetectadosEAP Where DetectadosEAPID>" & eap))
                       Carril.Ejecutar("Delete From DetectadosEAP Where DetectadosEAPID>" & eap)
                       EsperarA(Function() tablero.Recibido.Contains("R40"))
                       Assert.Equal("R31R30R40", tablero.Recibido)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CamaraDePlacasSugiereLasPlacasYElCajeroEligeUna()
        ' The camera's folder, with a backup folder for the pictures already used.
        Dim carpeta = IO.Path.Combine(IO.Path.GetTempPath(), "placas-" & Guid.NewGuid().ToString("N"))
        Dim respaldo = carpeta & "-respaldo"
        IO.Directory.CreateDirectory(carpeta)
        Try
            ConDatos("Update Carril Set Aforo='PRE'; Update Plazas Set FTPRespaldoPlacas='" & respaldo & "'; " &
                     "Update Dispositivo Set Activo=1, IPInterna='127.0.0.1', FTP='" & carpeta & "' Where Dispositivo='PLACA'; Delete From DetectadosPRE",
                     "Update Carril Set Aforo='POS'; Update Plazas Set FTPRespaldoPlacas=''; " &
                     "Update Dispositivo Set Activo=0, FTP='' Where Dispositivo='PLACA'; Delete From DetectadosPRE",
                     Sub()
                         Using carril = NuevoCarril()
                             ' As the start does once the camera answers.
                             carril.Llamar("InicializarCamaraOCR")
                             carril.Forma.tmrPlacas.Start()
                             carril.Llamar("InsertarDetectadosPRE", "T01A")
                             ' The camera leaves its pictures, named after the plate it read.
                             For Each nombre In {"ABC1234.jpg", "ABC1234-2.jpg", "XYZ987.jpg"}
                                 Using foto As New Drawing.Bitmap(40, 20)
                                     foto.Save(IO.Path.Combine(carpeta, nombre), Drawing.Imaging.ImageFormat.Jpeg)
                                 End Using
                             Next
                             EsperarA(Function() carril.Forma.lblPlacas.Text <> "")
                             Assert.Equal("ABC1234", carril.Forma.lblPlacas.Text)
                             Assert.NotNull(carril.Forma.PicturePlaca.Image)
                             Assert.Equal({"ABC1234", "XYZ987"}, carril.Forma.dgvPlcas.Rows.Cast(Of DataGridViewRow)().Select(Function(f) CStr(f.Cells(0).Value)))
                             ' The cashier picks the other suggestion.
                             carril.Llamar("dgvPlcas_CellClick", carril.Forma.dgvPlcas, New DataGridViewCellEventArgs(0, 1))
                             Assert.Equal("XYZ987", carril.Forma.lblPlacas.Text)
                         End Using
                     End Sub)
        Finally
            IO.Directory.Delete(carpeta, True)
            If IO.Directory.Exists(respaldo) Then IO.Directory.Delete(respaldo, True)
        End Try
    End Sub

    <Fact>
    Public Sub BarreraYExclusaSeAbrenAMano()
        ConTablero("", "",
                   Sub(carril, tablero)
                       Dim alarmas = UltimaAlarma()
                       tablero.Limpiar()
                       carril.Llamar("PictureMostrarBarrera_Click", Nothing, EventArgs.Empty)
                       ' Open pulse on the post-booth barrier (relay 1), then the green light (5).
                       EsperarA(Function() tablero.Recibido.Length >= 9)
                       Assert.Equal("R11R10R51", tablero.Recibido)
                       tablero.Limpiar()
                       RegistrarIncidencia(carril, 67)
                       EsperarA(Function() tablero.Recibido.Length >= 3)
                       Assert.Equal("R21", tablero.Recibido)
                       tablero.Limpiar()
                       RegistrarIncidencia(carril, 68)
                       EsperarA(Function() tablero.Recibido.Length >= 3)
                       Assert.Equal("R20", tablero.Recibido)
                       Assert.Equal({"Apertura Exclusa.", "Cierra Exclusa."},
                                    Carril.Ejecutar("Select Descripcion From DetalleAlarma Where AlarmaID In (67,68) And Consecutivo>" & alarmas & " Order By Consecutivo").Rows.Cast(Of DataRow)().Select(Function(f) CStr(f(0))))
                   End Sub)
    End Sub

    <Fact>
    Public Sub BarreraSeBajaPorEmergenciaUnaVezCadaDosSegundos()
        ConTablero("Update Plazas Set ControlTarjeta=1", "Update Plazas Set ControlTarjeta=0",
                   Sub(carril, tablero)
                       Dim alarmas = UltimaAlarma()
                       ' The lane took its last manual command more than 2 s ago.
                       carril.Fijar("_ultimoEnvioBarreaManual", Now.AddSeconds(-3))
                       tablero.Limpiar()
                       carril.Llamar("PictureBajaBarrera_Click", Nothing, EventArgs.Empty)
                       carril.Llamar("PictureBajaBarrera_Click", Nothing, EventArgs.Empty)
                       EsperarA(Function() tablero.Recibido.Length >= 4)
                       Carril.Esperar(200)
                       Assert.Equal("cmd2", tablero.Recibido)
                       Assert.Equal({14}, AlarmasDesde(alarmas))
                       Assert.Equal("Apertura barrera manual.", Valor("Select Descripcion From DetalleAlarma Where Consecutivo>" & alarmas))
                   End Sub)
    End Sub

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
                       EsperarA(Function() tablero.Recibido.Length >= 9)
                       Carril.Esperar(200)
                       Assert.Equal("R80R70R60", tablero.Recibido)
                       Assert.True(CBool(carril.Campo("_abierto")))
                       carril.Fijar("_ultimoOperacionMarquesina", Now.AddSeconds(-3))
                       tablero.Limpiar()
                       carril.Llamar("PictureOperacion_Click", Nothing, EventArgs.Empty)
                       EsperarA(Function() tablero.Recibido.Length >= 9)
                       Assert.Equal("R81R71R61", tablero.Recibido)
                       Assert.False(CBool(carril.Campo("_abierto")))
                   End Sub)
    End Sub

    <Fact>
    Public Sub CarrilSeSuspendeHastaQueSeDesbloquea()
        Try
            ConTablero("", "",
                       Sub(carril, tablero)
                           ComoFormaPrincipal(carril.Forma)
                           Dim alarmas = UltimaAlarma()
                           Dim sesion = carril.Campo("_sesion")
                           Dim alSuspender As String = Nothing
                           Dim bloqueado As Boolean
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
                                                            If aviso Is Nothing OrElse (Not sesion.bloqueado AndAlso Now < limite) Then Return
                                                            desbloquear.Stop()
                                                            alSuspender = tablero.Recibido
                                                            bloqueado = sesion.bloqueado
                                                            tablero.Limpiar()
                                                            aviso.BtnSi.PerformClick()
                                                        End Sub
                           tablero.Limpiar()
                           desbloquear.Start()
                           DirectCast(carril.Control("btnBloquear"), Button).PerformClick()
                           desbloquear.Dispose()
                           ' Signs off, sluice closed and red light while suspended; back on when unlocked.
                           Assert.True(bloqueado)
                           Assert.Equal("R80R60R70R20R40", alSuspender)
                           EsperarA(Function() tablero.Recibido.Length >= 15)
                           Assert.Equal("R81R61R71R21R40", tablero.Recibido)
                           Assert.False(CBool(sesion.bloqueado))
                           Assert.Equal({CInt(Negocio.Motivos.MANTENIMIENTO)}, AlarmasDesde(alarmas))
                       End Sub)
        Finally
            ComoFormaPrincipal(Nothing)
            ' The suspension dialog is the program's default instance; its timers stop with it.
            Global.Peaje.My.MyProject.Forms.frmConfirmar = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub ModoMantenimientoCierraElCarrilYModoNormalLoAbre()
        Try
            ConTablero("", "Update Accion Set TipoAccionID=27",
                       Sub(carril, tablero)
                           ComoFormaPrincipal(carril.Forma)
                           Dim alarmas = UltimaAlarma()
                           Dim acciones = CInt(Valor("Select IsNull(Max(DetalleAccionID),0) From DetalleAccion"))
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
                           EsperarA(Function() tablero.Recibido.Length >= 18)
                           Assert.Equal(28, CInt(Valor("Select TipoAccionID From Accion")))
                           Assert.True(carril.Forma.PictureMantenimiento.Visible)
                           Assert.Equal("Modo Mantenimiento", carril.Forma.lblNuevoDisplay.Text)
                           Assert.Equal("R60R70R20R80R70R60", tablero.Recibido)
                           tablero.Limpiar()
                           configuracion("Normal")
                           EsperarA(Function() tablero.Recibido.Length >= 18)
                           Assert.Equal(27, CInt(Valor("Select TipoAccionID From Accion")))
                           Assert.False(carril.Forma.PictureMantenimiento.Visible)
                           Assert.Equal("R61R71R21R81R71R61", tablero.Recibido)
                           Assert.Equal({28, 27}, AlarmasDesde(alarmas))
                           Assert.Equal({28, 27}, Carril.Ejecutar("Select TipoAccionID From DetalleAccion Where DetalleAccionID>" & acciones & " Order By DetalleAccionID").Rows.Cast(Of DataRow)().Select(Function(f) CInt(f(0))))
                       End Sub)
        Finally
            ComoFormaPrincipal(Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub CarrilPasaAReversibleYVuelveANormalPorElOtroCarril()
        ' The other lane of the pair, on the loopback address the lane sends to.
        Using otroCarril As New UdpClient(New IPEndPoint(IPAddress.Loopback, 20145))
            otroCarril.Client.ReceiveTimeout = 5000
            ConTablero("Update Carril Set IPReversible='127.0.0.1', Aforo='PRE'; Update Dispositivo Set Activo=1, SerialInferior='41' Where Dispositivo='PISO'; Delete From DetectadosPRE",
                       "Update Carril Set IPReversible='', EsReversible=0, Aforo='POS'; Update Dispositivo Set Activo=0, SerialInferior='0' Where Dispositivo='PISO'; Delete From DetectadosPRE",
                       Sub(carril, tablero)
                           tablero.Limpiar()
                           carril.Forma.BtnReversible.PerformClick()
                           Dim origen As IPEndPoint = Nothing
                           Assert.Equal("CambiaANormal", Encoding.ASCII.GetString(otroCarril.Receive(origen)))
                           Assert.True(CBool(Valor("Select EsReversible From Carril")))
                           Assert.Equal("Sentido Reversible", carril.Forma.lblModoOperacion.Text)
                           Assert.Contains(carril.Avisos, Function(a) a.Contains("Marquesina IAV Activado"))
                           ' Post-booth barrier up, red light, signs toggled, IAV sign off, sluice open.
                           EsperarA(Function() tablero.Recibido.Length >= 21)
                           Assert.Equal("R31R40R80R70R60R70R21", tablero.Recibido)
                           ' While reversible the floor classifier is not heard.
                           carril.Llamar("DetectarVehiculo", "T01" & vbCrLf)
                           Assert.Equal(0, CInt(Valor("Select Count(*) From DetectadosPRE")))
                           ' The other lane tells this one to serve its own direction again.
                           carril.Llamar("UDPArrival", "CambiaANormal")
                           EsperarA(Function() Not CBool(Valor("Select EsReversible From Carril")))
                           Assert.False(CBool(Valor("Select EsReversible From Carril")))
                           Assert.Equal("Sentido Normal", carril.Forma.lblModoOperacion.Text)
                           Assert.False(CBool(carril.Campo("_sesion").EsReversible))
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TomaDeCasetaPoneElCarrilEnRojoHastaQueSeLibera()
        Dim alarmas = UltimaAlarma()
        Try
            Using carril = NuevoCarril()
                RegistrarIncidencia(carril, 69)
                Assert.Equal("TOMA" & vbCrLf & "CASETA", carril.Forma.lblCasetaTomado.Text)
                Assert.Equal(Drawing.Color.Red, carril.Forma.PanelPantalla.BackColor)
                Assert.Equal("Toma Caseta", carril.Forma.lblNuevoDisplay.Text)
            End Using
            ' A lane started while the booth is taken shows it so.
            Using carril = NuevoCarril()
                carril.Llamar("OntenerUltimoTomaCaseta")
                Assert.Equal(Drawing.Color.Red, carril.Forma.PanelPantalla.BackColor)
                RegistrarIncidencia(carril, 70)
                Assert.Equal("", carril.Forma.lblCasetaTomado.Text)
                Assert.Equal(Drawing.Color.White, carril.Forma.PanelPantalla.BackColor)
            End Using
            Assert.Equal({69, 70}, AlarmasDesde(alarmas).Where(Function(a) a >= 69))
        Finally
            Carril.Ejecutar("Delete From DetalleAlarma Where AlarmaID In (69,70) And Consecutivo>" & alarmas)
        End Try
    End Sub

End Class
