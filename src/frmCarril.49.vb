' Keeps a lane's queue of pre-detected vehicles in the DetectadosPRE table and shows it on the
' form. InsertarDetectadosPRE works out the charge for a vehicle code, saves one row in the shared
' _detectadosPRE entity, and then redraws the queue. MostrarDetectadosPRE reads the seven oldest
' rows; the first row drives the charge labels, the serial customer display, the tag relay and the
' timers, and later rows only get numbered badges. Deleting the front vehicle goes through
' GuardarPRE with the "DE" key. Option Compare Text makes string tests such as Marca =
' "DISPLAYKZS" or Aforo = "PRE" ignore case.
Option Compare Text
Imports System.Threading
Imports AxWEBWATCH2Lib
Imports Negocio
Imports AForge.Video.DirectShow
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports Negocio.Entidades
Imports System.Net.Mail

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Three guards must pass before the delete runs: a vehicle must be shown in lblVehiculoPRE, no
    ''' payment may be in progress, and at least three seconds must have passed since the last
    ''' payment. The picture is disabled while GuardarPRE runs and enabled again afterwards, so a
    ''' second click cannot start another delete in the meantime.
    ''' </summary>
    Private Sub PictureDeltePRE_Click(sender As Object, e As EventArgs) Handles PictureDeltePRE.Click
        If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then
            MostrarExcepcion("No existe vehiculo", 2)
        Else
            If _pagandoTemporal Then
                MostrarExcepcion("Hay un pago en proceso. Favor de esperar.", 2)
            Else
                ' DateDiff counts whole seconds. If _ultimoPago was two seconds ago, 2 < 3, so the
                ' delete is refused and the operator must retry.
                If DateDiff(DateInterval.Second, _ultimoPago, Now) < 3 Then
                    MostrarExcepcion("Hay un proceso Activo. Favor de volver a intentarlo", 2)
                Else
                    PictureDeltePRE.Enabled = False
                    Cursor = Cursors.WaitCursor
                    ' The shared _pagoID is set before GuardarPRE(0) is called, so that call runs
                    ' with the delete key already in place.
                    _pagoID = "DE" 'Precio key delete
                    GuardarPRE(0)
                    Cursor = Cursors.Default
                    PictureDeltePRE.Enabled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the first image slot and the tariff and class labels are reset here. lblVehiculoPRE and
    ''' the numbered badges keep their values.
    ''' </summary>
    Private Sub LimpiarPRE()
        '-------------------------- 
        _listaImgPre(0).Image = Nothing
        lblTarifa.Text = String.Empty
        lblTipoAuto.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Leaves at once, without touching the screen, when the session is not a PRE count or when a
    ''' crossing is awaited.
    ''' </summary>
    Public Sub MostrarDetectadosPRE()
        Try
            If Not _sesion.Aforo = "PRE" Then Exit Sub
            If _espararCruce Then Exit Sub
            Dim Cuenta As Integer = 0
            Dim msjDisplay As String = ""
            TBTags(0).Text = ""
            _consulta = "Select Count(DetectadosPREID) as Total from DetectadosPRE"
            ' Maximo returns Nothing on success. On an error the tag highlights are reset to white
            ' and the queue is not redrawn.
            Dim Excep = _conexionDatos.Maximo(_consulta, Cuenta)
            If Excep Is Nothing Then 'No hay error 
            Else
                Me.PictureResaltaTelepeaje.BackColor = Color.White
                Me.groCobro.BackColor = Color.White
                Exit Sub
            End If
            ' The queue count is shown before the manual-keyboard, reclassification and
            ' simulated-POS exits, so the count stays current even while the list itself is
            ' frozen.
            Me.lblFila.Text = Cuenta
            If _esTecladoManual Then
                Exit Sub
            End If
            If _reclasificando Then Exit Sub
            If _iniLog.simulaPOS = 1 Then Exit Sub
            ' Ordering by ascending ID puts the oldest detection first, so row 0 is always the
            ' vehicle waiting to be charged.
            _consulta = "Select top 7 * from DetectadosPRE order by DetectadosPREID asc"
            _dataSetDetectados = New DataSet
            _dataSetDetectados = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            ' With no valid data, every tag label is cleared, the display falls back to the
            ' welcome text, and the automatic telepeaje timer is stopped so it cannot fire on an
            ' empty queue.
            If Not _conexionDatos.EsFuenteDatosValido(_dataSetDetectados) Then
                Me.lblNumeroTag.Text = ""
                Me.lblmsjTelepeaje.Text = ""
                txtEstatusNFC.Text = ""
                Me.PictureResaltaTelepeaje.BackColor = Color.White
                Me.groCobro.BackColor = Color.White
                lblNuevoDisplay.Text = "Bienvenido"
                CambiarFormatoDisplay(True, False)
                ' The DISPLAYKZS display takes one message per line, each starting with its line
                ' digit "1", "2" or "3". Any other display gets the whole text in one send.
                If _displayPos.Marca = "DISPLAYKZS" Then
                    Dim Linea1 As String = "1" & "Bienvenido"
                    Dim Linea2 As String = "2" & "MRO AM"
                    Dim Linea3 As String = "3" & " "
                    EnviarDisplayxSerial(Linea1, 0)
                    EnviarDisplayxSerial(Linea2, 0)
                    EnviarDisplayxSerial(Linea3, 0)
                Else
                    EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                End If
                tmrEjecutarTLP.Stop()
                Exit Sub
            Else
                If _dataSetDetectados.Tables(0).Rows.Count > 7 Then Exit Sub

                Dim i As Integer = 0
                Dim j As Integer = 0
                For Each oData As DataRow In _dataSetDetectados.Tables(0).Rows
                    '---------------------------------------------------------------------------
                    Dim VehiculoID As String = oData.Item("VehiculoID_ECT").ToString() & oData.Item("TipoVehiculo_ECT").ToString()
                    ' CInt throws if the axle column holds DBNull. The outer Catch then logs it as
                    ' an alarm.
                    Dim Eje As Integer = CInt(oData.Item("CantidadEje_ECT"))
                    Dim Tipo As String = oData.Item("TipoVehiculo_ECT").ToString()
                    ' When ObtenerImagenPRE returns "NOT", a fixed fallback picture is shown.
                    ' Otherwise the returned name selects a png under Resources.
                    Dim Img As String = _validacion.ObtenerImagenPRE(VehiculoID)

                    If Img = "NOT" Then
                        CambiarImagen(_listaImgPre(i), "../../Resources/T09C+17.png")
                    Else
                        CambiarImagen(_listaImgPre(i), "../../Resources/" + Img + ".png")
                    End If
                    Dim msjTag As String = ""
                    ' A row counts as an electronic tag ("IAV") only when EstatusTag is 1 and the
                    ' trimmed TagID is longer than 10 characters. VB's And evaluates both sides in
                    ' every case.
                    If Convert.ToInt16(oData.Item("EstatusTag")) = 1 And oData.Item("TagID").ToString().Trim.Length > 10 Then
                        msjTag = "IAV"
                    End If
                    ' Only the first row fills the charge labels, the display and the relay. Rows
                    ' after it reach only the badge block below.
                    If i = 0 Then

                        Me.PictureResaltaTelepeaje.BackColor = Color.White
                        Me.groCobro.BackColor = Color.White
                        ' Combines the first row's base charge and its extra-axle charge into the
                        ' amount shown.
                        lblTarifa.Text = oData.Item("Importe_CR") + oData.Item("ImporteEE_CR")
                        If Img = "NOT" Then
                            ' Without a known image, the class label is built from 9 plus the axle
                            ' count. Eje = 3 gives "CARGA 12 Ejes.".
                            lblTipoAuto.Text = "CARGA " + CStr((9 + Eje)) + " Ejes."
                        Else
                            lblTipoAuto.Text = _validacion.ObtenerDescripcion(VehiculoID)
                        End If
                        lblVehiculoPRE.Text = VehiculoID
                        If _displayPos.Marca <> "DISPLAYKZS" Then
                            ' Displays other than DISPLAYKZS get the class and the amount on one
                            ' line, separated by two spaces and a dollar sign.
                            EnviarDatosDisplaySerial(lblTipoAuto.Text + Space(2) + "$" + lblTarifa.Text.ToString, False)
                        End If
                        '------------------------Asignar msj al display-----------------
                        _msj = lblTipoAuto.Text & vbCrLf & "$" & lblTarifa.Text.ToString
                        msjDisplay = lblTipoAuto.Text & vbCrLf & "$" & lblTarifa.Text.ToString
                        ' While a payment is in progress the on-screen and serial display are left
                        ' as they are. Only the labels and _msj are updated.
                        If Not _pagandoTemporal Then
                            lblNuevoDisplay.Text = msjDisplay
                            CambiarFormatoDisplay(True, False)
                            If _displayPos.Marca = "DISPLAYKZS" Then
                                Dim Linea1 As String = ""
                                Dim Linea2 As String = ""
                                Dim Linea3 As String = ""
                                Dim Separar As String() = Split(_validacion.ObtenerDescripcionClase(VehiculoID), "-")
                                If Separar.Length > 1 Then
                                    If Separar(1).Trim.Length <= 3 Then
                                        Linea1 = "1" & Separar(0)
                                        Linea2 = "2" & "$:" & lblTarifa.Text.ToString
                                        Linea3 = "3" & " " & Separar(1)
                                    Else
                                        Linea1 = "1" & Separar(0)
                                        Linea2 = "2" & Separar(1)
                                        Linea3 = "3" & "$:" & lblTarifa.Text.ToString
                                    End If
                                End If
                                '------------Enviar datos al Display serial-----------
                                EnviarDisplayxSerial(Linea1, 0)
                                EnviarDisplayxSerial(Linea2, 0)
                                EnviarDisplayxSerial(Linea3, 0)
                            End If

                        End If

                        '-------------------------------------------------------------
                        If _iniLog.TelepeajePRE = 1 And (Convert.ToInt16(oData.Item("EstatusTag")) = 1 And oData.Item("TagID").ToString().Trim.Length > 10) Then
                            Me.PictureResaltaTelepeaje.BackColor = Color.Lime
                            Me.groCobro.BackColor = Color.Lime
                            lblNumeroTag.Text = oData.Item("TagID").ToString.Trim
                            TBTags(0).Text = lblNumeroTag.Text
                            lblmsjTelepeaje.Text = "Valido"
                            _msj = "Valido" & vbCrLf & lblNumeroTag.Text
                            '-------------------------------------------------------------------
                            If Not _pagandoTemporal Then
                                lblNuevoDisplay.Text = msjDisplay & vbCrLf & oData.Item("TagID").ToString.Trim & vbCrLf & "Valido"
                                Dim Tono1 = "1" & lblTipoAuto.Text
                                Dim Tono2 = "2" & lblNumeroTag.Text
                                Dim Tono3 = "3" & lblmsjTelepeaje.Text
                                If _displayPos.Marca <> "DISPLAYKZS" Then
                                    EnviarDatosDisplaySerial(_msj, False)
                                Else
                                    EnviarDisplayxSerial(Tono1, 0)
                                    EnviarDisplayxSerial(Tono2, 0)
                                    EnviarDisplayxSerial(Tono3, 0)
                                End If
                                CambiarFormatoDisplay(False, True)

                                ' In operation mode 4 the tag-panel relay is driven with state 1
                                ' for a valid tag. The invalid-tag and no-tag paths below use
                                ' state 0.
                                If _sesion.OperacionID = 4 Then
                                    ActivarRelevador(_iniLog.ExclusivoTagPanel, 1, "ExclusivoTagPanelValido", _iniLog.ExclusivoTagPanelRetardo, _tarjeta.porIP)
                                End If
                            End If
                            ' The automatic telepeaje timer starts only when the lane does not
                            ' wait for the cabin loop and automatic charging is on for the
                            ' session.
                            If _iniLog.EsperarLoopCabina = 0 And _sesion.TLPCobroAutomatico = 1 Then tmrEjecutarTLP.Start()
                            msjTag = "IAV"
                            '----------------------------------------------------------------
                            Dim msgLogTLP As String = "DetectadosPRE TagID: " & lblNumeroTag.Text & " Estatus: " & lblmsjTelepeaje.Text & " Clase: " & lblTipoAuto.Text
                            GuardarLogOperacionTLP(msgLogTLP)
                        ElseIf _iniLog.TelepeajePRE = 1 And Not (Convert.ToInt16(oData.Item("EstatusTag")) = 1) And oData.Item("TagID").ToString().Trim.Length > 10 Then ''Este aplica para -Invalido

                            Me.PictureResaltaTelepeaje.BackColor = Color.White
                            Me.groCobro.BackColor = Color.White
                            lblNumeroTag.Text = oData.Item("TagID").ToString.Trim
                            TBTags(0).Text = ""
                            txtEstatusNFC.Text = oData.Item("DescripcionTag").ToString
                            lblmsjTelepeaje.Text = "Invalido"
                            If _displayPos.Marca <> "DISPLAYKZS" Then
                                EnviarDatosDisplaySerial("Invalido", False)
                            End If
                            '------------------------Asignar msj al display-----------------
                            _msj = "Invalido" & vbCrLf & lblNumeroTag.Text
                            TagsInv(0).Text = lblNumeroTag.Text
                            If Not _pagandoTemporal Then
                                lblNuevoDisplay.Text = msjDisplay & vbCrLf & oData.Item("TagID").ToString.Trim & vbCrLf & "Invalido"
                                If _displayPos.Marca = "DISPLAYKZS" Then
                                    Dim Tono1 = ""
                                    Dim Tono2 = ""
                                    Dim Tono3 = ""
                                    Dim Separar As String() = Nothing
                                    Dim TagInvalido As String = ""
                                    '------------------------Enviar datos al Display serial-----------
                                    'Descripcion del tag rechazado completo
                                    'XXXXXXXXXX-XXXXXXXXXXXXXXX
                                    'La Linea 3 tiene que ser el dato despues de separar Split(texto,"-")(1)
                                    Try
                                        Separar = Split(oData.Item("DescripcionTag").ToString(), "-")
                                    Catch ex As Exception

                                    End Try
                                    If Separar.Length > 1 Then
                                        TagInvalido = Separar(1).ToString
                                    End If

                                    Dim Separar2 As String() = Split(_validacion.ObtenerDescripcionClase(VehiculoID), "-")
                                    If Separar2.Length > 0 Then
                                        Tono1 = "1" & Separar2(0)
                                        Tono2 = "2" & lblNumeroTag.Text.Trim
                                        Tono3 = "3" & TagInvalido
                                    End If
                                    EnviarDisplayxSerial(Tono1, 0)
                                    EnviarDisplayxSerial(Tono2, 0)
                                    EnviarDisplayxSerial(Tono3, 0)
                                End If
                                CambiarFormatoDisplay(False, False)
                                If _sesion.OperacionID = 4 Then
                                    ActivarRelevador(_iniLog.ExclusivoTagPanel, 0, "_iniLog.ExclusivoTagPanelInValido", _iniLog.ExclusivoTagPanelRetardo, _tarjeta.porIP)
                                    ' After the relay is set to 0, tmrEjecutarRHZ is started for
                                    ' the rejected vehicle.
                                    tmrEjecutarRHZ.Start()
                                End If
                            End If
                            '----------------------------------------------------------------
                            Dim msgLogTLP As String = "DetectadosPRE TagID: " & lblNumeroTag.Text & " Estatus: " & lblmsjTelepeaje.Text & " Clase: " & lblTipoAuto.Text
                            GuardarLogOperacionTLP(msgLogTLP)

                        Else
                            ' Reached when the first row has no usable tag, or when PRE telepeaje
                            ' is off. Only operation mode 4 reacts, with "RECHAZADO"/"SIN TAG" and
                            ' relay state 0.
                            If _sesion.OperacionID = 4 Then
                                If _displayPos.Marca = "DISPLAYKZS" Then
                                    Dim Linea1 As String = "1" & "RECHAZADO"
                                    Dim Linea2 As String = "2" & "SIN TAG"
                                    Dim Linea3 As String = "3" & " "
                                    '------------Enviar datos al Display serial-----------
                                    EnviarDisplayxSerial(Linea1, 0)
                                    EnviarDisplayxSerial(Linea2, 0)
                                    EnviarDisplayxSerial(Linea3, 0)
                                Else
                                    EnviarDatosDisplaySerial("RECHAZADO", False)
                                End If
                                ActivarRelevador(_iniLog.ExclusivoTagPanel, 0, "_iniLog.ExclusivoTagPanelInValido", _iniLog.ExclusivoTagPanelRetardo, _tarjeta.porIP)
                                tmrEjecutarRHZ.Start()
                            End If
                        End If
                    End If

                    ' Badges are one-based and only rows after the first are updated. A third row
                    ' with a valid tag shows "3 IAV" on green, and any other row shows just its
                    ' number on white.
                    If i > 0 Then
                        If msjTag = "IAV" Then
                            _listaImgNum(i).Text = CStr((i + 1)) & Space(1) & msjTag
                            _listaImgNum(i).BackColor = Color.FromArgb(0, 192, 0)
                            _listaImgNum(i).ForeColor = Color.White
                        Else
                            _listaImgNum(i).Text = CStr((i + 1))
                            _listaImgNum(i).BackColor = Color.White
                            _listaImgNum(i).ForeColor = SystemColors.ControlText
                        End If
                    End If
                    i = i + 1
                Next


                ' The table is counted again after drawing, because rows may have been added
                ' meanwhile. With 9 rows the label shows "9...", meaning more exist than the seven
                ' drawn.
                _consulta = "Select Count(DetectadosPREID) as Total from DetectadosPRE"
                Dim xCuenta As Integer = 0
                Dim xExcep = _conexionDatos.Maximo(_consulta, xCuenta)
                If xExcep Is Nothing Then 'No hay error 
                Else
                    Exit Sub
                End If
                If xCuenta > 7 Then
                    Me.lblFila.Text = xCuenta.ToString & "..."
                End If
            End If
        Catch ex As Exception
            ' Any error is stored as an alarm with the session's lane and shift data, then shown
            ' to the operator. It is not rethrown.
            _datosAviso.Mensaje = "MostrarDetectadosPRE Causa:" & ex.Message
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            MostrarExcepcion("MostrarDetectadosPRE Causa:" & ex.Message, 2)

        End Try
    End Sub
    ''' <summary>
    ''' The last character of Carro is the vehicle type and the rest is the vehicle ID. For "ABC"
    ''' the ID is "AB" and the type is "C". Reversible lanes store nothing.
    ''' </summary>
    Public Sub InsertarDetectadosPRE(ByVal Carro As String)
        Try
            If _sesion.EsReversible = True Then Exit Sub
            _tarifa = New Tarifa()
            ' The trimmed code is priced under the "NOR" scheme against _dataSetTarifa. The
            ' results are read back from the Tarifa properties.
            _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, Carro.Trim.TrimEnd.TrimStart, "NOR", _dataSetTarifa, "")
            _detectadosPRE.Procesado = False
            _detectadosPRE.VehiculoID_ECT = Carro.Substring(0, Carro.Length - 1)
            _detectadosPRE.TipoVehiculo_ECT = Microsoft.VisualBasic.Right(Carro, 1)
            _detectadosPRE.Importe_ECT = _tarifa.ImporteVehiculo
            Dim ImporteEE As Decimal
            ' Types C and B get axle type "P". Every other type gets "L".
            Select Case _detectadosPRE.TipoVehiculo_ECT
                Case "C", "B"
                    _detectadosPRE.TipoEje_ECT = "P"
                Case Else
                    _detectadosPRE.TipoEje_ECT = "L"
            End Select

            ImporteEE = _tarifa.ImporteEjesEE
            ' For these TXT types on "L" axles with more than one extra axle, the extra-axle
            ' amount is the single-axle rate TarifaEE, not ImporteEjesEE. With CantidadEjesEE = 2,
            ' ImporteEE equals TarifaEE.
            Select Case _sesion.TipoTXT
                Case "PLB", "PSB", "PSL", "PAH", "PCA"
                    If _detectadosPRE.TipoEje_ECT = "L" Then

                        If _tarifa.CantidadEjesEE > 1 Then
                            ImporteEE = _tarifa.TarifaEE
                        End If

                    End If
            End Select
            _detectadosPRE.CantidadEje_ECT = _tarifa.CantidadEjesEE 'cantidad excedente
            _detectadosPRE.TarifaEE_ECT = _tarifa.TarifaEE 'Tarifa individual eje extra
            _detectadosPRE.ImporteEE_ECT = ImporteEE

            ' The CR fields start as an exact copy of the detection (ECT) values, so both sets
            ' agree when the row is first stored.
            _detectadosPRE.VehiculoID_CR = _detectadosPRE.VehiculoID_ECT
            _detectadosPRE.TipoVehiculo_CR = _detectadosPRE.TipoVehiculo_ECT
            _detectadosPRE.Importe_CR = _detectadosPRE.Importe_ECT
            _detectadosPRE.TipoEje_CR = _detectadosPRE.TipoEje_ECT
            _detectadosPRE.CantidadEje_CR = _detectadosPRE.CantidadEje_ECT
            _detectadosPRE.TarifaEE_CR = _tarifa.TarifaEE 'Tarifa individual eje extra
            _detectadosPRE.ImporteEE_CR = ImporteEE
            Dim _tmpFechaPago As Date = Now
            ' Detection and marking times get the same timestamp string in yyyy-MM-dd HH:mm:ss
            ' form.
            Dim _fechaPago = _tmpFechaPago.ToString("yyyy-MM-dd HH:mm:ss")
            _detectadosPRE.FechaMarcacionCR = _fechaPago
            _detectadosPRE.FechaDeteccionECT = _fechaPago
            _conexionDatos.GuardarDetectadosPRE(_detectadosPRE)
            ' The queue is redrawn only when the save reports response ID 1.
            If _conexionDatos._respuestaID = 1 Then MostrarDetectadosPRE()
        Catch ex As Exception

            ' A failure is shown and logged as an alarm, and nothing is rethrown. A failed insert
            ' leaves the queue display unchanged.
            MostrarExcepcion("Falla Insertar Detectados pre causa: " & ex.ToString, 2)
            _datosAviso.Mensaje = "Falla Insertar Detectados pre causa: " & ex.ToString
            _sesion.descripcion = _datosAviso.Mensaje
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)

        End Try

    End Sub
    ''' <summary>
    ''' Keeps only the digits found among the first three characters. "C12X" becomes "C12", which
    ''' becomes "12". If those characters are all blank, no Return is reached and the function
    ''' yields Nothing.
    ''' </summary>
    Public Function QuitarLetras(ByVal cadenaTexto As String) As String
        Dim texto As String = "" 'texto donde almacenaremos los numeros que vayamos extrayendo
        Dim i As Integer
        Try
            cadenaTexto = Microsoft.VisualBasic.Left(cadenaTexto, 3)
            If cadenaTexto.Trim.Length > 0 Then
                texto = ""
                For i = 1 To Len(cadenaTexto) 'el bucle se repetira para cada letra que tenga el codigo
                    ' Mid is one-based, and InStr returns 0 when the character is not among the
                    ' digits.
                    If InStr("0123456789", Mid(cadenaTexto, i, 1), CompareMethod.Text) <> 0 Then 'comparamos cada letra con los digitos del 0 al 9. Si encuentra alguno huardamos el dato que ha ecnontrado.
                        texto = texto & Mid(cadenaTexto, i, 1)
                    End If
                Next
                Return texto
            End If
        Catch ex As Exception
            texto = ""
            Return texto
        End Try
    End Function
    ''' <summary>
    ''' Unlike QuitarLetras, this scans the whole string. "A1-2b3" gives "123".
    ''' </summary>
    Private Function SoloNumeros(ByVal Micadena As String) As String
        ' sólo caracteres numericos
        Dim ValidChars As String = "0123456789"
        Return FilterString(Micadena, ValidChars)
    End Function
    ''' <summary>
    ''' Characters are kept in their original order when they appear in ValidChars. The ByRef
    ''' arguments are only read, never changed.
    ''' </summary>
    Private Function FilterString(ByRef text As String, ByRef ValidChars As String) As String
        '--------------------------------------
        Dim texto As String = "" 'texto donde almacenaremos los numeros que vayamos extrayendo
        Dim i As Integer
        For i = 1 To Len(text) 'el bucle se repetira para cada letra que tenga el codigo
            If InStr(ValidChars, Mid(text, i, 1), CompareMethod.Text) <> 0 Then 'comparamos cada letra con los digitos del 0 al 9. Si encuentra alguno huardamos el dato que ha ecnontrado.
                texto = texto & Mid(text, i, 1)
            End If
        Next
        Return texto
    End Function
    ''' <summary>
    ''' Normal mode shows bold 12-point yellow text. Otherwise the text is regular 9 point, lime for
    ''' a valid tag and yellow for an invalid one. MostrarDetectadosPRE uses (True, False), (False,
    ''' True) and (False, False) for these cases.
    ''' </summary>
    Private Sub CambiarFormatoDisplay(ByVal normal As Boolean, ByVal valido As Boolean)
        Try
            Select Case normal
                Case True
                    lblNuevoDisplay.BackColor = Color.Black
                    lblNuevoDisplay.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                    lblNuevoDisplay.ForeColor = Color.Yellow
                Case Else
                    lblNuevoDisplay.BackColor = Color.Black
                    lblNuevoDisplay.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                    If valido Then lblNuevoDisplay.ForeColor = Color.Lime Else lblNuevoDisplay.ForeColor = Color.Yellow
            End Select
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Resets every field of the shared _detectadosPRE entity, including both charge sets, the tag
    ''' data, and both timestamps, which get a fixed literal in the same format.
    ''' </summary>
    Private Sub LimpiarDetectadosPRE()
        '-------------------------------------------------------------------------------
        _detectadosPRE.Procesado = False
        _detectadosPRE.VehiculoID_ECT = String.Empty
        _detectadosPRE.TipoVehiculo_ECT = String.Empty
        _detectadosPRE.Importe_ECT = 0
        _detectadosPRE.TipoEje_ECT = String.Empty
        _detectadosPRE.CantidadEje_ECT = 0
        _detectadosPRE.TarifaEE_ECT = 0
        _detectadosPRE.ImporteEE_ECT = 0
        _detectadosPRE.VehiculoID_CR = String.Empty
        _detectadosPRE.TipoVehiculo_CR = String.Empty
        _detectadosPRE.Importe_CR = 0
        _detectadosPRE.TipoEje_CR = String.Empty
        _detectadosPRE.CantidadEje_CR = 0
        _detectadosPRE.TarifaEE_CR = 0
        _detectadosPRE.ImporteEE_CR = 0
        _detectadosPRE.FechaDeteccionECT = "2001-01-01 00:00:00"
        _detectadosPRE.FechaMarcacionCR = "2001-01-01 00:00:00"

        '------------------------------- tags--------------------------------------------
        _detectadosPRE.TagID = String.Empty
        ' Stored as a Boolean here, while MostrarDetectadosPRE reads the saved column as a number
        ' compared with 1.
        _detectadosPRE.EstatusTag = False 'Estatus 
        _detectadosPRE.DescripcionTag = String.Empty
        _detectadosPRE.SaldoTag = 0
        '------------------------------------------------------------------------------------
    End Sub
#Region " Variables "

#End Region
End Class
