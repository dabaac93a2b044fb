' Option Compare Text makes every = and Select Case test on strings in this form case-insensitive.
' The form keeps toll rates for each combination of caseta, tramo, payment type and start date,
' with one row per vehicle class from T01A to T09C. Picking an entry in cboTipoPagoID loads that
' type's rows into dvLista and the entry boxes and switches to edit mode. btnGuardar validates the
' boxes, checks whether the key already exists, builds rows in dataSetTarifa with LlenarTarifa and
' writes them through Guardar flagged Enproceso=1; the old rows are removed and the flag cleared
' only after every row is written. Most methods share _consulta and _fuenteDatos as scratch
' fields, so each query overwrites the text and the result of the one before it.
Option Compare Text

Imports Negocio.Entidades
Imports Negocio

Public Class frmTarifa
    ''' <summary>
    ''' Win32 imports used only by moverForm so the form can be dragged by pressing the mouse on its
    ''' own surface.
    ''' </summary>
    Private Declare Sub ReleaseCapture Lib "user32.DLL" Alias "ReleaseCapture" ()
    Private Declare Sub SendMessage Lib "user32.DLL" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)

    ''' <summary>
    ''' Sent as a WM_SYSCOMMAND, the MOUSE_MOVE value starts a window move exactly as if the title
    ''' bar were being dragged.
    ''' </summary>
    Const WM_SYSCOMMAND As Integer = &H112&
    Const MOUSE_MOVE As Integer = &HF012&

    ''' <summary>
    ''' Called from frmTarifa_MouseDown on a left click. Mouse capture must be released first;
    ''' otherwise the form keeps the mouse and the system-driven move does not start.
    ''' </summary>
    Private Sub moverForm()
        Call ReleaseCapture()
        Call SendMessage(Me.Handle(), WM_SYSCOMMAND, MOUSE_MOVE, 0&)
    End Sub

    ''' <summary>
    ''' Shared single instance returned by Instancia; it is created with zero user and caseta ids.
    ''' </summary>
    Private Shared _instancia As frmTarifa

    ''' <summary>
    ''' Helper functions here return an Exception instead of throwing. Callers store the result in
    ''' this field, show its message and stop when it is not Nothing, and reset it to Nothing before
    ''' each new call.
    ''' </summary>
    Private _excepcion As Exception = Nothing
    Private _mensaje As String = String.Empty
    ''' <summary>
    ''' Message passed to frmEdicionTarifa whenever the surplus-axle option is checked.
    ''' </summary>
    Private _texto As String = "Los cambios se reflejaran al hacer clic en e botón guardar."

    ''' <summary>
    ''' True after an existing payment type is loaded from cboTipoPagoID, false after Nuevo or
    ''' Cancelar. btnGuardar combines it with the result of ExisteTarifa: edit mode requires the key
    ''' to exist, new mode requires it to be absent.
    ''' </summary>
    Private _edicion As Boolean

    ''' <summary>
    ''' Every query, insert, update and delete in this form goes through this one helper.
    ''' </summary>
    Private _datos As ConexionDatos = New ConexionDatos(True, 0)
    ''' <summary>
    ''' Scratch result shared by every catalog loader and by ExisteTarifa; it holds only the most
    ''' recent query result, so read it right after the call that fills it.
    ''' </summary>
    Private _fuenteDatos As DataSet = New DataSet
    Private _dataAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter

    ''' <summary>
    ''' Scratch SQL text. Each method assigns it immediately before it executes it, so its value is
    ''' only meaningful inside that method.
    ''' </summary>
    Private _consulta As String = "Select * From Tarifa order by TipoPagoID asc"
    Private _seleccion As String = String.Empty
    Private _seleccionVista As String = String.Empty

    ''' <summary>
    ''' In-memory table created by CrearTablaTarifa, filled by LlenarTarifa with one row per vehicle
    ''' class, then passed to Guardar.
    ''' </summary>
    Private dataSetTarifa As DataSet = New DataSet
    ''' <summary>
    ''' Per-class surplus-axle rates returned by frmEdicionTarifa. It is replaced with an empty
    ''' DataSet whenever the option is cleared, and SonDatosValidos refuses to save with the option
    ''' checked unless it holds rows.
    ''' </summary>
    Private _dataSetEjes As DataSet = New DataSet

    ''' <summary>
    ''' Entity reused as a scratch record: LlenarTarifa fills the shared fields and Guardar
    ''' overwrites every field once per row before saving it.
    ''' </summary>
    Private _tarifa As Tarifa

    Public _esSoloNumeros As Boolean
    ''' <summary>
    ''' Holds the box that last received focus (set by ObtenerFoco). It is public, and this form
    ''' instance is passed to frmTecladoNumerico.
    ''' </summary>
    Public _objetoTextBox As TextBox
    Public _esBotonDelete As Boolean

    ''' <summary>
    ''' Last timestamp built by ObtenerFechaActual, in yyyy-MM-dd HH:mm:ss form.
    ''' </summary>
    Dim fecha As String = String.Empty

    Private _usuarioID As Integer
    ''' <summary>
    ''' Filters the payment-type catalog in ObtenerCatalogoPago; Instancia creates the form with 0
    ''' here.
    ''' </summary>
    Private _casetaID As Integer = 0


    ''' <summary>
    ''' Stores the ids after the designer has created the controls. Loading happens later, in the
    ''' Load event.
    ''' </summary>
    Public Sub New(ByVal usuarioID As Integer, casetaID As Integer)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _usuarioID = usuarioID
        _casetaID = casetaID
    End Sub
#Region "Métodos"
    ''' <summary>
    ''' Builds the timestamp by padding each part of Now by hand: month 3, day 5 and hour 9 become
    ''' 03, 05 and 09. Both labels receive the same value, so a fresh form has start equal to end,
    ''' and SonDatosValidos rejects it until the end date is moved past today.
    ''' </summary>
    Private Sub ObtenerFechaActual()

        fecha = Now.Year.ToString.PadLeft(4, "0") & "-" & Now.Month.ToString.PadLeft(2, "0") & "-" & Now.Day.ToString.PadLeft(2, "0") & Space(1) & Now.Hour.ToString.PadLeft(2, "0") & ":" & Now.Minute.ToString.PadLeft(2, "0") & ":" & Now.Second.ToString.PadLeft(2, "0")


        lblFechaInicio.Text = fecha
        lblFechaFin.Text = fecha

    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value stays inside a SQL string literal, turning O'Hara into
    ''' O''Hara. Nothing becomes an empty string, so callers can pass combo text without checking it
    ''' first.
    ''' </summary>
    Private Function EscaparTexto(ByVal valor As String) As String
        If valor Is Nothing Then
            Return String.Empty
        End If
        Return valor.Replace("'", "''")
    End Function
#End Region
#Region "Eventos del formulario"
    ''' <summary>
    ''' All loading happens on Load, once the controls exist.
    ''' </summary>
    Private Sub frmTarifa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Inicializar()
    End Sub
#End Region
#Region "Eventos Botones"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Entries in cboTipoPagoID are built by ObtenerTipoPagoID as id-Activo or id-Inactivo. The id
    ''' is the text before the first dash and the status is the first letter after it: for
    ''' X1-Inactivo, id is X1, the letter is I, and activo stays 0.
    ''' </summary>
    Private Sub cboTipoPagoID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTipoPagoID.SelectedIndexChanged
        Dim id As String
        Dim letra As String
        Dim activo As Integer
        Dim personalizarEE As Boolean = False

        ' Index 0 is the -Seleccionar-- placeholder, and it loads nothing. Resetting the combo to
        ' 0, as Nuevo, Cancelar and the catalog loaders do, is therefore a no-op here.
        If cboTipoPagoID.SelectedIndex > 0 Then

            ' Unchecking first makes sure the later assignment of the loaded mee value counts as a
            ' change. CheckedChanged fires only on a real change, and only then does it open the
            ' surplus-axle dialog.
            chekPersonalizarEE.Checked = False
            id = cboTipoPagoID.Text.Substring(0, cboTipoPagoID.Text.IndexOf("-"))
            letra = cboTipoPagoID.Text.Substring(cboTipoPagoID.Text.IndexOf("-") + 1, 1)
            activo = 0

            If letra.ToUpper = "A" Then
                activo = 1
            End If


            ' Reloads dvLista with only the rows of this type and status, replacing the list of
            ' all active rates.
            ObtenerCatalogoTarifas(id, activo)

            '--Filtrar
            Select Case id
                Case String.Empty, Is = "", Is = Nothing
                    With Me.dvLista
                        .RowFilter = 1 = 1
                    End With
                Case Else
                    ' LIKE with * on both sides is a substring match. The table already holds only
                    ' rows whose TipoPagoID equals id, so the filter keeps all of them.
                    Dim Expression As String = String.Format("{0} LIKE '*{1}*'", "TipoPagoID", id)
                    With Me.dvLista
                        .RowFilter = Expression
                    End With
            End Select
            '--
            Me.lblFilasEncontradas.Text = "Regs. " & dgvLista.Rows.Count
            '--

            Dim enumerator As IEnumerator
            ' Each filtered row overwrites the shared boxes and labels (eje ligero, eje pesado,
            ' dates, caseta, tramo, status, mee), so the last row's values are the ones left on
            ' screen. The per-class Importe goes only to the box whose VehiculoID matches.
            enumerator = Me.dvLista.GetEnumerator()

            Dim dataRowView As DataRowView
            Dim cetaID As Integer
            Dim tramoID As Integer
            Dim fi As Date
            Dim ff As Date
            Dim estatus As Boolean

            While enumerator.MoveNext
                dataRowView = enumerator.Current
                txtL.Text = dataRowView.Item("ImporteEjeLigero").ToString
                txtP.Text = dataRowView.Item("ImporteEjePesado").ToString
                ' Dates are round-tripped through text and parsed back with CDate under the
                ' current culture before being shown in a fixed format.
                fi = CDate(dataRowView.Item("FechaInicio").ToString)
                ff = CDate(dataRowView.Item("FechaFin").ToString)
                lblFechaInicio.Text = fi.ToString("yyyy-MM-dd HH:mm:ss")
                lblFechaFin.Text = ff.ToString("yyyy-MM-dd HH:mm:ss")
                cetaID = CInt(dataRowView.Item("CasetaID").ToString)
                tramoID = CInt(dataRowView.Item("TramoID").ToString)
                ' FindString does a case-insensitive prefix match on the id-Tipo display text and
                ' picks the first item that matches.
                cboTipoPago.SelectedIndex = cboTipoPago.FindString(dataRowView.Item("TipoPagoID").ToString)

                Dim eje As String = dataRowView.Item("VehiculoID").ToString
                ' VehiculoID values that are not in this list are skipped, so their boxes keep
                ' whatever they held before.
                Select Case eje
                    Case Is = "T01A" : txtT01A.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T01M" : txtT01M.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T02B" : txtT02B.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T02C" : txtT02C.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T03B" : txtT03B.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T03C" : txtT03C.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T04B" : txtT04B.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T04C" : txtT04C.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T05C" : txtT05C.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T06C" : txtT06C.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T07C" : txtT07C.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T08C" : txtT08C.Text = dataRowView.Item("Importe").ToString
                    Case Is = "T09C" : txtT09C.Text = dataRowView.Item("Importe").ToString
                End Select

                estatus = CBool(dataRowView.Item("Activo"))
                ' lblActivo holds the text 1 or 0. On an edit save, btnGuardar places it straight
                ' into the Update statement.
                lblActivo.Text = IIf(dataRowView.Item("Activo") = True, 1, 0)
                If lblActivo.Text = 1 Then
                    lblEstatusTexto.Text = "Activo"
                End If
                ' Read on every row, so the mee flag of the last row decides whether the
                ' surplus-axle option is re-checked.
                personalizarEE = dataRowView.Item("mee")
            End While
            ' The caseta must be set before the tramo. Changing SelectedValue fires
            ' cboCasetaID_SelectedIndexChanged, which rebinds cboTramoID to that caseta's tramos;
            ' a tramo selected earlier would be lost.
            cboCasetaID.SelectedValue = cetaID
            ' The integer is turned into text for FindString, which matches the first
            ' TramoID-Descripcion entry that starts with it. For tramo 1, an entry 10-... listed
            ' before 1-... would be picked.
            cboTramoID.SelectedIndex = cboTramoID.FindString(tramoID)
            Me._edicion = True


            ' Editar unlocks the amount boxes but locks the caseta, vigencia and pago groups,
            ' which keeps the key that ExisteTarifa checks unchanged during the edit.
            Editar()
            ' Checking the box here fires CheckedChanged, which disables txtL and txtP and opens
            ' frmEdicionTarifa to load the per-class surplus rates.
            If personalizarEE Then
                chekPersonalizarEE.Checked = True
            Else
                chekPersonalizarEE.Checked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Switches to new-entry mode: the grid shows every active rate again, the dates reset to now,
    ''' the boxes are enabled and cleared, and _edicion is false, so a later save requires the key
    ''' to be absent.
    ''' </summary>
    Private Sub btnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevo.Click
        ObtenerCatalogoTarifas()
        ObtenerFechaActual()
        HabilitarCaja(True)
        LimpiarCaja(String.Empty)
        Me._edicion = False
        btnGuardar.Enabled = True
        grpCaseta.Enabled = True
        grpVigencia.Enabled = True
        grpVigencia.Enabled = True
        grpPago.Enabled = True
        ' If the box was checked, this fires CheckedChanged and re-enables txtL and txtP.
        chekPersonalizarEE.Checked = False
        ' Drops any surplus-axle rates picked for the previous record.
        _dataSetEjes = New DataSet
        If cboTipoPagoID.Items.Count > 0 Then
            cboTipoPagoID.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Returns to browse mode with the boxes disabled and Guardar off. The steps run in order, so
    ''' the uncheck below can first re-enable txtL and txtP through CheckedChanged, and
    ''' ActivarEE(False) then disables them again.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ObtenerCatalogoTarifas()
        ObtenerFechaActual()
        HabilitarCaja(False)
        Me._edicion = False
        btnGuardar.Enabled = False
        grpCaseta.Enabled = True
        grpVigencia.Enabled = True
        grpPago.Enabled = True
        chekPersonalizarEE.Checked = False
        ActivarEE(False)
        _dataSetEjes = New DataSet
        If cboTipoPagoID.Items.Count > 0 Then
            cboTipoPagoID.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Save sequence: validate, check the key, build rows, write them as in-process rows, then on
    ''' success replace the old rows and clear the in-process flag. Each step that fails shows a
    ''' message and stops before the next step.
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        If Not SonDatosValidos() Then
            Exit Sub
        End If

        ' The payment type is the part of the display text id-Tipo before the first dash.
        Dim tipoPagoID As String = cboTipoPago.Text.Substring(0, cboTipoPago.Text.IndexOf("-"))
        Dim existe As Boolean = False
        ' The key is caseta, tramo, payment type and start date. The date is sent exactly as the
        ' label shows it, so it matches only when the database reads that text as the stored
        ' value.
        _excepcion = ExisteTarifa(CInt(cboCasetaID.SelectedValue), CInt(cboTramoID.SelectedValue), lblFechaInicio.Text, tipoPagoID, existe)
        If _excepcion IsNot Nothing Then
            MessageBox.Show(_excepcion.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' In edit mode the key fields are locked, so a missing key means the rows vanished or
        ' changed after they were loaded.
        If _edicion = True And existe = False Then
            lblEstatus.Text = "La tarifa para el tipo pago " & tipoPagoID & " no éxiste en la base de datos."
            Exit Sub
        End If

        ' A new rate may not reuse an existing key; the user has to select that type from
        ' cboTipoPagoID to edit it.
        If _edicion = False And existe = True Then
            lblEstatus.Text = "La tarifa para el tipo pago " & tipoPagoID & " ya éxiste en la base de datos."
            Exit Sub
        End If

        ' Only a new key reaches this point with existe False, so new rates are stored with status
        ' 0. Edits keep the status loaded from the grid.
        If existe = False Then
            lblActivo.Text = 0
        End If

        '-----LlenarTarifa
        _excepcion = Nothing
        ' Builds the thirteen class rows from the boxes into dataSetTarifa.
        _excepcion = LlenarTarifa()
        If _excepcion IsNot Nothing Then
            MessageBox.Show(_excepcion.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '-----Guardar
        _excepcion = Nothing
        ' Guardar writes each row as inactive and in process (Enproceso=1) and stops at the first
        ' failure, so some rows may already be in the table.
        _excepcion = Guardar(Me.dataSetTarifa)
        If _excepcion IsNot Nothing Then
            MessageBox.Show("No se cargo la tarifa " & tipoPagoID & " Causa: " & _excepcion.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' On failure, removes every in-process row of this payment type, whatever its caseta,
            ' tramo or date, so rows from a partial write do not stay behind.
            _consulta = "Delete from tarifa where TipoPagoID='" & EscaparTexto(tipoPagoID) & "' and Enproceso=1"
            _excepcion = Nothing
            _excepcion = Me._datos.ProcesarDatosTarifa(_consulta)
            If _excepcion IsNot Nothing Then
                MessageBox.Show("No se cargo la tarifa " & tipoPagoID & " Causa: " & _excepcion.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            ' Shows Edición con éxito. or Alta con éxito. depending on the mode.
            lblEstatus.Text = IIf(_edicion = True, "Edición", "Alta") & " con éxito."
            '-----Activamos la tarifa
            If _edicion = True And existe = True Then
                ' Edit path. Removes the rows that were stored before this save and keeps only the
                ' ones just written with Enproceso=1. The filter is the same key used by
                ' ExisteTarifa, so other casetas, tramos and start dates are not affected.
                Dim llave As String = " and CasetaID=" & CInt(cboCasetaID.SelectedValue) & " and TramoID=" & CInt(cboTramoID.SelectedValue) & " and FechaInicio='" & EscaparTexto(lblFechaInicio.Text) & "'"
                _consulta = "Delete from tarifa where TipoPagoID='" & EscaparTexto(tipoPagoID) & "' and Enproceso=0" & llave
                _excepcion = Nothing
                _excepcion = Me._datos.ProcesarDatosTarifa(_consulta)
                If _excepcion IsNot Nothing Then
                    MessageBox.Show(_excepcion.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' Puts back on the rows of this type and key the status loaded when the type was
                ' selected. lblActivo.Text is placed straight into the statement, so it must hold
                ' "0" or "1".
                _consulta = "Update tarifa Set Activo=" & lblActivo.Text & " where TipoPagoID='" & EscaparTexto(tipoPagoID) & "'" & llave
                _excepcion = Nothing
                _excepcion = Me._datos.ProcesarDatosTarifa(_consulta)
                If _excepcion IsNot Nothing Then
                    MessageBox.Show(_excepcion.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
            ' Runs for both new and edited rates. It clears the in-process flag on every
            ' Enproceso=1 row of this payment type, which makes the rows just written permanent.
            _consulta = "Update Tarifa Set Enproceso=0 where TipoPagoID='" & EscaparTexto(tipoPagoID) & "' and Enproceso=1"
            _excepcion = Nothing
            _excepcion = Me._datos.ProcesarDatosTarifa(_consulta)
            If _excepcion IsNot Nothing Then
                MessageBox.Show(_excepcion.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                ' Reloads the grid and both payment-type lists so a new type or status shows at
                ' once, and disables the boxes again.
                RefrescarCatalogos()
                btnGuardar.Enabled = False
                grpCaseta.Enabled = True
                grpVigencia.Enabled = True
                grpPago.Enabled = True
                grpVigencia.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the tramo list for the chosen caseta. This event also fires while the combo is being
    ''' bound, when SelectedValue may not be a number yet; the empty Catch absorbs that conversion
    ''' error.
    ''' </summary>
    Private Sub cboCasetaID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCasetaID.SelectedIndexChanged
        Dim casetaID As Integer

        Try
            casetaID = System.Convert.ToInt32(cboCasetaID.SelectedValue)
            ObtenerCasetaTramo(casetaID)
        Catch ex As Exception

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Creates the shared form on first use with user and caseta 0; later calls return the same
    ''' object.
    ''' </summary>
    Public Shared Function Instancia() As frmTarifa
        If _instancia Is Nothing Then
            _instancia = New frmTarifa(0, 0)
        End If

        Return _instancia
    End Function

    ''' <summary>
    ''' The label is set to 0 and then tested, so the branch always runs and the status text reads
    ''' Inactivo.
    ''' </summary>
    Private Sub IniciarEstatus()
        lblActivo.Text = 0
        If lblActivo.Text = 0 Then
            lblEstatusTexto.Text = "Inactivo"
        End If
    End Sub
#Region "Métodos Privados"
    ''' <summary>
    ''' Order matters: boxes are cleared and catalogs loaded before the caseta list, whose binding
    ''' triggers the tramo load. dataSetTarifa gets its columns only here, and only when at least
    ''' one caseta exists; LlenarTarifa depends on that table.
    ''' </summary>
    Private Sub Inicializar()

        _dataSetEjes = New DataSet
        lblEstatus.Text = ""
        Me.lblActivo.Text = 0
        If lblActivo.Text = 0 Then
            lblEstatusTexto.Text = "Inactivo"
        End If
        ObtenerFechaActual()
        LimpiarCaja("")
        ObtenerCatalogoTarifas()
        ObtenerCatalogoPago()
        ObtenerTipoPagoID()
        HabilitarCaja(False)
        ObtenerCasetaID()
        If cboCasetaID.Items.Count > 0 Then
            Dim casetaID As Integer = CInt(cboCasetaID.SelectedValue)
            ObtenerCasetaTramo(casetaID)
            btnGuardar.Enabled = False
            CrearTablaTarifa()
        End If

    End Sub
    ''' <summary>
    ''' Attached to GotFocus of every amount box. It highlights the box and records it in
    ''' _objetoTextBox; sender must be a TextBox.
    ''' </summary>
    Private Sub ObtenerFoco(ByVal sender As Object, ByVal e As EventArgs)
        Dim caja As TextBox = sender
        caja.BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = sender
    End Sub

    ''' <summary>
    ''' Restores the white background when a box loses focus.
    ''' </summary>
    Private Sub PerderFoco(ByVal sender As Object, ByVal e As EventArgs)
        Dim caja As TextBox
        caja = sender
        caja.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Returns True only when the first table has at least one row. Nothing, a DataSet without
    ''' tables, zero rows or any exception all give False, so callers treat an empty result like a
    ''' missing one.
    ''' </summary>
    Private Function EsFuenteDatosValido(ByVal datSet As DataSet) As Boolean
        Try
            If datSet Is Nothing Then
                Return False
            End If

            If datSet.Tables.Count <= 0 Then
                Return False
            End If

            '-----Falla si no hay configuración.
            If datSet.Tables(0).Rows.Count <= 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Runs after a successful save. It clears the record and reloads the grid and payment lists
    ''' but leaves the caseta and tramo combos as they are.
    ''' </summary>
    Private Sub RefrescarCatalogos()
        LimpiarCaja("")
        chekPersonalizarEE.Checked = False
        _dataSetEjes = New DataSet()
        ObtenerCatalogoTarifas()
        ObtenerCatalogoPago()
        ObtenerTipoPagoID()
        HabilitarCaja(False)

    End Sub
    ''' <summary>
    ''' Lists the payment types of this form's caseta where EsMarcacion=1, shown as id-Tipo;
    ''' btnGuardar and LlenarTarifa parse the id back from that text. With no rows the combo keeps
    ''' its previous source.
    ''' </summary>
    Private Sub ObtenerCatalogoPago()
        Try
            _consulta = "Select TipoPagoID,(TipoPagoID +  '-' + Tipo) as TipoPago From TipoPago where CasetaID=" & _casetaID & " And EsMarcacion=1 order by 1"
            _fuenteDatos = New DataSet
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

            If EsFuenteDatosValido(_fuenteDatos) = False Then
                Exit Sub
            End If

            cboTipoPago.DataSource = _fuenteDatos.Tables(0)
            cboTipoPago.DisplayMember = "TipoPago"
            cboTipoPago.ValueMember = "TipoPagoID"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' With no arguments, loads active rates of every type. With a type, loads only that type with
    ''' the given Activo value, for example (X1, 0) for its inactive rows. When the query returns
    ''' nothing the method exits early, so dvLista keeps its previous table and the count is not
    ''' updated.
    ''' </summary>
    Public Sub ObtenerCatalogoTarifas(Optional ByVal tipoPagoID As String = "", Optional ByVal activo As Integer = 0)

        Try

            _consulta = "Select CasetaID,TramoID,TipoPagoID,VehiculoID,Importe,ImporteEjeLigero,ImporteEjePesado,FechaInicio,FechaFin,Activo,FechaCarga as FechaAlta,MEE From tarifa where Activo=1 order by TipoPagoID asc"
            If String.IsNullOrEmpty(tipoPagoID) = False Then
                _consulta = "Select CasetaID,TramoID,TipoPagoID,VehiculoID,Importe,ImporteEjeLigero,ImporteEjePesado,FechaInicio,FechaFin,Activo,FechaCarga as FechaAlta,MEE From tarifa where TipoPagoID='" & EscaparTexto(tipoPagoID) & "' And Activo=" & activo & " order by TipoPagoID asc"
            End If

            _fuenteDatos = New DataSet
            _fuenteDatos = Me._datos.ObtenerFuenteDeDatos(_consulta)

            If EsFuenteDatosValido(_fuenteDatos) = False Then
                Exit Sub
            End If

            ' The view is read-only and sorted by TipoPagoID; the grid binds to the view, so later
            ' RowFilter changes show up in the grid.
            Me.dvLista.Table = _fuenteDatos.Tables(0)
            Me.dvLista.Table.TableName = "Lista"
            dvLista.AllowDelete = False
            dvLista.AllowEdit = False
            dvLista.AllowNew = False

            dvLista.Sort = "TipoPagoID"
            dgvLista.DataSource = Me.dvLista
            lblFilasEncontradas.Text = "Regs. " & dvLista.Table.Rows.Count
            GenerarFormatoGrid(dgvLista)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Distinct pairs of type and status: a type with both active and inactive rows appears twice,
    ''' as X1-Activo and X1-Inactivo. The placeholder is added first so real entries start at index
    ''' 1. With no rows the list is left as it was.
    ''' </summary>
    Private Sub ObtenerTipoPagoID()
        Try
            _consulta = "select Distinct TipoPagoId + '-' + Case Cast(Activo as varchar) when '1' then 'Activo' else 'Inactivo' end TipoPagoID from tarifa order by 1 asc"
            _fuenteDatos = New DataSet
            _fuenteDatos = Me._datos.ObtenerFuenteDeDatos(_consulta)

            '-----Falla si no hay configuración.
            If EsFuenteDatosValido(_fuenteDatos) = False Then
                Exit Sub
            End If

            If Me.cboTipoPagoID.Items.Count > 0 Then
                Me.cboTipoPagoID.Items.Clear()
            End If

            Me.cboTipoPagoID.Items.Add("-Seleccionar--")
            For Each row As DataRow In _fuenteDatos.Tables(0).Rows
                Me.cboTipoPagoID.Items.Add(row.Item("TipoPagoID"))
            Next

            If Me.cboTipoPagoID.Items.Count > 0 Then
                cboTipoPagoID.SelectedIndex = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Binding the DataSource fires cboCasetaID_SelectedIndexChanged, so the tramo list is loaded
    ''' as a side effect. Afterwards the payment-type combo is reset to its placeholder.
    ''' </summary>
    Private Sub ObtenerCasetaID()
        Try
            _consulta = "select CasetaID, (Cast(CasetaID as Varchar(10)) + '-' + Descripcion) as Caseta From caseta order by CasetaID asc"

            _fuenteDatos = New DataSet
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

            '-----Falla si no hay configuración.
            If EsFuenteDatosValido(_fuenteDatos) = False Then
                Exit Sub
            End If

            cboCasetaID.DataSource = _fuenteDatos.Tables(0)
            cboCasetaID.DisplayMember = "Caseta"
            cboCasetaID.ValueMember = "CasetaID"
            If cboTipoPagoID.Items.Count > 0 Then
                cboTipoPagoID.SelectedIndex = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Lists the tramos linked to the caseta through casetaTramo, shown as TramoID-Descripcion. The
    ''' old source is removed first; when the caseta has none, the combo stays empty and lblEstatus
    ''' says so, which SonDatosValidos then rejects.
    ''' </summary>
    Private Sub ObtenerCasetaTramo(ByVal casetaID As Integer)
        Try
            _consulta = "Select CT.TramoID, (Cast(CT.TramoID As Varchar(10)) + '-'+ T.Descripcion) as Tramo " &
                        " From casetaTramo CT Inner Join Tramo T On CT.TramoID=T.TramoID where CT.CasetaID=" & casetaID & " order by CT.TramoID asc"
            If cboTramoID.Items.Count > 0 Then
                cboTramoID.DataSource = Nothing
            End If

            _fuenteDatos = New DataSet
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

            '-----Falla si no hay configuración.
            If EsFuenteDatosValido(_fuenteDatos) = False Then
                lblEstatus.Text = "La caseta " & casetaID & " no tiene asignado ningún tramo."
                Exit Sub
            End If

            cboTramoID.DataSource = _fuenteDatos.Tables(0)
            cboTramoID.DisplayMember = "Tramo"
            cboTramoID.ValueMember = "TramoID"
            If cboTramoID.Items.Count > 0 Then
                cboTramoID.SelectedIndex = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#Region "Manejar Grid"
    ''' <summary>
    ''' Sets alternating white and sky-blue rows in 12-point text on the grid it is given; the
    ''' parameter hides the field of the same name.
    ''' </summary>
    Private Sub GenerarFormatoGrid(ByVal dgvLista As DataGridView)
        Try

            '-----GridViews
            With dgvLista
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub ObtenerFilaGrid(ByVal proceso As String)
        Dim filaIndex As Int32

        Try
            filaIndex = dgvLista.CurrentCell.RowIndex
            If filaIndex >= 0 Then
                Select Case proceso
                    Case Is = "btnEditar"

                    Case Is = "btnCotejo"
                End Select
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

#End Region
    ''' <summary>
    ''' Enables or disables only the two surplus-axle boxes. They are disabled while the
    ''' personalized option is on, because their values then come from the dialog.
    ''' </summary>
    Private Sub ActivarEE(ByVal activar As Boolean)
        txtL.Enabled = activar
        txtP.Enabled = activar

    End Sub
    ''' <summary>
    ''' The argument is the text written into every amount box; callers pass an empty string to
    ''' clear them. The payment-type combo goes back to index 0 only if it is further down, and the
    ''' status returns to 0 and Inactivo.
    ''' </summary>
    Private Sub LimpiarCaja(ByVal limpiar As String)


        If cboTipoPago.SelectedIndex > 0 Then
            Me.cboTipoPago.SelectedIndex = 0
        End If
        Me.txtT01M.Text = limpiar
        Me.txtT01A.Text = limpiar
        Me.txtT02B.Text = limpiar
        Me.txtT02C.Text = limpiar
        Me.txtT03B.Text = limpiar
        Me.txtT03C.Text = limpiar
        Me.txtL.Text = limpiar
        Me.txtP.Text = limpiar
        Me.txtT04B.Text = limpiar
        Me.txtT04C.Text = limpiar
        Me.txtT05C.Text = limpiar
        Me.txtT06C.Text = limpiar
        Me.txtT07C.Text = limpiar
        Me.txtT08C.Text = limpiar
        Me.txtT09C.Text = limpiar


        Me.lblActivo.Text = 0
        If lblActivo.Text = 0 Then
            lblEstatusTexto.Text = "Inactivo"
        End If
    End Sub
    ''' <summary>
    ''' The String parameter receives True or False from callers, and VB converts it back to Boolean
    ''' when it is assigned to Enabled. The focus call has no effect while the boxes are disabled.
    ''' </summary>
    Private Sub HabilitarCaja(ByVal habilitar As String)
        Me.txtT01A.Enabled = habilitar
        Me.txtT01M.Enabled = habilitar
        Me.txtT02B.Enabled = habilitar
        Me.txtT02C.Enabled = habilitar
        Me.txtT03B.Enabled = habilitar
        Me.txtT03C.Enabled = habilitar
        Me.txtT04B.Enabled = habilitar
        Me.txtT04C.Enabled = habilitar
        Me.txtT05C.Enabled = habilitar
        Me.txtT06C.Enabled = habilitar
        Me.txtT07C.Enabled = habilitar
        Me.txtT08C.Enabled = habilitar
        Me.txtT09C.Enabled = habilitar
        Me.txtL.Enabled = habilitar
        Me.txtP.Enabled = habilitar
        Me.chekPersonalizarEE.Enabled = habilitar
        Me.txtT01A.Focus()

    End Sub

    ''' <summary>
    ''' Turns Enter (character 13) into Tab: the key is marked handled so the box does not keep it,
    ''' and SendKeys moves focus to the next control in tab order.
    ''' </summary>
    Private Sub SimularTab(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Select Case True stops at the first true condition, so only one message is shown, checked in
    ''' this order: missing surplus-axle data, empty payment list, end date, caseta, tramo, then
    ''' empty boxes. The numeric check runs only after all of these pass.
    ''' </summary>
    Private Function SonDatosValidos() As Boolean
        Dim fechaI As Date = CDate(lblFechaInicio.Text)
        Dim fechaF As Date = CDate(lblFechaFin.Text)
        Dim mensaje As String = ""


        Select Case True
            Case chekPersonalizarEE.Checked AndAlso _datos.EsFuenteDatosValido(_dataSetEjes) = False
                If _datos.EsFuenteDatosValido(_dataSetEjes) = False Then
                    mensaje = "Tarifa Ejes excedentes no capturada."
                End If
            Case cboTipoPago.Items.Count <= 0
                mensaje = "El tipo de pago está vació."
            ' The end date must fall after today: an end date equal to today's date is refused, so
            ' it has to be at least tomorrow.
            Case fechaF.Date <= Now.Date
                mensaje = "La fecha fin es menor o igual a la fecha actual."
            Case cboCasetaID.Items.Count <= 0
                mensaje = "El número de caseta no es válido"
            Case cboTramoID.Items.Count <= 0
                mensaje = "El número de tramo no es válido"
            Case txtT01A.Text.Length <= 0 Or txtT01M.Text.Length <= 0 Or txtT02C.Text.Length <= 0 Or
                     txtT02B.Text.Length <= 0 Or txtT03B.Text.Length <= 0 Or txtT03C.Text.Length <= 0 Or
                     txtT04C.Text.Length <= 0 Or txtT04B.Text.Length <= 0 Or txtT05C.Text.Length <= 0 Or
                     txtT06C.Text.Length <= 0 Or txtT07C.Text.Length <= 0 Or txtT08C.Text.Length <= 0 Or
                     txtT03C.Text.Length <= 0 Or txtT09C.Text.Length <= 0 Or txtL.Text.Length <= 0 Or txtP.Text.Length <= 0
                mensaje = "Falta capturar importe de la clase vehícular."
        End Select


        If String.IsNullOrEmpty(mensaje) = False Then
            MessageBox.Show(mensaje, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If String.IsNullOrEmpty(mensaje) = False Then
            MessageBox.Show(mensaje, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        ' Select Case False matches the first box whose text IsNumeric rejects, and it sets a
        ' single message for all of them.
        Select Case False 'Validamos que el importe sea correcto.
            Case IsNumeric(txtT01A.Text), IsNumeric(txtT01M.Text), IsNumeric(txtT02C.Text),
                 IsNumeric(txtT02B.Text), IsNumeric(txtT03B.Text), IsNumeric(txtT03C.Text),
                 IsNumeric(txtT04C.Text), IsNumeric(txtT04B.Text), IsNumeric(txtT05C.Text),
                 IsNumeric(txtT06C.Text), IsNumeric(txtT07C.Text), IsNumeric(txtT08C.Text),
                 IsNumeric(txtT03C.Text), IsNumeric(txtT09C.Text), IsNumeric(txtL.Text), IsNumeric(txtP.Text)
                mensaje = "Importe incorrecto."
        End Select

        If String.IsNullOrEmpty(mensaje) = False Then
            MessageBox.Show(mensaje, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Schema matching the row fields LlenarTarifa fills. Importe and the axle columns are Decimal,
    ''' so amount text from the boxes is converted when it is assigned.
    ''' </summary>
    Private Sub CrearTablaTarifa()
        dataSetTarifa = New DataSet
        dataSetTarifa.Tables.Add("Tarifa")

        dataSetTarifa.Tables(0).Columns.Add("CasetaID")
        dataSetTarifa.Tables(0).Columns("CasetaID").DataType = Type.GetType("System.Int32")
        dataSetTarifa.Tables(0).Columns.Add("TramoID")
        dataSetTarifa.Tables(0).Columns("TramoID").DataType = Type.GetType("System.Int32")
        dataSetTarifa.Tables(0).Columns.Add("TipoPagoID")
        dataSetTarifa.Tables(0).Columns("TipoPagoID").DataType = Type.GetType("System.String")
        dataSetTarifa.Tables(0).Columns.Add("Importe")
        dataSetTarifa.Tables(0).Columns("Importe").DataType = Type.GetType("System.Decimal")
        dataSetTarifa.Tables(0).Columns.Add("VehiculoID")
        dataSetTarifa.Tables(0).Columns("VehiculoID").DataType = Type.GetType("System.String")
        dataSetTarifa.Tables(0).Columns.Add("FechaInicio")
        dataSetTarifa.Tables(0).Columns("FechaInicio").DataType = Type.GetType("System.DateTime")
        dataSetTarifa.Tables(0).Columns.Add("HoraInicio")
        dataSetTarifa.Tables(0).Columns("HoraInicio").DataType = Type.GetType("System.String")
        dataSetTarifa.Tables(0).Columns.Add("FechaFin")
        dataSetTarifa.Tables(0).Columns("FechaFin").DataType = Type.GetType("System.DateTime")
        dataSetTarifa.Tables(0).Columns.Add("HoraFin")
        dataSetTarifa.Tables(0).Columns("HoraFin").DataType = Type.GetType("System.String")
        dataSetTarifa.Tables(0).Columns.Add("ImporteEjeLigero")
        dataSetTarifa.Tables(0).Columns("ImporteEjeLigero").DataType = Type.GetType("System.Decimal")
        dataSetTarifa.Tables(0).Columns.Add("ImporteEjePesado")
        dataSetTarifa.Tables(0).Columns("ImporteEjePesado").DataType = Type.GetType("System.Decimal")
    End Sub

    ''' <summary>
    ''' Sets existe through ByRef and returns any exception instead of throwing. existe becomes True
    ''' when at least one tarifa row has the same caseta, tramo, payment type and start date text.
    ''' </summary>
    Private Function ExisteTarifa(ByVal casetaID As Integer, ByVal tramoID As Integer, ByVal fecha As String, ByVal pagoID As String, ByRef existe As Boolean) As Exception
        Try
            existe = False
            _fuenteDatos = New DataSet
            _consulta = "select * from Tarifa where CasetaID=" & casetaID & " and TramoID=" & tramoID & " and TipoPagoID='" & EscaparTexto(pagoID) & "' and FechaInicio='" & EscaparTexto(fecha) & "'"
            _fuenteDatos = Me._datos.ObtenerFuenteDeDatos(_consulta)

            Select Case EsFuenteDatosValido(_fuenteDatos)
                Case True : existe = True
            End Select

            Return Nothing
        Catch ex As Exception
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the first surplus-axle rate in _dataSetEjes for the class and type: the eje ligero
    ''' value when esEjeLigero is True, otherwise eje pesado. For T02B with False it returns
    ''' ImporteEjePesado. With no match the result is 0; an error shows a message and also returns
    ''' 0.
    ''' </summary>
    Private Function ObtenerTarifaEEL(ByVal tipoPagoID As String, ByVal vehiculoID As String, ByVal esEjeLigero As Boolean) As Decimal
        Dim eel As Decimal = 0
        Try

            Dim t As DataRow() = _dataSetEjes.Tables("Tarifa").Select("VehiculoID='" + EscaparTexto(vehiculoID) + "'  And TipoPagoID='" + EscaparTexto(tipoPagoID) + "'")
            If t.Length > 0 Then
                If esEjeLigero = True Then
                    eel = t(0).Item("ImporteEjeLigero")
                Else
                    eel = t(0).Item("ImporteEjePesado")
                End If

            End If

            Return eel
        Catch ex As Exception
            MessageBox.Show("Falla al calcular la tarifa EE Lijero. Causa: " & ex.Message)
            Return eel
        End Try
    End Function
    ''' <summary>
    ''' Builds one row per vehicle class: T01A, T01M, T02B, T02C, T03B to T03C and T04B to T09C.
    ''' Without the personalized option, every row carries the txtL and txtP values. With it, T01A
    ''' and T01M take a per-class eje ligero rate and 0 for pesado, while every other class takes a
    ''' per-class eje pesado rate and 0 for ligero.
    ''' </summary>
    Private Function LlenarTarifa() As Exception
        Try
            If dataSetTarifa IsNot Nothing Then
                If dataSetTarifa.Tables.Count > 0 Then
                    If dataSetTarifa.Tables(0).Rows.Count > 0 Then
                        ' Clears the previous attempt's rows so a repeated save does not send
                        ' duplicates.
                        dataSetTarifa.Clear()
                    End If
                End If
            End If

            Dim row As DataRow = dataSetTarifa.Tables(0).NewRow()

            '-----Construye la tarifa.
            _tarifa.CasetaID = cboCasetaID.SelectedValue
            _tarifa.TramoID = cboTramoID.SelectedValue
            _tarifa.FechaInicio = CDate(lblFechaInicio.Text)
            _tarifa.FechaFin = CDate(lblFechaFin.Text)

            _tarifa.ImporteEjeLigero = txtL.Text
            _tarifa.ImporteEjePesado = txtP.Text

            _tarifa.TipoPagoID = cboTipoPago.Text.Substring(0, cboTipoPago.Text.IndexOf("-"))

            'LlenarEjeExcedente
            Dim ee As Boolean = chekPersonalizarEE.CheckState

            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            ' The box text is converted to Decimal by the column type; SonDatosValidos has already
            ' checked that it is numeric.
            row("Importe") = txtT01A.Text
            row("VehiculoID") = "T01A"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T01A", True)
                row("ImporteEjePesado") = 0
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT01M.Text
            row("VehiculoID") = "T01M"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T01M", True)
                row("ImporteEjePesado") = 0
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT02B.Text
            row("VehiculoID") = "T02B"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T02B", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT02C.Text
            row("VehiculoID") = "T02C"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T02C", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT03B.Text
            row("VehiculoID") = "T03B"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T03B", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT03C.Text
            row("VehiculoID") = "T03C"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T03C", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT04B.Text
            row("VehiculoID") = "T04B"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T04B", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT04C.Text
            row("VehiculoID") = "T04C"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T04C", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT05C.Text
            row("VehiculoID") = "T05C"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T05C", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT06C.Text
            row("VehiculoID") = "T06C"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T06C", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT07C.Text
            row("VehiculoID") = "T07C"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T07C", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT08C.Text
            row("VehiculoID") = "T08C"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T08C", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            row = dataSetTarifa.Tables(0).NewRow()
            row("CasetaID") = _tarifa.CasetaID
            row("TramoID") = _tarifa.TramoID
            row("TipoPagoID") = _tarifa.TipoPagoID
            row("Importe") = txtT09C.Text
            row("VehiculoID") = "T09C"
            row("FechaInicio") = _tarifa.FechaInicio
            row("FechaFin") = _tarifa.FechaFin
            If ee = True Then
                row("ImporteEjeLigero") = 0
                row("ImporteEjePesado") = ObtenerTarifaEEL(_tarifa.TipoPagoID, "T09C", False)
            Else
                row("ImporteEjeLigero") = _tarifa.ImporteEjeLigero
                row("ImporteEjePesado") = _tarifa.ImporteEjePesado
            End If
            dataSetTarifa.Tables(0).Rows.Add(row)

            If EsFuenteDatosValido(dataSetTarifa) = False Then
                Throw New Exception("Tarifa no cargada")
            End If

            Return Nothing
        Catch ex As Exception
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' Saves each row through GuardarDatosTarifa as inactive and in process, with MEE taken from
    ''' the checkbox. The first failure is rethrown and returned, and rows written before it stay in
    ''' the table for btnGuardar to delete. The parameter hides the field of the same name.
    ''' </summary>
    Private Function Guardar(ByVal dataSetTarifa As DataSet) As Exception

        Try

            For Each Row As DataRow In dataSetTarifa.Tables(0).Rows

                ' Values are read back as text and converted with CInt, CDec and CDate, so the
                ' date conversion follows the current culture.
                _tarifa.CasetaID = CInt(Row.Item("CasetaID").ToString)
                _tarifa.TramoID = CInt(Row.Item("TramoID").ToString)
                _tarifa.TipoPagoID = Row.Item("TipoPagoID").ToString
                _tarifa.VehiculoID = Row.Item("VehiculoID").ToString
                _tarifa.Importe = CDec(Row.Item("Importe").ToString)
                _tarifa.FechaInicio = CDate(Row.Item("FechaInicio").ToString)
                _tarifa.FechaFin = CDate(Row.Item("FechaFin").ToString)
                _tarifa.ImporteEjeLigero = Row.Item("ImporteEjeLigero").ToString
                _tarifa.ImporteEjePesado = Row.Item("ImporteEjePesado").ToString
                _tarifa.Activo = False
                _tarifa.Enproceso = True
                _tarifa.MEE = chekPersonalizarEE.CheckState
                _excepcion = Nothing
                _excepcion = Me._datos.GuardarDatosTarifa(_tarifa)
                If _excepcion IsNot Nothing Then
                    Throw New Exception(_excepcion.Message)
                End If
            Next

            Return Nothing

        Catch ex As Exception
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' Enters edit mode: boxes and Guardar on, key groups locked. btnNuevo ends up enabled because
    ''' the second assignment wins.
    ''' </summary>
    Private Sub Editar()
        HabilitarCaja(True)
        btnGuardar.Enabled = True
        btnNuevo.Enabled = False
        btnGuardar.Enabled = True
        btnNuevo.Enabled = True
        grpCaseta.Enabled = False
        grpVigencia.Enabled = False
        grpPago.Enabled = False

    End Sub

    ''' <summary>
    ''' Every amount box sends its KeyPress to SimularTab, so Enter moves to the next box.
    ''' </summary>
    Private Sub txtT01A_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT01A.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT01M_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT01M.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT02B_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT02B.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT02C_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT02C.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT03B_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT03B.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT03C_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT03C.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT04B_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT04B.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT04C_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT04C.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT05C_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT05C.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT06C_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT06C.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT07C_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT07C.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT08C_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT08C.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtT09C_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT09C.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtL_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtL.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtP.KeyPress
        SimularTab(e)
    End Sub

    ''' <summary>
    ''' Opens the numeric keypad without blocking and gives it this form. While the picture is
    ''' disabled, its click cannot open another keypad. The position is set after Show, so the
    ''' window moves once it is visible.
    ''' </summary>
    Private Sub PictureTeclado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureTeclado.Click
        PictureTeclado.Enabled = False
        Dim t As New frmTecladoNumerico(Me)

        t.Show()
        t.Location = New Point(500, 250)

    End Sub
#End Region

#Region "Eventos GotFocus"
    ''' <summary>
    ''' Each amount box sends GotFocus to ObtenerFoco and LostFocus to PerderFoco, giving the
    ''' highlight and the _objetoTextBox tracking.
    ''' </summary>
    Private Sub txtT01A_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT01A.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT01A_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT01A.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT01M_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT01M.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT01M_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT01M.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT02B_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT02B.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT02B_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT02B.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT02C_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT02C.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT02C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT02C.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT03B_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT03B.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT03B_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT03B.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT03C_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT03C.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT03C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT03C.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT04B_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT04B.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT04B_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT04B.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT04C_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT04C.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT04C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT04C.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT05C_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT05C.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT05C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT05C.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT06C_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT06C.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT06C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT06C.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT07C_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT07C.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT07C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT07C.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT08C_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT08C.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT08C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT08C.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtT09C_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT09C.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtT09C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtT09C.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtL.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtL.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtP.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtP.LostFocus
        PerderFoco(sender, e)
    End Sub
#End Region


    Private Sub dgvLista_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLista.CellClick
        Dim columnaNombre As String

        If dgvLista Is Nothing Then
            Exit Sub
        End If

        If dgvLista.RowCount <= 0 Then
            Exit Sub
        End If

        ' Clicks on the row header column, or on the column headers, have index -1.
        If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then
            Exit Sub
        End If

        ' The clicked column's name decides the action; only a column named btnEditar forwards to
        ' ObtenerFilaGrid.
        columnaNombre = dgvLista.Columns(e.ColumnIndex).Name
        Select Case columnaNombre
            Case Is = "btnEditar"
                ObtenerFilaGrid(columnaNombre)

            Case Is = "btnCotejo"
        End Select

    End Sub

    ''' <summary>
    ''' Modal date picker for the start date. Cancelling leaves the label unchanged; otherwise the
    ''' returned text becomes the start date that ExisteTarifa, LlenarTarifa and the edit statements
    ''' use.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Dim fecha As New frmFecha
        Dim fechaI As String
        fecha.ShowDialog()
        If fecha._cancel = True Then
            Exit Sub
        End If
        fechaI = fecha._fecha
        lblFechaInicio.Text = fechaI
    End Sub

    ''' <summary>
    ''' Same picker for the end date; SonDatosValidos and LlenarTarifa parse this label with CDate.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Dim fecha As New frmFecha
        Dim fechaF As String

        fecha.ShowDialog()
        If fecha._cancel = True Then
            Exit Sub
        End If
        fechaF = fecha._fecha
        lblFechaFin.Text = fechaF
    End Sub
#Region "Personalizar Excedente"
    ''' <summary>
    ''' Opens frmEdicionTarifa modally with the selected payment type, tramo, caseta and start date.
    ''' Cancelling empties _dataSetEjes and unchecks the option, which through CheckedChanged
    ''' re-enables txtL and txtP. On accept, the first returned row fills txtL and txtP so the empty
    ''' and numeric checks on those boxes pass.
    ''' </summary>
    Private Sub MostrarTarifaEE(ByVal texto As String)
        Try

            Dim dialogo As New frmEdicionTarifa(cboTipoPago.SelectedValue, cboTramoID.SelectedValue, cboCasetaID.SelectedValue,
                                                lblFechaInicio.Text, texto)
            dialogo.ShowDialog()

            If dialogo._cancel = True Then
                _dataSetEjes = New DataSet
                chekPersonalizarEE.Checked = False
                Exit Sub
            End If

            _dataSetEjes = dialogo.dataSetTarifa
            '-----Falla si no hay configuración.
            If _datos.EsFuenteDatosValido(_dataSetEjes) = False Then
                Exit Sub
            End If

            Me.txtL.Text = _dataSetEjes.Tables(0).Rows(0).Item("ImporteEjeLigero")
            Me.txtP.Text = _dataSetEjes.Tables(0).Rows(0).Item("ImporteEjePesado")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fires on every change, including ones made in code. Each time the option becomes checked,
    ''' the dialog opens again and the axle boxes are locked; unchecking unlocks them.
    ''' </summary>
    Private Sub chekPersonalizarEE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chekPersonalizarEE.CheckedChanged
        Dim texto As String
        If Me.chekPersonalizarEE.Checked = False Then
            ActivarEE(True)
        Else
            ActivarEE(False)
            texto = Me._texto
            MostrarTarifaEE(texto)
        End If
    End Sub


#End Region

    ''' <summary>
    ''' A left-button press anywhere on the form's own surface starts a window drag through
    ''' moverForm.
    ''' </summary>
    Private Sub frmTarifa_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If (e.Button = MouseButtons.Left) Then
            Call moverForm()
        End If
    End Sub

    ''' <summary>
    ''' frmConsultaTarifas is modal; once it closes, the payment-type list is reloaded so status
    ''' changes made there appear.
    ''' </summary>
    Private Sub btnActivar_Click(sender As Object, e As EventArgs) Handles btnActivar.Click
        Dim vista As New frmConsultaTarifas
        vista.ShowDialog()
        ObtenerTipoPagoID()

    End Sub

    ''' <summary>
    ''' Closes the form, like btnClose.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub txtT01M_TextChanged(sender As Object, e As EventArgs) Handles txtT01M.TextChanged

    End Sub

    Private Sub txtT01A_TextChanged(sender As Object, e As EventArgs) Handles txtT01A.TextChanged

    End Sub

    ''' <summary>
    ''' Opens the remote update form modally; nothing on this form is reloaded afterwards.
    ''' </summary>
    Private Sub btnActualizacionRemoto_Click(sender As Object, e As EventArgs) Handles btnActualizacionRemoto.Click
        Dim act As frmActualizacionRemoto = New frmActualizacionRemoto
        act.ShowDialog()

    End Sub

    Private Sub grpVigencia_Enter(sender As Object, e As EventArgs) Handles grpVigencia.Enter

    End Sub
End Class
