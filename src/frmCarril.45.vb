' Handles a toll lane's serial-port traffic and device alarms. It records rows in TelepeajeDetalle
' and routes two button clicks to reclassification and manual insertion. Strings from the floor
' boards are split into lines: two-character readings go to ObtenerClasificacion, and lines
' starting with '*' or '$' become alarms or are queued in _colaPisoECT and _colaTarjeta. A polling
' routine checks each port's DSR line to mark devices online or offline, and GenerarAlarmasPre
' maps floor codes to EstadoDispositivos updates and alarm records. The shared _sesion.descripcion
' must be set just before each GuardarDetalleAlarmas call, because that call reads it as the alarm
' text.
Option Compare Text

#Region "Imports"

Imports System.IO.Ports
Imports System.Runtime.CompilerServices
Imports CoreEMV
Imports System.Security
Imports Peaje.EMV
Imports WEBWATCH2Lib
Imports System.Net.Sockets
Imports System.Data.Common
Imports Negocio
Imports Negocio.Entidades
Imports System.Security.Cryptography
Imports DllAxis
Imports System.Data.SqlClient
Imports cpIntegracionEMV
Imports System.Threading.Thread
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Imaging

#End Region

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Variables"
    'Variables de funcionalidad

#End Region

#Region "TELEPEAJE"
    ''' <summary>
    ''' Builds an INSERT for TelepeajeDetalle, passing each text value through EscaparTexto and
    ''' writing the enviado byte unquoted as a number. A rejected statement and a thrown exception
    ''' both end up as an alarm with ID 1 whose text carries numEvento and the cause.
    ''' </summary>
    Public Sub GuardarDetalleTLP(ByVal fechaHoraCruce As String, ByVal cadenaEnviada As String, fechaHoraEnvio As String, ByVal enviado As Byte, marca As String, numEvento As String, operadorIAV As String, claseIAV As String, tipoTagIAV As String)
        Try
            Dim exce As Exception
            Dim sentenciaSQL = "Insert Into TelepeajeDetalle (FecHoraCruce, CadenaEnviada, FecHoraEnvio, Enviado, Marca, num_evento, OperadorIAV, ClaseIAV, TipoTagIAV) Values('" & EscaparTexto(fechaHoraCruce) & "','" & EscaparTexto(cadenaEnviada) & "','" & EscaparTexto(fechaHoraEnvio) & "'," & enviado & ",'" & EscaparTexto(marca) & "','" & EscaparTexto(numEvento) & "','" & EscaparTexto(operadorIAV) & "','" & EscaparTexto(claseIAV) & "','" & EscaparTexto(tipoTagIAV) & "')"

            ' Actualizar reports failure by returning an Exception rather than throwing, so a
            ' rejected statement is caught by the Nothing check below, not by the Catch.
            exce = _conexionDatos.Actualizar(sentenciaSQL)
            If exce IsNot Nothing Then
                ' _sesion.descripcion is the text GuardarDetalleAlarmas stores, so it is
                ' overwritten here just before the call and any earlier value is lost.
                _sesion.descripcion = "Falla DetalleTLP: " & numEvento & " Causa: " & exce.Message
                Dim exceAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                If exceAlarma IsNot Nothing Then
                End If
            End If
        Catch ex As Exception
            ' Same alarm path as the returned-exception case, used for failures thrown while
            ' building or running the statement.
            _sesion.descripcion = "Falla DetalleTLP: " & numEvento & " Causa: " & ex.Message
            Dim exceAlarmaCatch As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If exceAlarmaCatch IsNot Nothing Then
            End If
        End Try
    End Sub

#End Region

#Region "Fastpass"
    ''' <summary>
    ''' The button starts a reclassification with False and empty strings for the remaining
    ''' arguments.
    ''' </summary>
    Private Sub btnReclasificacion_Click(sender As Object, e As EventArgs) Handles btnReclasificacion.Click
        Reclasificar(False, String.Empty, String.Empty, String.Empty)
    End Sub
#End Region

    ''' <summary>
    ''' Clicks are ignored while a payment or a temporary count save is in progress, so a second
    ''' insertion cannot start over one still open.
    ''' </summary>
    Private Sub btnManual_Click(sender As Object, e As EventArgs) Handles btnInsertar.Click

        If _pagandoTemporal OrElse _guardaAforoTemporalDE Then
            Return
        End If

        ' Insertion is refused only when the manual-marking and eluded flags are both set; every
        ' other combination inserts a vehicle.
        If _esMarcacionManual And _esEludido Then
            MostrarExcepcion("Marcación Manual no permitida.", 2)

        Else
            ' Default arguments: no accompanying text data and every Boolean option off.
            InsertarVehiculo(False, String.Empty, String.Empty, String.Empty, False, "", False)
        End If

    End Sub

#Region "Alarmas"

    ''' <summary>
    ''' Records a free-text alarm with ID 1 by the same route as the telepeaje failures, setting
    ''' _sesion.descripcion first; every error is swallowed, so callers never see a failure.
    ''' </summary>
    Private Sub GuardarLoRemoto(ByVal descripcion As String)
        Try
            _sesion.descripcion = descripcion
            Dim exce As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If exce IsNot Nothing Then
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces LF first, then CR. With an empty replacement, "A" &amp; vbCrLf &amp; "B" becomes
    ''' "AB"; with " " it becomes "A  B", one space for each removed character.
    ''' </summary>
    Private Function QuitarSaltosLinea(texto As String, caracterReemplazar As String) As String
        Return Replace(Replace(texto, vbLf, caracterReemplazar), vbCr, caracterReemplazar)
    End Function

    ''' <summary>
    ''' Descripcion: Metodo que identifica las señales que llegan al puerto Serial
    ''' </summary>
    ''' <param name="str">Variable con el valor de la cadena recibida del puerto serial</param>
    Public Sub DetectarVehiculo(str As String)
        ' Does nothing for a reversible lane or when no shift is open, so floor signals outside a
        ' shift are neither logged nor classified.
        Try

            If _sesion.EsReversible Then
                Return
            End If

            If Not _sesion.TurnoAbierto Then
                Return
            End If

            Dim i As Integer
            ' The raw input is logged with a "1: " prefix before any parsing, so the LogECT file
            ' keeps the string even if parsing fails later.
            If _iniLog.ActivarLogECT = 1 Then
                GuardarLogPagadoPos("1: " & str & Space(1) & Now.ToString("HH:mm:ss"), "LogECT")
            End If

            'Se agrega datos al Txt de validacion
            TextBox4.AppendText(str & " " & Now.ToString("HH:mm:ss") & vbNewLine)

            If _iniLog.ActivarLogECTR = 1 Then

            End If
            ' GenerarAlarmasPre itself ignores text not starting with '*', so every non-blank
            ' input is handed over and ordinary readings have no effect there.
            If _iniLog.AlarmaECT = 1 Then
                If str.Trim.Length > 0 Then
                    GenerarAlarmasPre(str)
                End If
            End If

            i = 0

            ' Only the BANDA format is parsed. With Option Compare Text the match is
            ' case-insensitive, and any other brand ends the method after logging.
            Dim m As String = _piso.Marca
            Select Case m
                Case "BANDA"
                    Dim array() As String = Nothing

                    ' Splitting on CR first also covers CRLF input: "C5" & vbCrLf & "C2" gives
                    ' "C5" and vbLf & "C2", and the Trim below drops the leading LF. A string with
                    ' no CR or LF leaves array as Nothing, so a reading without a terminator is
                    ' never classified.
                    If InStr(str, Chr(13), CompareMethod.Text) > 0 Then
                        array = Split(str, Chr(13), , CompareMethod.Text)
                    ElseIf InStr(str, Chr(13) & Chr(10), CompareMethod.Text) > 0 Then
                        array = Split(str, vbNewLine, 1, CompareMethod.Text)
                    ElseIf InStr(str, Chr(10), CompareMethod.Text) > 0 Then
                        array = Split(str, Chr(10), , CompareMethod.Text)
                    End If

                    If array Is Nothing Then
                        ' Me.Invoke runs EscucharLecturasPiso on the thread that owns TextBox2,
                        ' which that method writes to.
                        Dim del As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
                        Me.Invoke(del, "Señal Vacio")
                    Else
                        ' A piece is classified only if it still has at least two characters after
                        ' trimming and removing line breaks and does not start with '*'. For
                        ' example, "C5" goes to ObtenerClasificacion, while "*010" and "X" are
                        ' only logged.
                        For i = 0 To array.GetUpperBound(0) Step 1
                            If Not array(i).ToString Is Nothing Then
                                If Not array(i).Trim.Length < 2 Then
                                    Dim sTrimed As String = QuitarSaltosLinea(array(i).Trim, "")
                                    If sTrimed.Trim.Length >= 2 And Mid(sTrimed, 1, 1) <> "*" Then
                                        ObtenerClasificacion(sTrimed)
                                    Else
                                        Dim del As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
                                        Me.Invoke(del, "Elemento < 2 = *")
                                    End If
                                Else
                                    Dim del As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
                                    Me.Invoke(del, "Elemento < 2")
                                End If
                            Else
                                Dim del As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
                                Me.Invoke(del, "Elemento Nulo")
                            End If
                        Next
                    End If
            End Select

        Catch ex As Exception
            ' A failure is reported three ways: to the floor log on the UI thread, to lblEstatus
            ' with the full exception text, and as alarm 1 through GuardarAlarma.
            Dim iniciarDel As New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso)
            Me.Invoke(iniciarDel, "Falla DeteccionVehiculo. Causa: " & ex.Message)
            lblEstatus.AppendText("Falla deteccion vehiculo PRE. Causa: " & ex.ToString & Space(1) & Now & Space(1) & vbNewLine)
            GuardarAlarma(1, "Falla DetectarVehiculo Causa: " & ex.Message, _sesion.UsuarioID)
        End Try
    End Sub

    ''' <summary>
    ''' Diagnostic sink for floor readings, called by DetectarVehiculo with raw pieces and status
    ''' labels. It writes to TextBox2, the LogECT file and the access log, but only when the lane is
    ''' not reversible, a shift is open and _guardarLogPiso equals 1.
    ''' </summary>
    Public Sub EscucharLecturasPiso(str As String)

        Dim txt As String = str

        Try

            If _sesion.EsReversible Then
                Return
            End If

            If Not _sesion.TurnoAbierto Then
                Return
            End If

            If _guardarLogPiso <> 1 Then
                Return
            End If

            ' In VB, comparing a String with = Nothing is also True for an empty string, so both
            ' Nothing and "" become "NULO "; text of only whitespace becomes "VACIO ".
            If txt = Nothing Then
                txt = "NULO "
            ElseIf String.IsNullOrEmpty(txt) Then
                txt = "VACIO "
            ElseIf Not (txt.Trim.Length > 0) Then
                txt = "VACIO "
            End If

            ' The reported length is that of the substituted text, so an empty reading shows
            ' "Long: 5" for "NULO ".
            TextBox2.AppendText(Now.ToString("HH:mm:ss") & " Rec: " & txt & " Long: " & txt.Length & vbNewLine)
            GuardarLogPagadoPos(Now.ToString("yyyy-MM-dd HH:mm:ss") & "  Recibe: " & txt.ToString & " Longitud: " & txt.Length, "LogECT")
            GuardarLogAccess("SeñalECT", String.Empty, txt)
        Catch ex As Exception
            ' Logging failures are written only locally; unlike DetectarVehiculo, no alarm is
            ' raised.
            TextBox2.AppendText("Falla Piso: " & ex.Message & " " & Now.ToString("HH:mm:ss") & vbNewLine)
            GuardarLogPagadoPos("Falla: " & ex.Message & Space(1) & Now.ToString("HH:mm:ss"), "LogECT")
        End Try

    End Sub

    ''' <summary>
    ''' Descripcion: Metodo que identifica las señales que llegan al puerto Serial
    ''' </summary>
    ''' <param name="str">Variable con el valor de la cadena recibida del puerto serial</param>
    Public Sub DetectarVehiculoEAP(str As String)
        ' Variant for the _pisoEAP board. Unlike DetectarVehiculo, it does not require an open
        ' shift, sends alarm text to DetectarAlarmaPiso for queueing instead of GenerarAlarmasPre,
        ' and drops short or '*' pieces without logging them.
        Try

            If _sesion.EsReversible Then
                Return
            End If

            Dim i As Integer

            If _iniLog.ActivarLogECT = 1 Then
                GuardarLogPagadoPos("1: " & str & Space(1) & Now.ToString("HH:mm:ss"), "LogECT")
            End If

            'Se agrega datos al Txt de validacion
            TextBox4.AppendText(str & " " & Now.ToString("HH:mm:ss") & vbNewLine)

            If _iniLog.ActivarLogECTR = 1 Then

            End If
            If _iniLog.AlarmaEAP = 1 Then
                If str.Trim.Length > 0 Then
                    DetectarAlarmaPiso(str)
                End If
            End If

            ' TextBox5 gets the raw string with no newline appended, so consecutive readings run
            ' together on one line.
            TextBox5.AppendText(str & "  " & Now.ToString("HH:mm:ss"))

            i = 0

            Dim m As String = _pisoEAP.Marca
            Select Case m
                Case "BANDA"
                    Dim array() As String = Nothing

                    ' Same CR-first splitting as DetectarVehiculo; input with no CR or LF only
                    ' produces a VerLogSerial message.
                    If InStr(str, Chr(13), CompareMethod.Text) > 0 Then
                        array = Split(str, Chr(13), , CompareMethod.Text)
                    ElseIf InStr(str, Chr(13) & Chr(10), CompareMethod.Text) > 0 Then
                        array = Split(str, vbNewLine, 1, CompareMethod.Text)
                    ElseIf InStr(str, Chr(10), CompareMethod.Text) > 0 Then
                        array = Split(str, Chr(10), , CompareMethod.Text)
                    End If
                    If array Is Nothing Then
                        VerLogSerial("Matriz vacio Sin Enter.")
                    Else

                        For i = 0 To array.GetUpperBound(0) Step 1
                            If Not array(i).ToString Is Nothing Then
                                If Not array(i).Trim.Length < 2 Then
                                    Dim sTrimed As String = QuitarSaltosLinea(array(i).Trim, "")
                                    ' Pieces that pass the two-character, no-'*' test go to the
                                    ' same ObtenerClasificacion used for the main floor board.
                                    If sTrimed.Trim.Length >= 2 And Mid(sTrimed, 1, 1) <> "*" Then
                                        ObtenerClasificacion(sTrimed)
                                    End If

                                End If

                            End If
                        Next
                    End If
            End Select


        Catch ex As Exception
            ' Only lblEstatus records the failure here; no alarm is saved.
            lblEstatus.AppendText("Falla deteccion vehiculo PRE. Causa: " & ex.ToString & Space(1) & Now & Space(1) & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Descripcion: Metodo que identifica las las alarmas mandadas por el Piso.
    ''' </summary>
    ''' <param name="str">Alarmas mandadas por el piso</param>
    Private Sub DetectarAlarmaPiso(str As String)
        ' Collects '*' alarm lines into _colaPisoECT for processing elsewhere; input of only
        ' whitespace is ignored.
        Try
            If str.Trim.Length > 0 Then
                If Strings.Left("*", 1) = "*" Then
                    Dim i As Integer
                    Dim array() As String = Nothing

                    If InStr(str, Chr(13), CompareMethod.Text) > 0 Then
                        array = Split(str, Chr(13), , CompareMethod.Text)
                    ElseIf InStr(str, Chr(13) & Chr(10), CompareMethod.Text) > 0 Then
                        array = Split(str, vbNewLine, 1, CompareMethod.Text)
                    ElseIf InStr(str, Chr(10), CompareMethod.Text) > 0 Then
                        array = Split(str, Chr(10), , CompareMethod.Text)
                    End If

                    ' An unsplit string is queued only if it starts with '*' and has more than two
                    ' characters, so "*010" is queued but "*0" is not. Split pieces need only the
                    ' leading '*'.
                    If array Is Nothing Then
                        If Strings.Left(str, 1) = "*" And str.Length > 2 Then
                            _colaPisoECT.Enqueue(str)
                        End If
                    Else
                        For i = 0 To array.GetUpperBound(0) Step 1
                            If Strings.Left(array(i).ToString, 1) = "*" Then
                                _colaPisoECT.Enqueue(array(i).ToString)

                            End If
                        Next
                    End If

                End If

            End If
        Catch ex As Exception
            lblEstatus.AppendText("Falla deteccion alarma piso. Causa: " & ex.ToString & Space(1) & Now & Space(1) & vbNewLine)
        End Try
    End Sub

    Private Sub DetectarAlarmaTarjeta(str As String)
        ' Mirrors DetectarAlarmaPiso for '$'-prefixed lines, which go into _colaTarjeta. An
        ' unsplit string must also be longer than two characters.
        Try
            If str.Trim.Length > 0 Then
                If Strings.Left("$", 1) = "$" Then
                    Dim i As Integer
                    Dim array() As String = Nothing

                    If InStr(str, Chr(13), CompareMethod.Text) > 0 Then
                        array = Split(str, Chr(13), , CompareMethod.Text)
                    ElseIf InStr(str, Chr(13) & Chr(10), CompareMethod.Text) > 0 Then
                        array = Split(str, vbNewLine, 1, CompareMethod.Text)
                    ElseIf InStr(str, Chr(10), CompareMethod.Text) > 0 Then
                        array = Split(str, Chr(10), , CompareMethod.Text)
                    End If
                    If array Is Nothing Then
                        If Strings.Left(str, 1) = "$" AndAlso str.Length > 2 Then
                            _colaTarjeta.Enqueue(str)
                        End If
                    Else
                        For i = 0 To array.GetUpperBound(0) Step 1
                            If Strings.Left(array(i).ToString, 1) = "$" Then
                                _colaTarjeta.Enqueue(array(i).ToString)
                            End If


                        Next
                    End If

                End If

            End If
        Catch ex As Exception
            lblEstatus.AppendText("Falla deteccion alarma piso. Causa: " & ex.ToString & Space(1) & Now & Space(1) & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Descripcion: Metodo que identifica las desconexiones de los dispositivos
    ''' </summary>
    Private Sub DetectarDesconexionDispositivos()
        ' Polls four serial ports and treats the DSR line as a presence test: a device counts as
        ' connected only when its port is open and DsrHolding is True. _estaDispositivos keeps the
        ' last state, so the OK status row is written only on a change to connected, while the
        ' NOTOK row is written on every poll that finds a device absent.
        Try

            PuertoImpresora.DtrEnable = True
            PtoTarjeta.DtrEnable = True
            PuertoPiso.DtrEnable = True
            _serialTelePeaje.DtrEnable = True
            ' The printer is checked only when EnviarAlarmaImpresora is 1; otherwise its icon and
            ' status row stay unchanged.
            If _iniLog.EnviarAlarmaImpresora = 1 Then
                If PuertoImpresora.IsOpen AndAlso PuertoImpresora.DsrHolding = True Then
                    If _estaDispositivos.Impresora = False Then
                        ' Image.FromFile resolves this relative path against the working
                        ' directory. The online icon is loaded only on the change to connected;
                        ' the offline icon is set on every failed poll.
                        PictureImpresora.Image = Image.FromFile("../../Resources/ImpresoraActiva.png")
                        ActualizarEstatusDispositivosDirectoDirecto(59, 12, "OK", "Impresora en Linea")
                        _estaDispositivos.Impresora = True
                    End If
                Else
                    CambiarImagen(PictureImpresora, "../../Resources/ImpresoraInactiva.png")
                    ActualizarEstatusDispositivosDirectoDirecto(60, 12, "NOTOK", "Impresora fuera de Linea")
                    _estaDispositivos.Impresora = False
                End If
            End If

            ' The relay-board state is shown by toggling two PictureBoxes rather than swapping one
            ' image, and this check runs without any ini flag.
            If PtoTarjeta.IsOpen AndAlso PtoTarjeta.DsrHolding = True Then
                PictureTarjetaApagado.Visible = False
                PictureTarjetaActivo.Visible = True
                If _estaDispositivos.TarjetaRelevadores = False Then
                    ActualizarEstatusDispositivosDirectoDirecto(50, 9, "OK", "OnLine Tarjera de Relevadores")
                    _estaDispositivos.TarjetaRelevadores = True
                End If
            Else
                PictureTarjetaActivo.Visible = False
                PictureTarjetaApagado.Visible = True
                ActualizarEstatusDispositivosDirectoDirecto(58, 9, "NOTOK", "Desconexion de Tarjeta de Relevadores")
                _estaDispositivos.TarjetaRelevadores = False
            End If

            If PuertoPiso.IsOpen AndAlso PuertoPiso.DsrHolding = True Then
                PicturePisoApagado.Visible = False
                PicturePisoActivo.Visible = True
                If _estaDispositivos.Piso = False Then
                    ' The first two arguments match the alarm and device IDs that
                    ' GenerarAlarmasPre writes for the same event: 33 and 1 for the floor board
                    ' online, and 61/62 with 17 for the antenna below.
                    ActualizarEstatusDispositivosDirectoDirecto(33, 1, "OK", "OnLine Tarjeta de Piso")
                    _estaDispositivos.Piso = True
                End If
            Else
                PicturePisoApagado.Visible = True
                PicturePisoActivo.Visible = False
                ActualizarEstatusDispositivosDirectoDirecto(57, 1, "NOTOK", "Desconexion de Tarjeta de Piso")
                _estaDispositivos.Piso = False
            End If

            ' Antenna checks run only when EnviarTelepeaje is 1. Antena is set True on every
            ' connected poll, outside the change check, but the OK row is still written only when
            ' it was False.
            If _iniLog.EnviarTelepeaje = 1 Then
                If _serialTelePeaje.IsOpen AndAlso _serialTelePeaje.DsrHolding = True Then
                    CambiarImagen(PictureTelepeaje, "../../Resources/TELEPEAJEActivo.png")
                    If _estaDispositivos.Antena = False Then
                        ActualizarEstatusDispositivosDirectoDirecto(61, 17, "OK", "Antena conectada")
                    End If
                    _estaDispositivos.Antena = True
                Else
                    PictureTelepeaje.Image = Image.FromFile("../../Resources/TELEPEAJEInactivo.png")
                    ActualizarEstatusDispositivosDirectoDirecto(62, 17, "NOTOK", "Antena desconectada")
                    _estaDispositivos.Antena = False
                End If
            End If


        Catch ex As Exception
            ' Any failure, such as a missing icon file, is shown in txtEstatusNFC, and the
            ' remaining checks in this poll are skipped.
            txtEstatusNFC.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Descripcion: Metodo que genera alarmas para el PRE y evento de Alarmas de clases
    ''' </summary>
    ''' <param name="valor">Tipo de dato String que representa el valor de la alarma(MAX 4 caracteres) enviada por el sistema.</param>
    Private Sub GenerarAlarmasPre(valor As String)
        Dim Sentencia As String = ""
        Dim Contador As Integer
        Dim c As Integer
        ' The timestamp is taken once on entry and written as text to EstadoDispositivos.Fecha.
        Dim FechaStr As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim blnHayAlerta As Boolean = False
        Dim alarmaID As Integer = 0
        Dim dispositivoID As Integer = 0
        Dim estatusAlerta As String = "OK"

        Try
            If String.IsNullOrEmpty(valor) Then
                Return
            End If

            ' Only strings whose first character is '*' are alarm frames; anything else, such as a
            ' classification reading, leaves without effect.
            If Strings.Left(valor, 1) = "*" Then

                ' Line breaks are removed before matching, so "*010" & vbCrLf still matches Case
                ' "*010"; the Trim in the Select also removes surrounding spaces.
                Dim valorSinSaltoLinea As String = QuitarSaltosLinea(valor, String.Empty)

                ' Every '*' frame is written to the access log, including unknown codes that raise
                ' no alert.
                GuardarLogAccess("SeñalECT", String.Empty, valorSinSaltoLinea)

                ' Every code ending in 0 except "*000" is NOTOK, and every code ending in 1 is OK;
                ' for example, "*030" is a disconnected curtain and "*031" a reconnected one. Each
                ' case sets the alarm ID, the EstadoDispositivos row ID, the description and the
                ' status.
                Select Case valorSinSaltoLinea.Trim
                    Case "*000"
                        blnHayAlerta = True
                        alarmaID = 33
                        dispositivoID = 1
                        _sesion.descripcion = "OnLine Tarjeta de Piso"
                        estatusAlerta = "OK"
                        PicturePisoActivo.Visible = True
                        PicturePisoApagado.Visible = False
                        ' "*000" refreshes _ultimaLecturaPiso here and again in the common block
                        ' below; the other codes update it only there.
                        _ultimaLecturaPiso = Now

                    Case "*010"
                        blnHayAlerta = True
                        alarmaID = 34
                        dispositivoID = 2
                        _sesion.descripcion = "Loop desconectado"
                        estatusAlerta = "NOTOK"
                        lblAlarmaLoop.BackColor = Color.Red

                    Case "*011"
                        blnHayAlerta = True
                        alarmaID = 35
                        dispositivoID = 2
                        _sesion.descripcion = "Loop Conectado"
                        estatusAlerta = "OK"
                        lblAlarmaLoop.BackColor = Color.Green

                    Case "*020"
                        blnHayAlerta = True
                        alarmaID = 36
                        dispositivoID = 18
                        _sesion.descripcion = "Loop Obstruido"
                        estatusAlerta = "NOTOK"
                        lblAlarmaLoop.BackColor = Color.Red

                    Case "*021"
                        blnHayAlerta = True
                        alarmaID = 37
                        dispositivoID = 18
                        _sesion.descripcion = "Loop Liberado"
                        estatusAlerta = "OK"
                        lblAlarmaLoop.BackColor = Color.Green

                    Case "*030"
                        blnHayAlerta = True
                        alarmaID = 38
                        dispositivoID = 3
                        _sesion.descripcion = "Cortina Desconectada"
                        estatusAlerta = "NOTOK"
                        ' Curtain codes *030 to *041 all write row 3 and the same label, so a
                        ' connect frame after an obstruction shows green even if no release frame
                        ' arrived.
                        lblAlarmaCortina.BackColor = Color.Red

                    Case "*031"
                        blnHayAlerta = True
                        alarmaID = 39
                        dispositivoID = 3
                        _sesion.descripcion = "Cortina Conectada"
                        estatusAlerta = "OK"
                        lblAlarmaCortina.BackColor = Color.Green

                    Case "*040"
                        alarmaID = 40
                        blnHayAlerta = True
                        dispositivoID = 3
                        _sesion.descripcion = "Cortina Obstruida"
                        estatusAlerta = "NOTOK"
                        lblAlarmaCortina.BackColor = Color.Red

                    Case "*041"
                        blnHayAlerta = True
                        alarmaID = 41
                        dispositivoID = 3
                        _sesion.descripcion = "Cortina Liberada"
                        estatusAlerta = "OK"
                        lblAlarmaCortina.BackColor = Color.Green

                    ' Energy codes use alarm IDs 63 and 64, outside the 33–49 range used by the
                    ' other floor codes.
                    Case "*050"
                        blnHayAlerta = True
                        alarmaID = 63
                        dispositivoID = 4
                        _sesion.descripcion = "Perdida de Energía"
                        estatusAlerta = "NOTOK"
                        lblAlarmaEnergia.BackColor = Color.Red

                    Case "*051"
                        blnHayAlerta = True
                        alarmaID = 64
                        dispositivoID = 4
                        _sesion.descripcion = "Energia Reestablecida"
                        estatusAlerta = "OK"
                        lblAlarmaEnergia.BackColor = Color.Green

                    ' Alarms 7 to 9 only update the database and the alarm log; no on-screen
                    ' indicator changes for them.
                    Case "*070"
                        blnHayAlerta = True
                        alarmaID = 44
                        dispositivoID = 6
                        _sesion.descripcion = "Alarma 7 ON"
                        estatusAlerta = "NOTOK"

                    Case "*071"
                        blnHayAlerta = True
                        alarmaID = 45
                        dispositivoID = 6
                        _sesion.descripcion = "Alarma 7 OFF"
                        estatusAlerta = "OK"

                    Case "*080"
                        blnHayAlerta = True
                        alarmaID = 46
                        dispositivoID = 7
                        _sesion.descripcion = "Alarma 8 ON"
                        estatusAlerta = "NOTOK"

                    Case "*081"
                        blnHayAlerta = True
                        alarmaID = 47
                        dispositivoID = 7
                        _sesion.descripcion = "Alarma 8 OFF"
                        estatusAlerta = "OK"

                    Case "*090"
                        blnHayAlerta = True
                        alarmaID = 48
                        dispositivoID = 8
                        _sesion.descripcion = "Alarma 9 ON"
                        estatusAlerta = "NOTOK"

                    Case "*091"
                        blnHayAlerta = True
                        alarmaID = 49
                        dispositivoID = 8
                        _sesion.descripcion = "Alarma 9 OFF"
                        estatusAlerta = "OK"
                    Case "*060"
                        blnHayAlerta = True
                        alarmaID = 62
                        dispositivoID = 17
                        _sesion.descripcion = "Antena desconectada"
                        estatusAlerta = "NOTOK"
                        ' These set the same icon and row 17 that DetectarDesconexionDispositivos
                        ' sets from the DSR poll, so whichever runs last decides the picture.
                        PictureTelepeaje.Image = Image.FromFile("../../Resources/TELEPEAJEInactivo.png")
                    Case "*061"
                        blnHayAlerta = True
                        alarmaID = 61
                        dispositivoID = 17
                        _sesion.descripcion = "Antena conectada"
                        estatusAlerta = "OK"
                        PictureTelepeaje.Image = Image.FromFile("../../Resources/TELEPEAJEActivo.png")
                End Select

                ' Unknown '*' codes leave blnHayAlerta False and skip this block. For "*010" it
                ' writes Estatus='NOTOK', AlarmaID=34 and the entry time to the EstadoDispositivos
                ' row with ID 2, then logs alarm 34 as "Loop desconectado".
                If blnHayAlerta Then
                    _ultimaLecturaPiso = Now
                    Sentencia = "Update EstadoDispositivos SET Estatus='" & estatusAlerta & "', AlarmaID=" & alarmaID & ",Fecha='" & FechaStr & "' where ID=" & dispositivoID
                    ' An update failure is shown only in lblEstatus and does not stop the alarm
                    ' record below.
                    Dim exce As Exception = _conexionDatos.Actualizar(Sentencia)
                    If exce IsNot Nothing Then
                        lblEstatus.AppendText("Falla actualizacion estado dispositivo " & dispositivoID & ". Causa: " & exce.Message & Space(1) & Now & Space(1) & vbNewLine)
                    End If
                    ' The result goes into the form-level _excepcion field, overwriting whatever
                    ' an earlier call left there.
                    _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, alarmaID, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    If _excepcion IsNot Nothing Then
                    End If
                    ' This echo uses only minutes and seconds, unlike the HH:mm:ss stamps
                    ' DetectarVehiculo writes to the same box.
                    TextBox4.AppendText("P " & valor.ToString & " " & Now.ToString("mm:ss") & vbNewLine)
                End If
            End If

        Catch ex As Exception
            ' Errors, including a failed icon load in the antenna cases, are reported only in
            ' lblEstatus. If the exception happens inside the Select, no database row is written
            ' for that frame.
            lblEstatus.AppendText("Falla generacion alarma PRE. Causa: " & ex.Message & Space(1) & Now & Space(1) & vbNewLine)
        End Try
    End Sub
#End Region

End Class
