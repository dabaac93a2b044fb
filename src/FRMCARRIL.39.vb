' Validates toll tags and card readings for a lane form and records the outcomes. Reader input
' arrives in ProcesarTelepeaje, which buffers or splits it by line and hands complete readings to
' per-brand validators. EsIdentificadorTLPValido normalizes a card string by its prefix, pulling
' suffixes from ObtenerPosFijo, while ValidarEstatusTagManual and EsSaldoTLPValido look the tag up
' through spToll_Tag and judge its state, type and balance. Results travel through form fields:
' _detectadosTelepeaje receives the tag status, _sesion.descripcion carries the alarm text for
' GuardarDetalleAlarmas, and _pagoID, _nombreResidente and _tarjetaResidente are filled in before
' each GuardarPRE(0) call. Option Compare Text makes comparisons with =, <>, Select Case and InStr
' ignore letter case.
Option Compare Text

Imports Negocio.Entidades.Funciones

Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Drawing.Text
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Negocio
Imports System.Windows.Forms

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

    ''' <summary>
    ''' Checks a hand-entered tag and returns "OK", "NOTOK" or "NoEnLista". The steps run in order:
    ''' server reachability, then list status when ValidarEstatusBase is 1, then the spToll_Tag
    ''' lookup, then the tag's state, type and balance. Each rejection writes its text to
    ''' txtEstatusNFC and the serial log, raises an alarm of type 1 and fills _detectadosTelepeaje
    ''' before returning, so callers can read the reason from that object.
    ''' </summary>
    Private Function ValidarEstatusTagManual(ByVal tagID As String, ByVal tarifaVehiculo As Decimal) As String
        Dim estatus As String = Nothing

        ' An unreachable server ends the check before any database call, and status and balance
        ' are set to 0 so no values from an earlier tag remain.
        If Not ExisteComunicacionConServidor(_sesion.IPTelepeaje) Then
            txtEstatusNFC.Text = "Sin enlace al servidor NOT OK "
            VerLogSerial(txtEstatusNFC.Text)

            _datosAviso.Mensaje = txtEstatusNFC.Text & " " & tagID

            _sesion.descripcion = _datosAviso.Mensaje

            _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

            If (_excepcion IsNot Nothing) Then
                ' lo mas viable por mientras es guardar
            End If
            _detectadosTelepeaje.EstatusTag = 0
            _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
            _detectadosTelepeaje.SaldoTag = 0
            Return "NOTOK"
        End If
        Dim dsEstatus As DataSet
        dsEstatus = New DataSet
        ' The list status check is optional; with ValidarEstatusBase other than 1 the code goes
        ' straight to the tag lookup.
        If _iniLog.ValidarEstatusBase = 1 Then
            dsEstatus = _conexionDatos.ObtenerFuenteDeDatosStore("spToll_Estatus")
            If Not _conexionDatos.EsFuenteDatosValido(dsEstatus) Then
                txtEstatusNFC.Text = "padron no cargado  "
                VerLogSerial(txtEstatusNFC.Text)


                _datosAviso.Mensaje = txtEstatusNFC.Text & " " & tagID

                _sesion.descripcion = _datosAviso.Mensaje

                _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

                If (_excepcion IsNot Nothing) Then
                    ' lo mas viable por mientras es guardar
                End If
                _detectadosTelepeaje.EstatusTag = 0
                _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                _detectadosTelepeaje.SaldoTag = 0

                Return "NOTOK"
            End If
            ' Only the first row of spToll_Estatus is read, and an EstatusID other than 1 is
            ' reported as the list being updated. This branch returns "OK" but sets EstatusTag and
            ' SaldoTag to 0 and skips the tag lookup entirely.
            If dsEstatus.Tables(0).Rows(0).Item("EstatusID") <> 1 Then
                txtEstatusNFC.Text = "Padron en actualizacion "
                VerLogSerial(txtEstatusNFC.Text)
                _datosAviso.Mensaje = txtEstatusNFC.Text & " " & tagID

                _sesion.descripcion = _datosAviso.Mensaje

                _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

                If (_excepcion IsNot Nothing) Then
                    ' lo mas viable por mientras es guardar
                End If
                _detectadosTelepeaje.EstatusTag = 0
                _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                _detectadosTelepeaje.SaldoTag = 0

                Return "OK"

            End If

        End If
        Dim estadoID As Byte = 0
        Dim tipoTag As Byte = 0
        Dim saldoRFID As Decimal = 0.0
        Dim claseID As Integer = 0
        Dim dsTag As DataSet
        dsTag = New DataSet
        ' The tag ID is passed as the stored procedure's parameter. No valid result means the tag
        ' is not in the list, which is reported as "NoEnLista" rather than "NOTOK".
        dsTag = _conexionDatos.ObtenerFuenteDeDatosStore("spToll_Tag", tagID)
        If Not _conexionDatos.EsFuenteDatosValido(dsTag) Then
            txtEstatusNFC.Text = tagID & " NoEnLista."

            VerLogSerial(txtEstatusNFC.Text)

            _datosAviso.Mensaje = txtEstatusNFC.Text

            _sesion.descripcion = _datosAviso.Mensaje

            _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

            If (_excepcion IsNot Nothing) Then
                ' lo mas viable por mientras es guardar
            End If
            _detectadosTelepeaje.EstatusTag = 0
            _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
            _detectadosTelepeaje.SaldoTag = 0
            Return "NoEnLista"
        End If
        ' Every branch inside the loop returns, so only the first row for the tag is judged. The
        ' Return after the loop is reached only when the table has no rows, and it yields Nothing.
        For Each dr As DataRow In dsTag.Tables(0).Rows
            estadoID = CByte(dr.Item("EstadoID"))
            tipoTag = CByte(dr.Item("TipoTag"))
            claseID = CInt(dr.Item("ClaseID"))
            saldoRFID = CDec(dr.Item("Saldo"))

            ' A tag whose EstadoID is not 1 is rejected before its type or balance is looked at,
            ' and the state number is added to the message.
            If estadoID <> 1 Then
                txtEstatusNFC.Text = tagID & " Rechazada, Causa: Estatus no valido " & estadoID
                VerLogSerial(txtEstatusNFC.Text)

                _datosAviso.Mensaje = txtEstatusNFC.Text


                _sesion.descripcion = _datosAviso.Mensaje

                _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

                If (_excepcion IsNot Nothing) Then
                    ' lo mas viable por mientras es guardar
                End If
                _detectadosTelepeaje.EstatusTag = 0
                _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                _detectadosTelepeaje.SaldoTag = 0

                Return "NOTOK"
            End If


            ' TipoTag 0 must cover the fare. With a fare of 35.00, a balance of 35.00 passes
            ' because the test is >=, while 34.99 is rejected. A passing balance still records an
            ' alarm entry carrying both amounts.
            If tipoTag = 0 Then
                'validar saldo del vehiculo
                If saldoRFID >= tarifaVehiculo Then

                    VerLogSerial("SALDO OK")

                    _sesion.descripcion = "saldo:" & CStr(saldoRFID) & " tarifa: " & CStr(tarifaVehiculo) & " OK"

                    _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))
                    If (_excepcion IsNot Nothing) Then
                        ' lo mas viable por mientras es guardar
                    End If
                    'registrarse el vehiculo en la tabla de detectados
                    _detectadosTelepeaje.EstatusTag = 1
                    _detectadosTelepeaje.DescripcionTag = "OK"
                    _detectadosTelepeaje.SaldoTag = saldoRFID
                Else
                    'no hay saldo
                    'se registra alerta y no puede pagarse peaje
                    txtEstatusNFC.Text = tagID & " Saldo insuficiente " & estadoID
                    VerLogSerial(txtEstatusNFC.Text)
                    _sesion.descripcion = txtEstatusNFC.Text

                    _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

                    If (_excepcion IsNot Nothing) Then
                        ' lo mas viable por mientras es guardar
                    End If
                    'registrarse el vehiculo en la tabla de detectados
                    _detectadosTelepeaje.EstatusTag = 0
                    _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                    ' Unlike most rejections, the real balance is kept in SaldoTag instead of 0.
                    _detectadosTelepeaje.SaldoTag = saldoRFID
                    Return "NOTOK"
                End If
            ElseIf tipoTag = 3 Or tipoTag = 4 Then

                ' Types 3 and 4 are refused with the same message as an unknown type. Only the
                ' catch-all branch below adds " No encontrado " to the log line.
                txtEstatusNFC.Text = tagID & " Tipo tag no válido. " & tipoTag
                VerLogSerial(txtEstatusNFC.Text)
                _sesion.descripcion = txtEstatusNFC.Text

                _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

                If (_excepcion IsNot Nothing) Then
                    ' lo mas viable por mientras es guardar
                End If
                'registrarse el vehiculo en la tabla de detectados
                _detectadosTelepeaje.EstatusTag = 0
                _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                _detectadosTelepeaje.SaldoTag = saldoRFID

                Return "NOTOK"

            ElseIf tipoTag = 1 Then

                ' TipoTag 1 is accepted without comparing any balance to the fare. The fields set
                ' here are overwritten with the final "OK" values after the If block.
                VerLogSerial("POST PAGO OK " & tagID)

                'registrarse el vehiculo en la tabla de detectados
                _detectadosTelepeaje.EstatusTag = estadoID
                _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                _detectadosTelepeaje.SaldoTag = saldoRFID
            Else
                txtEstatusNFC.Text = tagID & " Tipo tag no válido. " & tipoTag
                VerLogSerial(txtEstatusNFC.Text & " No encontrado ")
                _sesion.descripcion = txtEstatusNFC.Text

                _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

                If (_excepcion IsNot Nothing) Then
                    ' lo mas viable por mientras es guardar
                End If

                ' Any other type is rejected but keeps EstadoID, which is always 1 at this point,
                ' in EstatusTag.
                _detectadosTelepeaje.EstatusTag = estadoID
                _detectadosTelepeaje.DescripcionTag = txtEstatusNFC.Text
                _detectadosTelepeaje.SaldoTag = saldoRFID
                Return "NOTOK"
            End If
            ' Only accepted tags reach here, so the last valid reading time moves forward only on
            ' success. EstadoID is 1 by now, so EstatusTag ends as 1 for both accepted types.
            _ultimaFechaLecturaValida = Now
            _detectadosTelepeaje.EstatusTag = estadoID
            _detectadosTelepeaje.DescripcionTag = "OK"
            _detectadosTelepeaje.SaldoTag = saldoRFID
            VerLogSerial(tagID & " OK Final ")

            Return "OK"

        Next

        Return estatus
    End Function

    ''' <summary>
    ''' Handles a chunk of raw reader text. Reversible lanes and a shift cut in progress ignore
    ''' input entirely. The echo box is cleared once it passes 5000 characters so it cannot grow
    ''' without bound, and then the chunk is appended. What follows depends on the reader brand in
    ''' _pagoRFID.Marca.
    ''' </summary>
    Public Sub ProcesarTelepeaje(str As String)
        If _sesion.EsReversible Then
            Exit Sub
        End If
        If Hilos.CorteEnCurso Then
            Exit Sub
        End If
        If Me.txtTexto.TextLength > 5000 Then
            Me.txtTexto.Clear()
        End If
        Me.txtTexto.AppendText(str)
        Try
            Dim iIndex As Integer

            ' Brands with empty cases, and unknown brands through Case Else, do nothing here, and
            ' VIAPASS leaves explicitly.
            Select Case _pagoRFID.Marca
                Case "Trasncore"

                Case "TEDISA"

                Case "ACCESSPRO"

                Case "VIAPASS"

                    Exit Sub
                Case "LECTORQR"
                    ' LECTORQR input may arrive split across calls, so characters build up in
                    ' CadenaLeidaSal until a line break and each completed line goes to
                    ' ValidaLectorQR. For example, the chunks "AB" and then "C" followed by CR
                    ' produce one call with "ABC". Text after the last break waits for the next
                    ' chunk.
                    For iIndex = 1 To Len(str)
                        If (Mid(str, iIndex, 1) = vbCr) Or (Mid(str, iIndex, 1) = vbCrLf) Or (Mid(str, iIndex, 1) = vbLf) Then
                            ValidaLectorQR("LECTORQR", CadenaLeidaSal)
                            CadenaLeidaSal = ""
                        Else
                            CadenaLeidaSal += Mid(str, iIndex, 1)
                        End If
                    Next
                    Exit Sub
                Case "GENERICO"
                    Dim arreglo As String() = Nothing

                    ' GENERICO splits each chunk on its own, with no buffering, so a chunk with no
                    ' line break leaves arreglo Nothing and is dropped. CR is tested first, so
                    ' CR-LF text is split on CR and each later piece starts with LF, which Trim
                    ' removes.
                    If (InStr(str, vbCr) > 0) Then
                        arreglo = Split(str, vbCr)
                    ElseIf (InStr(str, vbCrLf) > 0) Then
                        ' With a limit of 1, Split returns the whole string as one element. A
                        ' chunk holding only LF breaks is split into one piece per line.
                        arreglo = Split(str, vbCrLf, 1)
                    ElseIf (InStr(str, vbLf) <> 0) Then
                        arreglo = Split(str, vbLf)
                    End If
                    If arreglo Is Nothing Then
                        Exit Sub
                    End If
                    For i As Integer = 0 To arreglo.GetUpperBound(0)
                        If arreglo(i).ToString() Is Nothing Then
                            Continue For
                        Else
                            ' Pieces shorter than 8 characters after trimming, such as the empty
                            ' piece after a final break, are skipped.
                            If arreglo(i).Trim().Length < 8 Then
                                Continue For
                            End If
                            Dim strQuitarSaltosLinea = QuitarSaltosLinea(arreglo(i).Trim(), "")
                            If strQuitarSaltosLinea.Trim().Length > 1 Then
                                ValidaGENERICO("GENERICO", strQuitarSaltosLinea.Trim())
                            End If
                        End If
                    Next
                Case Else

            End Select
        Catch ex As Exception
            ' On any failure the partial QR buffer is discarded so the next reading starts fresh.
            ' The error goes to a daily file whose name starts with the year, the month and the
            ' day, the last two padded to two digits, so month 3 gives "03".
            Me.CadenaLeidaSal = ""
            Dim logTEXT As New LogTxt()
            Dim fechaLog As Date = Now
            logTEXT.RutaArch = fechaLog.Year.ToString & fechaLog.Month.ToString.PadLeft(2, "0") & fechaLog.Day.ToString.PadLeft(2, "0") & "FallaProcesarTelepeaje.dat"
            logTEXT.Renglon = "Falla PTLP Causa: " & ex.Source & " - " & ex.Message & " " & Now.ToString
            logTEXT.GuardaEnArch()
        End Try


    End Sub
    ''' <summary>
    ''' Returns the PosFijo suffix from the first active row matching the prefix in
    ''' _dataSetPrefijo's first table. It returns an empty string when no row matches or the lookup
    ''' throws, so callers can always append the result.
    ''' </summary>
    Public Function ObtenerPosFijo(ByVal prefijo As String) As String
        Dim tarjeta2 As String = ""
        Try
            Dim dataRows As DataRow() = Nothing
            dataRows = Me._dataSetPrefijo.Tables(0).Select("PreFijo='" & prefijo.Trim() & "' And Activo=True")
            If dataRows.Length > 0 Then
                tarjeta2 = dataRows(0).Item("PosFijo").ToString()
            End If
            Return tarjeta2

        Catch exception As Exception
            Return tarjeta2
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Checks a card string and splits it into an identifier and a card number, both returned
    ''' through ByRef. It returns "OK" on success and otherwise a text giving the reason, which may
    ''' be an exception's message, so callers must compare against "OK". esManual skips removal of
    ''' the customer-number part.
    ''' </summary>
    Public Function EsIdentificadorTLPValido(ByRef identificador As String, ByRef tarjeta As String, Optional esManual As Boolean = False) As String
        'verificar longitud de cadena 
        Dim respuesta As String = "NotOK"
        Try
            If (Len(tarjeta) = 0) Then
                respuesta = "Longitud 0"
                VerLogSerial(respuesta)
                Return respuesta

            End If
            ' Both length rules apply to the raw string, before the customer number is removed or
            ' "#" is added.
            If (Len(tarjeta) < 12) Then
                respuesta = "Longitud:" & tarjeta.Length & " no es válido."
                VerLogSerial(respuesta)
                Return respuesta

            End If


            If _iniLog.RequiereNumeroClinete = 1 And esManual = False Then
                ' Drops the first LongitudNumeroCliente characters. A string shorter than that
                ' makes Substring throw, and the catch returns the exception message.
                tarjeta = tarjeta.Substring(_iniLog.LongitudNumeroCliente, tarjeta.Length - _iniLog.LongitudNumeroCliente)
            End If
            ' Every identifier below starts with "#", so one is added when missing, and under
            ' Option Compare Text "#isoc" matches "#ISOC" as well.
            If Mid(tarjeta, 1, 1) <> "#" Then
                tarjeta = ("#" & tarjeta)
            End If

            identificador = ""
            ' Mid is 1-based, so the first five characters, "#" included, select the card format.
            identificador = Mid(tarjeta, 1, 5)

            Select Case identificador
                Case "#ISOC"
                    'Validar tarjetas isoc ISMEC, ismec ISMER 
                    identificador = ("#" & Mid(tarjeta, 2, 4))
                    ' For "ISOC123456789012345" the string becomes "#ISOC123456789012345",
                    ' identificador stays "#ISOC", and the card becomes the 15 characters from
                    ' position 6, "123456789012345", since up to 19 are kept.
                    tarjeta = Mid(tarjeta, 6, 19)

                Case "#CPFI"
                    'Validar tarjetas caminos y puentes 
                    tarjeta = Mid(tarjeta, 2, 12)
                    ' These formats keep 12 characters after "#" and append the suffix configured
                    ' for their identifier, and an identifier with no configured suffix adds
                    ' nothing.
                    tarjeta = (tarjeta & Me.ObtenerPosFijo(identificador))


                Case "#EPAS"
                    tarjeta = Mid(tarjeta, 2, 12)

                Case "#GECH"
                    tarjeta = Mid(tarjeta, 2, 12)

                Case "#IMDM"
                    tarjeta = Mid(tarjeta, 2, 12)
                    tarjeta = (tarjeta & Me.ObtenerPosFijo(identificador))

                Case "#VPAS"
                    tarjeta = Mid(tarjeta, 2, 12)
                    tarjeta = (tarjeta & Me.ObtenerPosFijo(identificador))
                Case "#OHLM"  ''@19012023 agregado para validar pases Q 
                    tarjeta = Mid(tarjeta, 2, 12)
                Case "#OHLN"  ''@19012023 agregado para validar pases Q 
                    tarjeta = Mid(tarjeta, 2, 12)
                Case "#0030", "#0031", "#0050", "#0053", "#0060", "#0990", "#3002"

                    ' Numeric identifiers keep 11 characters after "#", one fewer than the
                    ' lettered formats.
                    tarjeta = Mid(tarjeta, 2, 11)
                Case "#P002", "#P003", "#P099"
                    If tarjeta.Length = 13 Then
                        'tiene un numero enmedio exmplo #P0-12345678901
                        tarjeta = Mid(tarjeta, 3, 12)

                    Else
                        tarjeta = Mid(tarjeta, 2, 12)
                    End If


                ' Any other five-character prefix ends in a rejection, and the return text shows
                ' which check refused it.
                Case Else
                    Select Case Mid(tarjeta, 1, 4)
                        Case "IMDM", "GECH", "CPFI", "EPAS"
                            tarjeta = Mid(tarjeta, 1, 12)
                            identificador = "#" & Mid(tarjeta, 1, 4)

                        Case Else
                            txtTexto.AppendText("Identificador NOT OK " & Now.ToString("HH:mm:ss"))
                            Return "Not Identificador"

                    End Select
                    Select Case Mid(tarjeta, 1, 2)
                        Case "#P"
                            identificador = "#" & Mid(tarjeta, 2, 1)
                            tarjeta = Mid(tarjeta, 3, 11)
                        Case Else
                            respuesta = "Tag Desconocido."
                            Return respuesta
                    End Select

                    ' A card that reaches this point is logged to LogTLP and still answered with
                    ' "ID NoValido".
                    GuardarLogPagadoPos("ID Invalido" & tarjeta, "LogTLP")
                    respuesta = "ID NoValido"
                    VerLogSerial(respuesta)
                    Return respuesta


            End Select
            respuesta = "OK"
            VerLogSerial(respuesta)

            Return respuesta
        Catch ex As Exception
            respuesta = ex.Message
            VerLogSerial(respuesta)

            Return respuesta
        End Try
    End Function
    ''' <summary>
    ''' Takes the first row from spDetectados_Consulta. If its detection is more than _sesion.TLPDE
    ''' seconds old, it is recorded as expired through GuardarPRE(0) with payment "DE". With TLPDE
    ''' set to 30, a detection 45 seconds old is recorded and one exactly 30 seconds old is not.
    ''' Only one row is handled per call, and errors are shown in txtEstatusNFC.
    ''' </summary>
    Public Sub EliminarDetectadosPRE_TLP_Caducados()
        Try
            Dim dtTLP As New DataTable
            dtTLP = _conexionDatos.ObtenerFuenteDeDatosStoreDT("spDetectados_Consulta", "")

            If Not _conexionDatos.EsFuenteDatosValidoDT(dtTLP) Then
                Exit Sub
            End If
            ' The detection time comes back as text and is parsed with the current culture's date
            ' format.
            Dim fechaDeteccion As DateTime = DateTime.Parse(CStr(dtTLP.Rows(0).Item("FechaDeteccionECT")))

            Dim fechaActual As Date = Now

            Dim contarSegundos As Long = 0

            contarSegundos = DateDiff(DateInterval.Second, fechaDeteccion, fechaActual)
            If contarSegundos > _sesion.TLPDE Then
                _pagoID = "DE"
                _nombreResidente = "Caducados"
                _tarjetaResidente = dtTLP.Rows(0).Item("TagID")

                GuardarPRE(0)
            End If
            ' Clears only this local table, after GuardarPRE has run.
            If (dtTLP IsNot Nothing) Then
                If dtTLP.Rows.Count > 0 Then
                    dtTLP.Rows.Clear()

                End If

            End If

        Catch exception As Exception
            Me.txtEstatusNFC.Text = "Eliminar TLP: " & exception.Message
        End Try

    End Sub
    ''' <summary>
    ''' Records a refused crossing by setting the shared payment fields to "RHZ", "Rechazado" and
    ''' the trimmed tag, then calling GuardarPRE(0). Any error, including one from a Nothing tag, is
    ''' ignored.
    ''' </summary>
    Public Sub GuardarCrucesRechazados(ByVal tagId As String)
        Try
            _pagoID = "RHZ"
            _nombreResidente = "Rechazado"
            _tarjetaResidente = tagId.Trim()

            GuardarPRE(0)
        Catch exception As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Looks the tag up through spToll_Tag and returns its table, with the result in estatus. That
    ''' result is "OK" or "SaldoInsuficiente", "Estatus no válido" when no valid data comes back, an
    ''' exception message on failure, or "NOTOK" for tag types other than 0 and 1. Unlike
    ''' ValidarEstatusTagManual, it does not check EstadoID and raises no alarm for refusals.
    ''' </summary>
    Public Function EsSaldoTLPValido(tarifa As Decimal, ByRef tarjeta As String, ByRef estatus As String) As DataTable
        Dim resultado = "NOTOK"
        estatus = resultado
        Dim dt As New DataTable
        Dim dsTag As New DataSet
        Try


            dsTag = _conexionDatos.ObtenerFuenteDeDatosStore("spToll_Tag", tarjeta)
            If Not _conexionDatos.EsFuenteDatosValido(dsTag) Then

                estatus = "Estatus no válido"
                Return dt
            End If
            dt = dsTag.Tables(0)

            Dim saldo As Decimal = CDec(dsTag.Tables(0).Rows(0).Item("Saldo"))

            ' Only the first row counts. For type 0, a fare of 50 against a balance of 40 gives
            ' "SaldoInsuficiente", and a balance of exactly 50 passes because only a fare above
            ' the balance fails. Type 1 passes with no balance check.
            Select Case CByte(dsTag.Tables(0).Rows(0).Item("TipoTag"))
                Case 0
                    resultado = "OK"
                    If tarifa > saldo Then
                        resultado = "SaldoInsuficiente"
                    End If

                Case 1
                    resultado = "OK"

            End Select
            estatus = resultado
            Return dt
        Catch exception As Exception
            resultado = exception.Message
            estatus = resultado
            ' On failure an alarm is raised. The returned table holds the tag data if it was
            ' fetched before the error and is empty otherwise.
            _sesion.descripcion = "Falla guardar estatus EsSaldoTLPValido Causa: " & estatus
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, CInt(_sesion.TurnoID))

            If (_excepcion IsNot Nothing) Then
                ' lo mas viable por mientras es guardar
            End If
            Return dt

        End Try
    End Function

End Class
