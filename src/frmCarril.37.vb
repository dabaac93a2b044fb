' Handles a resident tag read at the lane, taken from an NFC or QR string, either as a lookup or
' as a crossing to charge. LeeTagResidentesQR cleans the tag, applies time-based repeat guards,
' and loads the tag's padron row from MySQL. In lookup mode (_consultaTag) it only shows the row
' in frmConsultaTag. Otherwise it checks vehicle class, balance, time since the last crossing and
' crossings per day, then calls RealizarOtrosPagos and updates the padron counters.
' OtrosPagosGeneral runs the same payment call for a typed tag. CambiarAReversible switches the
' lane body between normal and reversible. EscaparTexto escapes every tag value placed into the
' SQL text.
Option Compare Text
Imports Negocio
Imports Negocio.Entidades

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each rejection writes its reason to txtEstatusNFC and exits, so no payment or update runs.
    ''' Because of Option Compare Text, the prefix and class letter tests below ignore case.
    ''' </summary>
    Private Sub LeeTagResidentesQR(TagID As String)
        txtEstatusNFC.Text = ""
        If String.IsNullOrEmpty(TagID) Then
            txtEstatusNFC.Text = "Tag vacio."
            Exit Sub
        End If
        If String.IsNullOrEmpty(Me.lblVehiculoPRE.Text) Then
            txtEstatusNFC.Text = "Debe marcar un vehiculo."
            Exit Sub
        End If
        Dim ClaB As String = lblVehiculoPRE.Text
        Dim Estatus As String = ""
        Dim operador As String = ""
        _estatus = "NOTOK"
        If String.IsNullOrEmpty(ClaB) Then
            txtEstatusNFC.Text = "Clase vacio." & Now.ToString("HH:mm:ss")
            Exit Sub
        End If
        If String.IsNullOrEmpty(TagID) Then
            lblmsjTelepeaje.Text = _estatus
            txtEstatusNFC.Text = "Tag vacio: " & Now.ToString("HH:mm:ss")
            Exit Sub
        End If
        ' A leading "*" drops one character ("*ABC" becomes "ABC"). A leading "Q" drops two
        ' ("QX12345" becomes "12345").
        operador = Microsoft.VisualBasic.Left(TagID, 1)
        If operador = "*" Then
            TagID = TagID.Substring(1, TagID.Length - 1)

        ElseIf operador = "*" Then
            TagID = TagID.Substring(1, TagID.Length - 1)
        ElseIf operador = "Q" Then
            Dim sCadena As String = TagID.Substring(1, TagID.Length - 1)
            Dim sQuitarPrimerCaracter As String = sCadena.Substring(1, sCadena.Length - 1)

            TagID = sQuitarPrimerCaracter
        End If
        ' _ultimaFechaLectura is set only once a read passes every check. After an accepted read,
        ' any tag is ignored for 5 seconds.
        If DateDiff(DateInterval.Second, _ultimaFechaLectura, Now) < 5 Then
            Exit Sub
        End If
        ' The same tag is refused for 30 seconds after _ultimaFechaLecturaValida. Surrounding
        ' spaces are removed before the two values are compared.
        If Not String.IsNullOrEmpty(_ultimoTagValido) Then
            If DateDiff(DateInterval.Second, _ultimaFechaLecturaValida, Now) < 30 Then
                If _ultimoTagValido.Trim.TrimEnd.TrimStart = TagID.Trim.TrimEnd.TrimStart Then
                    txtEstatusNFC.Text = "Debe esperar 30 seg. para volver a pasar el Tag."
                    Exit Sub
                End If
            End If
        End If
        Dim FuenteDatos As New DataSet
        ' Lookup mode selects fewer columns and accepts any padron status. Charge mode selects
        ' only rows with EstatusPadronID 1.
        If _consultaTag Then
            _consulta = "Select concat(R.Nombre,R.ApellidoMaterno,R.ApellidoPaterno) As Nombre,TP.Descripcion as TipoTag,
A.PlacaID,IFNULL(P.Descripcion,'') as Descripcion, A.VehiculoID,A.Restante,
ES.Descripcion as Estatus, A.CrucesPorDia
 From asiganacionpadron as A INNER JOIN residente as R ON A.ResidenteID=R.ResidenteID LEFT JOIN placa as P ON P.PlacaID=A.PlacaID  INNER JOIN tipotag TP ON A.TipoTagID=TP.TipoTagID INNER JOIN estatuspadron ES ON A.EstatusPadronID=ES.EstatusPadronID
 where TagID='" & EscaparTexto(TagID.Trim.TrimEnd.TrimStart) & "';"
        Else
            _consulta = "select A.Consecutivo,A.DomicilioID,A.ResidenteID,concat(R.Nombre,R.ApellidoMaterno,R.ApellidoPaterno) As Nombre,A.TagID,TP.Descripcion as TipoTag,TP.Vigencia,
TP.Dias,TP.Alerta,A.PlacaID,IFNULL(P.Descripcion,'') as Descripcion,A.TipoTagID,A.VehiculoID,A.Asignado,A.Utilizados,A.Restante,A.Minimo,A.EstatusPadronID,ES.Descripcion as Estatus, A.FechaInicio,A.FechaFin,
A.PagoID,A.CrucesPorDia,A.Reposiciones,A.TiempoCruce,A.FechaOperacion
 From asiganacionpadron as A INNER JOIN residente as R ON A.ResidenteID=R.ResidenteID LEFT JOIN placa as P ON P.PlacaID=A.PlacaID  INNER JOIN tipotag TP ON A.TipoTagID=TP.TipoTagID INNER JOIN estatuspadron ES ON A.EstatusPadronID=ES.EstatusPadronID
 where TagID='" & EscaparTexto(TagID.Trim.TrimEnd.TrimStart) & "' And A.EstatusPadronID=1;"
        End If




        ' Both modes reset _consultaTag after their outcome, whether the tag was missing or the
        ' dialog was shown. Each read therefore consumes the lookup request.
        FuenteDatos = _transaciones.ObtenerFuenteDeDatosMYSQL(_consulta)
        If Not _transaciones.EsFuenteDatosValido(FuenteDatos) Then
            txtEstatusNFC.Text = "el Tag no se encuentra en la base de datos."
            _consultaTag = False
        Else
            If _consultaTag Then
                Dim dato As New frmConsultaTag(FuenteDatos)
                dato.ShowDialog()
                _consultaTag = False
            Else

                If FuenteDatos.Tables(0).Rows(0).Item("EstatusPadronID") <> 1 Then
                    txtEstatusNFC.Text = "Estatus Tag:" & FuenteDatos.Tables(0).Rows(0).Item("EstatusTag").ToString & " no válido."
                    Exit Sub
                End If
                ' These form fields hold the first returned row. LlenarTablaTags and the counter
                ' arithmetic below read them.
                _vehiculoRegistrado = FuenteDatos.Tables(0).Rows(0).Item("Descripcion")
                _vehiculoIDRegistrado = FuenteDatos.Tables(0).Rows(0).Item("VehiculoID")
                _nombre = FuenteDatos.Tables(0).Rows(0).Item("Nombre")
                _estatusTag = FuenteDatos.Tables(0).Rows(0).Item("Estatus")
                _asignado = FuenteDatos.Tables(0).Rows(0).Item("Asignado")
                _utilizados = FuenteDatos.Tables(0).Rows(0).Item("Utilizados")
                _minimo = FuenteDatos.Tables(0).Rows(0).Item("Minimo")
                _numeroCrucesDia = FuenteDatos.Tables(0).Rows(0).Item("CrucesPorDia")
                _tiempoCruce = FuenteDatos.Tables(0).Rows(0).Item("TiempoCruce")
                _reposiciones = FuenteDatos.Tables(0).Rows(0).Item("Reposiciones")
                _fechaOperacionTag = FuenteDatos.Tables(0).Rows(0).Item("FechaOperacion")
                _lecturaAutomatico = True


                Dim datoClase As String
                If String.IsNullOrEmpty(Me.lblVehiculoPRE.Text) Then
                    txtEstatusNFC.Text = "Debe seleccionar vehículo."
                    Return
                End If
                ' Compares only the last character of the chosen class with the last character of
                ' the tag's registered VehiculoID. For example, a label ending in "A" and a
                ' VehiculoID ending in "M" is rejected. Letters other than A, M, C and B skip the
                ' check.
                datoClase = Microsoft.VisualBasic.Right(Me.lblVehiculoPRE.Text, 1)
                If datoClase = "A" Then
                    If Microsoft.VisualBasic.Right(_vehiculoIDRegistrado, 1) <> Microsoft.VisualBasic.Right(Me.lblVehiculoPRE.Text, 1) Then
                        txtEstatusNFC.Text = "No coincide la clase seleccionada..."
                        Exit Sub
                    End If
                ElseIf datoClase = "M" Then
                    If Microsoft.VisualBasic.Right(_vehiculoIDRegistrado, 1) <> Microsoft.VisualBasic.Right(Me.lblVehiculoPRE.Text, 1) Then
                        txtEstatusNFC.Text = "No coincide la clase seleccionada..."
                        Exit Sub
                    End If
                ElseIf datoClase = "C" Then
                    If Microsoft.VisualBasic.Right(_vehiculoIDRegistrado, 1) <> Microsoft.VisualBasic.Right(Me.lblVehiculoPRE.Text, 1) Then
                        txtEstatusNFC.Text = "No coincide la clase seleccionada..."
                        Exit Sub
                    End If
                ElseIf datoClase = "B" Then
                    If Microsoft.VisualBasic.Right(_vehiculoIDRegistrado, 1) <> Microsoft.VisualBasic.Right(Me.lblVehiculoPRE.Text, 1) Then
                        txtEstatusNFC.Text = "No coincide la clase seleccionada..."
                        Exit Sub
                    End If

                End If
                ' Utilizados is recomputed as the count of aforo rows for this tag since the tag's
                ' FechaOperacion. The counter value loaded from the padron row is not used for
                ' this.
                _utilizados = 0
                _consulta = "select COUNT(*) as Total  From aforo Where FechaOperacion >='" & CDate(_fechaOperacionTag).ToString("yyyy-MM-dd") & "' And NumeroTarjeta='" & EscaparTexto(TagID.Trim.TrimEnd.TrimStart) & "';"
                _excepcion = _transaciones.Maximo(_consulta, _utilizados)
                If _excepcion IsNot Nothing Then
                    txtEstatusNFC.Text = "Servidor no disponible. Causa: " & _excepcion.Message
                Else

                    ' Example: Asignado 10 and 8 counted crossings give Restante 2. With Minimo 3
                    ' the driver is warned and _imprimirRSP is set, but the crossing still
                    ' proceeds. At Restante 0 it stops.
                    _restante = (_asignado - _utilizados)
                    If _restante <= 0 Then
                        txtEstatusNFC.Text = "¡Tag sin Saldo. Favor de Realizar una recarga.!"
                        Exit Sub
                    End If
                    _imprimirRSP = False
                    If _restante <= _minimo Then
                        txtEstatusNFC.Text = "¡Cruces disponibles: " & _restante & " Favor de pasar a RECARGAR.."
                        _imprimirRSP = True
                    End If

                    'validar tiempo entre cruces
                    Dim _FuenteDatos As New DataSet
                    ' With no earlier crossing, this far-past default makes minutos very large, so
                    ' the waiting-time check passes.
                    Dim _fechaMarcacionCR As DateTime = ("2000-01-01 00:00:00")
                    Dim cuerpoReversible As Char = "N"
                    Dim minutos As Integer
                    ' A row comes back for this tag's latest FechaMarcacionCR in aforo. When the
                    ' tag has no crossings, the defaults above stay.
                    _consulta = "select Cuerpo,FechaMarcacionCR From aforo where NumeroTarjeta='" & EscaparTexto(TagID.Trim.TrimEnd.TrimStart) & "' And FechaMarcacionCR = (Select IFNull(Max(FechaMarcacionCR),'2000-01-01') as Fecha  From aforo where NumeroTarjeta='" & EscaparTexto(TagID.Trim.TrimEnd.TrimStart) & "')"
                    _FuenteDatos = _transaciones.ObtenerFuenteDeDatosMYSQL(_consulta)
                    If _conexionDatos.EsFuenteDatosValido(_FuenteDatos) Then
                        _fechaMarcacionCR = _FuenteDatos.Tables(0).Rows(0)("FechaMarcacionCR")
                        cuerpoReversible = _FuenteDatos.Tables(0).Rows(0)("Cuerpo")
                    End If
                    ' The wait applies only when the last crossing was on the same body as this
                    ' lane (_sesion.Cuerpo). Example: TiempoCruce 15 and a crossing 10 minutes ago
                    ' on the same body gives the message to wait 5 minutes.
                    minutos = DateDiff(DateInterval.Minute, _fechaMarcacionCR, Now)
                    If minutos < _tiempoCruce And cuerpoReversible = _sesion.Cuerpo Then
                        txtEstatusNFC.Text = "¡Debe esperar " & _tiempoCruce - minutos & " minutos para volver a pasar."
                        Exit Sub
                    End If



                    Dim total As Integer = 0
                    ' Counts today's crossings using the session's operating date, not the tag's
                    ' FechaOperacion used for the balance count above.
                    _consulta = "Select COUNT(NumeroTarjeta) as Total From aforo where NumeroTarjeta='" & EscaparTexto(TagID.Trim.TrimEnd.TrimStart) & "' And FechaOperacion='" & _sesion.FechaOperacion.ToString("yyyy-MM-dd") & "'"
                    _excepcion = _transaciones.Maximo(_consulta, total)
                    If _excepcion IsNot Nothing Then
                        txtEstatusNFC.Text = "Servidor no disponible. Causa: " & _excepcion.Message
                        Exit Sub
                    End If
                    ' The comparison is greater or equal. With CrucesPorDia 2, a tag that already
                    ' has 2 crossings today is rejected.
                    If total >= _numeroCrucesDia Then
                        txtEstatusNFC.Text = "¡Ha excedido, el numero de cruces autorizados por día."
                        Exit Sub
                    End If

                    ' These fields and the session origin tramo are set before RealizarOtrosPagos
                    ' is called. TramoIDOrigen takes the current TramoID and TramoOrigen is
                    ' emptied.
                    _tarjetaResidente = TagID.Trim.TrimEnd.TrimStart
                    _tipoTag = FuenteDatos.Tables(0).Rows(0).Item("TipoTag").ToString
                    _nombreResidente = FuenteDatos.Tables(0).Rows(0).Item("Nombre").ToString
                    _sesion.TramoIDOrigen = _sesion.TramoID
                    _sesion.TramoOrigen = String.Empty

                    ' This is set before payment, so the 5-second guard starts even if the insert
                    ' fails.
                    _ultimaFechaLectura = Now()

                    LlenarTablaTags(_tipoTag, TagID.Trim.TrimEnd.TrimStart, _estatusTag, _nombre, _vehiculoRegistrado, _vehiculoIDRegistrado)
                    Cursor = Cursors.WaitCursor
                    ' _insercionExitosa is cleared first. Its value after RealizarOtrosPagos
                    ' decides whether the padron counters are written.
                    _pagoID = "CRE"
                    _pagando = True
                    _insercionExitosa = False
                    RealizarOtrosPagos()
                    _pagando = False

                    ' If Restante still equals Asignado, Utilizados becomes 1. Otherwise the
                    ' counted value goes up by one. Example: Asignado 10 and 8 counted gives
                    ' Utilizados 9 and Restante 1.
                    If _insercionExitosa Then
                        If _asignado = _restante Then
                            _utilizados = 1
                            _restante = (_asignado - _utilizados)
                        Else
                            _utilizados += 1
                            _restante = (_asignado - _utilizados)
                        End If
                        Dim Actualizacion As String = "UPDATE asiganacionpadron SET Utilizados=" & _utilizados & ",Restante=" & _restante & " WHERE TagId='" & EscaparTexto(TagID.Trim.TrimEnd.TrimStart) & "' And EstatusPadronID = 1;"

                        ' A failed update does not undo the crossing. The failure is only recorded
                        ' as an alarm for the user, body, lane, booth and shift, with the message
                        ' in _sesion.descripcion.
                        Dim excp As Exception = _transaciones.Actualizar(Actualizacion)
                        If excp IsNot Nothing Then
                            _datosAviso.Mensaje = "Falla actualiza cruces asignacion padron. Causa " & excp.Message
                            _sesion.descripcion = _datosAviso.Mensaje
                            Dim excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            If excepcion IsNot Nothing Then
                            End If
                        End If
                    End If

                    Cursor = Cursors.Default
                    _consultaTag = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Charges the tag typed in txtTagID without lookups or limit checks. It does not set _pagoID
    ''' or read _insercionExitosa.
    ''' </summary>
    Public Sub OtrosPagosGeneral()
        _tarjetaResidente = txtTagID.Text
        _tipoTag = ""
        _nombreResidente = ""
        _sesion.TramoIDOrigen = _sesion.TramoID
        _sesion.TramoOrigen = String.Empty
        Cursor = Cursors.WaitCursor
        _pagando = True
        RealizarOtrosPagos()
        _pagando = False
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Applies one mode locally and sends the opposite command to the peer at _sesion.IPReversible
    ''' on UDP port 20145. For example, when EstoyReversible is True, this lane runs "CambiaANormal"
    ''' and the peer receives "CambiaARever". The switch is then stored as an alarm entry.
    ''' </summary>
    Private Sub CambiarAReversible()
        Cursor = Cursors.WaitCursor
        If _sesion.EstoyReversible = True Then
            OperarRebersible("CambiaANormal")
            UDPs.UDP_Send(_sesion.IPReversible, 20145, "CambiaARever")
            _sesion.descripcion = "CambiaANormal"
        Else
            OperarRebersible("CambiaARever")
            UDPs.UDP_Send(_sesion.IPReversible, 20145, "CambiaANormal")
            _sesion.descripcion = "CambiaAReversible"
        End If
        Dim excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        If excepcion IsNot Nothing Then
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a tag value stays inside its quoted SQL literal.
    ''' For example, O'B\1 becomes O''B\\1. Nothing returns Nothing unchanged.
    ''' </summary>
    Private Shared Function EscaparTexto(valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
