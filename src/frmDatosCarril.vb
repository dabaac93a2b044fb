' Shows the lane record for the session's booth in a read-only grid, copies a clicked row into
' editable boxes and combos, and saves the edited values through the data layer. Text comparison
' is case-insensitive, so checks such as Text = "SI" also match "si". On load, Inicializar clears
' the fields, queries Carril filtered by the session's CasetaID, binds the grid, disables the
' fields and fills the operation-mode combo. Clicking the grid loads and enables the fields.
' Guardar validates them, sends them to ActualizarDatosCarrilEmergente and, on success, copies the
' two TLP flags into the shared session before reloading and closing. _fuenteDatos and _consulta
' are reused by successive queries, so the grid must be bound before the next query replaces them.
Option Compare Text

Imports Negocio
Imports System.Data.SqlClient
Imports System.Data
Imports Negocio.Entidades


Public Class frmDatosCarril

    ''' <summary>
    ''' Receives the Exception returned by the update call; Nothing means the save succeeded.
    ''' </summary>
    Private _excepcion As Exception = Nothing
    Private _mensaje As String = String.Empty
    ''' <summary>
    ''' True while a grid row is loaded for editing; cancel and a successful save reset it.
    ''' </summary>
    Private _edicion As Boolean
    ''' <summary>
    ''' One data-access object serves every query and the update on this form.
    ''' </summary>
    Private _datos As New Negocio.ConexionDatos(True, 0)


    ''' <summary>
    ''' Overwritten by each query; the grid's view keeps the table it was given, not later results.
    ''' </summary>
    Private _fuenteDatos As New DataSet
    Private _dataAdapter As New SqlClient.SqlDataAdapter

    Private _consulta As String = String.Empty
    Dim _sesion As Negocio.Entidades.Sesion

    ''' <summary>
    ''' Backing field for Instancia; it is never reset in this class.
    ''' </summary>
    Private Shared _instancia As frmDatosCarril

    ''' <summary>
    ''' Creates one shared form on first use, built with that call's session, and returns that same
    ''' form on later calls.
    ''' </summary>
    Public Shared Function Instancia(sesion As Sesion) As frmDatosCarril
        If (_instancia Is Nothing) Then
            _instancia = New frmDatosCarril(sesion)
        End If
        Return _instancia
    End Function

    Public _esSoloNumeros As Boolean
    ''' <summary>
    ''' Set by ObtenerFoco to the text box that last gained focus, so the on-screen keyboard form
    ''' can type into it.
    ''' </summary>
    Public _objetoTextBox As TextBox

    Public _esBotonDelete As Boolean

    ''' <summary>
    ''' The session supplies CasetaID for the lane query and receives the TLP flags after a save.
    ''' </summary>
    Public Sub New(sesion As Sesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _sesion = sesion

    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDatosCarril_Load(sender As Object, e As EventArgs) Handles Me.Load
        Inicializar()
    End Sub

    ''' <summary>
    ''' Rebuilds the form to its idle state: cleared, reloaded from the database, fields disabled.
    ''' </summary>
    Private Sub Inicializar()
        ' Clearing first keeps values from an earlier edit from showing after a reload.
        LimpiarCaja("")

        ' TOP 1 limits the grid to a single lane for this booth. IsNull turns missing TLP flags
        ' into 0, so LlenarDesdeGrid can convert them to Boolean.
        _consulta = "SELECT top 1 CarrilID, CarrilNacional, Cuerpo, CasetaID, Caseta, TramoID, Tramo, " & _
                   " Operacion, OperacionID, IPFTP,Plaza,GenerarTXT,TipoTXT,IsNull(TLPCobroAutomatico,0) as TLPCobroAutomatico,IsNull(TLPCorteAutomatico,0) as TLPCorteAutomatico FROM Carril " & "" & "where CasetaID=" & _sesion.CasetaID

        _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)


        ' The grid must be bound here, because CargarModoOperacion replaces _fuenteDatos with the
        ' operation-mode table.
        CargarGrid()

        Me.KeyPreview = True
        ' Fields stay read-only until the user clicks a grid row.
        HabilitarCaja(False)
        CargarModoOperacion()
        If cboOperacion.Items.Count <> 0 Then
            cboOperacion.SelectedIndex = 0

        End If
        ' Index 0 stands for "generate TXT = true", matching the mapping in LlenarDesdeGrid.
        cboGenerarTXT.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills cboOperacion from ModoOperacion, showing Operacion and using OperacionID as the value
    ''' Guardar sends.
    ''' </summary>
    Private Sub CargarModoOperacion()
        _consulta = "select OperacionID,Operacion From ModoOperacion order by operacion asc;"
        _fuenteDatos = New DataSet
        _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

        ' An empty or failed result leaves the combo as it was.
        If EsFuenteDatosValido(_fuenteDatos) = False Then
            Return
        End If
        cboOperacion.DataSource = _fuenteDatos.Tables(0)
        cboOperacion.ValueMember = "OperacionID"
        cboOperacion.DisplayMember = "Operacion"

        If cboOperacion.Items.Count <> 0 Then
            cboOperacion.SelectedIndex = 0
        End If

    End Sub



    ''' <summary>
    ''' Wraps the lane table in a read-only DataView sorted by CarrilID. Any failure, such as a
    ''' result with no table, is shown in a message box instead of being thrown.
    ''' </summary>
    Private Sub CargarGrid()

        Try

            dvLista.Table = _fuenteDatos.Tables(0)
            dvLista.Table.TableName = "Lista"
            dvLista.AllowDelete = False
            dvLista.AllowEdit = False
            dvLista.AllowNew = False
            dvLista.Sort = "CarrilID"
            dgvLista.DataSource = dvLista

            GenerarFormatoGrid(dgvLista)

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the first table has at least one row. Nothing, no tables, zero rows
    ''' or any exception all give False.
    ''' </summary>
    Private Function EsFuenteDatosValido(ByVal datSet As System.Data.DataSet) As Boolean
        Try
            If datSet Is Nothing Then
                Return False

            ElseIf datSet.Tables.Count > 0 Then

                Return datSet.Tables(0).Rows.Count > 0

            End If
            Return False
        Catch exc As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies each column of the clicked row into its control by moving CurrentCell to that named
    ''' cell. The grid must therefore contain columns with exactly these names.
    ''' </summary>
    Public Sub LlenarDesdeGrid()
        If dgvLista.CurrentCell Is Nothing Then
            Return
        End If
        Dim nRecord As Integer = dgvLista.CurrentCell.RowIndex

        ' A negative row index means no data row is selected, so nothing is copied.
        If nRecord >= 0 Then
            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("CarrilID")
            txtCarrilID.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("CarrilNacional")
            txtCarrilNacional.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("Cuerpo")
            txtCuerpo.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("CasetaID")
            txtCasetaID.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("Caseta")
            txtCaseta.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("TramoID")
            txtTramoID.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("Tramo")
            txtTramo.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("Operacion")
            ' Operacion is the only cell checked for DBNull here. Setting Text selects the combo
            ' item with that display text.
            cboOperacion.Text = IIf(dgvLista.CurrentCell.Value Is DBNull.Value, _
                                    String.Empty, dgvLista.CurrentCell.Value)

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("IPFTP")
            txtFTP.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("Plaza")
            txtPlaza.Text = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("GenerarTXT")
            ' The bit column converts to Boolean. True maps to index 0 and False to index 1, so
            ' item 0 must read "SI" for Guardar to send 1 back.
            Dim generarTxt As Boolean = dgvLista.CurrentCell.Value
            If generarTxt = True Then
                cboGenerarTXT.SelectedIndex = 0
            Else
                cboGenerarTXT.SelectedIndex = 1
            End If

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("TipoTXT")
            txtTipoTXT.Text = dgvLista.CurrentCell.Value

            ' These columns cannot be null because the query wraps them in IsNull(..., 0).
            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("TLPCobroAutomatico")
            Dim tlpCobro As Boolean = dgvLista.CurrentCell.Value
            If tlpCobro = True Then
                cboTlpCobroAutomatico.SelectedIndex = 0
            Else
                cboTlpCobroAutomatico.SelectedIndex = 1
            End If

            dgvLista.CurrentCell = dgvLista.Rows(nRecord).Cells("TLPCorteAutomatico")
            Dim tlpcorte As Boolean = dgvLista.CurrentCell.Value
            If tlpcorte = True Then
                cboCorteTLPAutomatico.SelectedIndex = 0
            Else
                cboCorteTLPAutomatico.SelectedIndex = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies white and sky-blue alternating rows and a 12-point font. Any styling error is
    ''' ignored. The parameter hides the form field of the same name.
    ''' </summary>
    Private Sub GenerarFormatoGrid(ByVal dgvLista As DataGridView)
        Try
            With dgvLista

                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12)

            End With

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets every text box to the given text (callers pass an empty string) and resets both combos
    ''' to their first item. The TLP combos are not reset.
    ''' </summary>
    Private Sub LimpiarCaja(ByVal limpiar As String)
        txtCarrilID.Text = limpiar
        txtCarrilNacional.Text = limpiar
        txtCuerpo.Text = limpiar
        txtCasetaID.Text = limpiar
        txtTramoID.Text = limpiar
        txtTramo.Text = limpiar
        txtCaseta.Text = limpiar
        txtEstatus.Text = limpiar
        txtFTP.Text = limpiar
        txtPlaza.Text = limpiar
        txtTipoTXT.Text = limpiar
        If cboOperacion.Items.Count <> 0 Then
            cboOperacion.SelectedIndex = 0
        End If
        cboGenerarTXT.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Callers pass Booleans, which become "True" or "False" and convert back when assigned to
    ''' Enabled. txtFTP, txtEstatus and the TLP combos are not affected.
    ''' </summary>
    Private Sub HabilitarCaja(ByVal habilitar As String)
        txtCarrilID.Enabled = habilitar
        txtCarrilNacional.Enabled = habilitar
        txtCuerpo.Enabled = habilitar
        txtCasetaID.Enabled = habilitar
        txtCaseta.Enabled = habilitar
        txtTramoID.Enabled = habilitar
        txtTramo.Enabled = habilitar
        txtPlaza.Enabled = habilitar
        txtTipoTXT.Enabled = habilitar

        cboOperacion.Enabled = habilitar
        cboGenerarTXT.Enabled = habilitar

    End Sub

    ''' <summary>
    ''' Checks the required fields in a fixed order and reports only the first empty one. For
    ''' example, if both CarrilID and Cuerpo are empty, only the CarrilID message appears.
    ''' </summary>
    Public Sub Guardar()
        Dim estatusColor As Drawing.Color
        Dim validacion As String = String.Empty

        Try


            If txtCarrilID.Text.Length <= 0 Then
                validacion = "El campo carrilID está vació."
            ElseIf txtCuerpo.Text.Length <= 0 Then
                validacion = "El campo cuerpo de carril está vació."
            ElseIf txtCasetaID.Text.Length <= 0 Then
                validacion = "El campo casetaID está vació."
            ElseIf txtTramoID.Text.Length <= 0 Then
                validacion = "El campo tramoID está vació."
            ElseIf txtTipoTXT.TextLength <= 0 Then
                validacion = "Campo tipo TipoTXT está vació."

            End If

            If Not String.IsNullOrEmpty(validacion) Then
                txtEstatus.Text = validacion
                Return

            End If
            ' Each "SI" combo becomes 1 and any other text becomes 0. For example, GenerarTXT "NO"
            ' sends 0. Operation mode is sent both as its display text and as its OperacionID.
            _excepcion = _datos.ActualizarDatosCarrilEmergente(txtCarrilID.Text, txtCarrilNacional.Text, txtCuerpo.Text, _
                            txtCasetaID.Text, txtCaseta.Text, txtTramoID.Text, txtTramo.Text, _
                            cboOperacion.Text, cboOperacion.SelectedValue, txtFTP.Text, txtPlaza.Text, _
                            IIf(Me.cboGenerarTXT.Text = "SI", 1, 0), txtTipoTXT.Text,
                            IIf(Me.cboTlpCobroAutomatico.Text = "SI", 1, 0),
                            IIf(Me.cboCorteTLPAutomatico.Text = "SI", 1, 0))

            If _excepcion Is Nothing Then
                _mensaje = "Proceso con éxito."
                estatusColor = Color.DarkGreen


                ' Writing the flags into the session lets other code using the same session see
                ' the new settings without another query.
                If Me.cboTlpCobroAutomatico.Text = "SI" Then _sesion.TLPCobroAutomatico = 1 Else _sesion.TLPCobroAutomatico = 0

                If Me.cboCorteTLPAutomatico.Text = "SI" Then _sesion.TLPCorteAutomatico = 1 Else _sesion.TLPCorteAutomatico = 0


                ' Reloads the grid and closes the form. The status text below is then written to
                ' the closed form.
                Inicializar()
                _edicion = False
                Me.Close()
            Else
                ' On failure the form stays open with the user's edits and shows the error in
                ' coral.
                _mensaje = _excepcion.Message
                estatusColor = Color.Coral
            End If
            txtEstatus.Text = _mensaje
            txtEstatus.ForeColor = estatusColor

        Catch exc As Exception
            txtEstatus.Text = exc.Message

        End Try

    End Sub

    ''' <summary>
    ''' Enter (character 13) is swallowed and replaced by a Tab keystroke, so Enter moves focus to
    ''' the next control in tab order.
    ''' </summary>
    Private Sub SimularTab(ByVal e As KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Highlights the focused box and records it for the on-screen keyboard.
    ''' </summary>
    Private Sub ObtenerFoco(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, TextBox).BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = CType(sender, TextBox)   'se obtiene el objeto que gana foco para poder utilizarlo desde FrmTeclado
    End Sub

    Private Sub PerderFoco(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, TextBox).BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Order matters: clear, enable, fill from the row, then disable CarrilID so the lane ID cannot
    ''' be edited.
    ''' </summary>
    Private Sub dgvLista_Click(sender As Object, e As EventArgs) Handles dgvLista.Click
        LimpiarCaja("")
        HabilitarCaja(True)
        LlenarDesdeGrid()
        _edicion = True
        Me.txtCarrilID.Enabled = False
    End Sub

    ''' <summary>
    ''' Discards edits by reloading from the database and returning to read-only mode.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Inicializar()
        HabilitarCaja(False)
        _edicion = False
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        Guardar()
    End Sub

    Private Sub txtCarrilID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCarrilID.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtCarrilNacional_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCarrilNacional.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtCuerpo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCuerpo.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtCasetaID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCasetaID.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtCaseta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCaseta.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTramoID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTramoID.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTramo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTramo.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtIPServidor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        SimularTab(e)
    End Sub

    Private Sub cboAforo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        SimularTab(e)
    End Sub

    Private Sub cboOperacion_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cboOperacion.KeyPress
        SimularTab(e)
    End Sub

    Private Sub NumericTolerancia_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        SimularTab(e)
    End Sub

    Private Sub txtFTP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFTP.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTelepeaje_KeyPress(sender As Object, e As KeyPressEventArgs)
        SimularTab(e)
    End Sub

    Private Sub PictureTeclado_Click(sender As Object, e As EventArgs) Handles PictureTeclado.Click
        ' The keyboard form receives this form so it can reach _objetoTextBox.
        Dim teclado As New frmTecladoDatosCarril(Me)
        teclado.Show()
    End Sub

    ''Obtener y perder el foco label

    Private Sub txtCarrilID_GotFocus(sender As Object, e As EventArgs) Handles txtCarrilID.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    ''' <summary>
    ''' CarrilID clears its highlight on any key press while focused, not on losing focus like the
    ''' other boxes.
    ''' </summary>
    Private Sub txtCarrilID_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles txtCarrilID.PreviewKeyDown
        PerderFoco(sender, e)
    End Sub

    Private Sub txtCarrilNacional_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCarrilNacional.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtCarrilNacional_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCarrilNacional.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtCuerpo_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCuerpo.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtCuerpo_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCuerpo.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtCasetaID_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCasetaID.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtCasetaID_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCasetaID.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtCaseta_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCaseta.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtCaseta_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCaseta.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTramoID_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTramoID.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTramoID_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTramoID.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTramo_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTramo.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTramo_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTramo.LostFocus
        PerderFoco(sender, e)
    End Sub


    Private Sub txtFTP_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtFTP.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFTP_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtFTP.LostFocus
        PerderFoco(sender, e)
    End Sub



    ''' <summary>
    ''' Plaza follows the same Enter-as-Tab and highlight pattern as the other text boxes.
    ''' </summary>
    Private Sub txtPlaza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPlaza.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtPlaza_GotFocus(sender As Object, e As EventArgs) Handles txtPlaza.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtPlaza_LostFocus(sender As Object, e As EventArgs) Handles txtPlaza.LostFocus
        PerderFoco(sender, e)
    End Sub

    ''' <summary>
    ''' TipoTXT gets only the highlight handlers; Enter does not move focus from this box.
    ''' </summary>
    Private Sub txtTipoTXT_GotFocus(sender As Object, e As EventArgs) Handles txtTipoTXT.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTipoTXT_LostFocus(sender As Object, e As EventArgs) Handles txtTipoTXT.LostFocus
        PerderFoco(sender, e)
    End Sub
End Class
