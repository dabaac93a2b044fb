' Imports user records from an Excel workbook into the grid, copies them into an in-memory
' DataSet, and then passes that DataSet to frmCarril.CargarExcelUsuario. The form's Load builds
' the "Usuario" table schema, and both button handlers depend on it. The import button must run
' first, because it is what makes the export button visible. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Public Class frmActualizacionRemotoUsuarios
    ''' <summary>
    ''' Status text that is passed to frmCarril.ActualizarTarifaRemoto and then shown in txtEstatus.
    ''' </summary>
    Private _estatus As String = ""
    ''' <summary>
    ''' Created in CrearTablaUsuario. Table 0 has nine columns whose names match the grid's column
    ''' names.
    ''' </summary>
    Public _dataSetUsuario As DataSet
    Private Sub ActualizarUsuarios()
        Try
            ' The text displayed afterward comes from _estatus, not from the returned string.
            Dim resultado As String = frmCarril.ActualizarTarifaRemoto(_estatus)
            txtEstatus.Text = _estatus
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnCerrarLocal_Click(sender As Object, e As EventArgs) Handles btnCerrarLocal.Click
        Me.Close()
    End Sub
    Private Sub btnArchivo_Click(sender As Object, e As EventArgs) Handles btnArchivo.Click

        Try

            Dim Obj As Excel.Application
            Dim Lob As Excel.Workbook
            Dim Hoja As Excel.Worksheet
            Dim Rng As Excel.Range
            Dim Y As Integer
            Dim Archivo As String
            Dim Archivos(100) As String
            With Me.ofdAbrir
                .Filter = "Excel Office| *.xls;*.xlsx"
                .ShowDialog()
                Archivo = .FileName
            End With

            ' Excel is opened only for a non-empty path. Otherwise the grid keeps whatever rows it
            ' already has.
            If Archivo <> String.Empty Then
                Obj = New Excel.Application
                'Carga libro
                Lob = Obj.Workbooks.Open(Archivo)
                'Carga hoja
                Hoja = Lob.Worksheets("Hoja1")
                Rng = Hoja.UsedRange
                ' Starts at 2 to skip the header row. For example, a UsedRange of 11 rows adds 10
                ' grid rows.
                For Y = 2 To Rng.Rows.Count
                    ' .Text takes each cell's displayed text. The nine columns are copied in order
                    ' into the grid's columns.
                    Me.dgvImport.Rows.Add(New Object() {Rng.Cells(Y, 1).Text, Rng.Cells(Y, 2).Text, Rng.Cells(Y, 3).Text, Rng.Cells(Y, 4).Text, Rng.Cells(Y, 5).Text, Rng.Cells(Y, 6).Text, Rng.Cells(Y, 7).Text, Rng.Cells(Y, 8).Text, Rng.Cells(Y, 9).Text})
                Next
                Lob.Close()
                Obj.Quit()
            End If
            ' Empties the table so the grid's rows replace any earlier contents instead of being
            ' appended.
            If (_dataSetUsuario.Tables(0).Rows.Count > 0) Then
                _dataSetUsuario.Tables(0).Rows.Clear()
            End If
            If Not (Me.dgvImport.Rows.Count > 0) Then Return
            For Each row As DataGridViewRow In Me.dgvImport.Rows
                ' Copying stops at the first row with a blank UsuarioID, so every row after it is
                ' ignored.
                If String.IsNullOrWhiteSpace(Convert.ToString(row.Cells("UsuarioID").Value)) Then Exit For
                'para llenar dataset
                Dim rowu As DataRow = _dataSetUsuario.Tables(0).NewRow()
                ' Cell values are text, and the DataTable converts them to the column types
                ' (Integer, DateTime). A value that cannot convert throws, but rows already added
                ' stay in the table.
                rowu("UsuarioID") = row.Cells("UsuarioID").Value
                rowu("Nombre") = row.Cells("Nombre").Value
                rowu("ApellidoPaterno") = row.Cells("ApellidoPaterno").Value
                rowu("ApellidoMaterno") = row.Cells("ApellidoMaterno").Value
                rowu("Password") = row.Cells("Password").Value
                rowu("UsuarioTipoID") = row.Cells("UsuarioTipoID").Value
                rowu("Activo") = row.Cells("Activo").Value
                rowu("Fecha") = row.Cells("Fecha").Value
                rowu("CasetaID") = row.Cells("CasetaID").Value
                _dataSetUsuario.Tables(0).Rows.Add(rowu)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' This is outside the Try, so the export button appears even after an error.
        btnExportarLocal.Visible = True
    End Sub
    Private Sub CrearTablaUsuario()
        _dataSetUsuario = New DataSet()
        _dataSetUsuario.Tables.Add("Usuario")
        _dataSetUsuario.Tables(0).Columns.Add("UsuarioID")
        ' Columns.Add(name) creates a String column, so the type is changed here, before any rows
        ' exist.
        _dataSetUsuario.Tables(0).Columns("UsuarioID").DataType = GetType(Integer)
        _dataSetUsuario.Tables(0).Columns.Add("Nombre")
        _dataSetUsuario.Tables(0).Columns("Nombre").DataType = Type.GetType("System.String")
        _dataSetUsuario.Tables(0).Columns.Add("ApellidoPaterno")
        _dataSetUsuario.Tables(0).Columns("ApellidoPaterno").DataType = Type.GetType("System.String")
        _dataSetUsuario.Tables(0).Columns.Add("ApellidoMaterno")
        _dataSetUsuario.Tables(0).Columns("ApellidoMaterno").DataType = Type.GetType("System.String")
        _dataSetUsuario.Tables(0).Columns.Add("Password")
        _dataSetUsuario.Tables(0).Columns("Password").DataType = Type.GetType("System.String")
        _dataSetUsuario.Tables(0).Columns.Add("UsuarioTipoID")
        _dataSetUsuario.Tables(0).Columns("UsuarioTipoID").DataType = GetType(Integer)
        _dataSetUsuario.Tables(0).Columns.Add("Activo")
        _dataSetUsuario.Tables(0).Columns("Activo").DataType = Type.GetType("System.String")
        _dataSetUsuario.Tables(0).Columns.Add("Fecha")
        _dataSetUsuario.Tables(0).Columns("Fecha").DataType = GetType(DateTime)
        _dataSetUsuario.Tables(0).Columns.Add("CasetaID")
        _dataSetUsuario.Tables(0).Columns("CasetaID").DataType = GetType(Integer)
    End Sub
    Private Sub btnExportarLocal_Click(sender As Object, e As EventArgs) Handles btnExportarLocal.Click
        Dim estatus As String = ""
        ' Nothing is exported and the status is left unchanged when the table is empty.
        If (_dataSetUsuario.Tables(0).Rows.Count > 0) Then
            frmCarril.CargarExcelUsuario(estatus, _dataSetUsuario)
            txtEstatus.Text = estatus
        End If
    End Sub
    Private Sub frmActualizacionRemotoUsuarios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If this fails, _dataSetUsuario stays Nothing and both buttons will throw on their
            ' first access to it.
            CrearTablaUsuario()
        Catch ex As Exception

        End Try
    End Sub
End Class
