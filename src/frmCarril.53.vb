' Manages the lane form's queue of pre-classified vehicles, which lives in the DetectadosPRE,
' DetectadosPRELog and DetectadosPREManual tables. Each SQL statement is built in the shared
' _consulta field and run through _conexionDatos, and the error it returns is kept in _excepcion
' and appended to a status box rather than thrown. The queue methods act only when _sesion.Aforo
' is "PRE". Option Compare Text makes that test, and every other string comparison or Select Case
' here, case-insensitive. Reclasificar recalculates the tariff for a new vehicle code and sends it
' to the display, and CambiarColorPanel then shows the reclassified state. Several timers stop
' themselves before their work and restart afterwards, so the next tick only starts once the
' current work has returned.
Option Compare Text

Imports System.IO.Ports
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports System.Threading


Imports System.Windows.Forms
Imports System.Drawing
Imports System.Printing
Imports Negocio
Imports Negocio.Entidades
Imports System.Runtime.InteropServices


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Marcacion"


    ''' <summary>
    ''' Handles one log row per call: the unexited row with the lowest DetectadosPREID. If that row
    ''' is already Procesado, it is marked Salida=1. If not, nothing changes, so that row holds back
    ''' every later row until it is processed. Repeated calls walk through the log in ID order.
    ''' </summary>
    Private Sub ActualizarSalidaPreLogDesfasados()
        Dim posOutPerdidos As New DataSet
        Dim ex As Exception = Nothing
        Try
            ' Eliminar los detectados ya cobrados
            _consulta = "SELECT * FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
            posOutPerdidos = New DataSet
            posOutPerdidos.Clear()
            posOutPerdidos = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If _conexionDatos.EsFuenteDatosValido(posOutPerdidos) = False Then
                Exit Sub
            End If
            ' Only the first returned row is checked. The field is compared with True through late
            ' binding, so a bit column of 1 counts as processed.
            If posOutPerdidos.Tables(0).Rows(0)("Procesado") = True Then
                ' The UPDATE evaluates the same MIN subquery again rather than using the ID read
                ' above. It hits the same row only if no other writer set Salida on that row
                ' between the two statements.
                _consulta = "Update DetectadosPRELog Set Salida=1,Procesado=1 FROM DetectadosPRELog WHERE DetectadosPREID =(Select Min(DetectadosPREID) from DetectadosPRELog where Salida=0);"
                ex = _conexionDatos.Actualizar(_consulta)
                If ex IsNot Nothing Then
                    ' An update failure is only logged with the time, and the row stays Salida=0
                    ' to be retried on the next call.
                    txtEstatusNFC.AppendText("Falla Actualiza Desfazados:  " & DateAndTime.Now.ToString("HH:mm:ss") & vbNewLine)
                End If
            End If

        Catch ex1 As Exception
            ' The 2 is passed through to MostrarExcepcion unchanged.
            MostrarExcepcion(ex1.Message, 2)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the front of the queue, the row with the lowest ID, so vehicles leave in the order
    ''' they were detected. On failure the screen is left as it was, so the displayed queue still
    ''' matches the table.
    ''' </summary>
    Private Sub EliminarDetectadoPRE()
        If _sesion.Aforo = "PRE" Then
            _consulta = "Delete from DetectadosPRE where DetectadosPREID In (Select MIN(DetectadosPREID) from DetectadosPRE)"
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.AppendText("Falla al eliminar detectadosPRE. Causa: " & _excepcion.ToString & Space(1) & Now & Space(1) & (vbNewLine))
            Else
                Limpiar()
                ' The seven picture slots and their number labels are cleared by fixed indexes 0
                ' to 6, so both lists must hold at least seven controls.
                _listaImgPre(0).Image = Nothing
                _listaImgPre(1).Image = Nothing
                _listaImgPre(2).Image = Nothing
                _listaImgPre(3).Image = Nothing
                _listaImgPre(4).Image = Nothing
                _listaImgPre(5).Image = Nothing
                _listaImgPre(6).Image = Nothing
                _listaImgNum(0).Text = ""
                _listaImgNum(1).Text = ""
                _listaImgNum(2).Text = ""
                _listaImgNum(3).Text = ""
                _listaImgNum(4).Text = ""
                _listaImgNum(5).Text = ""
                _listaImgNum(6).Text = ""
                lblFila.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this empties the whole DetectadosPREManual table in PRE mode. A failure is
    ''' only logged.
    ''' </summary>
    Private Sub ActualizarMarcacionManualMinimo()
        If _sesion.Aforo = "PRE" Then
            _consulta = "Delete from DetectadosPREManual;"
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.AppendText("Falla al eliminar marcación manual.. Causa: " & _excepcion.ToString & Space(1) & Now & Space(1) & (vbNewLine))
            Else

            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets 18 device rows to 'OK' in one batch, all with the same timestamp. The timestamp uses a
    ''' 24-hour clock, so rows written in the same second get identical Fecha values. IDs 12 to 18
    ''' all get AlarmaID 59.
    ''' </summary>
    Private Sub ActualizarEstadoDispositivos()
        Try
            Dim ts As String
            ts = DateAndTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
            ' This multi-line string literal keeps its line breaks and indentation inside the SQL.
            ' That is only whitespace between the statements, which are separated by semicolons.
            _consulta = "Update EstadoDispositivos SET Estatus='OK',AlarmaID=33,Fecha='" & ts & "' where  ID=1;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=35,Fecha='" & ts & "' where  ID=2;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=39,Fecha='" & ts & "' where  ID=3;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=56,Fecha='" & ts & "' where  ID=4;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=42,Fecha='" & ts & "' where  ID=5;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=44,Fecha='" & ts & "' where  ID=6;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=46,Fecha='" & ts & "' where  ID=7;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=48,Fecha='" & ts & "' where  ID=8;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=50,Fecha='" & ts & "' where  ID=9;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=52,Fecha='" & ts & "' where  ID=10;
                        Update EstadoDispositivos SET Estatus='OK',AlarmaID=53,Fecha='" & ts & "' where  ID=11;
                        Update EstadoDispositivos Set Estatus='OK',AlarmaID=59, fecha ='" & ts & "' where  ID=12;
                        Update EstadoDispositivos Set Estatus='OK',AlarmaID=59, fecha ='" & ts & "' where  ID=13;
                        Update EstadoDispositivos Set Estatus='OK',AlarmaID=59, fecha ='" & ts & "' where  ID=14;
                        Update EstadoDispositivos Set Estatus='OK',AlarmaID=59, fecha ='" & ts & "' where  ID=15;
                        Update EstadoDispositivos Set Estatus='OK',AlarmaID=59, fecha ='" & ts & "' where  ID=16;
                        Update EstadoDispositivos Set Estatus='OK',AlarmaID=59, fecha ='" & ts & "' where  ID=17;
                        Update EstadoDispositivos Set Estatus='OK',AlarmaID=59, fecha ='" & ts & "' where  ID=18;"

            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.AppendText("Falla al actualizar el estado de dispositivos Causa: " & _excepcion.ToString & Space(1) & Now & Space(1) & (vbNewLine))
            Else

            End If
        Catch ex1 As Exception
            MostrarExcepcion(ex1.Message, 2)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the newest queue entry, the highest ID, rather than the oldest, so the most recently
    ''' detected vehicle is taken back. The screen is cleared the same way as in
    ''' EliminarDetectadoPRE, with Limpiar run last instead of first.
    ''' </summary>
    Private Sub EliminarDetectadoReversa()

        If _sesion.Aforo = "PRE" Then
            _consulta = "Delete from DetectadosPRE where DetectadosPREID In (Select MAX(DetectadosPREID) from DetectadosPRE)"
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.AppendText("Falla al eliminar detectadosPRE. Causa: " & _excepcion.ToString & Space(1) & Now & Space(1) & (vbNewLine))
            Else

                _listaImgPre(0).Image = Nothing
                _listaImgPre(1).Image = Nothing
                _listaImgPre(2).Image = Nothing
                _listaImgPre(3).Image = Nothing
                _listaImgPre(4).Image = Nothing
                _listaImgPre(5).Image = Nothing
                _listaImgPre(6).Image = Nothing

                _listaImgNum(0).Text = ""
                _listaImgNum(1).Text = ""
                _listaImgNum(2).Text = ""
                _listaImgNum(3).Text = ""
                _listaImgNum(4).Text = ""
                _listaImgNum(5).Text = ""
                _listaImgNum(6).Text = ""
                lblFila.Text = ""

                Limpiar()
            End If
        End If
    End Sub
    Private Sub EliminarDetectadoReversaLog()
        If _sesion.Aforo = "PRE" Then
            ' The log row is kept rather than deleted. The newest unprocessed entry is closed as
            ' processed and exited and tagged 'RVS', so the history still shows the reversal.
            _consulta = "Update DetectadosPRELog SET Procesado=1,Salida=1,DescripcionTag='RVS' where DetectadosPREID In (Select MAX(DetectadosPREID) from DetectadosPRELog where Procesado=0);"
            _excepcion = _conexionDatos.Actualizar(_consulta)
            If _excepcion IsNot Nothing Then
                lblEstatus.AppendText("Falla al eliminar detectadosPRE. Causa: " & _excepcion.ToString & Space(1) & Now & Space(1) & (vbNewLine))
            Else

            End If
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Polls the shared flag Hilos.TitulaYa. The timer is stopped so GenerarTitulacion cannot be
    ''' entered again by a later tick while it runs. The flag is cleared after the call, so each
    ''' time the flag is raised produces one generation.
    ''' </summary>
    Private Sub tmrTitula_Tick(sender As Object, e As EventArgs) Handles tmrTitula.Tick
        tmrTitula.Stop()
        If Hilos.TitulaYa Then
            GenerarTitulacion(1, "", 3)
            Hilos.TitulaYa = False
        End If
        tmrTitula.Start()

    End Sub

#Region "PRE"

    ''' <summary>
    ''' Se utiliza para sobrescribir la marcacion detectada ECT para una reclasificacion
    ''' </summary>
    ''' <param name="porConsola">Indica si la reclasificacion viene desde la consola</param>
    ''' <param name="nuevoVehiculoMarcado">En caso de ser por consola se requiere el nuevo codigo marcado</param>
    ''' <param name="nuevaDescripcion">En caso de ser por consola se requiere la nueva descripcion del tipo de vehiculo</param>
    ''' <param name="nuevoVehiculoImagen">En caso de ser por consola se requiere el nuevo nombre de la imagen del tipo de vehiculo</param>
    Public Sub Reclasificar(porConsola As Boolean, nuevoVehiculoMarcado As String, nuevaDescripcion As String, nuevoVehiculoImagen As String)
        Try
            Dim vehiculoMarcado As String = ""
            Dim descripcion As String = ""
            Dim vehiculoImagen As String = ""
            Dim idClase As String = ""
            ' Nothing is shown to reclassify, so the method leaves before opening a dialog or
            ' recalculating.
            If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then Exit Sub
            Dim importeEjes As Decimal
            Dim ultimo, tipoEje, consulta As String
            Dim pos As DataSet
            Dim valido, sinTag As Boolean
            Dim frm As frmManual
            ' From the lane, a modal frmManual is seeded with the current code, description and
            ' image. Cancelling disposes it and exits with the screen untouched. From the console,
            ' the caller supplies the new values directly and no dialog appears.
            If Not porConsola Then
                frm = New frmManual(lblVehiculoPRE.Text, lblTipoAuto.Text, _validacion.ObtenerImagenPRE(lblVehiculoPRE.Text), _iniLog.PosicionX, _iniLog.PosicionY)
                frm.ShowDialog()
                If frm._cancelado Then frm.Dispose() : Exit Sub
                _reclasificando = True
                vehiculoMarcado = frm._vehiculoMarcado
                descripcion = frm._descripcion
                vehiculoImagen = frm._vehiculoImagen
                ' The manual path loads the image from a Resources folder relative to the working
                ' directory. The console path treats nuevoVehiculoImagen as a complete file path.
                _listaImgPre(0).Image = Image.FromFile("../../Resources/" & vehiculoImagen & ".png")
                ' idClase is filled only on the manual path, so a console reclassification never
                ' reaches the three-line display branch below.
                idClase = frm._IdClase
                frm.Dispose()
            Else
                vehiculoMarcado = nuevoVehiculoMarcado
                descripcion = nuevaDescripcion
                vehiculoImagen = nuevoVehiculoImagen
                _listaImgPre(0).Image = Image.FromFile(vehiculoImagen)
            End If
            ' A fresh Tarifa is calculated for each reclassification with payment type "NOR".
            ' ImporteEjesEE is the extra-axle amount used by default.
            _tarifa = New Tarifa()
            _pagoID = "NOR"
            _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, vehiculoMarcado, _pagoID, _dataSetTarifa, "")
            importeEjes = _tarifa.ImporteEjesEE
            ' The last character of the vehicle code picks the axle type. A code ending in "C" or
            ' "B" gives "P", and anything else gives "L".
            ultimo = Strings.Right(vehiculoMarcado, 1)
            tipoEje = ""
            Select Case ultimo.Trim
                Case "C", "B"
                    tipoEje = "P"
                Case Else
                    tipoEje = "L"
            End Select
            ' For these session types, a vehicle with axle type "L" and more than one extra axle
            ' is charged TarifaEE instead of ImporteEjesEE. For example, TipoTXT "PSB", a code
            ' ending in "A" and CantidadEjesEE = 2 use TarifaEE.
            Select Case _sesion.TipoTXT
                Case "PLB", "PSB", "PSL", "PAH", "PCA"
                    If tipoEje = "L" AndAlso _tarifa.CantidadEjesEE > 1 Then importeEjes = _tarifa.TarifaEE
            End Select
            lblTarifa.Text = _tarifa.ImporteVehiculo + importeEjes
            lblTipoAuto.Text = descripcion
            lblVehiculoPRE.Text = vehiculoMarcado
            lblmsjT.Text = lblTipoAuto.Text & Space(2) & "$" & lblTarifa.Text
            _msj = lblTipoAuto.Text & vbNewLine & "$" & lblTarifa.Text
            ' The oldest queued row supplies the tag shown with the new class. A row is needed to
            ' clear sinTag. The tag is reported Valido or Invalido only when its trimmed ID has at
            ' least 10 characters, so a shorter ID gives sinTag False and valido False.
            consulta = "Select top 1 * from DetectadosPRE order by DetectadosPREID asc;"
            pos = New DataSet
            pos = _conexionDatos.ObtenerFuenteDeDatos(consulta)
            valido = False
            sinTag = True
            If _conexionDatos.EsFuenteDatosValido(pos) Then
                Dim estatusTag As Boolean = Boolean.Parse(CStr(pos.Tables(0).Rows(0)("EstatusTag")))
                Dim tagID As String = CStr(pos.Tables(0).Rows(0)("TagID"))
                sinTag = False
                If tagID.Trim.Length >= 10 Then
                    If estatusTag Then
                        _msj = lblTipoAuto.Text & vbNewLine & "$" & lblTarifa.Text & vbNewLine & tagID & vbNewLine & "Valido"
                        valido = True
                    Else
                        _msj = lblTipoAuto.Text & vbNewLine & "$" & lblTarifa.Text & vbNewLine & tagID & vbNewLine & "Invalido"
                        valido = False
                    End If
                End If
            End If
            MostrarNuevoDisplayHilo(_msj)
            CambiarFormatoDisplay(sinTag, valido)
            ' Other display models receive one line. DISPLAYKZS receives three strings, each
            ' starting with its row digit 1 to 3.
            If _displayPos.Marca <> "DISPLAYKZS" Then
                EnviarDatosDisplaySerial(lblTipoAuto.Text & Space(2) & "$" & lblTarifa.Text.ToString, False)
            ElseIf _displayPos.Marca = "DISPLAYKZS" And idClase.Trim.Length > 0 Then
                ' idClase is expected as "type-axles" with a number after the hyphen. For example,
                ' "C-5" sends "1Camion", "25 Ejes" and "3$:" plus the tariff, and "A-2" sends
                ' "1Auto", "2 + 2 Ejes" and the price.
                Dim partes() As String = Split(idClase, "-")
                If partes.Length > 0 Then
                    Dim tipo As String = partes(0).ToString
                    Dim ejes As Integer = CInt(partes(1))
                    Dim linea1 As String = ""
                    Dim linea2 As String = ""
                    Dim linea3 As String = ""
                    Select Case tipo
                        Case "M"
                            linea1 = "1Moto"
                            linea2 = "2$:" & lblTarifa.Text
                            linea3 = "3 "
                        Case "A"
                            linea1 = "1Auto"
                            If ejes >= 1 Then
                                linea2 = "2 + " & ejes & " Ejes"
                                linea3 = "3$:" & lblTarifa.Text
                            Else
                                linea2 = "2$:" & lblTarifa.Text
                                linea3 = "3 "
                            End If
                        Case "C"
                            linea1 = "1Camion"
                            ' Trucks with 9 or more axles show a plus sign, as in "2+9 Ejes",
                            ' while 5 axles show "25 Ejes". A type letter not listed leaves all
                            ' three lines empty, but all three are still sent.
                            If ejes >= 9 Then
                                linea2 = "2+" & ejes & " Ejes"
                                linea3 = "3$:" & lblTarifa.Text
                            Else
                                linea2 = "2" & ejes & " Ejes"
                                linea3 = "3$:" & lblTarifa.Text
                            End If
                        Case "B"
                            linea1 = "1Bus"
                            linea2 = "2$:" & lblTarifa.Text
                            linea3 = "3 "
                    End Select
                    EnviarDisplayxSerial(linea1, 0)
                    EnviarDisplayxSerial(linea2, 0)
                    EnviarDisplayxSerial(linea3, 0)
                End If
            End If
            CambiarColorPanel("Reclasificado")
        Catch ex As Exception
            ' On any failure the status box is overwritten, not appended, and an alarm of type 1
            ' is recorded with the session's lane and shift data. The screen may be left partly
            ' updated.
            txtEstatusNFC.Text = "Detalle Reclasificar:" & ex.Message
            _sesion.descripcion = "Falla Reclasificar Causa:" & ex.Message
            _excepcion = _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional), 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            If _excepcion IsNot Nothing Then

            End If
        End Try
    End Sub

    ''' <summary>
    ''' Applies one of four visual states. "Reclasificado" disables btnInsertar and "Reclasificar"
    ''' enables it again. "Automatico" and "Manual" relabel btnInsertar and show or hide the PRE
    ''' delete icon. Any other text changes nothing.
    ''' </summary>
    Private Sub CambiarColorPanel(tipo As String)
        Select Case tipo
            Case "Reclasificado"
                PanelPagoPre.BackColor = Color.Goldenrod
                btnReclasificacion.Text = "Reclasificado"
                btnReclasificacion.BackColor = Color.FromArgb(236, 0, 68)
                btnInsertar.Enabled = False

            Case "Reclasificar"
                PanelPagoPre.BackColor = Color.White
                btnReclasificacion.Text = tipo
                btnReclasificacion.BackColor = Color.FromArgb(231, 234, 241)
                btnInsertar.Enabled = True

            Case "Automatico"
                PanelPagoPre.BackColor = Color.White
                btnInsertar.Text = tipo
                btnInsertar.BackColor = Color.FromArgb(231, 234, 241)
                btnInsertar.Enabled = True
                PictureDeltePRE.Visible = True

            Case "Manual"
                PanelPagoPre.BackColor = Color.LightSkyBlue
                btnInsertar.Text = tipo
                btnInsertar.BackColor = Color.FromArgb(236, 0, 68)
                btnInsertar.Enabled = True
                PictureDeltePRE.Visible = False
                PictureResaltaTelepeaje.BackColor = Color.LightSkyBlue
                groCobro.BackColor = Color.LightSkyBlue
        End Select
    End Sub

#End Region

    Public Sub MostrarDisplay(mostrar As Boolean)
        PanelDisplayTag.Visible = mostrar
    End Sub

    ''' <summary>
    ''' The layout depends only on _sesion.Aforo. PRE shows the queue and payment panels and moves
    ''' PanelPantalla to y=170. Any other mode shows manual marking at y=84.
    ''' </summary>
    Public Sub MostrarMarcacion(mostrar As Boolean)
        If _sesion.Aforo = "PRE" Then
            PanelCola.Visible = True
            PanelMarcacionManual.Visible = False
            PanelPantalla.Location = New Point(2, 170)
            PanelPagoPre.Visible = True
        Else
            PanelMarcacionManual.Visible = True
            PanelCola.Visible = False
            PanelPantalla.Location = New Point(2, 84)
            PanelPagoPre.Visible = False
        End If
    End Sub

    Private Sub Limpiar()
        lblTarifa.Text = ""
        lblTipoAuto.Text = ""
        lblVehiculoPRE.Text = ""

    End Sub

    Private Sub LimpiarDisplay()
        lblNuevoDisplay.Text = ""
        lblPlacas.Text = ""

    End Sub

    ''' <summary>
    ''' Resets every field of _clase for its three groups (_ECT, _CR and _EAP) plus the payment,
    ''' card and tag data. Numbers go to 0, text to "", and flags to False. The two dates are reset
    ''' to a fixed string instead. SaldoTag is stored as the text "0".
    ''' </summary>
    Private Sub LimpiarClaseVehicular()
        Try
            _clase.VehiculoID_ECT = ""
            _clase.Importe_ECT = 0
            _clase.TipoVehiculo_ECT = ""
            _clase.TipoEje_ECT = ""
            _clase.CantidadEje_ECT = 0
            _clase.TarifaEE_ECT = 0
            _clase.ImporteEE_ECT = 0

            _clase.VehiculoID_CR = ""
            _clase.VehiculoID_CR_Catalogo = ""
            _clase.Importe_CR = 0
            _clase.TipoEje_CR = ""
            _clase.CantidadEje_CR = 0
            _clase.TarifaEE_CR = 0
            _clase.ImporteEE_CR = 0

            _clase.VehiculoID_EAP = ""
            _clase.TipoVehiculo_EAP = ""
            _clase.Importe_EAP = 0
            _clase.TipoEje_EAP = ""
            _clase.CantidadEje_EAP = 0
            _clase.TarifaEE_EAP = 0
            _clase.ImporteEE_EAP = 0

            _clase.ExcentoID = 0
            _clase.FechaMarcacionCR = "2020-01-01 00:00:00"
            _clase.FechaDeteccionECT = "2020-01-01 00:00:00"

            _clase.FirmaElectronica = ""
            _clase.PagoID = ""
            _clase.DescripcionVehiculo = ""
            _clase.Placa = ""
            _clase.SubTotal = 0
            _clase.IVA = 0
            _clase.TramoIDOrigen = 0
            _clase.TramoOrigen = ""

            _clase.NumeroTarjeta = ""
            _clase.TipoTarjeta = ""
            _clase.NombreResidente = ""
            _clase.filaTLP = Nothing
            _clase.autorizacionTarjeta = ""
            _clase.importeTarjeta = 0
            _clase.operadorTLP = ""
            _clase.tipoTLP = ""
            _clase.categoriaTLP = ""
            _clase.estatusTLP = False

            _clase.TagID = ""
            _clase.EstatusTag = False
            _clase.DescripcionTag = ""
            _clase.SaldoTag = "0"
            _clase.TipoVehiculo_CR = ""


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A marking exists when _dataSetDetectados passes the data layer's validity check. Any
    ''' exception during the check is reported as no marking.
    ''' </summary>
    Public Function ExisteMarcacion() As Boolean
        Try
            ExisteMarcacion = False
            If _conexionDatos.EsFuenteDatosValido(_dataSetDetectados) Then
                ExisteMarcacion = True
            End If

        Catch ex As Exception
            ExisteMarcacion = False
        End Try
    End Function

#Region "Piso"
    Public Sub PisoPre()
        _tarifa = New Tarifa()
        ' The result is not returned. It stays in the shared _tarifa field, replacing any tariff
        ' calculated before.
        _tarifa.CalcularTarifa(59, 59, "T01L09A", "NOR", _dataSetTarifa, "")
    End Sub

#End Region

    ''' <summary>
    ''' Looks for an open keypad form with the same Name, so a caller can reuse it instead of
    ''' opening a second one. Returns Nothing when none is open.
    ''' </summary>
    Private Function CheckForm(ByVal _form As frmTecladoNumericoBitacora) As frmTecladoNumericoBitacora
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmTecladoNumericoBitacora AndAlso frm.Name = _form.Name Then
                Return CType(frm, frmTecladoNumericoBitacora)
            End If
        Next
        Return Nothing
    End Function



#Region "CONSOLAS"
    Public Sub MarcarConsola(tecla As String)
        Try
            ' The key is stored in _cadenaPiso before DetectarVehiculo uses it, so the field holds
            ' the last key marked from the console.
            _cadenaPiso = tecla
            DetectarVehiculo(_cadenaPiso)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works through the _cadenaConsola buffer filled elsewhere. Each complete LF-terminated line
    ''' is handled with CR characters dropped, and any unfinished tail is kept for the next tick.
    ''' For example, "AB" &amp; vbCrLf &amp; "CD" passes "AB" on, sets ultimoLF to 4, and leaves
    ''' "CD" in the buffer.
    ''' </summary>
    Private Sub tmrConsula_Tick(sender As Object, e As EventArgs) Handles tmrConsula.Tick
        Try
            tmrConsula.Stop()
            ' With nothing buffered, the timer restarts at once.
            If String.IsNullOrEmpty(_cadenaConsola) Then
                tmrConsula.Start()
                Exit Sub
            End If
            TextBox5.AppendText("valor= " & _cadenaConsola & " " & DateAndTime.Now.ToString("HH:mm:ss") & vbNewLine)
            Dim caracter As String
            Dim longitud As Integer
            Dim i As Integer
            Dim cadena1 As String
            Dim ultimoLF As Integer = 0
            cadena1 = ""
            longitud = Len(_cadenaConsola) ' tamaño de la cadena
            For i = 1 To longitud Step 1 ' ciclo para leer cada caracter de la cadena
                caracter = Microsoft.VisualBasic.Mid(_cadenaConsola, i, 1)
                If caracter = Chr(13) Then
                    Continue For
                End If
                If caracter = Chr(10) Then
                    Select Case _sesion.Aforo
                        ' Lines received in POS mode are discarded. Only PRE passes them to
                        ' PostPreClasifica.
                        Case "POS"
                        Case "PRE"
                            PostPreClasifica(cadena1)
                        Case 3

                    End Select

                    cadena1 = ""
                    ultimoLF = i
                Else


                    cadena1 = cadena1 & caracter
                End If
            Next
            ' A buffer that ends in LF becomes empty, because Mid returns "" when the start is
            ' past the end.
            If ultimoLF > 0 Then _cadenaConsola = Microsoft.VisualBasic.Mid(_cadenaConsola, ultimoLF + 1)

            tmrConsula.Start()

        Catch ex As Exception

            ' The timer is restarted even after an error so polling continues.
            tmrConsula.Start()
        End Try


    End Sub

#End Region

#Region "Punto tarjeta"
    ''' <summary>
    ''' Writes the trimmed command followed by CR+LF, and only when the text is not empty and the
    ''' port is open. Otherwise nothing is sent and the miss is logged with the time.
    ''' </summary>
    Private Sub EnviaPtoTarjeta(comando As String)
        Try
            If comando.Length > 0 AndAlso PtoTarjeta.IsOpen Then
                PtoTarjeta.NewLine = Chr(13) & Chr(10)
                PtoTarjeta.WriteLine(comando.Trim)
                PtoTarjeta.NewLine = Chr(13) & Chr(10)
            Else
                txtTexto.AppendText("Sin comunicación Tarjeta. - " & DateAndTime.Now.ToString & "." & vbNewLine)
            End If

        Catch ex As Exception
            txtTexto.AppendText("Tarjeta Serila no activo." & DateAndTime.Now.ToString & vbNewLine)
        End Try
    End Sub

    ''' <summary>
    ''' Behaves the same way as EnviaPtoTarjeta for the text it receives.
    ''' </summary>
    Private Sub EnviaPtoTarjetaConsola(peSalida As String)
        Try
            If peSalida.Length > 0 AndAlso PtoTarjeta.IsOpen Then
                PtoTarjeta.NewLine = Chr(13) & Chr(10)
                PtoTarjeta.WriteLine(peSalida.Trim)
                PtoTarjeta.NewLine = Chr(13) & Chr(10)
            Else
                txtTexto.AppendText("Sin comunicación Tarjeta. - " & DateAndTime.Now.ToString & "." & vbNewLine)
            End If

        Catch ex As Exception
            txtTexto.AppendText("Tarjeta Serila no activo." & DateAndTime.Now.ToString & vbNewLine)
        End Try
    End Sub

#End Region


    Private Sub tmSemaforo_Tick(sender As Object, e As EventArgs) Handles tmSemaforo.Tick
        Dim caso As Long

        If SEMAFORO = True Then
            ' DateDiff counts whole-second boundaries crossed, not elapsed time. If the barrier
            ' opened at 10:00:00.9, the result reaches 9 at 10:00:09.0, so the light is stopped
            ' after about 8.1 seconds.
            caso = DateDiff(DateInterval.Second, _fechaAbreBarrera, Now)
            If caso > 8 Then
                DetenerSemaforo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tags are read only when the shift is open, a vehicle is shown and the form has loaded. The
    ''' timer is paused while LeerTag runs.
    ''' </summary>
    Private Sub EscuchaTags_Tick(sender As Object, e As EventArgs) Handles EscuchaTags.Tick
        If _sesion.TurnoAbierto = False Then Exit Sub
        If lblVehiculoPRE.Text.Trim.Length <= 0 Then Exit Sub
        If _cargado = False Then Exit Sub

        EscuchaTags.Stop()
        LeerTag()
        EscuchaTags.Start()

    End Sub

    Private Sub PictureNFC_Click(sender As Object, e As EventArgs) Handles PictureNFC.Click
        Cursor = Cursors.WaitCursor
        ' The picture is disabled and the wait cursor shown while AperturaIroundBound runs, so a
        ' second click does not start it again until it returns.
        PictureNFC.Enabled = False
        AperturaIroundBound()
        PictureNFC.Enabled = True
        Cursor = Cursors.Default

    End Sub

    Private Sub PictureCambio_Click(sender As Object, e As EventArgs) Handles PictureCambio.Click
        ReclasificadoRapido()
    End Sub


End Class
