''' <summary>
''' Shows a borderless picker of vehicle classes, one PictureBox per class, and hands the chosen
''' class back to its caller through public fields. The constructor stores an initial vehicle,
''' description, image key and screen position. Load moves the form to that position and fills every
''' box with a PNG read from the Resources folder. A click on a box writes _descripcion,
''' _vehiculoImagen, _vehiculoMarcado and _IdClase, clears _cancelado and closes the form, while
''' btnCancelar clears _IdClase, sets _cancelado and closes. The caller reads those fields once the
''' form has closed, and FormClosed disposes the loaded images; left-button presses on the form or
''' its panels hand the drag to Windows so the form can be moved without a title bar.
''' </summary>
Public Class frmManual
    ''' <summary>
    ''' Public result fields: the constructor seeds them, a box click overwrites them, and a cancel
    ''' leaves them at their constructor values.
    ''' </summary>
    Public _vehiculoMarcado As String = ""
    Public _vehiculoImagen As String = ""
    Public _descripcion As String = ""
    Dim _ejes As Integer = 0
    Dim _numeroEjes As Integer = 0
    Dim _maximo As Integer = 1
    ''' <summary>
    ''' Becomes True only through btnCancelar; Load resets it to False, so closing the form by any
    ''' other route reports it as not cancelled.
    ''' </summary>
    Public _cancelado As Boolean = False
    ''' <summary>
    ''' Screen coordinates received by the constructor and applied to Location in Load.
    ''' </summary>
    Dim _posicionX As Integer = 0
    Dim _posicionY As Integer = 0

#Region "Mover Formulario"
    ''' <summary>
    ''' ReleaseCapture drops the mouse capture that the pressed control holds, so the system move
    ''' started by SendMessage can take over the mouse.
    ''' </summary>
    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    Const WM_SYSCOMMAND As Integer = &H112
    ''' <summary>
    ''' Sent as wParam with WM_SYSCOMMAND to start the system window move from the current cursor
    ''' position.
    ''' </summary>
    Private Const MOUSE_MOVE As Integer = &HF012

    ''' <summary>
    ''' The MouseDown handlers call this. Windows then moves the window itself while the button
    ''' stays down, and SendMessage returns once the user releases it.
    ''' </summary>
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub
#End Region
    ''' <summary>
    ''' Class code handed back to the caller, made of a family letter and a count, for example A-0,
    ''' B-3 or C-14; it is empty after a cancel.
    ''' </summary>
    Public _IdClase As String = ""
    ''' <summary>
    ''' Only stores its arguments; the images, the location and the preselection check are all
    ''' applied later in Load.
    ''' </summary>
    Public Sub New(ByVal vehiculoMarcado As String, ByVal descripcion As String, ByVal vehiculoImagen As String, ByVal posicionX As Integer, ByVal posicionY As Integer)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        _vehiculoMarcado = vehiculoMarcado
        _descripcion = descripcion
        _vehiculoImagen = vehiculoImagen
        _posicionX = posicionX
        _posicionY = posicionY

    End Sub


    Private Sub frmManual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblEstatus.Text = ""
        _cancelado = False
        Me.Location = New Point(_posicionX, _posicionY)
        ' Images are loaded before the preselection check, so every box is filled whether or not a
        ' vehicle was passed in.
        CargarVehiculo()
        ' Without an initial vehicle there is nothing to preselect, and the form simply waits for
        ' a click.
        If String.IsNullOrEmpty(_vehiculoMarcado) Then
            Return
        End If

        ' With inicial True, SeleccionarVehiculo does not close the form, so the dialog stays open
        ' until a box or btnCancelar is clicked.
        SeleccionarVehiculo(_vehiculoMarcado, _descripcion, _vehiculoImagen, True)
    End Sub

    ''' <summary>
    ''' Fills each PictureBox from a PNG whose file name is the image key that the matching click
    ''' handler stores in _vehiculoImagen, so the picture shown and the key returned agree.
    ''' Image.FromFile keeps each file open until its image is disposed, which FormClosed does. All
    ''' loads share one Try: the first missing or unreadable file raises, the remaining boxes stay
    ''' empty, and Load carries on.
    ''' </summary>
    Private Sub CargarVehiculo()
        Try
            Dim vehiculo As String = "T01M"
            ' Image.FromFile resolves a relative path against the process's current directory, not
            ' the executable's folder, so this points two levels above the directory the program
            ' was started in.
            Dim ruta As String = "../../Resources/" + vehiculo + ".png"
            T01M.Image = Image.FromFile(ruta)

            vehiculo = "T01A"
            ruta = "../../Resources/" + vehiculo + ".png"
            T01A.Image = Image.FromFile(ruta)

            ' The +n files are the larger auto variants: key T01A+3 is loaded into T01L03A, and
            ' that box's click handler returns it with class A-3.
            vehiculo = "T01A+1"
            ruta = "../../Resources/" + vehiculo + ".png"
            T01L01A.Image = Image.FromFile(ruta)

            vehiculo = "T01A+2"
            ruta = "../../Resources/" + vehiculo + ".png"
            T01L02A.Image = Image.FromFile(ruta)

            vehiculo = "T01A+3"
            ruta = "../../Resources/" + vehiculo + ".png"
            T01L03A.Image = Image.FromFile(ruta)

            vehiculo = "T01A+4"
            ruta = "../../Resources/" + vehiculo + ".png"
            T01L04A.Image = Image.FromFile(ruta)

            vehiculo = "T01A+5"
            ruta = "../../Resources/" + vehiculo + ".png"
            T01L05A.Image = Image.FromFile(ruta)

            vehiculo = "T01A+6"
            ruta = "../../Resources/" + vehiculo + ".png"
            T01L06A.Image = Image.FromFile(ruta)

            vehiculo = "T02B"
            ruta = "../../Resources/" + vehiculo + ".png"
            T02B.Image = Image.FromFile(ruta)
            vehiculo = "T03B"
            ruta = "../../Resources/" + vehiculo + ".png"
            T03B.Image = Image.FromFile(ruta)
            vehiculo = "T04B"
            ruta = "../../Resources/" + vehiculo + ".png"
            T04B.Image = Image.FromFile(ruta)

            vehiculo = "T02C"
            ruta = "../../Resources/" + vehiculo + ".png"
            T02C.Image = Image.FromFile(ruta)
            vehiculo = "T03C"
            ruta = "../../Resources/" + vehiculo + ".png"
            T03C.Image = Image.FromFile(ruta)
            vehiculo = "T04C"
            ruta = "../../Resources/" + vehiculo + ".png"
            T04C.Image = Image.FromFile(ruta)
            vehiculo = "T05C"
            ruta = "../../Resources/" + vehiculo + ".png"
            T05C.Image = Image.FromFile(ruta)
            vehiculo = "T06C"
            ruta = "../../Resources/" + vehiculo + ".png"
            T06C.Image = Image.FromFile(ruta)
            vehiculo = "T07C"
            ruta = "../../Resources/" + vehiculo + ".png"
            T07C.Image = Image.FromFile(ruta)
            vehiculo = "T08C"
            ruta = "../../Resources/" + vehiculo + ".png"
            T08C.Image = Image.FromFile(ruta)
            vehiculo = "T09C"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09C.Image = Image.FromFile(ruta)
            ' The file T09C+n goes into box T09PnnC, whose click handler returns class C-(9+n);
            ' for example, T09C+5 in T09P05C gives C-14 with the description Carga 14 Ejes.
            vehiculo = "T09C+1"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P01C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+2"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P02C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+3"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P03C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+4"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P04C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+5"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P05C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+6"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P06C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+7"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P07C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+8"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P08C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+9"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P09C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+10"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P10C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+11"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P11C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+12"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P12C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+13"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P13C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+14"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P14C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+15"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P15C.Image = Image.FromFile(ruta)
            vehiculo = "T09C+16"
            ruta = "../../Resources/" + vehiculo + ".png"
            T09P16C.Image = Image.FromFile(ruta)


            If Not String.IsNullOrEmpty(_vehiculoImagen) Then
                ruta = "../../Resources/" + _vehiculoImagen + ".png"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the form only when inicial is False, after clearing _cancelado. On the initial call
    ''' from Load it changes nothing, so the result fields keep the values passed to the
    ''' constructor.
    ''' </summary>
    Private Sub SeleccionarVehiculo(ByVal vehiculo As String, ByVal descripcion As String, ByVal imagen As String, Optional ByVal inicial As Boolean = False)
        Try

            If inicial = False Then
                _cancelado = False
                Me.Close()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every box handler follows this pattern: set the four result fields, clear _cancelado, then
    ''' Close, so the caller finds a complete selection once the form has closed.
    ''' </summary>
    Private Sub T01M_Click(sender As Object, e As EventArgs) Handles T01M.Click
        _descripcion = "Moto"
        _vehiculoImagen = "T01M"
        _vehiculoMarcado = T01M.Name
        ' M-0 and A-0 carry a count of zero, while the bus and cargo codes carry the axle count
        ' that is also written in their descriptions.
        _IdClase = "M-0"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T01A_Click(sender As Object, e As EventArgs) Handles T01A.Click
        _descripcion = "Auto "
        _vehiculoImagen = "T01A"
        _vehiculoMarcado = T01A.Name
        _IdClase = "A-0"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T02B_Click(sender As Object, e As EventArgs) Handles T02B.Click
        _descripcion = "Bus 2 Ejes"
        _vehiculoImagen = "T02B"
        _vehiculoMarcado = T02B.Name
        _IdClase = "B-2"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T03B_Click(sender As Object, e As EventArgs) Handles T03B.Click
        _descripcion = "Bus 3 Ejes"
        _vehiculoMarcado = T03B.Name
        ' Takes the image key from the control's Name instead of a literal, so it matches the file
        ' T03B only while the box keeps that Name.
        _vehiculoImagen = T03B.Name
        _IdClase = "B-3"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T04B_Click(sender As Object, e As EventArgs) Handles T04B.Click
        _descripcion = "Bus 4 Ejes"
        _vehiculoImagen = "T04B"
        _vehiculoMarcado = T04B.Name
        _IdClase = "B-4"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09C_Click(sender As Object, e As EventArgs) Handles T09C.Click
        _descripcion = "Carga 9 Ejes"
        _vehiculoImagen = "T09C"
        _vehiculoMarcado = T09C.Name
        _IdClase = "C-9"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T02C_Click(sender As Object, e As EventArgs) Handles T02C.Click
        _descripcion = "Carga 2 Ejes"
        _vehiculoImagen = "T02C"
        _vehiculoMarcado = T02C.Name
        _IdClase = "C-2"
        _cancelado = False
        Me.Close()
    End Sub
    Private Sub T03C_Click(sender As Object, e As EventArgs) Handles T03C.Click
        _descripcion = "Carga 3 Ejes"
        _vehiculoImagen = "T03C"
        _vehiculoMarcado = T03C.Name
        _IdClase = "C-3"
        _cancelado = False
        Me.Close()
    End Sub
    Private Sub T04C_Click(sender As Object, e As EventArgs) Handles T04C.Click
        _descripcion = "Carga 4 Ejes"
        _vehiculoImagen = "T04C"
        _vehiculoMarcado = T04C.Name
        _IdClase = "C-4"
        _cancelado = False
        Me.Close()
    End Sub
    Private Sub T05C_Click(sender As Object, e As EventArgs) Handles T05C.Click
        _descripcion = "Carga 5 Ejes"
        _vehiculoImagen = "T05C"
        _vehiculoMarcado = T05C.Name
        _IdClase = "C-5"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T06C_Click(sender As Object, e As EventArgs) Handles T06C.Click
        _descripcion = "Carga 6 Ejes"
        _vehiculoImagen = "T06C"
        _vehiculoMarcado = T06C.Name
        _IdClase = "C-6"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T07C_Click(sender As Object, e As EventArgs) Handles T07C.Click
        _descripcion = "Carga 7"
        _vehiculoImagen = "T07C"
        _vehiculoMarcado = T07C.Name
        _IdClase = "C-7"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T08C_Click(sender As Object, e As EventArgs) Handles T08C.Click
        _descripcion = "Carga 8 Ejes"
        _vehiculoImagen = "T08C"
        _vehiculoMarcado = T08C.Name
        _IdClase = "C-8"
        _cancelado = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' First of the T09P handlers: the class number is 9 plus the suffix, so T09P01C returns C-10
    ''' with image key T09C+1.
    ''' </summary>
    Private Sub T09P01C_Click(sender As Object, e As EventArgs) Handles T09P01C.Click
        _descripcion = "Carga 10 Ejes"
        _vehiculoImagen = "T09C+1"
        ' The control's Name goes here rather than the image key, so for these boxes
        ' _vehiculoMarcado and _vehiculoImagen can hold different text.
        _vehiculoMarcado = T09P01C.Name
        _IdClase = "C-10"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P02C_Click(sender As Object, e As EventArgs) Handles T09P02C.Click
        _descripcion = "Carga 11 Ejes"
        _vehiculoImagen = "T09C+2"
        _vehiculoMarcado = T09P02C.Name
        _IdClase = "C-11"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P03C_Click(sender As Object, e As EventArgs) Handles T09P03C.Click
        _descripcion = "Carga 12 Ejes"
        _vehiculoImagen = "T09C+3"
        _vehiculoMarcado = T09P03C.Name
        _IdClase = "C-12"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P04C_Click(sender As Object, e As EventArgs) Handles T09P04C.Click
        _descripcion = "Carga 13 Ejes"
        _vehiculoImagen = "T09C+4"
        _vehiculoMarcado = T09P04C.Name
        _IdClase = "C-13"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P05C_Click(sender As Object, e As EventArgs) Handles T09P05C.Click
        _descripcion = "Carga 14 Ejes"
        _vehiculoImagen = "T09C+5"
        _vehiculoMarcado = T09P05C.Name
        _IdClase = "C-14"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P06C_Click(sender As Object, e As EventArgs) Handles T09P06C.Click
        _descripcion = "Carga 15"
        _vehiculoImagen = "T09C+6"
        _vehiculoMarcado = T09P06C.Name
        _IdClase = "C-15"
        _cancelado = False
        Me.Close()
    End Sub
    Private Sub T09P07C_Click(sender As Object, e As EventArgs) Handles T09P07C.Click
        _descripcion = "Carga 16 Ejes"
        _vehiculoImagen = "T09C+7"
        _vehiculoMarcado = T09P07C.Name
        _IdClase = "C-16"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P08C_Click(sender As Object, e As EventArgs) Handles T09P08C.Click
        _descripcion = "Carga 17 Ejes"
        _vehiculoImagen = "T09C+8"
        _vehiculoMarcado = T09P08C.Name
        _IdClase = "C-17"
        _cancelado = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Larger auto variants: across these six handlers the image key is T01A+n and the class is
    ''' A-n, with n running from 1 to 6.
    ''' </summary>
    Private Sub T01L01A_Click(sender As Object, e As EventArgs) Handles T01L01A.Click
        _descripcion = "Auto + 1 Eje Ejes"
        _vehiculoImagen = "T01A+1"
        _IdClase = "A-1"
        _vehiculoMarcado = T01L01A.Name
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T01L02A_Click(sender As Object, e As EventArgs) Handles T01L02A.Click
        _descripcion = "Auto + 2 Eje Ejes"
        _vehiculoImagen = "T01A+2"
        _IdClase = "A-2"
        _vehiculoMarcado = T01L02A.Name
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T01L03A_Click(sender As Object, e As EventArgs) Handles T01L03A.Click
        _descripcion = "Auto + 3 Ejes"
        _vehiculoImagen = "T01A+3"
        _vehiculoMarcado = T01L03A.Name
        _IdClase = "A-3"
        _cancelado = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' A left-button press on the bare form starts a window drag; other buttons are ignored.
    ''' </summary>
    Private Sub frmManual_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    ''' <summary>
    ''' A press on a child panel raises MouseDown on the panel rather than on the form, so each
    ''' panel that should allow dragging needs its own handler like this one.
    ''' </summary>
    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    Private Sub T01L04A_Click(sender As Object, e As EventArgs) Handles T01L04A.Click
        _descripcion = "Auto + 4 Ejes"
        _vehiculoImagen = "T01A+4"
        _IdClase = "A-4"
        _vehiculoMarcado = T01L04A.Name
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T01L05A_Click(sender As Object, e As EventArgs) Handles T01L05A.Click
        _descripcion = "Auto + 5 Eje Ejes"
        _vehiculoImagen = "T01A+5"
        _IdClase = "A-5"
        _vehiculoMarcado = T01L05A.Name
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T01L06A_Click(sender As Object, e As EventArgs) Handles T01L06A.Click
        _descripcion = "Auto + 6 Eje Ejes"
        _IdClase = "A-6"
        _vehiculoImagen = "T01A+6"
        _vehiculoMarcado = T01L06A.Name
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P09C_Click(sender As Object, e As EventArgs) Handles T09P09C.Click
        _descripcion = "Carga 18 Ejes"
        _vehiculoImagen = "T09C+9"
        _vehiculoMarcado = T09P09C.Name
        _IdClase = "C-18"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P10C_Click(sender As Object, e As EventArgs) Handles T09P10C.Click
        _descripcion = "Carga 19 Ejes"
        _vehiculoImagen = "T09C+10"
        _vehiculoMarcado = T09P10C.Name
        _IdClase = "C-19"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P11C_Click(sender As Object, e As EventArgs) Handles T09P11C.Click
        _descripcion = "Carga 20 Ejes"
        _vehiculoImagen = "T09C+11"
        _vehiculoMarcado = T09P11C.Name
        _IdClase = "C-20"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P12C_Click(sender As Object, e As EventArgs) Handles T09P12C.Click
        _descripcion = "Carga 21 Ejes"
        _vehiculoImagen = "T09C+12"
        _vehiculoMarcado = T09P12C.Name
        _IdClase = "C-21"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P13C_Click(sender As Object, e As EventArgs) Handles T09P13C.Click
        _descripcion = "Carga 22 Ejes"
        _vehiculoImagen = "T09C+13"
        _vehiculoMarcado = T09P13C.Name
        _IdClase = "C-22"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P14C_Click(sender As Object, e As EventArgs) Handles T09P14C.Click
        _descripcion = "Carga 23 Ejes"
        _vehiculoImagen = "T09C+14"
        _vehiculoMarcado = T09P14C.Name
        _IdClase = "C-23"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P15C_Click(sender As Object, e As EventArgs) Handles T09P15C.Click
        _descripcion = "Carga 24 Ejes"
        _vehiculoImagen = "T09C+15"
        _vehiculoMarcado = T09P15C.Name
        _IdClase = "C-24"
        _cancelado = False
        Me.Close()
    End Sub

    Private Sub T09P16C_Click(sender As Object, e As EventArgs) Handles T09P16C.Click
        _descripcion = "Carga 25 Ejes"
        _vehiculoImagen = "T09C+16"
        _vehiculoMarcado = T09P16C.Name
        _IdClase = "C-25"
        _cancelado = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same drag handling as Panel1, for presses that land on Panel6.
    ''' </summary>
    Private Sub Panel6_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel6.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    ''' <summary>
    ''' Same drag handling as Panel1, for presses that land on Panel2.
    ''' </summary>
    Private Sub Panel2_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel2.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    ''' <summary>
    ''' Releases the images loaded by CargarVehiculo so their files are not held open after the
    ''' dialog closes.
    ''' </summary>
    Private Sub frmManual_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The array lists the same 35 boxes that CargarVehiculo fills, so every file it opened is
        ' released here.
        For Each caja As PictureBox In New PictureBox() {T01M, T01A, T01L01A, T01L02A, T01L03A, T01L04A, T01L05A, T01L06A,
                                                         T02B, T03B, T04B, T02C, T03C, T04C, T05C, T06C, T07C, T08C, T09C,
                                                         T09P01C, T09P02C, T09P03C, T09P04C, T09P05C, T09P06C, T09P07C, T09P08C,
                                                         T09P09C, T09P10C, T09P11C, T09P12C, T09P13C, T09P14C, T09P15C, T09P16C}
            ' The image is read out and the box cleared before Dispose, so the PictureBox never
            ' paints an image that has already been disposed.
            Dim img As Image = caja.Image
            ' Boxes left empty by a failed CargarVehiculo are skipped.
            If img IsNot Nothing Then
                caja.Image = Nothing
                img.Dispose()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Cancelling clears only _IdClase. _descripcion, _vehiculoImagen and _vehiculoMarcado keep
    ''' their constructor values, so _cancelado and the empty _IdClase are what mark the cancel for
    ''' the caller.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _IdClase = ""
        _cancelado = True
        Me.Close()
    End Sub
End Class
