' Loads lane configuration tables (antennas, prefixes, bank commissions, sequences, fares) into
' form-level DataSets, copies a tag roster from a second connection into the local
' AsiganacionPadron table, shows the current folio, and opens the ticket printer over TCP or
' serial ports. The serial DataReceived handlers run on each port's own thread, filter the
' incoming line and marshal it with Invoke to processing methods on the form thread. State is
' shared through form fields: _consulta is the SQL buffer reused by most methods, _dataSet is
' overwritten by CargarPdronNFC, ObtenerFolio and the printer setup, and _sesion supplies caseta,
' turno, user and lane ids. Failures go to lblEstatus and, on many paths, become alarm records
' through GuardarDetalleAlarmas. Option Compare Text makes every string comparison here
' case-insensitive, including the folder-name match and the "STAR" brand check.
Option Compare Text
Imports System.Speech
Imports System.Speech.Synthesis
Imports System.Threading
Imports Negocio
Imports Negocio.tiposDeDatos


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    'puerto serial inferior de Boletera

    Private Sub CargarAntena()
        ' Prefixes are loaded only after the Antena query returns valid data. On that early exit
        ' _dataSetPrefijo is not replaced and keeps whatever it held before, and the Finally still
        ' clears _consulta.
        _dataSetAntena = New DataSet
        Try

            _consulta = "select * from Antena order by MarcaAntena"
            _dataSetAntena = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSetAntena) Then
                lblEstatus.AppendText("antenas no encontradas" & Space(3) & CType(Now, String))
                Exit Sub
            End If

            _dataSetPrefijo = New DataSet
            _consulta = "Select * from Prefijos where CasetaID=" & _sesion.CasetaID & " order by PreFijo asc;"
            _dataSetPrefijo = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSetPrefijo) Then
                lblEstatus.AppendText("prefijo no encontrados" & Space(3) & CType(Now, String))
                Exit Sub
            End If
        Catch ex As Exception
            lblEstatus.AppendText(ex.Message & Space(3) & CType(Now, String))
        Finally
            _consulta = ""
        End Try

    End Sub
    ''' <summary>
    ''' Loads only active commission rows for the session's autopista. _consulta is cleared only on
    ''' success, so after an invalid result or an exception it still holds this query.
    ''' </summary>
    Private Sub CargarComisionBancaria()
        _dataSetComisionBancaria = New DataSet
        Try
            _consulta = "select * from ComisionBancaria where Activo=1 And AutopistaID=" & _sesion.AutopistaID
            _dataSetComisionBancaria = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSetComisionBancaria) Then
                lblEstatus.AppendText("comisión bancaria no cargada." & Space(3) & CType(Now, String))
                Exit Sub
            End If
            _consulta = ""
        Catch ex As Exception
            lblEstatus.AppendText(ex.Message & Space(3) & CType(Now, String))
        End Try
    End Sub
    ''' <summary>
    ''' Builds the path to Administracion.exe under the Peaje_PELDARIA root and launches it
    ''' minimized when no process named Administracion is running; otherwise it shows a notice. Any
    ''' exception ends the method with no message.
    ''' </summary>
    Private Sub CargarConfiguracionPadron()
        Try
            Dim strRutaPadron As String = ""
            'la ruta de la aplicación de operacion

            Dim psDirecciondeArchivo() As String = Split(Environment.CurrentDirectory, "\")
            If psDirecciondeArchivo.Length > 0 Then
                Dim cadenaRuta As String
                Dim procesos() As Process
                ' Joins path segments up to and including the folder Peaje_PELDARIA; without that
                ' folder the whole current directory is kept. Example:
                ' C:\a\Peaje_PELDARIA\Captura\bin gives C:\a\Peaje_PELDARIA.
                For i As Int16 = 0 To UBound(psDirecciondeArchivo)
                    If strRutaPadron = "" Then
                        strRutaPadron = psDirecciondeArchivo(i)
                    Else
                        strRutaPadron = strRutaPadron & "\" & psDirecciondeArchivo(i)

                    End If
                    ' Because of Option Compare Text this match is case-insensitive, so a folder
                    ' spelled peaje_peldaria also stops the loop.
                    If psDirecciondeArchivo(i) = "Peaje_PELDARIA" Then
                        Exit For
                    End If
                Next
                ' Example: the root C:\a\Peaje_PELDARIA gives
                ' C:\a\Peaje_PELDARIA\Administracion\bin\Debug\Administracion.exe. When the folder
                ' is not found, the suffix is appended to the whole current directory.
                cadenaRuta = strRutaPadron & "\Administracion\bin\Debug\Administracion.exe"
                ' Cleared first so that RutaAdministracion only ever holds a path that File.Exists
                ' confirmed during this call.
                _sesion.RutaAdministracion = ""
                If (System.IO.File.Exists(cadenaRuta)) Then
                    'File exists
                    _sesion.RutaAdministracion = cadenaRuta
                End If
                ' se verifica que no se abra esta plicación
                procesos = Process.GetProcessesByName("Administracion")
                If procesos.Length = 0 Then
                    ' Lets pending UI messages be processed before the external program is
                    ' started.
                    Application.DoEvents()
                    Shell(_sesion.RutaAdministracion, AppWinStyle.MinimizedFocus)
                Else
                    MostrarExcepcion("La aplicación ya está abierto.", 2)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On an invalid result or an exception it writes the message to lblEstatus, stores it in
    ''' _sesion.descripcion and records an Alarma tagged with the session's user, lane, caseta and
    ''' turno.
    ''' </summary>
    Private Sub CargarSecuencia()
        _dataSetSecuencia = New DataSet
        Try
            _consulta = "select * from Secuencia order by Tipo asc"
            _dataSetSecuencia = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSetSecuencia) Then
                lblEstatus.AppendText("secuencia no encontradas" & Space(3) & CType(Now, String))
                _sesion.descripcion = "secuencia no encontradas"
                Dim myexception As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, tiposdeAlarmas.Alarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If myexception IsNot Nothing Then

                End If
                Exit Sub
            End If
            ' Cleared only on success; after a failure _consulta still holds the Secuencia query.
            _consulta = ""
        Catch ex As Exception
            lblEstatus.AppendText(ex.Message & Space(3) & CType(Now, String))
            _sesion.descripcion = ex.Message
            Dim myexception As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, tiposdeAlarmas.Alarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If myexception IsNot Nothing Then

            End If
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when the caseta has an active PADRONNFC device. It empties the local
    ''' AsiganacionPadron, reads rows that are still in force through a second ConexionDatos, and
    ''' inserts each one locally through _conexionDatos. The truncate comes before the source read,
    ''' so an empty or failing source leaves the local roster empty.
    ''' </summary>
    Private Sub CargarPdronNFC()
        _resultado = String.Empty
        _dataSet = New DataSet

        Try
            _consulta = "select * from Dispositivo where CasetaID=" & _sesion.CasetaID & " " &
                "And Dispositivo='PADRONNFC' and Activo=1"

            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            ' With no active device row the existing local roster is left untouched.
            If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then Exit Sub
            'se elimina el padron anterior
            _consulta = "Truncate table AsiganacionPadron"
            ' A failed truncate stops the load before anything is read, so old and new rows are
            ' never mixed.
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                _datosAviso.Espera = 2
                _datosAviso.Mensaje = "Falla al eliminar padrón Tags. " & _excepcion.Message
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                Exit Sub
            End If
            ' The date is formatted yyyy-MM-dd, so the filter keeps rows whose Vigencia is today
            ' or later, and expired assignments are not copied.
            Dim diaActual As Date = Now.Date
            ' Source rows come from this separate connection object, while the truncate and all
            ' inserts go through _conexionDatos.
            Dim _cadenaConexion As New ConexionDatos(True, 1)
            _consulta = "Select UsuarioID,TagID,TipoTagID,Activo,Vigencia from AsiganacionPadron " &
                "where Vigencia >='" & diaActual.ToString("yyyy-MM-dd") & "'"

            _dataSet = New DataSet()
            _dataSet = _cadenaConexion.ObtenerFuenteDeDatos(_consulta)
            If Not _cadenaConexion.EsFuenteDatosValido(_dataSet) Then
                _datosAviso.Espera = 2
                _datosAviso.Mensaje = "Padrón Vació."
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                Exit Sub
            End If
            ' Each source row becomes one INSERT. Activo is written as 1 or 0, and Vigencia is
            ' re-parsed and written back as yyyy-MM-dd. A failed insert shows a frmAviso dialog
            ' for that row and the loop continues, so several failures produce several dialogs.
            For Each myrow As DataRow In _dataSet.Tables(0).Rows
                Dim vigencia As Date = DateTime.Parse(myrow.Item("Vigencia"))
                _consulta = "Insert Into AsiganacionPadron " &
                    "(UsuarioID,TagID,TipoTagID,Activo,Vigencia) " &
                    "Values (" & myrow.Item("UsuarioID") & "," & myrow.Item("TagID") & "," & myrow.Item("TipoTagID") &
                    "," & IIf(myrow.Item("Activo") = True, 1, 0) & ",'" & vigencia.ToString("yyyy-MM-dd") & "')"
                _excepcion = _conexionDatos.Actualizar(_consulta)
                If _excepcion IsNot Nothing Then
                    _datosAviso.Espera = 2
                    _datosAviso.Mensaje = "Falla al cargar padrón Tags. " & _excepcion.Message
                    _frmAviso = New frmAviso
                    _frmAviso.ShowDialog()

                End If
            Next
            ' _excepcion is reset afterwards so a later check does not see the last insert error.
            _dataSet.Tables(0).Rows.Clear()
            _consulta = ""
            _excepcion = Nothing

        Catch ex As Exception
            lblEstatus.AppendText(ex.Message & Space(3) & CType(Now, String))

        End Try

    End Sub
    ''' <summary>
    ''' Loads the active fares of this caseta, limited to payment types with EsMarcacion=1 and
    ''' joined to the vehicle name. Distinct collapses the repeats that the join with
    ''' DetalleTipoPago produces when a payment type has several detail rows.
    ''' </summary>
    Private Sub CargarTarifas()

        _dataSetTarifa = New DataSet
        Try
            Dim LecturaAlLanzarTarifas As String = "Select  Distinct T.CasetaID,T.TramoID,T.TipoPagoID,T.VehiculoID,T.Importe,T.FechaInicio,T.FechaFin,T.ImporteEjeLigero,T.ImporteEjePesado,V.Vehiculo " &
            "From Tarifa as T Inner join TipoPago TP on TP.TipoPagoID=T.TipoPagoID " &
            "Inner join DetalleTipoPago TPD on Tp.TipoPagoID=TPD.TipoPagoID " &
            "Inner join Vehiculo V on T.VehiculoID=V.VehiculoID " &
            "where T.CasetaID=" & _sesion.CasetaID & " And T.Activo=1 " &
            "and TP.EsMarcacion=1 " &
            "order by TipoPagoID asc"
            _dataSetTarifa = _conexionDatos.ObtenerFuenteDeDatos(LecturaAlLanzarTarifas)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSetTarifa) Then
                _sesion.descripcion = "Filas no encontradas al cargar tarifas."
                Dim myexception As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, tiposdeAlarmas.Alarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If myexception IsNot Nothing Then

                End If
                ' Fares are mandatory: after the alarm and the message, the End statement that
                ' follows terminates the whole application. The Catch path does the same.
                MostrarExcepcion("Filas no encontradas al cargar tarifas.", 2)
                End
            End If
        Catch ex As Exception
            lblEstatus.AppendText(ex.Message & Space(3) & CType(Now, String))
            MostrarExcepcion("Falla al cargar tarifas. " & ex.Message, 2)
            End
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Returns _sesion.CuerpoEmergente for every operation except Ingresar, and _sesion.Cuerpo for
    ''' Ingresar. ObtenerFolio uses the result as the Sentido filter.
    ''' </summary>
    Private Function EscuerpoEmergente() As String
        Dim _cuerpoEmer As String
        Dim _cuerpoOriginal = _sesion.Cuerpo
        Try
            If Not _sesion.OperacionID = eTipoOperacion.Ingresar Then
                _cuerpoEmer = _sesion.CuerpoEmergente
                Return _cuerpoEmer
            End If
            Return _cuerpoOriginal
        Catch ex As Exception
            Return _cuerpoOriginal
        End Try
    End Function
    ''' <summary>
    ''' Reads the first Folio row for the session's OperacionID and the direction from
    ''' EscuerpoEmergente. It returns Nothing when there are no rows. On an exception it also shows
    ''' the message and stores an alarm before returning Nothing. The result also stays in the
    ''' shared _dataSet.
    ''' </summary>
    Public Function ObtenerFolio() As DataSet
        Try
            Dim _cuerpoEmer As String = EscuerpoEmergente()
            _consulta = "select top 1 Secuencial,Folio from Folio where OperacionID=" & _sesion.OperacionID & " And Sentido='" & _cuerpoEmer & "'"

            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            If _dataSet.Tables(0) Is Nothing Then Return Nothing
            If _dataSet.Tables(0).Rows.Count <= 0 Then Return Nothing
            Return _dataSet

        Catch ex As Exception
            Dim msgError As String = "Falla al obtener folio Causa: " & ex.ToString
            MostrarExcepcion(msgError, 2)
            GuardarAlarma(tiposdeAlarmas.Alarma, msgError, _sesion.UsuarioID)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Reads the current folio and secuencial through ObtenerFolio into _folio and shows them on
    ''' the labels; nothing is incremented here. edicion becomes True only when a row was found.
    ''' </summary>
    Private Sub SumaFolio()

        Try
            Dim _datosFolio As New DataSet
            _datosFolio = ObtenerFolio()
            ' Reset before reading, so a Nothing result leaves _folio at 0, 0 and False and the
            ' labels show 000000.
            _folio.secuencial = 0
            _folio.Folio = 0
            _folio.edicion = False
            If _datosFolio Is Nothing Then
                _folio.secuencial = 0
                _folio.Folio = 0
                _folio.edicion = False
            Else
                If _datosFolio.Tables(0).Rows.Count > 0 Then
                    _folio.Folio = Integer.Parse(_datosFolio.Tables(0).Rows(0).Item("Folio"))
                    _folio.secuencial = Integer.Parse(_datosFolio.Tables(0).Rows(0).Item("Secuencial"))
                    _folio.edicion = True
                End If
            End If
            ' Example: Folio 42 is shown as 000042. PadLeft only widens, so values with more than
            ' six digits appear in full.
            lblFolio.Text = _folio.Folio.ToString.PadLeft(6, "0")
            lblSecuencial.Text = _folio.secuencial.ToString.PadLeft(6, "0")

            _datosFolio.Clear()
            _datosFolio = Nothing
        Catch ex As Exception

        End Try
    End Sub
#Region "Rutinas del puerto serial inferior boletera"

    ''' <summary>
    ''' False closes the TCP connection when both _esIpBoletera and _esIP are set, and otherwise
    ''' closes whichever serial ports are open. True reads the active IMPRESORA device of the caseta
    ''' and opens it. Both directions first mark the printer inactive, and only a successful open
    ''' marks it active again.
    ''' </summary>
    Private Sub AbreCierraPuertoImpresora(Abrir As Boolean)
        ImpresoraActiva = False
        CambiarImagen(PictureImpresora, "../../Resources/ImpresoraInactiva.png")
        If Abrir = False Then
            If _esIpBoletera = True And _esIP = True Then
                _socketImpresora.Desconectar()
            Else
                If PuertoImpresora.IsOpen Then
                    PuertoImpresora.Close()
                    lblEstatus.AppendText("Puerto de Impresora: " & PuertoImpresora.PortName & " cerrado a las " & Now.ToString & vbNewLine)
                End If
                If PuertoImpresoraInferior IsNot Nothing AndAlso PuertoImpresoraInferior.IsOpen Then
                    PuertoImpresoraInferior.Close()
                End If
            End If
        Else
            _consulta = "SELECT Top 1 * FROM [Dispositivo] where Dispositivo='IMPRESORA' and Activo=1 And CasetaID=" & _sesion.CasetaID

            ' The device row is read from _dataSet right after this call, and failures are
            ' reported through _resultado, so SonDatosValidos is expected to leave its query
            ' result and message in those fields.
            If Not SonDatosValidos(_consulta) Then
                lblEstatus.AppendText(_resultado & Space(1) & Now.ToString & vbNewLine)
                Exit Sub
            Else
                ' This stored port number gets the COM prefix when the port is opened; for
                ' example, 3 opens COM3.
                _puertoSerial = _dataSet.Tables(0).Rows(0).Item("SerialInferior").ToString
                _velocidad = _dataSet.Tables(0).Rows(0).Item("Velocidad").ToString
                _esIP = _dataSet.Tables(0).Rows(0).Item("IP")
                _ipBoleteraCR = _dataSet.Tables(0).Rows(0).Item("IPInterna").ToString.Trim.TrimEnd.TrimStart
                _puertoBoleteraCR = _dataSet.Tables(0).Rows(0).Item("TCP")

                ' The close branch checks this copy, so closing follows the mode chosen by the
                ' most recent successful device read.
                _esIpBoletera = _esIP
                Application.DoEvents()
                Try
                    '********************************* abre el puerto
                    CambiarImagen(PictureImpresora, "../../Resources/ImpresoraInactiva.png")
                    ImpresoraActiva = False
                    If _esIP = True Then


                        ' In TCP mode a failed connection is logged and alarmed, and the method
                        ' exits with the printer still inactive. Marca is read only after a
                        ' successful connection.
                        Dim myException As Exception = ConectarImpresora(_ipBoleteraCR, _puertoBoleteraCR)
                        If myException IsNot Nothing Then
                            lblEstatus.AppendText(myException.ToString() & vbCr & vbNewLine)
                            _sesion.descripcion = "Falla Impresora: " & myException.Message
                            Dim myexception2 As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, tiposdeAlarmas.Alarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            If myexception2 IsNot Nothing Then

                            End If
                            Exit Sub
                        End If
                        _marcaImpresora = _dataSet.Tables(0).Rows(0).Item("Marca")
                        _sesion.MarcaImpresora = _marcaImpresora
                        CambiarImagen(PictureImpresora, "../../Resources/ImpresoraActiva.png")
                        ImpresoraActiva = True
                    Else

                        PuertoImpresora = My.Computer.Ports.OpenSerialPort("COM" & _puertoSerial, _velocidad, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                        lblEstatus.AppendText("Puerto de Impresora: " & PuertoImpresora.PortName & " abierto a las " & Now.ToString & vbNewLine)

                        ' The second port number comes from SerialSuperior and is opened as
                        ' PuertoImpresoraInferior. A value of 0 skips it. A non-numeric value
                        ' raises in the comparison, and the Catch then marks the printer inactive
                        ' even though the first port is already open.
                        _puertoSerial = _dataSet.Tables(0).Rows(0).Item("SerialSuperior").ToString
                        _velocidad = _dataSet.Tables(0).Rows(0).Item("Velocidad").ToString
                        If _puertoSerial > 0 Then
                            PuertoImpresoraInferior = My.Computer.Ports.OpenSerialPort("COM" & _puertoSerial, _velocidad, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                            lblEstatus.AppendText("Puerto de Impresora Inf: " & PuertoImpresoraInferior.PortName & " abierto a las " & Now.ToString & vbNewLine)
                        End If
                        _marcaImpresora = _dataSet.Tables(0).Rows(0).Item("Marca")

                        _sesion.MarcaImpresora = _marcaImpresora
                        ImpresoraActiva = True
                        CambiarImagen(PictureImpresora, "../../Resources/ImpresoraActiva.png")
                        If _marcaImpresora <> "STAR" Then
                            ImpresoraActiva = True
                        End If
                    End If
                Catch ex As Exception
                    ' On any open failure the printer stays inactive, and the cause is both shown
                    ' and stored as an alarm.
                    ImpresoraActiva = False
                    lblEstatus.AppendText("Falla al iniciar la impresora. Causa:" & ex.Message & vbNewLine)
                    _sesion.descripcion = "Falla Impresora: " & ex.Message
                    Dim myexception As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, tiposdeAlarmas.Alarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    If myexception IsNot Nothing Then

                    End If
                End Try
            End If

        End If
    End Sub
    ''' <summary>
    ''' WriteLine sends the trimmed text followed by CRLF. Empty text or a closed port only logs a
    ''' failure line, so nothing is queued for later.
    ''' </summary>
    Private Sub EnviaPuertoImpresora(peSalida As String)
        If (peSalida.Length > 0) AndAlso (PuertoImpresora.IsOpen = True) Then
            PuertoImpresora.NewLine = vbCrLf
            PuertoImpresora.WriteLine(peSalida.Trim)

            PuertoImpresora.NewLine = vbCrLf
        Else
            lblEstatus.AppendText("Falle imoresion " & Now.ToString & "." & vbNewLine)
        End If

    End Sub
    ''' <summary>
    ''' Same contract as EnviaPuertoImpresora, but for the second serial port.
    ''' </summary>
    Private Sub EnviaPuertoImpresoraInf(peSalida As String)
        If (peSalida.Length > 0) AndAlso (PuertoImpresoraInferior.IsOpen = True) Then
            PuertoImpresoraInferior.NewLine = vbCrLf
            PuertoImpresoraInferior.WriteLine(peSalida.Trim)
            PuertoImpresoraInferior.NewLine = vbCrLf
        Else
            lblEstatus.AppendText("No hay texto por imprimir. " & Now & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Runs on the serial port thread. ReadExisting hands over whatever bytes have arrived so far,
    ''' which may be a partial message.
    ''' </summary>
    Private Sub Impresora_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles PuertoImpresora.DataReceived
        ProcesaCadImp(PuertoImpresora.ReadExisting)
    End Sub


    Private Sub ImpresoraInf_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles PuertoImpresoraInferior.DataReceived
        ProcesaCadImpInf(PuertoImpresoraInferior.ReadExisting)
    End Sub

#End Region
    ''' <summary>
    ''' Readings are ignored before the form is loaded, with no open turno, while the lane is
    ''' blocked, or when the current action is Salto. These checks run before ReadLine, so the
    ''' ignored data stays in the port buffer for a later read.
    ''' </summary>
    Private Sub _serialTelePeaje_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles _serialTelePeaje.DataReceived
        Try
            If _cargado = False Then Return
            If _sesion.TurnoAbierto = False Then Exit Sub
            If _sesion.bloqueado = True Then Exit Sub
            If (_sesion.TipoAccionID = Boton.Salto) Then Exit Sub
            Dim _datoTele As String = ""
            _datoTele = _serialTelePeaje.ReadLine()
            Dim _strData As String = QuitarSaltosLinea(_datoTele, "")
            If String.IsNullOrEmpty(_strData) Then Exit Sub
            ' Lines of eight characters or fewer are dropped; for example, 12345678 is discarded
            ' while a nine-character tag passes.
            If (_strData.Trim.Length <= 8) Then Exit Sub
            ' Invoke blocks this port thread until ProcesarTelepeaje finishes on the form thread.
            Dim d As New iniciarDelegadoTelepeaje(AddressOf ProcesarTelepeaje)
            Invoke(d, _strData.Trim.TrimEnd.TrimStart + vbNewLine)
        Catch ex As Exception
            _sesion.descripcion = "Falla Telepeaje Causa: " & ex.Message
            Dim myexception As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, tiposdeAlarmas.Alarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If myexception IsNot Nothing Then

            End If
        End Try
    End Sub
    ''' <summary>
    ''' Waits in a loop until the consumer empties _strDataPE4, then stores the new chunk. This
    ''' handoff holds only one chunk at a time, and the port thread stays busy while it waits.
    ''' </summary>
    Private Sub PE4_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles SerialTelePeaje4.DataReceived
        While (_strDataPE4.Length > 0) ' Espero a que se reinicie recepción de datos
        End While
        _strDataPE4 = SerialTelePeaje4.ReadExisting()
    End Sub

    Private Sub PtoTarjeta_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles PtoTarjeta.DataReceived
        Try
            Dim _dato As String = ""
            _dato = PtoTarjeta.ReadLine()
            Dim strData As String = QuitarSaltosLinea(_dato, "")
            If String.IsNullOrEmpty(strData) Then Exit Sub
            ' Single-character lines are dropped; longer ones go to DepurarEntradaTarjeta on the
            ' form thread.
            If strData.Trim.Length < 2 Then Exit Sub
            Dim i As New iniciarDelegadoTarjeta(AddressOf DepurarEntradaTarjeta)
            Invoke(i, strData & vbNewLine)
        Catch ex As Exception
            Dim _falla As New LogTxt
            Dim fechaActual As Date = Now
            ' The file name follows a year, two-digit month, two-digit day pattern followed by
            ' FallaTarjeta.dat, so failures are grouped in one file per day.
            _falla.RutaArch = fechaActual.Year.ToString & fechaActual.Month.ToString.PadLeft(2, "0") &
                      fechaActual.Day.ToString.PadLeft(2, "0") & "FallaTarjeta.dat"
            _falla.Renglon = "Falla Tarjeta Causa: " & ex.Source & " - " & ex.Message & " " & Now.ToString
            _falla.GuardaEnArch()
            _sesion.descripcion = "Falla Tarjeta Causa: " & ex.Message
            Dim myexception As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, tiposdeAlarmas.Alarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If myexception IsNot Nothing Then

            End If
        End Try
    End Sub
    ''' <summary>
    ''' Every non-exception path sends the reading to EscucharLecturasPiso. Only non-empty readings,
    ''' after their spaces are removed, also go to DetectarVehiculo.
    ''' </summary>
    Private Sub PuertoPiso_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles PuertoPiso.DataReceived
        Try
            Thread.Sleep(5)
            Dim _dato As String = ""
            _dato = PuertoPiso.ReadLine().Trim()

            Dim _data As String = ""

            ' An empty line is still shown through EscucharLecturasPiso, but it never reaches
            ' DetectarVehiculo.
            _data = QuitarSaltosLinea(_dato, "")
            If String.IsNullOrEmpty(_data) Then
                Dim d As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
                Invoke(d, _data.Trim + vbNewLine)
                Exit Sub
            End If

            ' Removes interior spaces; for example, A 1 B becomes A1B.
            _data = QuitarEspaciosTexto(_data, "")
            Dim act As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
            Invoke(act, _data.Trim + vbNewLine)


            If String.IsNullOrEmpty(_data) Then ' VERIFICA QUE NO SEA NULO
                Dim d As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
                Invoke(d, _data.Trim + vbNewLine)
                Exit Sub
            End If
            If _data.Trim.Length <= 0 Then
                Dim dp As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
                Invoke(dp, _data.Trim + vbNewLine)
                Exit Sub
            End If
            Dim di As New iniciarDelegado(AddressOf DetectarVehiculo)
            ' vbNewLine.Trim is an empty string, so DetectarVehiculo receives the reading followed
            ' by one line break, such as A1B plus CRLF.
            Invoke(di, _data.Trim + vbNewLine.Trim + vbNewLine)  ' manda  los datos de las lectura de piso acumulados
        Catch ex As Exception
            ' The failure text reaches the floor display without a trailing line break, and an
            ' alarm with the cause is recorded.
            Dim fallaPiso As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
            Invoke(fallaPiso, "Falla Piso: Causa: " & ex.Message)
            _sesion.descripcion = "Falla piso Causa: " & ex.Message
            Dim myexception As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, tiposdeAlarmas.Alarma, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If myexception IsNot Nothing Then

            End If
        End Try
    End Sub
    ''' <summary>
    ''' Only the space character is replaced; tabs and other whitespace are kept. Example: 12 34
    ''' with an empty replacement becomes 1234.
    ''' </summary>
    Private Function QuitarEspaciosTexto(texto As String, caracterReemplazar As String) As String
        ' Elimina los espacios en blanco que existen en el texto.
        Return Replace(texto, " ", caracterReemplazar)
    End Function

End Class
