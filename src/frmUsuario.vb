''' <summary>
''' Lets an operator list, search, create and edit user records for the session's CasetaID, with a
''' grid of users beside a set of edit boxes. On load, the list query is chosen by the session's
''' TipoPerfil, run into _fuenteDatos, bound through dvLista to dgvLista, and the user-type combo is
''' filled. Clicking a row copies its values into the boxes and sets _edicion to True; btnNuevo
''' clears the boxes and sets it to False. Guardar sends the boxes and _edicion to
''' GuardarDatosUsuario and, on success, writes a log entry and reloads everything. _consulta is
''' shared scratch text that the user query and the profile query both overwrite, and Instancia
''' hands out one shared form.
''' </summary>
Public Class frmUsuario

    ''' <summary>
    ''' _excepcion holds what the last GuardarDatosUsuario call returned, where Nothing counts as
    ''' success; _mensaje is the status text shown afterwards.
    ''' </summary>
    Private _excepcion As Exception = Nothing, _mensaje As String = String.Empty
    ''' <summary>
    ''' Set to True by a grid click and to False by Nuevo, Cancelar and a successful save; it is
    ''' passed as the last argument of GuardarDatosUsuario and picks the "Edició" or "Alta" label of
    ''' the log entry.
    ''' </summary>
    Private _edicion As Boolean
    Private _datos As Negocio.ConexionDatos = New Negocio.ConexionDatos(True, 0)
    ''' <summary>
    ''' The last loaded user list; LlenarDesdeGrid reads the password from here because the Password
    ''' column is hidden in the grid.
    ''' </summary>
    Private _fuenteDatos As DataSet = New DataSet
    Private _dataAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private _consulta As String = ""
    ''' <summary>
    ''' The one form returned by Instancia; the sesion passed to later calls is ignored once it
    ''' exists.
    ''' </summary>
    Private Shared _instancia As frmUsuario
    ''' <summary>
    ''' _objetoTextBox is the text box that last got focus, set by ObtenerFoco and left in place
    ''' after focus is lost; it is public, and frmTeclado receives this form in its constructor.
    ''' </summary>
    Public _esSoloNumeros As Boolean, _objetoTextBox As TextBox, _esBotonDelete As Boolean
    ''' <summary>
    ''' Copied from the session in the constructor; it stays 0 when sesion is Nothing.
    ''' </summary>
    Dim _casetaID As Integer = 0
    Private _sesion As Negocio.Entidades.Sesion

    Public Sub New(sesion As Negocio.Entidades.Sesion)
        InitializeComponent()
        _sesion = sesion
        If _sesion IsNot Nothing Then
            _casetaID = _sesion.CasetaID
        End If
    End Sub

    ''' <summary>
    ''' Creates the form only on the first call and returns the cached one afterwards.
    ''' </summary>
    Public Shared Function Instancia(sesion As Negocio.Entidades.Sesion) As frmUsuario
        If _instancia Is Nothing Then
            _instancia = New frmUsuario(sesion)
        End If

        Return _instancia
    End Function

    Private Sub frmUsuario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This query, sorted by ApellidoPaterno, is replaced in Inicializar when TipoPerfil is 1,
        ' 3 or 4, so it is only run for other profiles.
        _consulta = "Select Us.UsuarioID,US.Nombre,US.ApellidoPaterno,US.ApellidoMaterno,Us.Password,Us.UsuarioTipoID,Ut.Descripcion,US.Activo,US.Fecha From Usuario US INNER JOIN UsuarioTipo UT
ON US.UsuarioTipoID=UT.UsuarioTipoID Where CasetaID=" & _casetaID & " order by Us.ApellidoPaterno asc"
        Inicializar()
    End Sub

    Private Sub Inicializar()
        ' Clears the boxes before the type combo is filled; LimpiarCaja only sets that combo's
        ' index when it already has items.
        LimpiarCaja("")
        ' Profiles 3 and 4 only see users whose UsuarioTipoID is 3, 4 or 5; "order by 2" sorts on
        ' the second selected column, Nombre.
        If _sesion.TipoPerfil = 3 Or _sesion.TipoPerfil = 4 Then
            _consulta = "Select Us.UsuarioID,US.Nombre,US.ApellidoPaterno,US.ApellidoMaterno,Us.Password,Us.UsuarioTipoID,Ut.Descripcion,US.Activo,US.Fecha From Usuario US INNER JOIN UsuarioTipo UT
ON US.UsuarioTipoID=UT.UsuarioTipoID where CasetaID=" & _casetaID & " And US.UsuarioTipoID In ('3','4','5') order by 2 asc"
        End If
        If _sesion.TipoPerfil = 1 Then
            _consulta = "Select Us.UsuarioID,US.Nombre,US.ApellidoPaterno,US.ApellidoMaterno,Us.Password,Us.UsuarioTipoID,Ut.Descripcion,US.Activo,US.Fecha From Usuario US INNER JOIN UsuarioTipo UT
ON US.UsuarioTipoID=UT.UsuarioTipoID where CasetaID=" & _casetaID & " order by 2 asc"
        End If
        ' The grid order comes from dvLista.Sort in CargarGrid, not from the SQL order.
        _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)
        CargarGrid()
        ' Lets the form see key presses before the focused control does.
        KeyPreview = True
        HabilitarCaja(False)
        ' Runs last because it overwrites _consulta with the user-type query.
        LlenarPerfiles()
    End Sub

    Private Sub CargarGrid()
        Try
            ' If the data set has no table, the exception is shown in a message box and the grid
            ' keeps its previous binding.
            dvLista.Table = _fuenteDatos.Tables(0)
            dvLista.Table.TableName = "Lista"
            dvLista.AllowDelete = False
            dvLista.AllowEdit = False
            dvLista.AllowNew = False
            dvLista.Sort = "Nombre"
            dgvLista.DataSource = dvLista
            ' Counts every row in the table; after a search, txtBuscar_TextChanged counts the
            ' visible grid rows instead.
            lblFilasEncontradas.Text = "Total Registros: " & dvLista.Table.Rows.Count
            GenerarFormatoGrid(dgvLista)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The hidden columns stay in the data so that LlenarDesdeGrid can still read UsuarioTipoID;
    ''' any error, such as a missing column, is swallowed.
    ''' </summary>
    Private Sub GenerarFormatoGrid(dgvLista As DataGridView)
        Try
            With dgvLista
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12)
            End With

            dgvLista.Columns("Password").Visible = False
            dgvLista.Columns("Fecha").Visible = False
            dgvLista.Columns("UsuarioTipoID").Visible = False
            dgvLista.Columns("Descripcion").Width = 200

        Catch ex As Exception
        End Try
    End Sub

    Public Sub LlenarDesdeGrid()
        ' The row is read once; CurrentCell is then moved across that row to read each column, so
        ' the selection ends on Activo.
        Dim i As Integer = dgvLista.CurrentCell.RowIndex
        Dim id As String
        If i >= 0 Then
            dgvLista.CurrentCell = dgvLista.Rows(i).Cells("UsuarioID")
            txtUsuarioID.Text = dgvLista.CurrentCell.Value
            dgvLista.CurrentCell = dgvLista.Rows(i).Cells("Nombre")
            txtNombre.Text = dgvLista.CurrentCell.Value
            dgvLista.CurrentCell = dgvLista.Rows(i).Cells("ApellidoPaterno")
            txtPaterno.Text = dgvLista.CurrentCell.Value
            dgvLista.CurrentCell = dgvLista.Rows(i).Cells("ApellidoMaterno")
            txtMaterno.Text = dgvLista.CurrentCell.Value
            id = txtUsuarioID.Text
            txtPassword.Text = ""
            If Not String.IsNullOrEmpty(id) Then
                ' The password is looked up by id in the loaded table; for id "12" the filter is
                ' "UsuarioID=12", and a non-numeric id makes CInt throw.
                Dim dr As DataRow() = _fuenteDatos.Tables(0).Select("UsuarioID=" & CInt(id) & "")
                If dr.Length > 0 Then
                    txtPassword.Text = dr(0)("Password")
                End If
            End If
            ' Matches against the combo's ValueMember; for profiles 3 and 4 the combo only holds
            ' types 3 and 5, so a type-4 user has no matching entry.
            cboTipoUsuario.SelectedValue = dgvLista.Rows(i).Cells("UsuarioTipoID").Value
            dgvLista.CurrentCell = dgvLista.Rows(i).Cells("Activo")
            cboActivo.Text = dgvLista.CurrentCell.Value
        End If
    End Sub

    ''' <summary>
    ''' limpiar is written into every text box, and every caller passes an empty string; txtEstatus
    ''' is cleared regardless.
    ''' </summary>
    Private Sub LimpiarCaja(limpiar As String)
        txtUsuarioID.Text = limpiar
        txtNombre.Text = limpiar
        txtPaterno.Text = limpiar
        txtMaterno.Text = limpiar
        txtPassword.Text = limpiar
        cboActivo.SelectedIndex = 0
        If cboTipoUsuario.Items.Count > 0 Then
            cboTipoUsuario.SelectedIndex = 0
        End If
        txtEstatus.Text = ""
    End Sub

    ''' <summary>
    ''' Only the five text boxes are switched; both combos stay enabled.
    ''' </summary>
    Private Sub HabilitarCaja(habilitar As String)
        txtUsuarioID.Enabled = habilitar
        txtNombre.Enabled = habilitar
        txtPaterno.Enabled = habilitar
        txtMaterno.Enabled = habilitar
        txtPassword.Enabled = habilitar
    End Sub

    ''' <summary>
    ''' True only when the set exists, has a table and its first table has at least one row; any
    ''' exception also yields False.
    ''' </summary>
    Private Function EsFuenteDatosValido(ByVal datSet As DataSet) As Boolean
        Try
            If (datSet Is Nothing) Then
                Return False
            End If
            If datSet.Tables.Count <= 0 Then
                Return False
            End If
            If datSet.Tables(0).Rows.Count <= 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub LlenarPerfiles()
        Try
            If _sesion.TipoPerfil = 3 Or _sesion.TipoPerfil = 4 Then
                ' This lists types 3 and 5 only, so a profile 3 or 4 user cannot assign type 4
                ' here.
                _consulta = "select UsuarioTipoID,Descripcion From UsuarioTipo where UsuarioTipoID In ('3','5') order by 2 asc"
            End If
            If _sesion.TipoPerfil = 1 Then
                _consulta = "select * From UsuarioTipo order by 2 asc"
            End If
            Dim fuenteDatos As DataSet = New DataSet

            fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

            ' On an empty result the combo keeps whatever source it had.
            If Not EsFuenteDatosValido(fuenteDatos) Then
                Return
            End If

            cboTipoUsuario.DataSource = fuenteDatos.Tables(0)
            cboTipoUsuario.DisplayMember = "Descripcion"
            cboTipoUsuario.ValueMember = "UsuarioTipoID"
            cboTipoUsuario.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Atención",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)

        End Try
    End Sub

    ''' <summary>
    ''' Enter (character 13) is swallowed and replaced by a Tab keystroke, moving focus to the next
    ''' control.
    ''' </summary>
    Private Sub SimularTab(ByVal e As KeyPressEventArgs)
        If (e.KeyChar = Chr(13)) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Public Sub Guardar()
        Try
            ' Only txtUsuarioID is trimmed before its length check; the other four boxes are
            ' checked as typed.
            If (txtUsuarioID.Text.Trim.Length <= 0 Or txtNombre.Text.Length <= 0 Or
                txtPaterno.Text.Length <= 0 Or txtMaterno.Text.Length <= 0 Or
                txtPassword.Text.Length <= 0) Then
                txtEstatus.Text = "Campos vaciós."
                Return
            End If

            ' Uses _sesion.CasetaID, not _casetaID; the returned Exception, or Nothing, decides
            ' the branch below.
            _excepcion = _datos.GuardarDatosUsuario(_sesion.CasetaID, txtUsuarioID.Text,
                                                    txtNombre.Text, txtPaterno.Text,
                                                    txtMaterno.Text, txtPassword.Text,
                                                    cboTipoUsuario.SelectedValue, cboActivo.Text,
                                                    _edicion)
            Dim colorEstatus As Color
            If _excepcion Is Nothing Then
                ' A new user 25 gives "Alta 25", then the type combo text and the Activo combo
                ' text.
                Dim Actividad As String = IIf(_edicion, "Edició", "Alta") & " " & txtUsuarioID.Text & " " & cboTipoUsuario.Text & " " & cboActivo.Text
                Dim result As DataSet = New DataSet
                ' The log needs CarrilID and Cuerpo from the first Carril row of this CasetaID;
                ' without one, no log is written, but the save is still reported as successful.
                result = ObtenerDatosFilaCarril()
                If result IsNot Nothing Then
                    _datos.GuardarDatosLog(_sesion.JefeTurnoID, 5, Actividad, result.Tables(0).Rows(0)("CarrilID").ToString.Trim, result.Tables(0).Rows(0)("Cuerpo").ToString.Trim)
                End If
                _mensaje = "Proceso con éxito."
                colorEstatus = Color.DarkGreen
                ' Inicializar clears txtEstatus through LimpiarCaja, so the status text has to be
                ' set after this reload, as it is below.
                Inicializar()
                _edicion = False
            Else
                _mensaje = _excepcion.Message
                colorEstatus = Color.Coral
            End If

            txtEstatus.Text = _mensaje
            txtEstatus.ForeColor = colorEstatus
        Catch ex As Exception
            ' An unexpected error shows its message but leaves the status colour unchanged.
            txtEstatus.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first Carril row for the session's CasetaID, or Nothing after a message box when
    ''' there is none or the query fails.
    ''' </summary>
    Function ObtenerDatosFilaCarril() As DataSet
        Dim conjuntoDatos As DataSet = New DataSet

        Try
            Dim resultado As DataSet = New DataSet
            Dim consulta As String

            consulta = "Select Top 1 * from Carril where CasetaID=" & _sesion.CasetaID
            resultado = _datos.ObtenerFuenteDeDatos(consulta)

            ' Uses the data layer's EsFuenteDatosValido, not this form's copy.
            If Not _datos.EsFuenteDatosValido(resultado) Then
                MessageBox.Show("Datos no encontrados.")
                Return Nothing
            End If
            conjuntoDatos = resultado
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            conjuntoDatos = Nothing
        End Try
        Return conjuntoDatos
    End Function

    Private Sub dgvLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellClick
        ' Header clicks give row -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        LimpiarCaja("")
        HabilitarCaja(True)
        LlenarDesdeGrid()
        _edicion = True
        ' The id box is locked while editing, so the user being changed stays the one passed to
        ' the save.
        txtUsuarioID.Enabled = False
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        Guardar()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Repeats Inicializar's profile-based list query but leaves the type combo as it is.
        If _sesion.TipoPerfil = 3 Or _sesion.TipoPerfil = 4 Then
            _consulta = "Select Us.UsuarioID,US.Nombre,US.ApellidoPaterno,US.ApellidoMaterno,Us.Password,Us.UsuarioTipoID,Ut.Descripcion,US.Activo,US.Fecha From Usuario US INNER JOIN UsuarioTipo UT
ON US.UsuarioTipoID=UT.UsuarioTipoID where CasetaID=" & _casetaID & " And US.UsuarioTipoID In ('3','4','5') order by 2 asc"
        End If
        If _sesion.TipoPerfil = 1 Then
            _consulta = "Select Us.UsuarioID,US.Nombre,US.ApellidoPaterno,US.ApellidoMaterno,Us.Password,Us.UsuarioTipoID,Ut.Descripcion,US.Activo,US.Fecha From Usuario US INNER JOIN UsuarioTipo UT
ON US.UsuarioTipoID=UT.UsuarioTipoID where CasetaID=" & _casetaID & " order by 2 asc"
        End If
        _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)
        CargarGrid()
        HabilitarCaja(False)
        _edicion = False
        LimpiarCaja("")
    End Sub

    Private Sub btnNuevo_Click(sender As Object, e As EventArgs) Handles btnNuevo.Click
        HabilitarCaja(True)
        LimpiarCaja(String.Empty)
        _edicion = False
        txtUsuarioID.Enabled = True
        txtUsuarioID.Focus()
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' Leading and trailing spaces are removed before filtering.
        Dim _textoBuscado As String = txtBuscar.Text.TrimStart.TrimEnd

        If _textoBuscado Is String.Empty Or _textoBuscado.Length = 0 Then

            With dvLista
                .RowFilter = True
            End With
        Else
            ' Matches ApellidoPaterno containing the text, with single quotes doubled: o'ne
            ' becomes ApellidoPaterno LIKE '*o''ne*'.
            Dim dvFiltro As String = String.Format("{0} LIKE '*{1}*'", "ApellidoPaterno", _textoBuscado.Replace("'", "''"))

            With dvLista
                .RowFilter = dvFiltro
            End With
        End If
        ' Counts grid rows, so the total reflects the filter.
        lblFilasEncontradas.Text = "Total Registros: " & dgvLista.Rows.Count
    End Sub

    Private Sub txtUsuarioID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUsuarioID.KeyPress
        ' Only digits and Backspace are accepted; Enter is also blocked here, then turned into a
        ' Tab by SimularTab.
        If Not IsNumeric(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If

        SimularTab(e)
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureTeclado.Click
        ' The picture is disabled when clicked, and the keyboard form receives this form; its
        ' Location is set after Show.
        PictureTeclado.Enabled = False
        Dim _objteclado As frmTeclado = New frmTeclado(Me)
        _objteclado.Show()
        _objteclado.Location = New Point(515, 200)
    End Sub

    Private Sub txtUsuarioID_GotFocus(sender As Object, e As EventArgs) Handles txtUsuarioID.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtUsuarioID_LostFocus(sender As Object, e As EventArgs) Handles txtUsuarioID.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub ObtenerFoco(sender As Object, e As EventArgs)
        ' Highlights the focused box and records it in _objetoTextBox.
        CType(sender, TextBox).BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = CType(sender, TextBox)
    End Sub

    Private Sub PerderFoco(sender As Object, e As EventArgs)
        CType(sender, TextBox).BackColor = Color.White
    End Sub

    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtNombre.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As EventArgs) Handles txtNombre.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtNombre_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNombre.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtPaterno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPaterno.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtMaterno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMaterno.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtPassword_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPassword.KeyPress
        ' The password box accepts digits and Backspace only, like the id box.
        If Not IsNumeric(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If

        SimularTab(e)
    End Sub

    Private Sub cboTipoUsuario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboTipoUsuario.KeyPress
        SimularTab(e)
    End Sub

    Private Sub cboActivo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboActivo.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtPassword_GotFocus(sender As Object, e As EventArgs) Handles txtPassword.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtPassword_LostFocus(sender As Object, e As EventArgs) Handles txtPassword.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtMaterno_GotFocus(sender As Object, e As EventArgs) Handles txtMaterno.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtMaterno_LostFocus(sender As Object, e As EventArgs) Handles txtMaterno.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtPaterno_GotFocus(sender As Object, e As EventArgs) Handles txtPaterno.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtPaterno_LostFocus(sender As Object, e As EventArgs) Handles txtPaterno.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtBuscar_GotFocus(sender As Object, e As EventArgs) Handles txtBuscar.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtBuscar_LostFocus(sender As Object, e As EventArgs) Handles txtBuscar.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click
        ' Using disposes the import dialog once it closes; the grid is not reloaded afterwards.
        Using obj As New frmActualizacionRemotoUsuarios
            obj.ShowDialog()
        End Using
    End Sub
End Class
