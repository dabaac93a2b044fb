' Holds the lane form's process helpers: closing other open forms, loading settings from an XML
' file and auditor data into the session, restarting the lane program for an auditor with no open
' shift, copying the remote rate catalogue into the local database, and stamping and storing audit
' photos. The members share the form's fields, mainly _sesion, the local connection
' _conexionDatos, the remote connection _transaciones, and _datosAviso with _frmAviso for modal
' notices. CargarConfiguracion must run before CargarDatosAuditor, because it sets
' _actualizarTarifa and _mostrarFolio, which the auditor load copies into the session. EditarFoto
' writes the stamped JPEG to disk before GuardarFotoAuditado reads it back. Option Compare Text
' makes every string comparison here ignore case, including the form-name and folder-name checks.
Option Compare Text

Imports Negocio

Partial Public Class frmCarril
    Inherits Form

    ''' <summary>
    ''' Closes each open form whose Name equals "frmCorte", with the name matched regardless of
    ''' case. Closing a form during the loop can change Application.OpenForms. Any exception that
    ''' results ends the method and is not reported.
    ''' </summary>
    Private Sub CerrarCorte()
        Try
            Dim formulariosCollecion As FormCollection
            formulariosCollecion = Application.OpenForms

            For Each formularios As Form In formulariosCollecion
                If formularios.Name = "frmCorte" Then
                    formularios.Close()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Discards the current pre-detection: EliminarDetectadoPRE runs first, then the matching log
    ''' row is closed, the preview is cleared and MostrarDetectadosPRE refreshes the list.
    ''' </summary>
    Public Sub ElimnarDeteccionErronea()
        Dim ResultadoActualizar As System.Exception
        Dim SQLActualizar As String

        EliminarDetectadoPRE()

        ' The subquery picks the lowest DetectadosPREID still at Salida=0, so only the oldest
        ' pending row is marked. With pending IDs 41 and 42, only 41 gets Salida=1 and
        ' Procesado=1. With no pending row, nothing is updated.
        SQLActualizar = "Update DetectadosPRELog Set Salida=1,Procesado=1 FROM DetectadosPRELog WHERE DetectadosPREID =" _
            & "(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
        ResultadoActualizar = _conexionDatos.Actualizar(SQLActualizar)
        ' Actualizar reports failure by returning an Exception rather than throwing; a non-Nothing
        ' result adds a timestamped line to the status box.
        If ResultadoActualizar IsNot Nothing Then
            txtEstatusNFC.AppendText("Falla Actualiza ELU: " & " " & Now.ToString("HH:mm:ss") & Chr(13) & Chr(10))
        End If

        ' Needs _listaImgPre to hold at least one item; the first image and the three labels are
        ' blanked before the list is redrawn.
        _listaImgPre.Item(0).Image = Nothing
        lblTarifa.Text = String.Empty
        lblTipoAuto.Text = String.Empty
        lblVehiculoPRE.Text = String.Empty
        MostrarDetectadosPRE()

    End Sub

    ''' <summary>
    ''' Compares the latest DetalleAlarma consecutive for AlarmaID 69 with the latest for AlarmaID
    ''' 70 and turns the screen into an alert when the 69 entry is newer.
    ''' </summary>
    Private Sub OntenerUltimoTomaCaseta()
        Dim valorCase(1) As Integer
        Try

            Dim sql As String
            Dim ID As Integer
            Dim excepcion As Exception
            ' ID is reset to 0 before each query, so a query that leaves it untouched records 0
            ' for that alarm.
            ID = 0
            sql = "Select IsNull(Consecutivo,0) asConsecutivo From DetalleAlarma
            Where Consecutivo In (Select Max(Consecutivo) from DetalleAlarma where AlarmaID=69)"
            excepcion = _conexionDatos.Maximo(sql, ID)
            valorCase(0) = ID
            ID = 0
            sql = "Select IsNull(Consecutivo,0) asConsecutivo From DetalleAlarma
            Where Consecutivo In (Select Max(Consecutivo) from DetalleAlarma where AlarmaID=70)"
            excepcion = _conexionDatos.Maximo(sql, ID)
            valorCase(1) = ID

            ' With no AlarmaID 69 entry there is nothing to compare, so nothing is changed.
            If valorCase(0) = 0 Then
                Exit Sub
            End If

            ' With 120 for alarm 69 and 118 for alarm 70, 120 > 118 shows the two-line label and
            ' paints PanelPantalla red. Equal values or a newer 70 leave the screen as it is; this
            ' method never clears the alert.
            If valorCase(0) > valorCase(1) Then
                lblCasetaTomado.Text = "TOMA" & Chr(13) & Chr(10) & "CASETA"
                Dim colorAlerta As Color = Color.Red
                PanelPantalla.BackColor = colorAlerta
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object. It runs the caller's SQL as given and
    ''' returns the DataSet whether it is valid, invalid or still the empty one created above after
    ''' an exception, so callers must check it themselves.
    ''' </summary>
    Public Function ObtenerEstastusTransacciones(ByVal valor As String)
        Dim ds As New DataSet
        Dim sql As String
        Try
            sql = valor
            ds = _conexionDatos.ObtenerFuenteDeDatos(sql)
            If Not _conexionDatos.EsFuenteDatosValido(ds) Then
                Return ds

            End If

            Return ds
        Catch ex As Exception
            Return ds
        End Try
    End Function

    ''' <summary>
    ''' Copies the auditor list into _sesion. Items are read by position: 2 and 3 are the user ID
    ''' and password, 4 and 5 the shift-chief ID and password, 6 the fund amount. Items 0 and 1 are
    ''' not read.
    ''' </summary>
    Private Sub CargarDatosAuditor()

        ' Set False before anything else, so a missing list, an empty list or a failure before the
        ' assignment below leaves the session as non-auditor.
        _sesion.EsAuditor = False

        Try

            If _listaAuditoria IsNot Nothing Then

                If _listaAuditoria.Count > 0 Then
                    _sesion.UsuarioID = _listaAuditoria.Item(2)
                    _sesion.UsuarioPWS = _listaAuditoria.Item(3)
                    _sesion.JefeTurnoID = _listaAuditoria.Item(4)
                    _sesion.JefeTurnoPWS = _listaAuditoria.Item(5)
                    _sesion.EsAuditor = True
                    _sesion.ImporteAuditoriaFondo = _listaAuditoria.Item(6)
                    _sesion.AuditorPrimeraVez = True
                    ' The rate-update and show-folio flags come from CargarConfiguracion, which
                    ' must have run first.
                    If _actualizarTarifa Then
                        _sesion.ActualizarTarifas = True
                    Else
                        _sesion.ActualizarTarifas = False
                    End If
                    If _mostrarFolio Then
                        _sesion.MostrarFolio = True
                    Else
                        _sesion.MostrarFolio = False
                    End If
                Else
                    ' An empty list clears the fund amount and always hides the folio, whatever
                    ' _mostrarFolio says. When the list is Nothing, neither flag is touched.
                    _sesion.ImporteAuditoriaFondo = 0
                    If _actualizarTarifa Then
                        _sesion.ActualizarTarifas = True
                    Else
                        _sesion.ActualizarTarifas = False
                    End If
                    _sesion.MostrarFolio = False
                End If
            End If
        Catch ex As Exception
            ' A failure part way through leaves the session fields set so far, with EsAuditor
            ' possibly still False.
            txtEstatusNFC.Text = "Falla cargar datos auditor. Causa:" & ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as CerrarCorte, for the form named "frmInicio": the match ignores case and
    ''' exceptions are swallowed.
    ''' </summary>
    Private Sub CerrarFormularioInicio()
        Try
            Dim formulariosCollecion As FormCollection
            formulariosCollecion = Application.OpenForms

            For Each formularios As Form In formulariosCollecion
                If formularios.Name = "frmInicio" Then
                    formularios.Close()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only for an auditor session with no open shift, as set by CargarDatosAuditor. It starts
    ''' a separate lane executable and then ends this process.
    ''' </summary>
    Private Sub EjecutarInicioCarril()

        Dim i As Short
        Dim directorioActual As String
        Dim resultado As Object

        If _sesion.EsAuditor And _sesion.TurnoAbierto = False Then
            directorioActual = ""

            resultado = Split(Environment.CurrentDirectory, "\")
            ' The path is rebuilt up to the first folder named Peaje_PELDARIA. Without that folder,
            ' the whole current directory is used.
            For i = 0 To UBound(resultado)

                ' The first part (the drive, for example "C:") starts the path without a leading
                ' separator.
                If directorioActual = "" Then
                    directorioActual = resultado(i)
                Else
                    directorioActual = directorioActual & "\" & resultado(i)
                End If

                If resultado(i) = "Peaje_PELDARIA" Then
                    Exit For
                End If
            Next

            ' The executable is looked up under the rebuilt root. For "C:\Peaje_PELDARIA\App\bin",
            ' this gives
            ' "C:\Peaje_PELDARIA\EjecutarCarril\bin\Debug\net5.0-windows\EjecutarCarril.exe".
            Dim rutaEjecutarCarrill As String = directorioActual & "\EjecutarCarril\bin\Debug\net5.0-windows\EjecutarCarril.exe"


            ' Shell starts the program minimized with focus, and End then stops this application
            ' at once, without the usual form closing events.
            Shell(rutaEjecutarCarrill, vbMinimizedFocus)
            End
        End If


    End Sub

    ''' <summary>
    ''' Loads lane settings from the first row of the first table in the configuration XML into form
    ''' fields and control visibility.
    ''' </summary>
    Private Sub CargarConfiguracion()

        Dim dsConfig As New DataSet
        Dim dvConfig As New DataView

        Try
            Dim path As String = "C:\Peaje_PELDARIA\Negocio\bin\Debug\Configuracion.XML"

            ' ReadXml with XmlReadMode.Auto infers the schema. Only row 0 of table 0 is used, and
            ' a file with no rows changes nothing.
            dsConfig.ReadXml(path, XmlReadMode.Auto)
            dvConfig.Table = dsConfig.Tables(0)
            Dim conteoReg As Integer
            conteoReg = dvConfig.Count
            If conteoReg > 0 Then
                ' Columns are read by position, so a change in the XML's column order changes
                ' which setting each field gets. Position 5 is not read here.
                _iniciarAuditor = dvConfig.Item(0).Row(0)
                ' A value of 1 in column 1 shows TextBox1 and TextBox7; any other value hides
                ' them.
                Select Case dvConfig.Item(0).Row(1)

                    Case 1
                        TextBox1.Visible = True
                        TextBox7.Visible = True
                    Case Else
                        TextBox1.Visible = False
                        TextBox7.Visible = False

                End Select

                _actualizarTarifa = dvConfig.Item(0).Row(2)

                _esPeajeCerrado = dvConfig.Item(0).Row(3)

                _tomarFoto = dvConfig.Item(0).Row(4)

                _guardarLogTLP = dvConfig.Item(0).Row(6)
                _mostrarFolio = dvConfig.Item(0).Row(7)
                _guardarLogPiso = dvConfig.Item(0).Row(8)
                _cadenaAccessLocal = dvConfig.Item(0).Row(9)
                _cadenaAccessRemoto = dvConfig.Item(0).Row(10)
                _validarVehiculoResidente = dvConfig.Item(0).Row(11)

                ' _guardarLogPiso equal to 1 shows TextBox2; anything else hides it.
                Select Case _guardarLogPiso
                    Case 1
                        TextBox2.Visible = True
                    Case Else
                        TextBox2.Visible = False
                End Select

            End If
        Catch ex As Exception
            ' A missing file or a bad value shows the message box. Fields assigned before the
            ' failure keep their new values, and the rest keep their old ones.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each click advances _contador. Click 1 applies a black theme with white and gold text, and
    ''' click 2 restores the white theme with navy (0, 31, 95) accents and resets the counter, so
    ''' the themes alternate.
    ''' </summary>
    Private Sub pictureFondo_Click(sender As Object, e As EventArgs) Handles pictureFondo.Click
        Dim colorEntero As Integer
        Dim colorA As Color
        colorEntero = RGB(0, 31, 95) 'AQUI PONEMOS CUALQUIER COLOR 
        colorA = Color.FromArgb(0, 31, 95)

        ' From 0, the first click makes 1 and goes dark. The next makes 2, goes light and sets the
        ' counter back to 0, ready for the next dark switch.
        _contador = _contador + 1
        If _contador = 1 Then
            PanelCola.BackColor = Color.Black
            PanelTitulo.BackColor = Color.Black
            PanelDatosCaseta.BackColor = Color.Black
            Picture6.BackColor = Color.Black
            Picture5.BackColor = Color.Black
            Picture4.BackColor = Color.Black
            Picture3.BackColor = Color.Black
            Picture2.BackColor = Color.Black
            Picture1.BackColor = Color.Black
            PanelTitulo.ForeColor = Color.White
            lblVersion.ForeColor = Color.White
            lblPlazaCobro.ForeColor = Color.White
            lblCarril.ForeColor = Color.White
            lblTurnoTexto.ForeColor = Color.White
            lblTurno.ForeColor = Color.Gold
            LblFecHrIni.ForeColor = Color.White
            lblTituloTurno.ForeColor = Color.White
            LblFecHrIni.BackColor = Color.Black
            lblCarril.BackColor = Color.Black
            lblPlazaCobro.BackColor = Color.Black
            lblTituloTurno.BackColor = Color.Black
            txtSentido.BackColor = Color.Black
            lblCarrilTexto.BackColor = Color.Black
            lblCarrilTexto.ForeColor = Color.Gold
            lblPlazaTexto.ForeColor = Color.Gold
            lblPlazaTexto.BackColor = Color.Black
            lblCerradoTurno.BackColor = Color.Black
            lblCerradoTurno.ForeColor = Color.Gold
            lblFechaCierreTexto.BackColor = Color.Black
            lblFechaCierreTexto.ForeColor = Color.Gold
            lblFechaCierre.BackColor = Color.Black
            lblFechaCierre.ForeColor = Color.Gold

        End If
        If _contador = 2 Then
            PanelTitulo.BackColor = colorA
            PanelConfiguracion2.BackColor = Color.White
            txtTagID.BackColor = Color.White
            txtEstatusNFC.BackColor = Color.White
            PanelCola.BackColor = Color.White
            dgvPlcas.BackColor = Color.White
            PanelBilletes.BackColor = Color.White
            PanelDispositivos.BackColor = Color.White
            PanelPagoPre.BackColor = Color.White
            Picture6.BackColor = Color.White
            Picture5.BackColor = Color.White
            Picture4.BackColor = Color.White
            Picture3.BackColor = Color.White
            Picture2.BackColor = Color.White
            Picture1.BackColor = Color.White
            PanelDatosCaseta.BackColor = Color.White
            lblPlazaCobro.BackColor = Color.White
            lblCarril.BackColor = Color.White
            LblFecHrIni.BackColor = Color.White
            lblFechaCierre.BackColor = Color.White
            btnCancelar.BackColor = Color.White
            txtEstatusTransacciones2.BackColor = Color.White
            lblHora.BackColor = colorA
            BackColor = Color.White
            txtSentido.BackColor = Color.White
            _contador = 0
            lblVersion.ForeColor = Color.FromArgb(0, 31, 95)
            lblPlazaCobro.ForeColor = Color.FromArgb(0, 31, 95)
            lblCarril.ForeColor = Color.FromArgb(0, 31, 95)
            lblTurnoTexto.ForeColor = Color.Black
            lblTurno.ForeColor = Color.Green
            LblFecHrIni.ForeColor = Color.Green
            lblTituloTurno.BackColor = Color.White
            lblTituloTurno.ForeColor = Color.FromArgb(0, 31, 95)
            txtSentido.BackColor = Color.White

            lblCarrilTexto.BackColor = Color.White
            lblCarrilTexto.ForeColor = Color.Black
            lblPlazaTexto.ForeColor = Color.Black
            lblPlazaTexto.BackColor = Color.White
            lblCerradoTurno.BackColor = Color.White
            lblCerradoTurno.ForeColor = Color.Black
            lblFechaCierreTexto.BackColor = Color.White
            lblFechaCierreTexto.ForeColor = Color.Black
            lblFechaCierre.BackColor = Color.White
            lblFechaCierre.ForeColor = Color.FromArgb(0, 31, 95)
        End If
    End Sub

    ''' <summary>
    ''' Flips _fondo and returns its new value: False becomes True and True becomes False.
    ''' </summary>
    Public Function CambioDeFondo() As Boolean
        If _fondo = False Then
            _fondo = True
        ElseIf _fondo = True Then
            _fondo = False
        End If
        Return _fondo
    End Function

    ''' <summary>
    ''' Copies the newest active rate set from the remote MySQL server into the local Tarifa table.
    ''' It returns 1 on success, 2 when the remote connection is unusable, 4 when the remote server
    ''' has no active rate date, and 5 when reading or saving the rates fails. Every failure shows a
    ''' modal frmAviso, and every failure except code 2 is also logged as alarm type 1.
    ''' </summary>
    Private Function ActualizarTarifaRemotoAuditor() As Short
        Dim ds As New DataSet
        Dim dsRemoto As New DataSet
        Dim fechaActua, fechaInicio As Date
        Dim SQL As String
        SQL = ""
        ' Espera is set before any notice is shown, so every frmAviso opened by this method sees
        ' it.
        _datosAviso.Espera = 1

        Dim excepcion As Exception = Nothing
        Try
            fechaActua = Now
            ' An empty connection string stops the sync before any connection attempt, and no
            ' alarm is logged.
            If String.IsNullOrEmpty(_cadenaMySQL) Then
                _datosAviso.Mensaje = "Tarifas no sincronizadas conexión no válida."
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 2
            End If

            ' The wait cursor covers only the connection check and is restored on both of its
            ' outcomes.
            Cursor = Cursors.WaitCursor
            If _transaciones.EsconexionValida() = False Then
                Cursor = Cursors.Default
                _datosAviso.Mensaje = "Tarifas no sincronizadas conexión no válida. Causa: " & _transaciones.EstatusConexionMYSQL
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 2
            End If
            Cursor = Cursors.Default

            SQL = "SELECT MAX(FechaInicio) as FechaInicio FROM Tarifa WHERE Activo = 1"
            dsRemoto = _transaciones.ObtenerFuenteDeDatos(SQL)
            If _transaciones.EsFuenteDatosValido(dsRemoto) = False Then
                _datosAviso.Mensaje = "No se se actualizarán Tarifas. Causa: No esta activo Tarifa remoto."
                _sesion.descripcion = _datosAviso.Mensaje
                excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If excepcion IsNot Nothing Then
                End If
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 4
            End If

            ' MAX over no matching rows still returns one row with a DBNull value, so this check
            ' is needed in addition to the validity check above.
            If dsRemoto.Tables(0).Rows(0).Item("FechaInicio") Is DBNull.Value Then
                _datosAviso.Mensaje = "No se se actualizarán Tarifas. Causa: No existe fecha Maximo Inicio en servidor remoto."
                _sesion.descripcion = _datosAviso.Mensaje
                excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If excepcion IsNot Nothing Then
                End If
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 4
            End If

            fechaInicio = dsRemoto.Tables(0).Rows(0).Item("FechaInicio")
            ' The date is written as "yyyy-MM-dd HH:mm:ss" inside the SQL literal, so the remote
            ' rows are matched on the exact maximum start date.
            SQL = "SELECT * FROM Tarifa WHERE FechaInicio = '" & fechaInicio.ToString("yyyy-MM-dd HH:mm:ss") & "' AND Activo = 1"
            ds = _transaciones.ObtenerFuenteDeDatosTarifaMYSQL(SQL)

            If _transaciones.EsFuenteDatosValido(ds) = False Then
                _datosAviso.Mensaje = "No existe tarifa activa con fecha: " & fechaInicio
                _sesion.descripcion = _datosAviso.Mensaje
                excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If excepcion IsNot Nothing Then
                End If
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 5
            End If

            ' The sort sets the order in which rows are saved: by CasetaID, then TramoID, then
            ' TipoPagoID.
            ds.Tables(0).DefaultView.Sort = "CasetaID, TramoID,TipoPagoID"

            Dim DatosDataRowView As DataRowView
            Dim vistaDatos As DataView = ds.Tables(0).DefaultView
            Dim Conteo As Int16 = 0
            ' One Tarifa object is refilled on each pass and handed to GuardarDatosTarifa.
            Dim itItem As New Negocio.Tarifa

            ' Rows left inactive by an earlier sync that stopped midway are dropped first, so the
            ' swap below activates only the rows saved here.
            _conexionDatos.Actualizar("Delete From Tarifa where Activo=0;")
            For Each DatosDataRowView In vistaDatos
                itItem.CasetaID = CInt(DatosDataRowView.Item("CasetaID").ToString)
                itItem.TramoID = CInt(DatosDataRowView.Item("TramoID").ToString)
                itItem.TipoPagoID = DatosDataRowView.Item("TipoPagoID").ToString
                itItem.VehiculoID = DatosDataRowView.Item("VehiculoID").ToString
                itItem.Importe = DatosDataRowView.Item("Importe").ToString
                itItem.FechaInicio = DatosDataRowView.Item("FechaInicio").ToString
                itItem.FechaFin = DatosDataRowView.Item("FechaFin").ToString
                itItem.ImporteEjeLigero = DatosDataRowView.Item("ImporteEjeLigero").ToString
                itItem.ImporteEjePesado = DatosDataRowView.Item("ImporteEjePesado").ToString
                ' Each row is saved as inactive, so the lane keeps using the old rates until the
                ' swap further down.
                itItem.Activo = False
                _excepcion = Nothing
                _excepcion = _conexionDatos.GuardarDatosTarifa(itItem)
                ' One failed insert stops the loop. Rows already saved stay inactive, and the
                ' Delete before the loop removes them on the next sync.
                If _excepcion IsNot Nothing Then
                    _datosAviso.Mensaje = "Falla al insertar filas en nueva tarifa."
                    _sesion.descripcion = _datosAviso.Mensaje & " " & _excepcion.Message
                    excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    If excepcion IsNot Nothing Then
                    End If
                    _frmAviso = New frmAviso()
                    _frmAviso.ShowDialog()
                    Return 5
                End If
            Next


            ' The remote result and the cached DataSetTarifas are emptied before the local swap.
            dsRemoto.Tables(0).Rows.Clear()
            If _transaciones.DataSetTarifas IsNot Nothing Then
                If _transaciones.DataSetTarifas.Tables(0).Rows.Count > 0 Then
                    _transaciones.DataSetTarifas.Tables(0).Rows.Clear()
                End If
            End If

            ' The swap deletes the old active rows and activates the staged ones in one
            ' transaction. If either fails, the staged rows stay inactive and the old rates stay in
            ' use.
            SQL = "Delete From Tarifa where Activo=1;"
            _excepcion = Nothing
            _excepcion = _conexionDatos.ActualizarEnTransaccion(SQL, "Update Tarifa Set Activo=1 where Activo=0;")

            If _excepcion IsNot Nothing Then
                _datosAviso.Mensaje = "Falla al limpiar catálogo de tarifas local"
                _sesion.descripcion = _datosAviso.Mensaje
                excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If excepcion IsNot Nothing Then
                End If
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 5
            End If

            ' This activates any row still inactive. The swap above leaves none of those saved here.
            SQL = "Update Tarifa Set Activo=1 where Activo=0;"
            _excepcion = Nothing
            ' Failure here is reported with the same message and return code 5 as a failed swap.
            _excepcion = _conexionDatos.Actualizar(SQL)

            If _excepcion IsNot Nothing Then
                _datosAviso.Mensaje = "Falla al limpiar catálogo de tarifas local"
                _sesion.descripcion = _datosAviso.Mensaje
                excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If excepcion IsNot Nothing Then
                End If
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 5
            End If

            Return 1

        Catch ex As Exception
            ' The cursor is restored here because the exception may come while the wait cursor is
            ' showing.
            Cursor = Cursors.Default
            _datosAviso.Mensaje = "Falla al sincronizar tarifas. Causa: " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If excepcion IsNot Nothing Then
            End If
            _frmAviso = New frmAviso()
            _frmAviso.ShowDialog()
            Return 5
        End Try

    End Function

    ''' <summary>
    ''' Moves a photo into the FTPLocalBoleto folder under a new name, but only when photos are
    ''' enabled and the source file exists.
    ''' </summary>
    Private Sub GuardarCapturaFotoEmergete(ByVal rutaVieja As String, ByVal nuevaRuta As String)
        Dim Arch As Boolean
        Try
            If _sesion.TomarFoto = False Then
                Exit Sub
            End If

            Arch = System.IO.File.Exists(rutaVieja)
            If Arch <> False _
              Then

                ' Rename is the Visual Basic file move. Because of Path.Combine, a rooted
                ' nuevaRuta would be used as given instead of under the folder.
                Rename(
                       rutaVieja, System.IO.Path.Combine(_sesion.FTPLocalBoleto, nuevaRuta))
            End If
        Catch ex As Exception
            ' Errors such as an existing target file appear in the status box and are not
            ' rethrown.
            txtEstatusNFC.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Draws texto in 26-point bold yellow at (10, 0) on a copy of the photo, saves it as a JPEG
    ''' named rutaNueva in FTPLocalBoleto, and then stores that file through GuardarFotoAuditado.
    ''' </summary>
    Private Sub EditarFoto(ByVal rutaNueva As String, ByVal texto As String, pictureFoto As PictureBox, FechaActual As Date, FechaFolio As Date)
        Try

            If _sesion.TomarFoto = False Then
                Exit Sub
            End If

            If pictureFoto Is Nothing Then Exit Sub

            Dim fuente As Font
            Dim colorFuente As Color = New Color
            Dim puntoSupIzq As New Point
            Dim pincel As SolidBrush

            Dim mapa As Bitmap
            Dim g As Graphics

            fuente = New Font("Microsoft Sans Serif", 26, FontStyle.Bold)
            colorFuente = Color.Yellow
            PictureViejoFoto.Image = pictureFoto.Image
            puntoSupIzq = New Point(10, 0)
            pincel = New SolidBrush(colorFuente)
            ' The text is drawn on a new Bitmap copy, so the source photo is left unchanged.
            mapa = New Bitmap(PictureViejoFoto.Image)
            g = Graphics.FromImage(mapa)
            g.DrawString(texto, fuente, pincel, puntoSupIzq)
            PictureNuevo.Image = mapa
            ' The file must be saved before GuardarFotoAuditado runs, because that method reads
            ' the photo back from this path.
            PictureNuevo.Image.Save(
                   System.IO.Path.Combine(_sesion.FTPLocalBoleto, rutaNueva),
                       System.Drawing.Imaging.ImageFormat.Jpeg)

            PictureViejoFoto.Dispose()
            PictureNuevo.Dispose()

            PictureViejoFoto.Image = Nothing
            PictureNuevo.Image = Nothing
            ' FechaActual is passed as the send date and FechaFolio as the inserted date.
            GuardarFotoAuditado(rutaNueva, FechaActual, FechaFolio)

        Catch ex As Exception
            txtEstatusNFC.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Reads the named photo from FTPLocalBoleto, or from its Enviados subfolder if it is not
    ''' there, converts it to bytes and stores it with both dates through GuardarFotoAuditoria.
    ''' Failures are logged as alarm type 1.
    ''' </summary>
    Private Sub GuardarFotoAuditado(ByVal nombreFoto As String, ByVal FechaEnvio As Date, ByVal FechaInsertado As Date)
        Dim excepcion As Exception
        Dim directorio As String
        Dim directorio1 As String
        Try
            ' Combine with a single path returns that path, so directorio is FTPLocalBoleto joined
            ' with nombreFoto.
            directorio = System.IO.Path.Combine(
                       New String() {System.IO.Path.Combine(_sesion.FTPLocalBoleto, nombreFoto)})
            directorio1 = _sesion.FTPLocalBoleto & "\Enviados\" & nombreFoto
            Dim pictureFoto As New PictureBox()
            ' The main folder is checked first. When a file is in both places, the unsent copy is
            ' used.
            If My.Computer.FileSystem.FileExists(directorio) Then
                pictureFoto.Image = Image.FromFile(directorio)
            ElseIf My.Computer.FileSystem.FileExists(directorio1) Then
                pictureFoto.Image = Image.FromFile(directorio1)
            End If

            Dim fotoEnArray As Byte() = ImageToByteArray(pictureFoto.Image)
            excepcion = _conexionDatos.GuardarFotoAuditoria(fotoEnArray, nombreFoto, FechaEnvio, FechaInsertado)
            If excepcion IsNot Nothing Then
                GuardarAlarma(1, "Falla Insertar en BD FotoAuditado. Causa: " & excepcion.Message, _sesion.UsuarioID)
            End If
        Catch ex As Exception
            GuardarAlarma(1, "Falla GuardarFotoAuditado. Causa: " & ex.Message, _sesion.UsuarioID)
        End Try
    End Sub

    ''' <summary>
    ''' The timer is stopped while the handler runs so ticks cannot overlap, and it is restarted on
    ''' both the normal and the error path.
    ''' </summary>
    Private Sub tmrResetPuertos_Tick(sender As Object, e As EventArgs) Handles tmrResetPuertos.Tick
        tmrResetPuertos.Stop()

        Try
            ' Once the manual count passes 2, it returns to 0. For example, 3 becomes 0, while 2
            ' stays 2.
            If _conteoManual > 2 Then
                _conteoManual = 0
            End If
            tmrResetPuertos.Start()
        Catch ex As Exception
            tmrResetPuertos.Start()
        End Try
    End Sub

End Class
