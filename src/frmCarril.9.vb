' Option Compare Text makes every string equality test and Select Case in this partial class
' ignore letter case, so brand names read from the Dispositivo table match in any case.
' AperturaTitulacion either releases the devices recorded in the shared Hilos state (Abrir False)
' or reads the booth's active Titulacion row and opens up to two devices. Slot 1 is driven by
' Marca and IpInterna, slot 2 by SubMarca and IpExterna, and a single serial port is used when
' neither IP column has text. The outcome is published through
' Hilos.Insertador1Activo/Insertador2Activo and Hilos.MarcaInsertador/MarcaInsertador2, which the
' close path reads, so an opening call must come before a closing one. Failures are written to
' lblEstatus and recorded through _conexionDatos.GuardarDetalleAlarmas, and the Finally block
' re-checks for a HIKVISIONPOS device on every call.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports AxWEBWATCH2Lib
Imports CrystalDecisions.CrystalReports.Engine
Imports Ensamblado.Comunicacion.Aix365
Imports Negocio

Partial Public Class frmCarril
    Inherits Form

#Region "INICIO DECLARACION DE USUARIO"
#Region " AperturaTitulacion"

    ''' <summary>
    ''' Abrir False walks both slots and releases whatever driver each active slot's brand names.
    ''' Abrir True rebuilds both slots from the database and ends with one status line per slot.
    ''' Both paths pass through the Finally block, so every call re-runs the HIKVISIONPOS query and
    ''' may overwrite _ipTitulacionInterna.
    ''' </summary>
    Private Sub AperturaTitulacion(ByVal Abrir As Boolean)
        ' Exito stays True and is used only as the value _aperturaSerial is compared against on
        ' the serial path.
        Dim Exito As Boolean = True

        Try

            If Not Abrir Then

                ' Only a slot marked active is closed, and its stored brand picks the driver; the
                ' brand tests are independent Ifs, so a brand matching none of the handled ones
                ' closes nothing.
                If Hilos.Insertador1Activo Then
                    If Hilos.MarcaInsertador = "ECLIPSE" Then

                        ' LiveStop runs only when EsIpValido returns True, but the closing message
                        ' is logged either way.
                        If EsIpValido() Then
                            AxWebWatch23.LiveStop()

                        End If
                        lblEstatus.AppendText("Cámara cerrada " & Hilos.MarcaInsertador & Space(1) & Now & vbCrLf)
                    End If

                    If Hilos.MarcaInsertador = "VIVOTEK" Then
                        ' VIVOTEK and AIX365 share the UDPTitu socket for slot 1, so both close it
                        ' the same way.
                        UDPTitu.CerrarPto()
                        lblEstatus.AppendText("Cámara cerrada " & Hilos.MarcaInsertador & Space(1) & Now & vbCrLf)
                    End If
                    If Hilos.MarcaInsertador = "MADISE" Then
                        ' MADISE and INGLES both use the serial port PtoInsertador, the same
                        ' object the serial open path assigns; it is closed only while still open.
                        If PtoInsertador.IsOpen Then
                            PtoInsertador.Close()
                        End If
                        lblEstatus.AppendText("Puerto de Video " & Hilos.MarcaInsertador & Space(1) & Now & vbCrLf)
                    End If

                    If Hilos.MarcaInsertador = "INGLES" Then
                        If PtoInsertador.IsOpen Then
                            PtoInsertador.Close()
                        End If
                        lblEstatus.AppendText("Puerto de Video " & Hilos.MarcaInsertador & Space(1) & Now & vbCrLf)
                    End If
                    If Hilos.MarcaInsertador = "HIKVISION" Then
                    End If

                    If Hilos.MarcaInsertador = "HIKVISIONPOS" Then
                    End If

                    If Hilos.MarcaInsertador = "AIX365" Then
                        UDPTitu.CerrarPto()
                        lblEstatus.AppendText("Cámara cerrada " & Hilos.MarcaInsertador & Space(1) & Now & vbCrLf)
                    End If
                End If

                ' Slot 2 has its own control AxWebWatch24 and socket UDPTitu2, but the serial
                ' brands share PtoInsertador with slot 1, so closing either slot closes that
                ' single port.
                If Hilos.Insertador2Activo Then
                    If Hilos.MarcaInsertador2 = "ECLIPSE" Then
                        If EsIpValido() Then
                            AxWebWatch24.LiveStop()
                        End If
                        lblEstatus.AppendText("Cámara cerrada Externa:" & Hilos.MarcaInsertador2 & Space(1) & Now & vbCrLf)
                    End If

                    If Hilos.MarcaInsertador2 = "VIVOTEK" Then
                        UDPTitu2.CerrarPto()
                        lblEstatus.AppendText("Cámara cerrada Externa:" & Hilos.MarcaInsertador2 & Space(1) & Now & vbCrLf)
                    End If
                    If Hilos.MarcaInsertador2 = "MADISE" Then
                        If PtoInsertador.IsOpen Then
                            PtoInsertador.Close()
                        End If
                        lblEstatus.AppendText("Puerto de Video2: " & PtoInsertador.PortName & " cerrado a las " & Now.ToString & vbCrLf)
                    End If


                    If Hilos.MarcaInsertador2 = "INGLES" Then
                        If PtoInsertador.IsOpen Then
                            PtoInsertador.Close()
                        End If
                        lblEstatus.AppendText("Puerto de Video2: " & PtoInsertador.PortName & " cerrado a las " & Now.ToString & vbCrLf)
                    End If

                    If Hilos.MarcaInsertador2 = "HIKVISION" Then
                    End If

                    If Hilos.MarcaInsertador2 = "HIKVISIONPOS" Then
                    End If

                    If Hilos.MarcaInsertador2 = "AIX365" Then
                        UDPTitu2.CerrarPto()
                        lblEstatus.AppendText("Cámara cerrada Externa:" & Hilos.MarcaInsertador2 & Space(1) & Now & vbCrLf)
                    End If

                End If

                ' Leaving here still runs the Finally block, so a close also repeats the
                ' HIKVISIONPOS lookup.
                Exit Sub
            End If

            ' Both flags start False so that any early exit below leaves the slots inactive
            ' instead of keeping the previous state.
            Hilos.Insertador1Activo = False
            Hilos.Insertador2Activo = False

            ' Image.FromFile resolves this relative path against the process working directory; a
            ' missing file throws and lands in the outer Catch.
            PictureReplicador.Image = Image.FromFile("../../Resources/CamaraActiva.png")

            ' Only the first row of the result is used; one active Titulacion row is expected to
            ' describe both slots.
            _consulta = "select * From Dispositivo where CasetaID=" & _sesion.CasetaID & " And Dispositivo='Titulacion' and Activo=1"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            ' With no usable row an alarm of type 1 is recorded with the booth, lane, user and
            ' shift from _sesion, and the method stops with both slots inactive.
            If Not EsFuenteDatosValido(_dataSet) Then
                lblEstatus.AppendText("Cámara no configurada. " & Space(1) & Now & vbCrLf)
                _sesion.descripcion = "Cámara no configurada. "
                Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                Exit Sub
            End If

            ' Only Marca is required here; SubMarca matters only when IpExterna has text.
            Hilos.MarcaInsertador = _dataSet.Tables(0).Rows(0).Item("Marca")
            Hilos.MarcaInsertador2 = _dataSet.Tables(0).Rows(0).Item("SubMarca")
            If String.IsNullOrEmpty(Hilos.MarcaInsertador) Then
                lblEstatus.AppendText("La marca de la cámara no és valida. " & Now & vbCrLf)
                _sesion.descripcion = "Cámara interna no configurada. " & Hilos.MarcaInsertador
                Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                Exit Sub
            End If

            ' The serial path is assumed until either IP column turns out to hold text; both IP
            ' fields are cleared so a failed open leaves them empty.
            _aperturaSerial = True
            _ipTitulacionExterna = ""
            _ipTitulacionInterna = ""

            ' The row is copied into _dispositivo for the form's other members; each text column
            ' is read through ToString and trimmed, so a DBNull column becomes an empty string.
            _dispositivo.DispositivoID = _dataSet.Tables(0).Rows(0)("DispositivoID")
            _dispositivo.Dispositivo = _dataSet.Tables(0).Rows(0)("Dispositivo").ToString.Trim
            _dispositivo.SubMarca = _dataSet.Tables(0).Rows(0)("SubMarca").ToString.Trim
            _dispositivo.Marca = _dataSet.Tables(0).Rows(0)("Marca").ToString.Trim
            _dispositivo.IPInterna = _dataSet.Tables(0).Rows(0)("IPInterna").ToString.Trim
            _dispositivo.IPExterna = _dataSet.Tables(0).Rows(0)("IPExterna").ToString.Trim
            _dispositivo.TCP = _dataSet.Tables(0).Rows(0)("TCP").ToString.Trim
            _dispositivo.FTP = _dataSet.Tables(0).Rows(0)("FTP").ToString.Trim
            _dispositivo.SerialSuperior = _dataSet.Tables(0).Rows(0)("SerialSuperior").ToString.Trim
            _dispositivo.SerialInferior = _dataSet.Tables(0).Rows(0)("SerialInferior").ToString.Trim
            _dispositivo.Velocidad = _dataSet.Tables(0).Rows(0)("Velocidad").ToString.Trim
            _dispositivo.Catalogo = _dataSet.Tables(0).Rows(0)("Catalogo").ToString.Trim
            _dispositivo.ClaveID = _dataSet.Tables(0).Rows(0)("ClaveID").ToString.Trim
            _dispositivo.Password = _dataSet.Tables(0).Rows(0)("Password").ToString.Trim
            ' The IP column must read as True or False in any case; other content makes the
            ' conversion throw, which is handled by the outer Catch and its video-failure dialog.
            _dispositivo.PorIP = Boolean.Parse(CStr(_dataSet.Tables(0).Rows(0)("IP")))
            _dispositivo.ComandoPrefijo = _dataSet.Tables(0).Rows(0)("ComandoPrefijo").ToString.Trim
            ' TCP2 ends up as the trimmed column text, which is empty for a DBNull column.
            _dispositivo.TCP2 = IIf(_dataSet.Tables(0).Rows(0)("TCP2").ToString.Trim Is DBNull.Value, "", _dataSet.Tables(0).Rows(0)("TCP2").ToString.Trim)
            ' URLs start empty and Activo False; only the AIX365 cases fill a URL and set Activo.
            _dispositivo.URLInterna = String.Empty
            _dispositivo.URLJSON = String.Empty
            _dispositivo.Activo = False

            ' The Or evaluates both sides on untrimmed length. With IpInterna empty and IpExterna
            ' set, the network path is still chosen and only the external block below runs. A
            ' whitespace-only value also counts here but fails the trimmed checks later, so that
            ' slot is skipped.
            If _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Length > 0 Or _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Length > 0 Then
                _aperturaSerial = False
            End If

            If _aperturaSerial = False Then

                If String.IsNullOrEmpty(_dataSet.Tables(0).Rows(0)("IpInterna").ToString) And String.IsNullOrEmpty(_dataSet.Tables(0).Rows(0)("IpExterna").ToString) Then
                    lblEstatus.AppendText("Falta congifurar la IP de las cámaras." & vbCrLf)
                    Hilos.Insertador1Activo = False
                    Hilos.Insertador2Activo = False
                    _sesion.descripcion = "Falta congifurar la IP de las cámaras."
                    Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    Exit Sub
                End If

                ' Insertador holds the trimmed Marca for the slot-1 switch and is reused for
                ' SubMarca in the slot-2 block.
                Dim Insertador As String = _dataSet.Tables(0).Rows(0)("Marca").ToString.Trim.TrimEnd().TrimStart()
                ' Brand fields are blanked so each slot's brand is set only by a recognised case
                ' below.
                Hilos.Insertador1Activo = False
                Hilos.Insertador2Activo = False
                Hilos.MarcaInsertador = String.Empty
                Hilos.MarcaInsertador2 = String.Empty

                ' Slot 1 opens only when IpInterna still has text after trimming.
                If _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim.TrimEnd().TrimStart().Length > 0 Then

                    ' Under Option Compare Text the Case labels match regardless of letter case.
                    Select Case Insertador
                        Case "ECLIPSE"
                            Dim ipInserta As String = _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim.TrimEnd().TrimStart()

                            ' A camera that does not answer within 300 ms ends the whole method.
                            ' The external slot is not attempted and the closing status summary is
                            ' not written, but the Finally block still runs.
                            If My.Computer.Network.Ping(ipInserta, 300) = False Then
                                Exit Sub
                            End If

                            ' Credentials come from the UsuarioCamara and ContrasenaCamara
                            ' application settings and are set before LivePlay starts the stream.
                            AxWebWatch23.Author(System.Configuration.ConfigurationManager.AppSettings("UsuarioCamara"), System.Configuration.ConfigurationManager.AppSettings("ContrasenaCamara"))
                            AxWebWatch23.LivePlay(_dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim.TrimEnd().TrimStart(), 80, 80, Me.ImeMode)
                            AxWebWatch23.GetStrBMP2("", &H14, &H1E, &H18, &H3, &HFF, &HFF, &H33)

                            lblEstatus.AppendText("Iniciando Camara: " & " " & Insertador & Space(1) & Hilos.IpInsertador & Space(3) & "apertura." & Space(3) & Now.ToString & vbCrLf)
                            ' A second ping with the default timeout decides the slot's state. On
                            ' a reply, slot 1 becomes active and its IP is kept in
                            ' _ipTitulacionInterna. Otherwise the inactive icon is shown and the
                            ' IP is cleared.
                            If _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim.Length > 0 And My.Computer.Network.Ping(_dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim) Then
                                Hilos.Insertador1Activo = True
                                Hilos.MarcaInsertador = Insertador
                                lblEstatus.AppendText("Camara:  " & Insertador & Space(1) & Hilos.IpInsertador & Space(3) & " Interna abierto." & Space(3) & Now.ToString & vbCrLf)
                                PictureCamara.Image = Image.FromFile("../../Resources/CAM_EXT_Activa.png")
                                _ipTitulacionInterna = _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim
                            Else
                                lblEstatus.AppendText("Camara:  " & Insertador & Space(1) & Hilos.IpInsertador & Space(3) & " Interna sin enlace." & Space(3) & Now.ToString & vbCrLf)
                                PictureCamara.Image = Image.FromFile("../../Resources/CAM_EXT_Inactiva.png")
                                _ipTitulacionInterna = ""
                            End If
                        Case "VIVOTEK"
                            Hilos.IpInsertador = _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim
                            ' An empty TCP column gives port 0; otherwise the column text is
                            ' passed on. IIf evaluates both branches before choosing.
                            Hilos.PtoIpInsertador = IIf(_dataSet.Tables(0).Rows(0)("TCP").ToString().Trim().Length() <= 0, 0, _dataSet.Tables(0).Rows(0)("TCP").ToString())
                            ' The socket is opened before the reachability check and, for VIVOTEK,
                            ' closed again when the ping gets no reply.
                            UDPTitu.AbrirPto(Hilos.IpInsertador, Hilos.PtoIpInsertador)
                            lblEstatus.AppendText("Iniciando camara:  " & Hilos.IpInsertador & Space(3) & "apertura." & Space(3) & Now.ToString & vbCrLf)
                            If _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim.Length > 0 And My.Computer.Network.Ping(_dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim) Then
                                Hilos.MarcaInsertador = Insertador
                                Hilos.Insertador1Activo = True
                            Else
                                UDPTitu.CerrarPto()
                            End If
                            lblEstatus.AppendText("camara abierto:  " & Hilos.IpInsertador & Space(3) & " interna cargado." & Space(3) & Now.ToString & vbCrLf)
                        ' Unlike VIVOTEK, the AIX365 socket stays open when the ping fails, and
                        ' _dispositivo.Activo is set True whatever the ping result.
                        Case "AIX365"
                            Hilos.IpInsertador = _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim
                            Hilos.PtoIpInsertador = IIf(_dataSet.Tables(0).Rows(0)("TCP").ToString().Trim().Length() <= 0, 0, _dataSet.Tables(0).Rows(0)("TCP").ToString())
                            UDPTitu.AbrirPto(Hilos.IpInsertador, Hilos.PtoIpInsertador)
                            lblEstatus.AppendText("Iniciando camara:  " & Hilos.IpInsertador & Space(3) & "apertura." & Space(3) & Now.ToString & vbCrLf)
                            If _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim.Length > 0 And My.Computer.Network.Ping(_dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim) Then
                                Hilos.MarcaInsertador = Insertador
                                Hilos.Insertador1Activo = True
                            End If
                            lblEstatus.AppendText("camara abierto:  " & Hilos.IpInsertador & Space(3) & " interna cargado." & Space(3) & Now.ToString & vbCrLf)
                            _dispositivo.Activo = True
                            ' ComandoPrefijo holds two parts separated by "|". The first, with
                            ' "*IP" replaced by the camera address, becomes URLInterna, and the
                            ' second becomes URLJSON. For "a*IPb|c" and address X, URLInterna is
                            ' "aXb" and URLJSON is "c". A value without "|" makes ComandoConfig(1)
                            ' raise an index error, handled by the outer Catch.
                            Dim ComandoConfig() As String = Split(_dispositivo.ComandoPrefijo, "|", , CompareMethod.Text)
                            Dim StrComandoConfig As String = ""
                            If ComandoConfig.Length > 0 Then
                                StrComandoConfig = ComandoConfig(0).Replace("*IP", Hilos.IpInsertador.Trim)
                                _dispositivo.URLInterna = StrComandoConfig
                                _dispositivo.URLJSON = ComandoConfig(1)
                            End If

                        Case "HIKVISION"
                            Hilos.IpInsertador = _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim
                            Hilos.PtoIpInsertador = IIf(_dataSet.Tables(0).Rows(0)("TCP").ToString().Trim().Length() <= 0, 0, _dataSet.Tables(0).Rows(0)("TCP").ToString())
                            ' ConectarHIKVISION reports failure by returning an Exception instead
                            ' of throwing; Nothing means the connection succeeded.
                            Dim ex As Exception = ConectarHIKVISION(Hilos.IpInsertador, Hilos.PtoIpInsertador)
                            ' A failed connection records an alarm and ends the method, so the
                            ' external slot is not opened.
                            If Not ex Is Nothing Then
                                lblEstatus.AppendText(ex.ToString + vbCr + vbCrLf)
                                _sesion.descripcion = "Falla Impresora: " & ex.Message
                                Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                Exit Sub
                            Else
                                ' After a successful connection the slot is marked active only if
                                ' the address also answers a ping.
                                lblEstatus.AppendText("Iniciando camara:  " & Hilos.IpInsertador & Space(3) & "apertura." & Space(3) & Now.ToString & vbCrLf)
                                If _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim.Length > 0 And My.Computer.Network.Ping(_dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim) Then
                                    Hilos.MarcaInsertador = Insertador
                                    Hilos.Insertador1Activo = True
                                End If
                                lblEstatus.AppendText("camara abierto:  " & Hilos.IpInsertador & Space(3) & " interna cargado." & Space(3) & Now.ToString & vbCrLf)
                            End If

                        ' An unknown or empty Marca clears both flags and Insertador and records
                        ' an alarm. Processing then continues with the external slot, which can
                        ' still set slot 2 active.
                        Case Else
                            lblEstatus.AppendText("Falta configurar el modelo del cámara." & vbCrLf)
                            Hilos.Insertador1Activo = False
                            Hilos.Insertador2Activo = False
                            Insertador = String.Empty
                            _sesion.descripcion = "Falta configurar el modelo del cámara."
                            Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    End Select

                    ' The brand is stored even when the ping failed and slot 1 stayed inactive;
                    ' the close path checks the active flag first, so an inactive slot is left
                    ' alone.
                    Hilos.MarcaInsertador = Insertador
                End If

                ' Slot 2 follows the same pattern as slot 1, driven by SubMarca and IpExterna and
                ' using AxWebWatch24, UDPTitu2 and ConectarHIKVISION2.
                If _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim.TrimEnd().TrimStart().Length > 0 Then

                    Insertador = _dataSet.Tables(0).Rows(0)("SubMarca").ToString.Trim.TrimEnd().TrimStart()
                    ' Cleared first so that only a successful ECLIPSE ping below stores the
                    ' external address.
                    _ipTitulacionExterna = ""
                    Select Case Insertador
                        Case "ECLIPSE"

                            Dim ipInserta As String = _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim.TrimEnd().TrimStart()

                            ' As for slot 1, no reply within 300 ms ends the method, although slot
                            ' 1 may already be active at that point.
                            If My.Computer.Network.Ping(ipInserta, 300) = False Then
                                Exit Sub
                            End If

                            Hilos.IpInsertador2 = _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim.TrimEnd().TrimStart()
                            AxWebWatch24.Author(System.Configuration.ConfigurationManager.AppSettings("UsuarioCamara"), System.Configuration.ConfigurationManager.AppSettings("ContrasenaCamara"))
                            AxWebWatch24.LivePlay(_dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim.TrimEnd().TrimStart(), 80, 80, Me.ImeMode)
                            AxWebWatch24.GetStrBMP2("", &H14, &H1E, &H18, &H3, &HFF, &HFF, &H33)
                            lblEstatus.AppendText("Iniciando camara:  " & Hilos.IpInsertador2 & Space(3) & "apertura." & Space(3) & Now.ToString & vbCrLf)
                            If _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim.Length > 0 And My.Computer.Network.Ping(_dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim) Then
                                Hilos.MarcaInsertador2 = Insertador
                                Hilos.Insertador2Activo = True
                                lblEstatus.AppendText("Camara:  " & Insertador & Space(1) & Hilos.IpInsertador2 & Space(3) & "externa abierto." & Space(3) & Now.ToString & vbCrLf)
                                PictureCamara.Image = Image.FromFile("../../Resources/CAM_EXT_Activa.png")
                                _ipTitulacionExterna = _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim
                            Else
                                lblEstatus.AppendText("Camara:  " & Insertador & Space(1) & Hilos.IpInsertador2 & Space(3) & " externa no enlazada." & Space(3) & Now.ToString & vbCrLf)
                                PictureCamara.Image = Image.FromFile("../../Resources/CAM_EXT_Inactiva.png")
                                _ipTitulacionExterna = ""
                            End If

                        ' The external socket is opened on fixed port 8888. The TCP column is
                        ' copied into Hilos.PtoIpInsertador, replacing slot 1's value, but is not
                        ' used for this open. Unlike slot 1, the socket is not closed when the
                        ' ping fails.
                        Case "VIVOTEK"
                            Hilos.IpInsertador2 = _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim
                            Hilos.PtoIpInsertador = _dataSet.Tables(0).Rows(0)("TCP").ToString.Trim
                            UDPTitu2.AbrirPto(Hilos.IpInsertador2, 8888)
                            lblEstatus.AppendText("Insertador externo abierto:  " & Hilos.IpInsertador2 & Space(3) & "cargado." & Space(3) & Now.ToString & vbCrLf)
                            If _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim.Length > 0 And My.Computer.Network.Ping(_dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim) Then
                                Hilos.MarcaInsertador2 = Insertador
                                Hilos.Insertador2Activo = True
                            End If
                        ' The socket handling matches VIVOTEK. The ComandoPrefijo parts fill
                        ' URLExterna and overwrite URLJSON, so when both slots are AIX365 the
                        ' external pass sets the final URLJSON. The same "|" requirement applies.
                        Case "AIX365"
                            Hilos.IpInsertador2 = _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim
                            Hilos.PtoIpInsertador = _dataSet.Tables(0).Rows(0)("TCP").ToString.Trim
                            UDPTitu2.AbrirPto(Hilos.IpInsertador2, 8888)
                            lblEstatus.AppendText("Insertador externo abierto:  " & Hilos.IpInsertador2 & Space(3) & "cargado." & Space(3) & Now.ToString & vbCrLf)
                            If _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim.Length > 0 And My.Computer.Network.Ping(_dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim) Then
                                Hilos.MarcaInsertador2 = Insertador
                                Hilos.Insertador2Activo = True
                            End If

                            _dispositivo.Activo = True
                            Dim ComandoConfig() As String = Split(_dispositivo.ComandoPrefijo, "|", , CompareMethod.Text)
                            Dim StrComandoConfig As String = ""
                            If ComandoConfig.Length > 0 Then
                                StrComandoConfig = ComandoConfig(0).Replace("*IP", Hilos.IpInsertador2.Trim)
                                _dispositivo.URLExterna = StrComandoConfig
                                _dispositivo.URLJSON = ComandoConfig(1)
                            End If

                        Case "HIKVISION"

                            Hilos.IpInsertador2 = _dataSet.Tables(0).Rows(0)("IpExTerna").ToString.Trim
                            ' The external HIKVISION device takes its port from the TCP2 column,
                            ' with an empty value giving 0.
                            Hilos.PtoIpInsertador = IIf(_dataSet.Tables(0).Rows(0)("TCP2").ToString().Trim().Length() <= 0, 0, _dataSet.Tables(0).Rows(0)("TCP2").ToString())
                            Dim ex As Exception = ConectarHIKVISION2(Hilos.IpInsertador2, Hilos.PtoIpInsertador)
                            If Not ex Is Nothing Then
                                lblEstatus.AppendText(ex.ToString + vbCr + vbCrLf)
                                ' The alarm text names the external IP, which tells it apart from
                                ' the slot-1 HIKVISION failure alarm.
                                _sesion.descripcion = "HIKVISION IP Externa: " & ex.Message
                                Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                                Exit Sub
                            Else
                                lblEstatus.AppendText("Iniciando camara Externa:  " & Hilos.IpInsertador & Space(3) & "apertura." & Space(3) & Now.ToString & vbCrLf)
                                If _dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim.Length > 0 And My.Computer.Network.Ping(_dataSet.Tables(0).Rows(0)("IpExterna").ToString.Trim) Then
                                    Hilos.MarcaInsertador2 = Insertador
                                    Hilos.Insertador2Activo = True
                                End If
                                lblEstatus.AppendText("camara abierto:  " & Hilos.IpInsertador & Space(3) & " Externa cargado." & Space(3) & Now.ToString & vbCrLf)
                            End If

                        ' Only slot 2 is cleared here; slot 1 keeps whatever state the block above
                        ' gave it, and no early exit follows.
                        Case Else
                            lblEstatus.AppendText("Falta congigurar el modelo del insertador." & vbCrLf)
                            Hilos.MarcaInsertador2 = String.Empty
                            Hilos.Insertador2Activo = False
                            _sesion.descripcion = "Falta congigurar el modelo del insertador."
                            Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                    End Select
                End If

            Else
                If _aperturaSerial = Exito Then

                    ' Velocidad is the baud rate for the serial port.
                    Hilos.velocidad = _dataSet.Tables(0).Rows(0)("Velocidad")
                    ' Exactly one of the two serial columns must be positive: SerialSuperior opens
                    ' COM<n> for slot 2, and SerialInferior opens it for slot 1. With
                    ' SerialSuperior 3 and SerialInferior 0 the port is "COM3" and
                    ' Insertador2Activo becomes True. When both are positive no branch matches, no
                    ' port is opened and both flags stay False. The columns are compared through
                    ' late binding.
                    If _dataSet.Tables(0).Rows(0)("SerialSuperior") > 0 And _dataSet.Tables(0).Rows(0)("SerialInferior") <= 0 Then
                        Hilos.numeroPuerto = _dataSet.Tables(0).Rows(0)("SerialSuperior")
                        Try
                            ' The port is opened with no parity, 8 data bits and one stop bit. A
                            ' missing or busy port throws, and the error is logged, recorded as an
                            ' alarm and ends the method.
                            PtoInsertador = My.Computer.Ports.OpenSerialPort("COM" & Hilos.numeroPuerto, Hilos.velocidad, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                            lblEstatus.AppendText("Puerto de Insertador: " & PtoInsertador.PortName & " abierto a las " & Now.ToString & vbCrLf)
                            Hilos.Insertador2Activo = True

                        Catch ex As Exception
                            lblEstatus.AppendText("Falla al abrir el insertador, causa: " & ex.Message & vbCrLf)
                            _sesion.descripcion = "Falla al abrir el insertador, causa: " & ex.Message
                            Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            Exit Sub
                        End Try
                    ElseIf _dataSet.Tables(0).Rows(0)("SerialSuperior") <= 0 And _dataSet.Tables(0).Rows(0)("SerialInferior") > 0 Then
                        Hilos.numeroPuerto = _dataSet.Tables(0).Rows(0)("SerialInferior")
                        Try
                            PtoInsertador = My.Computer.Ports.OpenSerialPort("COM" & Hilos.numeroPuerto, Hilos.velocidad, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
                            lblEstatus.AppendText("Puerto de Insertador: " & PtoInsertador.PortName & " abierto a las " & Now.ToString & vbCrLf)
                            Hilos.Insertador1Activo = True

                        Catch ex As Exception
                            lblEstatus.AppendText("Falla al abrir el insertador, causa: " & ex.Message & vbCrLf)
                            _sesion.descripcion = "Falla al abrir el insertador, causa: " & ex.Message
                            Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
                            Exit Sub
                        End Try
                    ElseIf _dataSet.Tables(0).Rows(0)("SerialSuperior") <= 0 And _dataSet.Tables(0).Rows(0)("SerialInferior") <= 0 Then
                        lblEstatus.AppendText("Falta congifurar el puerto serial del identificador." & vbCrLf)
                        Hilos.Insertador1Activo = False
                        Hilos.Insertador2Activo = False
                        Exit Sub
                    End If
                End If

            End If

            ' When at least one slot is active, the C:\PagosEspeciales\ folder is created if
            ' absent and the active icon is shown.
            If Hilos.Insertador1Activo Or Hilos.Insertador2Activo Then
                If Not Directory.Exists("C:\PagosEspeciales\") Then
                    Directory.CreateDirectory("C:\PagosEspeciales\")
                End If
                PictureReplicador.Image = Image.FromFile("../../Resources/CamaraActiva.png")
            End If

            ' One status line per slot shows the stored brand and its active flag.
            Dim y As String = " Insertador1 " & Hilos.MarcaInsertador & " Estatus " & Hilos.Insertador1Activo
            lblEstatus.AppendText(y & Space(3) & Now.ToString & vbCrLf)
            y = " Insertador2 " & Hilos.MarcaInsertador2 & " Estatus " & Hilos.Insertador2Activo
            lblEstatus.AppendText(y & Space(3) & Now.ToString & vbCrLf)

        Catch ex As Exception
            ' Any unhandled error shows a modal frmAviso built from _datosAviso. ShowDialog blocks
            ' until the operator closes it, and then an alarm is recorded.
            _datosAviso.Espera = 1
            _datosAviso.Mensaje = "Falla al cargar componente de video: " & ex.Source & ex.Message
            _datosAviso.TxtBoton = "Aceptar"
            _datosAviso.ColorF = SystemColors.GradientActiveCaption
            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()

            _sesion.descripcion = "Falla al cargar componente de video: " & ex.Message
            Dim errAlarma As Exception = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
        Finally
            ' This block runs on every exit, including the close path and each early Exit Sub. It
            ' looks for an active HIKVISIONPOS Titulacion device for the booth. When one exists it
            ' sets _titularporPOS and replaces _ipTitulacionInterna with that device's internal
            ' IP, overriding any value set above. An exception raised here is not caught by this
            ' method.
            _titularporPOS = False
            _consulta = "select * from Dispositivo where CasetaID=" & _sesion.CasetaID & " And Dispositivo='TITULACION' And Marca='HIKVISIONPOS' And Activo=1;"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                _titularporPOS = True
                _ipTitulacionInterna = _dataSet.Tables(0).Rows(0)("IpInterna").ToString.Trim
            End If
        End Try
    End Sub

#End Region
#End Region
End Class
