Imports System.Reflection
Imports System.Windows.Forms
Imports Negocio.Entidades
Imports Peaje

''' <summary>
''' The configuration menu (frmPrincipal) and its screens.
''' </summary>
Public Class ConfiguracionTests

    ''' <summary>Asserts the lane showed a notice or message starting with the given text.</summary>
    Private Shared Sub Avisado(carril As Carril, inicio As String)
        ' Only the start of each notice is compared, so notices that end in variable text still
        ' match. On failure, every notice seen is listed, one per line.
        Assert.True(carril.Avisos.Any(Function(a) a.StartsWith(inicio)), "Sin aviso """ & inicio & """ en:" & vbLf & String.Join(vbLf, carril.Avisos))
    End Sub

    ''' <summary>
    ''' Opens the configuration menu as the operator does: "Configuración" on the lane, the shift
    ''' supervisor 2001 authorises, "Configuración" in the options; the test's steps run on the
    ''' menu, which is then left through "Salir".
    ''' </summary>
    Private Shared Sub AbrirMenu(carril As Carril, pasos As Action(Of frmPrincipal))
        ' All handlers are registered before the click below, because that click opens the login,
        ' options and menu screens one inside another, and each screen must find its answer
        ' already waiting.
        carril.AlAbrir("frmLogin", AddressOf Carril.AutorizarJefe)
        ' Manejar calls the options screen's label click handler by name, as a click on the label
        ' would.
        carril.AlAbrir("frmOpciones", Sub(f) Manejar(f, "lblConfiguracion_Click"))
        carril.AlAbrir("frmPrincipal", Sub(f)
                                           Dim menu = DirectCast(f, frmPrincipal)
                                           pasos(menu)
                                           ' A step may already have closed the menu. Salir is
                                           ' clicked only while the menu is still shown, so either
                                           ' way control unwinds back to the lane.
                                           If menu.Visible Then menu.btnSalir.PerformClick()
                                       End Sub)
        ' The lane's button handler is called by name with no sender, as the button itself would
        ' raise it.
        carril.Llamar("btnConfiguracion_Click", Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub ConfiguracionPasaPorElJefeDeTurnoHastaElMenu()
        Using carril As New Carril()
            ' Takes the highest log ID before the test, or 0 on an empty table through IsNull. The
            ' later query with "BitacoraID >" then sees only the rows this test writes.
            Dim bitacora = CInt(Carril.Ejecutar("Select IsNull(Max(BitacoraID),0) From Bitacora").Rows(0)(0))
            Dim botones As String = ""
            AbrirMenu(carril, Sub(menu)
                                  ' Collects the names of the visible menu buttons in a fixed
                                  ' order and joins them with commas, so one string comparison
                                  ' checks which of the seven buttons show.
                                  botones = String.Join(",", {menu.btnTarifa, menu.btnUsuario, menu.btnCarril, menu.btnFolios, menu.btnTiraCarril, menu.btnBitacora, menu.btnAlarmas}.Where(Function(b) b.Visible).Select(Function(b) b.Name))
                              End Sub)
            ' Each notice reads "Screen: text". Keeping only the part before the colon, and only
            ' these three screens, proves they opened once each and in this order.
            Assert.Equal({"frmLogin", "frmOpciones", "frmPrincipal"}, carril.Avisos.Select(Function(a) a.Substring(0, a.IndexOf(":"))).Where(Function(a) a.StartsWith("frmLogin") OrElse a.StartsWith("frmOpciones") OrElse a.StartsWith("frmPrincipal")))
            ' The supervisor's profile (3) sees the whole menu.
            Assert.Equal("btnTarifa,btnUsuario,btnCarril,btnFolios,btnTiraCarril,btnBitacora,btnAlarmas", botones)
            Dim registros = Carril.Ejecutar("Select UsuarioID, MovimientoID, Descripcion From Bitacora Where BitacoraID>" & bitacora & " Order By BitacoraID")
            ' Both entries are by user 2001 with movement 21: one when operation starts and one
            ' when configuration starts in NORMAL mode.
            Assert.Equal({"2001 21 inicia operación", "2001 21 Inicia configuración NORMAL"}, registros.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & r(2)))
        End Using
    End Sub

#Region "Tarifas"

    ''' <summary>Fills the 13 class amounts and the extra-axle pair of the fare screen.</summary>
    Private Shared Sub CapturarImportes(tarifa As frmTarifa, importe As Decimal)
        ' Fills the 13 class boxes of the fare screen. The save refuses a blank box, and each box
        ' becomes one Tarifa row.
        For Each caja In {tarifa.txtT01A, tarifa.txtT01M, tarifa.txtT02B, tarifa.txtT02C, tarifa.txtT03B, tarifa.txtT03C, tarifa.txtT04B,
                          tarifa.txtT04C, tarifa.txtT05C, tarifa.txtT06C, tarifa.txtT07C, tarifa.txtT08C, tarifa.txtT09C}
            caja.Text = importe.ToString()
        Next
        ' The light and heavy extra-axle amounts are always 11 and 22, whatever the class amount.
        ' The new-fare test reads them back from every row.
        tarifa.txtL.Text = "11"
        tarifa.txtP.Text = "22"
    End Sub

    ''' <summary>Answers the date picker with the given date.</summary>
    Private Shared Sub ElegirFecha(carril As Carril, fecha As Date)
        ' The answer is registered before the screen that opens the picker is touched. The date is
        ' set on the picker and accepted, as a user would do it.
        carril.AlAbrir("frmFecha", Sub(f)
                                       Dim picker = DirectCast(f, frmFecha)
                                       picker.dtpFecha.Value = fecha
                                       picker.btnAceptar.PerformClick()
                                   End Sub)
    End Sub

    <Fact>
    Public Sub TarifaNuevaSeGuardaInactivaConSusTreceClases()
        Using carril As New Carril()
            Dim inicio As String = ""
            Dim estatus As String = ""
            ' A date a year ahead is after today, which the save's end-date check requires.
            ElegirFecha(carril, Now.AddYears(1))
            carril.AlAbrir("frmTarifa", Sub(f)
                                            Dim tarifa = DirectCast(f, frmTarifa)
                                            ' These are the operator's steps: new fare, payment
                                            ' type TDC, 77 in every box, a date from the picker,
                                            ' then save and close. The status is copied out for
                                            ' the assertions made after the menu closes.
                                            tarifa.btnNuevo.PerformClick()
                                            tarifa.cboTipoPago.SelectedValue = "TDC"
                                            CapturarImportes(tarifa, 77)
                                            Manejar(tarifa, "PictureBox2_Click")
                                            ' The start date text read here keys both the query
                                            ' below and the cleanup in Finally.
                                            inicio = tarifa.lblFechaInicio.Text
                                            tarifa.btnGuardar.PerformClick()
                                            estatus = tarifa.lblEstatus.Text
                                            tarifa.btnClose.PerformClick()
                                        End Sub)
            Try
                ' The fare handler above runs only when the menu's fare button opens frmTarifa, so
                ' all assertions come after this line.
                AbrirMenu(carril, Sub(menu) menu.btnTarifa.PerformClick())
                Assert.Equal("Alta con éxito.", estatus)
                ' Rows are matched by payment type and by the start text captured from the screen;
                ' one row per class gives 13.
                Dim filas = Carril.Ejecutar("Select VehiculoID, Importe, ImporteEjeLigero, ImporteEjePesado, Activo, Enproceso, MEE From Tarifa Where TipoPagoID='TDC' And FechaInicio='" & inicio & "' Order By VehiculoID")
                Assert.Equal(13, filas.Rows.Count)
                Assert.All(filas.Rows.Cast(Of DataRow), Sub(fila)
                                                            Assert.Equal(77D, CDec(fila("Importe")))
                                                            Assert.Equal(11D, CDec(fila("ImporteEjeLigero")))
                                                            Assert.Equal(22D, CDec(fila("ImporteEjePesado")))
                                                            ' A new fare is stored inactive and not in process;
                                                            ' the notice checked below says changes apply after
                                                            ' the shift cut.
                                                            Assert.False(CBool(fila("Activo")))
                                                            Assert.False(CBool(fila("Enproceso")))
                                                        End Sub)
                Assert.Contains("frmAviso: Los cambios realizados, serán aplicados después de realizar el corte del turno actual", carril.Avisos)
            Finally
                ' Deletes by the same key even when an assertion failed, so the TDC rows never
                ' reach a later test.
                Carril.Ejecutar("Delete From Tarifa Where TipoPagoID='TDC' And FechaInicio='" & inicio & "'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TarifaEditadaReemplazaLaDelTipo()
        ' The seed amount of the RVS T02C fare is saved for Finally to write back. The copied T01A
        ' row that follows has a later start, amount 77 and is inactive, so the edit must pick the
        ' active RVS period and leave the copy alone.
        Dim original = CDec(Carril.Ejecutar("Select Importe From Tarifa Where TipoPagoID='RVS' And VehiculoID='T02C'").Rows(0)(0))
        ' An RVS fare of another start date is not the one edited.
        Carril.Ejecutar("Insert Into Tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo, Enproceso, MEE) " &
                        "Select CasetaID, TramoID, TipoPagoID, VehiculoID, 77, '2031-01-01', FechaFin, 0, 0, FechaCarga, 0, 0, MEE From Tarifa Where TipoPagoID='RVS' And VehiculoID='T01A'")
        Using carril As New Carril()
            Dim estatus As String = ""
            carril.AlAbrir("frmTarifa", Sub(f)
                                            Dim tarifa = DirectCast(f, frmTarifa)
                                            ' Choosing "RVS-Activo" loads the active RVS period
                                            ' into the boxes; only T02C is then changed, to 95.5.
                                            tarifa.cboTipoPagoID.SelectedItem = "RVS-Activo"
                                            tarifa.txtT02C.Text = "95.5"
                                            tarifa.btnGuardar.PerformClick()
                                            estatus = tarifa.lblEstatus.Text
                                            tarifa.btnClose.PerformClick()
                                        End Sub)
            Try
                AbrirMenu(carril, Sub(menu) menu.btnTarifa.PerformClick())
                Assert.Equal("Edición con éxito.", estatus)
                ' The upper bound on FechaInicio excludes the copied row. All 13 classes of the
                ' edited period stay active, not in process, and keep their original start.
                Dim filas = Carril.Ejecutar("Select VehiculoID, Importe, Activo, Enproceso, FechaInicio From Tarifa Where TipoPagoID='RVS' And FechaInicio<'2031-01-01'")
                Assert.Equal(13, filas.Rows.Count)
                Assert.All(filas.Rows.Cast(Of DataRow), Sub(fila)
                                                            Assert.True(CBool(fila("Activo")))
                                                            Assert.False(CBool(fila("Enproceso")))
                                                            Assert.Equal(#1/1/2020#, CDate(fila("FechaInicio")))
                                                        End Sub)
                ' Only the edited class changed: T02C now holds 95.5, and T01A still holds the
                ' seed's 50.
                Assert.Equal(95.5D, CDec(filas.Select("VehiculoID='T02C'")(0)("Importe")))
                Assert.Equal(50D, CDec(filas.Select("VehiculoID='T01A'")(0)("Importe")))
                ' The copied row is untouched, still 77.00 and inactive. The invariant culture
                ' keeps "." as the decimal separator whatever the machine's culture.
                Assert.Equal("77.00 False", String.Join(" ", Carril.Ejecutar("Select Importe, Activo From Tarifa Where TipoPagoID='RVS' And FechaInicio='2031-01-01'").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0)).ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " " & CBool(r(1)))))
            Finally
                Carril.Ejecutar("Delete From Tarifa Where TipoPagoID='RVS' And FechaInicio='2031-01-01'")
                ' Writes back the amount read before the test.
                Carril.Ejecutar("Update Tarifa Set Importe=" & original & " Where TipoPagoID='RVS' And VehiculoID='T02C'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TarifaConEjesPersonalizadosGuardaElExcedenteDeCadaClase()
        ' Carril is given its own frmCarril, and frmTarifa is opened directly below for user 2001
        ' instead of through the menu.
        Using carril As New Carril(New frmCarril())
            ElegirFecha(carril, Now.AddYears(1))
            ' Answers the per-class axle editor: the light-axle box of class A1 gets 5, the
            ' heavy-axle box of class C9P gets 9, and the other boxes stay as loaded.
            carril.AlAbrir("frmEdicionTarifa", Sub(f)
                                                   Dim ejes = DirectCast(f, frmEdicionTarifa)
                                                   ejes.txtTarifaA1.Text = "5"
                                                   ejes.txtTarifaC9P.Text = "9"
                                                   ejes.btnGuardar.PerformClick()
                                               End Sub)
            Dim inicio As String = ""
            Using tarifa As New frmTarifa(2001, 1)
                tarifa.Show()
                Try
                    tarifa.btnNuevo.PerformClick()
                    tarifa.cboTipoPago.SelectedValue = "TDC"
                    CapturarImportes(tarifa, 60)
                    Manejar(tarifa, "PictureBox2_Click")
                    ' With personalization checked, the save takes each class's extra-axle amounts
                    ' from the editor answered above, not the 11 and 22 typed on the screen.
                    tarifa.chekPersonalizarEE.Checked = True
                    inicio = tarifa.lblFechaInicio.Text
                    tarifa.btnGuardar.PerformClick()
                    Assert.Equal("Alta con éxito.", tarifa.lblEstatus.Text)
                    Dim filas = Carril.Ejecutar("Select VehiculoID, ImporteEjeLigero, ImporteEjePesado, MEE From Tarifa Where TipoPagoID='TDC' And FechaInicio='" & inicio & "'")
                    Assert.Equal(13, filas.Rows.Count)
                    ' Every row is flagged MEE when the extra axles are personalized.
                    Assert.All(filas.Rows.Cast(Of DataRow), Sub(fila) Assert.True(CBool(fila("MEE"))))
                    Dim auto = filas.Select("VehiculoID='T01A'")(0)
                    ' T01A takes the 5 only as its light axle, and T09C takes the 9 only as its
                    ' heavy axle.
                    Assert.Equal({5D, 0D}, {CDec(auto("ImporteEjeLigero")), CDec(auto("ImporteEjePesado"))})
                    Dim camion = filas.Select("VehiculoID='T09C'")(0)
                    Assert.Equal({0D, 9D}, {CDec(camion("ImporteEjeLigero")), CDec(camion("ImporteEjePesado"))})
                    ' The other classes keep the plaza's stored extra-axle fares.
                    Dim autobus = filas.Select("VehiculoID='T02B'")(0)
                    Assert.Equal({0D, 35D}, {CDec(autobus("ImporteEjeLigero")), CDec(autobus("ImporteEjePesado"))})
                Finally
                    ' The cleanup runs inside the inner Using, before frmTarifa is disposed.
                    Carril.Ejecutar("Delete From Tarifa Where TipoPagoID='TDC' And FechaInicio='" & inicio & "'")
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TarifaIncompletaODuplicadaNoSeGuarda()
        Using carril As New Carril(New frmCarril())
            Using tarifa As New frmTarifa(2001, 1)
                tarifa.Show()
                ' Counts the rows before any attempt. Every save below is refused, so the count
                ' must be the same at the end.
                Dim antes = Carril.Ejecutar("Select Count(*) From Tarifa").Rows(0)(0)
                tarifa.btnNuevo.PerformClick()
                tarifa.cboTipoPago.SelectedValue = "NOR"
                CapturarImportes(tarifa, 50)
                ' Saving before any date is chosen produces the end-date message first.
                tarifa.btnGuardar.PerformClick()
                ' The picker that PictureBox2_Click opens is now answered with a date a year
                ' ahead.
                ElegirFecha(carril, Now.AddYears(1))
                Manejar(tarifa, "PictureBox2_Click")
                ' An empty class box, and then a non-number, each refuse the save with a message
                ' of their own.
                tarifa.txtT05C.Text = ""
                tarifa.btnGuardar.PerformClick()
                tarifa.txtT05C.Text = "cien"
                tarifa.btnGuardar.PerformClick()
                tarifa.txtT05C.Text = "100"
                ' The picker answers PictureBox1_Click with the start of the stored NOR fare, so
                ' the save collides with the fare that already exists.
                ElegirFecha(carril, #1/1/2020#)
                Manejar(tarifa, "PictureBox1_Click")
                tarifa.btnGuardar.PerformClick()
                ' Assert.Collection checks both the count and the order of the notices. The two
                ' frmFecha entries are the two picker openings, and the duplicate is reported in
                ' the status label, not in a message box.
                Assert.Collection(carril.Avisos,
                                  Sub(a) Assert.StartsWith("MessageBoxForm: La fecha fin es menor o igual a la fecha actual.", a),
                                  Sub(a) Assert.StartsWith("frmFecha", a),
                                  Sub(a) Assert.StartsWith("MessageBoxForm: Falta capturar importe de la clase vehícular.", a),
                                  Sub(a) Assert.StartsWith("MessageBoxForm: Importe incorrecto.", a),
                                  Sub(a) Assert.StartsWith("frmFecha", a))
                Assert.Equal("La tarifa para el tipo pago NOR ya éxiste en la base de datos.", tarifa.lblEstatus.Text)
                ' Nothing was written by any of the five attempts.
                Assert.Equal(antes, Carril.Ejecutar("Select Count(*) From Tarifa").Rows(0)(0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ConsultaTarifasDejaActivaUnaSolaVigencia()
        ' Copies every NOR row into a new inactive period, with each amount raised by 10, giving a
        ' second period of 13 rows to switch to.
        Carril.Ejecutar("Insert Into Tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo, Enproceso, MEE) " &
                        "Select CasetaID, TramoID, TipoPagoID, VehiculoID, Importe + 10, '2030-01-01 00:00:00', FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, 0, 0, 0 From Tarifa Where TipoPagoID='NOR'")
        Try
            Using carril As New Carril()
                Dim mensajes As New List(Of String)
                carril.AlAbrir("frmConsultaTarifas", Sub(f)
                                                         Dim consulta = DirectCast(f, frmConsultaTarifas)
                                                         ' Activating the new period while the current one is active is refused.
                                                         ResponderEstatus(carril, "Activo")
                                                         ' Editing a period opens frmEstatus, which the call
                                                         ' just before has set to answer.
                                                         PulsarVigencia(consulta, "2030-01-01 00:00:00", "btnEditar")
                                                         mensajes.Add(consulta.lblEstatus.Text)
                                                         ResponderEstatus(carril, "Inactivo")
                                                         ' Making the current period inactive is accepted,
                                                         ' and the screen then asks for the new period to be
                                                         ' activated.
                                                         PulsarVigencia(consulta, "2020-01-01 00:00:00", "btnEditar")
                                                         mensajes.Add(consulta.lblEstatus.Text)
                                                         ' With no period active the screen does not close.
                                                         consulta.btnClose.PerformClick()
                                                         mensajes.Add(consulta.lblEstatus.Text)
                                                         ResponderEstatus(carril, "Activo")
                                                         ' With no period active, activating the new one is
                                                         ' accepted. btnVer then fills the detail grid with
                                                         ' its 13 class rows.
                                                         PulsarVigencia(consulta, "2030-01-01 00:00:00", "btnEditar")
                                                         PulsarVigencia(consulta, "2030-01-01 00:00:00", "btnVer")
                                                         mensajes.Add(consulta.dgvListaDetalle.Rows.Count.ToString())
                                                         consulta.btnClose.PerformClick()
                                                     End Sub)
                ' The consultation screen is opened from the fare screen's Activar button, so its
                ' handler above runs inside this one.
                carril.AlAbrir("frmTarifa", Sub(f)
                                                Dim tarifa = DirectCast(f, frmTarifa)
                                                tarifa.btnActivar.PerformClick()
                                                tarifa.btnClose.PerformClick()
                                            End Sub)
                AbrirMenu(carril, Sub(menu) menu.btnTarifa.PerformClick())
                ' The four texts, in order: the refused activation, the prompt to activate, the
                ' refused close, and the detail grid's row count.
                Assert.Equal({"Ya existe una fecha de inicio activo. Favor de darlo de baja antes de continuar.",
                              "Favor de activar la nueva fecha de inicio.",
                              "Debe activar una fecha de incio de tarifas.",
                              "13"}, mensajes)
                Dim activas = Carril.Ejecutar("Select Distinct FechaInicio From Tarifa Where Activo=1")
                ' Single proves that exactly one start date is active at the end, and that it is
                ' the new one.
                Assert.Equal(#1/1/2030#, CDate(activas.Rows.Cast(Of DataRow).Single()(0)))
            End Using
        Finally
            ' Removes the copied period and makes the seed's period active again, whichever step
            ' failed.
            Carril.Ejecutar("Delete From Tarifa Where FechaInicio='2030-01-01 00:00:00'")
            Carril.Ejecutar("Update Tarifa Set Activo=1 Where FechaInicio='2020-01-01 00:00:00'")
        End Try
    End Sub

    ''' <summary>
    ''' Registers the answer for the status dialog: the given item is picked in the combo and saved.
    ''' </summary>
    Private Shared Sub ResponderEstatus(carril As Carril, estatus As String)
        carril.AlAbrir("frmEstatus", Sub(f)
                                         Dim dialogo = DirectCast(f, frmEstatus)
                                         dialogo.cboActivo.SelectedItem = estatus
                                         dialogo.btnGuardar.PerformClick()
                                     End Sub)
    End Sub

    ''' <summary>Clicks a button cell of the fare periods grid on the row of the given start.</summary>
    Private Shared Sub PulsarVigencia(consulta As frmConsultaTarifas, inicio As String, boton As String)
        ' Matches the FechaInicio cell's text exactly, so callers must write the start as the grid
        ' shows it. First throws if no row matches.
        Dim fila = consulta.dgvLista.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("FechaInicio").Value) = inicio)
        ' PulsarCelda raises the grid's content-click handler on that row and on the named button
        ' column.
        PulsarCelda(consulta, consulta.dgvLista, "dgvLista_CellContentClick", fila.Index, boton)
    End Sub

#End Region

#Region "Carga de tarifas"

    ''' <summary>The lane's fares are copied aside and put back afterwards (the loads replace them).</summary>
    Private Shared Sub ConTarifasRespaldadas(pasos As Action)
        ' Drops any backup left by an aborted run, so the Create below does not fail on an
        ' existing table.
        Carril.Ejecutar("Drop Table If Exists TarifaRespaldoPrueba")
        ' Create Table As Select copies every row of Tarifa into the backup table, with the same
        ' column order.
        Carril.Ejecutar("Create Table TarifaRespaldoPrueba As Select * From Tarifa")
        Try
            pasos()
        Finally
            ' Runs in Finally, so the fares come back even when the steps fail. Insert Select *
            ' relies on the same column order, which the Create above gives.
            Carril.Ejecutar("Delete From Tarifa")
            Carril.Ejecutar("Insert Into Tarifa Select * From TarifaRespaldoPrueba")
            Carril.Ejecutar("Drop Table TarifaRespaldoPrueba")
        End Try
    End Sub

    ''' <summary>Runs the steps while the lane's database refuses every update of Tarifa.</summary>
    Private Shared Sub ConActivacionFallida(pasos As Action)
        ' The trigger raises SQLSTATE 45000 before every row update, so any statement that updates
        ' Tarifa fails with "Sin activar". Inserts and deletes still run.
        Carril.Ejecutar("Create Trigger TarifaSinActivar Before Update On Tarifa For Each Row Signal SqlState '45000' Set Message_Text = 'Sin activar'")
        Try
            pasos()
        Finally
            ' Dropped in Finally; left in place, the trigger would make every later update of
            ' Tarifa fail.
            Carril.Ejecutar("Drop Trigger TarifaSinActivar")
        End Try
    End Sub

    ''' <summary>Answers the program's open-file dialog (Mono's file dialog) with the given file.</summary>
    Private Shared Sub ElegirArchivo(carril As Carril, ruta As String)
        carril.AlAbrir("DialogForm", Sub(f)
                                         ' The shown form keeps its FileDialog in the private
                                         ' "owner" field, which is read by reflection. The field
                                         ' names read below belong to the dialog implementation in
                                         ' use.
                                         Dim dialogo = f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
                                         ' Reads a private instance field of FileDialog, by name,
                                         ' from that dialog object.
                                         Dim campo = Function(nombre As String) GetType(FileDialog).GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialogo)
                                         ' The path typed into the file-name combo is returned as
                                         ' the chosen file when the open button is pressed.
                                         DirectCast(campo("fileNameComboBox"), ComboBox).Text = ruta
                                         DirectCast(campo("openSaveButton"), Button).PerformClick()
                                         ' The dialog's form is still shown when its button returns.
                                         If f.Visible Then f.Close()
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Writes a one-sheet workbook (sheet "Hoja1") as an .xlsx package: numbers as numbers, the
    ''' rest as text.
    ''' </summary>
    Private Shared Function CrearLibro(filas As Object()()) As String
        ' A unique name in the temp folder, so repeated runs do not collide; each caller deletes
        ' its file afterwards.
        Dim ruta = IO.Path.Combine(IO.Path.GetTempPath(), "configuracion" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim hoja As New Text.StringBuilder("<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>")
        For f = 0 To filas.Length - 1
            hoja.Append("<row r=""" & (f + 1) & """>")
            For c = 0 To filas(f).Length - 1
                ' The column letter is "A" plus the column index, so c = 0 gives "A" and c = 10
                ' gives "K". Only 26 columns fit, which covers the 11 of the fare sheet.
                Dim celda = ChrW(AscW("A"c) + c) & (f + 1)
                Dim valor = filas(f)(c)
                If TypeOf valor Is String Then
                    ' Strings are written as inline-string cells with XML special characters
                    ' escaped, so the package needs no shared-strings part.
                    hoja.Append("<c r=""" & celda & """ t=""inlineStr""><is><t>" & Security.SecurityElement.Escape(CStr(valor)) & "</t></is></c>")
                Else
                    ' Other values are written with the invariant culture, so 61.5 appears as
                    ' "61.5" even where the machine's culture uses a comma.
                    hoja.Append("<c r=""" & celda & """><v>" & Convert.ToString(valor, Globalization.CultureInfo.InvariantCulture) & "</v></c>")
                End If
            Next
            hoja.Append("</row>")
        Next
        hoja.Append("</sheetData></worksheet>")
        ' The smallest package a reader accepts: the content types, the root relationship to the
        ' workbook, the workbook naming its one sheet "Hoja1" under rId1, the relationship from
        ' rId1 to the sheet, and the sheet itself.
        Dim partes As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Hoja1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", hoja.ToString()}}
        ' The archive is disposed before the file stream, and disposing it writes the zip's
        ' central directory; the file is complete only after this block.
        Using archivo = IO.File.Create(ruta), paquete As New IO.Compression.ZipArchive(archivo, IO.Compression.ZipArchiveMode.Create)
            For Each parte In partes
                ' In create mode, a ZipArchive allows only one open entry at a time, so each
                ' writer is closed before the next entry is created.
                Using escritor As New IO.StreamWriter(paquete.CreateEntry(parte.Key).Open())
                    ' Every part gets an XML declaration in front. The writer's default encoding
                    ' is UTF-8 without a byte-order mark, which matches that declaration.
                    escritor.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & parte.Value)
                End Using
            Next
        End Using
        Return ruta
    End Function

    ''' <summary>The fare screen's remote update dialog, opened from the menu as the supervisor does.</summary>
    Private Shared Sub AbrirActualizacionRemota(carril As Carril, pasos As Action(Of frmActualizacionRemoto))
        ' Closing the dialog after the steps lets the fare screen's button click return.
        carril.AlAbrir("frmActualizacionRemoto", Sub(f)
                                                     pasos(DirectCast(f, frmActualizacionRemoto))
                                                     f.Close()
                                                 End Sub)
        ' The fare screen opens the remote dialog from its button and is then closed, so the
        ' menu's Salir can run.
        carril.AlAbrir("frmTarifa", Sub(f)
                                        Dim tarifa = DirectCast(f, frmTarifa)
                                        tarifa.btnActualizacionRemoto.PerformClick()
                                        tarifa.btnClose.PerformClick()
                                    End Sub)
        AbrirMenu(carril, Sub(menu) menu.btnTarifa.PerformClick())
    End Sub

    <Fact>
    Public Sub TarifaRemotaActivaLaUltimaVigenciaDelServidor()
        ConTarifasRespaldadas(
            Sub()
                ' The server table gets one active T01A fare at 40, plus two inactive fares of a
                ' later period: T01A at 55 and T02C at 95.
                Carril.Ejecutar("Delete From peaje_remoto.tarifa")
                Carril.Ejecutar("Insert Into peaje_remoto.tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo) Values " &
                                "(1, 1, 'NOR', 'T01A', 40, '2019-01-01', '2099-12-31', 20, 30, '2019-01-01', 1), " &
                                "(1, 1, 'NOR', 'T01A', 55, '2031-01-01', '2099-12-31', 21, 37.50, '2030-12-01', 0), " &
                                "(1, 1, 'NOR', 'T02C', 95, '2031-01-01', '2099-12-31', 21, 31, '2030-12-01', 0)")
                ' A row left inactive by a load that stopped midway is not activated with the new ones.
                Dim restoInactivo = Sub() Carril.Ejecutar("Insert Into Tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, Activo) Values (1, 1, 'NOR', 'T07X', 99, '2031-01-01', '2099-12-31', 0)")
                ' The leftover row is added here before the first load, and again before the
                ' auditor sync, so both paths meet it.
                restoInactivo()
                Try
                    Using carril As New Carril()
                        ' EnlazarServidorPlaza links this lane to the plaza server before any
                        ' remote load.
                        EnlazarServidorPlaza(carril)
                        Dim estatus As String = ""
                        ' One remote load: select the second tab, press the update button, then
                        ' copy the status text.
                        Dim cargar = Sub() AbrirActualizacionRemota(carril, Sub(actualizacion)
                                                                                actualizacion.TabControl1.SelectedTab = actualizacion.TabPage2
                                                                                actualizacion.bntActualizarRemoto.PerformClick()
                                                                                estatus = actualizacion.txtEstatus2.Text
                                                                            End Sub)
                        ' When the new fares can't be activated, the old ones stay active.
                        Dim activas = Function() Carril.Ejecutar("Select VehiculoID, Importe From Tarifa Where Activo=1 Order By VehiculoID").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDec(r(1)).ToString("0")).ToArray()
                        Dim vigentes = activas()
                        ' With Tarifa updates refused, neither the screen's load nor the auditor's
                        ' sync changes the active fares. The sync, called by name, returns 5 in
                        ' this case.
                        ConActivacionFallida(Sub()
                                                 cargar()
                                                 Assert.NotEqual("Se realizaron los cambios satisfactoriamente", estatus)
                                                 Assert.Equal(vigentes, activas())
                                                 Assert.Equal(5S, carril.Llamar("ActualizarTarifaRemotoAuditor"))
                                                 Assert.Equal(vigentes, activas())
                                             End Sub)
                        ' Without the trigger, the same load succeeds.
                        cargar()
                        Assert.Equal("Se realizaron los cambios satisfactoriamente", estatus)
                        ' The query has no filter, so the table holds exactly the two new fares,
                        ' both active. The previous fares and the leftover T07X row are gone.
                        Dim filas = Carril.Ejecutar("Select TipoPagoID, VehiculoID, Importe, ImporteEjePesado, FechaInicio, Activo From Tarifa Order By VehiculoID")
                        ' The heavy axle is checked to two decimals (37.50), proving the fraction
                        ' is carried over from the server.
                        Assert.Equal({"T01A 55 37.50 True", "T02C 95 31.00 True"}, filas.Rows.Cast(Of DataRow).Select(Function(r) r("VehiculoID") & " " & CDec(r("Importe")).ToString("0") & " " & CDec(r("ImporteEjePesado")).ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " " & CBool(r("Activo"))))
                        Assert.All(filas.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(#1/1/2031#, CDate(r("FechaInicio"))))
                        ' The auditor's sync takes the server's newest active fares.
                        restoInactivo()
                        ' The sync returns 1 here and leaves one row, the server's active T01A at
                        ' 40. The whole table is replaced, including the leftover row inserted
                        ' just before.
                        Assert.Equal(1S, carril.Llamar("ActualizarTarifaRemotoAuditor"))
                        Assert.Equal({"T01A 40"}, Carril.Ejecutar("Select VehiculoID, Importe From Tarifa Where Activo=1").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDec(r(1)).ToString("0")))
                        Assert.Equal(1, CInt(Carril.Ejecutar("Select Count(*) From Tarifa").Rows(0)(0)))
                    End Using
                Finally
                    ' Only the server table is cleared here; the lane's fares come back from the
                    ' backup.
                    Carril.Ejecutar("Delete From peaje_remoto.tarifa")
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub TarifaRemotaSinServidorNoTocaLasTarifas()
        ' On a lane the plaza server's fields are stored encrypted; this installation decodes none.
        Carril.Ejecutar("Update Dispositivo Set IPInterna='Q2lmcmFkbw==' Where Marca='MYSQL'")
        Try
            ' The number of active fares before the attempt, compared again after the refused
            ' load.
            Dim antes = Carril.Ejecutar("Select Count(*) From Tarifa Where Activo=1").Rows(0)(0)
            Using carril As New Carril()
                ' At start-up the lane reports that the server is not linked.
                Avisado(carril, "frmAviso: Servidor no enlazado.")
                Dim estatus As String = ""
                AbrirActualizacionRemota(carril, Sub(actualizacion)
                                                     actualizacion.TabControl1.SelectedTab = actualizacion.TabPage2
                                                     actualizacion.bntActualizarRemoto.PerformClick()
                                                     estatus = actualizacion.txtEstatus2.Text
                                                 End Sub)
                Assert.NotEqual("Se realizaron los cambios satisfactoriamente", estatus)
                ' Without the server, no fare is activated or removed.
                Assert.Equal(antes, Carril.Ejecutar("Select Count(*) From Tarifa Where Activo=1").Rows(0)(0))
            End Using
        Finally
            ' Writes the address column back in Finally, so later tests see the same device row.
            Carril.Ejecutar("Update Dispositivo Set IPInterna='' Where Marca='MYSQL'")
        End Try
    End Sub

    <Fact>
    Public Sub TarifaDesdeExcelReemplazaLaVigente()
        ' The header row names the Tarifa columns in table order.
        Dim encabezado = New Object() {"CasetaID", "TramoID", "TipoPagoID", "VehiculoID", "Importe", "FechaInicio", "FechaFin", "ImporteEjeLigero", "ImporteEjePesado", "FechaCarga", "Activo"}
        ' This first data row is shared by all three workbooks, so only the second row differs
        ' between them. Its Activo is 0.
        Dim auto = New Object() {1, 1, "NOR", "T01A", 61.5, "2032-01-01 00:00:00", "2099-12-31 23:59:59", 26, 42.5, "2031-12-01 00:00:00", 0}
        Dim libro = CrearLibro({encabezado, auto, New Object() {1, 1, "NOR", "T09C", 181, "2032-01-01 00:00:00", "2099-12-31 23:59:59", 26, 36, "2031-12-01 00:00:00", 0}})
        ' A workbook with a row that can't be stored leaves the active fares as they are.
        Dim fallido = CrearLibro({encabezado, auto, New Object() {1, 1, "NOR", "T09C-SIN-CLASE", 181, "2032-01-01 00:00:00", "2099-12-31 23:59:59", 26, 36, "2031-12-01 00:00:00", 0}})
        ' So does one with an amount that is not a number: nothing is left to export.
        Dim sinImporte = CrearLibro({encabezado, auto, New Object() {1, 1, "NOR", "T09C", "N/A", "2032-01-01 00:00:00", "2099-12-31 23:59:59", 26, 36, "2031-12-01 00:00:00", 0}})
        Try
            ConTarifasRespaldadas(
                Sub()
                    Dim activas = Function() Carril.Ejecutar("Select VehiculoID, FechaInicio From Tarifa Where Activo=1 Order By VehiculoID, FechaInicio").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDate(r(1)).ToString("yyyy-MM-dd")).ToArray()
                    Dim vigentes = activas()
                    Using carril As New Carril()
                        Dim filasLeidas As Integer
                        ' One load through the remote dialog. btnArchivo reads the chosen workbook
                        ' into _dataSetTarifa, the number of rows read is kept, and
                        ' btnExportarLocal stores them. The status text is returned.
                        Dim cargar = Function(archivo As String) As String
                                         Dim estatus As String = ""
                                         ElegirArchivo(carril, archivo)
                                         AbrirActualizacionRemota(carril, Sub(actualizacion)
                                                                              actualizacion.btnArchivo.PerformClick()
                                                                              filasLeidas = actualizacion._dataSetTarifa.Tables(0).Rows.Count
                                                                              actualizacion.btnExportarLocal.PerformClick()
                                                                              estatus = actualizacion.txtEst.Text
                                                                          End Sub)
                                         Return estatus
                                     End Function
                        ' A class the table cannot store makes the export fail, and the active
                        ' fares stay as they were.
                        Assert.NotEqual("Se realizaron los cambios satisfactoriamente", cargar(fallido))
                        Assert.Equal(vigentes, activas())
                        Assert.NotEqual("Se realizaron los cambios satisfactoriamente", cargar(sinImporte))
                        ' No row at all is read from the workbook with a text amount, not even its
                        ' valid first row.
                        Assert.Equal(0, filasLeidas)
                        Assert.Equal(vigentes, activas())
                        ' When the trigger refuses activation, the load reports failure and the
                        ' active fares stay.
                        ConActivacionFallida(Sub() Assert.NotEqual("Se realizaron los cambios satisfactoriamente", cargar(libro)))
                        Assert.Equal(vigentes, activas())
                        Assert.Equal("Se realizaron los cambios satisfactoriamente", cargar(libro))
                        Assert.Equal(2, filasLeidas)
                        Dim filas = Carril.Ejecutar("Select VehiculoID, Importe, ImporteEjeLigero, ImporteEjePesado, FechaInicio, Activo From Tarifa Order By VehiculoID")
                        ' Both workbook rows are stored and active, although the sheet gives
                        ' Activo 0, and no other row remains in the table.
                        Assert.Equal({"T01A 61.50 26.00 42.50 True", "T09C 181.00 26.00 36.00 True"}, filas.Rows.Cast(Of DataRow).Select(Function(r) r("VehiculoID") & " " & String.Join(" ", {"Importe", "ImporteEjeLigero", "ImporteEjePesado"}.Select(Function(c) CDec(r(c)).ToString("0.00", Globalization.CultureInfo.InvariantCulture))) & " " & CBool(r("Activo"))))
                    End Using
                End Sub)
        Finally
            ' The temp workbooks are deleted whatever the outcome.
            IO.File.Delete(libro)
            IO.File.Delete(fallido)
            IO.File.Delete(sinImporte)
        End Try
    End Sub

    <Fact>
    Public Sub TarifaDesdeScriptDeBitacoraReemplazaLaTabla()
        ' A unique temp file holding two Insert statements for a new NOR period, each ending in a
        ' semicolon and CRLF.
        Dim script = IO.Path.Combine(IO.Path.GetTempPath(), "tarifa" & Guid.NewGuid().ToString("N") & ".sql")
        IO.File.WriteAllText(script, "Insert Into Tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo, Enproceso, MEE) Values " &
                                     "(1, 1, 'NOR', 'T01A', 70, '2033-01-01 00:00:00', '2099-12-31 23:59:59', 25, 35, '2032-12-01 00:00:00', 1, 0, 0);" & vbCrLf &
                                     "Insert Into Tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo, Enproceso, MEE) Values " &
                                     "(1, 1, 'NOR', 'T02B', 120, '2033-01-01 00:00:00', '2099-12-31 23:59:59', 25, 35, '2032-12-01 00:00:00', 1, 0, 0);" & vbCrLf)
        Try
            ConTarifasRespaldadas(
                Sub()
                    Using carril As New Carril()
                        Dim texto As String = ""
                        ' Counts all fare rows, to show that the failed import changed nothing.
                        Dim vigentes = Function() Carril.Ejecutar("Select Count(*) From Tarifa").Rows(0)(0)
                        Dim antes = vigentes()
                        Dim tras As Object = Nothing
                        ' Answers the file dialog that btnBuscarTarifa opens.
                        ElegirArchivo(carril, script)
                        carril.AlAbrir("frmBitacoraEventos", Sub(f)
                                                                 Dim bitacora = DirectCast(f, frmBitacoraEventos)
                                                                 bitacora.TabControl1.SelectedTab = bitacora.TabImportarTarifas
                                                                 ' A script that fails midway leaves the fares as they were.
                                                                 bitacora.RichTextTarifa.Text = IO.File.ReadAllText(script) & "Insert Into Tarifa (Clase) Values ('X');"
                                                                 ' The script together with the bad insert fails as a
                                                                 ' whole; the count is taken straight after.
                                                                 bitacora.btnImportarTarifa.PerformClick()
                                                                 tras = vigentes()
                                                                 ' Loads the script file into the text box, replacing
                                                                 ' the text that failed.
                                                                 bitacora.btnBuscarTarifa.PerformClick()
                                                                 texto = bitacora.RichTextTarifa.Text
                                                                 ' The same two inserts, now alone, succeed.
                                                                 bitacora.btnImportarTarifa.PerformClick()
                                                                 f.Close()
                                                             End Sub)
                        AbrirMenu(carril, Sub(menu) menu.btnBitacora.PerformClick())
                        ' The box held the file's text unchanged.
                        Assert.Equal(IO.File.ReadAllText(script), texto)
                        Avisado(carril, "MessageBoxForm: Falla al insertar tabla tarifas.")
                        Assert.Equal(antes, tras)
                        Avisado(carril, "MessageBoxForm: Tarifas Actualizados con éxito.")
                        ' Only the script's two rows remain, so the import replaces the table
                        ' rather than adding to it.
                        Dim filas = Carril.Ejecutar("Select VehiculoID, Importe From Tarifa Order By VehiculoID")
                        Assert.Equal({"T01A 70", "T02B 120"}, filas.Rows.Cast(Of DataRow).Select(Function(r) r("VehiculoID") & " " & CDec(r("Importe")).ToString("0")))
                    End Using
                End Sub)
        Finally
            IO.File.Delete(script)
        End Try
    End Sub

#End Region

#Region "Usuarios"

    <Fact>
    Public Sub UsuarioNuevoYEditadoQuedanEnLaBitacora()
        Using carril As New Carril()
            ' The same log high-water mark as in the menu test, so only this test's log rows are
            ' seen.
            Dim bitacora = CInt(Carril.Ejecutar("Select IsNull(Max(BitacoraID),0) From Bitacora").Rows(0)(0))
            Dim estatus As New List(Of String)
            carril.AlAbrir("frmUsuario", Sub(f)
                                             Dim usuario = DirectCast(f, frmUsuario)
                                             usuario.btnNuevo.PerformClick()
                                             ' A new user, 3001, of type 5 with password 5555.
                                             usuario.txtUsuarioID.Text = "3001"
                                             usuario.txtNombre.Text = "MARIA"
                                             usuario.txtPaterno.Text = "CAJERA"
                                             usuario.txtMaterno.Text = "DOS"
                                             usuario.txtPassword.Text = "5555"
                                             usuario.cboTipoUsuario.SelectedValue = 5
                                             usuario.btnGuardar.PerformClick()
                                             estatus.Add(usuario.txtEstatus.Text)
                                             ' Picking the new user from the list edits it; its ID stays locked.
                                             Dim fila = usuario.dgvLista.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("UsuarioID").Value) = 3001)
                                             ' Clicking the Nombre cell of the new user's row
                                             ' loads that user for editing.
                                             PulsarCelda(usuario, usuario.dgvLista, "dgvLista_CellClick", fila.Index, "Nombre")
                                             ' The ID box is disabled while editing, and the
                                             ' stored password is shown.
                                             estatus.Add(usuario.txtUsuarioID.Enabled & " " & usuario.txtPassword.Text)
                                             usuario.txtNombre.Text = "MARIANA"
                                             ' The status is set through the combo's text.
                                             usuario.cboActivo.Text = "Baja"
                                             usuario.btnGuardar.PerformClick()
                                             estatus.Add(usuario.txtEstatus.Text)
                                             usuario.btnClose.PerformClick()
                                         End Sub)
            Try
                AbrirMenu(carril, Sub(menu) menu.btnUsuario.PerformClick())
                Assert.Equal({"Proceso con éxito.", "False 5555", "Proceso con éxito."}, estatus)
                Dim fila = Carril.Ejecutar("Select Nombre, Password, UsuarioTipoID, Activo, CasetaID From Usuario Where UsuarioID=3001").Rows.Cast(Of DataRow).Single()
                ' The stored row holds the edited name, the password, type 5, the status text
                ' "Baja" and CasetaID 1, which the screen never set.
                Assert.Equal("MARIANA 5555 5 Baja 1", String.Join(" ", fila.ItemArray))
                Dim registros = Carril.Ejecutar("Select UsuarioID, Descripcion From Bitacora Where MovimientoID=5 And BitacoraID>" & bitacora & " Order By BitacoraID")
                ' Supervisor 2001 logs movement 5 for both saves: "Alta" and then "Edició", each
                ' with the user's ID, the type name CAJERO and the status.
                Assert.Equal({"2001 Alta 3001 CAJERO Activo", "2001 Edició 3001 CAJERO Baja"}, registros.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
            Finally
                ' Deletes the user whichever step failed.
                Carril.Ejecutar("Delete From Usuario Where UsuarioID=3001")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UsuarioConCamposVaciosNoSeGuarda()
        Using carril As New Carril()
            Dim estatus As String = ""
            carril.AlAbrir("frmUsuario", Sub(f)
                                             Dim usuario = DirectCast(f, frmUsuario)
                                             ' Password and type are left empty, so the save is
                                             ' refused and no row is written.
                                             usuario.btnNuevo.PerformClick()
                                             usuario.txtUsuarioID.Text = "3002"
                                             usuario.txtNombre.Text = "PEDRO"
                                             usuario.txtPaterno.Text = "SIN"
                                             usuario.txtMaterno.Text = "CLAVE"
                                             usuario.btnGuardar.PerformClick()
                                             estatus = usuario.txtEstatus.Text
                                             usuario.btnClose.PerformClick()
                                         End Sub)
            AbrirMenu(carril, Sub(menu) menu.btnUsuario.PerformClick())
            Assert.Equal("Campos vaciós.", estatus)
            Assert.Equal(0, Carril.Ejecutar("Select * From Usuario Where UsuarioID=3002").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub UsuariosDesdeExcelSeAgreganLosQueFaltan()
        ' Holds one new user, and one row with the ID of the seed's user 2001 but other data.
        Dim libro = CrearLibro({
            New Object() {"UsuarioID", "Nombre", "ApellidoPaterno", "ApellidoMaterno", "Password", "UsuarioTipoID", "Activo", "Fecha", "CasetaID"},
            New Object() {3003, "ROSA", "CAJERA", "TRES", "7777", 5, "Activo", "2026-01-15", 1},
            New Object() {2001, "LUIS", "OTRO", "NOMBRE", "0000", 3, "Activo", "2026-01-15", 1}})
        Try
            Using carril As New Carril()
                Dim estatus As String = ""
                ElegirArchivo(carril, libro)
                ' The import dialog reads the workbook, exports it to the lane and keeps its
                ' status text.
                carril.AlAbrir("frmActualizacionRemotoUsuarios", Sub(f)
                                                                     Dim importacion = DirectCast(f, frmActualizacionRemotoUsuarios)
                                                                     importacion.btnArchivo.PerformClick()
                                                                     importacion.btnExportarLocal.PerformClick()
                                                                     estatus = importacion.txtEstatus.Text
                                                                     f.Close()
                                                                 End Sub)
                ' frmUsuario's Importar button opens the import dialog.
                carril.AlAbrir("frmUsuario", Sub(f)
                                                 Dim usuario = DirectCast(f, frmUsuario)
                                                 usuario.btnImportar.PerformClick()
                                                 usuario.btnClose.PerformClick()
                                             End Sub)
                AbrirMenu(carril, Sub(menu) menu.btnUsuario.PerformClick())
                Assert.Equal("Se realizaron los cambios satisfactoriamente", estatus)
                Dim nuevo = Carril.Ejecutar("Select Nombre, Password, UsuarioTipoID, Activo, Fecha From Usuario Where UsuarioID=3003").Rows.Cast(Of DataRow).Single()
                Assert.Equal("ROSA 7777 5 Activo", String.Join(" ", nuevo.ItemArray.Take(4)))
                ' The sheet's Fecha text is stored as a date.
                Assert.Equal(#1/15/2026#, CDate(nuevo("Fecha")))
                ' A user already on the lane is left as it is.
                Assert.Equal("LUIS 4321", String.Join(" ", Carril.Ejecutar("Select Nombre, Password From Usuario Where UsuarioID=2001").Rows.Cast(Of DataRow).Single().ItemArray))
            End Using
        Finally
            ' Removes the imported user and the workbook whatever happened.
            Carril.Ejecutar("Delete From Usuario Where UsuarioID=3003")
            IO.File.Delete(libro)
        End Try
    End Sub

#End Region

#Region "Datos del carril"

    <Fact>
    Public Sub DatosCarrilSeGuardanYElCarrilRecargaElCobroTLP()
        Using carril As New Carril()
            Dim estatus As String = ""
            carril.AlAbrir("frmDatosCarril", Sub(f)
                                                 Dim datos = DirectCast(f, frmDatosCarril)
                                                 ' Selects the first lane row and raises the grid's
                                                 ' click handler, which loads that row into the
                                                 ' fields.
                                                 datos.dgvLista.CurrentCell = datos.dgvLista.Rows(0).Cells("CarrilID")
                                                 Manejar(datos, "dgvLista_Click")
                                                 datos.txtPlaza.Text = "Plaza Norte"
                                                 datos.txtTipoTXT.Text = "B"
                                                 ' The operation is set by its text, and the
                                                 ' automatic TLP charge by the combo's first entry.
                                                 datos.cboOperacion.Text = "EMERGENTE"
                                                 datos.cboTlpCobroAutomatico.SelectedIndex = 0
                                                 datos.btnGuardar.PerformClick()
                                                 estatus = datos.txtEstatus.Text
                                             End Sub)
            Try
                AbrirMenu(carril, Sub(menu) menu.btnCarril.PerformClick())
                Assert.Equal("Proceso con éxito.", estatus)
                Dim fila = Carril.Ejecutar("Select Plaza, TipoTXT, Operacion, OperacionID, TLPCobroAutomatico, Cuerpo, CasetaID From Carril Where CarrilID=1").Rows(0)
                ' The saved row: EMERGENTE with OperacionID 3, the TLP flag 1 from the first combo
                ' entry, and Cuerpo and CasetaID unchanged.
                Assert.Equal("Plaza Norte B EMERGENTE 3 1 A 1", String.Join(" ", fila.ItemArray))
                ' Back on the lane, the gateway reloads the automatic TLP charge from the saved row.
                Assert.NotEqual(0, DirectCast(carril.Campo("_sesion"), Sesion).TLPCobroAutomatico)
                Assert.Contains("frmAviso: Los cambios realizados, serán aplicados después de realizar el corte del turno actual", carril.Avisos)
            Finally
                ' Writes back the lane values the test changed.
                Carril.Ejecutar("Update Carril Set Plaza='Plaza Uno', TipoTXT='', Operacion='NORMAL', OperacionID=1, TLPCobroAutomatico=0 Where CarrilID=1")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DatosCarrilSinTipoTXTNoSeGuardan()
        Using carril As New Carril()
            Dim estatus As String = ""
            carril.AlAbrir("frmDatosCarril", Sub(f)
                                                 Dim datos = DirectCast(f, frmDatosCarril)
                                                 datos.dgvLista.CurrentCell = datos.dgvLista.Rows(0).Cells("CarrilID")
                                                 Manejar(datos, "dgvLista_Click")
                                                 datos.txtPlaza.Text = "Plaza Sur"
                                                 datos.txtTipoTXT.Text = ""
                                                 ' An empty TXT type refuses the save, so the plaza
                                                 ' keeps the seed's value.
                                                 datos.btnGuardar.PerformClick()
                                                 estatus = datos.txtEstatus.Text
                                                 datos.btnClose.PerformClick()
                                             End Sub)
            AbrirMenu(carril, Sub(menu) menu.btnCarril.PerformClick())
            Assert.Equal("Campo tipo TipoTXT está vació.", estatus)
            Assert.Equal("Plaza Uno", Carril.Ejecutar("Select Plaza From Carril Where CarrilID=1").Rows(0)(0))
            ' The shared screen, built with the lane's session, lists the same lane.
            Using compartida = frmDatosCarril.Instancia(DirectCast(carril.Campo("_sesion"), Negocio.Entidades.Sesion))
                compartida.Show()
                Assert.Equal("1", CStr(compartida.dgvLista.Rows(0).Cells("CarrilID").Value))
            End Using
        End Using
    End Sub

#End Region

#Region "Folios"

    <Fact>
    Public Sub FolioSeInicializaParaElModoElegido()
        ' Every folio row except operation 3's, as text, to prove that the edit touched only that
        ' row.
        Dim otros = Function() Carril.Ejecutar("Select OperacionID, Folio, Secuencial, Sentido From Folio Where OperacionID<>3 Order By OperacionID").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToList()
        Dim antes = otros()
        Using carril As New Carril()
            Dim estatus As New List(Of String)
            carril.AlAbrir("frmFolio", Sub(f)
                                           Dim folio = DirectCast(f, frmFolio)
                                           ' The grid lists the operations ANTICIPADO and
                                           ' EMERGENTE, in that order.
                                           estatus.Add(String.Join(",", folio.dgvLista.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Operacion").Value)))
                                           Dim fila = folio.dgvLista.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Operacion").Value) = "EMERGENTE")
                                           ' Selecting a Folio cell of the EMERGENTE row and
                                           ' raising the grid's click handler loads that row for
                                           ' editing.
                                           folio.dgvLista.CurrentCell = fila.Cells("Folio")
                                           Manejar(folio, "dgvLista_Click")
                                           folio.txtFolio.Text = "5000"
                                           folio.txtSecuencial.Text = "120"
                                           folio.btnGuardar.PerformClick()
                                           estatus.Add(folio.txtEstatus.Text)
                                           ' A folio with an empty field is refused.
                                           folio.txtFolio.Text = ""
                                           folio.btnGuardar.PerformClick()
                                           folio.btnClose.PerformClick()
                                       End Sub)
            Try
                AbrirMenu(carril, Sub(menu) menu.btnFolios.PerformClick())
                Assert.Equal({"ANTICIPADO,EMERGENTE", "Alta con Éxito."}, estatus)
                Avisado(carril, "MessageBoxForm: Campo Folio está vacío.")
                Dim folio = Carril.Ejecutar("Select Folio, Secuencial, Sentido From Folio Where OperacionID=3").Rows(0)
                ' Folio 5000 and sequential 120 are stored for operation 3, with sense A.
                Assert.Equal("5000 120 A", String.Join(" ", folio.ItemArray))
                Assert.Equal(antes, otros())
            Finally
                ' Resets operation 3's folio and sequential to 0.
                Carril.Ejecutar("Update Folio Set Folio=0, Secuencial=0 Where OperacionID=3")
            End Try
        End Using
    End Sub

#End Region

#Region "Tira de carril"

    <Fact>
    Public Sub TiraDeTurnoPasadoSeGeneraYVaALaImpresora()
        ' The tape is printed by lanes that operate ANTICIPADO, EMERGENTE or MODAL.
        Carril.Ejecutar("Update Carril Set Operacion='EMERGENTE', OperacionID=3")
        ' A second cashier, 1002, who is not the one logged in.
        Carril.Ejecutar("Insert Into Usuario (UsuarioID, CasetaID, Nombre, ApellidoPaterno, ApellidoMaterno, Password, UsuarioTipoID, Activo) Values (1002, 1, 'BRUNO', 'MEDINA', 'DOS', '5678', 5, 'Activo')")
        Dim turno As Integer
        Try
            Using carril As New Carril()
                ' The shift before this one, as a cut closes it, of another cashier.
                turno = CInt(Carril.Ejecutar("Select Max(DetalleTurnoID) From DetalleTurno Where Cerrado=1").Rows(0)(0))
                ' The latest closed shift is rewritten as shift 2 of user 1002, from 14:00:00 to
                ' 21:59:59 on its operation date. The times are stored as six-digit text.
                Carril.Ejecutar("Update DetalleTurno Set TurnoID=2, UsuarioID=1002, HoraInicio='140000', FechaFin=FechaOperacion, HoraFin='215959' Where DetalleTurnoID=" & turno)
                Dim bitacora = CInt(Carril.Ejecutar("Select IsNull(Max(BitacoraID),0) From Bitacora").Rows(0)(0))
                Dim filas As Integer
                carril.AlAbrir("frmTira", Sub(f)
                                              Dim tira = DirectCast(f, frmTira)
                                              ' The rows of the shift list, expected to number
                                              ' between 1 and 7.
                                              filas = tira.dgvLista.Rows.Count
                                              Dim fila = tira.dgvLista.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("ID").Value) = turno)
                                              ' The "btn" cell of the chosen shift's row generates
                                              ' that shift's tape.
                                              PulsarCelda(tira, tira.dgvLista, "dgvLista_CellClick", fila.Index, "btn")
                                              tira.btnClose.PerformClick()
                                          End Sub)
                AbrirMenu(carril, Sub(menu) menu.btnTiraCarril.PerformClick())
                Assert.InRange(filas, 1, 7)
                ' The printer port is not open on this machine: the tape stops at the printer.
                Avisado(carril, "MessageBoxForm: Impresora apagada, Favor de revisarlo")
                Dim registros = Carril.Ejecutar("Select MovimientoID, Descripcion From Bitacora Where MovimientoID In (13,19) And BitacoraID>" & bitacora & " Order By BitacoraID")
                ' Both generating (13) and printing (19) are logged, although the printer was off.
                Assert.Equal({"13 Genera tira carril", "19 Imprime Tira carril"}, registros.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
                ' The report was of the chosen shift.
                Dim sesion = DirectCast(carril.Campo("_sesion"), Sesion)
                ' The session now carries the chosen shift, its cashier, its hours and the report
                ' type "tira".
                Assert.Equal("2 1002 14:00:00 21:59:59 tira", String.Join(" ", sesion.TurnoID, sesion.UsuarioID, sesion.HoraInicio, sesion.HoraFin, sesion.TipoReporte))
                ' The tape it printed names that shift's cashier, not the one logged in.
                Assert.Contains(vbCrLf & "CR: 1002 BRUNO MEDINA" & vbCrLf, New Negocio.OperacionCarril(sesion).GenerarArqueo())
            End Using
        Finally
            Carril.Ejecutar("Delete From Usuario Where UsuarioID=1002")
            Carril.Ejecutar("Update Carril Set Operacion='NORMAL', OperacionID=1")
            ' Clears the shift's end again, reopening the shift.
            Carril.Ejecutar("Update DetalleTurno Set FechaFin=Null, HoraFin='' Where DetalleTurnoID=" & turno)
        End Try
    End Sub

#End Region

#Region "Bitácora de eventos"

    ''' <summary>A crossing of the lane's log, marked by its folio.</summary>
    Private Shared Sub RegistrarCruce(folio As Integer, secuencial As Integer)
        ' Inserts a crossing on an old date with payment type "ZZZ", vehicle T07 of class C and
        ' amount 150. The folio and sequence come from the caller, and the tests use folios above
        ' 987650 to find their own rows.
        Carril.Ejecutar("Insert Into Aforo (CasetaID, CarrilID, Cuerpo, TurnoID, TramoID, OperacionID, FechaOperacion, HoraEvento, Secuencial, Folio, PagoID, VehiculoID_CR, TipoVehiculo_CR, Importe_CR, ImporteEE_CR, Fecha, Cancelado) " &
                        "Values (1, 1, 'A', 1, 1, 1, '2001-02-03', '10:00:00', " & secuencial & ", " & folio & ", 'ZZZ', 'T07', 'C', 150, 0, '2001-02-03 10:00:00', 0)")
    End Sub

    <Fact>
    Public Sub BitacoraMuestraLosCrucesYImprimeElResumen()
        ' Two crossings of 150 each make a summary row of 2 crossings and 300.00.
        RegistrarCruce(987651, 76541)
        RegistrarCruce(987652, 76542)
        Try
            Using carril As New Carril()
                Dim eventos As New List(Of String)
                Dim reportes As New List(Of String)
                carril.AlAbrir("Reporte", Sub(f)
                                              ' Keeps the text of each report window's first child
                                              ' control, which lists the parameters one per line,
                                              ' and closes the window.
                                              reportes.Add(DirectCast(f, Reporte).crviewer.Controls(0).Text)
                                              f.Close()
                                          End Sub)
                carril.AlAbrir("frmBitacoraEventos", Sub(f)
                                                         Dim bitacora = DirectCast(f, frmBitacoraEventos)
                                                         ' Only folios above 987650 are kept, so seed
                                                         ' crossings are not counted.
                                                         Dim folios = Function() String.Join(",", bitacora.dvgAforo.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Folio").Value).Where(Function(v) CInt(v) > 987650))
                                                         eventos.Add(folios())
                                                         ' The search box finds a crossing by its sequence number.
                                                         bitacora.txtBusquedaID.Text = "76542"
                                                         ' The search leaves one row, and the total-rows
                                                         ' label reads "1".
                                                         eventos.Add(folios() & " " & bitacora.lblTotalFilasAforo.Text)
                                                         bitacora.TabControl1.SelectedTab = bitacora.TabPage2
                                                         ' On the second tab, takes the summary row whose
                                                         ' sixth column holds "ZZZ"; its seventh and tenth
                                                         ' cells give the count and the amount.
                                                         Dim resumen = bitacora.dgvPago.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(5).Value) = "ZZZ")
                                                         eventos.Add(resumen.Cells(6).Value & " " & resumen.Cells(9).Value)
                                                         ' The row's Imprimir cell opens the first report.
                                                         PulsarCelda(bitacora, bitacora.dgvPago, "dgvPago_CellMouseClick", resumen.Index, "Imprimir")
                                                         ' The incidents report of the summary's period, in the viewer window again
                                                         ' (a fresh one: the same window shown again at once would not be answered again).
                                                         Global.Peaje.My.MyProject.Forms.Reporte = Nothing
                                                         ' The incidents report opens in a second viewer
                                                         ' window.
                                                         Manejar(bitacora, "PictureImprimir_Click")
                                                         f.Close()
                                                     End Sub)
                AbrirMenu(carril, Sub(menu) menu.btnBitacora.PerformClick())
                Assert.Equal({"987651,987652", "987652 1", "2 300.00"}, eventos)
                Assert.Equal(2, reportes.Count)
                ' The summary report's parameters carry the vehicle with its class, the total and
                ' the payment type.
                Assert.Contains("@ptVehiculo: T07C", reportes(0))
                Assert.Contains("@ptImporte: 300.00", reportes(0))
                Assert.Contains("@ptTipoPago: ZZZ", reportes(0))
                ' The incidents report has only a start and an end parameter, here both the
                ' zero-date text.
                Assert.Equal("@ptFechaInicio: 0000-00-00 00:00:00" & vbCrLf & "@ptFechaFin: 0000-00-00 00:00:00", reportes(1))
            End Using
        Finally
            ' Removes both crossings whatever failed.
            Carril.Ejecutar("Delete From Aforo Where Folio In (987651, 987652)")
        End Try
    End Sub

    <Fact>
    Public Sub BitacoraExportaLosCrucesEnBase64()
        RegistrarCruce(987653, 76543)
        ' A fresh temp folder as the export destination, deleted with its contents in Finally.
        Dim destino = IO.Path.Combine(IO.Path.GetTempPath(), "unidad" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(destino)
        Try
            Using carril As New Carril()
                carril.AlAbrir("frmBitacoraEventos", Sub(f)
                                                         Dim bitacora = DirectCast(f, frmBitacoraEventos)
                                                         ' The search narrows the grid to this crossing
                                                         ' before the export.
                                                         bitacora.txtBusquedaID.Text = "76543"
                                                         bitacora.cboRuta.Text = destino
                                                         bitacora.btnExportar.PerformClick()
                                                         f.Close()
                                                     End Sub)
                AbrirMenu(carril, Sub(menu) menu.btnBitacora.PerformClick())
                Avisado(carril, "MessageBoxForm: Proceso con éxito")
                ' Exactly one export file named DatosAforo*.txt.
                Dim archivo = IO.Directory.GetFiles(destino, "DatosAforo*.txt").Single()
                ' The file holds one line, Base64 of UTF-8 text, which is decoded for the checks
                ' below.
                Dim linea = Text.Encoding.UTF8.GetString(Convert.FromBase64String(IO.File.ReadAllLines(archivo).Single()))
                ' The line starts with the row's Consecutivo, then CasetaID, CarrilID, Cuerpo and
                ' TurnoID, separated by pipes.
                Assert.StartsWith(Carril.Ejecutar("Select Consecutivo From Aforo Where Folio=987653").Rows(0)(0) & "|1|1|A|1|", linea)
                ' Further along come the sequence, folio, payment type, vehicle and class.
                Assert.Contains("|76543|987653|ZZZ|T07|C|", linea)
            End Using
        Finally
            Carril.Ejecutar("Delete From Aforo Where Folio=987653")
            IO.Directory.Delete(destino, True)
        End Try
    End Sub

    <Fact>
    Public Sub BitacoraImportaSaldosDeTags()
        ' A tag that already exists with balance 10, to show that the import updates it.
        Carril.Ejecutar("Insert Into telepeaje.Toll (TagID, TipoTag, FechaSaldo, Saldo, FechaProceso, ClaseID, EstadoID, SituacionID) Values ('PRB0000000001', 1, '2020-01-01', 10, '2020-01-01', 1, 1, 1)")
        Dim archivo = IO.Path.Combine(IO.Path.GetTempPath(), "tags" & Guid.NewGuid().ToString("N") & ".dat")
        ' Three pipe-separated lines: an update, a new tag, and a line whose balance is not a
        ' number.
        IO.File.WriteAllLines(archivo, {"PRB0000000001|1|2026-03-01 08:00:00|250.50|2026-03-01 09:00:00|1|1|1",
                                        "PRB0000000002|2|2026-03-01 08:00:00|75|2026-03-01 09:00:00|2|1|1",
                                        "PRB0000000003|2|2026-03-01 08:00:00|saldo|2026-03-01 09:00:00|2|1|1"})
        Try
            Using carril As New Carril()
                ' Answers the file dialog that btnBuscar opens.
                ElegirArchivo(carril, archivo)
                carril.AlAbrir("frmBitacoraEventos", Sub(f)
                                                         Dim bitacora = DirectCast(f, frmBitacoraEventos)
                                                         bitacora.TabControl1.SelectedTab = bitacora.TabImportar
                                                         bitacora.btnBuscar.PerformClick()
                                                         bitacora.btnImportar.PerformClick()
                                                         f.Close()
                                                     End Sub)
                AbrirMenu(carril, Sub(menu) menu.btnBitacora.PerformClick())
                ' Three lines were received, two processed and one left pending.
                Avisado(carril, "MessageBoxForm: Filas recibidas:3" & vbCrLf & "Filas Procesadas:2" & vbCrLf & "Pendientes:1")
                Dim tags = Carril.Ejecutar("Select TagID, TipoTag, Saldo, ClaseID From telepeaje.Toll Where TagID Like 'PRB%' Order By TagID")
                ' The first tag now holds 250.50, the second is added with 75.00 and class 2, and
                ' the third is absent.
                Assert.Equal({"PRB0000000001 1 250.50 1", "PRB0000000002 2 75.00 2"}, tags.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & CDec(r(2)).ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " " & r(3)))
            End Using
        Finally
            Carril.Ejecutar("Delete From telepeaje.Toll Where TagID Like 'PRB%'")
            IO.File.Delete(archivo)
        End Try
    End Sub

#End Region

#Region "Tablas de estatus"

    <Fact>
    Public Sub EstatusLocalesSeMuestranEnSusTablas()
        ' An alarm of type 2, found and deleted by its description.
        Carril.Ejecutar("Insert Into DetalleAlarma (Fecha, Hora, UsuarioID, Cuerpo, CarrilID, CarrilNacional, AlarmaID, CasetaID, Descripcion, TurnoID) Values ('2001-02-03', '10:00:00', 2001, 'A', 1, 1, 2, 1, 'ALARMA DE PRUEBA', 1)")
        Try
            Using carril As New Carril()
                Dim vistas As New List(Of String)
                carril.AlAbrir("frmEstatusTransacciones", Sub(f)
                                                              Dim estatus = DirectCast(f, frmEstatusTransacciones)
                                                              ' Mono's DataGridView fails while it builds the columns of a grid that has
                                                              ' the add-row (AllowUserToAddRows) and AllCells sizing, after the table is bound.
                                                              For Each pestana In {1, 0}
                                                                  ' Selecting tab 1 and then tab 0 makes each tab bind
                                                                  ' its grid. Only that exception is swallowed, and
                                                                  ' the grids are read afterwards.
                                                                  Try
                                                                      estatus.TabControl1.SelectedIndex = pestana
                                                                  Catch ex As ArgumentOutOfRangeException
                                                                  End Try
                                                              Next
                                                              Dim tabla = DirectCast(estatus.dgvTransacciones.DataSource, DataTable)
                                                              ' The row counts of both tables and the name of the
                                                              ' second column, compared with the table counts
                                                              ' taken below.
                                                              vistas.Add(tabla.Rows.Count & "/" & DirectCast(estatus.dgvTransaccionesLog.DataSource, DataTable).Rows.Count & " " & tabla.Columns(1).ColumnName)
                                                              estatus.btnCerrar.PerformClick()
                                                          End Sub)
                carril.AlAbrir("frmDetalleAlarmas", Sub(f)
                                                        Dim alarmas = DirectCast(f, frmDetalleAlarmas)
                                                        ' Choosing a date lists the alarms from that day on.
                                                        alarmas.cboFecha.SelectedIndex = 0
                                                        ' Setting an index a combo already has raises no
                                                        ' change event, so the combo goes to the last entry
                                                        ' and back to 0 to make the list reload.
                                                        alarmas.cboFecha.SelectedIndex = alarmas.cboFecha.Items.Count - 1
                                                        alarmas.cboFecha.SelectedIndex = 0
                                                        ' The test alarm appears once, and the hour combo is
                                                        ' enabled once a date is chosen.
                                                        vistas.Add(alarmas.dgvLista.Rows.Cast(Of DataGridViewRow).Count(Function(r) CStr(r.Cells("Descripcion").Value) = "ALARMA DE PRUEBA") & " " & alarmas.cboHora.Enabled)
                                                        alarmas.btnCerrar.PerformClick()
                                                    End Sub)
                carril.AlAbrir("frmAlarmaDispositivos", Sub(f)
                                                            Dim dispositivos = DirectCast(f, frmAlarmaDispositivos)
                                                            ' The found-rows label with its line break replaced
                                                            ' by a space, followed by the first device's name.
                                                            vistas.Add(dispositivos.lblFilasEncontradas.Text.Replace(vbNewLine, " ") & " " & dispositivos.dgvLista.Rows(0).Cells("Dispositivo").Value)
                                                            dispositivos.btnCerrar.PerformClick()
                                                        End Sub)
                ' The menu is opened three times, each with a different button; btnModoCaseta
                ' opens the transactions status screen.
                AbrirMenu(carril, Sub(menu) menu.btnModoCaseta.PerformClick())
                AbrirMenu(carril, Sub(menu) menu.btnAlarmas.PerformClick())
                AbrirMenu(carril, Sub(menu) menu.btnEstadosDispositovos.PerformClick())
                Dim transacciones = Carril.Ejecutar("Select Count(*) From EstatusTransacciones").Rows(0)(0) & "/" & Carril.Ejecutar("Select Count(*) From EstatusTransaccionesLog").Rows(0)(0) & " Mensaje"
                Dim estados = "Filas:  " & Carril.Ejecutar("Select Count(*) From EstadoDispositivos").Rows(0)(0) & " TARJETA DE PISO"
                ' Checked first, with the notices as its message, so a screen that never opened
                ' shows what appeared instead.
                Assert.True(vistas.Count = 3, String.Join(vbLf, carril.Avisos))
                Assert.Equal({transacciones, "1 True", estados}, vistas)
            End Using
        Finally
            ' Removes the test alarm whatever failed.
            Carril.Ejecutar("Delete From DetalleAlarma Where Descripcion='ALARMA DE PRUEBA'")
        End Try
    End Sub

#End Region

#Region "Consultas al servidor"

    ''' <summary>Runs a search of a server query screen with the row limit given.</summary>
    Private Shared Function Buscar(carril As Carril, pantalla As String, boton As Func(Of frmPrincipal, Button), tope As String) As String
        Dim resultado As String = ""
        carril.AlAbrir(pantalla, Sub(f)
                                     ' Controls.Find searches all nested controls by name, so one
                                     ' helper serves every server query screen that uses these
                                     ' control names.
                                     f.Controls.Find("txtTope", True)(0).Text = tope
                                     DirectCast(f.Controls.Find("btnBuscar", True)(0), Button).PerformClick()
                                     ' The found-rows label, then the grid's row count without the
                                     ' add-row.
                                     resultado = f.Controls.Find("lblFilasEncontradas", True)(0).Text & " " & DirectCast(f.Controls.Find("dgvAforo", True)(0), DataGridView).Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                                     f.Close()
                                 End Sub)
        AbrirMenu(carril, Sub(menu) boton(menu).PerformClick())
        Return resultado
    End Function

    <Fact>
    Public Sub ConsultasAlServidorMuestranSusTablas()
        Carril.Ejecutar("Delete From peaje_remoto.tarifa")
        ' Three remote fares, so a limit of 2 must cut the list.
        Carril.Ejecutar("Insert Into peaje_remoto.tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, Activo) Values (1, 1, 'NOR', 'T01A', 50, '2020-01-01', '2099-12-31', 1), (1, 1, 'NOR', 'T01M', 25, '2020-01-01', '2099-12-31', 1), (1, 1, 'NOR', 'T02B', 90, '2020-01-01', '2099-12-31', 1)")
        ' One remote shift, found and deleted later by user 1001, plaza 1 and its empty operation
        ' date.
        Carril.Ejecutar("Insert Into peaje_remoto.detalleturno (TurnoID, CasetaID, CarrilID, Cuerpo, UsuarioID) Values (1, 1, 1, 'A', 1001)")
        Try
            Using carril As New Carril()
                EnlazarServidorPlaza(carril)
                Dim turnos = CInt(Carril.Ejecutar("Select Count(*) From peaje_remoto.detalleturno").Rows(0)(0))
                ' A limit of 2 over three fares gives two rows, and the label reads 2.
                Assert.Equal("Filas encontradas: 2 2", Buscar(carril, "frmTarifaRemoto", Function(m) m.btnTarifaServidor, "2"))
                Assert.Equal("Filas encontradas: 1 1", Buscar(carril, "frmDetalleTurnoRemoto", Function(m) m.btnDetalleTurnoServidor, "1"))
                For Each pantalla In {Tuple.Create("frmAforo", New Func(Of frmPrincipal, Button)(Function(m) m.btnAforoServidor), "aforo"),
                                      Tuple.Create("frmDetalleAlarmaRemoto", New Func(Of frmPrincipal, Button)(Function(m) m.btnDetalleAlarmaServidor), "detallealarma"),
                                      Tuple.Create("frmOperacionRemoto", New Func(Of frmPrincipal, Button)(Function(m) m.btnOperacionServidor), "operacion")}
                    ' Each of these tables shows its row count, capped at the limit of 100.
                    Dim filas = Math.Min(100, CInt(Carril.Ejecutar("Select Count(*) From peaje_remoto." & pantalla.Item3).Rows(0)(0)))
                    Assert.Equal("Filas encontradas: " & filas & " " & filas, Buscar(carril, pantalla.Item1, pantalla.Item2, "100"))
                Next
            End Using
        Finally
            Carril.Ejecutar("Delete From peaje_remoto.tarifa")
            Carril.Ejecutar("Delete From peaje_remoto.detalleturno Where UsuarioID=1001 And CasetaID=1 And FechaOperacion Is Null")
        End Try
    End Sub

    <Fact>
    Public Sub ConsultaAlServidorSinEnlaceNoEncuentraFilas()
        Using carril As New Carril()
            ' The seed's plaza server has no address: nothing answers.
            Assert.Equal("0 0", Buscar(carril, "frmTarifaRemoto", Function(m) m.btnTarifaServidor, "10"))
            ' Without the server link, the search returned "0 0": a label of 0 and no grid rows,
            ' followed by a not-found message.
            Avisado(carril, "MessageBoxForm: Filas no encontradas")
        End Using
    End Sub

#End Region

End Class
