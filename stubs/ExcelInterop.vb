' Stand-in for Microsoft.Office.Interop.Excel (the COM automation of Microsoft Excel), which cannot
' be had here. It opens .xls and .xlsx workbooks with the ExcelDataReader package and answers the
' few reads the program makes: a sheet by name, its used range, and each cell's displayed text.
Imports System.Globalization
Imports System.IO
Imports ExcelDataReader

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' The spreadsheet application. It only opens workbooks.
    ''' </summary>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>
        ''' Ends the application. Workbooks are read whole when opened, so nothing is left to release.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        ''' <summary>
        ''' Reads every sheet of the workbook at ruta (.xls or .xlsx) into memory and closes the file.
        ''' </summary>
        Public Function Open(ByVal ruta As String) As Workbook
            Dim hojas As New List(Of Worksheet)
            Using archivo = File.Open(ruta, FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
                  lector = ExcelReaderFactory.CreateReader(archivo)
                Do
                    Dim filas As New List(Of Object())
                    While lector.Read()
                        Dim fila(lector.FieldCount - 1) As Object
                        For columna = 0 To lector.FieldCount - 1
                            fila(columna) = lector.GetValue(columna)
                        Next
                        filas.Add(fila)
                    End While
                    hojas.Add(New Worksheet(lector.Name, filas))
                Loop While lector.NextResult()
            End Using
            Return New Workbook(hojas)
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As Sheets

        Friend Sub New(ByVal hojas As List(Of Worksheet))
            Worksheets = New Sheets(hojas)
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _hojas As List(Of Worksheet)

        Friend Sub New(ByVal hojas As List(Of Worksheet))
            _hojas = hojas
        End Sub

        ''' <summary>
        ''' The sheet with this name (case is ignored, as in Excel). A missing sheet throws.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal nombre As String) As Worksheet
            Get
                Dim hoja = _hojas.Find(Function(h) String.Equals(h.Name, nombre, StringComparison.OrdinalIgnoreCase))
                If hoja Is Nothing Then Throw New ArgumentException("El libro no tiene la hoja " & nombre & ".")
                Return hoja
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly _filas As List(Of Object())

        Friend Sub New(ByVal nombre As String, ByVal filas As List(Of Object()))
            Name = nombre
            _filas = filas
        End Sub

        Public ReadOnly Property Name As String

        ''' <summary>
        ''' The smallest block holding every non-empty cell. An empty sheet gives the single cell A1.
        ''' </summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim primeraFila = -1, ultimaFila = -1, primeraColumna = Integer.MaxValue, ultimaColumna = -1
                For f = 0 To _filas.Count - 1
                    For c = 0 To _filas(f).Length - 1
                        If Not EsVacia(_filas(f)(c)) Then
                            If primeraFila < 0 Then primeraFila = f
                            ultimaFila = f
                            primeraColumna = Math.Min(primeraColumna, c)
                            ultimaColumna = Math.Max(ultimaColumna, c)
                        End If
                    Next
                Next
                If primeraFila < 0 Then Return New Range(_filas, 0, 0, 1, 1, False)
                Return New Range(_filas, primeraFila, primeraColumna, ultimaFila - primeraFila + 1, ultimaColumna - primeraColumna + 1, False)
            End Get
        End Property

        Private Shared Function EsVacia(ByVal valor As Object) As Boolean
            Return valor Is Nothing OrElse TypeOf valor Is DBNull OrElse (TypeOf valor Is String AndAlso CStr(valor) = "")
        End Function
    End Class

    ''' <summary>
    ''' A block of cells of a sheet. Row and column numbers are 1-based and relative to the block.
    ''' </summary>
    Public Class Range
        Private ReadOnly _filas As List(Of Object())
        Private ReadOnly _fila As Integer
        Private ReadOnly _columna As Integer
        Private ReadOnly _alto As Integer
        Private ReadOnly _ancho As Integer
        Private ReadOnly _porFilas As Boolean

        Friend Sub New(ByVal filas As List(Of Object()), ByVal fila As Integer, ByVal columna As Integer, ByVal alto As Integer, ByVal ancho As Integer, ByVal porFilas As Boolean)
            _filas = filas
            _fila = fila
            _columna = columna
            _alto = alto
            _ancho = ancho
            _porFilas = porFilas
        End Sub

        ''' <summary>
        ''' The same block seen as rows, so its Count is the number of rows.
        ''' </summary>
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(_filas, _fila, _columna, _alto, _ancho, True)
            End Get
        End Property

        ''' <summary>
        ''' The number of rows when seen through Rows, otherwise the number of cells.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return If(_porFilas, _alto, _alto * _ancho)
            End Get
        End Property

        ''' <summary>
        ''' The cell at (fila, columna) counted from this block's top-left cell; it may lie outside
        ''' the block.
        ''' </summary>
        Public ReadOnly Property Cells(ByVal fila As Integer, ByVal columna As Integer) As Range
            Get
                Return New Range(_filas, _fila + fila - 1, _columna + columna - 1, 1, 1, False)
            End Get
        End Property

        ''' <summary>
        ''' The top-left cell's value as text, in the current culture: numbers in general format,
        ''' dates as a short date (with the time when it has one), TRUE/FALSE, and "" for an empty
        ''' cell.
        ''' </summary>
        Public ReadOnly Property Text As String
            Get
                If _fila >= _filas.Count OrElse _columna >= _filas(_fila).Length Then Return ""
                Dim valor = _filas(_fila)(_columna)
                If TypeOf valor Is Date Then
                    Dim fecha = CDate(valor)
                    Return fecha.ToString(If(fecha.TimeOfDay = TimeSpan.Zero, "d", "G"), CultureInfo.CurrentCulture)
                End If
                If TypeOf valor Is Boolean Then Return If(CBool(valor), "TRUE", "FALSE")
                Return Convert.ToString(valor, CultureInfo.CurrentCulture)
            End Get
        End Property
    End Class

End Namespace
