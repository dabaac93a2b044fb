Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Windows.Forms
Imports Peaje

''' <summary>
''' The lane's background jobs: remote commands from the plaza, transaction replication,
''' device status and alarms, video captions, screen indicators, the administration program and
''' the device simulator.
''' </summary>
Public Class FondoTests

    ''' <summary>Hands a command to the lane as UDPArrival does and waits until tmrUDP has run it.</summary>
    Private Shared Sub Ordenar(carril As Carril, orden As String)
        ' Writing the command into _strDataUDP skips the socket; tmrUDP empties the field once it
        ' has handled it, so the wait only proves the command was taken, and the caller checks
        ' what it did.
        carril.Fijar("_strDataUDP", orden)
        Assert.True(EsperarHasta(Function() CStr(carril.Campo("_strDataUDP")) = ""))
    End Sub

    ''' <summary>The alarms recorded after the given one, as "AlarmaID:Descripcion".</summary>
    Private Shared Function AlarmasDesde(consecutivo As Integer) As List(Of String)
        ' Only rows with Consecutivo above the given number come back, so a mark taken just before
        ' an action leaves the alarms that action wrote; with a mark of 120, rows 121 onward are
        ' listed.
        Return Carril.Ejecutar("Select AlarmaID, Descripcion From DetalleAlarma Where Consecutivo>" & consecutivo).Rows.Cast(Of DataRow)().
            Select(Function(f) CStr(f("AlarmaID")) & ":" & CStr(f("Descripcion"))).ToList()
    End Function

    Private Shared Function Estado(id As Integer) As DataRow
        ' Rows(0) fails when no row has that ID, so it is only called with IDs the seeded
        ' EstadoDispositivos table holds (1, 9, 14, 16).
        Return Carril.Ejecutar("Select * From EstadoDispositivos Where ID=" & id).Rows(0)
    End Function

    ''' <summary>
    ''' A running process of the given name, as the lane finds its companion programs (replicators,
    ''' administration) by process name: a copy of sleep under that name.
    ''' </summary>
    Private Shared Function ProcesoLlamado(nombre As String) As Process
        ' The folder is named after this test process's ID, so two runs at once never overwrite
        ' each other's copies.
        Dim carpeta = Path.Combine(Path.GetTempPath(), "fondo-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(carpeta)
        Dim programa = Path.Combine(carpeta, nombre)
        ' A copy of sleep under the wanted file name gives a process that the lane's by-name
        ' lookup finds; overwrite is on so a copy left by an earlier run is replaced.
        File.Copy("/bin/sleep", programa, True)
        ' The 120-second sleep outlives the test; Terminar kills it sooner.
        Dim proceso = Process.Start(New ProcessStartInfo(programa, "120") With {.UseShellExecute = False})
        ' The new process carries its name only once it has replaced the forked copy of the host.
        Assert.True(EsperarHasta(Function() Process.GetProcessesByName(nombre).Any()))
        Return proceso
    End Function

    Private Shared Sub Terminar(procesos As IEnumerable(Of Process))
        ' Each process is killed and awaited before it is disposed, so its name has left the
        ' process list before the next test looks it up.
        For Each proceso In procesos
            proceso.Kill()
            proceso.WaitForExit()
            proceso.Dispose()
        Next
    End Sub

#Region "Acciones remotas"

    <Fact>
    Public Sub DatagramaDeLaPlazaMuestraSuMensajeEnElCarril()
        Using carril As New Carril()
            Using cliente As New UdpClient()
                ' The plaza's datagram is a code, a dash and a text; code 10 makes the lane show
                ' the text in a frmAviso notice.
                Dim datos = Encoding.ASCII.GetBytes("10-Favor de reportarse")
                cliente.Send(datos, datos.Length, "127.0.0.1", 20145)
            End Using
            ' UDP gives no delivery signal, so the notice list is polled until the message
            ' appears.
            Assert.True(EsperarHasta(Function() carril.Avisos.Contains("frmAviso: Favor de reportarse")))
        End Using
    End Sub

    <Fact>
    Public Sub OrdenRemotaPasaAMantenimientoYVuelveANormal()
        Using carril As New Carril()
            Try
                ' The alarm mark is taken before each command, so each Contains check only sees
                ' that command's alarms.
                Dim desde = Ultimo("DetalleAlarma")
                ' Command "14" puts the lane in maintenance: label and icon change, action 28 is
                ' stored in Accion and appended to DetalleAccion, and alarm 28 is recorded.
                Ordenar(carril, "14")
                Assert.Equal("Modo Mantenimiento", carril.Forma.lblNuevoDisplay.Text)
                Assert.True(carril.Forma.PictureMantenimiento.Visible)
                Assert.Equal(28, CInt(Carril.Ejecutar("Select TipoAccionID From Accion").Rows(0)(0)))
                Assert.Contains("28:Modo Mantenimiento", AlarmasDesde(desde))
                Assert.Equal(28, CInt(Carril.Ejecutar("Select TipoAccionID From DetalleAccion Order By DetalleAccionID Desc Limit 1").Rows(0)(0)))

                desde = Ultimo("DetalleAlarma")
                ' Command "13" goes back to normal: action 27 and alarm 27, "Modo Normal remoto".
                Ordenar(carril, "13")
                Assert.Equal("Bienvenido", carril.Forma.lblNuevoDisplay.Text)
                Assert.False(carril.Forma.PictureMantenimiento.Visible)
                Assert.Equal(27, CInt(Carril.Ejecutar("Select TipoAccionID From Accion").Rows(0)(0)))
                Assert.Contains("27:Modo Normal remoto", AlarmasDesde(desde))
                Assert.Equal(27, CInt(Carril.Ejecutar("Select TipoAccionID From DetalleAccion Order By DetalleAccionID Desc Limit 1").Rows(0)(0)))
            Finally
                ' Accion is shared by every test, so it is put back to normal even when an
                ' assertion above fails.
                Carril.Ejecutar("Update Accion Set TipoAccionID=27")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OrdenRemotaNoSeAtiendeDuranteUnCorte()
        Using carril As New Carril()
            Try
                ' During a shift cut the command is still taken off _strDataUDP (Ordenar's wait
                ' passes) but the lane stays in normal mode.
                Hilos.CorteEnCurso = True
                Ordenar(carril, "14")
                Assert.False(carril.Forma.PictureMantenimiento.Visible)
                Assert.Equal(27, CInt(Carril.Ejecutar("Select TipoAccionID From Accion").Rows(0)(0)))
            Finally
                ' Hilos holds shared state, so the flag is cleared here or later tests would
                ' ignore every command.
                Hilos.CorteEnCurso = False
                Carril.Ejecutar("Update Accion Set TipoAccionID=27")
            End Try
        End Using
    End Sub

#End Region

#Region "Replicación"

    ''' <summary>
    ''' The values built by CrucePendiente are listed in exactly this column order, so a column
    ''' added here needs its value at the same place there.
    ''' </summary>
    Private Const CamposAforo As String = "DetectadosPREID, CasetaID, FechaOperacion, FechaTurno, TurnoID, HoraEvento, TramoID, CarrilID, Cuerpo, Secuencial, Folio, " &
        "VehiculoID_ECT, TipoVehiculo_ECT, Importe_ECT, TarifaEE_ECT, TipoEje_ECT, CantidadEje_ECT, ImporteEE_ECT, VehiculoID_CR, Importe_CR, TipoVehiculo_CR, " &
        "TarifaEE_CR, TipoEje_CR, CantidadEje_CR, ImporteEE_CR, PagoID, ExcentoID, UsuarioID, NumeroTarjeta, TipoTarjeta, FechaMarcacionCR, CodigoFacturacion, " &
        "Pagado, Importe_EAP, TipoEje_EAP, CantidadEje_EAP, TarifaEE_EAP, ImporteEE_EAP, FechaDeteccionEAP, FechaDeteccionECT, VehiculoID_EAP, TipoVehiculo_EAP, " &
        "Fecha, Placas, TramoIDOrigen, OperacionID, Residente, Autorizacion, Importe, OperadorTLP, TipoTLP, CategoriaTLP, EstatusTLP, NombreImagen"

    Private Shared Function CrucePendiente(secuencial As Integer, pagado As Integer) As String
        ' The number fills both Secuencial and Folio and the flag fills Pagado;
        ' CrucePendiente(990001, 1) is a paid T01A crossing for 50, with Secuencial and Folio
        ' 990001.
        Return "Insert Into AforoTemporal (" & CamposAforo & ") Values (0, 1, CURDATE(), CURDATE(), 1, '10:20:30', 1, 1, 'A', " & secuencial & ", " & secuencial & ", " &
            "'', '', 0, 0, '', 0, 0, 'T01A', 50, 'A', 0, '', 0, 0, 'EF', 0, 1001, '', '', NOW(), '', " &
            pagado & ", 0, '', 0, 0, 0, NOW(), NOW(), '', '', NOW(), '', 0, 1, '', '', 50, '', '', '', 0, '')"
    End Function

    <Fact>
    Public Sub CrucesPagadosPasanDeAforoTemporalAAforo()
        Using carril As New Carril()
            Try
                ' One paid and one unpaid crossing, so the run must tell them apart.
                Carril.Ejecutar(CrucePendiente(990001, 1))
                Carril.Ejecutar(CrucePendiente(990002, 0))
                ' Only the paid crossing moves: it appears in Aforo still unreplicated and leaves
                ' AforoTemporal, while the unpaid one stays pending.
                carril.Llamar("EnviarTransacciones")
                Assert.Equal(1, CInt(Carril.Ejecutar("Select Count(*) From Aforo Where Secuencial=990001 And VehiculoID_CR='T01A' And Replicado=0").Rows(0)(0)))
                Assert.Equal(0, CInt(Carril.Ejecutar("Select Count(*) From AforoTemporal Where Secuencial=990001").Rows(0)(0)))
                Assert.Equal(1, CInt(Carril.Ejecutar("Select Count(*) From AforoTemporal Where Secuencial=990002").Rows(0)(0)))

                ' After the tick, the labels are compared with counts read straight from Aforo and
                ' AforoTemporal, so rows left by other tests do not change the outcome.
                Hilos.ConteoAforoNoEnviado = 2
                carril.Llamar("tmIniciar_Tick", Nothing, EventArgs.Empty)
                Dim porEnviar = CInt(Carril.Ejecutar("Select Count(*) From Aforo Where Replicado=0").Rows(0)(0))
                Dim temporales = CInt(Carril.Ejecutar("Select Count(*) From AforoTemporal").Rows(0)(0))
                Assert.Equal("Por enviar: " & porEnviar, carril.Forma.lblEstatusReplicacionAforo.Text)
                Assert.Equal(temporales.ToString(), carril.Forma.lblPendienteAforoTemporal.Text)
            Finally
                ' The high sequence numbers are used only by this test, so the cleanup removes
                ' nothing else.
                Carril.Ejecutar("Delete From Aforo Where Secuencial In (990001, 990002)")
                Carril.Ejecutar("Delete From AforoTemporal Where Secuencial In (990001, 990002)")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReplicadoresEnMarchaReflejanElEstatusDeLaPlaza()
        ' The fake replicators start before the Carril, so the lane finds them already running.
        Dim replicadores = {"Transacciones", "TransaccionesLog", "TransaccionesResidente"}.Select(AddressOf ProcesoLlamado).ToList()
        Using carril As New Carril()
            Try
                ' At the start the network flag says what the network icon shows: whether the plaza server answers.
                Dim red As New Microsoft.VisualBasic.Devices.Network()
                Assert.Equal(red.IsAvailable AndAlso red.Ping("127.0.0.1"), Hilos.RedActivo)
                ' The ini settings are changed on the running lane's own object, so the next tick
                ' reads them.
                Dim ini = carril.Campo("_iniLog")
                ini.rangoReplicacion = 1
                ini.ProcesarAlarma = 1
                ini.EnviarAlarmaReplicador = 1

                ' Enviado=1 makes the tick mark the replicator active, copy the plaza's message,
                ' set device 16 to OK and record alarm 59.
                Carril.Ejecutar("Update EstatusTransacciones Set Enviado=1, Mensaje='Sincronizado 12:00'")
                Dim desde = Ultimo("DetalleAlarma")
                carril.Llamar("tmrTransacciones_Tick", Nothing, EventArgs.Empty)
                Assert.True(Hilos.ReplicadorActivo)
                Assert.Equal("Sincronizado 12:00", carril.Forma.txtEstatusTransacciones2.Text)
                Assert.Equal("OK", Estado(16)("Estatus"))
                Assert.Equal(59, CInt(Estado(16)("AlarmaID")))
                Assert.Contains("59:Replicación de datos a plaza sincronizado.", AlarmasDesde(desde))

                ' Enviado=0 turns device 16 to NOTOK with alarm 60, and its message replaces the
                ' earlier one.
                Carril.Ejecutar("Update EstatusTransacciones Set Enviado=0, Mensaje='Sin enlace'")
                desde = Ultimo("DetalleAlarma")
                carril.Llamar("tmrTransacciones_Tick", Nothing, EventArgs.Empty)
                Assert.False(Hilos.ReplicadorActivo)
                Assert.Equal("Sin enlace", carril.Forma.txtEstatusTransacciones2.Text)
                Assert.Equal("NOTOK", Estado(16)("Estatus"))
                Assert.Equal(60, CInt(Estado(16)("AlarmaID")))
                Assert.Contains("60:Replicación de datos a plaza desconectado.", AlarmasDesde(desde))
            Finally
                ' The processes are killed first, so no later test finds replicators running.
                Terminar(replicadores)
                Carril.Ejecutar("Update EstatusTransacciones Set Enviado=0, Mensaje=''")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SinReplicadoresNoSeLeeElEstatus()
        Using carril As New Carril()
            Try
                carril.Campo("_iniLog").rangoReplicacion = 1
                ' The flag starts true so the test sees the tick clear it when no replicator
                ' process exists, while the table's "Sincronizado" message is left unread.
                Hilos.ReplicadorActivo = True
                Carril.Ejecutar("Update EstatusTransacciones Set Enviado=1, Mensaje='Sincronizado 12:00'")
                carril.Llamar("tmrTransacciones_Tick", Nothing, EventArgs.Empty)
                Assert.False(Hilos.ReplicadorActivo)
                Assert.NotEqual("Sincronizado 12:00", carril.Forma.txtEstatusTransacciones2.Text)
            Finally
                Carril.Ejecutar("Update EstatusTransacciones Set Enviado=0, Mensaje=''")
            End Try
        End Using
    End Sub

#End Region

#Region "Estado de dispositivos"

    <Fact>
    Public Sub PuertosSinSenalLevantanAlarmaDeDesconexion()
        Using carril As New Carril()
            Try
                carril.Campo("_iniLog").ProcesarAlarma = 1
                ' The disconnection interval is set to 1 before the tick; with no device linked on
                ' its port, both boards are reported down.
                carril.Fijar("_intervaloDesconexionDispositivos", 1)
                Dim desde = Ultimo("DetalleAlarma")
                carril.Llamar("tmrAlarmas_Tick", Nothing, EventArgs.Empty)
                ' ID 9 (relay board) turns NOTOK with alarm 58 and ID 1 (floor board) with alarm
                ' 57; each also writes an alarm 42 with its own description.
                Assert.Equal("NOTOK", Estado(9)("Estatus"))
                Assert.Equal(58, CInt(Estado(9)("AlarmaID")))
                Assert.Equal("NOTOK", Estado(1)("Estatus"))
                Assert.Equal(57, CInt(Estado(1)("AlarmaID")))
                Assert.True(carril.Forma.PictureTarjetaApagado.Visible)
                Assert.True(carril.Forma.PicturePisoApagado.Visible)
                Dim alarmas = AlarmasDesde(desde)
                Assert.Contains("42:Desconexion de Tarjeta de Relevadores", alarmas)
                Assert.Contains("42:Desconexion de Tarjeta de Piso", alarmas)
            Finally
                ' The seed's values go back: OK with alarm 50 for ID 9 and alarm 33 for ID 1.
                Carril.Ejecutar("Update EstadoDispositivos Set Estatus='OK', AlarmaID=50 Where ID=9")
                Carril.Ejecutar("Update EstadoDispositivos Set Estatus='OK', AlarmaID=33 Where ID=1")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CamaraDePlacasQueRespondeQuedaEnLinea()
        ' The plate camera is activated before the Carril is built, and the outer Finally
        ' deactivates it even if building the Carril fails.
        Carril.Ejecutar("Update Dispositivo Set Activo=1 Where Dispositivo='PLACA'")
        Try
            Using carril As New Carril()
                Dim ini = carril.Campo("_iniLog")
                ini.ProcesarAlarma = 1
                ini.EnviarAlarmaPlacas = 1
                ' The camera starts as NOTOK with alarm 60, so the tick's change to OK and alarm
                ' 59 can be seen.
                Carril.Ejecutar("Update EstadoDispositivos Set Estatus='NOTOK', AlarmaID=60 Where ID=14")
                carril.Fijar("_intervaloAlarmaRED", 1)
                Dim desde = Ultimo("DetalleAlarma")
                carril.Llamar("tmrAlarmas_Tick", Nothing, EventArgs.Empty)
                Assert.Equal("OK", Estado(14)("Estatus"))
                Assert.Equal(59, CInt(Estado(14)("AlarmaID")))
                ' The expected text keeps the run of spaces that the lane writes between "placa"
                ' and "en Linea".
                Assert.Contains("59:Camara de placa   en Linea.", AlarmasDesde(desde))
            End Using
        Finally
            Carril.Ejecutar("Update Dispositivo Set Activo=0 Where Dispositivo='PLACA'")
            Carril.Ejecutar("Update EstadoDispositivos Set Estatus='OK', AlarmaID=59 Where ID=14")
        End Try
    End Sub

    <Fact>
    Public Sub RevisarCamaraSinCamaraConfiguradaLoAvisa()
        Using carril As New Carril()
            ' With no camera configured, the click only shows a notice.
            carril.Llamar("PictureCamara_Click", Nothing, EventArgs.Empty)
            Assert.Contains("frmAviso: IP Camara OCX no está activa. ", carril.Avisos)
        End Using
    End Sub

#End Region

#Region "Titulación"

    ''' <summary>
    ''' Available counts only datagrams that have already arrived, so this drains what is queued now
    ''' and never blocks waiting for more.
    ''' </summary>
    Private Shared Function Recibidos(insertador As UdpClient) As List(Of String)
        Dim textos As New List(Of String)
        While insertador.Available > 0
            Dim origen As IPEndPoint = Nothing
            ' Code page 28591 maps each byte to one character, so accented captions come back
            ' unchanged.
            textos.Add(Encoding.GetEncoding(28591).GetString(insertador.Receive(origen)))
        End While
        Return textos
    End Function

    <Fact>
    Public Sub CobroYCambioAModoNormalSeTitulanEnElInsertadorVivotek()
        ' The captioner is set to VIVOTEK on port 20147, the port the UdpClient below binds.
        Carril.Ejecutar("Update Dispositivo Set Activo=1, Marca='VIVOTEK', TCP='20147', IP=1 Where Dispositivo='TITULACION'")
        Try
            ' The socket is bound before the Carril starts, so no caption sent at startup is lost.
            Using insertador As New UdpClient(New IPEndPoint(IPAddress.Loopback, 20147))
                Using carril As New Carril()
                    Ordenar(carril, "13")
                    ' Vivotek captions start with 16 spaces and separate their fields with commas;
                    ' a remote mode change ends with REMOTO.
                    Assert.Contains(Recibidos(insertador), Function(t) t.StartsWith(Space(16) & "Pza:1,Carril:1A,Modo Normal,CR:1001,") AndAlso t.EndsWith(",REMOTO"))

                    ' A charge fills the ticket, loads the caption template of its payment type and captions it.
                    Dim boleto = carril.Campo("_ticktes")
                    ' These ticket fields fill the template's placeholders, giving "Carril 1 A
                    ' Clase T01A Pago NOR".
                    boleto.CarrilID = "1"
                    boleto.Cuerpo = "A"
                    boleto.VehiculoID_CR = "T01A"
                    boleto.PagoID = "NOR"
                    ' The template is chosen by payment type, here NOR.
                    carril.Llamar("ObtenerCadenaTitulacion", "NOR")
                    carril.Llamar("GenerarTitulacion", 1S, "", 1S)
                    Assert.Equal({Space(16) & "Carril 1 A Clase T01A Pago NOR"}, Recibidos(insertador))
                    ' The cash template read back through its file (video.dat) gives the same caption.
                    Hilos.MatrizTitulacion(0) = "--FIN--"
                    carril.Llamar("ObtenerTextoTitulacion")
                    carril.Llamar("GenerarTitulacion", 1S, "", 1S)
                    Assert.Equal({Space(16) & "Carril 1 A Clase T01A Pago NOR"}, Recibidos(insertador))
                End Using
            End Using
        Finally
            ' The seed's ECLIPSE on 9103 goes back, and Insertador1Activo, held in shared Hilos
            ' state, is cleared.
            Carril.Ejecutar("Update Dispositivo Set Activo=0, Marca='ECLIPSE', TCP='9103', IP=0 Where Dispositivo='TITULACION'")
            Carril.Ejecutar("Update Accion Set TipoAccionID=27")
            Hilos.Insertador1Activo = False
        End Try
    End Sub

    <Fact>
    Public Sub CambioAModoNormalSeTitulaEnEclipseYEnAIXQueReintentaSiFalla()
        ' The captioner keeps its seed brand, Eclipse, while AIX captioning is switched on with
        ' credentials and the lane's URL points at the listener below.
        Carril.Ejecutar("Update Dispositivo Set Activo=1 Where Dispositivo='TITULACION'")
        Carril.Ejecutar("Update Plazas Set TitulacionPorAIX=1, UsuarioAIX='aix', PasswordAIX='clave'")
        Carril.Ejecutar("Update Carril Set URL='http://127.0.0.1:20148/titula?texto='")
        Dim pedidos As New List(Of String)
        Using servidor As New HttpListener()
            servidor.Prefixes.Add("http://127.0.0.1:20148/")
            servidor.Start()
            ' The callback is declared before it is assigned so it can register itself again after
            ' every request.
            Dim atender As AsyncCallback = Nothing
            atender = Sub(r)
                          Try
                              Dim contexto = servidor.EndGetContext(r)
                              ' Each request is kept as its decoded URL, a bar and its
                              ' Authorization header, so one string check covers both path and
                              ' credentials.
                              Dim pedido = Uri.UnescapeDataString(contexto.Request.RawUrl) & "|" & contexto.Request.Headers("Authorization")
                              Dim respuesta As Byte()
                              SyncLock pedidos
                                  ' The first normal-mode caption is refused, so the lane queues it and sends it again.
                                  respuesta = Encoding.ASCII.GetBytes(If(pedido.Contains("Modo Normal") AndAlso Not pedidos.Any(Function(p) p.Contains("Modo Normal")), "FALLA", "OK"))
                                  pedidos.Add(pedido)
                              End SyncLock
                              contexto.Response.OutputStream.Write(respuesta, 0, respuesta.Length)
                              contexto.Response.Close()
                              ' Listening resumes for the next request; once the listener stops,
                              ' EndGetContext throws and the empty Catch ends the loop.
                              servidor.BeginGetContext(atender, Nothing)
                          Catch ex As Exception
                          End Try
                      End Sub
            servidor.BeginGetContext(atender, Nothing)
            Try
                Using carril As New Carril()
                    Ordenar(carril, "13")
                    ' On Eclipse the caption goes to the viewer control, with its fields separated
                    ' by semicolons.
                    Dim titulo = carril.Forma.AxWebWatch23.Titulacion
                    Assert.StartsWith("Pza:1;Carril:1A;Modo Normal;", titulo)
                    Assert.EndsWith(";REMOTO;", titulo)

                    ' Basic authorization carries the base64 of "aix:clave" built from the Plazas
                    ' row.
                    Dim autorizacion = "|Basic " & Convert.ToBase64String(Encoding.ASCII.GetBytes("aix:clave"))
                    Dim normal = Function(p As String) p.StartsWith("/titula?texto=C:1AModo Normal;CR:") AndAlso p.EndsWith(autorizacion)
                    ' The wait is stretched to 10 seconds because the refused caption has to be
                    ' retried: two matching requests mean first send and resend.
                    Assert.True(EsperarHasta(Function()
                                                 SyncLock pedidos
                                                     Return pedidos.Where(normal).Count() >= 2
                                                 End SyncLock
                                             End Function, 10000))
                    ' An empty _tablaTitulados means the queued caption was dropped once the
                    ' server answered OK.
                    Assert.Equal(0, carril.Forma._tablaTitulados.Rows.Count)
                End Using
            Finally
                Carril.Ejecutar("Update Dispositivo Set Activo=0 Where Dispositivo='TITULACION'")
                Carril.Ejecutar("Update Plazas Set TitulacionPorAIX=0, UsuarioAIX='', PasswordAIX=''")
                Carril.Ejecutar("Update Carril Set URL=''")
                Carril.Ejecutar("Update Accion Set TipoAccionID=27")
                Hilos.Insertador1Activo = False
            End Try
        End Using
    End Sub

#End Region

#Region "Indicadores"

    <Fact>
    Public Sub RelojPanelDeReimpresionYCuentaRegresivaDelTurno()
        Using carril As New Carril()
            ' A visible reprint panel with a start an hour ago must be hidden by the tick.
            carril.Forma.PanelReImprimir.Visible = True
            carril.Fijar("_fechaInicioReimpresion", Now.AddHours(-1))
            ' Times taken before and after the tick let the date and clock checks pass even when a
            ' minute or a day turns over during the call.
            Dim antes = Now
            carril.Llamar("tmIniciar_Tick", Nothing, EventArgs.Empty)
            Dim despues = Now
            Assert.Contains(carril.Forma.lblFechaSistema.Text, {antes.ToLongDateString(), despues.ToLongDateString()})
            ' Only the first five characters are compared, the hours and minutes.
            Assert.Contains(carril.Forma.lblHora.Text.Substring(0, 5), {antes.ToString("HH:mm"), despues.ToString("HH:mm")})
            Assert.False(carril.Forma.PanelReImprimir.Visible)

            Dim sesion = carril.Campo("_sesion")
            ' Three and a half minutes left shows 3, not 4: only whole minutes are counted.
            sesion.FecHrDebeCerrar = Now.AddMinutes(3).AddSeconds(30)
            carril.Llamar("TimerEstatus_Tick", Nothing, EventArgs.Empty)
            Assert.Equal("Turno finalizará en 3 mnts.", carril.Forma.lblAlarmaCierre.Text)
            ' Under a minute, the count switches to seconds; 39 or 40 depends on the time taken
            ' before the tick runs.
            sesion.FecHrDebeCerrar = Now.AddSeconds(40)
            carril.Llamar("TimerEstatus_Tick", Nothing, EventArgs.Empty)
            Assert.Matches("^Turno finalizará en (39|40) segs\.$", carril.Forma.lblAlarmaCierre.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TemaOscuroYClaroAlternan()
        Using carril As New Carril()
            ' Each click switches the theme: first to dark (black title bar), then back to the
            ' light one with its dark blue RGB(0, 31, 95).
            carril.Llamar("pictureFondo_Click", Nothing, EventArgs.Empty)
            Assert.Equal(Drawing.Color.Black.ToArgb(), carril.Forma.PanelTitulo.BackColor.ToArgb())
            carril.Llamar("pictureFondo_Click", Nothing, EventArgs.Empty)
            Assert.Equal(Drawing.Color.FromArgb(0, 31, 95).ToArgb(), carril.Forma.PanelTitulo.BackColor.ToArgb())
        End Using
    End Sub

#End Region

#Region "Administración"

    <Fact>
    Public Sub AdministracionAusenteNoSeLanzaYSiYaCorreSeAvisa()
        Using carril As New Carril()
            ' With no administration path and no such process running, the click launches nothing
            ' and shows no notice.
            carril.Llamar("PictureAdministracion_Click", Nothing, EventArgs.Empty)
            Assert.Equal("", CStr(carril.Campo("_sesion").RutaAdministracion))
            Assert.DoesNotContain(carril.Avisos, Function(a) a.Contains("La aplicación ya está abierto."))

            ' A process named Administracion makes the lane think the program is already open, so
            ' the click only shows a notice.
            Dim administracion = ProcesoLlamado("Administracion")
            Try
                carril.Llamar("PictureAdministracion_Click", Nothing, EventArgs.Empty)
                Assert.Contains("frmAviso: La aplicación ya está abierto.", carril.Avisos)
            Finally
                Terminar({administracion})
            End Try
        End Using
    End Sub

#End Region

#Region "Pruebas"

    <Fact>
    Public Sub SimuladorAbiertoDesdeElCarrilLeEnviaUnaClasificacionDePiso()
        Using carril As New Carril()
            ' While MostrarPruebas is off, the click opens no simulator.
            carril.Llamar("PicturePruebas_Click", Nothing, EventArgs.Empty)
            Assert.Empty(Application.OpenForms.OfType(Of frmPruebas)())

            carril.Campo("_iniLog").MostrarPruebas = 1
            carril.Llamar("PicturePruebas_Click", Nothing, EventArgs.Empty)
            ' Single fails unless exactly one simulator form is open.
            Dim pruebas = Application.OpenForms.OfType(Of frmPruebas)().Single()
            Try
                ' Button T2 sends the floor classification "T200CN"; the lane's box holds it right
                ' after the click, while the simulator's copy arrives later and is polled.
                Clic(pruebas.btnT2)
                Assert.Contains("T200CN", carril.Forma.TextBox4.Text)
                Assert.True(EsperarHasta(Function() pruebas.TextBox4.Text.Contains("T200CN")))
            Finally
                ' The simulator is closed even on failure, or later checks of
                ' Application.OpenForms would find it.
                pruebas.Close()
            End Try
        End Using
    End Sub

#End Region

End Class
