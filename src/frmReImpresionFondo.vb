Option Compare Text
Imports Negocio
Imports Negocio.Entidades
Imports System.Drawing.Printing
Imports System.IO.Ports

Public Class frmReImpresionFondo

    ''' <summary>
    ''' Holds the error returned by GuardarDetalleAlarmas. A non-Nothing value is shown to the user
    ''' rather than thrown.
    ''' </summary>
    Private _excepcion As Exception = Nothing
    Private _mensaje As String = String.Empty
    ''' <summary>
    ''' Data-access object used for every query and log write in this form. Load replaces it with a
    ''' fresh instance before any query runs.
    ''' </summary>
    Private _datos As New ConexionDatos(True)
    Private _fuenteDatos As New DataSet
    Private _consulta As String = String.Empty
    Private _validacion As New Validaciones
    ''' <summary>
    ''' Operation date of the newest open shift, read in MostrarDetalleTurno. Its "yyyy-MM-dd" form
    ''' becomes _fechaOperacion.
    ''' </summary>
    Private _valor1 As Date = Now
    ''' <summary>
    ''' Raw HoraInicio of the open shift as stored, without separators. It is reformatted into
    ''' _hora.
    ''' </summary>
    Private _valor As String = ""
    ''' <summary>
    ''' Built as "ID Name" by MostrarDetalleTurno. For example, UsuarioID 15 and Cajero "N" give "15
    ''' N". It is printed on the ticket twice: on the CR line and under the signature line.
    ''' </summary>
    Private _cajero As String = ""
    Private _jefeTurno As String = ""
    ''' <summary>
    ''' _fechaOperacion and _hora both filter the FONDO query and appear on the reprinted ticket.
    ''' MostrarDetalleTurno must therefore have succeeded before a row can be reprinted.
    ''' </summary>
    Private _fechaOperacion As String = ""
    Private _hora As String = ""
    ''' <summary>
    ''' Reset to False at the start of each ImprimeBoleto call and set to True only after output was
    ''' sent for a recognised brand. ObtenerFilaGrid checks it to decide whether to record the alarm
    ''' and the titling.
    ''' </summary>
    Private _imprimio As Boolean = False
    Public ImpresoraActiva As Boolean
    Public _marcaImpresora As String
    ''' <summary>
    ''' Filled only while the synchronous PrintDocument.Print call runs, so that print_PrintPage can
    ''' read the ticket text. It is cleared right after.
    ''' </summary>
    Private _cadenaBoleto As String
    Private _puertoSerial As Integer = 0
    Private _velocidad As Integer = 0
    ''' <summary>
    ''' The instance created by this initializer is replaced by the constructor's argument, so the
    ''' form writes to the caller's port. The form never opens or closes that port.
    ''' </summary>
    Private WithEvents _PuertoImpresora As New SerialPort
    Private _sesion As Sesion
    ''' <summary>
    ''' The caller must pass the session because Load reads MarcaImpresora from it. ObtenerFilaGrid
    ''' also writes the selected turn, lane and date back into this same session object.
    ''' </summary>
    Public Sub New(ByVal sesion As Sesion, ByVal PuertoImpresora As SerialPort)
        InitializeComponent()
        _sesion = sesion
        _PuertoImpresora = PuertoImpresora
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmReImpresionFondo_Load(sender As Object, e As EventArgs) Handles Me.Load
        _datos = New ConexionDatos(True)
        _marcaImpresora = _sesion.MarcaImpresora
        MostrarDetalleTurno()
    End Sub

    Private Sub MostrarDetalleTurno()
        Try
            ' Selects the open shift-detail row (Cerrado=0) with the highest DetalleTurnoID. It
            ' joins Usuario twice: once for the cashier's full name and once for the shift chief's
            ' full name.
            _consulta = "select Top 1 Dt.DetalleTurnoID as ID,Dt.TurnoID,Dt.CarrilID,Dt.Cuerpo,Dt.UsuarioID,Uc.Nombre + SPACE(1) + Uc.ApellidoPaterno + SPACE(1) + Uc.ApellidoMaterno as Cajero,Dt.FechaOperacion,Dt.HoraInicio,Dt.FechaFin,Dt.HoraFin,Dt.Operacion,Dt.EncargadoTurnoID,
Us.Nombre + SPACE(1) + Us.ApellidoPaterno + SPACE(1) + Us.ApellidoMaterno as JefeTurno
 From DetalleTurno Dt
Inner join Usuario Us On Dt.EncargadoTurnoID=Us.UsuarioID 
Inner join Usuario Uc On Dt.UsuarioID=Uc.UsuarioID 
 where Cerrado=0 order by DetalleTurnoID desc"

            _fuenteDatos = New DataSet
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

            ' With no open shift, the method warns and returns, leaving the grid empty.
            If Not (_validacion.EsFuenteDatosValido(_fuenteDatos)) Then
                MessageBox.Show("Datos no encontrados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' Only the first row of the result is used; the ORDER BY makes it the newest open
            ' shift.
            _valor1 = _fuenteDatos.Tables(0).Rows(0)("FechaOperacion")
            _valor = _fuenteDatos.Tables(0).Rows(0)("HoraInicio")
            _cajero = _fuenteDatos.Tables(0).Rows(0)("UsuarioID").ToString.Trim() & Space(1) & _fuenteDatos.Tables(0).Rows(0)("Cajero").ToString.Trim()
            _jefeTurno = _fuenteDatos.Tables(0).Rows(0)("EncargadoTurnoID").ToString.Trim() & Space(1) & _fuenteDatos.Tables(0).Rows(0)("JefeTurno").ToString.Trim()
            _fechaOperacion = _valor1.ToString("yyyy-MM-dd")
            ' Treats HoraInicio as a six-character hhmmss value, for example "073015" becomes
            ' "07:30:15". A value shorter than four characters makes Substring throw, and the
            ' outer Catch shows that exception's message.
            _hora = Strings.Left(_valor, 2) & ":" & _valor.Substring(2, 2).ToString & ":" & Strings.Right(_valor, 2)
            ' Finds the FONDO operations recorded for the same date and start time as the open
            ' shift. The date and time are placed into the SQL text as quoted literals.
            _consulta = "select RetiroID,CasetaID,TramoID,CarrilID,Cuerpo,TurnoID,FechaTurno,HoraInicio,Importe,TipoOperacion from Operacion where FechaOperacion='" & _fechaOperacion & "' and HoraInicio='" & _hora & "' and TipoOperacion='FONDO'"
            _fuenteDatos = New DataSet
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)

            If Not (_validacion.EsFuenteDatosValido(_fuenteDatos)) Then
                MessageBox.Show("Datos no encontrados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The grid's column names come from this SELECT. ObtenerFilaGrid reads TurnoID,
            ' CarrilID, Cuerpo, FechaTurno, HoraInicio and Importe by those names.
            dgvLista.DataSource = _fuenteDatos.Tables(0)

            ' A call with one argument binds to the single-parameter overload, because VB prefers
            ' it over the overload with optional parameters. This appends the "Imprimir" button
            ' column.
            GenerarFormatoGrid(dgvLista)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub GenerarFormatoGrid(ByVal grid As DataGridView)
        Try

            With grid
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
            End With


            Dim cantidad As Integer = 0
            cantidad = grid.ColumnCount
            ' The column is named "btn", and dgvLista_CellClick passes that name to
            ' ObtenerFilaGrid as the case key. Renaming it stops the reprint from running.
            Dim btn As New DataGridViewButtonColumn()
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
    Private Sub GenerarFormatoGrid(ByVal grid As DataGridView, Optional ByVal columnaRequerido As Boolean = False, Optional ByVal nombreGrid As String = "")
        Try

            With grid
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
            End With


            ' The "Ver .." button column is added only when columnaRequerido is True. Otherwise
            ' this overload only applies colours and fonts.
            If (columnaRequerido) Then
                Dim cantidad As Integer = 0

                cantidad = grid.ColumnCount
                Dim btnImprimir As New DataGridViewButtonColumn()
                grid.Columns.Add(btnImprimir)
                btnImprimir.HeaderText = "Detalles"
                btnImprimir.Text = "Ver .."
                btnImprimir.Name = "btnImprimir"
                btnImprimir.FlatStyle = FlatStyle.Popup
                btnImprimir.ToolTipText = "Haz click"
                btnImprimir.UseColumnTextForButtonValue = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ObtenerFilaGrid(ByVal proceso As String)
        Try
            ' The row comes from the current cell, which the grid has already moved to the clicked
            ' cell when CellClick fires. The row index is checked again below.
            Dim fila As Integer = dgvLista.CurrentCell.RowIndex
            Dim importe As Decimal = 0.0
            If fila >= 0 Then
                Select Case proceso
                    Case "btn"
                        ' Each value is read by moving CurrentCell to the named column. The
                        ' selection therefore ends on the Importe cell of the same row. The values
                        ' are stored in the shared session, so the caller sees the selected turn
                        ' and lane afterwards.
                        dgvLista.CurrentCell = dgvLista.Rows(fila).Cells("TurnoID")
                        _sesion.TurnoID = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(fila).Cells("CarrilID")
                        _sesion.CarrilID = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(fila).Cells("Cuerpo")
                        _sesion.Cuerpo = dgvLista.CurrentCell.Value
                        dgvLista.CurrentCell = dgvLista.Rows(fila).Cells("FechaTurno")
                        _sesion.FechaOperacion = dgvLista.CurrentCell.Value

                        dgvLista.CurrentCell = dgvLista.Rows(fila).Cells("HoraInicio")
                        Dim horaInicio As String = dgvLista.CurrentCell.Value.ToString()
                        dgvLista.CurrentCell = dgvLista.Rows(fila).Cells("Importe")
                        importe = dgvLista.CurrentCell.Value
                        ' This is the ticket that is printed and stored with the alarm. It ends
                        ' with a signature block, the shift chief's and cashier's "ID Name"
                        ' strings, and trailing blank lines.
                        Dim BoletoImportecad As String = "** REIMPRESION FONDO INICIAL **" & vbNewLine &
                                                                "P. Cobro: " & _sesion.CasetaID & Space(1) & _sesion.Caseta & vbNewLine &
                                                                "Fecha: " & _fechaOperacion & Space(1) & _hora & vbNewLine &
                                                                "CR: " & _cajero & vbNewLine &
                                                                "Carril: " & _sesion.CarrilID & _sesion.Cuerpo & vbNewLine &
                                                                "Comprobante de saldo inicial " & vbNewLine &
                                                                "Importe: $" & importe & vbNewLine &
                                                                "Fecha emision: " & Now.ToString("yyyy-MM-dd HH:mm:ss") & vbNewLine & vbNewLine & vbNewLine &
                                                                " -------------     -------------- " & vbNewLine &
                                                                "jefeTurno     Cajero " & vbNewLine &
                                                                _jefeTurno.Trim.TrimEnd.TrimStart & "   " & _cajero.Trim.TrimEnd.TrimStart & vbNewLine & vbNewLine & vbNewLine & vbNewLine

                        ' This version carries the same fields without the signature block. Every
                        ' field after the title line starts with a semicolon, except the P. Cobro
                        ' line. It is passed only to frmCarril.GenerarTitulacionReImpresion.
                        Dim BoletoImporte As String = "** REIMPRESION FONDO INICIAL **;" & vbNewLine &
                                                         "P. Cobro: " & _sesion.CasetaID & Space(1) & _sesion.Caseta & vbNewLine &
                                                         ";Fecha: " & _fechaOperacion & Space(1) & _hora & vbNewLine &
                                                         ";CR: " & _cajero & vbNewLine &
                                                         ";Carril: " & _sesion.CarrilID & _sesion.Cuerpo & vbNewLine &
                                                         ";Importe: $" & importe & vbNewLine &
                                                         ";Fecha emision: " & Now.ToString("yyyy-MM-dd HH:mm:ss")
                        ImprimeBoleto(BoletoImportecad)
                        If (_imprimio) Then
                            ' Runs only when ImprimeBoleto set _imprimio. The stored alarm text is
                            ' the printed ticket.
                            _excepcion = _datos.GuardarDetalleAlarmas(_sesion.JefeTurnoID, _sesion.Cuerpo, _sesion.CarrilID,
                                                                        _sesion.CarrilNacional, 2, _sesion.CasetaID, BoletoImportecad, _sesion.TurnoID)
                            If (_excepcion IsNot Nothing) Then
                                MessageBox.Show(_excepcion.Message)
                            End If
                            frmCarril.GenerarTitulacionReImpresion(BoletoImporte)
                        End If
                        Me.Cursor = Cursors.Default

                    Case "btnCotejo"

                End Select
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try
    End Sub

    Private Sub GenerarTiraCarril()
        ' Runs only for ANTICIPADO or EMERGENTE operations, compared after trimming and
        ' upper-casing. Otherwise only the alarm write at the end of the method runs, using the
        ' current descripcion.
        If _sesion.Operacion.ToUpper.Trim = "ANTICIPADO" Or _sesion.Operacion.ToUpper.Trim = "EMERGENTE" Then
            Dim datos As New DataSet
            datos = ObtenerDatosCarril()
            ' Logs against the first row of the Carril table, not against the session's lane.
            _datos.GuardarDatosLog(_sesion.UsuarioID, 13, "Genera tira carril", datos.Tables(0).Rows(0)("CarrilID").ToString.Trim, datos.Tables(0).Rows(0)("Cuerpo").ToString.Trim)
            Me.Cursor = Cursors.WaitCursor
            Dim oc As New OperacionCarril(_sesion)
            Dim bc As String = oc.GenerarArqueo
            ' An empty or Nothing result from GenerarArqueo counts as a failure. The reason is
            ' taken from the OperacionCarril instance's _estatusTexto.
            If String.IsNullOrEmpty(bc) Then
                _sesion.descripcion = "Falla al generar tira Carril Causa: " & oc._estatusTexto
                MessageBox.Show(_sesion.descripcion, "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Else
                _sesion.descripcion = "Imprime Tira carril"
                ImprimeBoleto(bc)
            End If
            bc = String.Empty
            Me.Cursor = Cursors.Default
            Dim dts As New DataSet
            dts = ObtenerDatosCarril()
            ' Logs the outcome under the shift chief, with descripcion holding either the failure
            ' cause or the print note.
            _datos.GuardarDatosLog(_sesion.JefeTurnoID, 19, _sesion.descripcion, dts.Tables(0).Rows(0)("CarrilID").ToString.Trim, dts.Tables(0).Rows(0)("Cuerpo").ToString.Trim)
            ' Because descripcion is cleared here, the alarm written below records empty text
            ' after the tira branch runs.
            _sesion.descripcion = ""

        End If
        _excepcion = _datos.GuardarDetalleAlarmas(_sesion.JefeTurnoID, _sesion.Cuerpo, _sesion.CarrilID,
                                                        _sesion.CarrilNacional, 2, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        If (_excepcion IsNot Nothing) Then
            MessageBox.Show(_excepcion.Message)
        End If
    End Sub
    ''' <summary>
    ''' Returns the first row of the Carril table. When the table has no rows, Exit Function returns
    ''' Nothing after a message. An exception also returns Nothing after showing the exception.
    ''' </summary>
    Public Function ObtenerDatosCarril() As DataSet
        Try
            Dim ds As New DataSet
            Dim cons As String = "Select Top 1 * from Carril;"
            ds = _datos.ObtenerFuenteDeDatos(cons)
            If Not (_datos.EsFuenteDatosValido(ds)) Then
                MessageBox.Show("Datos no encontrados.")
                Exit Function
            End If
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return Nothing
        End Try

    End Function

    Private Sub ImprimeBoleto(ByRef CadenaBoleto As String)
        Try
            _imprimio = False
            ' Nothing is sent unless the shared port is open and DSR is asserted. Otherwise a
            ' warning is shown and _imprimio stays False.
            If _PuertoImpresora.IsOpen = True AndAlso _PuertoImpresora.DsrHolding Then

            Else
                MessageBox.Show("Impresora apagada, Favor de revisarlo", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Lets pending UI messages process before the serial writes begin.
            Application.DoEvents()
            ' Under Option Compare Text, these string cases match regardless of case. A brand that
            ' matches no case sends nothing and leaves _imprimio False.
            Select Case Trim(_marcaImpresora)
                Case "Okidata"

                    ' Some brands go through EnviaPuertoImpresora, where each control sequence and
                    ' the ticket are trimmed and terminated with CRLF. Other brands use
                    ' SerialPort.Write, which sends the text unchanged.
                    EnviaPuertoImpresora(Chr(27) & Chr(74) & Chr(19))
                    EnviaPuertoImpresora(Chr(27) & Chr(0) & Chr(15) & Chr(15))
                    EnviaPuertoImpresora(CadenaBoleto)
                    EnviaPuertoImpresora(Chr(27) & Chr(118))
                    _imprimio = True
                Case "Epson"
                    _PuertoImpresora.Write(Chr(27) & Chr(64))
                    _PuertoImpresora.Write(CadenaBoleto)
                    _PuertoImpresora.Write(Chr(27) & Chr(105))
                    _imprimio = True
                Case "CHINAMINI"
                    _PuertoImpresora.Write(Chr(27) & Chr(64))
                    _PuertoImpresora.Write(CadenaBoleto)
                    _PuertoImpresora.Write(Chr(27) & Chr(105))
                    _imprimio = True
                Case "Star"
                    EnviaPuertoImpresora(Chr(27) & Chr(64))
                    EnviaPuertoImpresora(CadenaBoleto)
                    EnviaPuertoImpresora(Chr(27) & Chr(100) & Chr(2))
                    _imprimio = True
                Case "ithaca"
                    EnviaPuertoImpresora(Chr(27) & Chr(121) & Chr(2))
                    EnviaPuertoImpresora(CadenaBoleto)
                    EnviaPuertoImpresora(Chr(27) & Chr(118))
                    _imprimio = True
                Case "VKP80II"

                Case "TSP800"
                    ' This brand prints through a PrintDocument on the default Windows printer
                    ' instead of the serial port. The port checks above still apply. Print runs
                    ' synchronously, so clearing _cadenaBoleto right after it is safe for the
                    ' handler.
                    _cadenaBoleto = CadenaBoleto

                    Dim page As Printing.PrintDocument = New Printing.PrintDocument()
                    AddHandler page.PrintPage, New Printing.PrintPageEventHandler(AddressOf print_PrintPage)
                    page.Print()
                    _cadenaBoleto = ""
                    _imprimio = True
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Draws the whole ticket as one string at 10,1 in Arial 10 on a single page. Any text past the
    ''' page's bottom edge is not printed.
    ''' </summary>
    Private Sub print_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim x As Single = 10.0F 'Margen desde la izquierda
        Dim y As Single = 1.0F ' Margen desde arriba
        Dim font As Font = New Font("Arial", 10, FontStyle.Regular)
        e.Graphics.DrawString(_cadenaBoleto, font, System.Drawing.Brushes.Black, x, y)
        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' metodo en donde se envia cadena de datos al puerto de la impresora
    ''' </summary>
    ''' <param name="peSalida">cadena de datos a enviar al puerto de la impresora</param>
    ''' <remarks></remarks> 
    Private Sub EnviaPuertoImpresora(ByVal peSalida As String)
        ' An empty string or a closed port shows the failure message instead of writing. Trim also
        ' strips whitespace, including line breaks, from both ends, so the ticket's trailing blank
        ' lines are not sent this way. WriteLine then adds one CRLF.
        If peSalida.Length > 0 AndAlso _PuertoImpresora.IsOpen Then
            _PuertoImpresora.NewLine = vbCrLf
            _PuertoImpresora.WriteLine(peSalida.Trim)
            _PuertoImpresora.NewLine = vbCrLf
        Else
            MessageBox.Show("Falle imoresion " & Now.ToString & "." & vbNewLine)
        End If
    End Sub
    Private Sub dgvLista_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellClick
        If (dgvLista Is Nothing) Then
            Exit Sub
        End If
        If Not (dgvLista.RowCount > 0) Then
            Exit Sub
        End If
        ' Header clicks (RowIndex -1) and clicks on the first two columns are ignored. The button
        ' column is appended after the ten query columns, so its index passes this test.
        If (e.ColumnIndex < 2 OrElse e.RowIndex < 0) Then
            Exit Sub
        End If
        ' The clicked column's name selects the action. Only "btn" triggers a reprint; data-column
        ' names match no case.
        Dim proceso As String = dgvLista.Columns(e.ColumnIndex).Name
        ObtenerFilaGrid(proceso)
    End Sub
End Class
