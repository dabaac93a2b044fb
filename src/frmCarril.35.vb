' Sets up and drives a toll-lane form's peripherals: it reads this booth's device rows from the
' Dispositivo table, opens the display and console serial ports, checks the plate reader by ping
' and loads the active payment buttons. Display text goes through EnviarDisplayxSerial, which
' formats it per brand (Marca) and skips a repeat of the last message; the opening routine and
' EnviarDatosDisplaySerial both call it. The form fields _consulta, _dataSet, _displayPos, _placas
' and _consola carry state between calls, so an opening routine must run before the matching send
' or clear method, which does nothing while its Activo flag is False. Most failures show frmAviso
' and store an alarm through GuardarDetalleAlarmas. Option Compare Text makes every string
' comparison here case-insensitive, including the brand Select Case blocks.
Option Compare Text
Imports Negocio
Imports Negocio.Entidades

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads the first active DISPLAY row for the booth into _displayPos, opens its SerialInferior
    ''' port and sends a welcome suited to the brand. Activo is set True only at the end of the
    ''' successful path, and the send methods test that flag, so any earlier return leaves later
    ''' sends without effect.
    ''' </summary>
    Private Sub AperturaDisplaySerial()
        Try
            _datosAviso.Espera = 1
            _datosAviso.Mensaje = ""
            ' Cleared before the query, so every early return leaves the lower display marked
            ' inactive.
            Me._displayPos.InferiorActivo = False
            _consulta = "select * from Dispositivo where CasetaID=" & _sesion.CasetaID & " And Dispositivo='DISPLAY' And Activo=1"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            ' With no usable row, the user is told through a modal notice and an alarm of type 1
            ' is stored; _displayPos.Activo keeps whatever value it already had.
            If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                _datosAviso.Mensaje = "Display no activo."
                lblEstatus.AppendText(Me._datosAviso.Mensaje & " " & Now & vbCrLf)
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                _sesion.descripcion = _datosAviso.Mensaje
                _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                Return
            Else
                ' Only row 0 is read, so if there are extra active DISPLAY rows they are ignored;
                ' the columns are assigned without explicit conversion.
                _displayPos.DispositivoID = _dataSet.Tables(0).Rows(0)("DispositivoID")
                _displayPos.Dispositivo = _dataSet.Tables(0).Rows(0)("Dispositivo").ToString.Trim
                _displayPos.SubMarca = _dataSet.Tables(0).Rows(0)("SubMarca").ToString.Trim
                _displayPos.Marca = _dataSet.Tables(0).Rows(0)("Marca")
                _displayPos.Activo = _dataSet.Tables(0).Rows(0)("Activo")
                _displayPos.IPInterna = _dataSet.Tables(0).Rows(0)("IPInterna")
                _displayPos.IPExterna = _dataSet.Tables(0).Rows(0)("IPExterna")
                _displayPos.TCP = _dataSet.Tables(0).Rows(0)("TCP")
                _displayPos.FTP = _dataSet.Tables(0).Rows(0)("FTP")
                _displayPos.SerialSuperior = _dataSet.Tables(0).Rows(0)("SerialSuperior")
                _displayPos.SerialInferior = _dataSet.Tables(0).Rows(0)("SerialInferior")
                _displayPos.Velocidad = _dataSet.Tables(0).Rows(0)("Velocidad")
                _displayPos.InferiorActivo = False
                _displayPos.SuperiorActivo = False
                _displayPos.EnviandoMensaje = False
                _displayPos.UltimoMensaje = String.Empty
                ' The port name is built from the number, for example SerialInferior 3 and
                ' Velocidad 9600 open "COM3" at 9600 baud, 8 data bits, no parity, one stop bit; a
                ' value of 0 or less opens nothing.
                If Not _displayPos.SerialInferior Is Nothing Then
                    If _displayPos.SerialInferior > 0 Then
                        _displaySerial = My.Computer.Ports.OpenSerialPort("COM" & _displayPos.SerialInferior, _displayPos.Velocidad, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                        lblEstatus.AppendText("Display aperturado " & Now & vbCrLf)
                    End If
                End If
                ' If no port was opened in this call, _displaySerial holds whatever it held
                ' before; when that is Nothing, this line throws and the Catch produces the same
                ' notice and also clears Activo.
                If Not _displaySerial.IsOpen Then
                    _datosAviso.Mensaje = "Display no activo."
                    lblEstatus.AppendText(Me._datosAviso.Mensaje & " " & Now & vbCrLf)
                    _frmAviso = New frmAviso
                    _frmAviso.ShowDialog()
                    _sesion.descripcion = _datosAviso.Mensaje
                    _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    Return
                End If
                ' Must come before the welcome below, because EnviarDisplayxSerial returns at once
                ' while Activo is False.
                _displayPos.InferiorActivo = True
                _displayPos.Activo = True

                ' DISPLAYKZS gets three lines prefixed 1, 2 and 3; with CarrilID 4 and Cuerpo "A"
                ' the third is "34A". SIMEX passes 92 as the semaforo value.
                Select Case _displayPos.Marca
                    Case "MADISE1"
                        Me.EnviarDisplayxSerial("BIENVENIDO")
                    Case "MADISE"
                        Me.EnviarDisplayxSerial("")
                    Case "LCD"
                        Me.EnviarDisplayxSerial(",     " & "BIENVENIDO" & ",     CARRIL: " & _sesion.CarrilID & _sesion.Cuerpo & ",")
                    Case "DISPLAYKZS"
                        Me.EnviarDisplayxSerial("1BIENVENIDO")
                        Me.EnviarDisplayxSerial("2" & "CARRIL")
                        Me.EnviarDisplayxSerial("3" & _sesion.CarrilID & _sesion.Cuerpo)
                    Case "SIMEX"
                        Me.EnviarDisplayxSerial("BIENVENIDO", 92)
                End Select
            End If
        Catch ex As Exception
            ' Marking the display inactive makes every later send return at once.
            _displayPos.Activo = False
            _datosAviso.Mensaje = "Display no activo."
            lblEstatus.AppendText(Me._datosAviso.Mensaje & " " & Now & vbCrLf)
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
            _sesion.descripcion = _datosAviso.Mensaje
            _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the SIMEX framing with the ASCII control characters ENQ (5), STX (2) and ETX (3). For
    ''' semaforo 92 and "BIENVENIDO" the lines sent are STX"92"ETX ENQ and then STX"1BIENVENIDOA"ETX
    ''' ENQ. Each line ends with the NewLine that EnviarDisplayxSerial sets to CR LF before it calls
    ''' this method. Errors are shown with MostrarExcepcion and not rethrown, so the caller still
    ''' records the message as sent.
    ''' </summary>
    Public Sub EnviarMensajeDisplaySimex(mensaje As String, semaforo As Integer)
        Try
            If Not _displayPos.Activo Then Return ''Si es que el display no esta receptando datos 
            If _displayPos.Marca <> "SIMEX" Then Return

            _displaySerial.Write(Chr(5))
            _displaySerial.WriteLine("")
            _displaySerial.WriteLine(Chr(2) & semaforo & Chr(3) & Chr(5))
            _displaySerial.WriteLine(Chr(2) & "1" & mensaje & "A" & Chr(3) & Chr(5))
        Catch ex As Exception
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub
    ''' <summary>
    ''' Central serial writer. A message equal to UltimoMensaje is dropped, and under text
    ''' comparison "Bienvenido" counts as equal to "BIENVENIDO". Because an empty UltimoMensaje
    ''' skips the check, an empty message is written again on every call.
    ''' </summary>
    Public Sub EnviarDisplayxSerial(mensaje As String, Optional semaforo As Integer = 0)
        Try
            If Not _displayPos.Activo Then Return ''Si es que el display no esta receptando datos 
            If Not String.IsNullOrEmpty(_displayPos.UltimoMensaje) Then
                If _displayPos.UltimoMensaje = mensaje Then Return
            End If
            _displayPos.EnviandoMensaje = True
            ' Both buffers are discarded so no earlier bytes are read or sent along with this
            ' message.
            _displaySerial.DiscardInBuffer()
            _displaySerial.DiscardOutBuffer()
            ' WriteLine appends NewLine, so every brand below, the SIMEX method included, ends its
            ' lines with CR LF.
            _displaySerial.NewLine = vbCrLf

            ' Only this Select trims Marca; the other brand checks in this file compare the value
            ' exactly as it was loaded.
            Select Case Trim(_displayPos.Marca)
                Case "MADISE1"
                    ' MADISE and MADISE1 use the same tag frame, for example
                    ' "<ID01><PA><FQ><CC><SA>HOLA<CC><SA>".
                    _displaySerial.WriteLine("<ID01><PA><FQ>" & "<CC><SA>" & mensaje & "<CC><SA>")
                Case "MADISE"
                    _displaySerial.WriteLine("<ID01><PA><FQ>" & "<CC><SA>" & mensaje & "<CC><SA>")
                Case "LCD"
                    _displaySerial.WriteLine(mensaje)
                Case "DISPLAYKZS"
                    ' The 100 ms pause spaces out consecutive lines, such as the three welcome
                    ' lines sent when the display opens.
                    System.Threading.Thread.Sleep(100)
                    _displaySerial.WriteLine(mensaje)
                Case "SIMEX"
                    Me.EnviarMensajeDisplaySimex(mensaje, semaforo)
            End Select
            If _displayPos.Marca <> "DISPLAYKZS" Then _displaySerial.NewLine = vbCrLf
            ' Recorded even when the brand matched no case and nothing was written, so the same
            ' text is then suppressed on later calls.
            _displayPos.UltimoMensaje = mensaje
            _displayPos.EnviandoMensaje = False
            lblmsjT.Text = mensaje
        Catch ex As Exception
            ' Write failures are stored as an alarm only, with no dialog; EnviandoMensaje is not
            ' reset on this path.
            _sesion.descripcion = "Enviar msj Display. " & ex.Message
            _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        End Try
    End Sub

    ''' <summary>
    ''' With esCargaInicial the message is replaced by the brand's initial content: blank for
    ''' MADISE, MADISE1 and DISPLAYKZS, or the welcome and lane text for LCD, which matches what the
    ''' opening routine sent and is therefore suppressed as a repeat. The SIMEX case sends nothing,
    ''' and any exception is swallowed.
    ''' </summary>
    Public Sub EnviarDatosDisplaySerial(mensaje As String, Optional esCargaInicial As Boolean = False)
        Try
            If Not _displayPos.Activo Then Return ''Si es que el display no esta receptando datos 
            Select Case _displayPos.Marca
                Case "MADISE1"
                    If esCargaInicial Then mensaje = ""
                    Me.EnviarDisplayxSerial(mensaje)
                Case "MADISE"
                    If esCargaInicial Then mensaje = ""
                    Me.EnviarDisplayxSerial(mensaje)
                Case "LCD"
                    If esCargaInicial Then mensaje = ",     " & "BIENVENIDO" & ",     CARRIL: " & _sesion.CarrilID & _sesion.Cuerpo & ","
                    Me.EnviarDisplayxSerial(mensaje)
                Case "DISPLAYKZS"
                    If esCargaInicial Then mensaje = ""
                    Me.EnviarDisplayxSerial(mensaje)
                Case "SIMEX"
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does not use the serial port: it logs the message, shows it in lblLecturaNFC and hides
    ''' PanelDisplay for three seconds while TmrNFC is stopped, then restores both. DoEvents lets
    ''' the hidden panel repaint before Sleep blocks the UI thread for the whole wait. A null or
    ''' empty message does nothing.
    ''' </summary>
    Public Sub EnviarDatosDisplayTCP(mensaje As String)
        If String.IsNullOrEmpty(mensaje) Then Return

        lblEstatus.AppendText(mensaje & Space(1) & Now() & vbCrLf)
        lblLecturaNFC.Clear()
        lblLecturaNFC.AppendText(mensaje & vbCrLf)
        PanelDisplay.Visible = False
        Application.DoEvents()
        TmrNFC.Enabled = False
        TmrNFC.Stop()
        System.Threading.Thread.Sleep(3000)
        PanelDisplay.Visible = True

        TmrNFC.Enabled = True
        TmrNFC.Start()

    End Sub

    ''' <summary>
    ''' The inactive icon is set first so that it stays if the reader is missing or unreachable.
    ''' Image paths are relative to the working directory.
    ''' </summary>
    Private Sub AperturaPlacas()
        Try
            PictureIconoPlaca.Image = Image.FromFile("../../Resources/ALPRInactiva.png")
            _consulta = "select * from dispositivo WHERE CasetaID=" & _sesion.CasetaID & " And Dispositivo='PLACA' and Activo=1"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                _placas.Activo = False
                Return
            Else
                ' Each row overwrites the same _placas fields, so with several rows the last one
                ' wins.
                For Each data As DataRow In _dataSet.Tables(0).Rows

                    _placas.DispositivoID = CShort(data("DispositivoID"))
                    _placas.Dispositivo = CStr(data("Dispositivo"))
                    _placas.SubMarca = CStr(data("SubMarca"))
                    _placas.Marca = CStr(data("Marca"))
                    _placas.Activo = CBool(data("Activo"))
                    _placas.IPInterna = CStr(data("IPInterna"))
                    _placas.IPExterna = CStr(data("IPExterna"))
                    _placas.TCP = CStr(data("TCP"))
                    _placas.FTP = CStr(data("FTP"))
                    _placas.SerialSuperior = CStr(data("SerialSuperior"))
                    _placas.Velocidad = CInt(data("Velocidad"))
                    _placas.Catalogo = CStr(data("Catalogo"))
                    _placas.ClaveID = CStr(data("ClaveID"))
                    _placas.Password = CStr(data("Password"))
                    _placas.InferiorActivo = False
                    _placas.SuperiorActivo = False
                    _placas.UltPlacaLeida = ""
                    _placas.ImagenDefaut = "../../Resources/PlacaDefault.jpg"
                Next
                ' The database Activo value is overridden here; only a successful ping to
                ' IPInterna on an available network marks the reader active and swaps the icon.
                _placas.Activo = False
                If My.Computer.Network.IsAvailable Then
                    If My.Computer.Network.Ping(_placas.IPInterna) Then
                        _placas.Activo = True
                        PictureIconoPlaca.Image = Image.FromFile("../../Resources/ALPRActiva.png")
                    End If
                End If
            End If
        Catch ex As Exception
            _datosAviso.Espera = 2
            _datosAviso.Mensaje = "Falla al cargar el catálogo de placas. Causa: " & ex.Message
            _datosAviso.TxtBoton = "Aceptar"
            _datosAviso.ColorF = System.Drawing.SystemColors.GradientActiveCaption
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
            ' On failure the plate catalog notice is shown and Hilos.BarreraActiva is set False.
            Hilos.BarreraActiva = False
        End Try

    End Sub

    ''' <summary>
    ''' Works as a toggle: when _consola.Activo is already True, it stops the timer, closes the port
    ''' and returns; otherwise it loads the configuration and opens the port. ConsolaActivado is
    ''' cleared first, so the close path also leaves it False.
    ''' </summary>
    Private Sub AperturaConsola()
        Try
            _sesion.ConsolaActivado = False
            _consulta = "select * from dispositivo WHERE CasetaID=" & _sesion.CasetaID & " And Dispositivo='CONSOLA' and Activo=1"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                Return
            Else
                If _consola.Activo Then
                    If _puertoConsola.IsOpen Then
                        tmrConsula.Stop()
                        _puertoConsola.Close()
                    End If
                    _consola.Activo = False
                    lblEstatus.AppendText("Consola cerrado con exito. " & Space(1) & Now() & Space(1) & vbCrLf)
                    Return
                End If
                ' As with the plates, the last row wins. The chained trims do the same job as Trim
                ' alone.
                For Each data As DataRow In _dataSet.Tables(0).Rows
                    _consola.DispositivoID = CShort(data("DispositivoID"))
                    _consola.Dispositivo = CStr(data("Dispositivo"))
                    _consola.SubMarca = CStr(data("SubMarca"))
                    _consola.Marca = CStr(data("Marca"))
                    _consola.Activo = CBool(data("Activo"))
                    _consola.IPInterna = CStr(data("IPInterna"))
                    _consola.IPExterna = CStr(data("IPExterna"))
                    _consola.TCP = CStr(data("TCP"))
                    _consola.FTP = CStr(data("FTP"))
                    _consola.SerialInferior = CStr(data("SerialInferior"))
                    _consola.SerialSuperior = CStr(data("SerialSuperior"))
                    _consola.Velocidad = CInt(data("Velocidad"))
                    _consola.Catalogo = CStr(data("Catalogo"))
                    _consola.ClaveID = CStr(data("ClaveID"))
                    _consola.Password = CStr(data("Password"))
                    _consola.InferiorActivo = False
                    _consola.SuperiorActivo = False
                    _consola.UltPlacaLeida = ""
                    _consola.ImagenDefaut = ""
                    _consola.BarreraPosAbre = data("BarreraPosAbre").ToString.Trim.TrimEnd.TrimStart
                    _consola.BarreraPre = data("BarreraPre").ToString.Trim.TrimEnd.TrimStart
                    _consola.BarreraPosCierra = data("BarreraPosCierra").ToString.Trim.TrimEnd.TrimStart
                    _consola.SemaforoAlto = data("SemaforoAlto").ToString.Trim.TrimEnd.TrimStart
                    _consola.SemaforoSigue = data("SemaforoSigue").ToString.Trim.TrimEnd.TrimStart
                    _consola.MarquesinaCR = data("MarquesinaCR").ToString.Trim.TrimEnd.TrimStart
                    _consola.MarquesinaIAV = data("MarquesinaIAV").ToString.Trim.TrimEnd.TrimStart
                    _consola.MarquesinaOperacion = data("MarquesinaOperacion").ToString.Trim.TrimEnd.TrimStart
                    _consola.Retardo = data("Retardo").ToString.Trim.TrimEnd.TrimStart
                    _consola.comandoPrefijo = data("comandoPrefijo").ToString.Trim.TrimEnd.TrimStart
                    _consola.comandoAbre = data("comandoAbre").ToString.Trim.TrimEnd.TrimStart
                    _consola.comandoCierre = data("comandoCierre").ToString.Trim.TrimEnd.TrimStart
                    _consola.Abierto = True
                    ' Boolean.Parse accepts only "True" or "False" text, in any letter case;
                    ' anything else throws, and the Catch then marks the console inactive.
                    _consola.porIP = Boolean.Parse(CStr(data("IP")))
                Next

                ' The query already filters on Activo=1, so this branch needs a row whose Activo
                ' converts to False.
                If Not _consola.Activo Then
                    lblEstatus.AppendText("Consila no activada." & Space(1) & Now() & vbCrLf)
                    _sesion.descripcion = "Consila no activada. "
                    _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    Return
                End If
                ' A trimmed SerialInferior of "2" opens "COM2" with the configured speed, 8N1. The
                ' timer is started only after the port is open.
                Me._puertoConsola = My.Computer.Ports.OpenSerialPort("COM" & _consola.SerialInferior.Trim.TrimEnd.TrimStart, _consola.Velocidad, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                lblEstatus.AppendText("Consola aperturada.")
                tmrConsula.Enabled = True
                tmrConsula.Start()
                Me._consola.Activo = True
                Me._sesion.ConsolaActivado = True
                PanelTecleado.Visible = True
            End If
        Catch ex As Exception
            ' Stopping the timer and clearing Activo makes the next call try a full open again
            ' instead of a close.
            tmrConsula.Enabled = False
            tmrConsula.Stop()
            _consola.Activo = False
            lblEstatus.AppendText("Falla en la apertura de la consula. " & ex.Message & Space(1) & Now() & Space(1) & vbCrLf)
            _datosAviso.Mensaje = "Apertura consola Causa: " & ex.Message
            lblEstatus.AppendText(_datosAviso.Mensaje & Space(1) & Now() & vbCrLf)
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
            _sesion.descripcion = "Fallla Apertura consola Causa: " & ex.Message
            _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        End Try
    End Sub


    ''' <summary>
    ''' Loads every active BotonesPago row into _dataSetMarcacion without filtering by booth and
    ''' without checking that the result is valid. A failure stores an alarm and then shows the
    ''' notice.
    ''' </summary>
    Private Sub AperturaMarcaciones()

        Try
            _consulta = "select * from BotonesPago WHERE Activo=1"
            _dataSetMarcacion = New DataSet
            _dataSetMarcacion = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        Catch ex As Exception
            _sesion.descripcion = "Falla AperturaMarcaciones Causa: " & ex.Message
            _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            _datosAviso.Mensaje = "Falla AperturaMarcaciones Causa: " & ex.Message
            lblEstatus.AppendText(_datosAviso.Mensaje & Space(1) & Now() & vbCrLf)
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        End Try


    End Sub
    ''' <summary>
    ''' Runs only while the plate reader is active. The shown plate is kept as UltPlacaLeida before
    ''' the label is cleared, and the grid is rebound to the emptied suggestion list.
    ''' </summary>
    Private Sub LimpiarPlacas()
        Try
            If Me._placas.Activo Then
                Me._camaraPlacas.MueveArchs()
                If Not Me.PlacasSugeridas Is Nothing Then Me.PlacasSugeridas.Clear()
                Me.dgvPlcas.DataSource = Me.PlacasSugeridas
                Me._placas.UltPlacaLeida = Me.lblPlacas.Text
                Me.lblPlacas.Text = ""
                ' The old image is disposed before the reference is dropped, which releases its
                ' resources; PuedoRefrescarPlaca then allows the next plate to be shown.
                If Not Me.PicturePlaca.Image Is Nothing Then Me.PicturePlaca.Image.Dispose()
                Me.PicturePlaca.Image = Nothing
                Me.PuedoRefrescarPlaca = True
            End If
        Catch ex As Exception
            _datosAviso.Espera = 2
            _datosAviso.Mensaje = "Falla Limpia Placas: Causa:" & ex.Message
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        End Try
    End Sub
End Class
