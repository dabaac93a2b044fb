' Manages the lane's electronic toll reader: opening or closing its serial or network link from
' the booth's `Dispositivo` row, checking a tag's balance on the toll server, parsing frames from
' a TEDISA reader, and discarding queued tag reads. `AperturaTelepeaje` fills the shared
' `_pagoRFID` settings, sets its `InferiorActivo` flag and opens `_serialTelePeaje`.
' `ValidaTEDISA` and `EnviaPtoPagoElec5` then use that port, so frames can only be answered after
' a successful open. `Option Compare Text` makes every string `=` and `Select Case` here
' case-insensitive, so a brand stored as "tedisa" still matches "TEDISA".
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Threading
Imports Negocio
Imports Negocio.Entidades
Imports System.Data.OleDb
Imports System.Speech.Synthesis
Imports AxWEBWATCH2Lib
Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
#End Region

#Region "Metodos"
    ''' <summary>
    ''' When `Abrir` is False and the reader is active, the port is closed or only logged per brand,
    ''' and the method returns. In every other case it falls through, reloads the device settings
    ''' and tries to open again. That includes `Abrir` False with the reader inactive, and an
    ''' unrecognised brand, whose `Case Else` only clears `InferiorActivo` first.
    ''' </summary>
    Private Sub AperturaTelepeaje(ByVal Abrir As Boolean)
        If Not Abrir And _pagoRFID.InferiorActivo Then
            Select Case _pagoRFID.Marca
                Case "Transcore"
                    If _serialTelePeaje.IsOpen Then _serialTelePeaje.Close()
                    lblEstatus.AppendText("Antena Transcore: " & _serialTelePeaje.PortName & " cerrado a las " & Now.ToString() & vbCr & vbCrLf)
                    Exit Sub
                Case "TEDISA"
                    If _serialTelePeaje.IsOpen Then _serialTelePeaje.Close()
                    lblEstatus.AppendText("Puerto TEDISA: " & _serialTelePeaje.PortName & " cerrado a las " & Now.ToString() & vbCr & vbCrLf)
                    Exit Sub
                Case "GENERICO"
                    ' Inside this branch `InferiorActivo` is already True, so the condition is
                    ' simply "either IP is set". Network readers are only logged as disconnected
                    ' here; no socket is touched.
                    If (Not String.IsNullOrEmpty(_pagoRFID.IPInterna)) Or ((Not String.IsNullOrEmpty(_pagoRFID.IPExterna)) And _pagoRFID.InferiorActivo) Then
                        lblEstatus.AppendText("IP telepeaje desconectado cerrado a las: " & Now.ToString() & vbCr & vbCrLf)
                    Else
                        If _serialTelePeaje.IsOpen Then _serialTelePeaje.Close()
                        lblEstatus.AppendText("Com Telepeaje " & _serialTelePeaje.PortName & " cerrado a las " & Now.ToString() & vbCr & vbCrLf)
                    End If
                    Exit Sub
                Case Else
                    _pagoRFID.InferiorActivo = False
            End Select
        End If

        ' Only one active `TELEPEAJE` device per booth is read; with no valid row the reader is
        ' marked inactive and nothing is opened.
        _consulta = "select top 1 * from Dispositivo where CasetaID=" & _sesion.CasetaID & " And Dispositivo='TELEPEAJE' And Activo=1"
        _dataSet = New DataSet
        _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
            lblEstatus.AppendText("No está activa la antena o controlador de Telepeaje. " & Now & Space(1) & vbCrLf)
            _pagoRFID.InferiorActivo = False
            Exit Sub
        Else
            ' Because of `top 1` this loop runs at most once, copying the stored device settings
            ' into `_pagoRFID` for the brand switch below and for later reads.
            For Each _dataRow As DataRow In _dataSet.Tables(0).Rows
                _pagoRFID.DispositivoID = _dataRow("DispositivoID")
                _pagoRFID.Dispositivo = _dataRow("Dispositivo")
                _pagoRFID.SubMarca = _dataRow("SubMarca")
                _pagoRFID.Marca = _dataRow("Marca")
                _pagoRFID.Activo = _dataRow("Activo")
                _pagoRFID.IPInterna = _dataRow("IPInterna")
                _pagoRFID.IPExterna = _dataRow("IPExterna")
                _pagoRFID.TCP = _dataRow("TCP")
                _pagoRFID.SerialSuperior = _dataRow("SerialSuperior")
                _pagoRFID.SerialInferior = _dataRow("SerialInferior")
                _pagoRFID.Velocidad = _dataRow("Velocidad")
                _pagoRFID.Catalogo = _dataRow("Catalogo")
                _pagoRFID.ClaveID = _dataRow("ClaveID")
                _pagoRFID.Password = _dataRow("Password")
            Next


            ' The inactive picture is set first and replaced by the active one only after a serial
            ' port opens successfully, so every failure path leaves the inactive image showing.
            PictureTelepeaje.Image = Image.FromFile("../../Resources/TELEPEAJEInactivo.png")
            Select Case _pagoRFID.Marca.Trim.TrimEnd.TrimStart
                Case "Transcore"
                    _pagoRFID.InferiorActivo = False

                    Try
                        ' Transcore converts `Velocidad` through its string form to an `Integer`
                        ' baud rate; like the other brands it opens COMn at 8 data bits, no parity
                        ' and one stop bit, n being `SerialInferior`.
                        _serialTelePeaje = My.Computer.Ports.OpenSerialPort(("COM" & _pagoRFID.SerialInferior), CType(_pagoRFID.Velocidad.ToString, Integer), Parity.None, 8, StopBits.One)
                        lblEstatus.AppendText("Puerto Transcore: " & _serialTelePeaje.PortName & " abierto a las " & Now.ToString() & vbCr & vbCrLf)
                        _serialTelePeaje.DiscardInBuffer()
                        _serialTelePeaje.DiscardOutBuffer()
                        _pagoRFID.InferiorActivo = True
                    Catch ex As Exception
                        ' Unlike the other brands, a Transcore open failure is only logged, with
                        ' no alarm row written.
                        lblEstatus.AppendText("Falla al aperturar telepeaje: " & _pagoRFID.Marca & Space(1) & Now & Space(1) & vbCrLf)
                        Exit Sub
                    End Try

                    PictureTelepeaje.Image = Image.FromFile("../../Resources/TELEPEAJEActivo.png")
                Case "TEDISA"
                    _pagoRFID.InferiorActivo = False

                    Try
                        _serialTelePeaje = My.Computer.Ports.OpenSerialPort(("COM" & _pagoRFID.SerialInferior), _pagoRFID.Velocidad, Parity.None, 8, StopBits.One)
                        lblEstatus.AppendText("Puerto Telpeaje: " & _serialTelePeaje.PortName & " abierto a las " & Now.ToString() & vbCr & vbCrLf)
                        _serialTelePeaje.DiscardInBuffer()
                        _serialTelePeaje.DiscardOutBuffer()
                        _pagoRFID.InferiorActivo = True
                    Catch ex As Exception
                        lblEstatus.AppendText("Falla al aperturar telepeaje: " & _pagoRFID.Marca & Space(1) & Now & Space(1) & vbCrLf)
                        _sesion.descripcion = "Falla al aperturar telepeaje: " & _pagoRFID.Marca
                        ' Records alarm type 1 for the lane and shift; the result of saving the
                        ' alarm is not acted on.
                        Dim _excepcion1 As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion1 IsNot Nothing Then
                        End If
                        Exit Sub
                    End Try

                    PictureTelepeaje.Image = Image.FromFile("../../Resources/TELEPEAJEActivo.png")
                Case "GENERICO"
                    _pagoRFID.InferiorActivo = False

                    Try
                        ' A network link is used when either IP is filled in. The IP is taken only
                        ' when exactly one is set: internal set and external blank uses the
                        ' internal one, and the reverse uses the external one. When both are set,
                        ' `_ipTel` stays empty when passed to `ConectarTelepeaje`.
                        If Not String.IsNullOrEmpty(_pagoRFID.IPInterna) Or Not String.IsNullOrEmpty(_pagoRFID.IPExterna) Then
                            Dim _ipTel As String = ""
                            If Not String.IsNullOrEmpty(_pagoRFID.IPInterna.Trim()) And String.IsNullOrEmpty(_pagoRFID.IPExterna.Trim()) Then
                                _ipTel = _pagoRFID.IPInterna.Trim()
                            End If
                            If String.IsNullOrEmpty(_pagoRFID.IPInterna.Trim()) And Not String.IsNullOrEmpty(_pagoRFID.IPExterna.Trim()) Then
                                _ipTel = _pagoRFID.IPExterna.Trim()
                            End If
                            ' On success the method exits at once, so the network path skips the
                            ' active image, the serial buffer setup, the heartbeat stamp and the
                            ' `_filaAntena` lookup at the end.
                            Dim _excepcion1 As Exception = ConectarTelepeaje(_ipTel, _pagoRFID.TCP.Trim())
                            If _excepcion1 IsNot Nothing Then
                                lblEstatus.AppendText(_excepcion1.ToString & vbCr & vbCrLf)
                                Exit Sub
                            Else
                                _pagoRFID.InferiorActivo = True
                                Exit Sub
                            End If
                        Else
                            ' With no IP configured, the generic reader falls back to the COM
                            ' port, like TEDISA but without clearing the buffers here; the shared
                            ' block after the `Select` does that.
                            _serialTelePeaje = My.Computer.Ports.OpenSerialPort(("COM" & _pagoRFID.SerialInferior), _pagoRFID.Velocidad, Parity.None, 8, StopBits.One)
                            lblEstatus.AppendText("Puerto Telpeaje: " & _serialTelePeaje.PortName & " abierto a las " & Now.ToString() & vbCr & vbCrLf)
                            _pagoRFID.InferiorActivo = True

                            PictureTelepeaje.Image = Image.FromFile("../../Resources/TELEPEAJEActivo.png")
                        End If
                    Catch ex As Exception
                        lblEstatus.AppendText("Falla al aperturar telepeaje: " & _pagoRFID.Marca & Space(1) & Now & Space(1) & vbCrLf)
                        _sesion.descripcion = "Falla al aperturar telepeaje: " & _pagoRFID.Marca
                        Dim _excepcion1 As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion1 IsNot Nothing Then
                        End If
                        Exit Sub
                    End Try

                    ' This heartbeat stamp is reached only after a successful serial open, because
                    ' both the network path and the `Catch` exit before it.
                    UltLatidoPE5 = Now
                Case "CHINAPRO"
                    _pagoRFID.InferiorActivo = False

                    Try
                        ' `CHINAPRO` follows the same IP-or-serial choice as `GENERICO`, including
                        ' the empty IP when both addresses are set.
                        If Not String.IsNullOrEmpty(_pagoRFID.IPInterna) Or Not String.IsNullOrEmpty(_pagoRFID.IPExterna) Then
                            Dim _ipTel As String = ""
                            If Not String.IsNullOrEmpty(_pagoRFID.IPInterna.Trim()) And String.IsNullOrEmpty(_pagoRFID.IPExterna.Trim()) Then
                                _ipTel = _pagoRFID.IPInterna.Trim()
                            End If
                            If String.IsNullOrEmpty(_pagoRFID.IPInterna.Trim()) And Not String.IsNullOrEmpty(_pagoRFID.IPExterna.Trim()) Then
                                _ipTel = _pagoRFID.IPExterna.Trim()
                            End If
                            Dim _excepcion1 As Exception = ConectarTelepeaje(_ipTel, _pagoRFID.TCP.Trim())
                            If _excepcion1 IsNot Nothing Then
                                lblEstatus.AppendText(_excepcion1.ToString & vbCr & vbCrLf)
                                Exit Sub
                            Else
                                _pagoRFID.InferiorActivo = True
                                Exit Sub
                            End If
                        Else
                            _serialTelePeaje = My.Computer.Ports.OpenSerialPort(("COM" & _pagoRFID.SerialInferior), _pagoRFID.Velocidad, Parity.None, 8, StopBits.One)
                            lblEstatus.AppendText("Puerto Telpeaje: " & _serialTelePeaje.PortName & " abierto a las " & Now.ToString() & vbCr & vbCrLf)
                            _pagoRFID.InferiorActivo = True

                            PictureTelepeaje.Image = Image.FromFile("../../Resources/TELEPEAJEActivo.png")
                        End If
                    Catch ex As Exception
                        lblEstatus.AppendText("Falla al aperturar telepeaje: " & _pagoRFID.Marca & Space(1) & Now & Space(1) & vbCrLf)
                        _sesion.descripcion = "Falla al aperturar telepeaje: " & _pagoRFID.Marca
                        Dim _excepcion1 As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                        If _excepcion1 IsNot Nothing Then
                        End If
                        Exit Sub
                    End Try

                    UltLatidoPE5 = Now

            End Select
            ' `Integer.Parse` throws if either serial field is not numeric. Buffers are cleared
            ' and 500 ms read/write timeouts are set only when a port is actually open.
            If (Integer.Parse(_pagoRFID.SerialInferior) > 0 Or Integer.Parse(_pagoRFID.SerialSuperior) > 0) AndAlso _serialTelePeaje IsNot Nothing AndAlso _serialTelePeaje.IsOpen Then
                _serialTelePeaje.DiscardInBuffer()
                _serialTelePeaje.DiscardOutBuffer()
                _serialTelePeaje.WriteTimeout = 500
                _serialTelePeaje.ReadTimeout = 500
            End If
            ' Keeps the antenna catalogue rows for this brand in `_filaAntena` for later
            ' processing of reads.
            _filaAntena = _dataSetAntena.Tables(0).Select("MarcaAntena='" & _pagoRFID.Marca & "'")
        End If
    End Sub
    ''' <summary>
    ''' Returns False when the tag is not found, the server is unreachable (`SqlException`, which
    ''' also updates the tag label) or the connection stays closed. For type 1 tags, `saldoTag` is
    ''' filled and the result is True only when the balance covers `tarifaVehiculo`: balance 45 with
    ''' fare 50 gives False, balance 50 gives True. Any other type returns True without touching
    ''' `saldoTag`. Exceptions other than `SqlException` propagate after the `Finally` closes the
    ''' connection.
    ''' </summary>
    Public Function EsSalgoTLPValido(ByVal numeroTag As String, ByRef tarifaVehiculo As Decimal, ByRef saldoTag As Decimal) As Boolean
        ' Se define un objeto SqlConnection


        Dim selectSQL As String, selectSQL1 As String


        ' The server comes from `_sesion.IPTelepeaje` and the rest of the settings from the
        ' "Telepeaje" connection string; the 2-second timeout keeps the lane from stalling when
        ' the server is down.
        Dim sqlconex As SqlConnection = New SqlConnection
        Try

            ' Se define una cadena de conexión con el origen de datos
            sqlconex.ConnectionString = "Server=" & _sesion.IPTelepeaje & ";" & System.Configuration.ConfigurationManager.ConnectionStrings("Telepeaje").ConnectionString & ";Connection Timeout=2"

            ' Abre la conexión
            sqlconex.Open()

            'si la conexion esta cerrada
            If sqlconex.State = ConnectionState.Closed Then
                'rompe la ejecución actual del rutina
                Return False
            End If

            selectSQL = "SELECT TOP 1 * FROM Tarjetas with(INDEX(IX_tarjetas)) WHERE n_tarjeta = @numeroTag"
            ' Se define un obejto SqlCommand con el comando select
            Dim comando = New SqlCommand(selectSQL, sqlconex)
            ' A `Nothing` tag number is sent as an empty string, which matches no card and yields
            ' False.
            comando.Parameters.AddWithValue("@numeroTag", If(numeroTag, String.Empty))

            ' Se define un adaptador de datos
            Dim adaptador = New SqlDataAdapter
            adaptador.SelectCommand = comando

            ' Se crea un dataset
            Dim ds = New DataSet

            ' Se ejecuta el comando select
            adaptador.Fill(ds)


            If ds.Tables(0).Rows.Count > 0 Then
                ' Only type 1 cards are balance-checked; the comparison relies on late-bound
                ' conversion of the column value.
                If ds.Tables(0).Rows(0).Item("type") = 1 Then
                    Dim EstatusCuenta As String = String.Empty

                    saldoTag = ds.Tables(0).Rows(0).Item("saldo")
                    If saldoTag < tarifaVehiculo Then
                        If sqlconex.State = ConnectionState.Open Then
                            sqlconex.Close()
                        End If
                        Return False
                    End If
                    sqlconex.Close()
                    Return True
                Else
                    Return True
                End If
                Return True
            Else
                Return False
            End If

        Catch sqlex As SqlException

            lblEstatusTag.Text = "Servidor TLP no disponible."
            Return False
        Finally

            ' Si no se requiere utilizar más la conexión, se cierra la conexión
            If sqlconex.State = ConnectionState.Open Then
                sqlconex.Close()
            End If
        End Try
    End Function


    'Esta sub rutina valida el comportamiento de la antena Tedisa
    Public Sub ValidaTEDISA(ByVal peMarcaAntena As String, ByVal Lectura As String)
        Dim EtiquetaValidaPE5 As String = ""
        Dim HintAuxCod As String = ""
        Dim HintAuxMsg As String = ""
        Dim HintAuxLen As String = ""
        Dim HintAuxChk As String = ""
        Dim HintAuxTyp As String = ""
        Dim HintAuxAtt As String = ""

        Dim EtiquetaBosch As String = ""

        ' Frames are told apart only by length: one character, 30 characters or 5 characters. Any
        ' other length is ignored.
        Select Case Len(Lectura)
            Case 1
                ' `Chr(6)` is the ASCII ACK. The reader's acknowledgement marks one pending
                ' `TelepeajeDetalle` row of the antenna's brand as sent, with the current time.
                If Lectura = Chr(6) Then
                    _consulta = "Select Top 1 * from TelepeajeDetalle where Marca='" & _antena.MarcaAntena & "' And Enviado=0"
                    ' This local `_dataSet` hides the form's field of the same name, so the form's
                    ' shared dataset is left untouched.
                    Dim _dataSet As New DataSet
                    _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                    If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                        Exit Sub
                    Else
                        ' The update marks whatever pending row comes first, not necessarily the
                        ' row just read; failures are recorded as an alarm and processing
                        ' continues.
                        For Each _dataRow As DataRow In _dataSet.Tables(0).Rows
                            ' The update marks a single pending row of this brand as sent. Top 1
                            ' limits the loop to a single pass.
                            _consulta = "Update Top (1) TelepeajeDetalle Set Enviado=1,FechaHoraEnvio='" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "' where Marca='" & _antena.MarcaAntena & "' And Enviado=0"
                            _excepcion = _conexionDatos.Actualizar(_consulta)
                            If _excepcion IsNot Nothing Then
                                _sesion.descripcion = "Falla actualiza envia seria TLP. Causa: " & _excepcion.Message
                                Dim _excepcion1 As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                If _excepcion1 IsNot Nothing Then
                                End If
                            End If
                        Next

                    End If
                End If
            Case 30
                ' A 30-character frame carries 28 data characters plus a 2-digit hex checksum in
                ' positions 29–30. It must equal `EsCadenaValido` of the first 28 characters;
                ' otherwise no ACK is sent and the read is dropped.
                HintAuxChk = Mid(Lectura, 29, 2)

                Dim TextValidos As String = Mid(Lectura, 1, 28)

                If EsCadenaValido(Mid(Lectura, 1, 28)) = HintAuxChk Then
                    ' The ACK is sent before the catalogue lookup, so a valid frame is
                    ' acknowledged even when no `#0000` TEDISA row exists and the read is then
                    ' discarded.
                    EnviaPtoPagoElec5(Chr(6))
                    Dim EtqTedisa() As DataRow, strNoEtq As String
                    strNoEtq = ""

                    EtqTedisa = _dataSetAntena.Tables(0).Select("Identificador = '#0000' AND MarcaAntena = 'TEDISA'")
                    If EtqTedisa.Length = 0 Then
                        Exit Sub
                    Else
                        ColaLecturas("#0000", Lectura, EtqTedisa(0))
                    End If
                End If

            ' A 5-character frame of STX plus "3001" is answered with a different STX…ETX reply
            ' depending on whether the shift is open, and refreshes the reader heartbeat. The
            ' "4006" frame is matched but needs no action.
            Case 5
                Select Case Lectura
                    Case Chr(2) & "3001"
                        If _sesion.TurnoAbierto Then
                            EnviaPtoPagoElec5(Chr(2) & "4204" & Chr(3))
                        Else
                            EnviaPtoPagoElec5(Chr(2) & "4107" & Chr(3))
                        End If
                        UltLatidoPE5 = Now()
                    Case Chr(2) & "4006"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The delete picture acts on the same queued read that `EliminarTag` selects.
    ''' </summary>
    Private Sub PictureDeleteTel_Click(sender As Object, e As EventArgs) Handles PictureDeleteTel.Click
        EliminarTag()
    End Sub

    ''' <summary>
    ''' Only the first valid read is affected: the oldest by `FecHoraLect`, or, when `OperacionID`
    ''' is 2, the one with the lowest `Prioridad` then oldest. With `OperacionID` 4 the read is just
    ''' made invalid; otherwise it is flagged `borrar` for removal. An empty queue changes nothing,
    ''' and errors are only logged.
    ''' </summary>
    Public Sub EliminarTag()
        Dim LecturaRenglonValido As DataRow = Nothing
        Try
            Dim _CadSort As String = ""
            If (_sesion.OperacionID = 2) Then
                _CadSort = "Prioridad, FecHoraLect"
            Else
                _CadSort = "FecHoraLect"
            End If
            Dim _filatlp() As DataRow = LecturaTLP.Select("valida = True", _CadSort)

            If _filatlp.Length > 0 Then
                If (_sesion.OperacionID = 4) Then
                    _filatlp(0)("valida") = False
                Else
                    _filatlp(0)("borrar") = True
                End If
            End If
        Catch ex As Exception
            lblEstatus.AppendText("TLP: Falla al eliminar tag Causa: " & ex.Message & Space(1) & Now & vbCrLf)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the tag in `PadronTelepeaje`, doubling single quotes so the ID stays a literal. A
    ''' listed tag becomes a valid class A1, type 1 read with zero prior balance and status 128. An
    ''' unlisted one is invalidated, flagged for deletion and shown as "NoEstaEnLista". Both cases
    ''' copy `n_tarjeta` into `Desencriptado`, and the row is changed in place.
    ''' </summary>
    Private Sub EsTagProChina(ByRef reng As DataRow)
        '*************************************************************
        'Validar que no sea un Tag ProHcina, IAVE o evaluar si es TDI
        '*************************************************************
        Dim lcResult As Boolean

        _consulta = "select * from PadronTelepeaje where TagID='" & reng("TagID").ToString().Trim.Replace("'", "''") & "'"

        GuardarLogPagadoPos("Consulta Tag: " & reng("TagID") & " " & Now(), "LogTKZ")

        lcResult = False
        _dataSet = New DataSet
        _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
            reng("ClaseAutorizada") = "A1"
            reng("SaldoAnt") = 0
            reng("valida") = True
            reng("Desencriptado") = reng("n_tarjeta")
            reng("TipoTag") = 1
            reng("OperadorTLP") = "" 'hasta que pueda darle privilegios a Publico para que consulte la vista ObtieneEmisor no podremos usarla directamente.
            reng("Estatus_IdIAV") = 128
        Else
            reng("borrar") = True
            reng("valida") = False
            reng("Desencriptado") = reng("n_tarjeta")
            ShowAns("NoEstaEnLista")
        End If
    End Sub

    ''' <summary>
    ''' `UltMsgError` records when the message appeared, so other code can time how long it stays on
    ''' screen.
    ''' </summary>
    Private Sub ShowAns(ByVal Respuesta As String)
        lblmsjTelepeaje.Text = Respuesta
        UltMsgError = Now
    End Sub

    ''' <summary>
    ''' `Trim` removes only whitespace, so control characters such as STX, ETX and ACK reach the
    ''' reader intact. An empty string or a closed port sends nothing and logs that instead.
    ''' </summary>
    Private Sub EnviaPtoPagoElec5(ByVal peSalida As String)
        If peSalida.Length > 0 AndAlso _serialTelePeaje.IsOpen Then
            txtTexto.AppendText(peSalida.Trim)
            _serialTelePeaje.Write(peSalida.Trim)
        Else
            txtTexto.AppendText("Nada ha sido enviado" & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Computes the reader's checksum by XOR-ing the character codes and formatting the result as
    ''' two uppercase hex digits, padding with a leading zero. For example, "AB" gives &amp;H41 Xor
    ''' &amp;H42 = &amp;H03, returned as "03". An empty string gives "00".
    ''' </summary>
    Private Function EsCadenaValido(ByVal dato As String) As String
        Dim result As String
        If Len(dato) > 0 Then
            Dim chkSum As Byte = 0
            Dim n As Integer
            For n = 1 To Len(dato)
                chkSum = chkSum Xor Asc(Mid$(dato, n, 1))
            Next n

            result = Strings.Right("00" & Hex(chkSum), 2)
        Else
            result = "00"
        End If

        Return result
    End Function

#End Region


End Class
