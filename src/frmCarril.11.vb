' Handles a toll lane's cash withdrawals, opening floats and audits, plus opening and closing the
' shift, all on shared form state such as _sesion, _ticktes, _dataSet, _cadenaBoleto, _datosAviso
' and _frmAviso. RealizarRetiro saves the operation first, then fills _ticktes, loads the ticket
' template from the Tickets table by payment ID and prints it. It then sends caption strings to
' the Eclipse, HikVision and AIX overlay devices. For audits it also generates and prints the
' report and starts a cut through IniciarCorte. AbreCierraTurno switches relays and lane images
' according to _sesion.TurnoAbierto, builds one caption string per overlay channel, updates the
' displays, runs database maintenance and sets the timers. Option Compare Text makes every string
' "=" and "<>" here case-insensitive, so tipoOperacion = "FONDO" also matches "fondo".
Option Compare Text

Imports System.IO
Imports Negocio
Imports System.Threading

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Declaracion de objetos"
#End Region

    ''' <summary>
    ''' Saving comes first: if GuardarRetiro fails, the failure is logged with code 21 and shown,
    ''' and the method returns before anything is printed or captioned. Any exception thrown later
    ''' lands in the Catch at the end, which also disables the panels.
    ''' </summary>
    Private Sub RealizarRetiro(ByVal importe As Decimal, ByVal tipoMoneda As String, ByVal tipoOperacion As String, ByVal pagoID As String, ByVal esDeOrigenArqueo As Boolean, ByVal esFondoInicial As Boolean)
        Try

            Dim ImprimeCopia As Boolean
            _fechaInicioReimpresion = Now
            _formato.FormatearFecha(Now)
            ' FechaSQLLongIso and HoraSQL are read right after FormatearFecha because _formato
            ' exposes the result of its last formatting call.
            Dim fechaOperacion As String = _formato.FechaSQLLongIso
            Dim horaOperacion As String = _formato.HoraSQL

            ' GuardarRetiro reports failure by returning an Exception and success by returning
            ' Nothing. The last argument is a path on the USB unit: UnidadUSB "E:\" with
            ' FolioApertura "123" gives "E:\123_OP".
            Dim err = _conexionDatos.GuardarRetiro(_sesion.CasetaID, _sesion.TramoID, _sesion.UsuarioID,
                            _sesion.CarrilID, _sesion.Cuerpo, _sesion.CarrilNacional, _sesion.TurnoID,
                            _sesion.FechaOperacion, _sesion.FechaTurno, _sesion.HoraInicio, importe,
                            tipoMoneda, tipoOperacion, fechaOperacion, esDeOrigenArqueo, _sesion.OperacionID,
                            Path.Combine(_sesion.UnidadUSB, _sesion.FolioApertura + "_OP"))
            If err IsNot Nothing Then
                _sesion.Msj = "Falla al realizar el " & tipoOperacion & " .Causa :  " & err.Message
                _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, 21, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                _datosAviso.Mensaje = _sesion.Msj
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                Return
            End If
            ' After a float operation, MostrarLogin is turned off. Other operation types leave it
            ' unchanged.
            If tipoOperacion.ToUpper = "FONDO" Then
                MostrarLogin = False
            End If
            ' Every ticket field is reset because _ticktes is shared between calls. Only Fecha,
            ' Importe, the lane fields, PagoID and DescripcionFIO carry values for this operation.
            _ticktes.Fecha = fechaOperacion
            _ticktes.Hora = String.Empty
            _ticktes.Importe = importe
            _ticktes.SubTotal = 0
            _ticktes.Iva = 0
            _ticktes.ImporteSinIva = 0
            _ticktes.CarrilNacional = _sesion.CarrilNacional
            _ticktes.CarrilID = _sesion.CarrilID
            _ticktes.VehiculoID_CR = String.Empty
            _ticktes.VehiculoID_ECT = String.Empty
            _ticktes.PagoID = pagoID
            _ticktes.Tarjeta = String.Empty
            _ticktes.Obervaciones = String.Empty
            _ticktes.Tarjeta = String.Empty
            _ticktes.FirmaElectronica = String.Empty
            _ticktes.CodigoBarras = String.Empty
            ' "F.I.O" marks opening-float tickets. Every other ticket gets an empty description.
            _ticktes.DescripcionFIO = IIf(esFondoInicial, "F.I.O", "")
            _ticktes.DescVehiculo = String.Empty
            _ticktes.VehiculoID_EAP = String.Empty
            _ticktes.Placas = String.Empty
            _ticktes.Folio = String.Empty
            _ticktes.Secuencial = String.Empty

            ' Single quotes in pagoID are doubled, so O'X becomes O''X inside the literal.
            ' CasetaID is concatenated as a number.
            _consulta = "Select * From Tickets where CasetaID=" & _sesion.CasetaID & " And TipoPagoID='" & Replace(pagoID, "'", "''") & "'"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            ' The operation is already saved at this point, so a missing template only skips
            ' printing and captioning. It does not undo the saved record.
            If Not EsFuenteDatosValido(_dataSet) Then
                _datosAviso.Mensaje = "El detalle de pago " & pagoID
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                Return
            End If
            ' Only the first matching row is used. Its Ticket column becomes the print template,
            ' which is reused later for reprints.
            _cadenaBoleto = _dataSet.Tables(0).Rows(0)("Ticket").ToString
            Dim importetemp As Decimal
            Dim cadenatitula As String
            Dim cadenatitulaDirecta As String
            Dim cadenatitulaHIK As String
            ' Audits skip printing here. Their ticket is printed after the audit report further
            ' down.
            If tipoOperacion.ToUpper <> "ARQUEO" Then
                Cursor = Cursors.WaitCursor
                Dim imprimir As Boolean = _dataSet.Tables(0).Rows(0)("ImprimeBoleto")
                ImprimeCopia = False
                ' A copy is printed only for zero-amount cases: a FONDO with 0, or an
                ' opening-float operation whose pagoID is "RETIRO" or "RET" with 0. For example,
                ' esFondoInicial True, pagoID "RET" and importe 0 gives True, while the same call
                ' with importe 100 gives False.
                If tipoOperacion = "FONDO" And importe = 0 Then
                    ImprimeCopia = True
                ElseIf esFondoInicial And pagoID = "RETIRO" And importe = 0 Then
                    ImprimeCopia = True
                ElseIf esFondoInicial And pagoID = "RET" And importe = 0 Then
                    ImprimeCopia = True
                End If

                If imprimir = True Then
                    ImprimeBoleto(_cadenaBoleto, "", ImprimeCopia)
                End If
                Cursor = Cursors.Default
            End If
            ' When a copy was printed the reprint panel is hidden. Audits never set ImprimeCopia,
            ' so the panel is shown for them.
            If ImprimeCopia Then
                PanelReImprimir.Visible = False
            Else
                PanelReImprimir.Visible = True
            End If

            ' importetemp equals the importe assigned above. ToString("C") formats it with the
            ' current culture's currency format for the log entry and the captions.
            importetemp = _ticktes.Importe
            _sesion.Msj = "Realizó " & tipoOperacion & " por la cantidad de " & importetemp.ToString("C")
            _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, 21, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
            Dim tipo As String = tipoOperacion
            ' "RETIROFIO" selects a different legend from ComplementarLeyendaTitulacion for
            ' opening-float withdrawals. All other operations pass tipoOperacion unchanged.
            If esFondoInicial And tipoOperacion = "RETIRO" Then
                tipo = "RETIROFIO"
            End If

            ' The fields are separated by ";", the same character passed to
            ' EnviarTitulacionHikVisionPos as its separator. The result reads like "legend;
            ' Carril:, 3 A;CR:123 Name;Turno:, 2;fecha;Importe: $500.00".
            cadenatitula = _
                _conexionDatos.ComplementarLeyendaTitulacion(tipo) &
                "; Carril:, " & _sesion.CarrilID & " " & _sesion.Cuerpo & ";" &
                "CR:" & _sesion.UsuarioID.ToString.TrimEnd.TrimStart & Space(1) & _sesion.UsuarioNombre.Trim.TrimEnd.TrimStart & ";" &
                "Turno:, " & _sesion.TurnoID & ";" &
                _ticktes.Fecha & ";" &
                "Importe: " & importetemp.ToString("C")
            Cursor = Cursors.WaitCursor
            ' At most one Eclipse inserter receives the bitmap. Inserter 1 wins, and inserter 2 is
            ' used only when inserter 1 is inactive or of another brand.
            If Insertador1Activo And MarcaInsertador = "ECLIPSE" Then
                AxWebWatch23.GetStrBMP2(cadenatitula & ";", 20, 30, 16, 1, 255, 255, 51)
            ElseIf Insertador2Activo And MarcaInsertador2 = "ECLIPSE" Then
                AxWebWatch24.GetStrBMP2(cadenatitula & ";", 20, 30, 16, 1, 255, 255, 51)
            End If
            ' This call is made in every case. EnviarTitulacionHikVisionPos itself acts only when
            ' POS captioning is on and AIX captioning is off.
            EnviarTitulacionHikVisionPos(cadenatitula, ";")

            ' The label is " FONDO INICIAL: " for opening floats and " RETIRO: " otherwise,
            ' including FONDO operations that are not an opening float.
            Dim cadena As String = " RETIRO: "
            If _iniLog.TitulacionPorAIX = 1 Then
                cadena = " RETIRO: "
                If esFondoInicial Then
                    cadena = " FONDO INICIAL: "
                End If
                ' The direct AIX caption is appended to _sesion.URL, for example "fecha C:3 CR:123
                ' T:2 RETIRO: $500.00".
                cadenatitulaDirecta = _ticktes.Fecha & " " & "C:" & _sesion.CarrilID & " " &
                     "CR:" & _sesion.UsuarioID.ToString.TrimEnd.TrimStart & " " &
                     "T:" & _sesion.TurnoID & cadena & importetemp.ToString("C")
                EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & cadenatitulaDirecta)
            End If
            cadena = " RETIRO: "
            If esFondoInicial Then
                cadena = " FONDO INICIAL: "
            End If
            ' In VB "\n" is the two literal characters backslash and n, not a newline. It goes to
            ' the device as text. The same string is sent to the internal address when inserter 1
            ' is active and to the external address when inserter 2 is active.
            cadenatitulaHIK = _ticktes.Fecha & " " & "C:" & _sesion.CarrilID & "\n " &
                     "CR:" & _sesion.UsuarioID.ToString.TrimEnd.TrimStart & "\n " &
                     "T:" & _sesion.TurnoID & cadena & importetemp.ToString("C")
            If Insertador1Activo Then
                EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, cadenatitulaHIK)
            End If
            If Insertador2Activo Then
                EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, cadenatitulaHIK)
            End If
            Cursor = Cursors.Default
            ' Unlike the captions, this message uses importe's default ToString, not the currency
            ' format.
            _datosAviso.Espera = 1
            _datosAviso.Mensaje = tipoOperacion & " de $: " & importe & vbCrLf & " Realizado con éxito."
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()

            ' Opening-float operations then mark this shift's FONDO rows as withdrawn.
            If esFondoInicial Then
                ActualizarRetiroFondoInicial()
            End If

            If tipoOperacion.ToUpper = "ARQUEO" Then
                Cursor = Cursors.WaitCursor
                ' The session passed to OperacionCarril gets an end date and time and a
                ' TipoReporte of "Arqueo". HoraInicio is stored as "HHmmss" and reformatted here,
                ' so "073015" becomes "07:30:15". HoraFin pads each part, so 9:05:03 becomes
                ' "09:05:03".
                Dim sesion As New Negocio.Entidades.Sesion
                sesion = _sesion
                Dim ahora As Date = Now
                sesion.FechaFin = ahora.Date
                sesion.HoraFin = ahora.Hour.ToString.PadLeft(2, "0") & ":" & ahora.Minute.ToString.PadLeft(2, "0") & ":" & ahora.Second.ToString.PadLeft(2, "0")
                sesion.HoraInicio = Microsoft.VisualBasic.Left(_sesion.HoraInicio, 2) & ":" & _sesion.HoraInicio.Substring(2, 2) & ":" & Microsoft.VisualBasic.Right(_sesion.HoraInicio, 2)
                sesion.TipoReporte = "Arqueo"
                Dim _operacion As New OperacionCarril(sesion)
                Dim informe As String = _operacion.GenerarArqueo()
                ' GenerarArqueo signals failure with an empty report. The cause is read from
                ' _operacion._estatusTexto.
                If String.IsNullOrEmpty(informe) Then

                    _sesion.descripcion = "Falla al generar el arqueo. Causa: " & _operacion._estatusTexto
                    MostrarExcepcion("Falla al generar el arqueo. Causa: " & _operacion._estatusTexto, 2)
                Else
                    ' The order matters: the audit report prints first, the operator is asked to
                    ' cut the paper, and then the withdrawal ticket prints from _cadenaBoleto.
                    Dim imprimir As Boolean = _dataSet.Tables(0).Rows(0)("ImprimeBoleto")
                    If _iniLog.TitulacionPorAIX = 1 Then
                        cadenatitulaDirecta = _ticktes.Fecha & " " & "C:" & _sesion.CarrilID & " " &
                     "CR:" & _sesion.UsuarioID.ToString.TrimEnd.TrimStart & " " &
                     "T:" & _sesion.TurnoID & " ARQUEO: " & importetemp.ToString("C")

                        EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & cadenatitulaDirecta)

                    End If
                    _sesion.descripcion = "Imprime arqueo."
                    If imprimir = True Then
                        ImprimeBoleto(informe, "", False)
                    End If
                    _datosAviso.Espera = 3
                    _datosAviso.Mensaje = "Favor de cortar el Ticket para Imprimir el retiro"
                    _frmAviso = New frmAviso
                    _frmAviso.ShowDialog()
                    If imprimir Then
                        ImprimeBoleto(_cadenaBoleto, "", False)
                    End If
                End If
                informe = String.Empty
                Cursor = Cursors.Default
            End If
            ' A forced withdrawal reprints the ticket after a cut prompt. The flag is then cleared
            ' so the reprint happens only once.
            If _sesion.ForzarRetiro And _cadenaBoleto.Trim.Length > 0 Then
                _datosAviso.Espera = 4
                _datosAviso.Mensaje = "Favor de cortar el Ticket para Imprimir el retiro."
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                Dim imprimir As Boolean = _dataSet.Tables(0).Rows(0)("ImprimeBoleto")
                If imprimir = True Then
                    ImprimeBoleto(_cadenaBoleto, "", False)
                End If
                _sesion.ForzarRetiro = False
            End If
            ' After an audit the panels stay disabled while the UI thread sleeps 2 seconds.
            ' TurnoPrimeravez is true only for the duration of IniciarCorte, and the panels are
            ' re-enabled afterwards.
            If tipoOperacion.ToUpper = "ARQUEO" Then
                ActivarPaneles(False)
                Thread.Sleep(2000)
                _sesion.TurnoPrimeravez = True
                IniciarCorte("", False)
                _sesion.TurnoPrimeravez = False
                ActivarPaneles(True)
            End If

        Catch ex As Exception
            ' The panels are left disabled after a failure. Re-enabling them is up to other code.
            Cursor = Cursors.Default
            ActivarPaneles(False)
            _datosAviso.Mensaje = "Falla al realizar el retiro, causa: " & ex.Message
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Captioning happens only when _titularporPOS is set and TitulacionPorAIX is 0.
    ''' CadenaTitulacion is cleared afterwards so _vista does not keep the last caption.
    ''' </summary>
    Public Sub EnviarTitulacionHikVisionPos(ByVal cadenaTitula As String, ByVal caracter As String)
        If _titularporPOS = True And _iniLog.TitulacionPorAIX = 0 Then
            _vista.Caracter = caracter
            _vista.CadenaTitulacion = cadenaTitula
            _vista.GenerarTitulacionHikVisionPos()
            _vista.CadenaTitulacion = ""
        End If
    End Sub
    ''' <summary>
    ''' Finds this shift's FONDO rows with RetiroFondo=0, matched by operation date, start time and
    ''' TurnoID, and sets RetiroFondo=1 on them. If there are no such rows it returns silently.
    ''' </summary>
    Private Sub ActualizarRetiroFondoInicial()
        Dim err As Exception
        _formato = New Negocio.Formatos
        _formato.FormatearFecha(_sesion.FechaOperacion)
        Dim fechaOperacion As String = _formato.FechaSQL
        ' "073015" becomes the string "07:30:15", which VB converts implicitly to a Date. A start
        ' time that will not parse throws an exception; there is no Try here, so it reaches the
        ' caller's Catch.
        Dim horaOperacion As Date = Microsoft.VisualBasic.Left(_sesion.HoraInicio, 2) & ":" & _sesion.HoraInicio.Substring(2, 2) & ":" & Microsoft.VisualBasic.Right(_sesion.HoraInicio, 2)
        Dim hora As New TimeSpan(horaOperacion.Hour.ToString.PadLeft(2, "0"), horaOperacion.Minute.ToString.PadLeft(2, "0"), horaOperacion.Second.ToString.PadLeft(2, "0"))

        ' Hours, minutes and seconds are re-padded to two digits, so the literal matches a stored
        ' "07:30:15".
        _consulta = "Select * From Operacion where FechaOperacion='" & fechaOperacion & "'" &
            " and HoraInicio='" & hora.Hours.ToString.PadLeft(2, "0") & ":" & hora.Minutes.ToString.PadLeft(2, "0") & ":" & hora.Seconds.ToString.PadLeft(2, "0") & "'" &
            " and TurnoID=" & _sesion.TurnoID & " and TipoOperacion='FONDO' and RetiroFondo=0"
        Dim datosRow As DataSet
        datosRow = New DataSet
        datosRow = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        ' The SELECT only checks that matching rows exist. The UPDATE uses the identical WHERE
        ' clause.
        If Not EsFuenteDatosValido(datosRow) Then
            Return
        End If
        _consulta = "Update Operacion set RetiroFondo=1 where FechaOperacion='" & fechaOperacion & "'" &
            " and HoraInicio='" & hora.Hours.ToString.PadLeft(2, "0") & ":" & hora.Minutes.ToString.PadLeft(2, "0") & ":" & hora.Seconds.ToString.PadLeft(2, "0") & "'" &
            " and TurnoID=" & _sesion.TurnoID & " and TipoOperacion='FONDO' and RetiroFondo=0"
        err = Nothing
        err = _conexionDatos.Actualizar(_consulta)
        If err IsNot Nothing Then
            _datosAviso.Mensaje = "Falla al actualizar retiro"
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()
            Exit Sub
        End If


    End Sub
    ''' <summary>
    ''' Turns "HHmmss" into "HH:mm:ss". Input shorter than 5 characters returns "". A 5-character
    ''' "73015" gives "73:01:15" (Left "73", middle "01", Right "15"). A Nothing input throws on
    ''' Length, which the Catch turns into "".
    ''' </summary>
    Private Function FormatearHora(ByVal hora As String) As String
        Dim cadena As String = String.Empty
        Try
            If hora.Length < 5 Then
                Return String.Empty
            End If
            cadena = Microsoft.VisualBasic.Left(hora, 2) & ":" & hora.Substring(2, 2) & ":" & Microsoft.VisualBasic.Right(hora, 2)
            Return cadena
        Catch ex As Exception
            Return cadena
        End Try

    End Function
    ''' <summary>
    ''' The label is written directly without Invoke, so by WinForms rules the caller must be on the
    ''' UI thread.
    ''' </summary>
    Public Sub MostrarNuevoDisplayHilo(ByVal msj As String)

        lblNuevoDisplay.Text = msj
    End Sub
    ''' <summary>
    ''' Takes the closing path when _sesion.TurnoAbierto is False and the opening path otherwise.
    ''' Both paths build the same five caption strings, and the caption sending, maintenance and
    ''' timer handling after the If are shared by both.
    ''' </summary>
    Public Sub AbreCierraTurno()
        Dim nombreUsuario As String
        Dim cadenaCarril As String = ""
        Dim cadenaInsertadora As String = ""
        Dim tituloLogCarril As String = ""
        Dim cadenaSemanticaAIX As String = ""
        Dim cadenaSemanticaHIK As String = ""

        ' The direction box is cleared first and refilled only for CasetaID 32 or 54.
        txtSentido.Text = ""

        Try
            nombreUsuario = _sesion.UsuarioNombre

            ' Closing sends 0 to the operation, IAV and CR marquee relays, and sends comandoCierre
            ' to the stop light.
            If _sesion.TurnoAbierto = False Then
                _sesion.OperadorPor = "Cerrado por " & nombreUsuario
                ActivarRelevador(_tarjeta.MarquesinaOperacion, 0, "MarquesinaOperacion", _tarjeta.Retardo, _tarjeta.porIP)
                _abierto = True
                CambiarImagen(PictureOperacion, "../../Resources/cerrado.png")
                CambiarImagen(PictureOperacionPos, "../../Resources/cerrado.png")
                ActivarRelevador(_tarjeta.MarquesinaIAV, 0, "MarquesinaIAV", _tarjeta.Retardo, _tarjeta.porIP)
                ActivarRelevador(_tarjeta.MarquesinaCR, 0, "MarquesinaCR", _tarjeta.Retardo, _tarjeta.porIP)
                ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", _tarjeta.Retardo, _tarjeta.porIP)
                ' Plazas 32 and 54 take the direction text from the ini settings and show it.
                ' Every other plaza uses Cuerpo.
                Select Case _sesion.CasetaID
                    Case 32
                        _descripcionSentido = _iniLog.Sentido
                        txtSentido.Text = "Sentido" & vbCrLf & _descripcionSentido
                    Case 54
                        _descripcionSentido = _iniLog.Sentido
                        txtSentido.Text = "Sentido" & vbCrLf & _descripcionSentido
                    Case Else
                        _descripcionSentido = _sesion.Cuerpo
                End Select
                ' This ";"-separated string, ending in ";.;.", feeds both the HikVision POS
                ' caption and the Eclipse caption.
                cadenaCarril = _
                "Pza:" & _sesion.Caseta & ";" & _
                "Carril:" & _sesion.CarrilID & _descripcionSentido & ";" & _
                "Cerrado por:" & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & ";" & _
                _sesion.UsuarioNombre & ";" & _sesion.FechaTurno.ToShortDateString & ";" & _
                FormatearHora(_sesion.HoraInicio.ToString) & ";.;."

                ' The comma-separated variant for GenerarTitulacionDirecta always uses Cuerpo,
                ' never _descripcionSentido.
                tituloLogCarril = _
                "Pza:" & _sesion.Caseta & "," & _
                "Carril:" & _sesion.CarrilID & _sesion.Cuerpo & "," & _
                "Cerrado por:" & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & "," & _
                _sesion.UsuarioNombre & "," & _sesion.FechaTurno.ToShortDateString & "," & _
                FormatearHora(_sesion.HoraInicio.ToString) & ",,"

                cadenaInsertadora = "Carril:" & _sesion.CarrilID & _sesion.Cuerpo & "," & _
                "Cerrado por: " & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & "," & _
                _sesion.UsuarioNombre & "," & _sesion.FechaTurno.ToShortDateString & _
                " " & FormatearHora(_sesion.HoraInicio.ToString)

                ' The AIX string carries CRInicial and the shift date in yyyy-MM-dd format.
                cadenaSemanticaAIX = "C:" & _sesion.CarrilID & _sesion.Cuerpo & "," & _
                    "Cerrado por: " & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & "," & _
                    _sesion.CRInicial & "," & _
                    _sesion.FechaTurno.ToString("yyyy-MM-dd") & _
                    " " & FormatearHora(_sesion.HoraInicio.ToString)

                cadenaSemanticaHIK = "C:" & _sesion.CarrilID & _sesion.Cuerpo & "\n" & _
                          "Cerrado por: " & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & "\n" & _
                          _sesion.CRInicial & "," & _
                          _sesion.FechaTurno.ToString("yyyy-MM-dd") & _
                          " " & FormatearHora(_sesion.HoraInicio.ToString)
                lblNuevoDisplay.Text = "Bienvenido"
                Dim display1 As String = "1Bienvenido"
                Dim display2 As String = "2MRO AM"
                Dim display3 As String = "3 "
                ' A DISPLAYKZS display receives three messages, each prefixed with its line digit.
                ' Any other display receives only the label text.
                If _displayPos.Marca = "DISPLAYKZS" Then
                    EnviarDisplayxSerial(display1, 0)
                    EnviarDisplayxSerial(display2, 0)
                    EnviarDisplayxSerial(display3, 0)
                Else
                    EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                End If
            Else
                _sesion.OperadorPor = "abierto por " & nombreUsuario
                ' Reversible lanes keep the operation marquee off and show the closed image even
                ' when the shift opens.
                If _sesion.EsReversible Then
                    ActivarRelevador(_tarjeta.MarquesinaOperacion, 0, "MarquesinaOperacion", _tarjeta.Retardo, _tarjeta.porIP)
                    _abierto = True
                    CambiarImagen(PictureOperacion, "../../Resources/cerrado.png")
                    CambiarImagen(PictureOperacionPos, "../../Resources/cerrado.png")
                Else
                    ActivarRelevador(_tarjeta.MarquesinaOperacion, 1, "MarquesinaOperacion", _tarjeta.Retardo, _tarjeta.porIP)
                    _abierto = False
                    CambiarImagen(PictureOperacion, "../../Resources/abierto.png")
                    CambiarImagen(PictureOperacionPos, "../../Resources/abierto.png")
                End If
                ' Both branches send 1, so the CR marquee is switched on at every opening. "And"
                ' binds tighter than "Or" here.
                If Not _sesion.EsReversible And _sesion.OperacionID = 1 Or _sesion.OperacionID = 4 Then
                    ActivarRelevador(_tarjeta.MarquesinaCR, 1, "MarquesinaCR", _tarjeta.Retardo, _tarjeta.porIP)
                Else
                    ActivarRelevador(_tarjeta.MarquesinaCR, 1, "MarquesinaCR", _tarjeta.Retardo, _tarjeta.porIP)
                End If
                ' Only non-reversible lanes light the IAV marquee and send comandoAbre to the
                ' pre-barrier.
                If Not _sesion.EsReversible Then
                    ActivarRelevador(_tarjeta.MarquesinaIAV, 1, "MarquesinaIAV", _tarjeta.Retardo, _tarjeta.porIP)
                End If
                If Not _sesion.EsReversible Then
                    ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoAbre, "BarreraPre", _tarjeta.Retardo, _tarjeta.porIP)
                End If

                Select Case _sesion.CasetaID
                    Case 32
                        _descripcionSentido = _iniLog.Sentido
                        txtSentido.Text = "Sentido" & vbCrLf & _descripcionSentido
                    Case 54
                        _descripcionSentido = _iniLog.Sentido
                        txtSentido.Text = "Sentido" & vbCrLf & _descripcionSentido
                    Case Else
                        _descripcionSentido = _sesion.Cuerpo
                End Select
                cadenaCarril = _
                "Pza:" & _sesion.Caseta & ";" & _
                "Carril:" & _sesion.CarrilID & _descripcionSentido & ";" & _
                "abierto por:" & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & ";" & _
                _sesion.UsuarioNombre & ";" & _sesion.FechaTurno.ToShortDateString & ";" & _
                FormatearHora(_sesion.HoraInicio.ToString) & ";.;."

                tituloLogCarril = _
                "Pza:" & _sesion.Caseta & "," & _
                "Carril:" & _sesion.CarrilID & _sesion.Cuerpo & "," & _
                "abierto por:" & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & "," & _
                _sesion.UsuarioNombre & "," & _sesion.FechaTurno.ToShortDateString & "," & _
                FormatearHora(_sesion.HoraInicio.ToString) & ",,"

                cadenaInsertadora = "Carril:" & _sesion.CarrilID & _sesion.Cuerpo & "," & _
                "abierto por: " & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & "," & _
                _sesion.UsuarioNombre & "," & _sesion.FechaTurno.ToShortDateString & _
                " " & FormatearHora(_sesion.HoraInicio.ToString)

                cadenaSemanticaAIX = "C:" & _sesion.CarrilID & _sesion.Cuerpo & "," & _
                "abierto por: " & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & "," & _
                _sesion.CRInicial & "," & _
                _sesion.FechaTurno.ToString("yyyy-MM-dd") & _
                " " & FormatearHora(_sesion.HoraInicio.ToString)

                ' Unlike the closing variant, CRInicial follows the user ID on the same line, and
                ' the date starts the last line.
                cadenaSemanticaHIK = "C:" & _sesion.CarrilID & _sesion.Cuerpo & "\n" & _
                                  "abierto por: " & _sesion.UsuarioID.Trim.TrimEnd.TrimStart & "," & _sesion.CRInicial & "\n" & _
                                  _sesion.FechaTurno.ToString("yyyy-MM-dd") & _
                                  " " & FormatearHora(_sesion.HoraInicio.ToString)
                lblNuevoDisplay.Text = "Bienvenido"
                Dim display1 As String = "1Bienvenido"
                Dim display2 As String = "2MRO AM"
                Dim display3 As String = "3 "
                If _displayPos.Marca = "DISPLAYKZS" Then
                    EnviarDisplayxSerial(display1, 0)
                    EnviarDisplayxSerial(display2, 0)
                    EnviarDisplayxSerial(display3, 0)
                Else
                    EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                End If
            End If
            If _sesion.OperacionID <> 4 Then
                ActualizarSalidaPreLogDesfasados() ' Se requiere que lo realice cada ves que abra o cierre el turno
            End If
            ' Captions go out in a fixed sequence: HikVision POS, direct title, Eclipse, AIX365
            ' for each active inserter, and AIX. Only the AIX365 sends depend on inserter state.
            EnviarTitulacionHikVisionPos(cadenaCarril, ";")
            GenerarTitulacionDirecta(tituloLogCarril)
            GenerarTitulacionDirectaEclipse(cadenaCarril)


            If Insertador1Activo Then
                EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, cadenaSemanticaHIK)
            End If
            If Insertador2Activo Then
                EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, cadenaSemanticaHIK)
            End If
            ' Unlike RealizarRetiro, this AIX send is not guarded by TitulacionPorAIX = 1.
            EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL & cadenaSemanticaAIX)
            CrearLogTurno()
            Dim err As Exception
            ' A maintenance failure only shows a message. The rest of the opening or closing still
            ' proceeds.
            err = _conexionDatos.IniciarMantenimiento(_sesion.FechaMantenimiento)
            If err IsNot Nothing Then
                MostrarExcepcion("Falla al realizar el manteniniento de la base de datos", 2)
            End If
            ' The lane switches to reversible mode locally, and the same command is sent by UDP to
            ' the reversible partner's IP on port 20145.
            If _sesion.EstoyReversible Then
                OperarRebersible("CambiaARever")
                UDPs.UDP_Send(_sesion.IPReversible, 20145, "CambiaARever")
                _sesion.descripcion = "CambiaANormal"
            End If

            ' OperacionID 4 starts the cut timer. Together with the Finally block, it is the only
            ' mode in which both timers run.
            If _sesion.OperacionID = 4 Then
                tmrCorte.Start()
            End If

            ' Errors from Activar are swallowed here so they never reach the outer Catch. When
            ' Activar returns 28, the maintenance picture and the maintenance display text are
            ' shown.
            Try
                PictureMantenimiento.Visible = False
                _sesion.TipoAccionID = Activar()
                If _sesion.TipoAccionID = 28 Then
                    PictureMantenimiento.Visible = True
                    lblNuevoDisplay.Text = "Modo Mantenimiento"
                    Dim display1 As String = "1Carril en"
                    Dim display2 As String = "2Modo Mantenimiento"
                    Dim display3 As String = "3 "
                    If _displayPos.Marca = "DISPLAYKZS" Then
                        EnviarDisplayxSerial(display1, 0)
                        EnviarDisplayxSerial(display2, 0)
                        EnviarDisplayxSerial(display3, 0)
                    Else
                        EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MostrarExcepcion("Falla apertura Turno Causa: " & ex.Message, 2)
        Finally
            ' tmDE runs only for OperacionID 4 and is stopped for every other mode. This holds
            ' even when the opening or closing failed.
            If _sesion.OperacionID = 4 Then
                tmDE.Start()
            Else
                tmDE.Stop()
            End If
        End Try

    End Sub
End Class
