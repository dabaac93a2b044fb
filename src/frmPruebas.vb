' A test panel for the lane form frmCarril. It lets an operator feed that form simulated input
' without real devices: two-character console commands ending in CRLF, card, barcode, toll-tag,
' floor and vehicle-detection strings, and direct writes to its public fields. Every action goes
' through frmCarril's methods or fields, and a timer copies its diagnostic text boxes back here.
' The form also has a small web browser, a viewer for a photo returned by frmCarril, and a list of
' the local video capture devices. Option Compare Text makes every string comparison in the file
' case-insensitive, so a type of "pre" takes the same branch as "PRE".
Option Compare Text
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports System.IO

''' <summary>
''' frmCarril is used here by its type name, which in Visual Basic resolves to that form's default
''' instance. Every read and write in this class reaches the lane window only if that window is the
''' default instance.
''' </summary>
Public Class frmPruebas
    Private Sub btnTagRalsaren_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub bntBRANONIX_Click(sender As Object, e As EventArgs)
        Dim prueba = ""
        prueba = Chr(02) & "1000109900222397     15823323"
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The copy runs one way, from frmCarril into this form, on every tick. Anything typed into
    ''' these mirrored boxes here is replaced on the next tick.
    ''' </summary>
    Private Sub tmrLectura_Tick(sender As Object, e As EventArgs) Handles tmrLectura.Tick
        Me.txtTexto.Text = frmCarril.txtTexto.Text
        Me.TextBox4.Text = frmCarril.TextBox4.Text
        Me.txtResultado.Text = frmCarril.txtResultado.Text
        Me.TextBox5.Text = frmCarril.TextBox5.Text
        Me.TextBox6.Text = frmCarril.TextBox6.Text
        Me.TextBox6.Text = frmCarril.TextBox6.Text
        Me.txtEstatusTransacciones2.Text = frmCarril.txtEstatusTransacciones2.Text
    End Sub

    ''' <summary>
    ''' The class list is filled before the timer starts. Load does not clear cboClase first, so
    ''' this is the only place CargarClaseT may run without a preceding Items.Clear.
    ''' </summary>
    Private Sub frmPruebas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarClaseT()
        tmrLectura.Start()
    End Sub

    ''' <summary>
    ''' Appends 47 fixed class codes to cboClase: 13 plain codes, 9 with an L segment and 25 with a
    ''' P segment. It never clears the list, so a second call without Items.Clear would list every
    ''' code twice.
    ''' </summary>
    Private Sub CargarClaseT()
        cboClase.Items.Add("T01M")
        cboClase.Items.Add("T01A")
        cboClase.Items.Add("T02B")
        cboClase.Items.Add("T03B")
        cboClase.Items.Add("T04B")
        cboClase.Items.Add("T02C")
        cboClase.Items.Add("T03C")
        cboClase.Items.Add("T04C")
        cboClase.Items.Add("T05C")
        cboClase.Items.Add("T06C")
        cboClase.Items.Add("T07C")
        cboClase.Items.Add("T08C")
        cboClase.Items.Add("T09C")
        cboClase.Items.Add("T01L01A")
        cboClase.Items.Add("T01L02A")
        cboClase.Items.Add("T01L03A")
        cboClase.Items.Add("T01L04A")
        cboClase.Items.Add("T01L05A")
        cboClase.Items.Add("T01L06A")
        cboClase.Items.Add("T01L07A")
        cboClase.Items.Add("T01L08A")
        cboClase.Items.Add("T01L09A")
        cboClase.Items.Add("T09P01C")
        cboClase.Items.Add("T09P02C")
        cboClase.Items.Add("T09P03C")
        cboClase.Items.Add("T09P04C")
        cboClase.Items.Add("T09P05C")
        cboClase.Items.Add("T09P06C")
        cboClase.Items.Add("T09P07C")
        cboClase.Items.Add("T09P08C")
        cboClase.Items.Add("T09P09C")
        cboClase.Items.Add("T09P10C")
        cboClase.Items.Add("T09P11C")
        cboClase.Items.Add("T09P12C")
        cboClase.Items.Add("T09P13C")
        cboClase.Items.Add("T09P14C")
        cboClase.Items.Add("T09P15C")
        cboClase.Items.Add("T09P16C")
        cboClase.Items.Add("T09P17C")
        cboClase.Items.Add("T09P18C")
        cboClase.Items.Add("T09P19C")
        cboClase.Items.Add("T09P20C")
        cboClase.Items.Add("T09P21C")
        cboClase.Items.Add("T09P22C")
        cboClase.Items.Add("T09P23C")
        cboClase.Items.Add("T09P24C")
        cboClase.Items.Add("T09P25C")
    End Sub

    ''' <summary>
    ''' Choosing a class sends it to frmCarril only when cboTipoClase holds PRE
    ''' (InsertarDetectadosPRE) or POS (ProcesarDetectadoEAP). "NA", an empty type or any other text
    ''' does nothing. For example, the type "POS" with the class "T03C" calls
    ''' ProcesarDetectadoEAP("T03C").
    ''' </summary>
    Private Sub cboClase_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboClase.SelectedValueChanged
        If cboTipoClase.Text = "NA" Then
            Exit Sub
        End If

        If cboTipoClase.Text = "PRE" Then
            frmCarril.InsertarDetectadosPRE(cboClase.Text)
        End If

        If cboTipoClase.Text = "POS" Then
            frmCarril.ProcesarDetectadoEAP(cboClase.Text)
        End If
    End Sub

    ''' <summary>
    ''' PRE and POS both rebuild the same list, clearing it first so CargarClaseT does not add
    ''' duplicates. Changing the type sends nothing by itself; only a later class selection reaches
    ''' frmCarril.
    ''' </summary>
    Private Sub cboTipoClase_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboTipoClase.SelectedValueChanged
        If cboTipoClase.Text = "NA" Then
            Exit Sub
        End If

        If cboTipoClase.Text = "PRE" Then
            cboClase.Items.Clear()
            CargarClaseT()
        End If
        If cboTipoClase.Text = "POS" Then
            cboClase.Items.Clear()
            CargarClaseT()
        End If
    End Sub

    ''' <summary>
    ''' Each console button builds a fixed two-character code plus CRLF and passes it to
    ''' MarcarConsola. This one sends "bu" followed by CRLF. The buttons below follow the same
    ''' pattern with different codes.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Dim prueba = ""
        prueba = ("bu" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim prueba = ""
        prueba = ("in" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        Dim prueba = ""
        prueba = ("p1" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    ''' <summary>
    ''' Stops frmCarril's tmrConsula. No handler in this form starts it again.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        frmCarril.tmrConsula.Stop()
    End Sub

    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        Dim prueba = ""
        prueba = ("a1" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        Dim prueba = ""
        prueba = ("a0" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    ''' <summary>
    ''' The digit codes do not follow the button numbers. Button8 sends "01", Button7 sends "02" and
    ''' so on down to Button4 with "05", then Button10 sends "06", Button9 "07", Button28 "08" and
    ''' Button19 "09". Check the designer before reassigning one of them.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim prueba = ""
        prueba = ("01" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim prueba = ""
        prueba = ("02" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim prueba = ""
        prueba = ("03" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim prueba = ""
        prueba = ("04" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim prueba = ""
        prueba = ("05" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim prueba = ""
        prueba = ("06" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim prueba = ""
        prueba = ("07" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Dim prueba = ""
        prueba = ("08" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        Dim prueba = ""
        prueba = ("09" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    ''' <summary>
    ''' Sends "cl" plus CRLF. Button29 below sends "00" and Button11 sends "en".
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Dim prueba = ""
        prueba = ("cl" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        Dim prueba = ""
        prueba = ("00" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim prueba = ""
        prueba = ("en" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    ''' <summary>
    ''' Button16, 17, 18, 21, 22, 23, 24 and 14 send "f1" through "f8" in that order.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Dim prueba = ""
        prueba = ("f1" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Dim prueba = ""
        prueba = ("f2" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim prueba = ""
        prueba = ("f3" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        Dim prueba = ""
        prueba = ("f4" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        Dim prueba = ""
        prueba = ("f5" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        Dim prueba = ""
        prueba = ("f6" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        Dim prueba = ""
        prueba = ("f7" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim prueba = ""
        prueba = ("f8" & vbCrLf)
        frmCarril.MarcarConsola(prueba)
    End Sub

    ''' <summary>
    ''' Only assigns frmCarril._textoTarjeta with a CRLF appended. Unlike the buttons that call
    ''' DepurarEntradaTarjeta, it processes nothing in this form.
    ''' </summary>
    Private Sub PS_Click(sender As Object, e As EventArgs) Handles PS.Click
        frmCarril._textoTarjeta = TextBox2.Text & vbCrLf
    End Sub

    ''' <summary>
    ''' The preset is written into TextBox2 before sending, so the box shows the last string passed
    ''' to DepurarEntradaTarjeta. For example, after this button TextBox2 reads "LS1" and the call
    ''' receives "LS1" plus CRLF.
    ''' </summary>
    Private Sub Button37_Click(sender As Object, e As EventArgs) Handles Button37.Click
        TextBox2.Text = "LS1"
        frmCarril.DepurarEntradaTarjeta(TextBox2.Text & vbCrLf)
    End Sub

    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        TextBox2.Text = "LS0"
        frmCarril.DepurarEntradaTarjeta(TextBox2.Text & vbCrLf)

    End Sub

    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        TextBox2.Text = "LC1"
        frmCarril.DepurarEntradaTarjeta(TextBox2.Text & vbCrLf)
    End Sub

    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        TextBox2.Text = "LC0"
        frmCarril.DepurarEntradaTarjeta(TextBox2.Text & vbCrLf)
    End Sub


    ''' <summary>
    ''' Puts "CRI" in frmCarril._cadenaPiso as a field write. btnCRI further down sends the same
    ''' text through DetectarVehiculo instead.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        TextBox2.Text = "CRI"
        frmCarril._cadenaPiso = TextBox2.Text & vbCrLf
    End Sub

    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        TextBox2.Text = "CRF"
        frmCarril._cadenaPiso = TextBox2.Text & vbCrLf
    End Sub

    ''' <summary>
    ''' Sends whatever is currently in TextBox2, so a preset button can fill it first and this one
    ''' can resend it as a barcode.
    ''' </summary>
    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click
        frmCarril.ProcesarCodigoBarras(TextBox2.Text & vbCrLf)
    End Sub

    ''' <summary>
    ''' Prefixes "#" to the typed text. For example, "ABC" in TextBox2 becomes "#ABC" plus CRLF in
    ''' _strTelepeaje.
    ''' </summary>
    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        frmCarril._strTelepeaje = "#" & TextBox2.Text & vbCrLf
    End Sub

    ''' <summary>
    ''' Passes TextBox2 plus CRLF to DetectarVehiculoEAP, the other detection path from
    ''' DetectarVehiculo.
    ''' </summary>
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        frmCarril.DetectarVehiculoEAP(TextBox2.Text & vbCrLf)
    End Sub

    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        TextBox2.Text = "E1"
        frmCarril.DepurarEntradaTarjeta(TextBox2.Text & vbCrLf)
    End Sub

    ''' <summary>
    ''' Sends the same string as btnT2 further down: "T200CN" plus CRLF to DetectarVehiculo.
    ''' </summary>
    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        frmCarril.DetectarVehiculo("T200CN" & vbCrLf)

    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        TextBox2.Text = "$000"
        frmCarril.DepurarEntradaTarjeta(TextBox2.Text & vbCrLf)
    End Sub

    ''' <summary>
    ''' Clears only TextBox2 and sends nothing to frmCarril.
    ''' </summary>
    Private Sub Button35_Click(sender As Object, e As EventArgs) Handles Button35.Click
        TextBox2.Text = ""
    End Sub

    ''' <summary>
    ''' The txtAlarmas text goes to the floor field _cadenaPiso here. Button49 below writes the same
    ''' text to _textoTarjeta instead.
    ''' </summary>
    Private Sub btnAlarmas_Click(sender As Object, e As EventArgs) Handles btnAlarmas.Click
        frmCarril._cadenaPiso = txtAlarmas.Text & vbCrLf
    End Sub

    Private Sub Button49_Click(sender As Object, e As EventArgs) Handles Button49.Click
        frmCarril._textoTarjeta = txtAlarmas.Text & vbCrLf
    End Sub

    ''' <summary>
    ''' Free-text vehicle detection: TextBox2 plus CRLF goes to DetectarVehiculo, unlike the
    ''' fixed-string buttons that follow.
    ''' </summary>
    Private Sub Button50_Click(sender As Object, e As EventArgs) Handles Button50.Click
        frmCarril.DetectarVehiculo(TextBox2.Text & vbCrLf)

    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of these buttons sends a fixed detection string plus CRLF to DetectarVehiculo. This one
    ''' sends "T900CN".
    ''' </summary>
    Private Sub btnT9_Click(sender As Object, e As EventArgs) Handles btnT9.Click
        frmCarril.DetectarVehiculo("T900CN" & vbCrLf)
    End Sub

    Private Sub btnT5_Click(sender As Object, e As EventArgs) Handles btnT5.Click
        frmCarril.DetectarVehiculo("T500CN" & vbCrLf)
    End Sub

    Private Sub T91_Click(sender As Object, e As EventArgs) Handles T.Click
        frmCarril.DetectarVehiculo("T901CN" & vbCrLf)
    End Sub

    Private Sub btnT1_Click(sender As Object, e As EventArgs) Handles btnT1.Click
        frmCarril.DetectarVehiculo("T100AN" & vbCrLf)
    End Sub

    Private Sub btnCRF_Click(sender As Object, e As EventArgs) Handles btnCRF.Click
        frmCarril.DetectarVehiculo("CRF" & vbCrLf)
    End Sub

    Private Sub btnCRI_Click(sender As Object, e As EventArgs) Handles btnCRI.Click
        frmCarril.DetectarVehiculo("CRI" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Builds "#", then "3002", then the contents of txt1, then CRLF. For example, "12345" in txt1
    ''' gives "#300212345" plus CRLF to ProcesarTelepeaje.
    ''' </summary>
    Private Sub btnL1_Click(sender As Object, e As EventArgs) Handles btnL1.Click
        ''Procesar lector 1 laser
        frmCarril.ProcesarTelepeaje("#" & "3002" & Me.txt1.Text & vbCrLf)
    End Sub

    ''' <summary>
    ''' Same string format as btnL1, but it reads txt2. btnL3 and btnL4 read txt3 and txt4.
    ''' </summary>
    Private Sub btnL2_Click(sender As Object, e As EventArgs) Handles btnL2.Click
        frmCarril.ProcesarTelepeaje("#" & "3002" & Me.txt2.Text & vbCrLf)
    End Sub

    Private Sub btnL3_Click(sender As Object, e As EventArgs) Handles btnL3.Click
        frmCarril.ProcesarTelepeaje("#" & "3002" & Me.txt3.Text & vbCrLf)
    End Sub

    Private Sub btnL4_Click(sender As Object, e As EventArgs) Handles btnL4.Click
        frmCarril.ProcesarTelepeaje("#" & "3002" & Me.txt4.Text & vbCrLf)
    End Sub

    ''' <summary>
    ''' Both copies are cleared. Clearing only this form's box would be undone at the next timer
    ''' tick, which copies frmCarril's text back.
    ''' </summary>
    Private Sub Button51_Click(sender As Object, e As EventArgs) Handles Button51.Click
        Me.txtTexto.Text = ""
        frmCarril.txtTexto.Text = ""
    End Sub

    Private Sub Button52_Click(sender As Object, e As EventArgs) Handles Button52.Click
        Me.TextBox4.Text = ""
        frmCarril.TextBox4.Text = ""
    End Sub

    Private Sub Button53_Click(sender As Object, e As EventArgs) Handles Button53.Click
        Me.txtResultado.Text = ""
        frmCarril.txtResultado.Text = ""
    End Sub

    Private Sub Button54_Click(sender As Object, e As EventArgs) Handles Button54.Click
        Me.TextBox5.Text = ""
        frmCarril.TextBox5.Text = ""
    End Sub

    Private Sub Button55_Click(sender As Object, e As EventArgs) Handles Button55.Click
        Me.TextBox6.Text = ""
        frmCarril.TextBox6.Text = ""
    End Sub

    Private Sub Button56_Click(sender As Object, e As EventArgs) Handles Button56.Click
        Me.txtEstatusTransacciones2.Text = ""
        frmCarril.txtEstatusTransacciones2.Text = ""
    End Sub

    ''' <summary>
    ''' Hands the reconnection entirely to frmCarril.ReconectarDispositivosManual and shows no
    ''' result here.
    ''' </summary>
    Private Sub btnReconectar_Click(sender As Object, e As EventArgs) Handles btnReconectar.Click
        frmCarril.ReconectarDispositivosManual()
    End Sub

    Private Sub btnT2_Click(sender As Object, e As EventArgs) Handles btnT2.Click
        frmCarril.DetectarVehiculo("T200CN" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Despite its L name, this button sends "T300CN" to DetectarVehiculo rather than a toll string
    ''' to ProcesarTelepeaje.
    ''' </summary>
    Private Sub btnL5_Click(sender As Object, e As EventArgs) Handles btnL5.Click
        frmCarril.DetectarVehiculo("T300CN" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Same pattern as the LS and LC buttons: "S1" is shown in TextBox2 and sent to
    ''' DepurarEntradaTarjeta with CRLF.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBox2.Text = "S1"
        frmCarril.DepurarEntradaTarjeta(TextBox2.Text & vbCrLf)
    End Sub
    ''' <summary>
    ''' Navigates to the raw text of txtURL without checking or completing the address.
    ''' </summary>
    Private Sub btnWeb_Click(sender As Object, e As EventArgs) Handles btnWeb.Click
        WebBrowser1.Navigate(txtURL.Text)
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        WebBrowser1.Refresh()
    End Sub

    ''' <summary>
    ''' Turns the byte array from BuscarFotoAuditado into the background image of PictureFoto. A
    ''' Nothing array makes the MemoryStream constructor throw, and bytes that are not a readable
    ''' image make Image.FromStream throw; neither case is caught here. The stream is left open,
    ''' which Image.FromStream needs for as long as the image is in use.
    ''' </summary>
    Private Sub BuscarFoto_Click(sender As Object, e As EventArgs) Handles BuscarFoto.Click
        Dim bytes() As Byte = frmCarril.BuscarFotoAuditado()
        Dim ms As New MemoryStream
        ms = New MemoryStream(bytes)

        PictureFoto.BackgroundImage = Nothing
        PictureFoto.BackgroundImage = Image.FromStream(ms)
        PictureFoto.BackgroundImageLayout = ImageLayout.Stretch
    End Sub

    'camaras
    Private DispositivosDeVideo As FilterInfoCollection
    Private WithEvents FuenteDeVideo As VideoCaptureDevice = Nothing

    ''' <summary>
    ''' Lists the capture devices on demand; nothing in this form lists them at load.
    ''' </summary>
    Private Sub btnCargarCamaras_Click(sender As Object, e As EventArgs) Handles btnCargarCamaras.Click
        Buscar_Dispositivos()
    End Sub

    ''' <summary>
    ''' Assigns DispositivosDeVideo first, then lets Cargar_Dispositivos read it, so the two must
    ''' run in this order. With no devices it returns without touching txtCamara.
    ''' </summary>
    Public Sub Buscar_Dispositivos()
        Try
            'consultamos el nombre de los dispositivos de captura de video conectados al equipo, como webCams o capturadoras
            DispositivosDeVideo = New AForge.Video.DirectShow.FilterInfoCollection(AForge.Video.DirectShow.FilterCategory.VideoInputDevice)

            'si no se encuentran dispositivos de captura salimos
            'sino se listan los nombres amigables de las capturadoras encontradas
            If DispositivosDeVideo.Count = 0 Then
                Exit Sub
            Else
                Cargar_Dispositivos()
            End If

        Catch ex As Exception
            ' The message is shown to the user, because a failure would otherwise show only as no
            ' new lines in txtCamara.
            MessageBox.Show(ex.Message, "Camaras", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line per device to txtCamara without clearing it first. Pressing
    ''' btnCargarCamaras twice lists every device twice. It relies on DispositivosDeVideo having
    ''' been set by Buscar_Dispositivos.
    ''' </summary>
    Public Sub Cargar_Dispositivos()
        Try
            'listamos los nombres amigables de las diferentes capturadoras de video encontradas y los agregamos al cuadro de texto
            For cont = 0 To DispositivosDeVideo.Count - 1

                ' Name is the device's display name from the DirectShow filter list, not a path.
                ' Each name is followed by a line break.
                Me.txtCamara.AppendText(DispositivosDeVideo.Item(cont).Name.ToString + vbNewLine)

            Next cont
        Catch ex As Exception
            ex.Message.ToUpper()
        End Try
    End Sub
End Class
