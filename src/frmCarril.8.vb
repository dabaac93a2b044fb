' Option Compare Text makes every string comparison in this file case-insensitive. The routines
' pull catalogs from a remote server through _transaciones and write them into the local database
' through _conexionDatos: tariffs, alarms and a single key value, and they also read the lane's
' action type. They share the form's fields _consulta, _dataSet, _excepcion, _datosAviso,
' _frmAviso and _sesion, so each routine overwrites whatever an earlier one left there. Most
' failures follow one pattern: set _datosAviso.Mensaje, copy it to _sesion.descripcion, record it
' with GuardarDetalleAlarmas, show a modal frmAviso, and return a Short status code.
Option Compare Text

Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Speech.Synthesis
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Windows.Forms
Imports System.Net.Mail
Imports Negocio
Imports Negocio.Entidades
Imports cpIntegracionEMV
Imports cpIntegracionEMV.Helper

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 1 on success, 2 when the remote connection is missing or invalid, 3 when a local
    ''' lookup fails, 4 when the remote server has no tariff in force for a payment type, and 5 when
    ''' the local write fails or any exception occurs.
    ''' </summary>
    Private Function ActualizarTarifaRemotoMySQL() As Short
        ' Espera is set before any frmAviso is shown, so every notice this method raises sees it.
        _datosAviso.Espera = 1
        Try
            Dim fechaInicio As DateTime
            Dim _dataSetTramos As DataSet = New DataSet
            ' The clock is read once, so every per-type and per-section query uses the same cutoff
            ' instant.
            Dim d_fechaSis As DateTime = Now

            _dataSet = New DataSet
            ' Payment types come from the local catalog for this toll station. DISTINCT lists each
            ' type once, and vehicles 'L' and 'P' are excluded from the lookup.
            _consulta = "select Distinct TipoPagoID from DetalleTipoPago where CasetaID=" & _sesion.CasetaID & " And Activo=1 And VehiculoID Not In ('L','P') order by TipoPagoID asc"
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            ' An empty or failed local result stops the sync with code 3 before the remote server
            ' is contacted.
            If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                _datosAviso.Mensaje = "No se actualizarán Tarifas. Falla al consultar Tipo de Pago. Causa:" & _conexionDatos._respuestaTexto
                _sesion.descripcion = _datosAviso.Mensaje
                Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 3
            End If

            ' A missing remote connection string is reported with code 2 without logging an alarm.
            If String.IsNullOrEmpty(_cadenaMySQL) Then
                _datosAviso.Mensaje = "Tarifas no sincronizadas conexión no válida."
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 2
            End If

            Me.Cursor = Cursors.WaitCursor

            ' The cursor is reset before the modal notice, so the wait cursor does not stay on
            ' while the dialog is open.
            If _transaciones.EsconexionValida = False Then
                Me.Cursor = Cursors.Default
                _datosAviso.Mensaje = "Tarifas no sincronizadas conexión no válida. Causa: " & _transaciones.EstatusConexionMYSQL
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 2
            End If

            Dim _dstramos As DataSet = New DataSet
            ' Sections are loaded only when tariffs differ per section. The same-tariff path uses
            ' _sesion.TramoID instead.
            If _sesion.MismaTarifaTramos = False Then
                _consulta = "select * from casetaTramo where CasetaID=" & _sesion.CasetaID & " And Activo=1"
                _dstramos = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If Not _conexionDatos.EsFuenteDatosValido(_dstramos) Then
                    ' If this station has no active section, the method returns 3 and the local
                    ' tariff table is left as it was.
                    Me.Cursor = Cursors.Default
                    _datosAviso.Mensaje = "No se actualizarán Tarifas. Falla al consultar CasetaTramos Causa: No existe tramo para CasetaID:" & _sesion.CasetaID
                    _sesion.descripcion = _datosAviso.Mensaje
                    Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    _frmAviso = New frmAviso()
                    _frmAviso.ShowDialog()
                    Return 3
                End If
            End If

            Me.Cursor = Cursors.Default

            If _sesion.MismaTarifaTramos = True Then 'Tarifa igual para todos los tramos.
                For Each renglon As DataRow In _dataSet.Tables(0).Rows
                    ' MAX(FechaInicio) limited to dates not after the captured instant picks the
                    ' tariff version currently in force: if versions start before and after now,
                    ' the later one is ignored. The yyyy-MM-dd HH:mm:ss format with a 24-hour
                    ' clock keeps the literal sortable. Doubling single quotes keeps the payment
                    ' type inside its SQL string literal: A'B becomes A''B.
                    _consulta = "SELECT MAX(FechaInicio) as FechaInicio FROM Tarifa WHERE CasetaID = '" & _sesion.CasetaID & "' AND TramoID = " & _sesion.TramoID & " AND TipoPagoID= '" & renglon.Item("TipoPagoID").ToString.Trim.TrimEnd.TrimStart.Replace("'", "''") & "' AND FechaInicio <= '" & d_fechaSis.ToString("yyyy-MM-dd HH:mm:ss") & "' AND Activo = 1"
                    _dataSet = New DataSet
                    _dataSet = _transaciones.ObtenerFuenteDeDatos(_consulta)

                    If Not _transaciones.EsFuenteDatosValido(_dataSet) Then
                        _datosAviso.Mensaje = "No se se actualizarán Tarifas. Causa: No existe el pagoID. " & renglon.Item("TipoPagoID") & " en servidor remoto."
                        _sesion.descripcion = _datosAviso.Mensaje
                        Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        _frmAviso = New frmAviso()
                        _frmAviso.ShowDialog()
                        Return 4
                    Else


                        ' MAX over no matching rows still returns one row whose value is NULL, so
                        ' a DBNull here also means no tariff in force and gives code 4.
                        If _dataSet.Tables(0).Rows(0).Item("FechaInicio") Is DBNull.Value Then

                            _datosAviso.Mensaje = "No se se actualizarán Tarifas. Causa: No existe el pagoID. " & renglon.Item("TipoPagoID") & " en servidor remoto."
                            _sesion.descripcion = _datosAviso.Mensaje
                            Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            _frmAviso = New frmAviso()
                            _frmAviso.ShowDialog()
                            Return 4
                        Else
                            fechaInicio = CDate(_dataSet.Tables(0).Rows(0).Item("FechaInicio"))
                        End If

                    End If


                    ' Matching that exact start date fetches every vehicle row of the version in
                    ' force for this type and section.
                    _consulta = "SELECT * FROM Tarifa WHERE CasetaID = '" & _sesion.CasetaID & "' AND TramoID = " & _sesion.TramoID & " AND TipoPagoID = '" & renglon.Item("TipoPagoID").ToString.Trim.TrimEnd.TrimStart.Replace("'", "''") & "' AND FechaInicio = '" & fechaInicio.ToString("yyyy-MM-dd HH:mm:ss") & "' AND Activo = 1"
                    ' _dataSetTramos holds the DataSet returned by this call and is replaced on
                    ' each pass of the loop.
                    _dataSetTramos = _transaciones.ObtenerFuenteDeDatosTarifaMYSQL(_consulta)
                Next

            Else ' Tarifas diferentes por tramo.
                ' The number of remote queries is payment types times sections: 3 types and 2
                ' sections give 6 MAX lookups and 6 fetches, and the first one with no tariff
                ' stops everything with code 4.
                For Each _renglonPagoID As DataRow In _dataSet.Tables(0).Rows
                    For Each _renglon As DataRow In _dstramos.Tables(0).Rows
                        _consulta = "SELECT MAX(FechaInicio) as FechaInicio FROM Tarifa WHERE CasetaID = '" & _sesion.CasetaID & "' AND TramoID = " & _renglon.Item("TramoID") & " AND TipoPagoID= '" & _renglonPagoID.Item("TipoPagoID").ToString.Trim.TrimEnd.TrimStart.Replace("'", "''") & "' AND FechaInicio <= '" & d_fechaSis.ToString("yyyy-MM-dd HH:mm:ss") & "' AND Activo = 1"
                        _dataSet = New DataSet
                        _dataSet = _transaciones.ObtenerFuenteDeDatos(_consulta)
                        If Not _transaciones.EsFuenteDatosValido(_dataSet) Then
                            _datosAviso.Mensaje = "No se se actualizarán Tarifas. Causa: No existe el pagoID. " & _renglonPagoID.Item("TipoPagoID") & " en servidor remoto."
                            _sesion.descripcion = _datosAviso.Mensaje
                            Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            _frmAviso = New frmAviso()
                            _frmAviso.ShowDialog()
                            Return 4
                        Else
                            If _dataSet.Tables(0).Rows(0).Item("FechaInicio") Is DBNull.Value Then

                                _datosAviso.Mensaje = "No se se actualizarán Tarifas. Causa: No existe el pagoID. " & _renglonPagoID.Item("TipoPagoID") & " en servidor remoto."
                                _sesion.descripcion = _datosAviso.Mensaje
                                Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                _frmAviso = New frmAviso()
                                _frmAviso.ShowDialog()
                                Return 4
                            Else
                                fechaInicio = CDate(_dataSet.Tables(0).Rows(0).Item("FechaInicio"))
                            End If
                        End If

                        _consulta = "SELECT * FROM Tarifa WHERE CasetaID = '" & _sesion.CasetaID & "' AND TramoID = " & _renglon.Item("TramoID") & " AND TipoPagoID = '" & _renglonPagoID.Item("TipoPagoID").ToString.Trim.TrimEnd.TrimStart.Replace("'", "''") & "' AND FechaInicio = '" & fechaInicio.ToString("yyyy-MM-dd HH:mm:ss") & "' AND Activo = 1"
                        _dataSetTramos = _transaciones.ObtenerFuenteDeDatosTarifaMYSQL(_consulta)

                    Next
                Next
            End If

            ' The local table is emptied only after every remote lookup has succeeded, so a
            ' missing remote tariff never leaves the lane without rates. If an insert fails after
            ' this point, the method returns 5 and the table keeps only the rows written so far.
            _consulta = "Truncate table Tarifa"
            _excepcion = Nothing
            _excepcion = _conexionDatos.Actualizar(_consulta)

            If _excepcion IsNot Nothing Then
                _datosAviso.Mensaje = "Falla al limpiar catálogo de tarifas local"
                _sesion.descripcion = _datosAviso.Mensaje
                Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 5
            End If

            ' Rows are inserted in station, section and payment-type order through the sorted
            ' default view.
            _dataSetTramos.Tables(0).DefaultView.Sort = "CasetaID, TramoID,TipoPagoID"
            Dim _dataView As DataView
            _dataView = _dataSetTramos.Tables(0).DefaultView
            Dim _contador As Short = 0
            ' A single Tarifa object is reused, and each of its fields is reassigned for every row
            ' before GuardarDatosTarifa is called.
            Dim _tarifa As New Tarifa

            For Each _renglon As DataRowView In _dataView
                ' Each value goes through ToString before conversion. A DBNull column becomes an
                ' empty string, the conversion throws, and the Catch returns 5.
                _tarifa.CasetaID = CInt(_renglon.Item("CasetaID").ToString)
                _tarifa.TramoID = CInt(_renglon.Item("TramoID").ToString)
                _tarifa.TipoPagoID = _renglon.Item("TipoPagoID").ToString
                _tarifa.VehiculoID = _renglon.Item("VehiculoID").ToString
                _tarifa.Importe = CDec(_renglon.Item("Importe").ToString)
                _tarifa.FechaInicio = CDate(_renglon.Item("FechaInicio").ToString)
                _tarifa.FechaFin = CDate(_renglon.Item("FechaFin").ToString)
                _tarifa.ImporteEjeLigero = CDec(_renglon.Item("ImporteEjeLigero").ToString)
                _tarifa.ImporteEjePesado = CDec(_renglon.Item("ImporteEjePesado").ToString)
                ' Activo is set to True because only rows with Activo = 1 were fetched.
                _tarifa.Activo = True

                _excepcion = Nothing
                _excepcion = _conexionDatos.GuardarDatosTarifa(_tarifa)

                If _excepcion IsNot Nothing Then
                    _datosAviso.Mensaje = "Falla al insertar filas en nueva tarifa."
                    _sesion.descripcion = _datosAviso.Mensaje & " " & _excepcion.Message
                    Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    _frmAviso = New frmAviso()
                    _frmAviso.ShowDialog()
                    Return 5
                End If
            Next

            ' After a successful load, the rows held by the last query and any remote tariff cache
            ' on _transaciones are cleared to free them.
            _dataSet.Tables(0).Rows.Clear()
            If _transaciones.DataSetTarifas IsNot Nothing Then
                If _transaciones.DataSetTarifas.Tables(0).Rows.Count > 0 Then
                    _transaciones.DataSetTarifas.Tables(0).Rows.Clear()
                End If
            End If

            Return 1
        Catch ex As Exception
            ' Any exception, including a failed conversion or a missing table, ends here with code
            ' 5 after the cursor is restored.
            Me.Cursor = Cursors.Default
            _datosAviso.Mensaje = "Falla al sincronizar tarifas. Causa: " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            _frmAviso = New frmAviso()
            _frmAviso.ShowDialog()
            Return 5
        End Try
    End Function

    ''' <summary>
    ''' Runs a query on the remote connection and returns its DataSet whether or not it is valid, so
    ''' callers must check validity themselves. On an exception it logs an alarm, shows a notice,
    ''' and returns the DataSet last assigned, which is the empty one created at the start if the
    ''' query itself threw.
    ''' </summary>
    Public Function ObtenerFuenteDeDatosRemoto(consulta As String) As DataSet
        Dim dataSet As DataSet = New DataSet
        Try
            dataSet = _transaciones.ObtenerFuenteDeDatos(consulta)
            If Not _transaciones.EsFuenteDatosValido(dataSet) Then
                Return dataSet
            End If
            Return dataSet
        Catch ex As Exception
            _sesion.descripcion = "Falla consulta remoto. Causa: " & ex.Message
            Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            _frmAviso = New frmAviso()
            _frmAviso.ShowDialog()
            Return dataSet
        End Try
    End Function

    ''' <summary>
    ''' Copies the remote Alarma catalog into the local one row by row. It returns 1 on success and
    ''' 2 on any failure, including a remote catalog that is empty or cannot be read.
    ''' </summary>
    Private Function ActualizarAlarmaMySQL() As Short
        _datosAviso.Espera = 1
        Dim dataSetAlarmaLocal As DataSet = New DataSet
        Try
            _consulta = "Select * from Alarma Order by AlarmaID"
            dataSetAlarmaLocal = New DataSet
            dataSetAlarmaLocal = _transaciones.ObtenerFuenteDeDatos(_consulta)
            If Not _transaciones.EsFuenteDatosValido(dataSetAlarmaLocal) Then
                _datosAviso.Mensaje = "Alarma no encotrado en servidor remoto."
                _sesion.descripcion = _datosAviso.Mensaje
                Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 2
            End If
            ' Sorting by AlarmaID processes alarms in ascending ID order.
            dataSetAlarmaLocal.Tables(0).DefaultView.Sort = "AlarmaID"
            Dim _dataView As DataView
            _dataView = dataSetAlarmaLocal.Tables(0).DefaultView
            Dim _contador As Short = 0
            ' One Alarma object is reused, and its three fields are overwritten for each row.
            Dim _alarma As New Alarma
            For Each _renglon As DataRowView In _dataView
                _alarma.AlarmaID = CInt(_renglon.Item("AlarmaID").ToString)
                _alarma.TipoID = CInt(_renglon.Item("TipoID").ToString)
                _alarma.Descripcion = _renglon.Item("Descripcion").ToString
                Dim dataSet As DataSet = New DataSet
                ' A lookup on the local database by both AlarmaID and TipoID decides between
                ' update and insert, so running the sync again refreshes descriptions instead of
                ' adding duplicate rows.
                _consulta = "Select * From Alarma Where AlarmaID =" & _alarma.AlarmaID & " And TipoID = " & _alarma.TipoID
                dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If _conexionDatos.EsFuenteDatosValido(dataSet) Then
                    _consulta = "Update Alarma Set Descripcion='" & _alarma.Descripcion.Replace("'", "''") & "' where AlarmaID=" & _alarma.AlarmaID & " And TipoID=" & _alarma.TipoID
                    _excepcion = _conexionDatos.Actualizar(_consulta)
                Else
                    _consulta = "Insert Into Alarma(AlarmaID,TipoID, Descripcion) Values(" & _alarma.AlarmaID & "," & _alarma.TipoID & ",'" & _alarma.Descripcion.Replace("'", "''") & "')"
                    _excepcion = _conexionDatos.Actualizar(_consulta)
                End If
                ' _excepcion holds the result of whichever branch ran. The first failed write
                ' stops the loop, and rows already written stay in place.
                If _excepcion IsNot Nothing Then
                    _datosAviso.Mensaje = "Falla al insertar filas catalogo alarmas."
                    _sesion.descripcion = _datosAviso.Mensaje
                    Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    _frmAviso = New frmAviso()
                    _frmAviso.ShowDialog()
                    Return 2
                End If
            Next

            ' The remote rows are cleared once every alarm has been written.
            dataSetAlarmaLocal.Tables(0).Rows.Clear()
            Return 1
        Catch ex As Exception
            _datosAviso.Mensaje = "Falla al sincronizar alarmas. Causa: " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            _frmAviso = New frmAviso()
            _frmAviso.ShowDialog()
            Return 2
        End Try
    End Function

    ''' <summary>
    ''' Reads this lane's action type from the remote Carril table. It returns -1 when there is no
    ''' connection string, no row, an empty value, or any exception, so callers cannot tell these
    ''' cases apart.
    ''' </summary>
    Private Function ObtenerTipoAccion() As Short
        Try
            Dim dataSet As DataSet = New DataSet
            Dim ahora As DateTime = Now
            Dim tipoAccion As String = ""

            If String.IsNullOrEmpty(_cadenaMySQL) Then
                Return -1
            End If

            ' The lane is identified by CarrilID and Cuerpo, with quotes in Cuerpo doubled. LIMIT
            ' 1 keeps only the first matching row.
            _consulta = "SELECT tipoaccionID FROM Carril where CarrilID=" & _sesion.CarrilID & " And Cuerpo='" & Replace(_sesion.Cuerpo, "'", "''") & "' limit 1;"

            dataSet = _transaciones.ObtenerFuenteDeDatosMYSQL(_consulta)
            If Not _transaciones.EsFuenteDatosValido(dataSet) Then
                Return -1
            End If

            ' ADO.NET finds a column name without regard to case when there is no exact match, so
            ' TipoaccionID finds the tipoaccionID column.
            tipoAccion = dataSet.Tables(0).Rows(0).Item("TipoaccionID").ToString.Trim

            If String.IsNullOrEmpty(tipoAccion) Then
                Return -1
            End If

            dataSet.Clear()
            dataSet = Nothing

            ' A numeric text such as "3" returns 3. Text that is not a number, or is outside the
            ' Short range, makes CShort throw, and the Catch turns that into -1.
            Return CShort(tipoAccion)
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Copies the single value in the remote svg_val table's number column into the local svg_val
    ''' table. It returns 1 on success, 2 when there is no connection or no remote row or the update
    ''' fails, and 5 on an exception.
    ''' </summary>
    Private Function ActualizarRemotoBaseLlave() As Short
        _datosAviso.Espera = 1
        Try
            Dim dataSet As DataSet = New DataSet
            Dim ahora As DateTime = Now

            ' Without a remote transaction object, the method returns 2 silently, with no notice
            ' and no alarm.
            If _transaciones Is Nothing Then
                Return 2
            End If

            If String.IsNullOrEmpty(_cadenaMySQL) Then
                _datosAviso.Mensaje = "Llave no sincronizadas conexión no válida."
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 2
            End If

            _consulta = "Select * From svg_val limit 1;"
            dataSet = _transaciones.ObtenerFuenteDeDatosMYSQL(_consulta)
            If Not _transaciones.EsFuenteDatosValido(dataSet) Then
                _datosAviso.Mensaje = "Llave no encontrado"
                _sesion.descripcion = _datosAviso.Mensaje
                Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 2
            End If

            Dim llave As String = dataSet.Tables(0).Rows(0).Item("number").ToString.Trim

            ' An empty remote value is raised as an exception, so it goes through the Catch and
            ' returns 5 instead of blanking the local value.
            If String.IsNullOrEmpty(llave) Then
                Throw New Exception("llave vació.")
            End If

            ' The UPDATE has no WHERE clause, so every local svg_val row receives the remote
            ' value.
            _consulta = "Update svg_val Set number='" & llave.Replace("'", "''") & "'"
            _excepcion = Nothing
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                _datosAviso.Mensaje = "Falla al actualizar llave."
                _sesion.descripcion = _datosAviso.Mensaje
                Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                _frmAviso = New frmAviso()
                _frmAviso.ShowDialog()
                Return 2
            End If

            ' The remote DataSet is cleared and released only on the success path.
            dataSet.Clear()
            dataSet = Nothing

            Return 1
        Catch ex As Exception
            _datosAviso.Mensaje = "Falla al actualizar llave. Causa: " & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            Dim _er As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            _frmAviso = New frmAviso()
            _frmAviso.ShowDialog()
            Return 5
        End Try
    End Function

    ''' <summary>
    ''' Loads active remote tariffs when baseMarca is "MYSQL". Any other value does nothing, and
    ''' exceptions are reported through MostrarExcepcion instead of a return code.
    ''' </summary>
    Private Sub CargarTarifaRemoto(baseMarca As String)
        Dim renglon As DataRow = Nothing
        ' These locals shadow the form fields of the same names, so this routine leaves the shared
        ' _dataSet and _consulta untouched.
        Dim _dataSet As DataSet = New DataSet
        _datosAviso.Espera = 1
        _datosAviso.Mensaje = ""
        Dim _consulta As String = ""
        Try
            ' Under Option Compare Text, "mysql" or "MySql" also match this case.
            Select Case baseMarca
                Case "MYSQL"
                    _consulta = "select * from tarifa where Activo=1 order by TipoPagoID asc;"
                    _dataSet = _transaciones.ObtenerFuenteDeDatos(_consulta)
                    If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                        ' The cause text comes from the shared _excepcion field, which may hold an
                        ' exception from an earlier routine, or an empty string when it is
                        ' Nothing.
                        _datosAviso.Mensaje = "Falla al consultar tarifa. Causa:" & If(_excepcion Is Nothing, "", _excepcion.Message)
                        _frmAviso = New frmAviso()
                        _frmAviso.ShowDialog()
                        Exit Sub
                    End If
                    ' After a successful read, the shared _excepcion is reset to Nothing. The
                    ' fetched rows stay in the local _dataSet only.
                    _excepcion = Nothing
                    _consulta = ""
                    Dim _contador As Integer = 0
                Case Else

            End Select

        Catch ex As Exception
            ' The full exception text, including the stack trace from ToString, is passed along.
            MostrarExcepcion("Falla carga remoto causa: " & ex.ToString, 2)
        End Try
    End Sub

End Class
