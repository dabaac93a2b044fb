' Polls a plate-reading camera on a timer and shows the suggested plates for the vehicle now in
' the lane. It also builds the column layouts of the in-memory DataTables the form uses for tag
' reads, antenna marks, plate suggestions and lane records. LeerPlaca works only while plate
' reading is active, the shift is open, the session is unblocked and the form is loaded, and it
' stops tmrPlacas while it runs and starts it again afterwards. CrearTablaTelepeaje and
' CrearTablaPlacas only add columns, so each can run once per table instance, since adding a
' column name that already exists throws DuplicateNameException. Option Compare Text makes InStr
' and other default string comparisons here case-insensitive.
Option Compare Text

Imports System.Windows.Forms.Control
Imports Negocio

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each pass either refreshes the suggestions or only updates grid visibility. SegsTimer counts
    ''' passes, so the camera is asked only on every second pass: going from 0 to 1 skips the
    ''' refresh, and going from 1 to 2 refreshes and resets the count to 0.
    ''' </summary>
    Private Sub LeerPlaca()
        Try
            ' These early exits leave tmrPlacas untouched, so a running timer keeps ticking and
            ' the check is retried on a later tick.
            If Not _placas.Activo OrElse Not _sesion.TurnoAbierto OrElse _sesion.bloqueado OrElse Not _cargado Then Exit Sub
            ' With no vehicle marked the grid is hidden, so suggestions left from an earlier
            ' vehicle are not offered.
            If Not VehiculoMarcado() Then
                dgvPlcas.Visible = False
                Exit Sub
            End If
            ' The timer stays stopped for the whole pass. Both the end of the Try and the Catch
            ' start it again, so an exception does not leave polling halted.
            tmrPlacas.Stop()
            SegsTimer += 1
            If SegsTimer > 1 Then
                ' The camera is asked with the last plate read and the default image path. A
                ' Nothing result means there is no suggestion, and the default image is shown
                ' instead.
                PlacasSugeridas = _camaraPlacas.Placa(_placas.UltPlacaLeida, _placas.ImagenDefaut)
                Placas = Nothing
                If PlacasSugeridas Is Nothing Then
                    ' The default image is copied into a new Bitmap because an Image loaded with
                    ' FromStream needs its stream open for its whole life. The copy lets the
                    ' stream be disposed right away.
                    Dim objFileStream = New IO.FileStream(_placas.ImagenDefaut, IO.FileMode.Open, IO.FileAccess.Read)
                    Using imgDefault = Image.FromStream(objFileStream)
                        PicturePlaca.Image = New Bitmap(imgDefault)
                    End Using
                    objFileStream.Dispose()
                    objFileStream = Nothing
                Else
                    ' When PuedoRefrescarPlaca is False the label and picture keep their current
                    ' values, but the grid below is still rebound to the new suggestions.
                    If PuedoRefrescarPlaca Then
                        If PlacasSugeridas.Rows.Count > 0 Then
                            ' Only the first row sets the label, and any text after the first
                            ' hyphen is dropped, so "ABC123-7" is shown as "ABC123".
                            Dim PlacaActual = CStr(PlacasSugeridas.Rows(0).Item("Placa"))
                            Dim adata() As String = Nothing
                            If InStr(PlacaActual, "-") > 0 Then
                                adata = Split(PlacaActual, "-")
                                PlacaActual = adata(0)
                            End If
                            lblPlacas.Text = PlacaActual
                            ' The picture is replaced only when the row carries an image. An empty
                            ' or DBNull PlacaImg keeps the previous picture.
                            If PlacasSugeridas.Rows(0).Item("PlacaImg") IsNot Nothing AndAlso Not IsDBNull(PlacasSugeridas.Rows(0).Item("PlacaImg")) Then PicturePlaca.Image = CType(PlacasSugeridas.Rows(0).Item("PlacaImg"), Image)
                            Placas = Nothing
                        Else
                            ' An empty suggestion table is treated like no result: the default
                            ' image is shown and lblPlacas keeps its last text.
                            Dim objFileStream = New IO.FileStream(_placas.ImagenDefaut, IO.FileMode.Open, IO.FileAccess.Read)
                            Using imgDefault = Image.FromStream(objFileStream)
                                PicturePlaca.Image = New Bitmap(imgDefault)
                            End Using
                            objFileStream.Dispose()
                            objFileStream = Nothing
                        End If
                    End If
                End If
                ' The grid is also bound when PlacasSugeridas is Nothing, which empties it.
                dgvPlcas.DataSource = PlacasSugeridas
                If dgvPlcas.Rows.Count > 0 Then
                    ' Columns are hidden by position, so a bound table with rows needs at least
                    ' five columns. With the CrearTablaPlacas order, only Placa stays visible,
                    ' under the heading for changing the plate.
                    dgvPlcas.Columns(1).Visible = False
                    dgvPlcas.Columns(2).Visible = False
                    dgvPlcas.Columns(3).Visible = False
                    dgvPlcas.Columns(4).Visible = False
                    dgvPlcas.Columns(0).HeaderText = "Cambiar Placa"
                End If
                dgvPlcas.Refresh()
                ' Resetting the count puts the next refresh two passes later.
                SegsTimer = 0
            End If
            ' This runs on every pass, refresh or not, so the grid is visible only while it holds
            ' rows.
            If dgvPlcas.Rows.Count > 0 Then dgvPlcas.Visible = True Else dgvPlcas.Visible = False
            tmrPlacas.Start()
        Catch ex As Exception
            ' Errors are shown in the status box with a "Fa. Placas:" prefix instead of being
            ' raised, and polling resumes.
            txtEstatusNFC.Text = "Fa. Placas: " + ex.Message
            tmrPlacas.Start()
        End Try

    End Sub
    ''' <summary>
    ''' Defines the columns of LecturaTLP, LecturaTLPInv and AntMarcacs. A second call would throw
    ''' DuplicateNameException because the names would already exist.
    ''' </summary>
    Private Sub CrearTablaTelepeaje()
        LecturaTLP.Columns.Add(New DataColumn("n_tarjeta", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("Desencriptado", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("cod_usuario_pago", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("CompaniaGral", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("Identificador", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("marca_num", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("marca_funcion", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("valida", GetType(Boolean)))
        LecturaTLP.Columns.Add(New DataColumn("leyenda", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("borrar", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("FecHoraLect", GetType(Date)))
        LecturaTLP.Columns.Add(New DataColumn("TpoMsg", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("ClaseAutorizada", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("Carril", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("TpoMedio", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("Secuencia", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("VehInsertado", GetType(Boolean)))
        LecturaTLP.Columns.Add(New DataColumn("OrigCas", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("OrigCar", GetType(Integer)))
        LecturaTLP.Columns.Add(New DataColumn("OrigFecHr", GetType(Date)))
        LecturaTLP.Columns.Add(New DataColumn("OrigTram", GetType(Integer)))
        LecturaTLP.Columns.Add(New DataColumn("OrigFolio", GetType(Integer)))
        LecturaTLP.Columns.Add(New DataColumn("Prioridad", GetType(Int16)))
        LecturaTLP.Columns.Add(New DataColumn("TpoId", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("MontoOpr", GetType(Decimal)))
        LecturaTLP.Columns.Add(New DataColumn("SaldoAnt", GetType(Decimal)))
        LecturaTLP.Columns.Add(New DataColumn("SaldoNvo", GetType(Decimal)))
        LecturaTLP.Columns.Add(New DataColumn("TipoTag", GetType(Int32)))
        LecturaTLP.Columns.Add(New DataColumn("OperadorTLP", GetType(Int32)))
        LecturaTLP.Columns.Add(New DataColumn("TipoTLP", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("CategoriaTLP", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("EstatusTLP", GetType(String)))
        LecturaTLP.Columns.Add(New DataColumn("Eliminar", GetType(Int32)))
        LecturaTLP.Columns.Add(New DataColumn("CruceIniciadoCRI", GetType(Long)))
        ' LecturaTLPInv repeats a subset of the LecturaTLP columns with the same names and types:
        ' card number, read time, the Orig fields, Prioridad and TpoId.
        LecturaTLPInv.Columns.Add(New DataColumn("n_tarjeta", GetType(String)))
        LecturaTLPInv.Columns.Add(New DataColumn("FecHoraLect", GetType(Date)))
        LecturaTLPInv.Columns.Add(New DataColumn("OrigCas", GetType(String)))
        LecturaTLPInv.Columns.Add(New DataColumn("OrigCar", GetType(Integer)))
        LecturaTLPInv.Columns.Add(New DataColumn("OrigFecHr", GetType(Date)))
        LecturaTLPInv.Columns.Add(New DataColumn("OrigTram", GetType(Integer)))
        LecturaTLPInv.Columns.Add(New DataColumn("OrigFolio", GetType(Integer)))
        LecturaTLPInv.Columns.Add(New DataColumn("Prioridad", GetType(Int16)))
        LecturaTLPInv.Columns.Add(New DataColumn("TpoId", GetType(String)))
        ' AntMarcacs keeps Antena and MarcaTag next to fields named like LecturaTLP's
        ' Identificador, cod_usuario_pago, marca_num and marca_funcion, plus the integer LenComp.
        AntMarcacs.Columns.Add(New DataColumn("Antena", GetType(String)))
        AntMarcacs.Columns.Add(New DataColumn("MarcaTag", GetType(String)))
        AntMarcacs.Columns.Add(New DataColumn("Identificador", GetType(String)))
        AntMarcacs.Columns.Add(New DataColumn("Compania", GetType(String)))
        AntMarcacs.Columns.Add(New DataColumn("LenComp", GetType(Integer)))
        AntMarcacs.Columns.Add(New DataColumn("cod_usuario_pago", GetType(String)))
        AntMarcacs.Columns.Add(New DataColumn("marca_num", GetType(String)))
        AntMarcacs.Columns.Add(New DataColumn("marca_funcion", GetType(String)))
    End Sub
    ''' <summary>
    ''' Defines the PlacasSugeridas layout and the lane record tables. As with CrearTablaTelepeaje,
    ''' it can run only once per set of table instances.
    ''' </summary>
    Private Sub CrearTablaPlacas()
        ' LeerPlaca replaces PlacasSugeridas with the table the camera returns, so this layout
        ' holds only until the first refresh. Its column order is what the positional hiding in
        ' LeerPlaca expects, and the Image-typed PlacaImg matches the cast there.
        PlacasSugeridas.Columns.Add(New DataColumn("Placa", GetType(String)))
        PlacasSugeridas.Columns.Add(New DataColumn("Leidas", GetType(Integer)))
        PlacasSugeridas.Columns.Add(New DataColumn("Modificado", GetType(String)))
        PlacasSugeridas.Columns.Add(New DataColumn("Path", GetType(String)))
        PlacasSugeridas.Columns.Add(New DataColumn("PlacaImg", GetType(Image)))
        _tablaAforo.Columns.Add(New DataColumn("Fecha", GetType(String)))
        _tablaAforo.Columns.Add(New DataColumn("Clase", GetType(String)))
        _tablaAforo.Columns.Add(New DataColumn("PagoID", GetType(String)))
        _tablaAforo.Columns.Add(New DataColumn("Secuencial", GetType(String)))
        _tablaAforo.Columns.Add(New DataColumn("Tag", GetType(String)))
        ' ID is Integer here but Long in _tablaProcesadosManual, although both tables otherwise
        ' share the PagoID, Fecha and EstatusID columns.
        _tablaAperturaBarrea.Columns.Add(New DataColumn("ID", GetType(Integer)))
        _tablaAperturaBarrea.Columns.Add(New DataColumn("PagoID", GetType(String)))
        _tablaAperturaBarrea.Columns.Add(New DataColumn("Fecha", GetType(Date)))
        _tablaAperturaBarrea.Columns.Add(New DataColumn("EstatusID", GetType(Boolean)))
        _tablaProcesadosManual.Columns.Add(New DataColumn("ID", GetType(Long)))
        _tablaProcesadosManual.Columns.Add(New DataColumn("PagoID", GetType(String)))
        _tablaProcesadosManual.Columns.Add(New DataColumn("Fecha", GetType(Date)))
        _tablaProcesadosManual.Columns.Add(New DataColumn("EstatusID", GetType(Boolean)))
        ' _tablaCobrados adds ClaseID and an EsManual flag to the PagoID, Fecha and EstatusID
        ' columns of the two tables above, and its key is named Secuencial instead of ID.
        _tablaCobrados.Columns.Add(New DataColumn("Secuencial", GetType(Long)))
        _tablaCobrados.Columns.Add(New DataColumn("PagoID", GetType(String)))
        _tablaCobrados.Columns.Add(New DataColumn("Fecha", GetType(Date)))
        _tablaCobrados.Columns.Add(New DataColumn("ClaseID", GetType(String)))
        _tablaCobrados.Columns.Add(New DataColumn("EsManual", GetType(Boolean)))
        _tablaCobrados.Columns.Add(New DataColumn("EstatusID", GetType(Boolean)))
        ' _tablaTitulados and _tablaRecibidosTarjeta each keep an integer status column (Estatus,
        ' Procesado) next to a Date column.
        _tablaTitulados.Columns.Add(New DataColumn("Fecha", GetType(Date)))
        _tablaTitulados.Columns.Add(New DataColumn("Texto", GetType(String)))
        _tablaTitulados.Columns.Add(New DataColumn("Estatus", GetType(Integer)))
        _tablaRecibidosTarjeta.Columns.Add(New DataColumn("Comando", GetType(String)))
        _tablaRecibidosTarjeta.Columns.Add(New DataColumn("Fecha", GetType(Date)))
        _tablaRecibidosTarjeta.Columns.Add(New DataColumn("Procesado", GetType(Integer)))
    End Sub
End Class
