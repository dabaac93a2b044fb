Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Negocio
Imports Negocio.Entidades

Public Class NegocioTests

    ''' <summary>
    ''' Rows are keyed by caseta, tramo, payment type and vehicle code. T01A appears on both tramos
    ''' with different amounts, so using the wrong tramo would show.
    ''' </summary>
    Private Shared Function TablaTarifas() As DataSet
        Dim tabla As New DataTable("Tarifa")
        For Each columna As String In {"CasetaID", "TramoID"}
            tabla.Columns.Add(columna, GetType(Integer))
        Next
        For Each columna As String In {"TipoPagoID", "VehiculoID"}
            tabla.Columns.Add(columna, GetType(String))
        Next
        For Each columna As String In {"Importe", "ImporteEjeLigero", "ImporteEjePesado"}
            tabla.Columns.Add(columna, GetType(Decimal))
        Next
        ' The last three values are the vehicle amount, the light-axle rate and the heavy-axle
        ' rate.
        tabla.Rows.Add(1, 1, "NOR", "T01A", 50D, 25D, 35D)
        tabla.Rows.Add(1, 1, "NOR", "T09C", 150D, 25D, 35D)
        tabla.Rows.Add(1, 2, "NOR", "T01A", 70D, 30D, 40D)
        Dim datos As New DataSet
        datos.Tables.Add(tabla)
        Return datos
    End Function

    <Fact>
    Public Sub TarifaCobraLosEjesLigerosExcedentesDelTramo()
        Dim tarifa As New Tarifa
        ' Trace for "T01L03A": the base comes from the T01A row (50), L selects the light-axle
        ' rate (25), and 03 is three extra axles, so 3 × 25 = 75. The other test omits the last
        ' argument.
        tarifa.CalcularTarifa(1, 1, "T01L03A", "NOR", TablaTarifas(), "")
        Assert.Equal("OK", tarifa.Msj)
        Assert.Equal(50D, tarifa.ImporteVehiculo)
        Assert.Equal("L", tarifa.TipoEjeEE)
        Assert.Equal(3, tarifa.CantidadEjesEE)
        Assert.Equal(25D, tarifa.TarifaEE)
        Assert.Equal(75D, tarifa.ImporteEjesEE)
    End Sub

    <Fact>
    Public Sub TarifaCobraLosEjesPesadosConLaTarifaPesada()
        Dim tarifa As New Tarifa
        ' Trace for "T09P02C": the base is the T09C row (150) and P selects the heavy rate (35),
        ' so 2 × 35 = 70.
        tarifa.CalcularTarifa(1, 1, "T09P02C", "NOR", TablaTarifas())
        Assert.Equal(150D, tarifa.ImporteVehiculo)
        Assert.Equal("P", tarifa.TipoEjeEE)
        Assert.Equal(35D, tarifa.TarifaEE)
        Assert.Equal(70D, tarifa.ImporteEjesEE)
    End Sub

    <Fact>
    Public Sub TarifaSinRenglonDiceQueNoHayTarifa()
        Dim tarifa As New Tarifa
        ' With no row for "TDC", Msj is not "OK" and both amounts are 0.
        tarifa.CalcularTarifa(1, 1, "T01A", "TDC", TablaTarifas(), "")
        Assert.NotEqual("OK", tarifa.Msj)
        Assert.Equal(0D, tarifa.ImporteVehiculo)
        Assert.Equal(0D, tarifa.ImporteEjesEE)
    End Sub

    ''' <summary>The shift matrix (7 rows of 6) as frmCarril.CargaTurnos fills it, from the given rows.</summary>
    Private Shared Function InfoDeTurnos(ParamArray filas As String()()) As InfoTurno
        ' VB array bounds are inclusive, so turnos(6, 5) has 7 rows of 6 columns. Only columns 0-4
        ' are filled, and rows beyond the given ones stay Nothing.
        Dim turnos(6, 5) As String
        For i As Integer = 0 To filas.Length - 1
            For j As Integer = 0 To 4
                turnos(i, j) = filas(i)(j)
            Next
        Next
        Return New InfoTurno With {.Turnos = turnos}
    End Function

    ''' <summary>
    ''' The matrix frmCarril.CargaTurnos builds from shifts 06:00-13:59:59, 14:00-21:59:59 and
    ''' 22:00-05:59:59.
    ''' </summary>
    <Fact>
    Public Sub TurnoQueCruzaMedianocheTerminaAlDiaSiguiente()
        ' Shift 3 is split at midnight into two rows, the second marked "UnDiaAntes" with part 2.
        ' Its end on the 5th is 05:59:59 of the 6th, while shift 1 ends on the 5th itself.
        Dim info = InfoDeTurnos(
            New String() {"1", "060000", "135959", "MismoDia", "1"},
            New String() {"2", "140000", "215959", "MismoDia", "1"},
            New String() {"3", "220000", "235959", "MismoDia", "1"},
            New String() {"3", "000000", "055959", "UnDiaAntes", "2"})
        Assert.Equal(New Date(2024, 3, 6, 5, 59, 59), info.FecHoraFinal(New Date(2024, 3, 5), 3))
        Assert.Equal(New Date(2024, 3, 5, 13, 59, 59), info.FecHoraFinal(New Date(2024, 3, 5), 1))
    End Sub

    ''' <summary>
    ''' A first shift starting at 22:00 belongs to the next day's date, so it ends on its own date.
    ''' </summary>
    <Fact>
    Public Sub TurnoDelDiaSiguienteTerminaEnSuFecha()
        ' The shift that starts at 22:00 is marked "UnDiaDespues". For the 5th its end is 05:59:59
        ' of the 5th, not of the 6th.
        Dim info = InfoDeTurnos(
            New String() {"1", "220000", "235959", "UnDiaDespues", "1"},
            New String() {"1", "000000", "055959", "MismoDia", "2"},
            New String() {"2", "060000", "215959", "MismoDia", "1"})
        Assert.Equal(New Date(2024, 3, 5, 5, 59, 59), info.FecHoraFinal(New Date(2024, 3, 5), 1))
    End Sub

    <Fact>
    Public Sub FormatosDanLaFechaYHoraDelSQLYDeLosArchivos()
        Dim formato As New Formatos
        ' One FormatearFecha call fills all five properties read below.
        formato.FormatearFecha(New Date(2024, 3, 5, 7, 8, 9))
        Assert.Equal("2024-03-05", formato.FechaSQL)
        Assert.Equal("07:08:09", formato.HoraSQL)
        Assert.Equal("2024-03-05 07:08:09", formato.FechaSQLLongIso)
        Assert.Equal("20240305", formato.FechaNumerica)
        Assert.Equal("070809", formato.HoraNumerica)
    End Sub

    <Fact>
    Public Sub SoloUnDispositivoActivoDeEseTipoCuenta()
        Dim tabla As New DataTable
        tabla.Columns.Add("Dispositivo", GetType(String))
        tabla.Columns.Add("Activo", GetType(Boolean))
        tabla.Rows.Add("DISPLAY", True)
        tabla.Rows.Add("IMPRESORA", False)
        Dim datos As New DataSet
        datos.Tables.Add(tabla)
        Dim validacion As New Validaciones
        ' Activo is True only for a device that has a row with Activo True. An inactive row and a
        ' missing device both give False.
        Assert.True(validacion.Activo("DISPLAY", datos))
        Assert.False(validacion.Activo("IMPRESORA", datos))
        Assert.False(validacion.Activo("NFC", datos))
    End Sub

    <Fact>
    Public Sub DescripcionCuentaLosEjesExcedentes()
        Dim validacion As New Validaciones
        ' "T01L03A" gives the class name plus the three extra axles. For "T09P05C" the extra axles
        ' are added to the base count: 9 + 5 = 14.
        Assert.Equal("Auto + 3 Ejes", validacion.ObtenerDescripcion("T01L03A"))
        Assert.Equal("Carga 14 Ejes", validacion.ObtenerDescripcion("T09P05C"))
        Assert.Equal("Auto-A", validacion.ObtenerDescripcionClase("T01A"))
    End Sub

    <Fact>
    Public Sub LaLicenciaRechazaCualquierClave()
        Dim operacion As New Operacion_Cls
        ' Both a formatted key and an empty one get a non-Nothing result, which the test reads as
        ' a refusal.
        Assert.NotNull(operacion.ActivarFecha("ABCD-1234-EFGH"))
        Assert.NotNull(operacion.ActivarFecha(""))
    End Sub

    <Fact>
    Public Sub VersionDistintaALaAutorizadaDiceElPorque()
        Dim operacion As New Operacion_Cls
        ' Equal versions give "OK". On a mismatch, EstatusVersion contains the second argument's
        ' version text.
        Assert.Equal("OK", operacion.EsVersionCorrecta("1.0.0.0", "1.0.0.0"))
        Assert.NotEqual("OK", operacion.EsVersionCorrecta("1.0.0.0", "1.0.0.1"))
        Assert.Contains("1.0.0.1", operacion.EstatusVersion)
    End Sub

    ''' <summary>
    ''' Needs the lane's database (db/server.sh start).
    ''' </summary>
    <Fact>
    Public Sub LicenciaVencidaSeReportaYSeMarcaCaducada()
        Dim datos As New ConexionDatos(True, 0)
        ' Licencia is emptied first so the inserted row is the only one. Actualizar returns
        ' Nothing on success.
        Assert.Null(datos.Actualizar("Delete From Licencia"))
        Try
            ' The row's end date is in the past although its status still says VIGENTE.
            Assert.Null(datos.Actualizar("Insert Into Licencia (Clave, FechaInicio, FechaFin, Estatus) Values ('X', '2020-01-01', '2021-01-01', 'VIGENTE')"))
            Dim operacion As New Operacion_Cls
            ' The calls run in this order: connect, check the table count, read the dates, query
            ' EsValido, then CambiarEstatus writes the new status.
            Assert.Null(operacion.ConectarBase())
            Assert.Equal(1, operacion.ExisteTabla)
            Assert.Null(operacion.ObtenerVigencia())
            Assert.False(operacion.EsValido)
            Assert.Null(operacion.CambiarEstatus())
            ' The status is re-read through the separate ConexionDatos, which shows that CADUCADO
            ' was stored and not just held in memory.
            Dim estatus As DataSet = datos.ObtenerFuenteDeDatos("Select Estatus From Licencia")
            Assert.Equal("CADUCADO", CStr(estatus.Tables(0).Rows(0)("Estatus")))
        Finally
            datos.Actualizar("Delete From Licencia")
        End Try
    End Sub

    ''' <summary>
    ''' A row in force by its dates and status still gives no licence: no key is accepted.
    ''' Needs the lane's database.
    ''' </summary>
    <Fact>
    Public Sub NingunRenglonDaUnaLicenciaValida()
        Dim datos As New ConexionDatos(True, 0)
        Assert.Null(datos.Actualizar("Delete From Licencia"))
        Try
            ' The dates and status are in force here, yet EsValido stays False.
            Assert.Null(datos.Actualizar("Insert Into Licencia (Clave, FechaInicio, FechaFin, Estatus) Values ('X', '2020-01-01', '2099-12-31', 'VIGENTE')"))
            Dim operacion As New Operacion_Cls
            Assert.Null(operacion.ObtenerVigencia())
            Assert.False(operacion.EsValido)
        Finally
            datos.Actualizar("Delete From Licencia")
        End Try
    End Sub

    ''' <summary>
    ''' Needs the lane's database. Uses lane 97, which the seed does not have.
    ''' </summary>
    <Fact>
    Public Sub ArqueoSumaLosCrucesDelCajeroYApartaLosCancelados()
        Dim datos As New ConexionDatos(True, 0)
        ' The same cleanup runs before the inserts and in Finally, so rows from an aborted run
        ' cannot change the totals.
        Dim limpiar As Action = Sub()
                                    datos.Actualizar("Delete From Aforo Where CarrilID=97")
                                    datos.Actualizar("Delete From Operacion Where CarrilID=97")
                                End Sub
        limpiar()
        Try
            ' There are three crossings: cashier 1001 uncancelled (50 + 50 for extra axles),
            ' cashier 1001 cancelled (50), and cashier 1002 (50).
            Assert.Null(datos.Actualizar(
                "Insert Into Aforo (FechaOperacion, TurnoID, CarrilID, Cuerpo, UsuarioID, HoraEvento, Folio, Secuencial, PagoID, VehiculoID_CR, TipoVehiculo_CR, Importe_CR, ImporteEE_CR, Cancelado) Values " &
                "('2024-03-05', 1, 97, 'A', 1001, '07:00:00', 1, 1, 'NOR', 'T01L02', 'A', 50, 50, 0)," &
                "('2024-03-05', 1, 97, 'A', 1001, '07:05:00', 2, 2, 'NOR', 'T01', 'A', 50, 0, 1)," &
                "('2024-03-05', 1, 97, 'A', 1002, '07:10:00', 3, 3, 'NOR', 'T01', 'A', 50, 0, 0)"))
            Assert.Null(datos.Actualizar(
                "Insert Into Operacion (FechaOperacion, TurnoID, CarrilID, Cuerpo, UsuarioID, HoraInicio, TipoOperacion, Importe, RetiroFondo) Values " &
                "('2024-03-05', 1, 97, 'A', 1001, '06:00:00', 'FONDO', 500, 0)"))
            Dim sesion As New Sesion With {.CarrilID = 97, .Cuerpo = "A", .TurnoID = 1, .UsuarioID = "1001",
                                           .FechaOperacion = New Date(2024, 3, 5), .HoraInicio = "060000", .TipoReporte = "Arqueo"}
            Dim operacion As New OperacionCarril(sesion)
            ' Trace: only the first row counts, giving 50 + 50 = 100 under PagoID + VehiculoID_CR
            ' + TipoVehiculo_CR, that is "NOR T01L02A". The cancelled 50 goes under CANCELADOS,
            ' cashier 1002 is left out, and FONDO is 500 from the Operacion row.
            Dim informe As String = operacion.GenerarArqueo()
            ' An empty _estatusTexto means the report was built without error.
            Assert.Equal("", operacion._estatusTexto)
            Dim lineas As String() = informe.Split({vbCrLf}, StringSplitOptions.None)
            Assert.Contains(Renglon("NOR T01L02A", 1, "100.00"), lineas)
            Assert.Contains(Renglon("TOTAL", 1, "100.00"), lineas)
            Assert.Contains(Renglon("CANCELADOS", 1, "50.00"), lineas)
            Assert.Contains(Renglon("FONDO", 1, "500.00"), lineas)
            Assert.True(operacion.ForzarRetiroFIO)
        Finally
            limpiar()
        End Try
    End Sub

    ''' <summary>
    ''' A line of the arqueo's table: concept, count and amount in columns of 18, 7 and 15.
    ''' </summary>
    Private Shared Function Renglon(concepto As String, cruces As Integer, importe As String) As String
        ' Worked: "TOTAL" is padded to 18, "1" is right-aligned in 7 and "100.00" is right-aligned
        ' in 15, giving a 40-character line.
        Return concepto.PadRight(18) & CStr(cruces).PadLeft(7) & importe.PadLeft(15)
    End Function

    <Fact>
    Public Sub NombreCortoTomaLaPrimeraYTerceraPalabra()
        ' ObtenerNombreCorto works without a session. A four-word name gives words 1 and 3, and a
        ' two-word name comes back whole.
        Dim operacion As New OperacionCarril(Nothing)
        Assert.Equal("ANA LOPEZ", operacion.ObtenerNombreCorto("ANA MARIA LOPEZ PEREZ"))
        Assert.Equal("ANA CAJERA", operacion.ObtenerNombreCorto("ANA CAJERA"))
    End Sub

    <Fact>
    Public Sub FirmaEsLaMismaParaLosMismosDatosYCambiaConEllos()
        Dim firma As New Firma
        ' The signature is 20 characters and the same for the same inputs. A one-second change in
        ' the time changes it.
        Dim primera As String = firma.EncriptarFirmaElectronica("1", "1", 2, New Date(2024, 3, 5), "073000")
        Assert.Equal(20, primera.Length)
        Assert.Equal(primera, firma.EncriptarFirmaElectronica("1", "1", 2, New Date(2024, 3, 5), "073000"))
        Assert.NotEqual(primera, firma.EncriptarFirmaElectronica("1", "1", 2, New Date(2024, 3, 5), "073001"))
    End Sub

    <Fact>
    Public Sub NingunTextoCifradoSeDescifra()
        ' The empty string decrypts to an empty string. Any non-empty cipher text throws
        ' NotSupportedException, and Encriptar returns an empty string.
        Dim encriptar As New Encriptar
        Assert.Equal("", encriptar.DesEncriptrar(""))
        Assert.Throws(Of NotSupportedException)(Function() encriptar.DesEncriptrar("Qk9HVVM="))
        Assert.Equal("", encriptar.Encriptar("texto"))
    End Sub

    <Fact>
    Public Sub ClienteIntercambiaTextoYAvisaElCierre()
        ' Port 0 lets the system choose a free port, which is then read back from LocalEndpoint.
        Dim servidor As New TcpListener(IPAddress.Loopback, 0)
        servidor.Start()
        Try
            Dim recibidos As New BlockingCollection(Of String)
            Dim terminada As New Threading.ManualResetEventSlim
            Dim cliente As New Cliente With {.IPDelHost = "127.0.0.1", .PuertoDelHost = CStr(CType(servidor.LocalEndpoint, IPEndPoint).Port)}
            ' The events may arrive on other threads, so they are collected in a
            ' BlockingCollection and a ManualResetEventSlim that the test waits on with timeouts.
            AddHandler cliente.DatosRecibidos, Sub(datos) recibidos.Add(datos)
            AddHandler cliente.ConexionTerminada, Sub() terminada.Set()
            cliente.Conectar("PRUEBA")
            Assert.Equal(1, cliente._estatusID)
            Assert.Equal("", cliente.ExcepcionConexion)

            Using remoto As TcpClient = servidor.AcceptTcpClient()
                Dim flujo As NetworkStream = remoto.GetStream()
                ' The 9 expected bytes show ñ sent as the single byte 241, not the two bytes UTF-8
                ' would give, and ESC @ passed through unchanged.
                cliente.EnviarDatos(Chr(27) & "@Peaje ñ")
                Assert.False(cliente.TieneFalla)
                ' bufer(9) holds 10 bytes, but only 9 are expected. Read may return fewer bytes
                ' than asked, so it loops until 9 have arrived.
                Dim bufer(9) As Byte
                Dim leidos As Integer = 0
                While leidos < 9
                    leidos += flujo.Read(bufer, leidos, 9 - leidos)
                End While
                Assert.Equal(New Byte() {27, 64, 80, 101, 97, 106, 101, 32, 241}, bufer.Take(9).ToArray())

                ' The reply is written from the server side and must come back to the test through
                ' DatosRecibidos as the same text.
                Dim respuesta As Byte() = Text.Encoding.ASCII.GetBytes("$000")
                flujo.Write(respuesta, 0, respuesta.Length)
                Dim llegado As String = Nothing
                Assert.True(recibidos.TryTake(llegado, 5000))
                Assert.Equal("$000", llegado)
            End Using
            ' Disposing the remote TcpClient at End Using closes the connection, which must raise
            ' ConexionTerminada.
            Assert.True(terminada.Wait(5000))
        Finally
            servidor.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ClienteSinServidorQuedaFallido()
        Dim cliente As New Cliente With {.IPDelHost = "127.0.0.1", .PuertoDelHost = CStr(PuertoLibre())}
        cliente.Conectar("PRUEBA")
        ' With nothing listening, Conectar leaves _estatusID at 0 or below and records the error
        ' text instead of throwing.
        Assert.True(cliente._estatusID <= 0)
        Assert.NotEqual("", cliente.ExcepcionConexion)
        ' Sending on the failed client sets TieneFalla rather than throwing.
        cliente.EnviarDatos("x")
        Assert.True(cliente.TieneFalla)
    End Sub

    <Fact>
    Public Sub UDPEntregaElDatagramaRecibido()
        Dim puerto As Integer
        ' A UdpClient is bound to port 0 to learn a free port, then released so UDP_Listen can
        ' take it.
        Using libre As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            puerto = CType(libre.Client.LocalEndPoint, IPEndPoint).Port
        End Using
        Dim udp As New UDPSrvCli
        Dim recibidos As New BlockingCollection(Of String)
        AddHandler udp.DataArrival, Sub(valor) recibidos.Add(valor)
        udp.UDP_Listen(puerto)
        Try
            Dim envio As New UDPSrvCli
            ' The two sending paths are tried in turn: UDP_Send on its own, then AbrirPto,
            ' EnviaUDP and CerrarPto.
            envio.UDP_Send("127.0.0.1", puerto, "CambiaARever")
            envio.AbrirPto("127.0.0.1", puerto)
            envio.EnviaUDP("01-2001-4321-1001-1234-0")
            envio.CerrarPto()
            Dim llegado As String = Nothing
            Assert.True(recibidos.TryTake(llegado, 5000))
            Assert.Equal("CambiaARever", llegado)
            Assert.True(recibidos.TryTake(llegado, 5000))
            Assert.Equal("01-2001-4321-1001-1234-0", llegado)
        Finally
            udp.CerrarPto()
        End Try
    End Sub

    <Fact>
    Public Sub LectorNFCAusenteNoDaTarjeta()
        Dim lector As New IBDual
        ' The port name does not exist, so opening fails without throwing. Each later call also
        ' returns text that does not start with "OK".
        Assert.False(lector.AbrePto("COM_NO_EXISTE", 9600).StartsWith("OK"))
        Assert.False(lector.SolicitaUID().StartsWith("OK"))
        Assert.False(lector.LeeTarjeta(True, "FFFFFFFFFFFF", 8, False).StartsWith("OK"))
        Assert.False(lector.LecturaTag.StartsWith("OK"))
    End Sub

    <Fact>
    Public Sub CamaraDePlacasLeeLasFotosYLasRespalda()
        ' A unique folder name per run keeps runs from seeing each other's files.
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "placas" & Guid.NewGuid().ToString("N"))
        Dim respaldo As String = Path.Combine(carpeta, "respaldo")
        Directory.CreateDirectory(respaldo)
        Try
            Dim camara As New LecturaCamaraOCR With {.Fichero = carpeta, .FicheroPrincipal = carpeta, .FtpResplaldoPlaca = respaldo}
            ' With no files, Placa returns Nothing and LeerPlacaPost is empty.
            Assert.Null(camara.Placa("", ""))
            Assert.Equal("", camara.LeerPlacaPost)

            For Each nombre As String In {"ABC1234.jpg", "ABC1234-2.jpg", "XYZ9876.jpg", "OLD0001.jpg"}
                File.WriteAllBytes(Path.Combine(carpeta, nombre), {0})
            Next
            ' XYZ9876 gets the newest write time and is the plate LeerPlacaPost must report.
            File.SetLastWriteTime(Path.Combine(carpeta, "XYZ9876.jpg"), Now.AddMinutes(1))
            ' OLD0001 is passed as the first argument and is missing from the result.
            ' "ABC1234-2.jpg" is counted as a second read of ABC1234, hence Leidas = 2.
            Dim placas As DataTable = camara.Placa("OLD0001", "")
            Assert.Equal({"ABC1234", "XYZ9876"}, placas.Rows.Cast(Of DataRow).Select(Function(f) CStr(f("Placa"))).ToArray())
            Assert.Equal(2, CInt(placas.Rows(0)("Leidas")))
            Assert.Equal("XYZ9876", camara.LeerPlacaPost)

            ' MueveArchs moves all four files into the backup folder, including the excluded one,
            ' after which Placa finds nothing again.
            camara.MueveArchs()
            Assert.Null(camara.Placa("", ""))
            Assert.Equal(4, Directory.GetFiles(respaldo).Length)
        Finally
            Directory.Delete(carpeta, True)
        End Try
    End Sub

    <Fact>
    Public Sub LogAgregaCadaRenglonAlArchivo()
        Dim ruta As String = Path.Combine(Path.GetTempPath(), "log" & Guid.NewGuid().ToString("N") & ".dat")
        Try
            Dim log As New LogTxt With {.RutaArch = ruta}
            ' Each GuardaEnArch writes the current Renglon as one more line. The first call
            ' creates the file.
            log.Renglon = "uno"
            log.GuardaEnArch()
            log.Renglon = "dos"
            log.GuardaEnArch()
            Assert.Equal({"uno", "dos"}, File.ReadAllLines(ruta))
        Finally
            File.Delete(ruta)
        End Try
    End Sub

End Class
