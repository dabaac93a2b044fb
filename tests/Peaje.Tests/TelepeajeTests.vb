Imports System.Windows.Forms
Imports Peaje

''' <summary>
''' Telepeaje tags read by the antenna, their validation per crossing and their charge
''' (automatic, by the IAV button, in the payment dialog, rejected RHZ), QR codes, resident tags of
''' the padrón, NFC cards in the payment dialog, tag consultation and the manual tag.
''' Serial ports can't open here, so each device's text is handed to the handler its port feeds.
''' </summary>
Public Class TelepeajeTests

    ''' <summary>What a GENERICO antenna sends for a CPFI tag, and the tag the lane makes of it.</summary>
    Private Const Lectura As String = "CPFI123456789012"
    ''' <summary>
    ''' Tag is the first twelve characters of Lectura, and the cases expect the reading
    ''' "CPFI876543210000" to give OtroTag the same way. Residente is the QR text of the resident
    ''' tag that EnPadron puts on the padrón.
    ''' </summary>
    Private Const Tag As String = "CPFI12345678"
    Private Const OtroTag As String = "CPFI87654321"
    Private Const Residente As String = "RES0000000025"

    ''' <summary>
    ''' A lane with a GENERICO antenna (see AbrirAntena) and the given settings of Carril and
    ''' Plazas. pre: a lane that pre-classifies (Aforo PRE, floor BANDA, TelepeajePRE, list status
    ''' checked). Everything set here, and the rows the cases leave, are put back on Dispose.
    ''' </summary>
    Private NotInheritable Class Escenario
        Implements IDisposable

        ''' <summary>The folio counters as they were: the charges of a case advance them.</summary>
        Private ReadOnly _folios As DataTable = Carril.Ejecutar("Select OperacionID, Sentido, Folio, Secuencial From Folio")

        ''' <summary>
        ''' Limpiar runs first, so rows left by an earlier case that failed before its Dispose do
        ''' not reach this one. The antenna row's Identificador '#CPFI', MarcaChip 'CPFI' and PagoID
        ''' 'IAV' are what the reads are checked against; the cases expect cod_usuario_pago to be
        ''' IAV.
        ''' </summary>
        Public Sub New(Optional pre As Boolean = False, Optional ajustesCarril As String = "", Optional ajustesPlazas As String = "")
            Limpiar()
            Carril.Ejecutar("Update Dispositivo Set Activo=1, Marca='GENERICO', IPInterna='', SerialInferior='7' Where Dispositivo='TELEPEAJE'")
            Carril.Ejecutar("Insert Into Antena (MarcaAntena, Antena, Identificador, Compania, MarcaChip, PagoID) Values ('GENERICO', 'ANTENA 1', '#CPFI', 'GENERICO', 'CPFI', 'IAV')")
            ' ajustesCarril is appended as raw SQL after a comma. For example, pre with
            ' "TLPCobroAutomatico=1" gives "Update Carril Set ToleranciaTelepeaje=60, Aforo='PRE',
            ' TLPCobroAutomatico=1", and an empty string adds nothing.
            Carril.Ejecutar("Update Carril Set ToleranciaTelepeaje=60" & If(pre, ", Aforo='PRE'", "") & If(ajustesCarril = "", "", ", " & ajustesCarril))
            If pre Then
                ' The floor device is switched on for pre-classifying lanes only. That is the lane
                ' whose CRI, class and CRF lines Piso hands to DetectarVehiculo.
                Carril.Ejecutar("Update Dispositivo Set Activo=1, SerialInferior='5' Where Dispositivo='PISO'")
                Carril.Ejecutar("Update Plazas Set TelepeajePRE=1, ValidarEstatusBase=1" & If(ajustesPlazas = "", "", ", " & ajustesPlazas))
            ElseIf ajustesPlazas <> "" Then
                ' Without pre, Plazas is touched only when settings were given, and then with
                ' those settings alone.
                Carril.Ejecutar("Update Plazas Set " & ajustesPlazas)
            End If
        End Sub

        ''' <summary>
        ''' Dispositivo, Carril and Plazas go back to fixed values, not to the ones read before the
        ''' case. Only Folio is restored from the snapshot taken at construction.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Limpiar()
            Carril.Ejecutar("Update Dispositivo Set Activo=0, Marca='KAPSCH', IPInterna='127.0.0.1', SerialInferior='0' Where Dispositivo='TELEPEAJE'")
            Carril.Ejecutar("Update Dispositivo Set Activo=0, SerialInferior='0' Where Dispositivo='PISO'")
            Carril.Ejecutar("Update Dispositivo Set Activo=0, Marca='QR' Where Dispositivo='LECTORQR'")
            Carril.Ejecutar("Update Dispositivo Set Activo=0, Marca='NFC', SerialSuperior='0' Where Dispositivo='NFC'")
            Carril.Ejecutar("Update Carril Set ToleranciaTelepeaje=0, SaldoMinimo=0, TLPTiempoLectura=30, Aforo='POS', TLPCobroAutomatico=0, TLPCruce=0, Operacion='NORMAL', OperacionID=1, TipoTXT=''")
            Carril.Ejecutar("Update Plazas Set TelepeajePRE=0, ValidarEstatusBase=0")
            ' Each saved row writes its Folio and Secuencial back, keyed by OperacionID and
            ' Sentido, which undoes the advance made by every charge of the case.
            For Each folio As DataRow In _folios.Rows
                Carril.Ejecutar("Update Folio Set Folio=" & folio("Folio") & ", Secuencial=" & folio("Secuencial") & " Where OperacionID=" & folio("OperacionID") & " And Sentido='" & folio("Sentido") & "'")
            Next
        End Sub

        ''' <summary>Rows the cases leave behind that a later case would read (queue, tags, crossings of the tags).</summary>
        Private Shared Sub Limpiar()
            ' Runs both at construction and on Dispose, so each case starts and ends without
            ' antenna rows, queued vehicles or list tags.
            Carril.Ejecutar("Delete From Antena")
            Carril.Ejecutar("Delete From DetectadosPRE")
            ' The queue table is emptied completely. The log keeps only rows whose TagID does not
            ' start with CPFI.
            Carril.Ejecutar("Delete From DetectadosPRELog Where TagID Like 'CPFI%'")
            ' Crossings are removed by tag prefix. A crossing with no CPFI or RES card, such as
            ' the RHZ row of the no-tag case, has to be deleted by its own case.
            Carril.Ejecutar("Delete From Aforo Where NumeroTarjeta Like 'CPFI%' Or NumeroTarjeta Like 'RES%'")
            Carril.Ejecutar("Delete From AforoTemporal Where NumeroTarjeta Like 'CPFI%'")
            ' The whole toll list is emptied, so each EnLista call of a case adds to an empty list
            ' and Saldo finds exactly that row.
            Carril.Ejecutar("Delete From telepeaje.Toll")
            ' The two incidence types that the consultation and manual tag cases insert.
            Carril.Ejecutar("Delete From Alarma Where AlarmaID In (90, 91)")
            ' The padrón rows are removed by the exact ids and descriptions EnPadron uses. This
            ' lets EnPadron insert them again in the next case without clashing.
            Carril.Ejecutar("Delete From peaje_remoto.aforo Where NumeroTarjeta Like 'RES%'")
            Carril.Ejecutar("Delete From peaje_remoto.asiganacionpadron Where TagID Like 'RES%'")
            Carril.Ejecutar("Delete From peaje_remoto.residente Where ResidenteID=25")
            Carril.Ejecutar("Delete From peaje_remoto.tipotag Where TipoTagID=1 And Descripcion='RESIDENTE'")
            Carril.Ejecutar("Delete From peaje_remoto.estatuspadron Where EstatusPadronID=1 And Descripcion='ACTIVO'")
            Carril.Ejecutar("Delete From peaje_remoto.placa Where PlacaID=7 And Descripcion='ABC1234'")
            ' The CRE rows that ConPagoCRE adds to these four tables.
            For Each tabla In {"TipoPago", "DetalleTipoPago", "Tarifa", "Tickets"}
                Carril.Ejecutar("Delete From " & tabla & " Where TipoPagoID='CRE'")
            Next
        End Sub
    End Class

    ''' <summary>A tag of the toll list (telepeaje.Toll, read through spToll_Tag).</summary>
    Private Shared Sub EnLista(tagID As String, saldo As Decimal, Optional tipoTag As Integer = 0, Optional estado As Integer = 1)
        ' The balance is written with the invariant culture, so its decimal separator is always a
        ' point whatever the machine's culture; 10.5 goes in as "10.5". ClassID is always 2 and
        ' FechaSaldo the server's current time.
        Carril.Ejecutar("Insert Into telepeaje.Toll (TagID, TipoTag, Saldo, ClaseID, EstadoID, FechaSaldo) Values ('" & tagID & "', " & tipoTag & ", " & saldo.ToString(Globalization.CultureInfo.InvariantCulture) & ", 2, " & estado & ", Now())")
    End Sub

    Private Shared Function Saldo(tagID As String) As Decimal
        ' Rows(0) fails when the tag is not in the list. The cases read it after a charge, for
        ' example 500 less the 50 of a T01 crossing gives 450.
        Return CDec(Carril.Ejecutar("Select Saldo From telepeaje.Toll Where TagID='" & tagID & "'").Rows(0)(0))
    End Function

    Private Shared Function Cruces(tagID As String) As DataTable
        ' Ordered by Consecutivo, so Rows(0) is the tag's first crossing in the case.
        Return Carril.Ejecutar("Select * From Aforo Where NumeroTarjeta='" & tagID & "' Order By Consecutivo")
    End Function

    ''' <summary>
    ''' What AperturaTelepeaje does once the antenna's serial port opened: the antenna row of its
    ''' brand becomes the one reads are queued with. (A serial port can't open on this machine.)
    ''' </summary>
    Private Shared Sub AbrirAntena(carril As Carril)
        ' Puts into the private field _filaAntena the rows of brand GENERICO from the first table
        ' of _dataSetAntena. Until this runs, a read is answered with "Antena no configurado.", as
        ' the rejection case shows.
        carril.Fijar("_filaAntena", DirectCast(carril.Campo("_dataSetAntena"), DataSet).Tables(0).Select("MarcaAntena='GENERICO'"))
    End Sub

    ''' <summary>The text the antenna's port hands on, as _serialTelePeaje_DataReceived passes it.</summary>
    Private Shared Sub LeerAntena(carril As Carril, lectura As String)
        ' The text is trimmed and then ended with vbNewLine, as one line from the port arrives.
        carril.Llamar("ProcesarTelepeaje", lectura.Trim() & vbNewLine)
    End Sub

    ''' <summary>The floor classifier's lines, as PuertoPiso_DataReceived passes them.</summary>
    Private Shared Sub Piso(carril As Carril, ParamArray lineas() As String)
        For Each linea In lineas
            ' Each line is ended with vbCr and handed on separately, in the order given.
            carril.Llamar("DetectarVehiculo", linea & vbCr)
        Next
    End Sub

    ''' <summary>One crossing on a pre-classifying lane: start, the antenna's reads, class T01, end, then the end-of-crossing timer.</summary>
    Private Shared Sub Cruce(carril As Carril, ParamArray lecturas() As String)
        ' Order matters: CRI opens the crossing, the reads fall inside it, and T01 followed by CRF
        ' classifies and closes it.
        Piso(carril, "CRI")
        For Each texto In lecturas
            LeerAntena(carril, texto)
        Next
        Piso(carril, "T01", "CRF")
        ' CRF must have started the end-of-crossing timer. Its Tick handler is then called
        ' directly, so the case does not wait for the interval.
        Assert.True(carril.Forma.tmrLecturasTag.Enabled)
        carril.Llamar("tmrLecturasTag_Tick", Nothing, EventArgs.Empty)
    End Sub

    Private Shared Function Diagnostico(carril As Carril) As String
        ' Joins the lane's warnings and its four status texts with line feeds. It is used as the
        ' message of an assertion so a failure shows what the lane said.
        Return String.Join(vbLf, carril.Avisos) & vbLf & carril.Forma.txtTexto.Text & vbLf & carril.Forma.txtEstatusNFC.Text & vbLf & carril.Forma.lblmsjTelepeaje.Text & vbLf & carril.Forma.lblEstatus.Text
    End Function

    Private Shared Sub Tick(carril As Carril, temporizador As String)
        ' Calls the handler named after the timer directly, for example "tmrLectura" becomes
        ' tmrLectura_Tick, whether or not the timer is running.
        carril.Llamar(temporizador & "_Tick", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>The resident payment type CRE (crossings of the padrón), as the plaza configures it.</summary>
    Private Shared Sub ConPagoCRE()
        ' The CRE type gets a detail row for every vehicle in Vehiculo, so any class can pay with
        ' it.
        Carril.Ejecutar("Insert Into TipoPago (TipoPagoID, CasetaID, Tipo, EsMarcacion) Values ('CRE', 1, 'CREDENCIAL RESIDENTE', 1)")
        Carril.Ejecutar("Insert Into DetalleTipoPago (CasetaID, TipoPagoID, VehiculoID, Activo) Select 1, 'CRE', VehiculoID, 1 From Vehiculo")
        ' Copies every NOR tariff row to CRE with Importe and both axle amounts set to 0, so a
        ' resident crossing is recorded at no charge.
        Carril.Ejecutar("Insert Into Tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo, Enproceso, MEE) " &
                        "Select CasetaID, TramoID, 'CRE', VehiculoID, 0, FechaInicio, FechaFin, 0, 0, FechaCarga, Activo, Enproceso, MEE From Tarifa Where TipoPagoID='NOR'")
        ' Copies NOR's ticket settings to CRE, except SolicitarDatos, which is set to 0.
        Carril.Ejecutar("Insert Into Tickets (CasetaID, TipoPagoID, GeneraFolio, ImprimeBoleto, AbreBarrera, Ticket, Titulacion, TitulacionAlterna, SolicitarDatos) " &
                        "Select CasetaID, 'CRE', GeneraFolio, ImprimeBoleto, AbreBarrera, Ticket, Titulacion, TitulacionAlterna, 0 From Tickets Where TipoPagoID='NOR'")
    End Sub

    ''' <summary>A resident of the padrón on the plaza server, with a T01A car and the given crossings left.</summary>
    Private Shared Sub EnPadron(asignado As Integer)
        ' The consultation case expects the name shown as Nombre, ApellidoMaterno, ApellidoPaterno
        ' joined, which gives "ROSAUNOVECINA".
        Carril.Ejecutar("Insert Into peaje_remoto.residente (ResidenteID, Nombre, ApellidoPaterno, ApellidoMaterno) Values (25, 'ROSA', 'VECINA', 'UNO')")
        ' Asignado and Restante both start at the given count, with Utilizados at 0. With 10, one
        ' crossing leaves Utilizados 1 and Restante 9; with 0, no crossing is left. The car is
        ' T01A and CrucesPorDia is 10.
        Carril.Ejecutar("Insert Into peaje_remoto.asiganacionpadron (DomicilioID, ResidenteID, TagID, PlacaID, TipoTagID, VehiculoID, Asignado, Utilizados, Restante, Minimo, EstatusPadronID, FechaInicio, FechaFin, PagoID, CrucesPorDia, Reposiciones, TiempoCruce, FechaOperacion) " &
                        "Values (1, 25, '" & Residente & "', 7, 1, 'T01A', " & asignado & ", 0, " & asignado & ", 2, 1, '2020-01-01', '2099-12-31', 'CRE', 10, 0, 0, '2020-01-01')")
        ' These rows use the ids the assignment refers to (TipoTagID 1, EstatusPadronID 1, PlacaID
        ' 7). This is how the consultation finds "RESIDENTE" and "ABC1234".
        Carril.Ejecutar("Insert Into peaje_remoto.tipotag (TipoTagID, Descripcion, Vigencia, Dias, Alerta) Values (1, 'RESIDENTE', 365, 0, 0)")
        Carril.Ejecutar("Insert Into peaje_remoto.estatuspadron (EstatusPadronID, Descripcion) Values (1, 'ACTIVO')")
        Carril.Ejecutar("Insert Into peaje_remoto.placa (PlacaID, Descripcion) Values (7, 'ABC1234')")
    End Sub

#Region "Lectura de antena"

    <Fact>
    Public Sub LecturaDeAntenaGenericaApareceComoTagValido()
        Using New Escenario()
            EnLista(Tag, 500)
            Using carril As New Carril()
                AbrirAntena(carril)
                ' The read is queued in LecturaTLP with the twelve-character tag and the antenna
                ' row's PagoID, IAV.
                LeerAntena(carril, Lectura)
                Dim lecturas = DirectCast(carril.Campo("LecturaTLP"), DataTable)
                Assert.Equal(Tag, lecturas.Rows(0)("n_tarjeta"))
                Assert.Equal("IAV", lecturas.Rows(0)("cod_usuario_pago"))

                ' The reading timer moves the queued valid read to the lane's first valid tag
                ' label and to the tag number.
                Tick(carril, "tmrLectura")
                Assert.Equal(Tag, carril.Forma.lblTagValido0.Text)
                Assert.Equal(Tag, carril.Forma.lblNumeroTag.Text)
                Assert.Equal("OK", carril.Forma.lblmsjTelepeaje.Text)
                Assert.True(carril.Forma.PictureDeleteTel.Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LecturaDeAntenaSeRechazaSinAntenaConIdentificadorDesconocidoORepetida()
        ' TLPCruce=10 together with a crossing of Tag just inserted makes the third read a repeat.
        ' The inserted Aforo row is removed by Limpiar through its CPFI prefix.
        Using New Escenario(ajustesCarril:="TLPCruce=10")
            EnLista(Tag, 500)
            Carril.Ejecutar("Insert Into Aforo (CasetaID, CarrilID, PagoID, NumeroTarjeta, Fecha, Cancelado) Values (1, 1, 'IAV', '" & Tag & "', Now(), 0)")
            Using carril As New Carril()
                ' The table is taken before any read. Its count at the end shows that none of the
                ' three rejected reads was queued.
                Dim lecturas = DirectCast(carril.Campo("LecturaTLP"), DataTable)
                ' No antenna row was set yet, so the read stops at the antenna check.
                LeerAntena(carril, Lectura)
                Assert.Equal("Antena no configurado.", carril.Forma.lblmsjTelepeaje.Text)

                AbrirAntena(carril)
                ' With the antenna set, a reading whose prefix does not match the '#CPFI'
                ' identifier is refused.
                LeerAntena(carril, "XYZW123456789012")
                Assert.Equal("Not Identificador", carril.Forma.lblmsjTelepeaje.Text)

                ' The third read has a valid identifier but the tag already crossed within the ten
                ' minutes of TLPCruce.
                LeerAntena(carril, Lectura)
                Assert.Equal("Repetido en menos de 10 mnts.", carril.Forma.txtEstatusNFC.Text)
                Assert.Equal(0, lecturas.Rows.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LecturaDeTagSinSaldoNoSeMuestraComoValida()
        ' SaldoMinimo 50 against a balance of 10 makes the read invalid.
        Using New Escenario(ajustesCarril:="SaldoMinimo=50")
            EnLista(Tag, 10)
            Using carril As New Carril()
                AbrirAntena(carril)
                LeerAntena(carril, Lectura)
                Tick(carril, "tmrLectura")
                Assert.Equal("", carril.Forma.lblTagValido0.Text)
                Assert.Equal("NOTOK", carril.Forma.lblmsjTelepeaje.Text)
                ' The refusal is also written to HistorialLecturas with its reason.
                Assert.Equal(1, Carril.Ejecutar("Select Count(*) From HistorialLecturas Where TagID='" & Tag & "' And Descripcion Like '%Saldo insuficiente%'").Rows(0)(0))
            End Using
        End Using
    End Sub

#End Region

#Region "Validación por cruce"

    <Fact>
    Public Sub CruceConTagValidoMarcaAlVehiculoDetectado()
        ' pre gives a lane whose queued vehicles get their tag from reads made during the
        ' crossing.
        Using New Escenario(pre:=True)
            EnLista(Tag, 500)
            Using carril As New Carril()
                AbrirAntena(carril)
                Cruce(carril, Lectura)

                ' The crossing's row in DetectadosPRE carries the tag, whether it is valid, the
                ' reason and the balance read from the list.
                Dim detectado = Carril.Ejecutar("Select * From DetectadosPRE").Rows(0)
                Assert.Equal(Tag, detectado("TagID"))
                Assert.True(CBool(detectado("EstatusTag")))
                Assert.Equal("OK", detectado("DescripcionTag"))
                Assert.Equal(500D, CDec(detectado("SaldoTag")))
                ' A DetectadosTelepeaje row ties the tag to the same DetectadosPREID, with
                ' Actualiza set.
                Assert.Equal(1, Carril.Ejecutar("Select Count(*) From DetectadosTelepeaje Where TagID='" & Tag & "' And Actualiza=1 And DetectadosPREID=" & detectado("DetectadosPREID")).Rows(0)(0))
                Assert.Equal("Valido", carril.Forma.lblmsjTelepeaje.Text)
                Assert.Equal(Tag, carril.Forma.lblTagValido0.Text)
                Assert.Contains("Valido", carril.Forma.lblNuevoDisplay.Text)
                ' Once the read is given to the vehicle, LecturaTLP is emptied.
                Assert.Equal(0, DirectCast(carril.Campo("LecturaTLP"), DataTable).Rows.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CruceConTagSinSaldoOYaAsignadoQuedaInvalido()
        Using New Escenario(pre:=True)
            EnLista(Tag, 500)
            ' OtroTag has a balance of only 10, which the crossing reports as insufficient.
            EnLista(OtroTag, 10)
            Using carril As New Carril()
                AbrirAntena(carril)
                ' This reading yields OtroTag, the tag with the low balance.
                Cruce(carril, "CPFI876543210000")
                Dim detectado = Carril.Ejecutar("Select * From DetectadosPRE").Rows(0)
                Assert.False(IsDBNull(detectado("DescripcionTag")), Diagnostico(carril))
                Assert.False(CBool(detectado("EstatusTag")))
                Assert.Equal(OtroTag & "-Saldo Insuficiente", detectado("DescripcionTag"))
                Assert.Equal("Invalido", carril.Forma.lblmsjTelepeaje.Text)
                Assert.Equal(OtroTag, carril.Forma.lblTagInvalido0.Text)

                ' The queue is emptied, and the earlier event's log row is rewritten to Tag. When
                ' Tag is read on the next crossing, the log already shows it on another event, and
                ' the crossing is refused as "ya asignado a otro evento".
                Carril.Ejecutar("Delete From DetectadosPRE")
                Carril.Ejecutar("Update DetectadosPRELog Set TagID='" & Tag & "' Where DetectadosPREID=" & detectado("DetectadosPREID"))
                Cruce(carril, Lectura)
                detectado = Carril.Ejecutar("Select * From DetectadosPRE").Rows(0)
                Assert.False(CBool(detectado("EstatusTag")))
                Assert.Equal("Tag: " & Tag & " ya asignado a otro evento.", detectado("DescripcionTag"))
            End Using
        End Using
    End Sub

#End Region

#Region "Cobro por tag"

    <Fact>
    Public Sub CobroAutomaticoDelTagValidoGuardaIAVYDescuentaElSaldo()
        ' With TLPCobroAutomatico on, the valid tag is charged by a timer rather than by the IAV
        ' button.
        Using New Escenario(pre:=True, ajustesCarril:="TLPCobroAutomatico=1")
            EnLista(Tag, 500)
            Using carril As New Carril()
                AbrirAntena(carril)
                Cruce(carril, Lectura)
                ' The end of the crossing arms tmrEjecutarTLP, and its Tick makes the charge.
                Assert.True(carril.Forma.tmrEjecutarTLP.Enabled)
                Tick(carril, "tmrEjecutarTLP")

                Dim fila = Cruces(Tag).Rows(0)
                Assert.Equal("IAV", fila("PagoID"))
                Assert.Equal("TLP", fila("TipoTarjeta"))
                Assert.Equal("T01", fila("VehiculoID_CR"))
                ' The T01 amount is 50, so the balance goes from 500 to 450, and _msj shows it
                ' with two decimals.
                Assert.Equal(50D, CDec(fila("Importe_CR")))
                Assert.Equal(450D, Saldo(Tag))
                Assert.Equal("Saldo:450.00", carril.Campo("_msj"))
                ' The charged vehicle leaves the queue.
                Assert.Equal(0, Carril.Ejecutar("Select Count(*) From DetectadosPRE").Rows(0)(0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CobroManualConElBotonIAV()
        Using New Escenario(pre:=True)
            EnLista(Tag, 500)
            Using carril As New Carril()
                AbrirAntena(carril)
                Cruce(carril, Lectura)
                ' The IAV button of the pre-classification panel charges the first queued vehicle
                ' with its tag.
                Dim boton = DirectCast(carril.Forma.PanelPagoPre.Controls("IAV"), Button)
                boton.PerformClick()

                Dim fila = Cruces(Tag).Rows(0)
                Assert.Equal("IAV", fila("PagoID"))
                Assert.Equal(450D, Saldo(Tag))

                ' The next vehicle crosses with no tag read: it is queued with no tag, and IAV refuses it.
                carril.Fijar("_ultimoPago", Now.AddSeconds(-10))
                ' A class line with no CRI, reads or CRF still queues a vehicle, but with an empty
                ' tag, no status and a balance of 0.
                Piso(carril, "T04")
                Dim detectado = Carril.Ejecutar("Select * From DetectadosPRE").Rows(0)
                Assert.Equal("", detectado("TagID"))
                Assert.False(CBool(detectado("EstatusTag")))
                Assert.Equal("", detectado("DescripcionTag"))
                Assert.Equal(0D, CDec(detectado("SaldoTag")))
                ' IAV refuses a vehicle with no valid tag and leaves Tag's balance at 450.
                boton.PerformClick()
                Assert.Contains(carril.Avisos, Function(a) a.Contains("Cobro no válido."))
                Assert.Equal(450D, Saldo(Tag))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CobroPorTagSeNiegaSinTagValidoSinSaldoOConCobroAutomatico()
        Using New Escenario(pre:=True, ajustesCarril:="TLPCobroAutomatico=1")
            EnLista(Tag, 500)
            Using carril As New Carril()
                AbrirAntena(carril)
                Cruce(carril, Lectura)
                ' While TLPCobroAutomatico is on, the IAV button refuses to charge and says the
                ' charge must be automatic.
                DirectCast(carril.Forma.PanelPagoPre.Controls("IAV"), Button).PerformClick()
                Assert.Contains(carril.Avisos, Function(a) a.Contains("Telepeaje Manual no válido.Debe cobrarse de modo Automático."))

                ' The balance drops to 20 before the pending automatic charge runs. At that moment
                ' the tag no longer covers the 50 of T01, so no crossing is saved and _sinSaldo is
                ' set.
                Carril.Ejecutar("Update telepeaje.Toll Set Saldo=20 Where TagID='" & Tag & "'")
                Tick(carril, "tmrEjecutarTLP")
                Assert.Equal("SaldoInsuficiente", carril.Forma.lblmsjTelepeaje.Text)
                Assert.True(CBool(carril.Campo("_sinSaldo")))
                Assert.Equal(0, Cruces(Tag).Rows.Count)

                ' Switched off before the lane is disposed, so the next lane instance of this case
                ' starts with manual charging.
                Carril.Ejecutar("Update Carril Set TLPCobroAutomatico=0")
            End Using
            ' Emptied so the second lane's queue holds only the tagless vehicle it classifies
            ' next.
            Carril.Ejecutar("Delete From DetectadosPRE")
            Using carril As New Carril()
                ' No antenna is set and nothing is read, so the T01 vehicle is queued without a
                ' tag and IAV refuses it.
                Piso(carril, "T01")
                DirectCast(carril.Forma.PanelPagoPre.Controls("IAV"), Button).PerformClick()
                Assert.Contains(carril.Avisos, Function(a) a.Contains("Cobro no válido."))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub VehiculoSinTagEnOperacionTagSeGuardaRechazado()
        ' Operation TAG (OperacionID 4), with a crossing where the antenna reads nothing.
        Using New Escenario(pre:=True, ajustesCarril:="Operacion='TAG', OperacionID=4")
            Using carril As New Carril()
                AbrirAntena(carril)
                Cruce(carril)
                ' A tagless vehicle in this operation arms tmrEjecutarRHZ instead of waiting for a
                ' payment.
                Assert.True(carril.Forma.tmrEjecutarRHZ.Enabled)
                Dim detectado = CLng(Carril.Ejecutar("Select DetectadosPREID From DetectadosPRE").Rows(0)(0))
                Tick(carril, "tmrEjecutarRHZ")

                ' The rejected crossing has no card number, so it is found by its DetectadosPREID.
                ' It is deleted here because Limpiar removes crossings only by tag prefix.
                Dim fila = Carril.Ejecutar("Select * From Aforo Where DetectadosPREID=" & detectado).Rows(0)
                Assert.Equal("RHZ", fila("PagoID"))
                Assert.Equal("T01", fila("VehiculoID_CR"))
                Assert.Equal(0, Carril.Ejecutar("Select Count(*) From DetectadosPRE").Rows(0)(0))
                Carril.Ejecutar("Delete From Aforo Where DetectadosPREID=" & detectado)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CobroIAVEnElDialogoDePagoConTagEscaneadoYConElTagLeido()
        ' Without pre, the payment dialog saves the charge to AforoTemporal rather than to Aforo.
        Using New Escenario(ajustesCarril:="TLPTiempoLectura=0")
            EnLista(Tag, 500)
            EnLista(OtroTag, 500)
            Using carril As New Carril()
                ' AlAbrir registers what to do when frmPago opens. Here the full sixteen-character
                ' reading is typed, and the lane stores it as the twelve-character Tag.
                carril.AlAbrir("frmPago", Sub(f) DirectCast(f, frmPago).txtTagID.Text = Lectura)
                ' Clicking lblAuto opens the payment dialog. The pause lets the charge finish
                ' before AforoTemporal is read.
                Clic(carril.Forma.lblAuto)
                Carril.Esperar(300)
                Assert.True(Carril.Ejecutar("Select * From AforoTemporal Where NumeroTarjeta='" & Tag & "'").Rows.Count > 0, String.Join(vbLf, carril.Avisos))
                Dim fila = Carril.Ejecutar("Select * From AforoTemporal Where NumeroTarjeta='" & Tag & "'").Rows(0)
                Assert.Equal("IAV", fila("PagoID"))
                Assert.Equal("T01", fila("VehiculoID_CR"))

                ' The second path takes the tag read by the antenna: the dialog's first tag box is
                ' filled from the lane's first valid tag label, and then its IAV label is clicked.
                AbrirAntena(carril)
                LeerAntena(carril, "CPFI876543210000")
                Tick(carril, "tmrLectura")
                Assert.True(OtroTag = carril.Forma.lblTagValido0.Text, Diagnostico(carril))
                carril.AlAbrir("frmPago", Sub(f)
                                              Dim pago = DirectCast(f, frmPago)
                                              pago.txtTagID1.Text = carril.Forma.lblTagValido0.Text
                                              Clic(pago.lblIAV)
                                          End Sub)
                Clic(carril.Forma.lblAuto)
                Carril.Esperar(300)
                Assert.True(Carril.Ejecutar("Select * From AforoTemporal Where NumeroTarjeta='" & OtroTag & "'").Rows.Count > 0, Diagnostico(carril))
                fila = Carril.Ejecutar("Select * From AforoTemporal Where NumeroTarjeta='" & OtroTag & "'").Rows(0)
                Assert.Equal("IAV", fila("PagoID"))
            End Using
        End Using
    End Sub

#End Region

#Region "Cobro por QR"

    <Fact>
    Public Sub CodigoQRCobraAlVehiculoDetectado()
        Using New Escenario(pre:=True)
            EnLista(Tag, 500)
            Using carril As New Carril()
                Piso(carril, "T01")
                ' The QR reader's text has the same form as the antenna's. It charges the queued
                ' T01 vehicle directly through IAV, with TipoTarjeta QR, and removes the vehicle
                ' from the queue.
                carril.Llamar("ProcesarCodigoBarras", Lectura & vbCr)

                Assert.True(Cruces(Tag).Rows.Count > 0, Diagnostico(carril))
                Dim fila = Cruces(Tag).Rows(0)
                Assert.Equal("IAV", fila("PagoID"))
                Assert.Equal("QR", fila("TipoTarjeta"))
                Assert.Equal(450D, Saldo(Tag))
                Assert.Equal(0, Carril.Ejecutar("Select Count(*) From DetectadosPRE").Rows(0)(0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CodigoQRRemotoPorUDPCobra()
        Using New Escenario(pre:=True)
            EnLista(Tag, 500)
            Using carril As New Carril()
                Piso(carril, "T01")
                ' A remote QR arrives over UDP with a "16-" prefix before the reading. The charge
                ' is logged as remote telepeaje and takes longer, hence the wait of 1500 ms.
                carril.Llamar("UDPArrival", "16-" & Lectura & vbCrLf)
                Carril.Esperar(1500)
                Assert.Contains(carril.Avisos, Function(a) a.Contains("Inicia Cobro Telepeaje Remoto"))
                Assert.Equal("IAV", Cruces(Tag).Rows(0)("PagoID"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CodigoQRInvalidoOFueraDeListaNoCobra()
        Using New Escenario(pre:=True)
            Using carril As New Carril()
                Piso(carril, "T01")
                ' A prefix other than CPFI is refused before any list lookup.
                carril.Llamar("ProcesarCodigoBarras", "XYZW123456789012" & vbCr)
                Assert.Equal("Tag Invalido. Causa: Not Identificador", carril.Forma.txtEstatusNFC.Text)
                ' A valid identifier whose tag is not in the toll list is refused with NoEnLista,
                ' and the vehicle stays in the queue.
                carril.Llamar("ProcesarCodigoBarras", Lectura & vbCr)
                Assert.True("NoEnLista" = carril.Forma.lblmsjTelepeaje.Text, Diagnostico(carril))
                Assert.Equal(0, Cruces(Tag).Rows.Count)
                Assert.Equal(1, Carril.Ejecutar("Select Count(*) From DetectadosPRE").Rows(0)(0))
            End Using
        End Using
    End Sub

#End Region

#Region "Residentes del padrón"

    <Fact>
    Public Sub TagResidenteQRCobraYDescuentaDelPadron()
        ' Resident tags are read through a DATALOGIC QR reader on a lane with TipoTXT 'PSM' and
        ' the CRE payment type.
        Using New Escenario(pre:=True, ajustesCarril:="TipoTXT='PSM'")
            Carril.Ejecutar("Update Dispositivo Set Marca='DATALOGIC' Where Dispositivo='LECTORQR'")
            ConPagoCRE()
            EnPadron(asignado:=10)
            Using carril As New Carril()
                ' The plaza server is linked before the read. In the next case, without this link,
                ' the same tag is not found.
                EnlazarServidorPlaza(carril)
                Piso(carril, "T01")
                carril.Llamar("ProcesarCodigoBarras", Residente & vbCr)

                Dim cruce = Cruces(Residente)
                Assert.True(cruce.Rows.Count = 1, Diagnostico(carril))
                Assert.Equal("CRE", cruce.Rows(0)("PagoID"))
                Dim padron = Carril.Ejecutar("Select Utilizados, Restante From peaje_remoto.asiganacionpadron Where TagID='" & Residente & "'").Rows(0)
                ' The crossing is recorded as CRE and moves one crossing from Restante to
                ' Utilizados: 0 and 10 become 1 and 9.
                Assert.Equal({1, 9}, {CInt(padron("Utilizados")), CInt(padron("Restante"))})
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TagResidenteSeRechazaSinCrucesConOtraClaseOSinServidor()
        Using New Escenario(pre:=True, ajustesCarril:="TipoTXT='PSM'")
            Carril.Ejecutar("Update Dispositivo Set Marca='DATALOGIC' Where Dispositivo='LECTORQR'")
            ConPagoCRE()
            EnPadron(asignado:=0)
            Using carril As New Carril()
                Piso(carril, "T01")
                carril.Llamar("ProcesarCodigoBarras", Residente & vbCr)
                ' Before the plaza server is linked, the resident tag is not found.
                Assert.Equal("el Tag no se encuentra en la base de datos.", carril.Forma.txtEstatusNFC.Text)

                EnlazarServidorPlaza(carril)
                carril.Llamar("ProcesarCodigoBarras", Residente & vbCr)
                ' Once linked, an assignment with no crossings left is refused as having no
                ' balance.
                Assert.Equal("¡Tag sin Saldo. Favor de Realizar una recarga.!", carril.Forma.txtEstatusNFC.Text)

                Carril.Ejecutar("Delete From DetectadosPRE")
                ' After Asignado is raised and the queue emptied, a T05 vehicle is refused because
                ' it does not match the class the padrón gives the tag's car, T01A.
                Carril.Ejecutar("Update peaje_remoto.asiganacionpadron Set Asignado=10 Where TagID='" & Residente & "'")
                Piso(carril, "T05")
                carril.Llamar("ProcesarCodigoBarras", Residente & vbCr)
                Assert.Equal("No coincide la clase seleccionada...", carril.Forma.txtEstatusNFC.Text)

                ' One crossing a day, and today's is already on the plaza server.
                Dim hoy = DirectCast(carril.Campo("_sesion"), Negocio.Entidades.Sesion).FechaOperacion.ToString("yyyy-MM-dd")
                ' With CrucesPorDia at 1 and a plaza crossing of the tag already on today's
                ' operating date, the daily limit is reached and no crossing is saved.
                Carril.Ejecutar("Update peaje_remoto.asiganacionpadron Set CrucesPorDia=1 Where TagID='" & Residente & "'")
                Carril.Ejecutar("Insert Into peaje_remoto.aforo (NumeroTarjeta, FechaOperacion, FechaMarcacionCR, Cuerpo) Values ('" & Residente & "', '" & hoy & "', '2020-01-01', 'A')")
                Carril.Ejecutar("Delete From DetectadosPRE")
                Piso(carril, "T01")
                carril.Llamar("ProcesarCodigoBarras", Residente & vbCr)
                Assert.Equal("¡Ha excedido, el numero de cruces autorizados por día.", carril.Forma.txtEstatusNFC.Text)
                Assert.Equal(0, Cruces(Residente).Rows.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TagResidenteNFCSeDetieneEnElLectorMasterRD()
        Using New Escenario(pre:=True)
            Using carril As New Carril()
                Piso(carril, "T01")
                ' With no NFC reader set, the tag-listening timer reports the MasterRD reader in
                ' the NFC status and records no crossing.
                Tick(carril, "EscuchaTags")
                Assert.Contains("MasterRD", carril.Forma.txtEstatusNFC.Text)
                Assert.Equal(0, Cruces(Residente).Rows.Count)
            End Using
        End Using
    End Sub

#End Region

#Region "Tarjeta NFC en el diálogo de pago"

    <Fact>
    Public Sub TarjetaNFCEnElDialogoDePagoConLectorAusenteNoCobra()
        Using New Escenario(ajustesCarril:="Operacion='TAG', OperacionID=4")
            ' The NFC reader is active on its upper port only. SerialSuperior is 3 and the lower
            ' port keeps 0.
            Carril.Ejecutar("Update Dispositivo Set Activo=1, Marca='IRONBOUNDN', SerialSuperior='3' Where Dispositivo='NFC'")
            Dim antes = CInt(Carril.Ejecutar("Select Count(*) From AforoTemporal").Rows(0)(0))
            Using carril As New Carril()
                ' The reader's serial port can't open here: the lane says so and does not poll. The
                ' lower port, stored as 0, is not configured and is not opened.
                Assert.Contains(carril.Avisos, Function(a) a.Contains("Falla al abrir el NFC superior."))
                Assert.DoesNotContain(carril.Avisos, Function(a) a.Contains("NFC inferior"))
                Assert.False(carril.Forma.TmrNFC.Enabled)

                ' Counted as open, as AperturaNFC leaves it after its port opened: the payment
                ' dialog's vehicle is marked, the reader is asked for the card and, with no card
                ' answering, nothing is charged and polling goes on.
                DirectCast(carril.Campo("_pagoNCF"), Negocio.Entidades.PagoNFC).SuperiorActivo = True
                ' Stays Nothing unless the dialog opens, which is why it is checked with NotNull.
                Dim estatusTag As String = Nothing
                carril.AlAbrir("frmPago", Sub(f)
                                              ' The NFC timer ticks while the payment dialog is
                                              ' open, so the reader is polled for the dialog's
                                              ' vehicle.
                                              Tick(carril, "TmrNFC")
                                              estatusTag = DirectCast(f, frmPago).lblEstatusTag.Text
                                              f.Close()
                                          End Sub)
                Clic(carril.Forma.lblAuto)
                Carril.Esperar(300)
                Assert.NotNull(estatusTag)
                Assert.NotEqual("Tag Valida", estatusTag)
                Assert.True(String.IsNullOrEmpty(CStr(carril.Campo("_lecturaNFC"))))
                Assert.True(carril.Forma.TmrNFC.Enabled)
                Assert.Equal(antes, CInt(Carril.Ejecutar("Select Count(*) From AforoTemporal").Rows(0)(0)))

                ' A card whose balance pages can't be read is refused.
                Assert.Equal("Tag Inválido", carril.Llamar("ValidarLecturaNFC", "IRONBOUNDN", "1A2B3C4D", "SUPERIOR", 0D, 0D, False))
                Assert.Contains(carril.Avisos, Function(a) a.Contains("NFC Inválida."))
            End Using
        End Using
    End Sub

#End Region

#Region "Consulta de tag"

    <Fact>
    Public Sub ConsultaDeTagMuestraLosDatosDelPadronSinCobrar()
        Using New Escenario(pre:=True)
            Carril.Ejecutar("Update Dispositivo Set Marca='DATALOGIC' Where Dispositivo='LECTORQR'")
            ' Incidence 90, type 9, is what RegistrarIncidencia uses here to put the lane in tag
            ' consultation mode, which asks for the tag on the reader.
            Carril.Ejecutar("Insert Into Alarma (AlarmaID, TipoID, Descripcion) Values (90, 9, 'CONSULTA DE TAG')")
            EnPadron(asignado:=10)
            Using carril As New Carril()
                EnlazarServidorPlaza(carril)
                Piso(carril, "T01")
                RegistrarIncidencia(carril, 90)
                Assert.Equal("Coloca el Tag en el Lector", carril.Forma.txtEstatusNFC.Text)

                Dim consulta As DataTable = Nothing
                carril.AlAbrir("frmConsultaTag", Sub(f)
                                                     ' Keeps the consultation grid's table, then closes
                                                     ' the form so the lane's call returns.
                                                     consulta = DirectCast(DirectCast(f, frmConsultaTag).dgvTag.DataSource, DataTable)
                                                     f.Close()
                                                 End Sub)
                carril.Llamar("ProcesarCodigoBarras", Residente & vbCr)
                Carril.Esperar(300)
                Assert.NotNull(consulta)
                ' Name, tag type, plate and remaining crossings come from the padrón rows EnPadron
                ' wrote.
                Assert.Equal("ROSAUNOVECINA", consulta.Rows(0)("Nombre"))
                Assert.Equal("RESIDENTE", consulta.Rows(0)("TipoTag"))
                Assert.Equal("ABC1234", consulta.Rows(0)("Descripcion"))
                Assert.Equal(10, CInt(consulta.Rows(0)("Restante")))
                ' The consultation clears _consultaTag after the one read and saves no crossing.
                Assert.False(CBool(carril.Campo("_consultaTag")))
                Assert.Equal(0, Cruces(Residente).Rows.Count)
            End Using
        End Using
    End Sub

#End Region

#Region "Tag manual"

    <Fact>
    Public Sub TagTecleadoSeCobraComoQR()
        ' ajustesPlazas is appended after pre's settings, so the statement sets TelepeajePRE to 1
        ' and then to 0. TLPCobroAutomatico stays on.
        Using New Escenario(pre:=True, ajustesCarril:="TLPCobroAutomatico=1", ajustesPlazas:="TelepeajePRE=0")
            ' Incidence 91, type 10, is what shows the manual tag box on the lane.
            Carril.Ejecutar("Insert Into Alarma (AlarmaID, TipoID, Descripcion) Values (91, 10, 'TAG MANUAL')")
            EnLista(Tag, 500)
            EnLista(OtroTag, 500)
            Using carril As New Carril()
                AbrirAntena(carril)
                Piso(carril, "T01")
                RegistrarIncidencia(carril, 91)
                Assert.True(carril.Forma.txtTagIDManual.Visible)

                ' The on-screen keyboard writes into the manual tag box.
                Clic(carril.Forma.lblTagManual)
                ' Clicking lblTagManual opens the lane's keyboard. Single fails unless exactly one
                ' keyboard form is open.
                Dim teclado = Application.OpenForms.OfType(Of frmTecladoCarril)().Single()
                For Each tecla In Tag
                    ' Each character of Tag presses the button named after it in lower case, so
                    ' "C" presses bt_c and "1" presses bt_1.
                    DirectCast(teclado.Controls.Find("bt_" & Char.ToLower(tecla), True).Single(), Button).PerformClick()
                Next
                DirectCast(teclado.Controls.Find("btnValidar", True).Single(), Button).PerformClick()
                Assert.Equal(Tag, carril.Forma.txtTagIDManual.Text)
                ' btnValidar writes the typed text to txtTagIDManual and hides the keyboard.
                Assert.False(teclado.Visible)

                ' The next valid read charges the vehicle with the typed tag.
                LeerAntena(carril, "CPFI876543210000")
                Tick(carril, "tmrLectura")
                Dim fila = Cruces(Tag).Rows(0)
                Assert.Equal("IAV", fila("PagoID"))
                Assert.Equal("QR", fila("TipoTarjeta"))
                Assert.Equal(0, Cruces(OtroTag).Rows.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LecturaSeDescartaYTagTecleadoSeBorra()
        Using New Escenario(ajustesCarril:="TLPTiempoLectura=0")
            Const Tercero As String = "CPFI55555555"
            EnLista(Tag, 500)
            EnLista(OtroTag, 500)
            EnLista(Tercero, 500)
            Using carril As New Carril()
                AbrirAntena(carril)
                ' Three reads with a short pause between them. The next tick shows the first two
                ' in read order, in slots 0 and 1.
                For Each texto In {Lectura, "CPFI876543210000", "CPFI555555550000"}
                    LeerAntena(carril, texto)
                    Threading.Thread.Sleep(20)
                Next
                Tick(carril, "tmrLectura")
                Assert.Equal(Tag, carril.Forma.lblTagValido0.Text)
                Assert.Equal(OtroTag, carril.Forma.lblTagValido1.Text)

                ' The lane's discard icon drops the first valid read.
                carril.Llamar("PictureDeleteTel_Click", Nothing, EventArgs.Empty)
                ' After the discard, the next tick moves OtroTag up to slot 0.
                Tick(carril, "tmrLectura")
                Assert.Equal(OtroTag, carril.Forma.lblTagValido0.Text)

                ' The payment dialog's refresh icon does the same while a second tag is listed.
                carril.AlAbrir("frmPago", Sub(f)
                                              Dim pago = DirectCast(f, frmPago)
                                              ' The second tag box is filled from slot 1 before
                                              ' the dialog's refresh icon is clicked. That click
                                              ' drops the current first read, so only Tercero is
                                              ' left, in slot 0, with slot 1 empty.
                                              pago.txtTagID2.Text = carril.Forma.lblTagValido1.Text
                                              Clic(pago.PictureRefreshTLP)
                                              pago.Close()
                                          End Sub)
                Clic(carril.Forma.lblAuto)
                Carril.Esperar(300)
                Tick(carril, "tmrLectura")
                Assert.Equal(Tercero, carril.Forma.lblTagValido0.Text)
                Assert.Equal("", carril.Forma.lblTagValido1.Text)

                carril.Forma.txtTagIDManual.Text = Tag
                ' The manual tag box's clear icon empties it.
                carril.Llamar("PictureLimpiarTagManual_Click", Nothing, EventArgs.Empty)
                Assert.Equal("", carril.Forma.txtTagIDManual.Text)
            End Using
        End Using
    End Sub

#End Region

End Class
