Option Compare Text
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports CrystalDecisions.ReportSource
Imports Negocio
Imports Negocio.Comunes


Public Class frmBitacoraEventos
    ''' <summary>
    ''' Single connection object used for every query, count and update in this form.
    ''' </summary>
    Private conexion As New ConexionDatos(True, 0)
    ''' <summary>
    ''' Gates the change handlers on the filter controls. Load fills combos and sets their indexes
    ''' while this is False, so those change events don't each run ListEventosAforo before all
    ''' filters exist. Load sets it to True at the very end.
    ''' </summary>
    Private _cargado As Boolean = False
    ''' <summary>
    ''' Dialog kept with the form and used only by btnBuscar_Click for the telepeaje file.
    ''' btnBuscarTarifa_Click declares its own local dialog with the same name, which hides this
    ''' field.
    ''' </summary>
    Private openFD As OpenFileDialog = New OpenFileDialog()
    ''' <summary>
    ''' Created in Load and used only by btnBuscarTarifa_Click to read a fares script, so that
    ''' handler depends on Load having run.
    ''' </summary>
    Private _operacionCarril As OperacionCarril
    Public _esSoloNumeros As Boolean
    ''' <summary>
    ''' Set by ObtenerFoco to the text box that last got focus. PerderFoco only restores the colour,
    ''' so this keeps pointing at that box after focus leaves it.
    ''' </summary>
    Public _objetoTextBox As TextBox
    Public _esBotonDelete As Boolean
#Region "AFORO"
    ''' <summary>
    ''' Order matters here. Both combos that ListEventosAforo reads must be filled, and cboTipoID
    ''' given a selection, before the first event listing runs. The summary grid has its own date
    ''' labels, so it can load first.
    ''' </summary>
    Private Sub frmBitacoraEventos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _cargado = False
        Cursor = Cursors.WaitCursor
        ListResumenAforo()
        CargarCatalogoTipoPago()
        ObtenerTurno()
        ' ListEventosAforo passes cboTipoID.Text straight into the query, so a type must be
        ' selected before the first listing.
        cboTipoID.SelectedIndex() = 0
        ListEventosAforo()
        ' The export destination list starts with "NA" followed by each drive root, for example
        ' "C:\" or "E:\". btnExportar_Click refuses "NA".
        Dim drives() As DriveInfo = DriveInfo.GetDrives()
        cboRuta.Items.Add("NA")
        For Each d In drives
            cboRuta.Items.Add(d.Name)
        Next
        ' "NA" was just added, so index 0 is "NA" and an export is refused until the user picks a
        ' drive.
        If cboRuta.Items.Count > 0 Then cboRuta.SelectedIndex = 0
        _operacionCarril = New OperacionCarril(Nothing)
        Cursor = Cursors.Default
        _cargado = True
    End Sub
    ''' <summary>
    ''' Rebuilds the payment filter as "NA" followed by each distinct PagoID in Aforo. If the query
    ''' result is not valid it returns before touching the combo. "NA" at index 0 is what
    ''' ListEventosAforo reads as "no payment filter".
    ''' </summary>
    Private Sub CargarCatalogoTipoPago()
        Dim sql As String
        Dim dt As DataSet

        Try
            sql = "select Distinct PagoID From Aforo;"
            dt = conexion.ObtenerFuenteDeDatos(sql)
            If conexion.EsFuenteDatosValido(dt) = False Then Exit Sub

            If cboPagoID Is Nothing = False Then
                If cboPagoID.Items.Count > 0 Then
                    cboPagoID.Items.Clear()
                End If
            End If

            cboPagoID.Items.Add("NA")

            ' Each value is added as text, so the selected text is exactly what goes into the
            ' query's payment argument.
            For Each row As DataRow In dt.Tables(0).Rows
                cboPagoID.Items.Add(row("PagoID").ToString)
            Next

            cboPagoID.SelectedIndex() = 0

        Catch ex As Exception
            MessageBox.Show("Falla al cargar catalogo acceso. Causa: " + ex.Message, "Aviso", MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a six-argument call to stp_list_eventos_aforo from the filter controls, binds the
    ''' first table to dvgAforo and shows its row count. The placeholder date "0000-00-00 00:00:00"
    ''' becomes an empty string, and index 0 of either combo means no filter. Example: turno "NA",
    ''' pago "NA", search O'Neil gives '', '', 0, '', '&lt;tipo&gt;', 'O''Neil'.
    ''' </summary>
    Private Sub ListEventosAforo()
        Try
            Dim fechaini As String = IIf(lblFechaInicio.Text = "0000-00-00 00:00:00", "", lblFechaInicio.Text)
            Dim fechaFin As String = IIf(lblFechaFin.Text = "0000-00-00 00:00:00", "", Me.lblFechaFin.Text)
            ' Index 0 becomes 0. Otherwise the TurnoID bound in ObtenerTurno is inserted unquoted
            ' as a number.
            Dim idTurno As String = IIf(cboTurnoID.SelectedIndex = 0, 0, cboTurnoID.SelectedValue)
            Dim idPago As String = IIf(cboPagoID.SelectedIndex = 0, "", cboPagoID.Text)
            Dim tipo As String = cboTipoID.Text
            Dim valor As String = IIf(txtBusquedaID.Text = "", "", txtBusquedaID.Text)
            ' Single quotes in the three text arguments are doubled so they stay inside their SQL
            ' literals. The dates and turno are not doubled.
            Dim sql As String = "EXECUTE stp_list_eventos_aforo '" & fechaini & "', '" & fechaFin & "', " & idTurno & ", '" & Replace(idPago, "'", "''") & "', '" & Replace(tipo, "'", "''") & "', '" & Replace(valor, "'", "''") & "'"

            Dim dt As DataSet = conexion.ObtenerFuenteDeDatos(sql)

            If conexion.EsFuenteDatosValido(dt) = False Then Exit Sub

            dvgAforo.DataSource = dt.Tables(0)
            dvgAforo.Refresh()
            lblTotalFilasAforo.Text = dvgAforo.Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills dgvPago row by row from stp_list_resumen_aforo for the lblinicio/lblfin range, which
    ''' is separate from the event list's range. Each row also gets the "Imprimir" text in column
    ''' 10, which dgvPago_CellMouseClick uses to print that row. Errors, including a missing table,
    ''' end in the message box.
    ''' </summary>
    Private Sub ListResumenAforo()
        Try
            Dim fechaini As String = IIf(lblinicio.Text = "0000-00-00 00:00:00", "", lblinicio.Text)
            Dim fechaFin As String = IIf(lblfin.Text = "0000-00-00 00:00:00", "", Me.lblfin.Text)
            Dim sql As String = "EXECUTE stp_list_resumen_aforo '" & fechaini & "', '" & fechaFin & "'"
            Dim dt As DataSet = conexion.ObtenerFuenteDeDatos(sql)
            ' Rows are added manually instead of binding, so old rows must be cleared or repeated
            ' calls would stack results.
            If dgvPago.Rows.Count > 0 Then
                dgvPago.Rows.Clear()
            End If
            ' Last row index. An empty table gives -1, so the loop body never runs.
            Dim totalIncidencias As Integer = dt.Tables(0).Rows.Count - 1

            For i = 0 To totalIncidencias
                ' Convert.ToString turns a DBNull carril into an empty string. The following
                ' columns are converted to String implicitly.
                Dim carril As String = Convert.ToString(dt.Tables(0).Rows(i).Item("Carril"))

                Dim cuerpo As String = dt.Tables(0).Rows(i).Item("Cuerpo")
                Dim turno As String = dt.Tables(0).Rows(i).Item("Turno")
                Dim Tramo As String = dt.Tables(0).Rows(i).Item("Tramo")
                Dim operacion As String = dt.Tables(0).Rows(i).Item("Operacion")
                Dim pago As String = dt.Tables(0).Rows(i).Item("Pago")
                Dim cantidadValor As String = dt.Tables(0).Rows(i).Item("Cantidad")
                Dim vehiculoValor As String = dt.Tables(0).Rows(i).Item("Vehiculo")
                Dim preciounitario As String = dt.Tables(0).Rows(i).Item("PrecioUnitario")
                Dim totalValor As String = dt.Tables(0).Rows(i).Item("Total")


                ' Cell order here is the contract used by dgvPago_CellMouseClick: 0 carril, 1
                ' cuerpo, 2 turno, 3 tramo, 4 operacion, 5 pago, 6 cantidad, 7 vehiculo, 8 precio
                ' unitario, 9 total.
                dgvPago.Rows.Add(
                                    {
                                         carril, cuerpo, turno, Tramo, operacion, pago, cantidadValor, vehiculoValor,
                                          preciounitario, totalValor
                                    })
                ' Because the grid was cleared and rows are appended in order, Rows(i) is the row
                ' just added.
                dgvPago.Rows(i).Cells(10).Value = "Imprimir"
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the shift filter to a "NA" row with TurnoID 0, joined by UNION with the shifts that
    ''' appear in Aforo, sorted by TurnoID. With positive real IDs, "NA" sorts first and becomes
    ''' index 0. The "NA" row is selected from Aforo, so it only appears when Aforo has at least one
    ''' row.
    ''' </summary>
    Private Sub ObtenerTurno()
        Try
            Dim sql As String = "select Distinct 0 as TurnoID,'NA' as Turno from aforo
            UNION
            select Distinct A.TurnoID,
            T.Turno As Turno From Aforo A Inner Join Turno T
            ON A.TurnoID=T.TurnoID order by TurnoID Asc;"
            Dim dt As DataSet = conexion.ObtenerFuenteDeDatos(sql)


            If conexion.EsFuenteDatosValido(dt) = False Then Exit Sub
            ' Setting DataSource raises SelectedIndexChanged, one reason _cargado must still be
            ' False when this runs during Load.
            cboTurnoID.DataSource = dt.Tables(0)
            cboTurnoID.DisplayMember = "Turno"
            cboTurnoID.ValueMember = "TurnoID"

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Dim fecha As New frmFechaHora()
        fecha.ShowDialog()

        If fecha._cancelar = False And fecha._fecha.Trim.Length > 0 Then
            lblFechaInicio.Text = fecha._fecha
        End If
    End Sub
    Private Sub btnFechaFin_Click(sender As Object, e As EventArgs)
        Dim fecha As New frmFechaHora()
        fecha.ShowDialog()

        If fecha._cancelar = False And fecha._fecha.Trim.Length > 0 Then
            lblFechaFin.Text = fecha._fecha
        Else

        End If
    End Sub
    Private Function ValidarFecha() As Boolean
        Try
            If Me.lblFechaInicio.Text = "2000-01-01 00:00:00" Then Return False
            If Me.lblFechaFin.Text = "2000-01-01 00:00:00" Then Return False

            Dim FechaIni As DateTime = CDate(Me.lblFechaInicio.Text)
            Dim FechaFin As DateTime = CDate(Me.lblFechaFin.Text)

            If FechaIni > FechaFin Then
                MessageBox.Show("La fecha de inicio es mayor  a la fecha Fin.. ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' Sets the event list's start date and re-queries when the picker was not cancelled. Whatever
    ''' _fecha holds is copied into the label unchanged.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        Dim fecha As New frmFechaHora()
        fecha.ShowDialog()

        If fecha._cancelar = False Then
            lblFechaInicio.Text = fecha._fecha
            ListEventosAforo()
        End If
    End Sub
    ''' <summary>
    ''' Same as the start date, for the end date. The wait cursor covers both the dialog and the
    ''' reload.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Cursor = Cursors.WaitCursor
        Dim fecha As New frmFechaHora()
        fecha.ShowDialog()

        If fecha._cancelar = False Then
            lblFechaFin.Text = fecha._fecha
            ListEventosAforo()
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The icon is disabled so a second keypad can't be opened from it, and this form never
    ''' re-enables it. The keypad receives this form as its argument, and its position is set after
    ''' Show.
    ''' </summary>
    Private Sub PictureTeclado_Click(sender As Object, e As EventArgs) Handles PictureTeclado.Click
        PictureTeclado.Enabled = False
        Dim _frmTecladoNumericoBitacora As New frmTecladoNumericoBitacora(Me)
        _frmTecladoNumericoBitacora.Show()
        _frmTecladoNumericoBitacora.Location = New Point(500, 250)
    End Sub
    ''' <summary>
    ''' Wired to txtBusquedaID through its GotFocus handler. It highlights the box and records it in
    ''' _objetoTextBox.
    ''' </summary>
    Private Sub ObtenerFoco(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, TextBox).BackColor = System.Drawing.Color.LightGoldenrodYellow
        _objetoTextBox = CType(sender, TextBox)
    End Sub
    Private Sub PerderFoco(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, TextBox).BackColor = System.Drawing.Color.White
    End Sub
    Private Sub txtBusquedaID_LostFocus(sender As Object, e As EventArgs) Handles txtBusquedaID.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtBusquedaID_GotFocus(sender As Object, e As EventArgs) Handles txtBusquedaID.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    ''' <summary>
    ''' Clears every event filter. Once _cargado is True, each change here that actually alters a
    ''' value also runs ListEventosAforo through its change handler, so the query may run several
    ''' times. The explicit call at the end makes sure it runs at least once with all filters
    ''' cleared.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.txtBusquedaID.Text = ""
        Me.lblFechaInicio.Text = "0000-00-00 00:00:00"
        Me.lblFechaFin.Text = "0000-00-00 00:00:00"
        Me.cboTurnoID.SelectedIndex() = 0
        Me.cboPagoID.SelectedIndex() = 0
        Me.cboTipoID.SelectedIndex() = 0
        Me.txtBusquedaID.Text = ""
        ListEventosAforo()

    End Sub
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Summary range start. Unlike the event-list pickers, an empty _fecha is ignored.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fecha As New frmFechaHora()
        fecha.ShowDialog()

        If fecha._cancelar = False And fecha._fecha.Trim.Length > 0 Then
            lblinicio.Text = fecha._fecha
            ListResumenAforo()
        End If
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim fecha As New frmFechaHora()
        fecha.ShowDialog()

        If fecha._cancelar = False And fecha._fecha.Trim.Length > 0 Then
            lblfin.Text = fecha._fecha
            ListResumenAforo()
        End If
    End Sub
    ''' <summary>
    ''' Restores the placeholder dates, which ListResumenAforo sends as empty strings, and reloads
    ''' the summary.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        lblinicio.Text = "0000-00-00 00:00:00"
        lblfin.Text = "0000-00-00 00:00:00"
        ListResumenAforo()
    End Sub
    ''' <summary>
    ''' ListEventosAforo already shows its own errors. This empty Catch only absorbs anything that
    ''' escapes it.
    ''' </summary>
    Private Sub cboTurnoID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTurnoID.SelectedIndexChanged
        If _cargado = False Then Exit Sub
        Try
            ListEventosAforo()
        Catch
        End Try

    End Sub
    Private Sub cboPagoID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPagoID.SelectedIndexChanged
        If _cargado = False Then Exit Sub
        Try
            ListEventosAforo()
        Catch
        End Try
    End Sub
    Private Sub txtBusquedaID_TextChanged(sender As Object, e As EventArgs) Handles txtBusquedaID.TextChanged
        If _cargado = False Then Exit Sub
        ListEventosAforo()
    End Sub
    Private Sub dgvPago_CellMouseClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPago.CellClick
        Try
            Dim dr As DataGridViewRow
            dr = dgvPago.Rows(e.RowIndex)
            If e.ColumnIndex = 10 Then
                Dim report As New cresumen
                report.SetParameterValue("@ptVehiculo", dr.Cells(7).Value)
                report.SetParameterValue("@ptImporte", dr.Cells(9).Value)
                report.SetParameterValue("@ptCantidad", dr.Cells(6).Value)
                report.SetParameterValue("@ptCarril", dr.Cells(0).Value)
                report.SetParameterValue("@ptCuerpo", dr.Cells(1).Value)
                report.SetParameterValue("@ptTurno", dr.Cells(2).Value)
                report.SetParameterValue("@ptTramo", dr.Cells(3).Value)
                report.SetParameterValue("@ptOperacion", dr.Cells(4).Value)
                report.SetParameterValue("@ptTipoPago", dr.Cells(5).Value)
                Reporte.crviewer.ReportSource = report
                Reporte.ShowDialog()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Passes the summary labels' text as-is, including the placeholder "0000-00-00 00:00:00" when
    ''' no range was chosen. Any error is ignored without a message.
    ''' </summary>
    Private Sub PictureImprimir_Click(sender As Object, e As EventArgs) Handles PictureImprimir.Click
        Try
            Dim report As New crincidencias
            report.SetParameterValue("@ptFechaInicio", Me.lblinicio.Text)
            report.SetParameterValue("@ptFechaFin", Me.lblfin.Text)


            Reporte.crviewer.ReportSource = report
            Reporte.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click

        If cboRuta.Items.Count <= 0 Then
            MessageBox.Show("Favor de seleccionar una ruta válida")
            Exit Sub
        End If

        ' "NA" is the placeholder entry added in Load, not a drive.
        If cboRuta.Text = "NA" Then
            MessageBox.Show("Favor de seleccionar una ruta válida")
            Exit Sub
        End If

        Exportar()
    End Sub

    ''' <summary>
    ''' Writes each dvgAforo row as its cell values joined by "|" and Base64-encoded as UTF-8, one
    ''' row per line, into a timestamped temp file. It then copies that file to the chosen drive's
    ''' root and opens the temp copy in Notepad. Example: cells 3, A, 100 become 3|A|100, written as
    ''' M3xBfDEwMA==.
    ''' </summary>
    Private Sub Exportar()
        Try
            Dim fileName As String

            fileName = "DatosAforo" + Now.ToString("yyyyMMddHHmmss") + ".txt"

            Dim local As String

            local = System.IO.Path.GetTempPath

            Dim ruta As String

            ruta = Path.Combine(local, fileName)

            ' The name is unique only to the second. A second export within the same second finds
            ' the file and, since the writer opens in append mode, adds its lines after the first
            ' export's.
            If (Not System.IO.File.Exists(ruta)) Then
                Dim fs1 As System.IO.FileStream = System.IO.File.Create(ruta)
                fs1.Flush()
                fs1.Close()
            End If

            Dim sw As StreamWriter

            sw = My.Computer.FileSystem.OpenTextFileWriter(ruta, True)
            Try

                Dim txtCadena As String: txtCadena = String.Empty
                Dim txtRegistro As String = ""

                For fila As Integer = 0 To dvgAforo.RowCount - 1


                    txtCadena = String.Empty

                    For colum As Integer = 0 To dvgAforo.ColumnCount - 1

                        ' A DBNull cell converts to an empty string, keeping the field count the
                        ' same on every line.
                        txtCadena += dvgAforo.Rows(fila).Cells(colum).Value.ToString + "|"

                    Next

                    ' Drops the trailing separator. This assumes the grid has at least one column.
                    txtCadena = txtCadena.Substring(0, txtCadena.Length - 1)
                    sw.WriteLine(EncodeStrToBase64(txtCadena))
                Next

            Finally
                ' Closing in Finally flushes the lines to disk before the copy below reads the
                ' file.
                sw.Close()
            End Try

            If My.Computer.FileSystem.FileExists(ruta) Then
                ' DriveInfo names end in a backslash, so Combine gives for example
                ' "E:\DatosAforo20240101120000.txt". An existing file there is overwritten.
                My.Computer.FileSystem.CopyFile(ruta, Path.Combine(cboRuta.Text, fileName), True)
            End If

            MessageBox.Show("Proceso con éxito", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

            System.Diagnostics.Process.Start("Notepad.exe", ruta)
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Reverses EncodeStrToBase64. Text that is not valid Base64 makes FromBase64String throw
    ''' FormatException.
    ''' </summary>
    Shared Function DecodeBase64ToString(ByVal valor As String) As String
        Dim valuebytes As Byte() = System.Convert.FromBase64String(valor)
        Dim result As String = System.Text.Encoding.UTF8.GetString(valuebytes)
        Return result
    End Function


    ''' <summary>
    ''' UTF-8 keeps accented text intact through the round trip with DecodeBase64ToString.
    ''' </summary>
    Shared Function EncodeStrToBase64(ByVal valor As String) As String
        Dim valuebytes As Byte() = System.Text.Encoding.UTF8.GetBytes(valor)
        Dim result As String = System.Convert.ToBase64String(valuebytes)
        Return result
    End Function

    Private Sub cboTipoID_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboTipoID.SelectedValueChanged
        If _cargado = False Then Exit Sub
        ListEventosAforo()
    End Sub
#End Region

#Region "Importar datos telepeaje"

    ''' <summary>
    ''' CheckFileExists is False, so a typed name that doesn't exist is accepted here. ObtenerFile
    ''' then returns without any message.
    ''' </summary>
    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        With openFD
            .Title = "Selecciona un archivo."
            .Filter = "Ficheros (*.dat)|*.dat|Todos los ficheros (*.*)|*.*"
            .Multiselect = False
            .CheckFileExists = False
            If .ShowDialog() = DialogResult.OK Then
                txtRuta.Text = ""
                txtRuta.Text = .FileName
            End If

        End With
    End Sub

    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click

        If txtRuta.Text = "" Then
            MessageBox.Show("Debe seleccionar una ruta válida.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        'procesar
        Cursor = Cursors.WaitCursor
        ObtenerFile()
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Upserts each line of the chosen file into Telepeaje..Toll, keyed by TagID. Fields are TagID,
    ''' TipoTag, FechaSaldo, Saldo, FechaProceso, ClaseID, EstadoID, SituacionID, and anything after
    ''' the eighth is ignored. Lines without "|", with fewer than eight fields, or with unparsable
    ''' dates or numbers are skipped. A line counts as processed only when its insert or update
    ''' returns no exception.
    ''' </summary>
    Private Sub ObtenerFile()
        Dim datos As String() = Nothing
        Dim registro As String = ""

        Try
            Dim ruta As String = txtRuta.Text


            If My.Computer.FileSystem.FileExists(ruta) Then
                Dim sr As New IO.StreamReader(ruta)

                Dim txtSql As String = ""
                Dim fechaSaldo As DateTime = Now
                Dim fechaProceso As DateTime = Now
                Dim fechaSaldoTxt = ""
                Dim fechaProcesoTxt = ""
                Dim operacion As Exception = Nothing

                Dim totalFilasEncontradas As Long = 0
                Dim totalFilasActualizadas As Long = 0
                Dim totalRegistro As Int32 = 0

                Try
                    ' Counts every line, including blank and skipped ones. That makes "Pendientes"
                    ' cover both rejected lines and failed updates.
                    totalFilasEncontradas = System.IO.File.ReadAllLines(ruta).Length


                    ' Continue Do jumps to the Loop While test. A skipped line is not Nothing, so
                    ' reading goes on; only end of file stops the loop.
                    Do
                        registro = sr.ReadLine
                        If Not registro Is Nothing Then

                            If InStr(registro, "|") > 0 Then
                                datos = Split(registro, "|")

                                If datos.Length >= 8 Then
                                    ' TagID and TipoTag go into quoted literals, so their quotes
                                    ' are doubled. The other fields are validated as dates or
                                    ' numbers instead.
                                    datos(0) = Replace(datos(0), "'", "''")
                                    datos(1) = Replace(datos(1), "'", "''")
                                    ' Both dates are checked before CDate so the conversions below
                                    ' cannot throw. They are rewritten in a fixed year-month-day
                                    ' pattern for the SQL text.
                                    If Not (IsDate(datos(2)) AndAlso IsDate(datos(4))) Then
                                        Continue Do
                                    End If
                                    fechaSaldo = CDate(datos(2))
                                    fechaProceso = CDate(datos(4))
                                    fechaSaldoTxt = fechaSaldo.ToString("yyyy-MM-dd HH:mm:ss")
                                    fechaProcesoTxt = fechaProceso.ToString("yyyy-MM-dd HH:mm:ss")

                                    Dim saldo As Decimal
                                    Dim claseId As Long
                                    Dim estadoId As Long
                                    Dim situacionId As Long
                                    ' Invariant culture means a dot decimal point. "125.50" parses
                                    ' to 125.50 and is written back as 125.50, while "125,50"
                                    ' fails and the line is skipped. The three IDs must be plain
                                    ' integers.
                                    If Not (Decimal.TryParse(datos(3).Trim, NumberStyles.Float, CultureInfo.InvariantCulture, saldo) AndAlso
                                            Long.TryParse(datos(5).Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, claseId) AndAlso
                                            Long.TryParse(datos(6).Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, estadoId) AndAlso
                                            Long.TryParse(datos(7).Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, situacionId)) Then
                                        Continue Do
                                    End If
                                    Dim saldoTxt As String = saldo.ToString(CultureInfo.InvariantCulture)
                                    Dim claseTxt As String = claseId.ToString(CultureInfo.InvariantCulture)
                                    Dim estadoTxt As String = estadoId.ToString(CultureInfo.InvariantCulture)
                                    Dim situacionTxt As String = situacionId.ToString(CultureInfo.InvariantCulture)

                                    ' Reset before each count so the Select Case sees only this
                                    ' line's result.
                                    totalRegistro = 0
                                    operacion = Nothing
                                    txtSql = "select count(*) as Total from Telepeaje..Toll where TagID='" & datos(0).ToString.Trim & "';"
                                    operacion = conexion.Maximo(txtSql, totalRegistro)

                                    ' No rows for the tag inserts it; exactly one row updates that
                                    ' tag's row.
                                    Select Case totalRegistro
                                        Case 0
                                            txtSql = "Insert Into Telepeaje..Toll(TagID,TipoTag,FechaSaldo,Saldo,FechaProceso,ClaseID,EstadoID,SituacionID) " _
                                                    & "Values('" & datos(0) & "','" & datos(1) & "','" & fechaSaldoTxt _
                                                    & "'," & saldoTxt _
                                                    & ",'" & fechaProcesoTxt & "'," & claseTxt _
                                                    & "," & estadoTxt & "," & situacionTxt & ");"

                                        Case 1
                                            txtSql = "Update Telepeaje..Toll SET TagID='" & datos(0) _
                                                    & "',TipoTag='" & datos(1) _
                                                    & "',FechaSaldo='" & fechaSaldoTxt _
                                                    & "',Saldo=" & saldoTxt _
                                                    & ",FechaProceso='" & fechaProcesoTxt _
                                                    & "',ClaseID=" & claseTxt _
                                                    & ",EstadoID=" & estadoTxt _
                                                    & ",SituacionID=" & situacionTxt _
                                                    & " where TagID='" & datos(0).ToString.Trim & "';"
                                    End Select

                                    operacion = Nothing
                                    ' A Nothing result is treated as success; any returned
                                    ' exception leaves the line counted as pending.
                                    operacion = conexion.Actualizar(txtSql)

                                    If operacion Is Nothing Then
                                        totalFilasActualizadas += 1
                                    End If
                                End If

                            End If

                        End If


                    Loop While Not registro Is Nothing
                Finally
                    sr.Close()
                End Try

                ' Example: 10 lines read and 7 processed shows Pendientes:3.
                MessageBox.Show("Filas recibidas:" & totalFilasEncontradas & vbCrLf &
                                "Filas Procesadas:" & totalFilasActualizadas & vbCrLf &
                                "Pendientes:" & CStr(totalFilasEncontradas - totalFilasActualizadas),
                    "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                Exit Sub

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        txtRuta.Text = ""
    End Sub

#End Region

#Region "Importar tarifas"
    Private Sub btnImportarTarifa_Click(sender As Object, e As EventArgs) Handles btnImportarTarifa.Click
        Dim operacion As Exception = Nothing
        ' The table is emptied and filled in one transaction: a script that fails leaves the fares
        ' as they were.
        operacion = conexion.ActualizarEnTransaccion("Truncate Table Tarifa;", Me.RichTextTarifa.Text)

        ' Any returned exception is a failure. Its message is shown and the success notice is
        ' skipped.
        If operacion Is Nothing = False Then
            MessageBox.Show("Falla al insertar tabla tarifas. Causa:" + operacion.Message, "Aviso", MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        MessageBox.Show("Tarifas Actualizados con éxito.", "Aviso", MessageBoxButtons.OK,
                                MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Loads the chosen script's text through _operacionCarril.LeerSQL into RichTextTarifa, where
    ''' it can be reviewed before btnImportarTarifa_Click runs it. The first filter, despite its
    ''' label, lists .sql files.
    ''' </summary>
    Private Sub btnBuscarTarifa_Click(sender As Object, e As EventArgs) Handles btnBuscarTarifa.Click
        Dim openFD As OpenFileDialog = New OpenFileDialog()

        With openFD
            .Title = "Selecciona un archivo."
            .Filter = "Ficheros (*.txt)|*.sql|Todos los ficheros (*.*)|*.*"
            .Multiselect = False
            .CheckFileExists = False
            .InitialDirectory = "C:\"
            If .ShowDialog() = DialogResult.OK Then
                Me.RichTextTarifa.Text = ""
                Me.txtRutaTarifa.Text = .FileName

                Me.RichTextTarifa.Text = _operacionCarril.LeerSQL(.FileName)

            End If

        End With
    End Sub

#End Region
End Class
