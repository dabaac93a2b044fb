' Shows tariffs loaded by frmCarril.CargarTarifa, triggers a remote tariff update, and loads a
' tariff list from an Excel sheet for export. On load the form builds an empty, typed Tarifa table
' in _dataSetTarifa and fills dgvTarifa. Importing reads the sheet into dgvImport, then rebuilds
' that table from the grid rows, and exporting hands the same DataSet to frmCarril.cargaExcSql.
' Each frmCarril call reports its outcome through a status string shown in a text box. Load must
' run first, because importing and exporting use the table it creates.
Option Compare Text
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Negocio
Public Class frmActualizacionRemoto
    Dim _estatus As String = ""
    ''' <summary>
    ''' Holds the one Tarifa table that importing fills and exporting sends; it is replaced each
    ''' time the form loads.
    ''' </summary>
    Public _dataSetTarifa As DataSet

    Private Sub ActualizarTarifa()
        Try
            ' The returned string is not used, and only _estatus is shown afterwards. Any
            ' exception is swallowed, which leaves the text box unchanged.
            Dim estatus2 As String = frmCarril.ActualizarTarifaRemoto(_estatus)
            txtEstatus2.Text = _estatus

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

    Private Sub btnActualizarRemoto_Click(sender As Object, e As EventArgs) Handles bntActualizarRemoto.Click
        ActualizarTarifa()
    End Sub

    Private Sub frmActualizacionRemoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Runs before the tariff load, so the import table exists even if CargarTarifa then
            ' throws. Errors here are swallowed and the grid stays empty.
            CrearTablaTarifa()
            Dim ds As New DataSet
            Dim estatus As String = ""
            ds = frmCarril.CargarTarifa(estatus)
            dgvTarifa.DataSource = ds.Tables(0)
            dgvTarifa.Refresh()
            txtEstatus.Text = estatus

        Catch ex As Exception

        End Try
    End Sub

    Sub btnArchivo_Click(sender As Object, e As EventArgs) Handles btnArchivo.Click
        Try
            Dim Aplicacion As Microsoft.Office.Interop.Excel.Application
            Dim Libro As Microsoft.Office.Interop.Excel.Workbook
            Dim Hoja As Microsoft.Office.Interop.Excel.Worksheet
            Dim Rango As Microsoft.Office.Interop.Excel.Range
            Dim a_procesos(100) As String
            Dim fila As Integer
            Dim strRuta As String


            With ofdAbrir
                .Filter = "Excel Office| *.xls;*.xlsx"
                If .ShowDialog() = DialogResult.OK Then
                    strRuta = .FileName
                Else
                    strRuta = String.Empty
                End If
            End With

            If strRuta <> String.Empty Then
                Aplicacion = New Microsoft.Office.Interop.Excel.Application

                Libro = Aplicacion.Workbooks.Open(strRuta)
                ' Only the sheet named Hoja1 is read, and a workbook without it throws into the
                ' catch below.
                Hoja = Libro.Worksheets("Hoja1")

                Rango = Hoja.UsedRange

                ' Cells are indexed relative to UsedRange, and its first row is taken as a header.
                ' A header plus 3 data rows gives Count 4, so fila runs from 2 to 4 and adds 3
                ' rows. Rows are appended to whatever dgvImport already holds.
                For fila = 2 To Rango.Rows.Count
                    dgvImport.Rows.Add(Rango.Cells(fila, 1).Text, Rango.Cells(fila, 2).Text, Rango.Cells(fila, 3).Text, Rango.Cells(fila, 4).Text, Rango.Cells(fila, 5).Text, Rango.Cells(fila, 6).Text, Rango.Cells(fila, 7).Text, Rango.Cells(fila, 8).Text, Rango.Cells(fila, 9).Text, Rango.Cells(fila, 10).Text, Rango.Cells(fila, 11).Text)
                Next

                Libro.Close()
                Aplicacion.Quit()
            End If
            ' Actualizar DataSet y comprovar informacion
            If _dataSetTarifa.Tables(0).Rows.Count > 0 Then _dataSetTarifa.Tables(0).Rows.Clear()

            ' By this point the table has been emptied, even when the dialog was cancelled. It is
            ' rebuilt from every row in dgvImport, not only the rows just read.
            If dgvImport.Rows.Count > 0 Then

                For Each r As DataGridViewRow In dgvImport.Rows

                    ' Copying stops at the first row whose CasetaID cell holds Nothing, such as
                    ' the grid's blank entry row, so any rows after it are skipped.
                    If r.Cells("CasetaID").Value Is Nothing Then
                        Exit For
                    End If

                    Dim row As DataRow = _dataSetTarifa.Tables(0).NewRow

                    ' Text goes into typed columns; a value that cannot convert throws into the
                    ' catch below, which empties the table so no partial set is exported.
                    row("CasetaID") = r.Cells("CasetaID").Value
                    row("TramoID") = r.Cells("TramoID").Value
                    row("TipoPagoID") = r.Cells("TipoPagoID").Value
                    row("VehiculoID") = r.Cells("VehiculoID").Value
                    row("Importe") = r.Cells("Importe").Value
                    row("FechaInicio") = r.Cells("FechaInicio").Value
                    row("FechaFin") = r.Cells("FechaFin").Value
                    row("ImporteEjeLigero") = r.Cells("ImporteEjeLigero").Value
                    row("ImporteEjePesado") = r.Cells("ImporteEjePesado").Value
                    row("FechaCarga") = r.Cells("FechaCarga").Value
                    row("Activo") = r.Cells("Activo").Value

                    _dataSetTarifa.Tables(0).Rows.Add(row)

                Next

            End If

        Catch ex As Exception
            ' This is also reached when Excel, the file or Hoja1 cannot be opened, and the message
            ' text is the only feedback.
            _dataSetTarifa.Tables(0).Rows.Clear()
            MessageBox.Show(ex.Message)
        End Try
        ' Runs after both success and failure, so export can be offered while the table is empty.
        btnExportarLocal.Visible = True
    End Sub

    ''' <summary>
    ''' Columns are added untyped and then retyped, which is allowed only because the table has no
    ''' rows yet. Their names and order match the eleven cells copied in btnArchivo_Click.
    ''' </summary>
    Private Sub CrearTablaTarifa()
        _dataSetTarifa = New DataSet
        _dataSetTarifa.Tables.Add("Tarifa")
        _dataSetTarifa.Tables(0).Columns.Add("CasetaID")
        _dataSetTarifa.Tables(0).Columns("CasetaID").DataType = GetType(Integer)
        _dataSetTarifa.Tables(0).Columns.Add("TramoID")
        _dataSetTarifa.Tables(0).Columns("TramoID").DataType = GetType(Integer)
        _dataSetTarifa.Tables(0).Columns.Add("TipoPagoID")
        _dataSetTarifa.Tables(0).Columns("TipoPagoID").DataType = Type.GetType("System.String")
        _dataSetTarifa.Tables(0).Columns.Add("VehiculoID")
        _dataSetTarifa.Tables(0).Columns("VehiculoID").DataType = Type.GetType("System.String")
        _dataSetTarifa.Tables(0).Columns.Add("Importe")
        _dataSetTarifa.Tables(0).Columns("Importe").DataType = GetType(Decimal)
        _dataSetTarifa.Tables(0).Columns.Add("FechaInicio")
        _dataSetTarifa.Tables(0).Columns("FechaInicio").DataType = GetType(Date)
        _dataSetTarifa.Tables(0).Columns.Add("FechaFin")
        _dataSetTarifa.Tables(0).Columns("FechaFin").DataType = GetType(Date)
        _dataSetTarifa.Tables(0).Columns.Add("ImporteEjeLigero")
        _dataSetTarifa.Tables(0).Columns("ImporteEjeLigero").DataType = GetType(Decimal)
        _dataSetTarifa.Tables(0).Columns.Add("ImporteEjePesado")
        _dataSetTarifa.Tables(0).Columns("ImporteEjePesado").DataType = GetType(Decimal)
        _dataSetTarifa.Tables(0).Columns.Add("FechaCarga")
        _dataSetTarifa.Tables(0).Columns("FechaCarga").DataType = GetType(Date)
        _dataSetTarifa.Tables(0).Columns.Add("Activo")
        _dataSetTarifa.Tables(0).Columns("Activo").DataType = GetType(Integer)

    End Sub

    Private Sub btnCerrarLocal_Click(sender As Object, e As EventArgs) Handles btnCerrarLocal.Click
        Me.Close()
    End Sub

    Private Sub btnExportarLocal_Click(sender As Object, e As EventArgs) Handles btnExportarLocal.Click
        Dim estatus As String = ""
        ' Sends the table as btnArchivo_Click last built it. The text shown is whatever
        ' cargaExcSql leaves in estatus.
        frmCarril.cargaExcSql(estatus, _dataSetTarifa)
        txtEst.Text = estatus
    End Sub

End Class
