' Reads an NFC tag from the lane reader and, if every check passes, charges one resident crossing
' and updates the tag's counters. The reader is driven through TagsRsp calls whose nonzero return
' means failure: an inventory attempt is tried first, and if it fails, a second mode with request
' and anticollision returns the serial bytes that become the tag number. That number then passes a
' fixed chain of checks against the selected vehicle, the database and recent crossings; any
' failing check writes a status, calls sonido(5) and jumps to salir. Results are kept in
' form-level fields shared with other members of frmCarril, and _consultaTag switches the method
' to showing a lookup dialog instead of charging. Option Compare Text makes the string = and <>
' tests in this file case-insensitive, so a label ending in "a" matches "A".
Option Compare Text

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    Private Sub LeerTag()
        Try
            '---------------------------------------------------NFC----------------------------
            Dim port As Integer
            Dim error_code As Object
            Dim i_sn_len As Byte

            Dim i_sn(200) As Byte
            Dim ptr(200) As Byte
            Dim i_Tipo As Short
            Dim numeroTag As String

            ' Stays False until the tag has passed the database checks; it is set True only around
            ' the payment step further down.
            _lecturaAutomatico = False
            ' A nonzero result from the first mode setup stops the read here and only swaps the
            ' indicator image.
            port = TagsRsp.rf_init_type(0, &H31)
            If port <> 0 Then
                ' The image path is built from the current working directory, so the png files
                ' must be found there at run time.
                _ruta = Environment.CurrentDirectory & "\nfcI.png"
                PictureNFC.Load(_ruta)
            Else 'NFC leyendo la tarjeta
                Dim i As Integer
                ' ptr(0) passes the start of the 201-byte buffer; a zero result takes the
                ' inventory branch, and any other result falls through to the second reader mode.
                port = TagsRsp.ISO15693_Inventory(0, ptr(0), error_code)
                If port = 0 Then
                    Dim sn_temp As String
                    sn_temp = ""
                    ' The loop reads error_code as the number of bytes in ptr; each byte becomes
                    ' two hex digits, so 10 gives "00A", trimmed by Right to "0A".
                    For i = 0 To error_code - 1
                        sn_temp = sn_temp & Strings.Right("00" & Hex(ptr(i)), 2)
                    Next i
                    If error_code = 9 Then

                    End If
                    ' On this inventory path the reader is signalled and a status is shown, but no
                    ' tag number is built and no database check or charge follows.
                    port = TagsRsp.rf_beep(0, 5)
                    port = TagsRsp.rf_light(0, 1)
                    txtEstatusNFC.Text = "Tarjeta Tagit " & vbCrLf
                Else
                    ' The reader is switched to a second mode before the request and anticollision
                    ' calls below; a failure here only shows a status.
                    port = TagsRsp.rf_init_type(0, &H41)
                    If port <> 0 Then
                        txtEstatusNFC.Text = "Set Reader Mode Fail¡" & vbCrLf
                    Else
                        port = TagsRsp.rf_request(0, &H52, i_Tipo)
                        If port <> 0 Then
                            _ruta = Environment.CurrentDirectory & "\nfcA.png"
                            PictureNFC.Load(_ruta)
                            GoTo salir
                        Else
                            ' On success i_sn holds the serial bytes and i_sn_len how many of them
                            ' are valid.
                            port = TagsRsp.rf_anticoll(0, 4, i_sn(0), i_sn_len)
                            If port <> 0 Then
                                txtEstatusNFC.Text = "...." & vbCrLf
                                GoTo salir
                            Else
                                Dim sn_temp As String = ""
                                ' Only the first i_sn_len bytes are used, each padded to two hex
                                ' digits so the byte order is kept in the string.
                                For i = 0 To i_sn_len - 1
                                    sn_temp = sn_temp & Strings.Right("00" & Hex(i_sn(i)), 2)
                                Next i
                                ' The hex string is parsed as a Long and stored as its decimal
                                ' text: bytes 04 A1 give "04A1", then 1185. More than 16 hex
                                ' digits overflow Long and end up in the Catch below.
                                numeroTag = Long.Parse(sn_temp, System.Globalization.NumberStyles.HexNumber)
                                txtTagID.Text = numeroTag

                                If String.IsNullOrEmpty(numeroTag) Then
                                    txtEstatusNFC.Text = "Tag vacio."
                                    sonido(5)
                                    GoTo salir
                                ElseIf String.IsNullOrEmpty(lblVehiculoPRE.Text) Then
                                    txtEstatusNFC.Text = "Debe marcar un vehiculo."
                                    sonido(5)
                                    GoTo salir
                                ElseIf DateDiff(DateInterval.Second, _ultimaFechaLectura, Now) < 5 Then
                                    sonido(5)
                                    GoTo salir
                                Else
                                    If Not String.IsNullOrEmpty(_ultimoTagValido) Then
                                        ' The same tag number within 30 seconds of the last valid
                                        ' reading is refused with a message.
                                        If DateDiff(DateInterval.Second, _ultimaFechaLecturaValida, Now) < 30 AndAlso _ultimoTagValido.Trim.TrimEnd.TrimStart = numeroTag.Trim.TrimEnd.TrimStart Then
                                            sonido(5)
                                            txtEstatusNFC.Text = "Debe esperar 30 seg. para volver a pasar el Tag."
                                            GoTo salir
                                        End If
                                    End If
                                    Dim dtsTag As New DataSet
                                    ' In lookup mode the query has no status filter and returns
                                    ' only the display columns the dialog needs.
                                    If _consultaTag Then
                                        _consulta = "Select R.Nombre+R.ApellidoMaterno+R.ApellidoPaterno As Nombre,TP.Descripcion as TipoTag," & vbCrLf &
                                          "A.PlacaID,ISNULL(P.Descripcion,'') as Descripcion, A.VehiculoID,A.Restante," & vbCrLf &
                                          "ES.Descripcion as Estatus, A.CrucesPorDia,A.FechaFin" & vbCrLf &
                                          " From asiganacionpadron as A INNER JOIN residente as R ON A.ResidenteID=R.ResidenteID LEFT JOIN placa as P ON P.PlacaID=A.PlacaID " &
                                          " INNER JOIN tipotag TP ON A.TipoTagID=TP.TipoTagID INNER JOIN estatuspadron ES ON A.EstatusPadronID=ES.EstatusPadronID" & vbCrLf &
                                          " where TagID='" & numeroTag.Trim.TrimEnd.TrimStart & "';"
                                    Else
                                        ' The charging query keeps only rows with
                                        ' EstatusPadronID=1 and selects the counters, limits and
                                        ' dates read further down.
                                        _consulta = "select A.Consecutivo,A.DomicilioID,A.ResidenteID,R.Nombre+R.ApellidoMaterno+R.ApellidoPaterno As Nombre,A.TagID,TP.Descripcion as TipoTag,TP.Vigencia," & vbCrLf &
                                          "TP.Dias,TP.Alerta,A.PlacaID,ISNULL(P.Descripcion,'') as Descripcion,A.TipoTagID,A.VehiculoID,A.Asignado,A.Utilizados,A.Restante,A.Minimo,A.EstatusPadronID,ES.Descripcion as Estatus, A.FechaInicio,A.FechaFin," & vbCrLf &
                                          "A.PagoID,A.CrucesPorDia,A.Reposiciones,A.TiempoCruce,A.FechaOperacion" & vbCrLf &
                                          " From asiganacionpadron as A INNER JOIN residente as R ON A.ResidenteID=R.ResidenteID LEFT JOIN placa as P ON P.PlacaID=A.PlacaID " &
                                          " INNER JOIN tipotag TP ON A.TipoTagID=TP.TipoTagID INNER JOIN estatuspadron ES ON A.EstatusPadronID=ES.EstatusPadronID" & vbCrLf &
                                          " where TagID='" & numeroTag.Trim.TrimEnd.TrimStart & "' And A.EstatusPadronID=1;"
                                    End If
                                    dtsTag = _conexionResidente.ObtenerFuenteDeDatos(_consulta)
                                    ' No usable data means the tag is unknown or not active;
                                    ' lookup mode is cleared so the next read charges normally.
                                    If Not _conexionResidente.EsFuenteDatosValido(dtsTag) Then
                                        txtEstatusNFC.Text = "el Tag no se encuentra en la base de datos."
                                        sonido(5)
                                        _consultaTag = False
                                        GoTo salir
                                    Else
                                        If _consultaTag Then
                                            ' In lookup mode the data is shown in a modal dialog,
                                            ' which is disposed afterwards, and the method ends
                                            ' without charging.
                                            Dim cnstg = New frmConsultaTag(dtsTag)
                                            cnstg.ShowDialog()
                                            cnstg.Dispose()
                                            _consultaTag = False
                                            GoTo salir
                                        End If
                                        ' Only the first row returned is ever used, even if the
                                        ' tag has more than one active assignment.
                                        If dtsTag.Tables(0).Rows(0)("EstatusPadronID") <> 1 Then
                                            txtEstatusNFC.Text = "Estatus Tag:" & dtsTag.Tables(0).Rows(0)("EstatusTag").ToString & " no válido."
                                            sonido(5)
                                            GoTo salir
                                        End If
                                        Dim fechaFin As Date = dtsTag.Tables(0).Rows(0)("FechaFin")
                                        ' DateDiff counts from FechaFin to now, so a zero or
                                        ' positive result means the end date is not a full day
                                        ' ahead; the tag is rejected.
                                        Dim dias As Integer = DateDiff(DateInterval.Day, fechaFin, Now)
                                        If dias >= 0 Then 'VENCIMIENTO
                                            txtEstatusNFC.Text = "¡Vigencia Caducado! el día " & fechaFin.ToString("yyyy-MM-dd")
                                            sonido(5)
                                            GoTo salir
                                        End If
                                        ' These fields hold the assignment for the rest of this
                                        ' read and for the members called afterwards.
                                        _vehiculoRegistrado = dtsTag.Tables(0).Rows(0)("Descripcion")
                                        _vehiculoIDRegistrado = dtsTag.Tables(0).Rows(0)("VehiculoID")
                                        _nombre = dtsTag.Tables(0).Rows(0)("Nombre")
                                        _estatusTag = dtsTag.Tables(0).Rows(0)("Estatus")
                                        _asignado = dtsTag.Tables(0).Rows(0)("Asignado")
                                        _utilizados = dtsTag.Tables(0).Rows(0)("Utilizados")
                                        _minimo = dtsTag.Tables(0).Rows(0)("Minimo")
                                        _numeroCrucesDia = dtsTag.Tables(0).Rows(0)("CrucesPorDia")
                                        _tiempoCruce = dtsTag.Tables(0).Rows(0)("TiempoCruce")
                                        _reposiciones = dtsTag.Tables(0).Rows(0)("Reposiciones")
                                        _fechaOperacionTag = dtsTag.Tables(0).Rows(0)("FechaOperacion")
                                        ' From here to the payment call the read counts as
                                        ' automatic.
                                        _lecturaAutomatico = True
                                        ' The vehicle label is checked again because it can change
                                        ' while the dialogs and queries above run.
                                        If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then
                                            txtEstatusNFC.Text = "Debe seleccionar vehículo."
                                            sonido(5)
                                            GoTo salir
                                        End If
                                        If _sesion.ValidarVehiculo Then
                                            ' The last character of the marked vehicle picks the
                                            ' comparison: A or M compare the first three
                                            ' characters of the registered and marked vehicles, B
                                            ' or C compare their last character, and any other
                                            ' ending skips the class check.
                                            Dim vh As String = Strings.Right(lblVehiculoPRE.Text, 1)
                                            If vh = "A" OrElse vh = "M" Then
                                                If Strings.Left(_vehiculoIDRegistrado, 3) <> Strings.Left(lblVehiculoPRE.Text, 3) Then
                                                    txtEstatusNFC.Text = "Vehiculo registrado: " & _vehiculoIDRegistrado & " No coicide con la clase Marcado. " & vbCrLf &
                                                   "Tag Rechazado."
                                                    sonido(5)
                                                    GoTo salir
                                                End If
                                            ElseIf vh = "C" Then
                                                If Strings.Right(_vehiculoIDRegistrado, 1) <> Strings.Right(lblVehiculoPRE.Text, 1) Then
                                                    txtEstatusNFC.Text = "Vehiculo registrado: " & _vehiculoIDRegistrado & " No coicide con la clase Marcado. " & vbCrLf &
                                                  "Tag Rechazado."
                                                    sonido(5)
                                                    GoTo salir
                                                End If
                                            ElseIf vh = "B" Then
                                                If Strings.Right(_vehiculoIDRegistrado, 1) <> Strings.Right(lblVehiculoPRE.Text, 1) Then
                                                    txtEstatusNFC.Text = "Vehiculo registrado: " & _vehiculoIDRegistrado & " No coicide con la clase Marcado. " & vbCrLf &
                                                "Tag Rechazado."
                                                    sonido(5)
                                                    GoTo salir
                                                End If
                                            End If
                                        End If
                                        ' The Utilizados value loaded from the assignment is
                                        ' replaced: the field is zeroed and then handed to Maximo
                                        ' with a count of afororesidente rows for this tag since
                                        ' its FechaOperacion.
                                        _utilizados = 0
                                        _consulta = "select COUNT(*) as Total  From afororesidente Where FechaOperacion >='" & _fechaOperacionTag.ToString("yyyy-MM-dd") &
                                    "' And NumeroTarjeta='" & numeroTag.Trim.TrimEnd.TrimStart & "';"
                                        _excepcion = _conexionResidente.Maximo(_consulta, _utilizados)
                                        ' A non-Nothing exception from Maximo is treated as the
                                        ' server being unreachable, and the crossing is refused.
                                        If _excepcion IsNot Nothing Then
                                            txtEstatusNFC.Text = "Servidor no disponible. Causa: " & _excepcion.Message
                                            sonido(5)
                                            GoTo salir
                                        End If
                                        ' With Asignado 10 and 10 counted crossings, _restante is
                                        ' 0 and the tag is refused for lack of balance.
                                        _restante = _asignado - _utilizados
                                        If _restante <= 0 Then
                                            txtEstatusNFC.Text = "¡Tag sin Saldo. Favor de Realizar una recarga.!"
                                            sonido(5)
                                            GoTo salir
                                        End If
                                        _imprimirRSP = False
                                        ' At or below the minimum the crossing still goes ahead;
                                        ' the warning is shown and _imprimirRSP is set. With
                                        ' Minimo 2, a _restante of 2 triggers it.
                                        If _restante <= _minimo Then
                                            txtEstatusNFC.Text = "¡Cruces disponibles: " & _restante & " Favor de pasar a RECARGAR.."
                                            _imprimirRSP = True
                                        End If
                                        Dim dtsTagSmane As New DataSet
                                        ' These defaults stand when the tag has no earlier
                                        ' crossing, and the minutes since the year 2000 are then
                                        ' far above any _tiempoCruce.
                                        Dim FechaMarcacionCR As Date = "2000-01-01 00:00:00"
                                        Dim cuerpo As Char = "N"
                                        ' The subquery finds the tag's latest FechaMarcacionCR, so
                                        ' the outer query returns the lane body and time of its
                                        ' most recent crossing.
                                        _consulta = "select Cuerpo,FechaMarcacionCR From afororesidente where NumeroTarjeta='" & numeroTag.Trim.TrimEnd.TrimStart & "' And FechaMarcacionCR = (Select IsNull(Max(FechaMarcacionCR),'2000-01-01') as Fecha  From afororesidente where NumeroTarjeta='" & numeroTag.Trim.TrimEnd.TrimStart & "')"
                                        dtsTagSmane = _conexionResidente.ObtenerFuenteDeDatos(_consulta)
                                        If _conexionResidente.EsFuenteDatosValido(dtsTagSmane) Then
                                            FechaMarcacionCR = dtsTagSmane.Tables(0).Rows(0)("FechaMarcacionCR")
                                            cuerpo = dtsTagSmane.Tables(0).Rows(0)("Cuerpo")
                                        End If
                                        Dim minutos As Integer = DateDiff(DateInterval.Minute, FechaMarcacionCR, Now)
                                        ' The wait applies only when the last crossing was on the
                                        ' same Cuerpo as this session. With TiempoCruce 15 and a
                                        ' crossing 6 minutes ago, the message asks for 9 more
                                        ' minutes.
                                        If minutos < _tiempoCruce And cuerpo = _sesion.Cuerpo Then
                                            txtEstatusNFC.Text = "¡Debe esperar " & _tiempoCruce - minutos & " minutos para volver a pasar."
                                            sonido(5)
                                            GoTo salir
                                        End If
                                        Dim totalTag As Integer = 0
                                        ' This count covers only the session's operating date,
                                        ' unlike the balance count, which starts from the tag's
                                        ' own FechaOperacion.
                                        _consulta = "Select COUNT(NumeroTarjeta) as Total From afororesidente where NumeroTarjeta='" & numeroTag.Trim.TrimEnd.TrimStart & "' And FechaOperacion='" & _sesion.FechaOperacion.ToString("yyyy-MM-dd") & "'"
                                        _excepcion = _conexionResidente.Maximo(_consulta, totalTag)
                                        If _excepcion IsNot Nothing Then
                                            txtEstatusNFC.Text = "Servidor no disponible. Causa: " & _excepcion.Message
                                            sonido(5)
                                            GoTo salir
                                        End If
                                        ' With CrucesPorDia 2 and two crossings already that day,
                                        ' the third is refused.
                                        If totalTag >= _numeroCrucesDia Then
                                            txtEstatusNFC.Text = "¡Ha excedido, el numero de cruces autorizados por día."
                                            sonido(5)
                                            GoTo salir
                                        End If
                                        ' From here on the tag is accepted: its data is stored for
                                        ' the payment and the 5-second guard restarts from now.
                                        _tarjetaResidente = numeroTag.Trim.TrimEnd.TrimStart
                                        _tipoTag = dtsTag.Tables(0).Rows(0)("TipoTag").ToString
                                        _nombreResidente = dtsTag.Tables(0).Rows(0)("Nombre").ToString
                                        _sesion.TramoIDOrigen = _sesion.TramoID
                                        _sesion.TramoOrigen = String.Empty
                                        _ultimaFechaLectura = Now
                                        LlenarTablaTags(_tipoTag, numeroTag.Trim.TrimEnd.TrimStart, _estatusTag, _nombre, _vehiculoRegistrado, _vehiculoIDRegistrado)
                                        Me.Cursor = Cursors.WaitCursor
                                        _pagoID = _iniLog.PagoNFC
                                        _pagando = True
                                        sonido(1)
                                        ' It is reset before the payment so that a True left from
                                        ' an earlier read is not taken as success for this one.
                                        _insercionExitosa = False
                                        ' _pagando and _lecturaAutomatico are True only while
                                        ' RealizarOtrosPagos runs; the counters are updated only
                                        ' if it leaves _insercionExitosa True.
                                        RealizarOtrosPagos()
                                        _pagando = False
                                        _lecturaAutomatico = False
                                        If _insercionExitosa Then
                                            ' Because _restante was computed as _asignado minus
                                            ' _utilizados, equality means nothing was counted yet;
                                            ' either branch adds one crossing, so Asignado 10 with
                                            ' 3 used becomes 4 used and 6 remaining.
                                            If _asignado = _restante Then
                                                _utilizados = 1
                                                _restante = _asignado - _utilizados
                                            Else
                                                _utilizados += 1
                                                _restante = _asignado - _utilizados
                                            End If
                                            Dim consulta As String
                                            ' The update touches only active assignments of this
                                            ' tag; the crossing already saved by the payment is
                                            ' kept even if this update fails.
                                            consulta = "UPDATE asiganacionpadron SET Utilizados=" & _utilizados & ",Restante=" & _restante & " WHERE TagId='" & numeroTag & "' And EstatusPadronID = 1;"
                                            Dim excepcionActualizar As Exception
                                            excepcionActualizar = _conexionResidente.Actualizar(consulta)
                                            ' A failed counter update is recorded as an alarm with
                                            ' the session's user, lane and shift data instead of
                                            ' being shown in the status box.
                                            If excepcionActualizar IsNot Nothing Then
                                                _datosAviso.Mensaje = "Falla actualiza cruces asignacion padron. Causa " & excepcionActualizar.Message
                                                _sesion.descripcion = _datosAviso.Mensaje
                                                excepcionActualizar = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                                If excepcionActualizar IsNot Nothing Then
                                                End If
                                            End If
                                        End If
                                        ' The wait cursor set before the payment is restored only
                                        ' on this path.
                                        Me.Cursor = Cursors.Default
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '-------------------------------------------------------------------------------------------
        Catch ex As Exception
            ' Any runtime error in the chain, such as a hex overflow or a null column read, is
            ' shown as the status text.
            txtEstatusNFC.Text = ex.Message
        End Try
        ' These resets run after normal completion or a caught error; the jumps to salir land past
        ' them, so early exits leave both flags as they were.
        _consultaTag = False
        _lecturaAutomatico = False
salir:
    End Sub

End Class
