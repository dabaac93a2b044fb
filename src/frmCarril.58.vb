Imports System.Windows.Forms.VisualStyles
Imports Negocio
Imports Negocio.Entidades

Imports System.Runtime.InteropServices
Imports System.Speech
Imports System.Speech.Synthesis
Imports System.Security.Permissions
Imports System.Threading
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports AForge
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Data
Imports System.Object
Imports System.DateTime
Imports System.IO.Ports
Imports Ensamblado
Imports System.ServiceProcess
Imports System.Security.Cryptography
Imports System.IO

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the values for one delayed update of shared sequence state. The caller fills the
    ''' public fields first and then runs CambiaSec, often on its own thread, since the method takes
    ''' no arguments and blocks while it waits.
    ''' </summary>
    Public Class EAPMultiHilo
        ''' <summary>
        ''' Sequence value copied into Hilos.UltSeqEAP once the delay ends.
        ''' </summary>
        Public mSec As Integer
        ''' <summary>
        ''' Delay in whole seconds. It is multiplied by 1000 before sleeping, so 3 gives a 3000 ms
        ''' pause.
        ''' </summary>
        Public mDelay As Short
        ''' <summary>
        ''' Gate checked before the wait. When it is False the method returns at once and Hilos is
        ''' left untouched.
        ''' </summary>
        Public mActivo As Boolean
        Public mTram As Integer
        ''' <summary>
        ''' Sleeps for mDelay seconds and then publishes mSec and mTram into the shared Hilos
        ''' fields. Any exception shows a critical message and then ends the whole application with
        ''' End, not just this thread.
        ''' </summary>
        Public Sub CambiaSec()
            Try
                If mActivo = False Then Exit Sub

                Thread.Sleep(mDelay * 1000) ' espera (tiempo en milisegundos)
                Hilos.UltSeqEAP = mSec
                Hilos.UltTramEAP = mTram
            Catch ex As Exception
                MsgBox("No se puede actualizar la titulación." & ex.Source & " - " & ex.Message, MsgBoxStyle.Critical, "Error grave")
                End
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Holds one delayed update of the shared title state, with its fields set before CambiaTitu
    ''' runs. It follows the same gate-then-sleep-then-publish pattern as EAPMultiHilo.
    ''' </summary>
    Public Class EAPMultiHiloTitu
        Public mTitu As String
        Public mDelay As Short
        Public mActivo As Boolean
        ''' <summary>
        ''' Checks mActivo, waits mDelay seconds, then stores mTitu and raises Hilos.TitulaYa. The
        ''' value is written before the flag, so any code that reacts to TitulaYa being True finds
        ''' the new title already in place. Any exception shows a message and ends the application.
        ''' </summary>
        Public Sub CambiaTitu()
            Try
                Application.DoEvents()
                If mActivo = False Then Exit Sub

                Thread.Sleep(mDelay * 1000) ' espera (tiempo en milisegundos)
                Hilos.UltTituDisponible = mTitu
                Hilos.TitulaYa = True
                Application.DoEvents()
            Catch ex As Exception
                MsgBox("No se puede actualizar el secuencial del EAP." & ex.Source & " - " & ex.Message, MsgBoxStyle.Critical, "Atención")
                End
            End Try
        End Sub
    End Class


    ''' <summary>
    ''' Reads the newest row of ImagenTitulacion, meaning the one with the highest value in its
    ''' first column, and returns its ImagenBinario bytes.
    ''' </summary>
    Public Function BuscarFotoAuditado() As Byte()
        Dim img As Byte() = Nothing

        Try
            Dim consulta As String = "select Top 1 * from ImagenTitulacion order by 1 desc;"
            Dim Ds As DataSet = New DataSet
            Ds = _conexionDatos.ObtenerFuenteDeDatos(consulta)

            ' An invalid or empty result returns Nothing, so callers must check for Nothing before
            ' converting to an Image.
            If Not _conexionDatos.EsFuenteDatosValido(Ds) Then Return img

            ' If the column holds DBNull the cast throws. The Catch then records an alarm of type
            ' 1 and returns Nothing.
            img = CType(Ds.Tables(0).Rows(0)("ImagenBinario"), Byte())
            Return img
        Catch ex As Exception
            GuardarAlarma(1, "Falla buscar imagenAuditado. Causa: " & ex.Message, _sesion.UsuarioID)
            Return img
        End Try
    End Function

    ''' <summary>
    ''' Looks up a tag in the asiganacionpadron table on the _transaciones connection and returns
    ''' the FotoVehiculo bytes of the first matching row. It returns Nothing when nothing matches or
    ''' anything fails, and writes no alarm.
    ''' </summary>
    Public Function BuscarFotoResidente(ByVal tagID As String) As Byte()
        Dim img As Byte() = Nothing

        Try
            ' Single quotes in the tag are doubled so they stay inside the SQL literal. For
            ' example, A'1 becomes A''1.
            Dim consulta As String = "SELECT * from asiganacionpadron WHERE TagID='" & Replace(tagID, "'", "''") & "';"
            Dim Ds As DataSet = New DataSet
            Ds = _transaciones.ObtenerFuenteDeDatos(consulta)

            If Not _transaciones.EsFuenteDatosValido(Ds) Then Return img

            img = CType(Ds.Tables(0).Rows(0)("FotoVehiculo"), Byte())
            Return img
        Catch ex As Exception
            Return img
        End Try
    End Function

    ''' <summary>
    ''' Wraps the bytes in a MemoryStream and decodes them into an Image. The stream is not disposed
    ''' here, because Image.FromStream needs it open for as long as the image lives. A Nothing
    ''' argument throws out to the caller.
    ''' </summary>
    Public Function ByteArrayToImage(ByVal byteArrayIn As Byte()) As Image
        Dim ms As New System.IO.MemoryStream(byteArrayIn)
        Return Image.FromStream(ms)
    End Function

    ''' <summary>
    ''' Always re-encodes the image as JPEG, whatever its original format, and returns the encoded
    ''' bytes.
    ''' </summary>
    Public Function ImageToByteArray(ByVal imageIn As Image) As Byte()
        Dim ms As New System.IO.MemoryStream()
        imageIn.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        Return ms.ToArray()
    End Function

    ''' <summary>
    ''' Deletes a photo file by sending it to the recycle bin. First it releases the images shown in
    ''' PictureViejoFoto and PictureNuevo, so neither control holds that file open.
    ''' </summary>
    Private Sub EliminarFotoT(ByVal rutaVieja As Object)
        Try
            If rutaVieja Is Nothing Then Exit Sub
            ' The Object argument is converted to a string through late binding here. Both Nothing
            ' and an empty path end the method without doing anything.
            If String.IsNullOrEmpty(rutaVieja) Then Exit Sub
            If IO.File.Exists(rutaVieja.ToString) Then
                Dim imagenVieja As Image = PictureViejoFoto.Image
                Dim imagenNueva As Image = PictureNuevo.Image
                ' The picture boxes are cleared before the images are disposed, so neither control
                ' tries to paint a disposed image.
                PictureViejoFoto.Image = Nothing
                PictureNuevo.Image = Nothing
                If imagenVieja IsNot Nothing Then imagenVieja.Dispose()
                If imagenNueva IsNot Nothing Then imagenNueva.Dispose()

                ' OnlyErrorDialogs means a dialog appears only when the delete fails. Any other
                ' exception ends up as text in txtEstatusNFC.
                My.Computer.FileSystem.DeleteFile(rutaVieja, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
            End If
        Catch ex As Exception
            txtEstatusNFC.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Copies pending rates from the _transaciones source into the local Tarifa table through
    ''' _conexionDatos, and then makes them the active set. The outcome is reported through estatus,
    ''' which starts as NOTOK.
    ''' </summary>
    Public Function ActualizarTarifaRemoto(ByRef estatus As String) As String
        estatus = "NOTOK"
        Try
            Dim consulta As String
            ' Selects the rows with Activo = 0 whose FechaInicio equals the latest FechaInicio in
            ' the whole source table. Only the newest pending load is copied.
            consulta = "SELECT * FROM tarifa WHERE Activo=0 AND FechaInicio IN (SELECT MAX(FechaInicio) AS FechaInicio FROM tarifa);"
            Dim dsActuarl As New DataSet
            Dim Ds As New DataSet
            Ds = _transaciones.ObtenerFuenteDeDatos(consulta)
            If Not _transaciones.EsFuenteDatosValido(Ds) Then estatus = "fsdfsdfsd"

            Dim caseta As Integer = 0
            Dim tramo As Integer = 0
            Dim fechaInicio As String = ""
            Dim VehiculoID As String = ""
            Dim TipoPagoID As String = ""
            Dim Importe As Decimal = 0
            Dim FechaInicioNew As Date
            Dim FechaFinNew As Date
            Dim ImporteEjeLigero As Decimal = 0
            Dim ImporteEjePesado As Decimal = 0
            Dim FechaCarga As Date
            Dim Activo As Integer = 0
            Dim actTarifa = False

            ' Rows left inactive by an earlier load that stopped midway are dropped first.
            _conexionDatos.Actualizar("Delete From Tarifa where Activo=0;")
            ' Each source row is inserted locally unless a row with the same caseta, tramo,
            ' payment type, vehicle and start time already exists. For example, if three rows come
            ' back and none exists locally, three inserts run.
            For Each dr As DataRow In Ds.Tables(0).Rows
                caseta = CType(dr("CasetaID"), Integer)
                tramo = CType(dr("TramoID"), Integer)
                TipoPagoID = CType(dr("TipoPagoID"), String)
                VehiculoID = dr("VehiculoID").ToString.Trim()
                Importe = CType(dr("Importe"), Decimal)
                FechaInicioNew = CType(dr("FechaInicio"), Date)
                fechaInicio = FechaInicioNew.ToString("yyyy-MM-dd")
                FechaFinNew = CType(dr("FechaFin"), Date)
                fechaInicio = FechaFinNew.ToString("yyyy-MM-dd")
                ImporteEjeLigero = CType(dr("ImporteEjeLigero"), Decimal)
                ImporteEjePesado = CType(dr("ImporteEjePesado"), Decimal)
                FechaCarga = CType(dr("FechaCarga"), Date)
                fechaInicio = FechaCarga.ToString("yyyy-MM-dd")
                Activo = CType(dr("Activo"), Integer)

                ' Dates use the yyyy-MM-dd HH:mm:ss form for SQL literals, so the existence check
                ' matches down to the second.
                consulta = "select * from Tarifa where CasetaID = " & caseta & " and tramoID = " & tramo & " and tipoPagoId = '" & Replace(TipoPagoID, "'", "''") & "' and vehiculoID = '" & Replace(VehiculoID, "'", "''") & "' and FechaInicio = '" & FechaInicioNew.ToString("yyyy-MM-dd HH:mm:ss") & "'"

                Dim x As String
                dsActuarl = _conexionDatos.ObtenerFuenteDeDatos(consulta)
                If Not _conexionDatos.EsFuenteDatosValido(dsActuarl) Then
                    x = "Insert Into Tarifa(CasetaID,TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo) Values (" _
                                 & caseta & "," _
                                 & tramo & "," _
                                 & "'" & Replace(TipoPagoID, "'", "''") & "'," _
                                 & "'" & Replace(VehiculoID, "'", "''") & "'," _
                                 & Importe & "," _
                                 & "'" & FechaInicioNew.ToString("yyyy-MM-dd HH:mm:ss") & "'," _
                                 & "'" & FechaFinNew.ToString("yyyy-MM-dd HH:mm:ss") & "'," _
                                 & ImporteEjeLigero & "," _
                                 & ImporteEjePesado & "," _
                                 & "'" & FechaCarga.ToString("yyyy-MM-dd HH:mm:ss") & "'," _
                                 & Activo & ");"

                    ' Actualizar returns the exception instead of throwing it. A failed insert
                    ' puts its message in estatus and leaves the loop with actTarifa False, so the
                    ' active rates are not swapped.
                    Dim errorInsertar As Exception = _conexionDatos.Actualizar(x)
                    If errorInsertar IsNot Nothing Then
                        x = errorInsertar.Message
                        actTarifa = False
                        estatus = x
                        Exit For
                    End If
                End If
                ' Reached once per processed row. If the source returns no rows the flag stays
                ' False and nothing is deleted or activated.
                actTarifa = True

            Next

            If actTarifa Then
                Dim sql As String = "Delete From Tarifa Where Activo = 1;"
                _excepcion = Nothing
                ' Deletes the currently active rates and promotes the newly inserted Activo = 0
                ' rows, both through one ActualizarEnTransaccion call.
                _excepcion = _conexionDatos.ActualizarEnTransaccion(sql, "Update Tarifa Set Activo=1 WHERE Activo=0")
                If _excepcion IsNot Nothing Then
                    estatus = "No se eliminaron los datos correctamente"
                Else
                    ' After the transactional call succeeds, the same promotion statement is run
                    ' again on its own. Its error, if any, becomes the final estatus.
                    sql = "Update Tarifa Set Activo=1 WHERE Activo=0"
                    _excepcion = Nothing
                    _excepcion = _conexionDatos.Actualizar(sql)
                    If _excepcion IsNot Nothing Then
                        estatus = _excepcion.Message
                    Else
                        estatus = "Se realizaron los cambios satisfactoriamente"
                    End If
                End If


            End If

        Catch ex As Exception
            estatus = ex.Message
        End Try

    End Function


    ''' <summary>
    ''' Returns every row of the local tarifa table. estatus is set to OK, to Filas no encontradas
    ''' when the result is invalid, or to a failure message on exception.
    ''' </summary>
    Public Function CargarTarifa(ByRef estatus As String) As DataSet
        Dim Ds As New DataSet
        estatus = "NOTOK"
        Try
            Dim consulta As String = "select * from tarifa;"
            Ds = _conexionDatos.ObtenerFuenteDeDatos(consulta)

            If Not _conexionDatos.EsFuenteDatosValido(Ds) Then estatus = "Filas no encontradas" Else estatus = "OK"

            Return Ds
        Catch ex As Exception
            estatus = "Falla consulta tarifas Causa: " & ex.Message
            ' On exception the caller still gets a DataSet object rather than Nothing, and estatus
            ' explains the failure.
            Return Ds
        End Try

    End Function

    ''' <summary>
    ''' Performs the same insert-then-activate load as ActualizarTarifaRemoto, but its rows come
    ''' from the caller's DataSet. Its first table must hold the same columns as the remote query:
    ''' CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero,
    ''' ImporteEjePesado, FechaCarga and Activo.
    ''' </summary>
    Public Function cargaExcSql(ByRef estatus As String, ByVal ds As DataSet)
        Try

            Dim caseta As Integer = 0
            Dim tramo As Integer = 0
            Dim fechaInicio As String = ""
            Dim VehiculoID As String = ""
            Dim TipoPagoID As String = ""
            Dim Importe As Decimal = 0
            Dim FechaInicioNew As Date
            Dim FechaFinNew As Date
            Dim ImporteEjeLigero As Decimal = 0
            Dim ImporteEjePesado As Decimal = 0
            Dim FechaCarga As Date
            Dim Activo As Integer = 0
            Dim actTarifa = False
            Dim dsActuarl As New DataSet

            ' Rows left inactive by an earlier load that stopped midway are dropped first.
            _conexionDatos.Actualizar("Delete From Tarifa where Activo=0;")
            ' Each column is cast directly. A DBNull or a mistyped cell throws, and the Catch puts
            ' the exception message in estatus.
            For Each dr As DataRow In ds.Tables(0).Rows
                caseta = CType(dr("CasetaID"), Integer)
                tramo = CType(dr("TramoID"), Integer)
                TipoPagoID = CType(dr("TipoPagoID"), String)
                VehiculoID = dr("VehiculoID").ToString.Trim()
                Importe = CType(dr("Importe"), Decimal)
                FechaInicioNew = CType(dr("FechaInicio"), Date)
                fechaInicio = FechaInicioNew.ToString("yyyy-MM-dd")
                FechaFinNew = CType(dr("FechaFin"), Date)
                fechaInicio = FechaFinNew.ToString("yyyy-MM-dd")
                ImporteEjeLigero = CType(dr("ImporteEjeLigero"), Decimal)
                ImporteEjePesado = CType(dr("ImporteEjePesado"), Decimal)
                FechaCarga = CType(dr("FechaCarga"), Date)
                fechaInicio = FechaCarga.ToString("yyyy-MM-dd")
                Activo = CType(dr("Activo"), Integer)

                Dim consulta As String = "select * from Tarifa where CasetaID = " & caseta & " and tramoID = " & tramo & " and tipoPagoId = '" & Replace(TipoPagoID, "'", "''") & "' and vehiculoID = '" & Replace(VehiculoID, "'", "''") & "' and FechaInicio = '" & FechaInicioNew.ToString("yyyy-MM-dd HH:mm:ss") & "'"
                dsActuarl = _conexionDatos.ObtenerFuenteDeDatos(consulta)
                If Not _conexionDatos.EsFuenteDatosValido(dsActuarl) Then
                    Dim x As String
                    x = "Insert Into Tarifa(CasetaID,TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero, ImporteEjePesado, FechaCarga, Activo) Values (" _
                                 & caseta & "," _
                                 & tramo & "," _
                                 & "'" & Replace(TipoPagoID, "'", "''") & "'," _
                                 & "'" & Replace(VehiculoID, "'", "''") & "'," _
                                 & Importe & "," _
                                 & "'" & FechaInicioNew.ToString("yyyy-MM-dd HH:mm:ss") & "'," _
                                 & "'" & FechaFinNew.ToString("yyyy-MM-dd HH:mm:ss") & "'," _
                                 & ImporteEjeLigero & "," _
                                 & ImporteEjePesado & "," _
                                 & "'" & FechaCarga.ToString("yyyy-MM-dd HH:mm:ss") & "'," _
                                 & Activo & ");"

                    ' The first failed insert stops the load. Rows inserted before it stay
                    ' inactive until the next load deletes them.
                    Dim errorInsertar As Exception = _conexionDatos.Actualizar(x)
                    If errorInsertar IsNot Nothing Then
                        x = errorInsertar.Message
                        actTarifa = False
                        estatus = x
                        Exit For
                    End If
                End If
                actTarifa = True

            Next
            ' Runs only when at least one row was processed and no insert failed. The old active
            ' set is then replaced by the new one.
            If actTarifa Then
                Dim sql As String = "Delete From Tarifa Where Activo = 1;"
                _excepcion = Nothing
                _excepcion = _conexionDatos.ActualizarEnTransaccion(sql, "Update Tarifa Set Activo=1 WHERE Activo=0")
                If _excepcion IsNot Nothing Then
                    estatus = "No se eliminaron los datos correctamente"
                Else
                    sql = "Update Tarifa Set Activo=1 WHERE Activo=0"
                    _excepcion = Nothing
                    _excepcion = _conexionDatos.Actualizar(sql)
                    If _excepcion IsNot Nothing Then
                        estatus = _excepcion.Message
                    Else
                        estatus = "Se realizaron los cambios satisfactoriamente"
                    End If
                End If

            End If

        Catch ex As Exception
            estatus = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Inserts users from the first table of the caller's DataSet into the local usuario table. A
    ''' user is inserted only when no row exists with the same UsuarioID and CasetaID. Existing
    ''' users are left as they are, not updated.
    ''' </summary>
    Public Sub CargarExcelUsuario(ByRef estatus As String, ByVal ds As DataSet)
        Try
            Dim UsuarioID As Integer = 0
            Dim Nombre As String = ""
            Dim ApellidoPaterno As String = ""
            Dim ApellidoMaterno As String = ""
            Dim Password As String = ""
            Dim UsuarioTipoID As Integer = 0
            Dim Activo As String = ""
            Dim FechaNew As Date
            Dim Fecha As String = ""
            Dim CasetaID As Integer = 0
            Dim actTarifa As String = ""

            For Each dr As DataRow In ds.Tables(0).Rows
                UsuarioID = CType(dr("UsuarioID"), Integer)
                Nombre = CType(dr("Nombre"), String)
                ApellidoPaterno = CType(dr("ApellidoPaterno"), String)
                ApellidoMaterno = dr("ApellidoMaterno").ToString.Trim()
                ' The password is stored exactly as it appears in the source row.
                Password = CType(dr("Password"), String)
                UsuarioTipoID = CType(dr("UsuarioTipoID"), Integer)
                Activo = CType(dr("Activo"), String)
                FechaNew = CType(dr("Fecha"), Date)
                Fecha = FechaNew.ToString("yyyy-MM-dd")
                CasetaID = CType(dr("CasetaID"), Integer)

                Dim consulta As String = "select * from usuario where UsuarioID= " & UsuarioID & " and CasetaID= " & CasetaID

                Dim ds2 As New DataSet
                ds2 = _conexionDatos.ObtenerFuenteDeDatos(consulta)

                ' The insert runs only when the lookup returns no valid rows. Duplicates in the
                ' input therefore insert once, and later copies are skipped.
                If Not _conexionDatos.EsFuenteDatosValido(ds2) Then
                    Dim x As String
                    x = "Insert Into Usuario(UsuarioID, Nombre, ApellidoPaterno, ApellidoMaterno, Password, UsuarioTipoID, Activo, Fecha, CasetaID) Values (" _
                                 & UsuarioID & "," _
                                 & "'" & Replace(Nombre, "'", "''") & "'" & "," _
                                 & "'" & Replace(ApellidoPaterno, "'", "''") & "'" & "," _
                                 & "'" & Replace(ApellidoMaterno, "'", "''") & "'" & "," _
                                 & "'" & Replace(Password, "'", "''") & "'" & "," _
                                 & UsuarioTipoID & "," _
                                 & "'" & Replace(Activo, "'", "''") & "'" & "," _
                                 & "'" & Fecha & "'" & "," _
                                 & CasetaID & ");"

                    ' An insert error stops the loop and its message becomes estatus.
                    Dim errorInsertar As Exception = _conexionDatos.Actualizar(x)
                    If errorInsertar IsNot Nothing Then
                        x = errorInsertar.Message
                        actTarifa = False
                        estatus = x
                        Exit For
                    End If
                End If
                actTarifa = True

            Next
            ' estatus is set to the success text here even when the earlier _excepcion check
            ' matched, because the second assignment overwrites it.
            If actTarifa Then

                If _excepcion IsNot Nothing Then
                    estatus = "No se eliminaron los datos correctamente"
                End If

                estatus = "Se realizaron los cambios satisfactoriamente"

            End If

        Catch ex As Exception
            estatus = ex.Message
        End Try
    End Sub



    ''' <summary>
    ''' Appends a timestamped line to the LogTLP log only when _guardarLogTLP equals 1. The line is
    ''' the time as yyyy-MM-dd HH:mm:ss, two spaces, then the command. Errors are swallowed so
    ''' logging never interrupts the caller.
    ''' </summary>
    Private Sub GuardarLogOperacionTLP(ByVal comando As String)
        Try

            If _guardarLogTLP = 1 Then
                Dim linea As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & Space(2) & comando
                GuardarLogPagadoPos(linea, "LogTLP")
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes a command and its reply into the named table on the local Access database, stamped
    ''' with the current time and Activo = 1.
    ''' </summary>
    Private Sub GuardarLogAccess(ByVal tabla As String, ByVal comando As String, ByVal recibida As String)
        Try
            Dim fechaActualPadron = Now.ToString("yyyy-MM-dd HH:mm:ss")
            ' The table name is concatenated without escaping, so callers must pass a fixed, known
            ' table name. Only the command and reply values have their quotes doubled.
            Dim consulta = "Insert Into " & tabla & "(comando, Fecha, Recibida, Activo) Values('" & Replace(comando, "'", "''") & "','" & fechaActualPadron & "','" & Replace(recibida, "'", "''") & "',1);"
            _conexionAccessLocal.ActualizarJET(consulta)
        Catch ex As Exception
            txtEstatusNFC.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Builds a command from the sequence label, the vehicle label and _pagoID, separated by single
    ''' spaces. For example, 125, A and 1 give "125 A 1". Any failure returns an empty string.
    ''' </summary>
    Public Function GenerarComando() As String
        Dim comando As String = String.Empty
        Try
            comando = lblSecuencial.Text & Space(1) & lblVehiculoPRE.Text & Space(1) & _pagoID

            Return comando
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

#Region "Sanciones"
    ''' <summary>
    ''' Clears the pending sanction in the session. It sets an empty tag and observation and a fixed
    ''' placeholder date, which GuaradarSansiones treats as nothing to save.
    ''' </summary>
    Private Sub InicializarSansion()
        Try
            _sesion.Sancion.TagID = ""
            _sesion.Sancion.Observacion = ""
            _sesion.Sancion.Fecha = "2000-01-01 00:00:00"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the session's pending sanction to the Sanciones table and then resets it, so the same
    ''' sanction is not written twice. The result of Actualizar is not checked, and exceptions are
    ''' ignored.
    ''' </summary>
    Private Sub GuaradarSansiones()
        Try
            If _sesion.Sancion.Observacion Is Nothing Then Exit Sub
            ' An observation that is empty or only spaces means there is no sanction, so nothing
            ' is written.
            If _sesion.Sancion.Observacion.Trim.Length <= 0 Then Exit Sub 'No hay sansion
            Dim consulta As String = "Insert Into Sanciones(TagID,Fecha,Observacion) Values ('" & Replace(_sesion.Sancion.TagID, "'", "''") & "','" & _sesion.Sancion.Fecha.ToString("yyyy-MM-dd HH:mm:ss") & "','" & Replace(_sesion.Sancion.Observacion, "'", "''") & "');"
            _conexionDatos.Actualizar(consulta)
            InicializarSansion()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one resident traffic record into the AforoResidente table on the main connection.
    ''' The values follow the column list in the INSERT, not the order in the inline comment.
    ''' </summary>
    Private Sub GuardarAforoResidentes(ByVal aforo As AforoResidentes)
        Try 'CasetaID,FechaOperacion,CarrilID,Secuencial,Cuerpo,TipoTarjeta,NumeroTarjeta, FechaMarcacionCR
            Dim consulta As String = "Insert Into AforoResidente(CasetaID,FechaOperacion,CarrilID,Cuerpo,Secuencial,NumeroTarjeta,TipoTarjeta,FechaMarcacionCR)
                                     Values (" & aforo.CasetaID & ",'" & aforo.FechaOperacion.ToString("yyyy-MM-dd") & "'," & aforo.CarrilID & ",'" & Replace(aforo.Cuerpo, "'", "''") & "'," _
                                             & aforo.Secuencial & ",'" & Replace(aforo.NumeroTarjeta, "'", "''") & "','" & Replace(aforo.TipoTarjeta, "'", "''") & "','" & aforo.FechaMarcacionCR.ToString("yyyy-MM-dd HH:mm:ss") & "');"
            Dim errorInsertar As Exception = _conexionDatos.Actualizar(consulta)
            ' A failed insert raises an alarm of type 1 but does not stop the caller.
            If errorInsertar IsNot Nothing Then
                GuardarAlarma(1, "Falla alta AforoResidentes. Causa: " & errorInsertar.Message, _sesion.UsuarioID)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the same AforoResidente insert to the local Access database through ActualizarJET. It
    ''' uses the same alarm text as GuardarAforoResidentes, so the alarm alone does not show which
    ''' store failed.
    ''' </summary>
    Private Sub GuardarAforoResidentesAccess(ByVal aforo As AforoResidentes)
        Try 'CasetaID,FechaOperacion,CarrilID,Secuencial,Cuerpo,TipoTarjeta,NumeroTarjeta, FechaMarcacionCR
            Dim consulta As String = "Insert Into AforoResidente(CasetaID,FechaOperacion,CarrilID,Cuerpo,Secuencial,NumeroTarjeta,TipoTarjeta,FechaMarcacionCR)
                                     Values (" & aforo.CasetaID & ",'" & aforo.FechaOperacion.ToString("yyyy-MM-dd") & "'," & aforo.CarrilID & ",'" & Replace(aforo.Cuerpo, "'", "''") & "'," _
                                             & aforo.Secuencial & ",'" & Replace(aforo.NumeroTarjeta, "'", "''") & "','" & Replace(aforo.TipoTarjeta, "'", "''") & "','" & aforo.FechaMarcacionCR.ToString("yyyy-MM-dd HH:mm:ss") & "');"
            Dim errorInsertar As Exception = _conexionAccessLocal.ActualizarJET(consulta)
            If errorInsertar IsNot Nothing Then
                GuardarAlarma(1, "Falla alta AforoResidentes. Causa: " & errorInsertar.Message, _sesion.UsuarioID)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Each of these delegate types takes a single string, matching handlers that receive one text
    ''' value such as a reading or a command.
    ''' </summary>
    Public Delegate Sub ejecutarDelegadoTarjeta(ByVal valor As String)
    Public Delegate Sub iniciarDelegado(ByVal valor As String)
    Public Delegate Sub iniciarDelegadoConsila(ByVal valor As String)
    Public Delegate Sub iniciarDelegadoLectorQR(ByVal valor As String)
    Public Delegate Sub iniciarDelegadoLectorQRDataLogin(ByVal valor As String)
    Public Delegate Sub iniciarDelegadoLecturasPiso(ByVal valor As String)
    Public Delegate Sub iniciarDelegadoOperacionRemoto(ByVal valor As String)
    Public Delegate Sub iniciarDelegadoTarjeta(ByVal valor As String)
    Public Delegate Sub iniciarDelegadoTelepeaje(ByVal valor As String)

End Class
