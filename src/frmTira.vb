' Lists the seven most recent closed shift details and lets the user reprint a lane tally ("tira")
' for one of them. When the form loads, the rows are fetched and bound to dgvLista, and a button
' column is appended. A click on that button goes through dgvLista_CellClick and ObtenerFilaGrid,
' which copy the row into the shared _sesion object and call GenerarTiraCarril. GenerarTiraCarril
' builds the text through OperacionCarril, logs the result and hands the text to ImprimeBoleto,
' which writes it to the caller's serial port or to a Windows printer depending on the printer
' brand. Option Compare Text makes the string comparisons in the brand Select Case and the
' column-name Select Case case-insensitive.
Option Compare Text
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports Negocio
Imports Negocio.Entidades.Enumeraciones
Imports Negocio.Entidades

Imports CrystalDecisions.CrystalReports.Engine                      '-- Libreria del Crystal
Imports CrystalDecisions.ReportSource                   '-- Libreria del Crystal
Imports CrystalDecisions.Shared
Public Class frmTira
    ''' <summary>
    ''' Holds the Exception returned by GuardarDetalleAlarmas; a value other than Nothing is shown
    ''' to the user.
    ''' </summary>
    Private _excepcion As Exception = Nothing
    Private _mensaje As String = String.Empty
    Private _datos As New Negocio.ConexionDatos(True, 0)
    Private _fuenteDatos As New System.Data.DataSet
    Private _consulta As String = String.Empty
    Private _validacion As New Negocio.Validaciones
    Public ImpresoraActiva As Boolean
    Public _marcaImpresora As String
    ''' <summary>
    ''' Passes the ticket text from ImprimeBoleto to print_PrintPage, which has no other way to
    ''' receive it; it is cleared after each print.
    ''' </summary>
    Private _cadenaBoleto As String
    Private _puertoSerial As Integer = 0
    Private _velocidad As Integer = 0
    Private WithEvents _PuertoImpresora As New SerialPort
    ''' <summary>
    ''' The session is supplied by the caller and is modified in place, so the shift fields copied
    ''' here remain visible to the caller after the form closes.
    ''' </summary>
    Private _sesion As Negocio.Entidades.Sesion
    Public Sub New(sesion As Negocio.Entidades.Sesion, PuertoImpresora As SerialPort)

        InitializeComponent()
        _sesion = sesion
        ' Replaces the port created at the field declaration, so all printing goes through the
        ' caller's port, which must already be opened by the caller.
        _PuertoImpresora = PuertoImpresora

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmTira_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _datos = New Negocio.ConexionDatos(True, 0)
        _marcaImpresora = _sesion.MarcaImpresora
        MostrarDetalleTurno()
    End Sub
    Private Sub MostrarDetalleTurno()
        Try
            ' The column order of this query fixes the cell indices read in ObtenerFilaGrid: 1
            ' TurnoID, 2 CarrilID, 3 Cuerpo, 4 UsuarioID, 5 FechaInicio, 6 HoraInicio, 7 FechaFin
            ' and 8 HoraFin.
            _consulta = "select Top 7 DetalleTurnoID as ID,TurnoID,CarrilID,Cuerpo,UsuarioID,FechaOperacion as FechaInicio,HoraInicio,FechaFin,HoraFin,Operacion From DetalleTurno where Cerrado=1 order by DetalleTurnoID desc"
            _fuenteDatos = New DataSet
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)
            ' When the result set is not valid, the method returns before binding, so the grid
            ' stays empty and no button column is added.
            If Not _validacion.EsFuenteDatosValido(_fuenteDatos) Then
                MessageBox.Show("Datos no encontrados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            dgvLista.DataSource = _fuenteDatos.Tables(0)
            ' With a single argument, VB picks this overload because it needs no optional
            ' defaults, so the added column is named "btn".
            GenerarFormatoGrid(dgvLista)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub GenerarFormatoGrid(grid As DataGridView)
        Try

            With grid
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
            End With

            Dim numColumnas As Integer = grid.ColumnCount
            Dim btn As New DataGridViewButtonColumn()
            ' The column is added after binding, so it sits after the query columns; its Name
            ' "btn" is the value dgvLista_CellClick passes as the action.
            grid.Columns.Add(btn)
            btn.HeaderText = "Accion"
            btn.Text = "Imprimir"
            btn.Name = "btn"
            btn.FlatStyle = FlatStyle.Popup
            btn.ToolTipText = "Haz click"
            'este property indica que el texto del botón será compartido por todos los botones de las demás filas. 
            btn.UseColumnTextForButtonValue = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds a column only when columnaRequerido is True, and that column is named "btnImprimir", a
    ''' name that matches no case in ObtenerFilaGrid.
    ''' </summary>
    Private Sub GenerarFormatoGrid(grid As DataGridView, Optional columnaRequerido As Boolean = False, Optional nombreGrid As String = "")
        Try
            With grid
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
            End With

            If columnaRequerido Then
                Dim numColumnas As Integer = grid.ColumnCount
                Dim btn As New DataGridViewButtonColumn()
                grid.Columns.Add(btn)
                btn.HeaderText = "Detalles"
                btn.Text = "Ver .."
                btn.Name = "btnImprimir"
                btn.FlatStyle = FlatStyle.Popup
                btn.ToolTipText = "Haz click"
                'este property indica que el texto del botón será compartido por todos los botones de las demás filas. 
                btn.UseColumnTextForButtonValue = True
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ObtenerFilaGrid(proceso As String)
        Try
            ' The row comes from the current cell, not from the click event's row index.
            Dim rowGrid As Integer = dgvLista.CurrentCell.RowIndex
            If rowGrid >= 0 Then
                Select Case proceso
                    Case "btn"
                        ' Each field is read by moving CurrentCell across the row, so the
                        ' selection ends on column 8.
                        dgvLista.CurrentCell = dgvLista.Rows(rowGrid).Cells(1)
                        _sesion.TurnoID = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(rowGrid).Cells(2)
                        _sesion.CarrilID = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(rowGrid).Cells(3)
                        _sesion.Cuerpo = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(rowGrid).Cells(4)
                        _sesion.UsuarioID = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(rowGrid).Cells(5)
                        _sesion.FechaOperacion = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(rowGrid).Cells(6)
                        ' Splits a six-digit time such as 143005 into "14:30:05" and converts it
                        ' to a Date; if the text is not a valid time, the conversion throws and
                        ' the Catch below shows the exception.
                        Dim vhora As Date = Strings.Left(dgvLista.CurrentCell.Value.ToString().PadLeft(0, "0"), 2) & ":" &
                             dgvLista.CurrentCell.Value.ToString().PadLeft(2, "0").Substring(2, 2) & ":" & Strings.Right(dgvLista.CurrentCell.Value.ToString().PadLeft(2, "0"), 2)
                        ' Rebuilds the time as zero-padded hh:mm:ss, for example 9:05:07 becomes
                        ' "09:05:07".
                        _sesion.HoraInicio = vhora.Hour.ToString.PadLeft(2, "0") & ":" & vhora.Minute.ToString.PadLeft(2, "0") & ":" & vhora.Second.ToString.PadLeft(2, "0")
                        dgvLista.CurrentCell = dgvLista.Rows(rowGrid).Cells(7)
                        _sesion.FechaFin = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(rowGrid).Cells(8)
                        vhora = Strings.Left(dgvLista.CurrentCell.Value.ToString().PadLeft(0, "0"), 2) & ":" &
                             dgvLista.CurrentCell.Value.ToString().PadLeft(2, "0").Substring(2, 2) & ":" & Strings.Right(dgvLista.CurrentCell.Value.ToString().PadLeft(2, "0"), 2)
                        _sesion.HoraFin = vhora.Hour.ToString.PadLeft(2, "0") & ":" & vhora.Minute.ToString.PadLeft(2, "0") & ":" & vhora.Second.ToString.PadLeft(2, "0")
                        _sesion.TipoReporte = "tira"
                        GenerarTiraCarril()

                    Case "btnCotejo"
                End Select
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Public Function ObtenerDatosCarril() As System.Data.DataSet
        Try
            Dim fuenteDatos As New System.Data.DataSet
            Dim query As String = "Select Top 1 * from Carril;"
            fuenteDatos = _datos.ObtenerFuenteDeDatos(query)
            If Not _datos.EsFuenteDatosValido(fuenteDatos) Then
                MessageBox.Show("Datos no encontrados.")
                Return Nothing
            End If
            Return fuenteDatos
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
            Return Nothing
        End Try
    End Function
    Private Sub GenerarTiraCarril()
        ' Only ANTICIPADO, EMERGENTE and MODAL operations generate and print a tally. Any other
        ' operation goes straight to the alarm record below.
        If _sesion.Operacion.ToUpper.Trim = "ANTICIPADO" Or _sesion.Operacion.ToUpper.Trim = "EMERGENTE" Or _sesion.Operacion.ToUpper.Trim = "MODAL" Then
            Dim fuenteDatos As New System.Data.DataSet
            fuenteDatos = ObtenerDatosCarril()
            ' The log uses CarrilID and Cuerpo from the first Carril row, not from the selected
            ' grid row.
            If fuenteDatos IsNot Nothing Then _datos.GuardarDatosLog(_sesion.UsuarioID, 13, "Genera tira carril", fuenteDatos.Tables(0).Rows(0)("CarrilID").ToString().Trim(), fuenteDatos.Tables(0).Rows(0)("Cuerpo").ToString().Trim())
            Cursor = Cursors.WaitCursor
            Dim ArqueoCarril As New Negocio.OperacionCarril(_sesion)
            Dim strImprimir As String = ArqueoCarril.GenerarArqueo()
            ' An empty result means generation failed; the reason is taken from _estatusTexto and
            ' becomes the logged description.
            If String.IsNullOrEmpty(strImprimir) Then
                _sesion.descripcion = "Falla al generar tira Carril Causa: " & ArqueoCarril._estatusTexto
                MessageBox.Show(_sesion.descripcion, "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                _sesion.descripcion = "Imprime Tira carril"
                ImprimeBoleto(strImprimir)
            End If
            strImprimir = String.Empty
            Cursor = Cursors.Default
            ' A second log entry, under the shift supervisor and with code 19, records whether
            ' printing or generation happened.
            If fuenteDatos IsNot Nothing Then _datos.GuardarDatosLog(_sesion.JefeTurnoID, 19, _sesion.descripcion, fuenteDatos.Tables(0).Rows(0)("CarrilID").ToString().Trim(), fuenteDatos.Tables(0).Rows(0)("Cuerpo").ToString().Trim())
        End If
        ' Runs on every call, even when no tally was generated, and records whatever description
        ' the session holds at that point.
        _excepcion = _datos.GuardarDetalleAlarmas(_sesion.JefeTurnoID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 2, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        ' Clears the description so the next run does not record it again.
        _sesion.descripcion = ""
        If _excepcion IsNot Nothing Then
            MessageBox.Show(_excepcion.Message)
        End If

    End Sub


    Private Sub ImprimeBoleto(ByRef CadenaBoleto As String)
        Try
            ' The serial port must be open and DSR asserted before anything prints, even for the
            ' brands handled by PrintDocument; otherwise the user is told the printer is off.
            If _PuertoImpresora.IsOpen = True Then
                If _PuertoImpresora.DsrHolding = False Then
                    MessageBox.Show("Impresora apagada, Favor de revisarlo", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Else
                MessageBox.Show("Impresora apagada, Favor de revisarlo", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Application.DoEvents()
            Select Case Trim(_marcaImpresora)

                ' EnviaPuertoImpresora trims each piece and ends it with CRLF, so leading or
                ' trailing whitespace in the ticket is lost for these brands.
                Case "Okidata"
                    EnviaPuertoImpresora(Chr(27) & "J" & Chr(19)) 'Salto de pagina para la impresora Okidata'
                    EnviaPuertoImpresora(Chr(27) & Chr(0) & Chr(15) & Chr(15))
                    EnviaPuertoImpresora(CadenaBoleto) 'Imprime ticket'
                    EnviaPuertoImpresora(Chr(27) & "v")

                Case "Epson"
                    ' Epson and CHINAMINI write the pieces raw, with no trimming and no line
                    ' terminator.
                    _PuertoImpresora.Write(Chr(27) & "@")
                    _PuertoImpresora.Write(CadenaBoleto) 'Imprime ticket'
                    _PuertoImpresora.Write(Chr(27) & "i")

                Case "CHINAMINI"
                    _PuertoImpresora.Write(Chr(27) & "@")
                    _PuertoImpresora.Write(CadenaBoleto) 'Imprime ticket'
                    _PuertoImpresora.Write(Chr(27) & "i")

                Case "Star"
                    EnviaPuertoImpresora(Chr(27) & "@")
                    EnviaPuertoImpresora(CadenaBoleto)
                    EnviaPuertoImpresora(Chr(27) & "d" & Chr(2))

                Case "ithaca"                   ' Salto de pagina'
                    EnviaPuertoImpresora(Chr(27) & "y" & Chr(2))
                    EnviaPuertoImpresora(CadenaBoleto)
                    EnviaPuertoImpresora(Chr(27) & "v")

                ' These two brands print through the default Windows printer instead of the serial
                ' port.
                Case "VKP80II", "TSP800"
                    _cadenaBoleto = CadenaBoleto
                    Dim pd As New Printing.PrintDocument()
                    AddHandler pd.PrintPage, AddressOf print_PrintPage
                    ' Print raises PrintPage before it returns, so _cadenaBoleto is still set
                    ' while the page is drawn and is cleared only afterwards.
                    pd.Print()
                    _cadenaBoleto = ""
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Draws the whole ticket as one string at (10,1) on a single page; text that runs past the
    ''' page is not carried onto another page.
    ''' </summary>
    Private Sub print_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Single = 10
        Dim ff As New Font("Arial", 10, FontStyle.Regular)
        Dim y As Single = 1
        e.Graphics.DrawString(_cadenaBoleto, ff, System.Drawing.Brushes.Black, x, y)
        e.HasMorePages = False
    End Sub
    Private Sub EnviaPuertoImpresora(ByVal peSalida As String)
        ' An empty string or a closed port prints nothing and shows a failure message stamped with
        ' the current time.
        If peSalida.Length > 0 AndAlso _PuertoImpresora.IsOpen = True Then
            _PuertoImpresora.NewLine = Chr(13) & Chr(10)
            _PuertoImpresora.WriteLine(peSalida.Trim())
            _PuertoImpresora.NewLine = Chr(13) & Chr(10)
        Else
            MessageBox.Show("Falle imoresion " & Now.ToString & "." & vbCrLf)
        End If
    End Sub
    Private Sub dgvLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellClick
        If dgvLista Is Nothing Then Exit Sub
        If dgvLista.RowCount <= 0 Then Exit Sub
        ' Columns 0 and 1 and the header row are ignored; the column name picks the action, and
        ' only "btn" currently does anything.
        If e.ColumnIndex < 2 OrElse e.RowIndex < 0 Then Exit Sub
        ' The column's Name selects the action, so clicks on data columns from 2 to 9 reach
        ' ObtenerFilaGrid but match no case there.
        Dim proceso As String = dgvLista.Columns(e.ColumnIndex).Name
        ObtenerFilaGrid(proceso)

    End Sub
End Class
