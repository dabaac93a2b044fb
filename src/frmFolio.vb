' Maintains rows of the Folio table for operation modes 3 and 2, using a single shared form
' instance and the ConexionDatos class for every query and save. On load it binds the grid and the
' mode combo, clears the boxes and disables them. Clicking a grid row copies its values into the
' boxes, enables them and remembers the row key in _consecutivo. Saving validates the fields and
' sends them with that key to InicializarFolio. On success it reloads the grid; in every case it
' then resets the key and disables the boxes again.
Imports System.Data.SqlClient
Imports Negocio

Public Class frmFolio

    Dim _excepcion As Exception = Nothing
    Dim _mensaje As String = String.Empty
    Dim _edicion As Boolean
    Dim _datos As ConexionDatos = New ConexionDatos(True, 0)
    Dim _fuenteDatos As DataSet = New DataSet
    Dim _dataAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter()
    Dim _consulta As String = String.Empty
    Dim _seleccion As String = String.Empty
    Dim _seleccionVista As String = String.Empty

    Public _esSoloNumeros As Boolean
    ''' <summary>
    ''' Public so code holding this form can reach the TextBox that last received focus. ObtenerFoco
    ''' sets it, and losing focus does not clear it.
    ''' </summary>
    Public _objetoTextBox As TextBox
    Public _esBotonDelete As Boolean

    ''' <summary>
    ''' Holds the object returned by Instancia.
    ''' </summary>
    Dim Shared _instancia As frmFolio
    ''' <summary>
    ''' Key of the grid row being edited. It is set by LlenarDesdeGrid and reset to 0 after each
    ''' save attempt, successful or not, and is passed unchanged to InicializarFolio.
    ''' </summary>
    Private _consecutivo As Integer = 0

    ''' <summary>
    ''' Creates the form on the first call and returns that same object on later calls; nothing in
    ''' this class sets _instancia back to Nothing.
    ''' </summary>
    Public Shared Function Instancia() As frmFolio
        If _instancia Is Nothing Then
            _instancia = New frmFolio
        End If
        Return _instancia
    End Function

    ''' <summary>
    ''' The boxes are cleared before the combo is bound. On the first load the combo has no
    ''' selection yet, so LimpiarCaja leaves it alone.
    ''' </summary>
    Private Sub Inicializar()
        _datos = New ConexionDatos(True, 0)
        LimpiarCaja(String.Empty)
        ObtenerCatalogoFolio()
        ObtenerModoOperacion()
        Habilitar(False)
    End Sub

    ''' <summary>
    ''' Setting Handled keeps the Enter character out of the box, and the sent TAB moves focus to
    ''' the next control, so Enter acts like Tab.
    ''' </summary>
    Private Sub SimularTab(e As KeyPressEventArgs)
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub frmFolio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Inicializar()
    End Sub

    ''' <summary>
    ''' Callers pass String.Empty, which is written to the Folio, Secuencial and Estatus boxes;
    ''' txtSentido keeps its text.
    ''' </summary>
    Private Sub LimpiarCaja(limpiar As String)

        'Limpiar controles
        txtFolio.Text = limpiar
        txtSecuencial.Text = limpiar
        txtEstatus.Text = limpiar

        'Focus
        txtFolio.Focus()

        ' The combo is reset to its first item only when it already has a selection, so an empty
        ' combo is left untouched.
        If Not cboOperacion.SelectedIndex < 0 Then
            cboOperacion.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Only the Folio and Secuencial boxes are switched; the combo and txtSentido keep their
    ''' current state.
    ''' </summary>
    Private Sub Habilitar(habilitar As Boolean)
        txtFolio.Enabled = habilitar
        txtSecuencial.Enabled = habilitar
    End Sub

    ''' <summary>
    ''' Returns True only when the first table has at least one row. Any exception raised while
    ''' checking also counts as invalid.
    ''' </summary>
    Private Function EsFuenteDatosValido(datSet As DataSet) As Boolean
        Try
            ' Validar DataSet
            If datSet Is Nothing Then
                Return False
            End If

            ' Validar Tablas del DataSet
            If (datSet.Tables.Count <= 0) Then
                Return False
            End If

            ' Validar Filas de las Tablas
            If (datSet.Tables(0).Rows.Count <= 0) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Any exception here, such as a column name missing from the bound table, silently ends the
    ''' formatting. Column 0 is Consecutivo, following the column order of the catalog query.
    ''' </summary>
    Private Sub GenerarFormatoGrid(dgvLista As DataGridView)
        Try
            With dgvLista

                ' Formato para filas cebra y fuente.
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12)

                ' Ancho de columnas
                .Columns(0).Width = 0
                .Columns("OperacionID").Width = 0

            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads each value by moving CurrentCell to the named cell of the current row, so afterwards
    ''' the current cell is Sentido. The boxes are enabled whenever a current cell exists.
    ''' </summary>
    Public Sub LlenarDesdeGrid()

        If dgvLista.CurrentCell Is Nothing Then Exit Sub

        Dim indice As Integer = dgvLista.CurrentCell.RowIndex

        If Not indice < 0 Then

            dgvLista.CurrentCell = dgvLista.Rows(indice).Cells("Consecutivo")
            _consecutivo = CInt(dgvLista.CurrentCell.Value)

            dgvLista.CurrentCell = dgvLista.Rows(indice).Cells("Folio")
            txtFolio.Text = CStr(dgvLista.CurrentCell.Value)

            dgvLista.CurrentCell = dgvLista.Rows(indice).Cells("Secuencial")
            txtSecuencial.Text = CStr(dgvLista.CurrentCell.Value)

            dgvLista.CurrentCell = dgvLista.Rows(indice).Cells("OperacionID")
            cboOperacion.SelectedValue = dgvLista.CurrentCell.Value

            dgvLista.CurrentCell = dgvLista.Rows(indice).Cells("Sentido")
            txtSentido.Text = CStr(dgvLista.CurrentCell.Value)

        End If

        Habilitar(True)

    End Sub

    Private Sub ObtenerCatalogoFolio()
        ' Null Folio and Secuencial values come back as 0, so the CStr calls in LlenarDesdeGrid
        ' receive numbers. Rows are ordered by Consecutivo.
        _consulta = "select F.Consecutivo, IsNull(F.Folio,0) as Folio,IsNull(F.Secuencial,0) As Secuencial,F.OperacionID,M.Operacion,F.Sentido From Folio F
INNER JOIN ModoOperacion M
ON F.OperacionID=M.OperacionID
where F.OperacionID In (3,2) order by Consecutivo"
        _fuenteDatos = New DataSet
        _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

        ' When the query returns no rows, the grid keeps whatever it was bound to before. The
        ' first row is selected but its values are not copied into the boxes.
        If EsFuenteDatosValido(_fuenteDatos) Then
            dgvLista.DataSource = _fuenteDatos.Tables(0)
            GenerarFormatoGrid(dgvLista)
            dgvLista.Rows(0).Selected = True
        End If
    End Sub
    Private Sub ObtenerModoOperacion()

        Dim datSet As DataSet = New DataSet
        ' Only active modes among 3 and 2 are listed, sorted by name. These are the same IDs the
        ' catalog query filters on.
        Dim consulta As String = "select OperacionID,Operacion From ModoOperacion where EsActivo=1 and OperacionID In (3,2)  order by Operacion asc"
        datSet = _datos.ObtenerFuenteDeDatos(consulta)

        If EsFuenteDatosValido(datSet) = True Then

            cboOperacion.DataSource = datSet.Tables(0)
            cboOperacion.ValueMember = "OperacionID"
            cboOperacion.DisplayMember = "Operacion"
        End If

    End Sub

    ''' <summary>
    ''' Paired with PerderFoco to highlight the box that has focus.
    ''' </summary>
    Private Sub ObtenerFoco(sender As Object, e As EventArgs)
        CType(sender, TextBox).BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = CType(sender, TextBox)
    End Sub

    Private Sub PerderFoco(sender As Object, e As EventArgs)
        CType(sender, TextBox).BackColor = Color.White
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click

        Dim Folio As String

        Dim Secuencial As String

        Dim ModoOperacion As String

        Dim Sentido As String

        'Obtener Datos

        Folio = txtFolio.Text

        Secuencial = txtSecuencial.Text

        ModoOperacion = cboOperacion.Text

        Sentido = txtSentido.Text

        ' Fields are checked in order, and only the first empty one is reported and focused. For
        ' example, with both Folio and Sentido empty, only Folio is named.
        If String.IsNullOrEmpty(Folio) Then
            _mensaje = "Campo Folio está vacío."
            txtFolio.Focus()
        ElseIf String.IsNullOrEmpty(Secuencial) Then
            _mensaje = "Campo Secuencial está vacío."
            txtSecuencial.Focus()
        ElseIf String.IsNullOrEmpty(ModoOperacion) Then
            _mensaje = "Campo modo operación está vacío."
            cboOperacion.Focus()
        ElseIf String.IsNullOrEmpty(Sentido) Then
            _mensaje = "Campo sentido está vacío."
            txtSentido.Focus()
        End If

        ' _mensaje is shared with the success path, so it is cleared after being shown; otherwise
        ' the next save would stop here again.
        If Not String.IsNullOrEmpty(_mensaje) Then
            MessageBox.Show(_mensaje, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            _mensaje = ""
            Exit Sub
        End If

        ' Only emptiness is checked above, so Folio and Secuencial are converted here and a value
        ' that CInt cannot take is reported. The mode is saved from SelectedValue, not from the displayed text.
        Dim folioValor As Integer
        Dim secuencialValor As Integer
        Try
            folioValor = CInt(Folio)
            secuencialValor = CInt(Secuencial)
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            MessageBox.Show("Folio y Secuencial deben ser números enteros.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        ' This local _excepcion hides the class field of the same name, so the field itself is
        ' never updated here.
        Dim _excepcion As Exception = _datos.InicializarFolio(_consecutivo, folioValor, secuencialValor, CInt(cboOperacion.SelectedValue), CStr(Sentido))
        ' The success text is set first and replaced by the exception message if the save reports
        ' one.
        _mensaje = "Alta con Éxito."

        If Not _excepcion Is Nothing Then
            _mensaje = _excepcion.Message
        Else
            ObtenerCatalogoFolio()
        End If

        ' Resetting here means a second save without clicking a row again sends 0 as the key.
        _consecutivo = 0
        txtEstatus.Text = _mensaje
        _mensaje = ""
        Habilitar(False)

    End Sub

    ''' <summary>
    ''' Selects the first row and refills the boxes from it, discarding any typed values.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs)
        If dgvLista.Rows.Count > 0 Then
            dgvLista.CurrentCell = dgvLista.Rows(0).Cells("Consecutivo")
            dgvLista.Rows(0).Selected = True
            LlenarDesdeGrid()
        End If
    End Sub

    ''' <summary>
    ''' Clears the boxes but leaves _consecutivo and the enabled state as they were.
    ''' </summary>
    Private Sub btnNuevo_Click(sender As Object, e As EventArgs)
        LimpiarCaja(String.Empty)
    End Sub

    ''' <summary>
    ''' The picture is disabled after one click, and nothing in this form enables it again. The
    ''' keypad form receives this form and is moved only after it is shown.
    ''' </summary>
    Private Sub PictureTecladoA_Click(sender As Object, e As EventArgs) Handles PictureTecladoA.Click
        PictureTecladoA.Enabled = False
        Dim TecladoComando = New frmTecladoFolio(Me)
        TecladoComando.Show()
        TecladoComando.Location = New Point(550, 250)
    End Sub

    Private Sub txtFolio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFolio.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtSecuencial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSecuencial.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtFolio_GotFocus(sender As Object, e As EventArgs) Handles txtFolio.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio_LostFocus(sender As Object, e As EventArgs) Handles txtFolio.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtSecuencial_GotFocus(sender As Object, e As EventArgs) Handles txtSecuencial.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtSecuencial_LostFocus(sender As Object, e As EventArgs) Handles txtSecuencial.LostFocus
        PerderFoco(sender, e)
    End Sub

    ''' <summary>
    ''' Fires for any click in the grid and reloads the boxes from whatever cell is current.
    ''' </summary>
    Private Sub dgvLista_Click(sender As Object, e As EventArgs) Handles dgvLista.Click
        LlenarDesdeGrid()
    End Sub

    ''' <summary>
    ''' Clears and disables the boxes, but _consecutivo keeps the last selected key until the next
    ''' save.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        LimpiarCaja(String.Empty)
        Habilitar(False)
    End Sub

    Private Sub dgvLista_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellContentClick

    End Sub
End Class
