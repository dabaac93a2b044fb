' Supports the lane form by filling ticket text templates, sending data to the titulación serial
' port and loading the lane's ticket and device data. ReemplazaTexto replaces pipe-prefixed
' placeholders in a template with values from _ticktes and _sesion, and it flags QR output in
' _tieneQR. CargarTickts fills _dataSetTickets for _sesion.CasetaID, which ValidarDispositivos
' sets. ObtenerCadenaTitulacion then reads that DataSet by TipoPagoID and splits the chosen string
' into MatrizTitulacion. Option Compare Text makes every = and Select Case string test here
' case-insensitive, such as the printer brand, camera name and option checks.
Option Compare Text

Imports System.IO
Imports Negocio
Imports Negocio.Entidades
Imports System.Data.SqlClient

Imports System.Speech
Imports System.Speech.Synthesis


Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Success is logged only after Write returns. A write that throws is logged as NOTOK by the
    ''' Catch, and its message is appended to lblEstatus.
    ''' </summary>
    Private Sub EnviarDatosPuertoTitulacion(datos As String)
        Try

            ' An empty string or a closed port is logged as NOTOK. A Nothing argument throws, and
            ' the Catch logs it as NOTOK as well.
            If datos.Length > 0 AndAlso PtoInsertador.IsOpen Then
                ' NewLine affects only WriteLine and ReadLine on the port. The Write below sends
                ' the trimmed text with no line ending added.
                PtoInsertador.NewLine = vbCrLf
                PtoInsertador.Write(datos.Trim())
                GuardarLogAccess("Titulacion", GenerarComando, "OK")
            Else
                lblEstatus.AppendText("Falla en insertar Puerto Titulación.." & vbCrLf)
                GuardarLogAccess("Titulacion", GenerarComando, "NOTOK")
            End If
        Catch ex As Exception
            lblEstatus.AppendText("Falla en insertar Puerto Titulación.." & ex.Message & vbCrLf)
            GuardarLogAccess("Titulacion", GenerarComando, "NOTOK")
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the first and third space-separated words, so "A B C D" gives "A C". Split keeps empty
    ''' entries, so a double space shifts the indexes. With only two words Arreglo(2) is out of
    ''' range, and the Catch returns the input untrimmed.
    ''' </summary>
    Private Function ObtenerNombreCorto(cadena As Object) As String
        ' CStr turns Nothing into an empty string. It runs outside the Try, so a value CStr cannot
        ' convert throws to the caller.
        Dim textoSalida As String = CStr(cadena)
        Try
            If InStr(textoSalida, " ", vbTextCompare) > 0 Then
                Dim Arreglo As Object = Split(textoSalida, " ", , vbTextCompare)
                textoSalida = Arreglo(0).ToString.Trim() & " " & Arreglo(2).ToString.Trim()
            End If
            Return textoSalida.Trim.TrimEnd.TrimStart
        Catch ex As Exception
            Return textoSalida
        End Try
    End Function

    ''' <summary>
    ''' Cadena is ByRef, so the caller's variable ends up holding the filled text as well as the
    ''' return value. The Catch below returns an empty string instead of a ticket, after showing
    ''' a warning.
    ''' </summary>
    Public Function ReemplazaTexto(ByRef Cadena As String) As String
        Try
            ' _tieneQR is reset on each call and set only when a |QR placeholder is found below,
            ' so it reflects the last template filled.
            _tieneQR = False
            ' Each Replace matches case-insensitively and replaces every occurrence (count -1).
            ' Order matters where one placeholder starts another: |CasetaID is replaced before
            ' |Caseta, otherwise "|CasetaID" would become the caseta name followed by "ID".
            Cadena = Replace(Cadena, "|VehiculoID", IIf(_ticktes.VehiculoID_CR Is Nothing, String.Empty, _ticktes.VehiculoID_CR), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|VehECT", IIf(_ticktes.VehiculoID_ECT Is Nothing, String.Empty, _ticktes.VehiculoID_ECT), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Cuerpo", IIf(_ticktes.Cuerpo Is Nothing, String.Empty, _ticktes.Cuerpo), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Fecha", IIf(_ticktes.Fecha Is Nothing, String.Empty, _ticktes.Fecha), 1, -1, vbTextCompare)

            ' se normaliza el folio a 7 digitos
            Dim Folio As String = String.Empty
            ' The Nothing check writes back into the ticket, so Folio is left as an empty string
            ' after this call. PadLeft only adds zeros: 123 becomes 0000123, and a folio longer
            ' than seven characters is kept whole.
            _ticktes.Folio = IIf(_ticktes.Folio Is Nothing, String.Empty, _ticktes.Folio)
            If String.IsNullOrEmpty(_ticktes.Folio.ToString()) Then
                Folio = String.Empty
            Else
                Folio = _ticktes.Folio.ToString().PadLeft(7, "0"c)
            End If
            Cadena = Replace(Cadena, "|Folio", Folio, 1, -1, vbTextCompare)

            Cadena = Replace(Cadena, "|Hora", _ticktes.Hora, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|SubTotal", _ticktes.SubTotal, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Total", _ticktes.Importe, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|IVA", _ticktes.Iva, 1, -1, vbTextCompare)
            ' CInt turns CarrilNacional into an integer before it becomes text. A value it cannot
            ' convert throws, and the Catch then returns an empty string.
            Cadena = Replace(Cadena, "|CarrilNacional", CInt(_ticktes.CarrilNacional), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|CasetaID", _sesion.CasetaID.ToString().Trim.TrimEnd.TrimStart(), 1, -1, vbTextCompare)
            ' Mid keeps at most the first 12 characters of the user name, so a 20-character name
            ' prints only its first 12.
            Cadena = Replace(Cadena, "|Cajero", Mid(_sesion.UsuarioNombre, 1, 12), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|JefeTurno", _sesion.JefeTurno, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Caseta", _sesion.Caseta, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|CrID", _sesion.UsuarioID.Trim.TrimEnd.TrimStart(), 1, -1, vbTextCompare)

            ' se normaliza el consecutivo a 7 digitos
            Dim Secuencial As String = String.Empty
            ' Same padding rule as Folio, so 45 prints as 0000045 and a Nothing secuencial is
            ' stored back as empty.
            _ticktes.Secuencial = IIf(_ticktes.Secuencial Is Nothing, String.Empty, _ticktes.Secuencial)
            If String.IsNullOrEmpty(_ticktes.Secuencial.ToString()) Then
                Secuencial = String.Empty
            Else
                Secuencial = _ticktes.Secuencial.ToString().PadLeft(7, "0"c)
            End If

            Cadena = Replace(Cadena, "|Secuencial", Secuencial, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|PagoID", IIf(_ticktes.PagoID Is Nothing, String.Empty, _ticktes.PagoID), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Firma", IIf(_ticktes.FirmaElectronica Is Nothing, String.Empty, _ticktes.FirmaElectronica), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|CarrilID", _ticktes.CarrilID, 1, -1, vbTextCompare)
            ' The card and resident values are joined with one space even when one of them is
            ' empty, which leaves a stray space in the output.
            Cadena = Replace(Cadena, "|Tarjeta", _ticktes.Tarjeta & " " & _ticktes.Residente, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Entronque", IIf(_ticktes.Entronque Is Nothing, String.Empty, _ticktes.Entronque), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Placas", _ticktes.Placas, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|NumeroAutorizacion", _ticktes.NumeroAutorizacion, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|TipoTarjeta", _ticktes.TipoTarjeta, 1, -1, vbTextCompare)

            ' |Enter becomes CR LF, which lets a single-line template print as several lines.
            Cadena = Replace(Cadena, "|Enter", vbCrLf, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|CodigoSeguridad", _ticktes.CodigoSeguridad, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|SaldoAnterior", _ticktes.SaldoAnterior, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|SaldoNuevo", _ticktes.SaldoNuevo, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Observaciones", IIf(_ticktes.Obervaciones Is Nothing, String.Empty, _ticktes.Obervaciones), 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|DesVehiculo", _ticktes.DescVehiculo, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|VehiEAP", _ticktes.VehiculoID_EAP, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|DesRetFIO", _ticktes.DescripcionFIO, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|TramoIDOrigen", _ticktes.TramoIDOrigen, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Origen", _ticktes.TramoOrigen, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|CR-Inicial", _ticktes.CRInicial, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|Clase-SCT", _ticktes.VehiculoSCT, 1, -1, vbTextCompare)
            Cadena = Replace(Cadena, "|CR-Abreviado", _ticktes.CRAbreviado, 1, -1, vbTextCompare)

            Dim estatusCarril As String
            ' Only the first character of EstatusCarril counts. A or a prints ABIERTO, and
            ' anything else, including an empty status, prints CERRADO.
            estatusCarril = Mid(_sesion.EstatusCarril, 1, 1)
            estatusCarril = IIf(estatusCarril = "A", "ABIERTO", "CERRADO")

            Cadena = Replace(Cadena, "|Estatus", estatusCarril, 1, -1, vbTextCompare)

            ' When both markers are present, QR is chosen and |Codigo39 stays in the text. The
            ' code is built from _ticktes.CodigoBarras for the brand in _marcaImpresora.
            If InStr(Cadena, "|QR", vbTextCompare) > 0 Or InStr(Cadena, "|Codigo39", vbTextCompare) > 0 Then
                Dim TipoCB As String = IIf(InStr(Cadena, "|QR", vbTextCompare) > 0, "QR", "Codigo39")
                Dim CodigoBarra As String
                CodigoBarra = GenerarCodigoBarras(_marcaImpresora, TipoCB, _ticktes.CodigoBarras)


                ' For CHINAMINI the |QR marker is removed rather than filled, so the text carries
                ' no QR data and only _tieneQR records the request. Codigo39 is inlined for every
                ' brand.
                If _marcaImpresora = "CHINAMINI" Then
                    If TipoCB = "QR" Then
                        _tieneQR = True
                        Cadena = Replace(Cadena, "|QR", "", 1, -1, vbTextCompare)
                    ElseIf TipoCB = "Codigo39" Then
                        Cadena = Replace(Cadena, "|Codigo39", CodigoBarra, 1, -1, vbTextCompare)
                    End If
                Else
                    If TipoCB = "QR" Then
                        _tieneQR = True
                        Cadena = Replace(Cadena, "|QR", CodigoBarra, 1, -1, vbTextCompare)
                    ElseIf TipoCB = "Codigo39" Then
                        Cadena = Replace(Cadena, "|Codigo39", CodigoBarra, 1, -1, vbTextCompare)
                    End If
                End If
            End If
            ' Ensures that the return value and the caller's ByRef variable are never Nothing.
            Cadena = IIf(Cadena Is Nothing, "", Cadena)

            Return Cadena
        Catch ex As Exception
            _datosAviso.Espera = 1
            _datosAviso.Mensaje = "Ticket Texto" & ex.Message

            _frmAviso = New frmAviso
            _frmAviso.ShowDialog()

            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Looks up the payment type's titulación string and writes it to video.dat. It then reads the
    ''' file back line by line, so each line break inside the stored string starts a new
    ''' MatrizTitulacion entry. A --FIN-- marker closes the list.
    ''' </summary>
    Private Sub ObtenerCadenaTitulacion(tipoPagoID As String)
        Dim ArchivoCadena As String = "video.dat"
        Dim cadena As String
        Dim NumeroArchivo As String
        Dim indMatTitulacion As Short = 0
        Try
            Dim filaAct As DataRow()
            ' Only the first matching row is used. A missing row or an empty Titulacion stops the
            ' load after a status message.
            filaAct = _dataSetTickets.Tables(0).[Select]("TipoPagoID='" & tipoPagoID & "'")
            If filaAct.Length > 0 Then
                ' The emptiness check looks only at Titulacion. When TitulacionPorAIX is 1, the
                ' alternate column is written without this check.
                If String.IsNullOrEmpty(filaAct(0)("Titulacion").ToString) Then
                    lblEstatus.AppendText("La cadena de titulació no es válida. " & Now & vbCrLf)
                    Exit Sub
                End If

            Else
                lblEstatus.AppendText("La cadena de titulació no es válida. " & Now & vbCrLf)
                Exit Sub
            End If

            ' FreeFile gives an unused VB file number, and the same number is reused to reopen the
            ' file for reading after the write closes it.
            NumeroArchivo = FreeFile()
            FileOpen(NumeroArchivo, ArchivoCadena, OpenMode.Output)

            cadena = filaAct(0)("Titulacion").ToString.ToString.Trim()
            If _iniLog.TitulacionPorAIX = 1 Then
                cadena = filaAct(0)("TitulacionAlterna").ToString.ToString.Trim()
            End If
            ' PrintLine adds a line ending. The relative path puts video.dat in the current
            ' directory, and each call overwrites it.
            PrintLine(NumeroArchivo, cadena)
            FileClose(NumeroArchivo)

            Dim registro As String
            indMatTitulacion = 0
            FileOpen(NumeroArchivo, ArchivoCadena, OpenMode.Input)
            ' Entries start at index 0, so a string with two embedded line breaks fills entries 0
            ' to 2 and the marker lands at 3. Later entries are not cleared. More lines than the
            ' array holds throw, and the Catch reports that case.
            Do Until EOF(NumeroArchivo)
                registro = LineInput(NumeroArchivo)


                MatrizTitulacion(indMatTitulacion) = registro
                indMatTitulacion = indMatTitulacion + 1
            Loop

            ' FileClose with no arguments closes every file opened through the VB file functions,
            ' not only this one. The Catch does the same.
            FileClose()
            MatrizTitulacion(indMatTitulacion) = "--FIN--"

        Catch ex As Exception
            FileClose()
            lblEstatus.AppendText("Falla al consultar la cadena de titulación." & vbCrLf)
        End Try
    End Sub

    Private Sub CargarTickts()
        Try

            Try
                ' Loads every Tickets row for the session's CasetaID, sorted by TipoPagoID. IsNull
                ' turns NULL Ticket and titulación columns into empty strings, so later ToString
                ' calls get text instead of DBNull.
                _consulta = "select ConsecutivoID,TipoPagoID,GeneraFolio,ImprimeBoleto,AbreBarrera," & _
                "IsNull(Ticket,'') as Ticket, IsNull(Titulacion,'') as Titulacion,IsNull(TitulacionAlterna,'') as TitulacionAlterna  " & _
                "From Tickets where CasetaID=" & _sesion.CasetaID & " order by TipoPagoID asc"
                _dataSetTickets = New DataSet
                _dataSetTickets = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

                ' An invalid result throws into the inner Catch, which reports through
                ' MostrarExcepcion with argument 2. The Finally then clears _consulta whether or
                ' not the load worked.
                If Not EsFuenteDatosValido(_dataSetTickets) Then

                    lblEstatus.AppendText("Texto de titulación no es válido.")
                    Throw New Exception("Texto de titulación no es válido.")
                End If

            Catch ex As Exception
                MostrarExcepcion("Falla cargar tickets Causa: " & ex.Message, 2)
            End Try
        Finally
            _consulta = ""
        End Try
    End Sub

    Private Function GenerarFirmaElectronica(claveCaseta As String, idCarril As String, turno As Integer, fechaCorte As Date, hora As String) As String
        Dim objFirma As New Negocio.Firma
        Dim firma As String = String.Empty
        Try
            ' Colons are removed from the hour before signing, so 14:05:30 becomes 140530. If
            ' EncriptarFirmaElectronica throws, firma still holds its initial empty string, and
            ' that is what gets returned.
            hora = Replace(hora, ":", String.Empty, 1, -1, vbTextCompare)
            firma = objFirma.EncriptarFirmaElectronica(claveCaseta, idCarril, turno, fechaCorte, hora.Trim.TrimEnd.TrimStart())
            Return firma
        Catch ex As Exception
            Return firma
        End Try
    End Function
    ''' <summary>
    ''' Clears the manual tag text and both labels on every call, whether showing or hiding, so the
    ''' panel opens empty.
    ''' </summary>
    Public Sub MostrarTagManual(mostrar As Boolean)
        lblTagManual.Visible = mostrar
        txtTagIDManual.Text = ""
        txtTagIDManual.Visible = mostrar
        PictureLimpiarTagManual.Visible = mostrar
        lblNumeroTag.Text = ""
        lblmsjTelepeaje.Text = ""
    End Sub

    ''' <summary>
    ''' Acts only when camara is ECLIPSE, in any case. Showing places the two viewers at x 1043, and
    ''' hiding moves them to x 1543 as well as hiding them. Sizes stay the same either way, and any
    ''' other camera name leaves the controls untouched.
    ''' </summary>
    Public Sub MostrarComponente(mostrar As Boolean, camara As String)

        If mostrar And camara = "ECLIPSE" Then
            AxWebWatch23.Visible = mostrar
            AxWebWatch23.Location = New Point(1043, 89)
            AxWebWatch23.Width = 348
            AxWebWatch23.Height = 400
            AxWebWatch24.Visible = mostrar
            AxWebWatch24.Location = New Point(1043, 509)
            AxWebWatch24.Width = 378
            AxWebWatch24.Height = 591

        ElseIf Not mostrar And camara = "ECLIPSE" Then
            AxWebWatch23.Visible = mostrar
            AxWebWatch23.Location = New Point(1543, 89)
            AxWebWatch23.Width = 348
            AxWebWatch23.Height = 400
            AxWebWatch24.Visible = mostrar
            AxWebWatch24.Location = New Point(1543, 509)
            AxWebWatch24.Width = 378
            AxWebWatch24.Height = 591
        End If
    End Sub

    ''' <summary>
    ''' Only finalizaSesion and corte do anything. End stops the whole process at once, and corte
    ''' shows frmCorte modally with the current session. cierra, cancela and unknown options fall
    ''' through silently.
    ''' </summary>
    Public Sub Operacion(opcion As String)

        Try
            Select Case opcion
                Case "cierra"
                Case "finalizaSesion"
                    End
                Case "corte"
                    Dim frm As New frmCorte(_sesion)
                    frm.ShowDialog()
                Case "cancela"

            End Select
        Catch ex As Exception
            lblEstatus.AppendText(ex.Message & Space(1) & Now() & vbCrLf)
        End Try
    End Sub

    ''' <summary>
    ''' CreateDirectory also creates missing parent folders, and the Exists check makes repeated
    ''' calls a no-op.
    ''' </summary>
    Private Sub CrearDirectorio(directorio As String)
        If Not IO.Directory.Exists(directorio) Then
            IO.Directory.CreateDirectory(directorio).Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Stores the CasetaID of an active Carril row in the session, then loads that caseta's active
    ''' devices ordered by Dispositivo. With no active lane, a notice is shown and the process ends.
    ''' With no active devices, only a notice is shown and startup continues.
    ''' </summary>
    Private Sub ValidarDispositivos()

        Try
            _dataSetDispositivos = New DataSet
            Dim sql As String = "select top 1 CasetaID from Carril where Activo=1;"
            Dim valorCasetaID As Long = 0
            ' Maximo returns an error object instead of throwing it. Rethrowing sends the error to
            ' the Catch, which reports it and ends the process. A value of 0 is treated as no
            ' active lane.
            Dim ex As Exception = _conexionDatos.Maximo(sql, valorCasetaID)
            If ex IsNot Nothing Then Throw ex

            If valorCasetaID = 0 Then
                _datosAviso.Espera = 1
                _datosAviso.Mensaje = "No esta activado ningun Carril, Favor de Activar un Carril"
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                End
            End If
            ' CInt narrows the Long, so a value outside Integer range throws into the Catch.
            _sesion.CasetaID = CInt(valorCasetaID)
            _consulta = "Select * From Dispositivo Where CasetaID=" & _sesion.CasetaID & " And Activo=1 order by Dispositivo;"
            _dataSetDispositivos = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not EsFuenteDatosValido(_dataSetDispositivos) Then

                _datosAviso.Espera = 1
                _datosAviso.Mensaje = "No existen dispositivos Activo."
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
            End If

        Catch ex As Exception
            MostrarExcepcion("Falla valida dispositivo causa:" & ex.Message, 2)
            End
        End Try
    End Sub

End Class
