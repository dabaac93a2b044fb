' A form for browsing alarm detail rows. On load it fills two combo boxes with the distinct Fecha
' and Hora values from DetalleAlarma. After that, choosing a date or an hour builds a SELECT in
' the shared _consulta field, and MostrarDetalleAlarma runs that query and binds the result to the
' grid. The _cargado flag keeps the selection events from querying while the combos are still
' being bound.
Imports Negocio

Public Class frmDetalleAlarmas

    Private _excepcion As Exception = Nothing
    Private _mensaje As String = String.Empty

    Private _datos As ConexionDatos = New ConexionDatos(True, 0)
    Private _fuenteDatos As DataSet = New DataSet
    Private _consulta As String = String.Empty
    Private _validacion As Validaciones = New Validaciones

    'Auxiliares para la impresión
    Public ImpresoraActiva As Boolean
    Public _marcaImpresora As String

    Dim _cadenaBoleto As String
    Private WithEvents _PuertoImpresora As IO.Ports.SerialPort = New IO.Ports.SerialPort
    Dim _puertoSerial As Integer = 0
    Dim _velocidad As Integer = 0
    ''' <summary>
    ''' Stays False until load has bound both combos and set their indexes, so the change events
    ''' raised by that binding are ignored.
    ''' </summary>
    Dim _cargado As Boolean = False

    Private _sesion As Entidades.Sesion


    ''' <summary>
    ''' Runs whatever query is in _consulta, so callers must set it first.
    ''' </summary>
    Private Sub MostrarDetalleAlarma()

        Cursor = Cursors.WaitCursor
        Try

            Dim ds As New DataSet
            ds = _datos.ObtenerFuenteDeDatos(_consulta)

            ' On an empty or invalid result, the grid keeps the rows it already shows.
            If Not _validacion.EsFuenteDatosValido(ds) Then
                MessageBox.Show("Datos no encontrados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Cursor = Cursors.Default
                Exit Sub
            End If

            dgvLista.DataSource = ds.Tables(0)
            dgvLista.Refresh()
            lblFilasEncontradas.Text = "Filas encontradas: " & dgvLista.Rows.Count

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Cursor = Cursors.Default

    End Sub

    Private Sub GenerarFormatoGrid(grid As DataGridView)
        Try
            With grid
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmDetalleAlarmas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The hour filter stays unavailable until a date has been chosen.
        cboHora.Enabled = False

        Location = New Point(100, 196)

        '*** Se llenan los datos al iniciar el formulario
        _consulta = "select Distinct Fecha from DetalleAlarma order by Fecha asc;"

        _fuenteDatos = New DataSet

        _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

        ' Exiting here leaves _cargado False, so later selections never run a query.
        If Not _validacion.EsFuenteDatosValido(_fuenteDatos) Then
            MessageBox.Show("Datos no encontrados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        cboFecha.DataSource = _fuenteDatos.Tables(0)
        cboFecha.DisplayMember = _fuenteDatos.Tables(0).Columns(0).Caption.ToString
        cboFecha.Refresh()


        _consulta = "select Distinct Hora from DetalleAlarma order by Hora asc;"

        _fuenteDatos = New DataSet
        _fuenteDatos.Clear()
        _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

        If Not _validacion.EsFuenteDatosValido(_fuenteDatos) Then
            MessageBox.Show("Datos no encontrados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        cboHora.DataSource = _fuenteDatos.Tables(0)
        cboHora.DisplayMember = _fuenteDatos.Tables(0).Columns(0).Caption.ToString
        cboHora.Refresh()

        ' These index changes happen before _cargado is set, so they fill no grid; the grid stays
        ' empty until the user picks a value.
        cboFecha.SelectedIndex = 0

        cboHora.SelectedIndex = 0


        _cargado = True

    End Sub

    Private Sub cboFecha_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboFecha.SelectedValueChanged

        If Not _cargado Then Exit Sub

        ' Fecha uses >=, so rows from the chosen date onward are listed. Doubling quotes keeps the
        ' text inside the SQL literal: O'Brien becomes O''Brien.
        _consulta = "select Consecutivo as ID,TurnoID,CasetaID,Fecha,hora,UsuarioID,Cuerpo,AlarmaID,Descripcion from DetalleAlarma where Fecha >='" & cboFecha.Text.Replace("'", "''") & "'"

        MostrarDetalleAlarma()

        ' Enabled only after a date is chosen, because the hour query also reads cboFecha.Text.
        cboHora.Enabled = True

    End Sub

    Private Sub cboHora_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboHora.SelectedValueChanged

        If Not _cargado Then Exit Sub

        ' Both conditions use >=, so the filter is a lower bound on each column separately, not on
        ' a combined date and time.
        _consulta = "select Consecutivo as ID,TurnoID,CasetaID,Fecha,hora,UsuarioID,Cuerpo,AlarmaID,Descripcion from DetalleAlarma where Fecha >='" & cboFecha.Text.Replace("'", "''") & "'" & " And Hora >='" & cboHora.Text.Replace("'", "''") & "';"

        MostrarDetalleAlarma()

    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click

        Me.Close()

    End Sub

    Private Sub frmDetalleAlarmas_Invalidated(sender As Object, e As InvalidateEventArgs) Handles Me.Invalidated
        ' Runs on every invalidation, so the form keeps snapping back to (10, 10) and overrides
        ' the position set at load.
        Me.Location = New Point(10, 10)
    End Sub
End Class
