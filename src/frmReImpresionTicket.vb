' Shows the rows of a DataSet's first table in a grid with an added "Imprimir" button column, and
' lets the user either choose a row to print or close without choosing. The choice is not returned
' directly. Instead the public _imprimir field is set just before the form closes. A button click
' goes from dgvLista_CellClick, which filters the clicked cell by column and row, to
' ObtenerFilaGrid, which acts according to the clicked column's name.
Option Compare Text

Imports Negocio

Public Class frmReImpresionTicket

    Private _excepcion As Exception = Nothing
    Private _mensaje As String = String.Empty
    Private _datos As Negocio.ConexionDatos = New Negocio.ConexionDatos(True, 0)
    Private _fuenteDatos As DataSet = New DataSet()
    Private _consulta As String = String.Empty
    Private _validacion As New Negocio.Validaciones()
    Private _valor1 As DateTime = Now
    Private _valor As String = ""
    Private _cajero As String = ""
    Private _jefeTurno As String = ""
    Private _fechaOperacion As String = ""
    Private _hora As String = ""
    Private _imprimio As Boolean = False
    'Datos de la impresora
    Public ImpresoraActiva As Boolean
    Public _marcaImpresora As String
    Private _cadenaBoleto As String
    Private _puertoSerial As Integer = 0
    Private _velocidad As Integer = 0
    Private WithEvents _PuertoImpresora As New System.IO.Ports.SerialPort
    Dim _ds As DataSet
    ''' <summary>
    ''' This is set to True only by a button click in the grid and set to False by the constructor
    ''' and by btnClose.
    ''' </summary>
    Public _imprimir As Boolean = False

    ''' <summary>
    ''' Load reads ds.Tables(0) without a guard, so ds must hold at least one table.
    ''' </summary>
    Public Sub New(ds As DataSet)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        _ds = ds
        _imprimir = False
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub frmReImpresionTicket_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The grid is bound before formatting, so the button column added next is placed after
        ' every bound column.
        dgvLista.DataSource = _ds.Tables(0)
        GenerarFormatoGrid(dgvLista)

    End Sub

    ''' <summary>
    ''' Any exception is swallowed, so a formatting failure leaves the grid without its button
    ''' column and shows no message.
    ''' </summary>
    Private Sub GenerarFormatoGrid(grid As DataGridView)

        Try

            With grid

                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)

            End With

            Dim columnas As Integer = grid.ColumnCount

            Dim btn As New DataGridViewButtonColumn

            ' The name "btn" must match the Case in ObtenerFilaGrid, or clicks on this column do
            ' nothing.
            grid.Columns.Add(btn)
            btn.HeaderText = "Accion"
            btn.Text = "Imprimir"
            btn.Name = "btn"
            btn.FlatStyle = FlatStyle.Popup
            btn.ToolTipText = "Haz click"
            btn.UseColumnTextForButtonValue = True

        Catch ex As Exception

        End Try

    End Sub
    Private Sub GenerarFormatoGrid(grid As DataGridView, Optional columnaRequerido As Boolean = False, Optional nombreGrid As String = "")

        Try

            With grid

                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)

            End With


            ' The button column is added only when the caller asks for it.
            If columnaRequerido = True Then
                Dim columnas As Integer = grid.ColumnCount

                Dim btn As New DataGridViewButtonColumn

                grid.Columns.Add(btn)
                btn.HeaderText = "Detalles"
                btn.Text = "Ver .."
                btn.Name = "btnImprimir"
                btn.FlatStyle = FlatStyle.Popup
                btn.ToolTipText = "Haz click"
                btn.UseColumnTextForButtonValue = True
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ObtenerFilaGrid(proceso As String)
        Try

            Dim numfila As Integer

            ' The row comes from the grid's current cell, not from the event arguments of the
            ' click.
            numfila = dgvLista.CurrentCell.RowIndex
            Dim TotalImporte As Decimal = 0.0

            If numfila >= 0 Then
                Select Case proceso
                    Case "btn"
                        ' The flag is set before Close so that it already holds True when the form
                        ' is gone.
                        _imprimir = True
                        Me.Close()
                    Case "btnCotejo"

                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub dgvLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellClick

        If dgvLista IsNot Nothing Then
            If dgvLista.RowCount > 0 Then
                ' Clicks in the first two columns and on the header row (RowIndex -1) are ignored.
                ' For example, with a two-column table the button column sits at index 2, so it is
                ' the first column that passes.
                If e.ColumnIndex < 2 OrElse e.RowIndex < 0 Then Exit Sub

                Dim name As String = dgvLista.Columns(e.ColumnIndex).Name
                ObtenerFilaGrid(name)

            End If
        End If

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Closing by this button records that nothing was chosen.
        _imprimir = False
        Me.Close()
    End Sub
End Class
