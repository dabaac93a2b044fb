' Turns raw toll-tag and QR reads into a provider prefix plus card number and hands valid ones to
' ColaLecturas, and checks a card row against the remote toll database to decide whether it may
' pay. ValidaViaPass and ValidaLectorQR parse the same way, while ValidaGENERICO first checks the
' identifier, the configured antenna and whether the tag paid within the last _sesion.TLPCruce
' minutes. ValidaTarjTORLEVAN reports its result mainly by writing the "valida", "Desencriptado"
' and TLP columns of the row it is given. Option Compare Text makes every string "=" and Select
' Case below case-insensitive, so "#isoc" matches "#ISOC".
Option Compare Text

Imports Negocio
Imports System.Data.SqlClient
Imports Negocio.Entidades
Imports System.Threading

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads shorter than 12 characters are dropped without a log entry; anything longer is logged
    ''' raw before parsing, and the antenna argument is not used, since the first row of AntMarcacs
    ''' is queued instead.
    ''' </summary>
    Private Sub ValidaViaPass(peMarcaAntena As String, Tarjeta As String)
        Try
            If Len(Tarjeta) = 0 Then
                Exit Sub
            End If
            If Len(Tarjeta) < 12 Then
                Exit Sub
            End If
            GuardarLogPagadoPos(Tarjeta, "LogTLP")
            ' A "#" is added when missing, so "CPFI12345678" and "#CPFI12345678" parse the same
            ' way.
            If Mid(Tarjeta, 1, 1) <> "#" Then
                Tarjeta = "#" & Tarjeta
            End If
            Dim telepeaje As String = ""
            ' The five-character prefix picks the provider, e.g. "#CPFI12345678" gives telepeaje
            ' "#CPFI" and Tarjeta "CPFI12345678" (characters 2 to 13, prefix letters kept).
            telepeaje = Mid(Tarjeta, 1, 5)

            Dim renglones() As DataRow = Nothing
            Select Case telepeaje
                ' ISOC numbers drop the prefix and keep up to 19 characters starting at position
                ' 6.
                Case "#ISOC"
                    telepeaje = "#" & Mid(Tarjeta, 2, 4)
                    Tarjeta = Mid(Tarjeta, 6, 19)
                Case "#CPFI"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#EPAS"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#GECH"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#IMDM"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#VPAS"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#OHLM"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#P002", "#P003", "#P099"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                ' By this point Tarjeta always starts with "#", so it cannot start with one of the
                ' bare four-letter prefixes tested here.
                Case Else
                    Dim T As String = Mid(Tarjeta, 1, 4)
                    Select Case T
                        Case "IMDM", "GECH", "CPFI", "EPAS"
                            Tarjeta = Mid(Tarjeta, 1, 12)
                            telepeaje = "#" & Mid(Tarjeta, 1, 4)
                        Case Else
                    End Select
                    ' In this branch a read either exits silently (no "#P" start) or is logged and
                    ' shown as an invalid identifier; nothing from here reaches ColaLecturas.
                    Select Case Mid(Tarjeta, 1, 2)
                        Case "#P"
                            telepeaje = "#" & Mid(Tarjeta, 2, 1)
                            Tarjeta = Mid(Tarjeta, 3, 11)
                        Case Else
                            Exit Sub
                    End Select
                    GuardarLogPagadoPos("Rechazado por Identificador no valido " & Tarjeta, "LogTLP")
                    ShowAns("IdentificadorNoValido")
                    Exit Sub
            End Select
            ' Only reads with a recognised prefix get here; ColaLecturas receives the provider
            ' prefix, the trimmed number and the first antenna row.
            ColaLecturas(telepeaje, Tarjeta, AntMarcacs.Rows(0))
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Parses and queues exactly like ValidaViaPass, with the same prefixes, trimming and rejection
    ''' messages.
    ''' </summary>
    Private Sub ValidaLectorQR(peMarcaAntena As String, Tarjeta As String)
        Try
            If Len(Tarjeta) = 0 Then
                Exit Sub
            End If
            If Len(Tarjeta) < 12 Then
                Exit Sub
            End If
            GuardarLogPagadoPos(Tarjeta, "LogTLP")
            If Mid(Tarjeta, 1, 1) <> "#" Then
                Tarjeta = "#" & Tarjeta
            End If
            Dim telepeaje As String = ""
            telepeaje = Mid(Tarjeta, 1, 5)

            Dim renglones() As DataRow = Nothing
            Select Case telepeaje
                Case "#ISOC"
                    telepeaje = "#" & Mid(Tarjeta, 2, 4)
                    Tarjeta = Mid(Tarjeta, 6, 19)
                Case "#CPFI"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#EPAS"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#GECH"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#IMDM"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#VPAS"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#OHLM"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#P002", "#P003", "#P099"
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case Else
                    Dim T As String = Mid(Tarjeta, 1, 4)
                    Select Case T
                        Case "IMDM", "GECH", "CPFI", "EPAS"
                            Tarjeta = Mid(Tarjeta, 1, 12)
                            telepeaje = "#" & Mid(Tarjeta, 1, 4)
                        Case Else
                    End Select
                    Select Case Mid(Tarjeta, 1, 2)
                        Case "#P"
                            telepeaje = "#" & Mid(Tarjeta, 2, 1)
                            Tarjeta = Mid(Tarjeta, 3, 11)
                        Case Else
                            Exit Sub
                    End Select
                    GuardarLogPagadoPos("Rechazado por Identificador no valido " & Tarjeta, "LogTLP")
                    ShowAns("IdentificadorNoValido")
                    Exit Sub
            End Select
            ColaLecturas(telepeaje, Tarjeta, AntMarcacs.Rows(0))
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each entry gets the current time as HH:mm:ss and its own line.
    ''' </summary>
    Public Sub VerLogSerial(texto As String)
        txtTexto.AppendText(texto & " " & Now.ToString("HH:mm:ss") & vbCrLf)
    End Sub

    ''' <summary>
    ''' Stops at the first failed check (empty tag, invalid identifier, no antenna row, repeated
    ''' payment) and leaves its reason on a label; only a read passing all of them is queued.
    ''' </summary>
    Public Sub ValidaGENERICO(marcaAntena As String, tagID As String)
        Try
            _estatus = "NOTOK"
            Dim identificadorTelepeaje As String = ""
            If String.IsNullOrEmpty(tagID) Then
                lblmsjTelepeaje.Text = _estatus
                VerLogSerial("Tag vacio: " & _estatus)
                Exit Sub
            End If
            ' identificadorTelepeaje is forwarded to ColaLecturas as it stands after this call,
            ' and any status other than "OK" rejects the read.
            _estatus = EsIdentificadorTLPValido(identificadorTelepeaje, tagID, False)
            If _estatus <> "OK" Then
                lblmsjTelepeaje.Text = _estatus
                _msj = "Invalido"
                VerLogSerial(_estatus)
                Exit Sub
            End If
            If _filaAntena Is Nothing Then
                lblmsjTelepeaje.Text = "Antena no configurado."
                Exit Sub
            End If
            If _filaAntena.Count = 0 Then
                lblmsjTelepeaje.Text = "Antena no configurado."
                Exit Sub
            End If

            ' The same tag is not queued again while its last Aforo record is younger than
            ' _sesion.TLPCruce minutes.
            If EsPagoRepetido(tagID) Then
                txtEstatusNFC.Text = "Repetido en menos de " & _sesion.TLPCruce & " mnts."
                Exit Sub
            End If
            ColaLecturas(identificadorTelepeaje, tagID, _filaAntena(0))
        Catch ex As Exception
            lblEstatusTag.Text = "Lectura Tag: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the newest Aforo row for the tag is recent enough; no row, an invalid
    ''' result or any error returns False, so a failed lookup never blocks a read.
    ''' </summary>
    Private Function EsPagoRepetido(tagID As String) As Boolean
        Try
            Dim pos As Integer = 0
            Dim cant As Integer = 0
            ' A tag ending in ".." is cut at its first dot, e.g. "ABC123.." becomes "ABC123".
            If Strings.Right(tagID.Trim, 2) = ".." Then
                pos = tagID.IndexOf(".")
                tagID = tagID.Substring(0, pos)
            End If
            Dim Segundos As Long = 0
            Dim ultPago As DateTime
            ' Single quotes are doubled so a tag containing "'" stays inside the string literal;
            ' the highest Consecutivo is treated as the latest payment.
            Dim Cmd As String = "select  Top 1 * From Aforo where NumeroTarjeta='" & tagID.Replace("'", "''") & "' order by Consecutivo desc;"
            Dim ds As DataSet = New DataSet
            ds = _conexionDatos.ObtenerFuenteDeDatos(Cmd)
            If _conexionDatos.EsFuenteDatosValido(ds) = False Then
                Return False
            End If
            ultPago = ds.Tables(0).Rows(0).Item("Fecha")
            ' Despite its name, Segundos holds minutes: DateDiff counts minute boundaries crossed,
            ' so 10:00 to 10:04 gives 4, which with TLPCruce = 5 counts as repeated.
            Segundos = DateDiff(DateInterval.Minute, ultPago, Now)
            If Segundos < _sesion.TLPCruce Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False with a message when no network is available or the ping fails, and False
    ''' silently if the ping throws; on one named machine both checks are skipped.
    ''' </summary>
    Private Function ExisteComunicacionConServidor(ip As String) As Boolean
        Try
            If My.Computer.Name = "EQUIPO-PRUEBAS.example" Then Return True

            If My.Computer.Network.IsAvailable = False Then
                ShowAns("Servidor Telepeaje Fuera de Linea")
                Return False
            End If
            If My.Computer.Network.Ping(ip.Trim) = False Then
                ShowAns("Servidor Telepeaje Fuera de Linea")
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decides whether the card in reng may pay, writing the outcome to reng("valida"). The return
    ''' is "OK" in every case except a fare error ("FallaTarifa"), so callers must read "valida",
    ''' not the string.
    ''' </summary>
    Private Function ValidaTarjTORLEVAN(ByRef reng As DataRow) As String
        Dim conexionTelepeaje As New SqlConnection
        Dim conectado As Boolean = True

        If _sesion.IPTelepeaje <> "" Then
            ' The server address comes from the session and the rest of the connection string from
            ' the "Telepeaje" entry, with a 2-second timeout so an unreachable server fails
            ' quickly.
            conexionTelepeaje.ConnectionString = "Server=" & _sesion.IPTelepeaje & ";" & System.Configuration.ConfigurationManager.ConnectionStrings("Telepeaje").ConnectionString & ";Connection Timeout=2"
            Try
                ' Throwing here routes a failed reachability check into the same "sin enlace BD"
                ' handling as a failed Open.
                If ExisteComunicacionConServidor(_sesion.IPTelepeaje) = False Then
                    Throw New Exception("SinRed")
                End If
                conexionTelepeaje.Open()

            Catch ex As Exception
                lblEstatusTag.Text = "sin enlace BD"
                conectado = False
                ShowAns(lblEstatusTag.Text)
            End Try
        Else
            conectado = False
            ShowAns("SinServidorTelepeaje")
        End If
        ' Without a connection the card is only marked invalid when Desencriptado is still empty;
        ' otherwise the row is left untouched.
        If conectado Then
            Dim consultatelepeaje As New SqlCommand("SELECT TOP 1 * FROM EstatusBase", conexionTelepeaje)
            Dim adaptertele As New SqlDataAdapter
            adaptertele.SelectCommand = consultatelepeaje
            Dim dataset2 As New DataSet
            adaptertele.Fill(dataset2)
            ' An empty EstatusBase table or a "Busy" status means the card list cannot be trusted,
            ' so the card is rejected but "OK" is still returned.
            If dataset2.Tables(0).Rows.Count = 0 Then
                reng("valida") = False
                reng("Desencriptado") = reng("n_tarjeta")
                lblEstatusTag.Text = "Lista vacia."
                conexionTelepeaje.Close()
                Return "OK"
            Else
                If dataset2.Tables(0).Rows(0).Item("EstatusAct") = "Busy" Then
                    reng("valida") = False
                    reng("Desencriptado") = reng("n_tarjeta")
                    lblEstatusTag.Text = "cargando padron"
                    ShowAns(lblEstatusTag.Text)
                    conexionTelepeaje.Close()
                    Return "OK"
                End If
            End If
            Dim nomreporte As String = String.Empty
            Dim numtarj As String = reng("n_tarjeta")
            ' The card number is passed as a parameter, and the index hint asks SQL Server to use
            ' IX_tarjetas for the lookup.
            Dim cmdtelepeaje3 As New SqlCommand("SELECT TOP 1 * FROM Tarjetas with(INDEX(IX_tarjetas)) WHERE n_tarjeta = @n_tarjeta", conexionTelepeaje)
            cmdtelepeaje3.Parameters.AddWithValue("@n_tarjeta", reng("n_tarjeta"))
            Dim adapter2 As New SqlDataAdapter
            adapter2.SelectCommand = cmdtelepeaje3
            Dim ds As New DataSet
            adapter2.Fill(ds)
            ' A card missing from Tarjetas is rejected and its Desencriptado column is left
            ' unchanged.
            If ds.Tables(0).Rows.Count = 0 Then
                reng("valida") = False
                GuardarLogPagadoPos(reng("n_tarjeta") & " No esta en Lista", "LogTLP")
                ShowAns(reng("n_tarjeta") & " No en Lista")
            Else
                ' Only estatus 1 can pass; any other value is logged and shown with the status
                ' prefixed to "NoValido".
                If ds.Tables(0).Rows(0).Item("estatus") <> 1 Then
                    Dim est As String = ds.Tables(0).Rows(0).Item("estatus")
                    reng("valida") = False
                    GuardarLogPagadoPos(reng("n_tarjeta") & " Estatus:" & est & " No valido.", "LogTLP")
                    ShowAns(est & "NoValido")
                Else
                    ' Type 1 cards need enough balance for this crossing; types 3 and 4 are
                    ' refused, and every other type is accepted without a balance check.
                    If ds.Tables(0).Rows(0).Item("type") = 1 Then
                        Dim ClaseVehiculo As String = String.Empty
                        Dim nuevoMonto As Integer = 0
                        Dim claseidVehiculo As Integer = 0
                        Try
                            ' A null class stays 0, which ObtenerClaseVehiculo maps to an empty
                            ' class code.
                            If Not IsDBNull(ds.Tables(0).Rows(0).Item("clase")) Then
                                claseidVehiculo = ds.Tables(0).Rows(0).Item("clase")
                            End If
                            ' In "PRE" mode a non-empty class shown in lblVehiculoPRE takes
                            ' priority over the class stored with the card.
                            If _sesion.Aforo = "PRE" Then
                                Dim Valor As String = lblVehiculoPRE.Text
                                If Not String.IsNullOrEmpty(Valor) Then
                                    ClaseVehiculo = Valor
                                Else
                                    ClaseVehiculo = ObtenerClaseVehiculo(claseidVehiculo)
                                End If
                            Else
                                ClaseVehiculo = ObtenerClaseVehiculo(claseidVehiculo)
                            End If

                            _tarifa = New Tarifa
                            _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, ClaseVehiculo, "IAV", _dataSetTarifa, "")
                            ' The amount due is vehicle fare plus extra-axle charge, e.g. 85 + 0 =
                            ' 85 requires a saldo of at least 85.
                            nuevoMonto = _tarifa.ImporteVehiculo + _tarifa.ImporteEjesEE
                        Catch ex1 As Exception
                            reng("valida") = False
                            lblEstatusTag.Text = "No se pudo obtener la tarifa del telepeaje."
                            nomreporte = (Now & Space(3) & numtarj & " Rechazada, Causa: " & ex1.Message)
                            GuardarLogPagadoPos(nomreporte, "LogTLP")
                            ShowAns("Tarifa no valida")
                            conexionTelepeaje.Close()
                            ' This is the only path that returns something other than "OK"; the
                            ' connection is closed first.
                            Return "FallaTarifa"
                        End Try
                        ' Equal balance is enough, e.g. saldo 85 against 85 is accepted.
                        If ds.Tables(0).Rows(0).Item("saldo") >= nuevoMonto Then
                            reng("valida") = True
                        Else
                            reng("valida") = False
                            lblEstatusTag.Text = "Rechazada, Causa: saldo insuficiente."
                            nomreporte = (Now & Space(3) & numtarj & " Rechazada, Causa: saldo insuficiente. " & ds.Tables(0).Rows(0).Item("saldo"))
                            GuardarLogPagadoPos(nomreporte, "LogTLP")
                            ShowAns("SaldoInsuficiente.")
                        End If
                    ElseIf ds.Tables(0).Rows(0).Item("type") = 3 Or ds.Tables(0).Rows(0).Item("type") = 4 Then
                        reng("valida") = False
                        lblEstatusTag.Text = "Rechazada, Causa: tipo tag no válido."
                        nomreporte = (Now & Space(3) & numtarj & " Rechazada, Causa: tipo tag no válido. " & ds.Tables(0).Rows(0).Item("type"))
                        GuardarLogPagadoPos(nomreporte, "LogTLP")
                        ShowAns(ds.Tables(0).Rows(0).Item("type") & " TipoNoValido")
                    Else
                        reng("valida") = True
                    End If
                End If
                ' Reached for every card found in Tarjetas, whether accepted or not.
                reng("Desencriptado") = reng("n_tarjeta")
                Try
                    ' A DBNull field is not Nothing, so nulls are copied as DBNull rather than
                    ' replaced by the defaults; any error while copying is ignored.
                    reng("OperadorTLP") = IIf(ds.Tables(0).Rows(0).Item("Operador") Is Nothing, "0", ds.Tables(0).Rows(0).Item("Operador"))
                    reng("TipoTLP") = IIf(ds.Tables(0).Rows(0).Item("type") Is Nothing, 0, ds.Tables(0).Rows(0).Item("type"))
                    reng("CategoriaTLP") = IIf(ds.Tables(0).Rows(0).Item("clase") Is Nothing, "0", ds.Tables(0).Rows(0).Item("clase"))
                    reng("EstatusTLP") = IIf(ds.Tables(0).Rows(0).Item("estatus") Is Nothing, 0, ds.Tables(0).Rows(0).Item("estatus"))
                Catch ex As Exception
                End Try

            End If
        ElseIf reng("Desencriptado") = "" Then
            ' With no connection and no Desencriptado value, the raw card number is used and the
            ' card is rejected.
            reng("valida") = False
            reng("Desencriptado") = reng("n_tarjeta")
        End If
        conexionTelepeaje.Close()
        Return "OK"
    End Function

    ''' <summary>
    ''' Maps the numeric class stored with a card to the class code used for fares; ids 2 and 5 both
    ''' give "T01A", and any id outside 1–16, including 0, gives an empty string.
    ''' </summary>
    Private Function ObtenerClaseVehiculo(id As Integer) As String
        Dim resp As String = String.Empty
        Select Case id
            Case 1 : resp = "T01M"
            Case 2 : resp = "T01A"
            Case 3 : resp = "T01L01A"
            Case 4 : resp = "T01L02A"
            Case 5 : resp = "T01A"
            Case 6 : resp = "T02C"
            Case 7 : resp = "T03C"
            Case 8 : resp = "T04C"
            Case 9 : resp = "T05C"
            Case 10 : resp = "T06C"
            Case 11 : resp = "T07C"
            Case 12 : resp = "T08C"
            Case 13 : resp = "T09C"
            Case 14 : resp = "T02B"
            Case 15 : resp = "T03B"
            Case 16 : resp = "T04B"
        End Select
        Return resp
    End Function

End Class
