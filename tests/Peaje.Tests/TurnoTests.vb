Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Negocio.Entidades
Imports Peaje

''' <summary>
''' The shift jobs: the auditor's start screen and the lane's restart, opening a shift,
''' closing it with its lane tape, TXT report and cancellations, the automatic and forced cut, the
''' remote cut (UDP text and the plaza's solicitud rows) and closing the program with the
''' technician's hidden codes (tested up to the program's End, never into it).
''' </summary>
Public Class TurnoTests

#Region "Helpers"

    ''' <summary>The Carril settings of a case (Restaurar puts the seed's back).</summary>
    Private Shared Sub Preparar(ajustes As String)
        ' The text is pasted straight after "Set", so callers pass comma-separated column=value
        ' pairs such as "ForzarCorte=1". Every test that calls this puts Restaurar in its Finally,
        ' so the next test starts from the seed's lane settings.
        Carril.Ejecutar("Update Carril Set " & ajustes)
    End Sub

    ''' <summary>The seed's lane settings the tests change.</summary>
    Private Shared Sub Restaurar()
        ' Every Carril column that this class changes, through Preparar or directly (Tolerancia=0
        ' in the auditor test), is listed here. One call therefore undoes any test's changes,
        ' whichever columns that test touched.
        Carril.Ejecutar("Update Carril Set Tolerancia=5, Operacion='NORMAL', OperacionID=1, ImprimirTira=0, GenerarTXT=0, ForzarCorte=0, " &
                        "TLPCorteAutomatico=0, SolicitarAutorizacion=1, AccionRemoto=0, Activo=1")
        ' The booth and plaza flags go back too; the cancellation test turns MostrarCancelados on
        ' so that cancelled folios reach the lane tape.
        Carril.Ejecutar("Update Caseta Set EsActivo=1")
        Carril.Ejecutar("Update Plazas Set MostrarCancelados=0")
    End Sub

    ''' <summary>
    ''' Reads the lane form's private _sesion field through the harness. Tests use it both to read
    ''' shift state (TurnoAbierto, EsAuditor) and to move the shift's end by writing
    ''' FecHrDebeCerrar. DirectCast throws if the field holds anything else.
    ''' </summary>
    Private Shared Function Sesion(carril As Carril) As Sesion
        Return DirectCast(carril.Campo("_sesion"), Sesion)
    End Function

    ''' <summary>
    ''' The highest DetalleTurnoID is taken as the newest shift. Rows(0) throws on an empty table,
    ''' so callers rely on the seed or the lane having written at least one shift.
    ''' </summary>
    Private Shared Function UltimoTurno() As DataRow
        Return Carril.Ejecutar("Select * From DetalleTurno Order By DetalleTurnoID Desc Limit 1").Rows(0)
    End Function

    ''' <summary>
    ''' Used to check one particular shift's Cerrado after the lane may have opened a newer one. The
    ''' id is pasted into the SQL, so it must be an integer.
    ''' </summary>
    Private Shared Function Turno(id As Integer) As DataRow
        Return Carril.Ejecutar("Select * From DetalleTurno Where DetalleTurnoID=" & id).Rows(0)
    End Function

    ''' <summary>A private button of a dialog (frmCorte.btnCerrar, bt_1...).</summary>
    Private Shared Function Boton(forma As Form, nombre As String) As Button
        ' Looks the control up as an instance property, public or not, so buttons the form does
        ' not expose can still be clicked. A name with no such property gives Nothing, and the
        ' GetValue call on it then throws NullReferenceException.
        Return DirectCast(forma.GetType().GetProperty(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(forma), Button)
    End Function

    ''' <summary>Fills frmCorte and presses its "Corte" button; the status line it shows after.</summary>
    Private Shared Function Capturar(corte As frmCorte, cajero As String, clave As String, jefe As String, claveJefe As String) As String
        ' The fields are filled in order (cashier, cashier password, shift chief, chief password)
        ' before the click, and the status is read right after. The returned text is therefore the
        ' outcome of that one attempt; for example ("", "", "2001", "4321") gives "Clave de
        ' usuario o password están vacios.".
        corte.txtID.Text = cajero
        corte.txtPws.Text = clave
        corte.txtJefeID.Text = jefe
        corte.txtJefePWS.Text = claveJefe
        corte.btnCorte.PerformClick()
        Return corte.lblEstatus.Text
    End Function

    ''' <summary>
    ''' For a dialog the lane must answer by itself (its own timers): if it is still open after
    ''' the given seconds, the test answers it with respuesta and notes that in Avisos, so that a
    ''' failure ends the test instead of hanging it.
    ''' </summary>
    Private Shared Sub SiSigueAbierto(carril As Carril, forma As Form, segundos As Integer, respuesta As Action(Of Form))
        ' The interval is in milliseconds, so 10 seconds gives 10000. A Windows Forms Timer ticks
        ' on the UI thread, so it still fires while the dialog's own modal loop runs.
        Dim reloj As New Timer With {.Interval = segundos * 1000}
        AddHandler reloj.Tick, Sub()
                                   ' Stopped and disposed on the first tick, so the fallback runs
                                   ' at most once per dialog.
                                   reloj.Stop()
                                   reloj.Dispose()
                                   ' Only a dialog that is still visible gets answered. If the
                                   ' lane closed it in time, no "Sin respuesta" notice is added,
                                   ' which is what the tests' DoesNotContain checks rely on.
                                   If forma.Visible Then
                                       carril.Avisos.Add("Sin respuesta: " & forma.GetType().Name)
                                       respuesta(forma)
                                   End If
                               End Sub
        reloj.Start()
    End Sub

    ''' <summary>Closes a still-open frmCorte the way the cashier can (its "Cerrar" button), or else opens the shift.</summary>
    Private Shared Sub Cerrar(corte As Form)
        ' btnCerrar is disabled when the cut can't be cancelled (as in the forced cut). Then the
        ' only way out is to open a shift through the harness, so the test never hangs on the
        ' dialog.
        Dim cerrarBoton = Boton(corte, "btnCerrar")
        If cerrarBoton.Enabled Then cerrarBoton.PerformClick() Else Carril.AbrirTurno(corte)
    End Sub

    ''' <summary>
    ''' Shows the auditor's start screen as frmCarril_Load does. Its Load sets a battery picture from
    ''' Application.StartupPath, which under the test host is the host's folder, not the lane's run
    ''' folder: that one failure is caught here so the screen goes on as on a lane.
    ''' </summary>
    Private Shared Function MostrarInicio() As frmInicio
        ' Exceptions thrown on the UI thread while ShowDialog runs go to
        ' Application.ThreadException instead of out of ShowDialog. They are collected here and
        ' checked once the screen has closed.
        Dim errores As New List(Of Exception)
        Dim manejador As Threading.ThreadExceptionEventHandler = Sub(s, e) errores.Add(e.Exception)
        AddHandler Application.ThreadException, manejador
        Dim pantalla As New frmInicio
        Try
            pantalla.ShowDialog()
        Finally
            ' Removed in Finally so that exceptions from later tests are not swallowed into this
            ' list.
            RemoveHandler Application.ThreadException, manejador
        End Try
        ' Each caught exception must concern a path ending in "\1.GIF", so any other failure fails
        ' the test. An empty list also passes.
        Assert.All(errores, Sub(e) Assert.EndsWith("\1.GIF", e.Message))
        Return pantalla
    End Function

    ''' <summary>
    ''' Day, then hour, two digits each: day 5 at 09h gives "0509". Tests prefix or suffix it to
    ''' build the technician's codes.
    ''' </summary>
    Private Shared Function Codigo() As String
        Return Now.Day.ToString("00") & Now.Hour.ToString("00")
    End Function

#End Region

#Region "Auditor pre-login and lane restart"

    <Fact>
    Public Sub AuditorAbreElCarrilEnModoAuditoriaYSuCorteReiniciaElCarril()
        ' Every shift is closed first, so the lane starts with none open and has to open one
        ' itself.
        Carril.Ejecutar("Update DetalleTurno Set Cerrado=1")
        ' The harness moves the shifts away from their end only for the lanes it starts itself: this
        ' one opens its shift with no tolerance instead.
        Carril.Ejecutar("Update Carril Set Tolerancia=0")
        ' The form is created here rather than by the harness, so the test can later click its
        ' btnCorte directly and catch the exception the restart throws.
        Dim forma As New frmCarril()
        Try
            Using carril As New Carril(forma)
                ' What frmCarril_Load runs: its configuration before the licence, the auditor's
                ' start screen it shows when Configuracion.XML sets IniciarAuditor=1, and (Iniciar)
                ' what it runs after the licence.
                carril.Mostrar()
                ' Registered before the screen is shown, because ShowDialog below blocks until
                ' this handler's login ends the dialog.
                carril.AlAbrir("frmInicio", Sub(f)
                                                Dim inicio = DirectCast(f, frmInicio)
                                                ' Load stopped at its picture (see MostrarInicio) before it started the
                                                ' battery readout, which a lane's screen runs while the auditor takes a
                                                ' while at the keypad.
                                                inicio.tmrBateria.Start()
                                                ' Waits 1.5 seconds with the readout timer running,
                                                ' so it ticks at least once before the login.
                                                Carril.Esperar(1500)
                                                inicio.txtUsr.Text = "2001"
                                                inicio.txtPws.Text = "4321"
                                                ' A valid auditor login: afterwards _procesar must
                                                ' be True and the battery timer stopped.
                                                inicio.btnEn.PerformClick()
                                            End Sub)
                Dim pantalla = MostrarInicio()
                Assert.True(pantalla._procesar)
                Assert.False(pantalla.tmrBateria.Enabled)
                ' The values the screen gathered, compared as strings; the seed's cashier
                ' 1001/1234 and auditor 2001/4321 are among them.
                Assert.Equal({"1", "1", "1001", "1234", "2001", "4321", "0"}, pantalla._lista.Cast(Of Object).Select(Function(v) CStr(v)).ToArray())
                ' Handed to the lane's _listaAuditoria so that Iniciar works from the auditor
                ' screen's values, as frmCarril_Load would.
                carril.Fijar("_listaAuditoria", pantalla._lista)
                ' The shift dialog fills and sends itself for the auditor's cashier.
                carril.AlAbrir("frmCorte", Sub(f) SiSigueAbierto(carril, f, 10, AddressOf Carril.AbrirTurno))
                carril.Iniciar()

                Assert.True(Sesion(carril).EsAuditor)
                Assert.DoesNotContain(carril.Avisos, Function(a) a.StartsWith("Sin respuesta"))
                Assert.Contains(carril.Avisos, Function(a) a.StartsWith("frmAviso: Carril abierto"))
                Dim abierto = UltimoTurno()
                Assert.Equal(1001, CInt(abierto("UsuarioID")))
                Assert.Equal(2001, CInt(abierto("EncargadoTurnoID")))
                Assert.False(CBool(abierto("Cerrado")))

                ' The auditor's cut closes the shift and restarts the lane through the external
                ' starter (EjecutarCarril.exe, then End): that program is not on this machine,
                ' so the restart stops at launching it.
                carril.AlAbrir("frmCorte", Sub(f) DirectCast(f, frmCorte).btnCorte.PerformClick())
                ' The lane's own cut button is expected to throw FileNotFoundException. The stack
                ' trace check ties that exception to EjecutarInicioCarril rather than to any other
                ' missing file.
                Dim falla = Assert.Throws(Of FileNotFoundException)(Sub() Boton(forma, "btnCorte").PerformClick())
                Assert.Contains("EjecutarInicioCarril", falla.StackTrace)
                ' The shift was closed before the launch failed, and no new one was opened: the
                ' newest shift still has the same id.
                Assert.True(CBool(Turno(CInt(abierto("DetalleTurnoID")))("Cerrado")))
                Assert.Equal(abierto("DetalleTurnoID"), UltimoTurno()("DetalleTurnoID"))
            End Using
        Finally
            ' Also puts Tolerancia back to 5 after the direct update above.
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub InicioRechazaAlAuditorQueNoEsElDelTurnoONoEstaAutorizado()
        ' Leaves exactly one open shift, for cashier 1001 under encargado 2999. The auditor 2001
        ' then does not match the shift's chief.
        Carril.Ejecutar("Update DetalleTurno Set Cerrado=1")
        Carril.Ejecutar("Insert Into DetalleTurno (TurnoID, CasetaID, TramoID, CarrilID, Cuerpo, UsuarioID, EncargadoTurnoID, Cerrado, Operacion, OperacionID) " &
                        "Values (1, 1, 1, 1, 'A', 1001, 2999, 0, 'NORMAL', 1)")
        ' Kept so the Finally can delete the inserted shift.
        Dim abierto = UltimoTurno()("DetalleTurnoID")
        ' A second booth, with no lanes.
        Carril.Ejecutar("Insert Into Caseta (CasetaID, Descripcion, AutopistaID, EsActivo) Values (2, 'Plaza Zeta', 1, 1)")
        Try
            Using carril As New Carril(New frmCarril())
                Dim respuestas As New List(Of String)
                Dim validacion As String = ""
                Dim carriles As New List(Of Integer)
                carril.AlAbrir("frmInicio", Sub(f)
                                                Dim inicio = DirectCast(f, frmInicio)
                                                ' Read as the screen opens, while the inserted shift
                                                ' is open, so the text must be the open-shift
                                                ' warning.
                                                validacion = inicio.txtValidación.Text
                                                ' Back on the first booth after the other one, its lanes are listed again.
                                                For Each caseta In {1, 0}
                                                    ' Index 1 is the lane-less booth 2, giving 0 lanes;
                                                    ' index 0 returns to booth 1, giving 1 lane. This
                                                    ' yields the expected {0, 1}.
                                                    inicio.cboCaseta.SelectedIndex = caseta
                                                    carriles.Add(inicio.cboCarril.Items.Count)
                                                Next
                                                ' "20a1" contains a letter, so it fails on the
                                                ' digits check. 2001 is a real auditor but not the
                                                ' open shift's 2999, so it gets "no coinciden".
                                                For Each intento In {({"20a1", "4321"}), ({"2001", "4321"})}
                                                    inicio.txtUsr.Text = intento(0)
                                                    inicio.txtPws.Text = intento(1)
                                                    inicio.btnEn.PerformClick()
                                                    respuestas.Add(inicio.txtEstatus.Text)
                                                Next
                                                ' With no shift open, a cashier is still no auditor.
                                                Carril.Ejecutar("Update DetalleTurno Set Cerrado=1 Where DetalleTurnoID=" & abierto)
                                                inicio.txtUsr.Text = "1001"
                                                inicio.txtPws.Text = "1234"
                                                inicio.btnEn.PerformClick()
                                                respuestas.Add(inicio.txtEstatus.Text)
                                                ' Closed without a successful login, so _procesar
                                                ' stays False.
                                                inicio.Close()
                                            End Sub)
                Dim pantalla = MostrarInicio()
                Assert.StartsWith("Ya existe un Turno abierto para:", validacion)
                Assert.Equal({0, 1}, carriles.ToArray())
                Assert.Equal({"Debe capturar sólo números.", "Los datos capturados del auditor no coinciden.", "Usuario no Autorizado."}, respuestas.ToArray())
                Assert.False(pantalla._procesar)
            End Using
        Finally
            ' No Carril settings change in this test, so only the inserted booth and shift are
            ' removed.
            Carril.Ejecutar("Delete From Caseta Where CasetaID=2")
            Carril.Ejecutar("Delete From DetalleTurno Where DetalleTurnoID=" & abierto)
        End Try
    End Sub

#End Region

#Region "Log in a cashier and open the shift"

    <Fact>
    Public Sub CajeroYJefeDeTurnoAbrenElTurno()
        Try
            ' With no form given, the harness logs in cashier 1001 with chief 2001 and opens the
            ' shift, as the assertions show.
            Using carril As New Carril()
                Dim turno = UltimoTurno()
                Assert.Equal(1001, CInt(turno("UsuarioID")))
                Assert.Equal(2001, CInt(turno("EncargadoTurnoID")))
                Assert.False(CBool(turno("Cerrado")))
                Assert.Equal("NORMAL", CStr(turno("Operacion")))
                Assert.Contains(carril.Avisos, Function(a) a.StartsWith("frmAviso: Carril abierto el día") AndAlso a.EndsWith("operado como NORMAL"))
                Assert.StartsWith("1001 ANA", carril.Forma.lblOperador.Text)
                Assert.Equal(CStr(turno("TurnoID")), carril.Forma.lblTurno.Text)
                Dim hora = CStr(turno("HoraInicio"))
                ' HoraInicio is stored as HHmmss digits: "093015" becomes "09:30:15", which must
                ' end the start label.
                Assert.EndsWith(hora.Substring(0, 2) & ":" & hora.Substring(2, 2) & ":" & hora.Substring(4, 2), carril.Forma.LblFecHrIni.Text)
                Assert.Equal("Bienvenido", carril.Forma.lblNuevoDisplay.Text)
                ' The newest row with AlarmaID 3, by Consecutivo, must carry the same opening text
                ' as the notice.
                Dim alarma = Carril.Ejecutar("Select AlarmaID, Descripcion From DetalleAlarma Where AlarmaID=3 Order By Consecutivo Desc Limit 1").Rows(0)
                Assert.StartsWith("Carril abierto el día", CStr(alarma("Descripcion")))
                Assert.True(Sesion(carril).TurnoAbierto)
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub DialogoDeTurnoRechazaClavesInvalidasYSePuedeCancelar()
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()("DetalleTurnoID")
                Dim respuestas As New List(Of String)
                carril.AlAbrir("frmCorte", Sub(f)
                                               Dim corte = DirectCast(f, frmCorte)
                                               ' Three failing attempts in one dialog (empty
                                               ' cashier, wrong cashier password, wrong chief
                                               ' password). Each gets its own status, and the
                                               ' dialog stays open for the next attempt.
                                               respuestas.Add(Capturar(corte, "", "", "2001", "4321"))
                                               respuestas.Add(Capturar(corte, "1001", "mala", "2001", "4321"))
                                               respuestas.Add(Capturar(corte, "1001", "1234", "2001", "mala"))
                                               ' Cancelling with btnCerrar must leave the shift
                                               ' open.
                                               Boton(corte, "btnCerrar").PerformClick()
                                           End Sub)
                ' Cleared so that only the cut dialog's own notice is counted.
                carril.Avisos.Clear()
                Boton(carril.Forma, "btnCorte").PerformClick()
                Assert.Equal({"Clave de usuario o password están vacios.",
                              "La clave del cajero no es válido. Intente con otra clave.",
                              "La clave del jefe de turno no es válido. Intente con otra clave."}, respuestas.ToArray())
                ' Left(a, 42) keeps exactly the length of "frmCorte: Realizar corte turno. Carril:
                ' 1A", so trailing text is ignored. The array check also demands exactly one
                ' notice.
                Assert.Equal({"frmCorte: Realizar corte turno. Carril: 1A"}, carril.Avisos.Select(Function(a) Left(a, 42)).ToArray())
                Assert.False(CBool(Turno(CInt(abierto))("Cerrado")))
                Assert.Equal(abierto, UltimoTurno()("DetalleTurnoID"))
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub CercaDelFinDelTurnoNoSeAbreNiSeCortaElTurno()
        ' A tolerance longer than any shift: the lane is always within it of the shift's end.
        Preparar("Tolerancia=1500")
        Try
            Using carril As New Carril()
                ' No shift dialog opened at start, the status asks to wait, and the newest shift
                ' stays closed.
                Assert.DoesNotContain(carril.Avisos, Function(a) a.StartsWith("frmCorte:"))
                Assert.Equal("Turno proximo a finalizar, favor de esperar.", carril.Forma.txtEstatusNFC.Text)
                Assert.True(CBool(UltimoTurno()("Cerrado")))
                ' Cleared so the message seen after the click must come from the cut button, not
                ' be left over from start-up.
                carril.Forma.txtEstatusNFC.Text = ""
                Boton(carril.Forma, "btnCorte").PerformClick()
                Assert.DoesNotContain(carril.Avisos, Function(a) a.StartsWith("frmCorte:"))
                Assert.Equal("Turno proximo a finalizar, favor de esperar.", carril.Forma.txtEstatusNFC.Text)
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

#End Region

#Region "Close the shift: cancellations, lane tape, TXT"

    <Fact>
    Public Sub CorteCancelaFoliosYDaLaTiraYElTxtDelTurno()
        ' ANTICIPADO with tape and TXT on: both outputs are expected here, unlike the NORMAL case
        ' below.
        Preparar("Operacion='ANTICIPADO', OperacionID=2, ImprimirTira=1, GenerarTXT=1")
        ' Turned on so the cancelled folio is listed in the tape.
        Carril.Ejecutar("Update Plazas Set MostrarCancelados=1")
        Dim txt As String = Nothing
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()
                Dim fecha = CDate(abierto("FechaOperacion"))
                ' The shift's file is named by a folio whose month and day have two digits each.
                Dim ajustarFecha = Sub(dia As String) Carril.Ejecutar("Update DetalleTurno Set FechaOperacion='" & dia & "' Where DetalleTurnoID=" & CInt(abierto("DetalleTurnoID")))
                ' The date is moved for one call, so the folio CrearLogTurno builds starts with
                ' "20270105". It is set back before the cut, so the TXT name uses the real date.
                ajustarFecha("2027-01-05")
                carril.Llamar("CrearLogTurno")
                Dim folioApertura = DirectCast(carril.Campo("_sesion"), Negocio.Entidades.Sesion).FolioApertura
                ' The _DT.dat file named by that folio is removed, so the extra call leaves
                ' nothing in USB.
                File.Delete(Path.Combine("USB", folioApertura & "_DT.dat"))
                ajustarFecha(fecha.ToString("yyyy-MM-dd"))
                Assert.StartsWith("20270105", folioApertura)
                For Each folio In {900001, 900002}
                    ' Two paid Aforo rows of 50 in the open shift's TurnoID and date, giving the
                    ' cancellation dialog folios to name.
                    Carril.Ejecutar("Insert Into Aforo (CasetaID, FechaOperacion, FechaTurno, TurnoID, HoraEvento, TramoID, CarrilID, Cuerpo, Secuencial, Folio, " &
                                    "VehiculoID_CR, Importe_CR, ImporteEE_CR, PagoID, UsuarioID, OperacionID, Fecha, Pagado) Values (1, '" & fecha.ToString("yyyy-MM-dd") & "', '" &
                                    fecha.ToString("yyyy-MM-dd") & "', " & CInt(abierto("TurnoID")) & ", '" & Now.ToString("HH:mm:ss") & "', 1, 1, 'A', 1, " & folio & ", 'T01A', 50, 0, 'NOR', 1001, 2, Now(), 1)")
                Next
                ' The name is date, "1AT", TurnoID: 2025-03-07 with TurnoID 2 gives
                ' "202503071AT2.txt".
                txt = Path.Combine("USB", fecha.ToString("yyyyMMdd") & "1AT" & CInt(abierto("TurnoID")) & ".txt")
                ' An older file is removed, so ReadAllLines reads only this cut's output.
                If File.Exists(txt) Then File.Delete(txt)
                Dim cancelaciones = 0
                Dim conFolioDecimal As String = Nothing
                carril.AlAbrir("frmCancelacion", Sub(f)
                                                     Dim cancelacion = DirectCast(f, frmCancelacion)
                                                     cancelaciones += 1
                                                     ' The first opening tries a decimal folio, then
                                                     ' cancels 900001 alone. Any later opening is just
                                                     ' closed.
                                                     If cancelaciones = 1 Then
                                                         ' A folio that is not a whole number cancels nothing, and the dialog stays.
                                                         cancelacion.txtFolio1.Text = "900001"
                                                         cancelacion.txtFolio2.Text = "900002.5"
                                                         cancelacion.btnAceptar.PerformClick()
                                                         ' Captures the dialog's visibility and how many of
                                                         ' the two rows are cancelled right after the decimal
                                                         ' attempt; "True 0" is expected.
                                                         conFolioDecimal = cancelacion.Visible & " " & Carril.Ejecutar("Select Count(*) From Aforo Where Folio In (900001, 900002) And Cancelado=1").Rows(0)(0)
                                                         ' The second field is emptied so the retry cancels
                                                         ' only 900001.
                                                         cancelacion.txtFolio2.Text = ""
                                                         cancelacion.btnAceptar.PerformClick()
                                                     Else
                                                         cancelacion.btnClose.PerformClick()
                                                     End If
                                                 End Sub)
                carril.Avisos.Clear()

                ' One click runs the whole cut: cancellation, closing, tape, TXT and the next
                ' cashier's dialog.
                Boton(carril.Forma, "btnCorte").PerformClick()

                Dim cerrado = Turno(CInt(abierto("DetalleTurnoID")))
                Assert.True(CBool(cerrado("Cerrado")))
                Assert.False(String.IsNullOrEmpty(CStr(cerrado("FolioCierre"))))
                Assert.Equal("True 0", conFolioDecimal)
                Assert.True(CBool(Carril.Ejecutar("Select Cancelado From Aforo Where Folio=900001").Rows(0)(0)))
                Assert.False(CBool(Carril.Ejecutar("Select Cancelado From Aforo Where Folio=900002").Rows(0)(0)))
                Assert.Contains(carril.Avisos, Function(a) a.StartsWith("frmAviso: Carril cerrado el día"))
                Assert.Contains("frmAviso: Favor de cortar la tira de carril", carril.Avisos)
                Dim tira = carril.Forma.txtResultado.Text
                Assert.Contains("TIRA DE CARRIL", tira)
                ' One cancelled folio of 50 gives count 1 and 50.00 on the CANCELADOS line.
                Assert.Matches("CANCELADOS\s+1\s+50\.00", tira)
                Assert.Contains("Folio 900001", tira)
                ' The TXT row for 900001 must end with ",1".
                Assert.Contains(File.ReadAllLines(txt), Function(l) l.Contains(",900001,") AndAlso l.EndsWith(",1"))
                ' The next cashier is asked for at once.
                Assert.Contains(carril.Avisos, Function(a) a.StartsWith("frmCorte: Carril Cerrado"))
                ' The newest shift is open again because the harness answered the next cashier's
                ' dialog.
                Assert.False(CBool(UltimoTurno()("Cerrado")))
            End Using
        Finally
            ' The Aforo rows and the TXT are removed even if an assertion failed.
            Carril.Ejecutar("Delete From Aforo Where Folio In (900001, 900002)")
            If txt IsNot Nothing AndAlso File.Exists(txt) Then File.Delete(txt)
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub OperacionNormalNoDaTiraNiTxt()
        ' Same switches as above, but under NORMAL: neither the tape notice nor the TXT may
        ' appear.
        Preparar("ImprimirTira=1, GenerarTXT=1")
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()
                Dim txt = Path.Combine("USB", CDate(abierto("FechaOperacion")).ToString("yyyyMMdd") & "1AT" & CInt(abierto("TurnoID")) & ".txt")
                If File.Exists(txt) Then File.Delete(txt)
                Boton(carril.Forma, "btnCorte").PerformClick()
                Assert.True(CBool(Turno(CInt(abierto("DetalleTurnoID")))("Cerrado")))
                Assert.Contains(carril.Avisos, Function(a) a.StartsWith("frmAviso: Carril cerrado el día"))
                Assert.DoesNotContain("frmAviso: Favor de cortar la tira de carril", carril.Avisos)
                Assert.False(File.Exists(txt))
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

#End Region

#Region "Automatic and forced cut"

    <Fact>
    Public Sub FinDeTurnoCuentaLosMinutosYFuerzaElCorte()
        Preparar("ForzarCorte=1")
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()("DetalleTurnoID")
                ' About three and a half minutes ahead, the label must read 3, so the partial
                ' minute is dropped.
                Sesion(carril).FecHrDebeCerrar = Now.AddMinutes(3).AddSeconds(30)
                carril.Llamar("TimerEstatus_Tick", Nothing, EventArgs.Empty)
                ' Stopped after each manual tick so the status timer does not run again on its own
                ' during the test.
                carril.Forma.TimerEstatus.Stop()
                Assert.Equal("Turno finalizará en 3 mnts.", carril.Forma.lblAlarmaCierre.Text)

                Dim cancelables As New List(Of Boolean)
                carril.AlAbrir("frmCorte", Sub(f)
                                               ' Records whether each shift dialog could be
                                               ' cancelled.
                                               cancelables.Add(Boton(f, "btnCerrar").Enabled)
                                               Carril.AbrirTurno(f)
                                           End Sub)
                carril.Avisos.Clear()
                ' Two seconds from the end is inside the forced-cut window, so this tick runs the
                ' cut.
                Sesion(carril).FecHrDebeCerrar = Now.AddSeconds(2)
                carril.Llamar("TimerEstatus_Tick", Nothing, EventArgs.Empty)
                carril.Forma.TimerEstatus.Stop()

                Assert.True(CBool(Turno(CInt(abierto))("Cerrado")))
                Assert.Contains(carril.Avisos, Function(a) a.StartsWith("frmAviso: Carril cerrado el día"))
                Assert.False(CBool(UltimoTurno()("Cerrado")))
                ' The forced cut can't be cancelled.
                Assert.NotEmpty(cancelables)
                Assert.DoesNotContain(True, cancelables)
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub SinForzarCorteElFinDeTurnoSoloParpadea()
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()("DetalleTurnoID")
                carril.Avisos.Clear()
                ' Same window as the forced cut but without ForzarCorte. The two ticks must show
                ' then hide lblCierraTurno, raise no notice and leave the shift open.
                Sesion(carril).FecHrDebeCerrar = Now.AddSeconds(2)
                Dim visible As New List(Of Boolean)
                For i = 1 To 2
                    carril.Llamar("TimerEstatus_Tick", Nothing, EventArgs.Empty)
                    carril.Forma.TimerEstatus.Stop()
                    visible.Add(carril.Forma.lblCierraTurno.Visible)
                Next
                Assert.Equal({True, False}, visible.ToArray())
                Assert.Empty(carril.Avisos)
                Assert.False(CBool(Turno(CInt(abierto))("Cerrado")))
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub FondoInicialSinRetirarDetieneElCorteForzado()
        Preparar("ForzarCorte=1")
        Dim fondo = 0
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()
                Dim s = Sesion(carril)
                ' A FONDO operation of 500 with RetiroFondo=0 in the open shift's turn and dates.
                ' HoraInicio's HHmmss becomes HH:mm:ss, as in "09:30:15".
                Carril.Ejecutar("Insert Into Operacion (CasetaID, TramoID, UsuarioID, CarrilID, Cuerpo, TurnoID, FechaOperacion, FechaTurno, HoraInicio, Importe, TipoMoneda, TipoOperacion, RetiroFondo, Fecha) " &
                                "Values (1, 1, 1001, 1, 'A', " & s.TurnoID & ", '" & s.FechaOperacion.ToString("yyyy-MM-dd") & "', '" & s.FechaTurno.ToString("yyyy-MM-dd") & "', '" &
                                s.HoraInicio.Substring(0, 2) & ":" & s.HoraInicio.Substring(2, 2) & ":" & s.HoraInicio.Substring(4, 2) & "', 500, 'MXN', 'FONDO', 0, Now())")
                ' The highest RetiroID is taken as this row, for the update below and the cleanup.
                fondo = CInt(Carril.Ejecutar("Select Max(RetiroID) From Operacion").Rows(0)(0))
                Dim autorizacion As String = ""
                ' The login dialog's message is kept, and the dialog is cancelled.
                carril.AlAbrir("frmLogin", Sub(f)
                                               autorizacion = DirectCast(f, frmLogin).lblMensaje.Text
                                               DirectCast(f, frmLogin).btnCancelar.PerformClick()
                                           End Sub)
                Dim rechazo As String = ""
                ' The first attempt is refused for the unwithdrawn fund. The fund is then marked
                ' withdrawn, the next shift dialog is set to open the shift, and the cut is
                ' retried.
                carril.AlAbrir("frmCorte", Sub(f)
                                               Dim corte = DirectCast(f, frmCorte)
                                               rechazo = Capturar(corte, "1001", "1234", "2001", "4321")
                                               Carril.Ejecutar("Update Operacion Set RetiroFondo=1 Where RetiroID=" & fondo)
                                               carril.AlAbrir("frmCorte", AddressOf Carril.AbrirTurno)
                                               corte.btnCorte.PerformClick()
                                           End Sub)
                Sesion(carril).FecHrDebeCerrar = Now.AddSeconds(2)
                carril.Llamar("TimerEstatus_Tick", Nothing, EventArgs.Empty)
                carril.Forma.TimerEstatus.Stop()

                Assert.StartsWith("Imposible realizar corte. Carril: 1A Falta Retirar el Fondo Inicial.", autorizacion)
                Assert.StartsWith("Imposible realizar corte. Favor de Retirar el Importe de Fondo Inical", rechazo)
                ' After the retry the shift is closed.
                Assert.True(CBool(Turno(CInt(abierto("DetalleTurnoID")))("Cerrado")))
            End Using
        Finally
            Carril.Ejecutar("Delete From Operacion Where RetiroID=" & fondo)
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub CarrilDesatendidoCortaSoloConElCajeroVirtualSiguiente()
        ' A TAG lane with automatic cut and no authorization, plus three type-5 users with ids
        ' 50005 to 50007.
        Preparar("Operacion='TAG', OperacionID=4, TLPCorteAutomatico=1, SolicitarAutorizacion=0")
        Carril.Ejecutar("Insert Into Usuario (UsuarioID, CasetaID, Nombre, ApellidoPaterno, ApellidoMaterno, Password, UsuarioTipoID, Activo, Fecha) Values " &
                        "(50005, 1, 'CARRIL', 'AUTOMATICO', 'UNO', '50005', 5, 'Activo', Now()), (50006, 1, 'CARRIL', 'AUTOMATICO', 'DOS', '50006', 5, 'Activo', Now()), " &
                        "(50007, 1, 'CARRIL', 'AUTOMATICO', 'TRES', '50007', 5, 'Activo', Now())")
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()
                Assert.Equal(1001, CInt(abierto("UsuarioID")))
                ' The shift dialog fills and sends itself; the seed's cashier answers only if it stays open.
                carril.AlAbrir("frmCorte", Sub(f) SiSigueAbierto(carril, f, 10, AddressOf Carril.AbrirTurno))
                carril.Avisos.Clear()
                ' One second past the end, so this tick of the cut timer runs the cut.
                Sesion(carril).FecHrDebeCerrar = Now.AddSeconds(-1)
                carril.Llamar("tmrCorte_Tick", Nothing, EventArgs.Empty)

                Assert.True(CBool(Turno(CInt(abierto("DetalleTurnoID")))("Cerrado")))
                Dim nuevo = UltimoTurno()
                ' The new shift belongs to 50005, the lowest of the inserted ids, not to the
                ' seed's cashier.
                Assert.Equal(50005, CInt(nuevo("UsuarioID")))
                Assert.False(CBool(nuevo("Cerrado")))
                Assert.DoesNotContain(carril.Avisos, Function(a) a.StartsWith("Sin respuesta"))
                Assert.Contains(carril.Avisos, Function(a) a.StartsWith("frmAviso: Carril abierto el día"))
            End Using
        Finally
            ' Shifts opened by these users are removed before the users themselves.
            Carril.Ejecutar("Delete From DetalleTurno Where UsuarioID In (50005, 50006, 50007)")
            Carril.Ejecutar("Delete From Usuario Where UsuarioID In (50005, 50006, 50007)")
            Restaurar()
        End Try
    End Sub

#End Region

#Region "Remote cut and open"

    <Fact>
    Public Sub PlazaCierraYAbreElTurnoPorUdp()
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()("DetalleTurnoID")
                ' After a remote cut the lane shows the shift dialog, and withdraws it by itself.
                carril.AlAbrir("frmCorte", Sub(f) SiSigueAbierto(carril, f, 10, AddressOf Carril.AbrirTurno))
                carril.Avisos.Clear()
                ' Fields separated by '-' carry the seed's chief 2001/4321 and cashier 1001/1234.
                ' As this test shows, prefix 01 closes the shift and 02 opens one.
                carril.Llamar("UDPArrival", "01-2001-4321-1001-1234-0")
                ' Gives the lane's own timers 2.5 seconds to close the shift and withdraw the
                ' dialog.
                Carril.Esperar(2500)
                Assert.True(CBool(Turno(CInt(abierto))("Cerrado")))
                Assert.Equal(abierto, UltimoTurno()("DetalleTurnoID"))
                ' Order matters: the close notice comes first, then the next cashier's dialog.
                Assert.StartsWith("frmAviso: Carril cerrado el día", carril.Avisos(0))
                Assert.StartsWith("frmCorte: Carril Cerrado", carril.Avisos(1))
                Assert.DoesNotContain(carril.Avisos, Function(a) a.StartsWith("Sin respuesta"))
                Assert.False(Sesion(carril).TurnoAbierto)

                carril.Avisos.Clear()
                carril.Llamar("UDPArrival", "02-2001-4321-1001-1234-0")
                Carril.Esperar(1000)
                Dim nuevo = UltimoTurno()
                Assert.NotEqual(abierto, nuevo("DetalleTurnoID"))
                Assert.False(CBool(nuevo("Cerrado")))
                Assert.Equal(2001, CInt(nuevo("EncargadoTurnoID")))
                ' Only one notice: the open writes no close notice and shows no dialog.
                Assert.Single(carril.Avisos)
                Assert.StartsWith("frmAviso: Carril abierto el día", carril.Avisos(0))
                Assert.True(Sesion(carril).TurnoAbierto)
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub DatagramaConClavesInvalidasNoCortaElTurno()
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()("DetalleTurnoID")
                carril.Avisos.Clear()
                ' Same format but with chief password 0000 instead of 4321. Nothing may happen: no
                ' notice, the shift still open, no new shift.
                carril.Llamar("UDPArrival", "02-2001-0000-1001-1234-0")
                Carril.Esperar(1000)
                Assert.Empty(carril.Avisos)
                Assert.False(CBool(Turno(CInt(abierto))("Cerrado")))
                Assert.Equal(abierto, UltimoTurno()("DetalleTurnoID"))
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

    <Fact>
    Public Sub SolicitudDeLaPlazaCambiaDeCajeroYQuedaAtendida()
        ' The plaza server is MySQL; on a lane its address comes from encrypted Dispositivo fields,
        ' which this installation does not decode. The test gives the lane the connection it would
        ' have built: the plaza's stand-in database on this machine.
        Dim cadena = Configuration.ConfigurationManager.ConnectionStrings("PeajeLocal").ConnectionString.Replace("peaje_local", "peaje_remoto")
        Dim plaza As New Negocio.Transacciones(Nothing, cadena, False)
        Preparar("AccionRemoto=1")
        Carril.Ejecutar("Insert Into Usuario (UsuarioID, CasetaID, Nombre, ApellidoPaterno, ApellidoMaterno, Password, UsuarioTipoID, Activo, Fecha) Values " &
                        "(3001, 1, 'PEDRO', 'CAJERO', 'DOS', '3001', 5, 'Activo', Now()), (3002, 1, 'RAUL', 'ENCARGADO', 'DOS', '3002', 2, 'Activo', Now())")
        ' A Nothing result from Actualizar is taken as success. The row is an unattended request
        ' (Atendido=0) naming cashier 3001 and chief 3002.
        Assert.Null(plaza.Actualizar("Insert Into solicitud (CarrilID, Cuerpo, TipoAccionID, JefeTurnoID, UsuarioID, Importe, Atendido, Fecha) Values (1, 'A', 1, 3002, 3001, 0, 0, Now())"))
        Try
            Using carril As New Carril()
                ' Replaces the lane's own transactions object so that it reads the plaza's rows
                ' from that database.
                carril.Fijar("_transaciones", New Negocio.Transacciones(Nothing, cadena, True))
                ' Set to the local host for this test and cleared in Finally, so other tests don't
                ' see it.
                Hilos._ipmysql = "127.0.0.1"
                Dim abierto = UltimoTurno()("DetalleTurnoID")
                ' Cerrar cancels rather than opening with the seed's cashier, so a dialog that
                ' ignored the request opens no shift for 3001 and the assertions fail.
                carril.AlAbrir("frmCorte", Sub(f) SiSigueAbierto(carril, f, 15, AddressOf Cerrar))
                carril.Avisos.Clear()
                ' The plaza's order "1": the lane opens the shift dialog, which reads the request.
                carril.Llamar("UDPArrival", "1")
                Carril.Esperar(1000)

                Assert.DoesNotContain(carril.Avisos, Function(a) a.StartsWith("Sin respuesta"))
                Assert.True(CBool(Turno(CInt(abierto))("Cerrado")))
                Dim nuevo = UltimoTurno()
                Assert.Equal(3001, CInt(nuevo("UsuarioID")))
                Assert.Equal(3002, CInt(nuevo("EncargadoTurnoID")))
                Assert.False(CBool(nuevo("Cerrado")))
                ' The request row must now be marked Atendido.
                Assert.True(CBool(plaza.ObtenerFuenteDeDatosMYSQL("Select Atendido From solicitud Where UsuarioID=3001").Tables(0).Rows(0)(0)))
            End Using
        Finally
            Hilos._ipmysql = ""
            ' Removes the plaza row, the shifts opened by 3001 and both users.
            plaza.Actualizar("Delete From solicitud Where UsuarioID=3001")
            Carril.Ejecutar("Delete From DetalleTurno Where UsuarioID=3001")
            Carril.Ejecutar("Delete From Usuario Where UsuarioID In (3001, 3002)")
            Restaurar()
        End Try
    End Sub

#End Region

#Region "Close the program and the technician's codes"

    <Fact>
    Public Sub CierreDelProgramaDejaElCarrilCerradoYLoRegistra()
        Try
            Using carril As New Carril()
                ' FormClosing runs FinalizarSesion: CerrarFormulario, then End. The test runs the
                ' closing up to the End.
                carril.Llamar("CerrarFormulario")
                ' By default the close is not marked normal, so the newest AlarmaID 1 row says
                ' "Cierre Forzado.", and EstatusTransacciones.Cerrar becomes 1.
                Assert.Equal("Cierre Forzado.", CStr(Carril.Ejecutar("Select Descripcion From DetalleAlarma Where AlarmaID=1 Order By Consecutivo Desc Limit 1").Rows(0)(0)))
                Assert.Equal(1, CInt(Carril.Ejecutar("Select Cerrar From EstatusTransacciones").Rows(0)(0)))
                ' ForzarCierre (the technician's code) marks the close as normal before closing.
                carril.Fijar("_esCierreNormal", True)
                carril.Llamar("CerrarFormulario")
                Assert.Equal("Cierre Normal.", CStr(Carril.Ejecutar("Select Descripcion From DetalleAlarma Where AlarmaID=1 Order By Consecutivo Desc Limit 1").Rows(0)(0)))
            End Using
        Finally
            ' The Cerrar flag is reset so later lanes don't start as closed.
            Carril.Ejecutar("Update EstatusTransacciones Set Cerrar=0")
            Restaurar()
        End Try
    End Sub

    ''' <summary>
    ''' Run in a process of its own (the close code ends the program): the lane, with its shift open
    ''' and linked to the relay board, is given the technician's close code in the shift dialog.
    ''' </summary>
    Friend Shared Sub CerrarConElCodigoDelTecnico()
        ' The cashier field gets "1" followed by Codigo(), for example "10509" on day 5 at 09h.
        Dim carril As New Carril()
        carril.AlAbrir("frmCorte", Sub(f) Capturar(DirectCast(f, frmCorte), "1" & Codigo(), "", "", ""))
        Boton(carril.Forma, "btnCorte").PerformClick()
        ' Reached only if the code did not end the program.
        Environment.Exit(3)
    End Sub

    <Fact>
    Public Sub CodigoDeCierreDelTecnicoCierraElCarrilComoLaVentana()
        ' The board's Activar statement links the lane to it before the child process starts, and
        ' Desactivar undoes it in Finally.
        Using tablero = Equipo.Tarjeta()
            Carril.Ejecutar(tablero.Activar)
            ' Kept as a Consecutivo bound, so the check below looks only at alarms written after
            ' this point.
            Dim alarmas = Ultimo("DetalleAlarma")
            Try
                ' Exit code 0 means the close code ended the program; 3 means
                ' CerrarConElCodigoDelTecnico returned instead.
                Assert.Equal(0, Aparte("TurnoTests", "CerrarConElCodigoDelTecnico").ExitCode)
                Assert.Equal("Cierre Normal.", CStr(Valor("Select Descripcion From DetalleAlarma Where AlarmaID=1 And Consecutivo>" & alarmas & " Order By Consecutivo Desc Limit 1")))
                Assert.Equal(1, CInt(Valor("Select Cerrar From EstatusTransacciones")))
                ' The relay board's close sequence: signs, barriers and the red light.
                Assert.EndsWith("R80R60R70R20R30R40", tablero.Recibido)
            Finally
                Carril.Ejecutar(tablero.Desactivar)
                Carril.Ejecutar("Update EstatusTransacciones Set Cerrar=0")
                Restaurar()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CodigosOcultosDelTecnicoEnElDialogoDeTurno()
        Try
            Using carril As New Carril()
                Dim abierto = UltimoTurno()("DetalleTurnoID")
                Dim forma = carril.Forma
                Dim vistos As New List(Of String)
                Dim dialogo = 0
                ' Each of the four clicks below opens one dialog, and the counter picks which
                ' codes it tries.
                carril.AlAbrir("frmCorte", Sub(f)
                                               Dim corte = DirectCast(f, frmCorte)
                                               dialogo += 1
                                               Select Case dialogo
                                                   Case 1
                                                       ' Keypad 11111 starts the console polling again.
                                                       corte.tmrConsola.Stop()
                                                       For i = 1 To 5
                                                           Boton(corte, "bt_1").PerformClick()
                                                       Next
                                                       vistos.Add("consola " & corte.tmrConsola.Enabled)
                                                       ' "001" and "000" move the lane's log box, expected
                                                       ' at {3,-3} and then {1338,94}.
                                                       Capturar(corte, "001", "", "", "")
                                                       vistos.Add("log " & forma.txtTexto.Location.ToString())
                                                       Capturar(corte, "000", "", "", "")
                                                       vistos.Add("log " & forma.txtTexto.Location.ToString())
                                                       ' Codigo() followed by "1" in the password field,
                                                       ' e.g. "05091", shows the video and closes the
                                                       ' dialog. A "0" suffix hides it again.
                                                       Capturar(corte, "", Codigo() & "1", "", "")
                                                       vistos.Add("video " & forma.AxWebWatch23.Visible & " " & corte.Visible)
                                                   Case 2
                                                       Capturar(corte, "", Codigo() & "0", "", "")
                                                       vistos.Add("video " & forma.AxWebWatch23.Visible & " " & corte.Visible)
                                                   Case 3
                                                       ' Codigo() alone, e.g. "0509", shows the text box
                                                       ' and closes the dialog.
                                                       Capturar(corte, "", Codigo(), "", "")
                                                       vistos.Add("texto " & forma.txtTexto.Visible & " " & corte.Visible)
                                                   Case 4
                                                       ' Hour, then day: day 5 at 09h gives "0905", the
                                                       ' reverse of Codigo().
                                                       Capturar(corte, "", Now.Hour.ToString("00") & Now.Day.ToString("00"), "", "")
                                                       vistos.Add("texto " & forma.txtTexto.Visible & " " & corte.Visible)
                                               End Select
                                           End Sub)
                carril.Avisos.Clear()
                ' Four clicks, four dialogs, one per case above.
                For i = 1 To 4
                    Boton(forma, "btnCorte").PerformClick()
                Next
                ' HHdd is told apart from ddHH only when day and hour differ.
                Dim oculto = (Now.Hour.ToString("00") & Now.Day.ToString("00") = Codigo())
                Assert.Equal({"consola True", "log {X=3,Y=-3}", "log {X=1338,Y=94}", "video True False", "video False False", "texto True False", "texto " & oculto & " False"}, vistos.ToArray())
                ' No frmAviso notice: none of the codes closed or opened a shift.
                Assert.DoesNotContain(carril.Avisos, Function(a) a.StartsWith("frmAviso:"))
                Assert.False(CBool(Turno(CInt(abierto))("Cerrado")))
            End Using
        Finally
            Restaurar()
        End Try
    End Sub

#End Region

End Class
