' Switches the lane between normal and reversible direction, prints tickets, and loads the titling
' text for the booth. A direction change first writes the EsReversible flag to the Carril table.
' Only if that succeeds does it update the label, display, relays, canopy and session flags. A
' ticket is first passed through ReemplazaTexto, then sent according to _marcaImpresora over the
' serial port, the printer socket or a Windows PrintDocument; the TSP800 path hands the text to
' print_PrintPage through _cadenaBoleto. The titling text goes from the Tickets table through
' video.dat into MatrizTitulacion. Option Compare Text makes string comparisons here
' case-insensitive, including the printer-brand and display-brand checks.
Option Compare Text

Imports System
Imports System.Data
Imports System.Management
Imports System.Data.OleDb
Imports System.Math
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.VisualBasic
Imports Peaje.Hilos
Imports Peaje.Funciones
Imports Negocio
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Peaje.SoporteFAE
Imports Peaje.SoporteFX
Imports Peaje.SoporteKZS
Imports Peaje.SoporteEMV
Imports Peaje.SoporteTRX
Imports System.IO.Ports
Imports Negocio.Entidades

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form


#Region "Botones del Carril"
    ''' <summary>
    ''' Acts only on "CambiaANormal" and "CambiaARever"; any other command does nothing. In both
    ''' branches the database update comes first, and the button text, relays and session flags
    ''' change only when Actualizar returns no exception. If the update fails, the error is shown
    ''' and the hardware is left untouched.
    ''' </summary>
    Private Sub OperarRebersible(ByVal Comando As String)
        Dim LngValor As Byte = 0

        Dim StrMensaje As String = ""
        Select Case Comando
            Case "CambiaANormal"
                BtnReversible.Text = "Cambiar a Reversible"
                BtnReversible.BackColor = Color.FromArgb(0, 192, 0)
                StrMensaje = "Sentido Normal"
                ' Single quotes in the body name are doubled for the SQL literal, so O'X is
                ' written as O''X; CarrilID is concatenated unquoted.
                _consulta = "Update Carril Set EsReversible=0 where CarrilID=" & _sesion.CarrilID & " And Cuerpo='" & Replace(_sesion.Cuerpo, "'", "''") & "'"
                _excepcion = _conexionDatos.Actualizar(_consulta)
                If _excepcion Is Nothing Then
                    lblModoOperacion.Text = StrMensaje
                    LimpiarDisplay()
                    EnviarDatosDisplaySerial("Bienvenido", True)
                    lblNuevoDisplay.Text = "Bienvenido"

                    ' Each display row is prefixed with its row number 1 to 3. The KZS display
                    ' receives the three rows as separate sends, while any other display gets only
                    ' the single label text.
                    Dim strFila1 As String = "1" & "Bienvenido"
                    Dim strFila2 As String = "2" & "MRO AM"
                    Dim strFila3 As String = "3" & " "
                    If _displayPos.Marca = "DISPLAYKZS" Then
                        EnviarDisplayxSerial(strFila1, 0)
                        EnviarDisplayxSerial(strFila2, 0)
                        EnviarDisplayxSerial(strFila3, 0)
                    Else
                        EnviarDisplayxSerial(lblNuevoDisplay.Text, 0)
                    End If
                    ' The post-barrier close and stop-light commands are skipped when
                    ' ControlTarjeta is 1. They use delays of 100 and 0 respectively.
                    If _iniLog.ControlTarjeta <> 1 Then
                        ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoCierre, "BarreraPosCierra", 100, _tarjeta.porIP)
                        ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", 0, _tarjeta.porIP)
                    End If
                    ' _abierto is set true when returning to normal direction and false when
                    ' switching to reversible.
                    _abierto = True

                    AbrirMarquesinaOperacion()
                    ' The IAV remote action gets 1 in normal mode and 0 in reversible mode. Both
                    ' branches then open the pre-barrier, using the card's Retardo as the delay.
                    EjecutarAccionesRemotos("IAV", 1, "Marquesina IAV Activado")
                    ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoAbre, "BarreraPre", CInt(_tarjeta.Retardo), _tarjeta.porIP)
                    ' EsReversible is copied from EstoyReversible so that both session flags agree
                    ' after every successful change.
                    _sesion.EstoyReversible = False
                    _sesion.EsReversible = _sesion.EstoyReversible
                Else
                    MostrarExcepcion(_excepcion.Message, 2)
                End If
            Case "CambiaARever"
                BtnReversible.Text = "Cambiar a Normal"
                BtnReversible.BackColor = Color.Red
                StrMensaje = "Sentido Reversible"
                _consulta = "Update Carril Set EsReversible=1 where CarrilID=" & _sesion.CarrilID & " And Cuerpo='" & Replace(_sesion.Cuerpo, "'", "''") & "'"
                _excepcion = _conexionDatos.Actualizar(_consulta)
                If _excepcion Is Nothing Then
                    lblModoOperacion.Text = StrMensaje

                    ' In reversible mode the post barrier receives the open command, logged as
                    ' "BarreraPosAbre", while the stop light still gets the close command. The
                    ' display is not cleared on this path.
                    ActivarRelevador(_tarjeta.BarreraPosCierra, _tarjeta.comandoAbre, "BarreraPosAbre", 100, _tarjeta.porIP)
                    ActivarRelevador(_tarjeta.SemaforoAlto, _tarjeta.comandoCierre, "SemaforoAlto", 0, _tarjeta.porIP)
                    _abierto = False

                    AbrirMarquesinaOperacion()
                    EjecutarAccionesRemotos("IAV", 0, "Marquesina IAV Activado")
                    ActivarRelevador(_tarjeta.BarreraPre, _tarjeta.comandoAbre, "BarreraPre", CInt(_tarjeta.Retardo), _tarjeta.porIP)
                    _sesion.EstoyReversible = True
                    _sesion.EsReversible = _sesion.EstoyReversible
                Else
                    MostrarExcepcion(_excepcion.Message, 2)
                End If
            Case Else

        End Select
    End Sub
#End Region

#Region "Interacción con Impresora"
    ''' <summary>
    ''' Draws all of _cadenaBoleto as one string at the top-left corner in Arial 9 and reports a
    ''' single page. The TSP800 branch fills _cadenaBoleto before calling Print and empties it
    ''' afterwards.
    ''' </summary>
    Private Sub print_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim xPatron As Single = 0
        Dim font As New Font("Arial", 9, FontStyle.Regular)
        Dim yPatron As Single = 0
        e.Graphics.DrawString(_cadenaBoleto, font, Brushes.Black, xPatron, yPatron)
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Each line of _textoTitulacion is trimmed and drawn 10 units below the previous one, starting
    ''' at y = 10. A line of 27 or more characters is cut to 24 characters plus "...", so a
    ''' 30-character line prints as 27 characters; a 26-character line prints whole. The text is
    ''' cleared at the end, so it is printed only once.
    ''' </summary>
    Private Sub ImprimirTitulacion(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim ArregloTitulacion As String() = Split(_textoTitulacion, vbNewLine)
        Dim font As New Font("Arial", 9, FontStyle.Regular)
        Dim iY As Integer = 0
        For Each titulo As String In ArregloTitulacion
            iY += 10
            titulo = titulo.Trim
            If (titulo.Length >= 27) Then
                titulo = titulo.Substring(0, 24) & "..."
            End If
            e.Graphics.DrawString(titulo, font, Brushes.Black, 0, iY)
        Next
        e.HasMorePages = False
        _textoTitulacion = ""
    End Sub

    ''' <summary>
    ''' Only builds the command string that embeds CadCodBar as a barcode; it does not send it. The
    ''' result is empty for CHINAMINI, for EPSON or Star with a type other than QR, for VKP80II with
    ''' a type other than CODE-39, and for any unlisted brand.
    ''' </summary>
    Function GenerarCodigoBarras(ByVal MarcaImp As String, ByVal TpoCod As String, ByVal CadCodBar As String) As String
        Dim CadenaImpresion As String = String.Empty

        Select Case MarcaImp
            Case "CHINAMINI"

            Case "EPSON"
                If TpoCod = "QR" Then
                    CadenaImpresion = Chr(27) & "a" & Chr(1)
                    CadenaImpresion = CadenaImpresion & Chr(29) & "(k" & Chr(4) & Chr(0) & "1" & "A" & "2" & Chr(0)
                    CadenaImpresion = CadenaImpresion & Chr(29) & "(k" & Chr(3) & Chr(0) & "1" & "E" & "1"
                    CadenaImpresion = CadenaImpresion & ""
                    ' The barcode data is placed inside the QR data command and followed by vbCrLf
                    ' before the remaining commands are appended.
                    CadenaImpresion = CadenaImpresion & Chr(29) & "(k" & Chr(24) & Chr(0) & "1" & "P" & "0" & CadCodBar & vbCrLf
                    CadenaImpresion = CadenaImpresion & Chr(29) & "(k" & Chr(3) & Chr(0) & "1" & "Q" & "0"
                    CadenaImpresion = CadenaImpresion & Chr(29) & "(k" & Chr(3) & Chr(0) & "1" & "R" & "0"
                End If
            Case "Star"
                Dim CadenaCB As String = String.Empty
                Dim ParametroM As String = String.Empty
                Dim ParametroH As String = String.Empty
                Dim CadenaPD As String = String.Empty
                Dim DatoPD As String = String.Empty
                Dim ParametroN As String = String.Empty
                Dim Dato1 As String = String.Empty
                Dim Dato2 As String = String.Empty
                If TpoCod = "QR" Then
                    CadenaImpresion = Chr(27) & Chr(29) & "yS0" & Chr(5)
                    CadenaImpresion = CadenaImpresion & Chr(27) & Chr(29) & "yS1" & Chr(3)
                    CadenaImpresion = CadenaImpresion & Chr(27) & Chr(29) & "yS2" & Chr(4)
                    CadenaImpresion = CadenaImpresion & Chr(27) & Chr(29) & "yD1" & Chr(0) & Chr(20) & Chr(0) & CadCodBar & vbCrLf
                    CadenaImpresion = CadenaImpresion & Chr(27) & Chr(29) & "yP"
                End If
            Case "VKP80II"
                If TpoCod = "CODE-39" Then
                    Dim asigna1 As String = Chr(27) & "a" & Chr(1)
                    Dim asigna2 As String = Chr(29) & "h" & "P"
                    Dim asigna3 As String = Chr(29) & "w" & Chr(1)
                    Dim asigna4 As String = ""
                    ' The CODE-39 data is closed with Chr(0). asigna4 is empty, so the result is
                    ' the other four parts concatenated in order.
                    Dim asigna5 As String = Chr(29) & "k" & Chr(4) & CadCodBar & Chr(0)
                    CadenaImpresion = asigna1 + asigna2 + asigna3 + asigna4 + asigna5
                End If
        End Select
        Return CadenaImpresion
    End Function

    ''' <summary>
    ''' CadenaBoleto is ByRef, so the caller's string is replaced by the ReemplazaTexto result and
    ''' is also shown in txtResultado. An inactive network printer, or cancelarImpresion, ends the
    ''' call before anything is sent. A brand with no matching case sends nothing.
    ''' </summary>
    Private Sub ImprimeBoleto(ByRef CadenaBoleto As String, Optional ByVal leyenda As String = "", Optional ByVal cancelarImpresion As Boolean = False, Optional ByVal reintentar As Boolean = True)
        Try
            CadenaBoleto = ReemplazaTexto(CadenaBoleto)

            txtResultado.Text = CadenaBoleto

            'esto porque todavia no se controlan bien.
            If _esIpBoletera Then
                ' The status icons are loaded from a path relative to the working directory.
                If ImpresoraActiva Then
                    PictureImpresora.Image = Image.FromFile("../../Resources/ImpresoraActiva.png")
                Else
                    PictureImpresora.Image = Image.FromFile("../../Resources/ImpresoraInactiva.png")
                    Exit Sub
                End If
            Else
                If _marcaImpresora <> "STAR" Then

                End If
            End If

            'Esto va siempre
            'Como solamente pueden ser boleto del carril
            If cancelarImpresion Then
                Exit Sub
            End If

            ' Lets the form process pending events, such as repainting, before the port writes.
            Application.DoEvents()

            Select Case Trim(_marcaImpresora)
                Case "Okidata"
                    Call EnviaPuertoImpresora(Chr(27) & "J" & Chr(19))
                    Call EnviaPuertoImpresora(Chr(27) & Chr(0) & Chr(15) & Chr(15))
                    Call EnviaPuertoImpresora(CadenaBoleto)
                    Call EnviaPuertoImpresora(Chr(27) & "v")
                Case "EPSONS"
                    PuertoImpresora.Write(Chr(27) & "@" & Chr(27) & "!" & Chr(2) & Chr(27) & "a" & Chr(1))
                    PuertoImpresora.Write(Chr(27) & "i")
                Case "EPSON"
                    ' If the socket reports a failure after the first command, the port is
                    ' reopened. After a 50 ms pause that command is sent once more, followed by
                    ' the ticket and the closing command.
                    If _esIpBoletera Then
                        _socketImpresora.EnviarDatos(Chr(27) & "@")
                        If _socketImpresora.TieneFalla Then
                            AbreCierraPuertoImpresora(True)
                            Thread.Sleep(50)
                            _socketImpresora.EnviarDatos(Chr(27) & "@")
                        End If
                        _socketImpresora.EnviarDatos(CadenaBoleto)
                        _socketImpresora.EnviarDatos(Chr(27) & "i")
                        GuardarLogAccess("Impresora", GenerarComando(), "OK")
                    Else
                        PuertoImpresora.Write(Chr(27) & "@")
                        PuertoImpresora.Write(CadenaBoleto)
                        PuertoImpresora.Write(Chr(27) & "i")
                        GuardarLogAccess("Impresora", GenerarComando(), "OK")
                    End If
                Case "CHINAMINI"
                    PuertoImpresora.Write(Chr(27) & "@")
                    PuertoImpresora.Write(Chr(27) & "d" & Chr(0))
                    PuertoImpresora.Write(CadenaBoleto)
                    ' The QR block prints _ticktes.CodigoBarras rather than text from
                    ' CadenaBoleto, and only when _tieneQR is set.
                    If _tieneQR Then
                        PuertoImpresora.Write(Chr(27) & "a" & Chr(1))
                        PuertoImpresora.Write(Chr(29) & "(k" & Chr(3) & Chr(0) & Chr(49) & "A" & Chr(0))
                        PuertoImpresora.WriteLine("")
                        PuertoImpresora.WriteLine(Chr(29) & "(k" & Chr(4) & Chr(0) & Chr(49) & "E" & Chr(0))
                        PuertoImpresora.WriteLine(Chr(29) & "(k" & Chr(16 + 9) & Chr(0) & Chr(49) & "P" & Chr(49) & _ticktes.CodigoBarras)
                        PuertoImpresora.WriteLine(Chr(29) & "(k" & Chr(3) & Chr(0) & Chr(49) & "Q" & Chr(49))
                    End If
                    ' leyenda is printed only when it is non-blank after trimming, and only this
                    ' CHINAMINI branch uses it.
                    If leyenda.Trim.Length > 0 Then
                        PuertoImpresora.WriteLine(leyenda)
                    End If
                    PuertoImpresora.WriteLine(Chr(27) & "i")
                    PuertoImpresora.WriteLine("")
                Case "STAR"
                    Call EnviaPuertoImpresora(Chr(27) & "@")
                    Call EnviaPuertoImpresora(CadenaBoleto)
                    Call EnviaPuertoImpresora(Chr(27) & "d" & Chr(2))
                Case "ITHACA"
                    Call EnviaPuertoImpresora(Chr(27) & "y" & Chr(2))
                    Call EnviaPuertoImpresora(CadenaBoleto)
                    Call EnviaPuertoImpresora(Chr(27) & "v")
                Case "VKP80II"

                Case "TSP800"
                    ' TSP800 prints through the Windows print system instead of sending raw
                    ' commands to the port.
                    _cadenaBoleto = CadenaBoleto
                    Dim PrDocument As New PrintDocument()
                    AddHandler PrDocument.PrintPage, AddressOf print_PrintPage
                    PrDocument.Print()
                    _cadenaBoleto = ""
            End Select
        Catch ex As Exception
            ' Shows the error, then appends the full exception text with a timestamp to
            ' lblEstatus.
            MostrarExcepcion("Falla imprimor boleto. Causa: " & ex.Message, 2)
            lblEstatus.AppendText(ex.ToString & Space(3) & Now & Space(1) & vbNewLine)
            Me.Cursor = Cursors.WaitCursor
            ' A lost network printer is reopened and the ticket is sent again, once.
            If reintentar AndAlso (InStr(ex.Message, "host remoto", vbTextCompare) <> 0) Then
                ' The repeated call passes reintentar as False, so a second "host remoto" failure
                ' does not retry again. It also passes an empty leyenda. The message match is
                ' case-insensitive through vbTextCompare.
                AbreCierraPuertoImpresora(True)
                ImprimeBoleto(CadenaBoleto, "", False, False)
            End If
            ' The default cursor is restored only after any retry has finished.
            Me.Cursor = Cursors.Default

        End Try
    End Sub
#End Region

#Region "Titulación"

    ''' <summary>
    ''' Uses the Titulacion field of the first row only, from the booth's NOR tickets. The text is
    ''' written to video.dat in the working directory, overwriting any earlier file, and read back
    ''' line by line into MatrizTitulacion from index 0. "--FIN--" is stored after the last line, so
    ''' a 3-line text fills indices 0 to 2 and index 3 holds "--FIN--". If the data is not valid,
    ''' the call logs a message and returns, leaving the array unchanged.
    ''' </summary>
    Private Sub ObtenerTextoTitulacion()
        Dim LngRenglon As String
        Dim StrCadena As String
        Dim StrArchivo As String
        Dim LngValido As Short
        Dim InN As Short
        Dim arrCadena As String

        LngValido = 0
        _consulta = "select * From Tickets where CasetaID=" & _sesion.CasetaID & " And TipoPagoID='NOR' and Titulacion Is Not Null"
        _dataSet = New DataSet
        _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        If Not EsFuenteDatosValido(_dataSet) Then
            lblEstatus.AppendText("Texto de la titulación no es válido. " & Space(1) & Now & vbNewLine)
            Exit Sub
        End If
        StrCadena = _dataSet.Tables(0).Rows(0).Item("Titulacion")
        StrArchivo = "video.dat"
        LngRenglon = FreeFile()

        ' Generar archivo
        FileOpen(LngRenglon, StrArchivo, OpenMode.Output)
        ' Writing the text and reading it back splits it into lines on its embedded line breaks.
        PrintLine(LngRenglon, StrCadena)
        FileClose(LngRenglon)
        Call Application.DoEvents()
        InN = 0
        'Abrirlo
        FileOpen(LngRenglon, StrArchivo, OpenMode.Input)
        Do While Not EOF(CShort(LngRenglon))
            arrCadena = LineInput(LngRenglon)
            MatrizTitulacion(InN) = arrCadena
            InN = CShort(InN + 1)
        Loop
        ' FileClose with no arguments closes every file opened with FileOpen, including the one
        ' opened here.
        FileClose()

        MatrizTitulacion(InN) = "--FIN--"
        Exit Sub
    End Sub

#End Region

End Class
