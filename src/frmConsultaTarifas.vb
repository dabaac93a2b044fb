' Lets the user review tariff periods, grouped by CasetaID, TramoID and start date, and delete
' them, change their active flag or open their detail rows. Loading the form fills the main grid
' from the tarifa table. A click on one of the three button columns added by GenerarFormatoGrid
' goes through ObtenerFilaGrid, which reads the key of the current row and calls the matching
' query, delete or update method. Delete and update both reload the main grid. Existe then counts
' the active rows on that grid, to block a second activation and to warn when none is active.
' Option Compare Text makes the string comparisons here, such as column names and the chosen
' status, case-insensitive.
Option Compare Text
Imports Negocio
Imports Negocio.Entidades
Imports System.Security.Cryptography
Imports System.Drawing
Public Class frmConsultaTarifas
    Private Shared _instancia As frmTarifa
    Private _excepcion As Exception = Nothing
    Private _mensaje As String = String.Empty
    Private _texto As String = "Los cambios se reflejaran al hacer clic en e botón guardar."
    Private _edicion As Boolean
    ''' <summary>
    ''' Shared by every query and update in the form. ObtenerFuenteDeDatos returns a DataSet, and
    ''' the result of Actualizar is checked against Nothing to detect a failed statement.
    ''' </summary>
    Private _datos As New ConexionDatos(True, 0)
    Private _fuenteDatos As New DataSet
    Private _dataAdapter As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Scratch text that each method overwrites right before use, so no method depends on an
    ''' earlier value.
    ''' </summary>
    Private _consulta As String = ""
    Private _seleccion As String = String.Empty
    Private _seleccionVista As String = String.Empty
    Private dataSetTarifa As New DataSet
    Private _dataSetEjes As New DataSet
    Private _tarifa As Tarifa
    Public _esSoloNumeros As Boolean
    Public _objetoTextBox As TextBox
    Public _esBotonDelete As Boolean

    Private fecha As String = String.Empty

    Private Sub frmConsultaTarifas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ConsultarVigenciaTarifas()
    End Sub

    Private Sub ConsultarVigenciaTarifas()
        Try
            dgvLista.DataSource = Nothing

            ' One row per distinct period, newest start first. CONVERT style 120 turns the dates
            ' into yyyy-mm-dd hh:mi:ss text, the same layout ObtenerFilaGrid builds for the WHERE
            ' clauses of the other statements.
            _consulta = "select Distinct CasetaID,TramoID, CONVERT(Varchar, FechaInicio,120) as FechaInicio,CONVERT(Varchar,FechaFin,120) as FechaFin,Activo from tarifa order by FechaInicio desc"
            _fuenteDatos = New DataSet
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

            ' If EsFuenteDatosValido rejects the result, the grid stays unbound and only the label
            ' reports it. This can happen, for example, after the last period has been deleted.
            If _datos.EsFuenteDatosValido(_fuenteDatos) = False Then
                lblEstatus.Text = "No existe vigencia de tarias."
                Exit Sub
            End If

            dgvLista.DataSource = _fuenteDatos.Tables(0)

            'cambiamos el formato del grid.
            GenerarFormatoGrid(dgvLista)


        Catch ex As Exception
            lblEstatus.Text = "Falla consulta vigencia tarifas Causa: " + ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Shows every tarifa row of one period, with its TipoPagoID, VehiculoID and amounts, in the
    ''' detail grid. The period is identified by the same three values the main grid shows. If the
    ''' result is rejected, the detail grid keeps whatever it showed before.
    ''' </summary>
    Private Sub ConsultarDetalleTarifas(fechaInicio As String, casetaID As Integer, tramoID As Integer)
        Try
            _consulta = "select CasetaID,TramoID,TipoPagoID,VehiculoID,Importe,Convert(Varchar,FechaInicio, 120) as FechaIniciio,Convert(Varchar,FechaFin,120) as FechaFin,ImporteEjeLigero,ImporteEjePesado from tarifa where FechaInicio='" + fechaInicio + "' and CasetaID=" & casetaID & " and TramoID=" & tramoID
            _fuenteDatos = New DataSet
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

            If _datos.EsFuenteDatosValido(_fuenteDatos) = False Then
                lblEstatus.Text = "No existe vigencia de tarias."
                Exit Sub
            End If

            dgvListaDetalle.DataSource = _fuenteDatos.Tables(0)
            'cambiamos el formato del grid.
            GenerarFormatoGrid(dgvListaDetalle)

        Catch ex As Exception
            lblEstatus.Text = "Falla consulta vigencia tarifas Causa: " + ex.Message
        End Try
    End Sub

    Private Sub EliminarDetalleTarifas(fechaInicio As String, casetaID As Integer, tramoID As Integer)
        Try
            ' A single statement removes all rows of the period, whatever their payment type or
            ' vehicle.
            _consulta = " Delete from tarifa where FechaInicio='" + fechaInicio + "' and CasetaID=" & casetaID & " and TramoID=" & tramoID
            _excepcion = _datos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.Text = "Falla al eliminar el registro. Causa: " + _excepcion.Message
            End If
            ' The main grid is reloaded even when Actualizar reported a failure, so it shows what
            ' the table now holds.
            ConsultarVigenciaTarifas()
        Catch ex As Exception
            lblEstatus.Text = "Falla consulta vigencia tarifas Causa: " + ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Sets Activo on every row of the period. The activo argument arrives as the status string
    ''' chosen in frmEstatus, implicitly converted to Integer.
    ''' </summary>
    Private Sub EditarDetalleTarifas(fechaInicio As String, casetaID As Integer, tramoID As Integer, activo As Integer)
        Try

            'Revisamos si debemos cambiar el estatus.

            _consulta = "Update Tarifa Set Activo=" & activo & " where FechaInicio='" + fechaInicio + "' and CasetaID=" & casetaID & " and TramoID=" & tramoID
            _excepcion = _datos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.Text = "Falla al eliminar el registro. Causa: " + _excepcion.Message
            End If

            'Se actualiza el grid para reflejar la actualización de estatus.
            ConsultarVigenciaTarifas()


            'Si se desactivó una fecha, mostramos un mensaje donde se indique que debe activar una.
            If Existe() = False Then
                lblEstatus.Text = "Favor de activar la nueva fecha de inicio."
            End If
        Catch ex As Exception
            lblEstatus.Text = "Falla consulta vigencia tarifas Causa: " + ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Applies white and sky-blue alternating rows and a 12-point font to either grid. Only the
    ''' main grid continues past the name check: its data columns are locked except Activo, and
    ''' three button columns are appended.
    ''' </summary>
    Private Sub GenerarFormatoGrid(dgvLista As DataGridView)
        Try
            'Con esto se puen aplicar estilos al control from.
            With dgvLista
                'Cuando el Row no está en selección.
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font(
                "Microsoft Sans Serif", 12)
                .DefaultCellStyle.Font = New Font(
                "Microsoft Sans Serif", 12)

            End With

            If dgvLista.Name = "dgvListaDetalle" Then
                Exit Sub
            End If

            dgvLista.Columns("CasetaID").ReadOnly = True
            dgvLista.Columns("TramoID").ReadOnly = True
            dgvLista.Columns("FechaInicio").ReadOnly = True
            dgvLista.Columns("FechaFin").ReadOnly = True
            dgvLista.Columns("Activo").ReadOnly = False

            ' Prevents duplicate buttons. The main query yields 5 columns, so the first load
            ' arrives with 5 and adds 3, making 8. Each reload regenerates the 5 data columns
            ' beside the 3 kept buttons, so the count is 8 and the method returns.
            If dgvLista.ColumnCount >= 7 Then
                Return
            End If


            'Por default el ColumnCount tiene lasa columnas que se forman configuradas en el grid.
            Dim indice As Int32 = dgvLista.ColumnCount

            ''Agregamos un botón de eliminar al grid de manera manual.
            Dim btnEliminar As New DataGridViewButtonColumn()
            dgvLista.Columns.Add(btnEliminar)
            ' Moves the delete button to the first visual position, while the other two buttons
            ' stay after the data columns. DisplayIndex changes only the display order, so lookups
            ' by column name still work.
            dgvLista.Columns(dgvLista.Columns.Count - 1).DisplayIndex = 0
            btnEliminar.HeaderText = "Accion"
            btnEliminar.Text = "Eliminar"
            btnEliminar.Name = "btnEliminar"
            btnEliminar.FlatStyle = FlatStyle.Popup
            btnEliminar.ToolTipText = "Haz click"
            ' Shows the column's Text on every row instead of a cell value, because the button
            ' columns carry no data.
            btnEliminar.UseColumnTextForButtonValue = True

            ''Agregamos un botón de editar al grid de manera manual.
            Dim btnEditar As New DataGridViewButtonColumn()
            dgvLista.Columns.Add(btnEditar)
            btnEditar.HeaderText = "Estatus"
            btnEditar.Text = "Modificar"
            btnEditar.Name = "btnEditar"
            btnEditar.FlatStyle = FlatStyle.Popup
            btnEditar.ToolTipText = "Haz click"
            btnEditar.UseColumnTextForButtonValue = True

            ''Agregamos un botón de ver al grid de manera manual.
            Dim btnBuscarCliente As New DataGridViewButtonColumn()
            dgvLista.Columns.Add(btnBuscarCliente)
            btnBuscarCliente.HeaderText = "Detalles"
            btnBuscarCliente.Text = "Ver.."
            btnBuscarCliente.Name = "btnVer"
            btnBuscarCliente.FlatStyle = FlatStyle.Popup
            btnBuscarCliente.ToolTipText = "Haz click"
            btnBuscarCliente.UseColumnTextForButtonValue = True


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when at least one row of the main grid has Activo set, and False for an empty
    ''' grid. Each cell value is converted to Boolean. A value that cannot be converted lands in the
    ''' Catch, which reports it and answers False.
    ''' </summary>
    Private Function Existe() As Boolean
        Try
            Dim estatus As Boolean
            Dim contador As Integer = 0

            For Each registro As DataGridViewRow In dgvLista.Rows
                estatus = registro.Cells("Activo").Value
                If estatus = True Then
                    contador = contador + 1
                End If
            Next

            'Validamos que si haya por lo menos uno activo.
            'De otra manera se genera como advertencia
            If contador < 1 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            lblEstatus.Text = "Falla al contabilizar estatus tarifa. Causa: " + ex.Message
            Return False
        End Try

    End Function

    Private Sub ObtenerFilaGrid(proceso As String)
        Try
            ' Works from the current cell and current row rather than from the clicked row index
            ' passed to the click handler.
            Dim indice As Int32 = dgvLista.CurrentCell.RowIndex
            If indice >= 0 Then
                Dim caseta As Int32 = 0
                Dim tramo As Int32 = 0
                Dim fechaInicio As String = ""
                Dim activo As Boolean = Nothing
                Dim fechaFin As String = ""
                Dim resultadoBit As Integer = 0
                'Alojamos los valores del row seleccionado.
                caseta = dgvLista.Item("CasetaID", dgvLista.CurrentRow.Index).Value
                tramo = dgvLista.Item("TramoID", dgvLista.CurrentRow.Index).Value
                ' The start date text is parsed and reformatted to yyyy-MM-dd HH:mm:ss, so it
                ' matches the style-120 text compared in the WHERE clauses. A value CDate cannot
                ' parse falls into the Catch, which shows the full exception.
                fechaInicio = CDate(dgvLista.Item("FechaInicio", dgvLista.CurrentRow.Index).Value).ToString("yyyy-MM-dd HH:mm:ss")
                activo = dgvLista.Item("Activo", dgvLista.CurrentRow.Index).Value
                Select Case proceso
                    Case "btnVer"
                        ConsultarDetalleTarifas(fechaInicio, caseta, tramo)
                    Case "btnEliminar"
                        Dim frm As New frmConfirmarDialog("Se eliminará por completo las tarifas con fecha inicio: " + fechaInicio + vbNewLine + "¿Desea continuar?")
                        frm.ShowDialog()
                        ' Nothing is deleted unless the confirmation dialog sets _aceptar.
                        If frm._aceptar = False Then Exit Sub
                        EliminarDetalleTarifas(fechaInicio, caseta, tramo)
                    Case "btnEditar"
                        Dim frm As New frmEstatus(IIf(activo, "Activo", "Inactivo"))
                        frm.ShowDialog()
                        ' An empty status from the dialog is treated as no change.
                        If String.IsNullOrEmpty(frm._nuevoEstatus) Then Exit Sub
                        ' Only one period may be active. Activation is refused whenever Existe
                        ' finds any active row, including the selected row if it is already
                        ' active. Deactivation skips this check.
                        If frm._nuevoEstatus = "1" Then
                            If Existe() = True Then
                                lblEstatus.Text = "Ya existe una fecha de inicio activo. Favor de darlo de baja antes de continuar."
                                Exit Sub
                            End If
                        End If

                        EditarDetalleTarifas(fechaInicio, caseta, tramo, frm._nuevoEstatus)
                    Case Else
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        ' With an empty grid the form is closed at once. Otherwise, closing requires at least one
        ' active period.
        If dgvLista.Rows.Count <= 0 Then
            Me.Close()
        End If

        If Existe() = False Then
            lblEstatus.Text = "Debe activar una fecha de incio de tarifas."
            Exit Sub
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sends clicks on the three button columns to ObtenerFilaGrid by column name. Clicks on any
    ''' other column do nothing here.
    ''' </summary>
    Private Sub dgvLista_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellContentClick

        If dgvLista Is Nothing Then
            Exit Sub
        End If

        If dgvLista.RowCount <= 0 Then
            Exit Sub
        End If

        Dim columna As Int32 = e.ColumnIndex
        ' Clicks with a negative column or row index are ignored before the column name is looked up.
        If columna < 0 OrElse e.RowIndex < 0 Then
            Exit Sub
        End If


        Dim columnName As String = dgvLista.Columns(e.ColumnIndex).Name
        Dim fila As Integer = e.RowIndex

        If columnName = "btnVer" Or
         columnName = "btnEliminar" Or
            columnName = "btnEditar" Then

            Dim estatus As String = "Inactivo"

            ObtenerFilaGrid(columnName)
        End If


    End Sub


End Class
