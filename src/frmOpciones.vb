''' <summary>
''' Shows a menu of till operations and reports the user's choice to whoever opened it. Each
''' clickable label stores an operation code in the public _tipoOperacion and closes the form, so
''' the caller reads that field once the form has closed. Load uses the session passed to the
''' constructor to decide which options are shown or enabled. It also copies the shift-close alarm
''' text from frmCarril. When a remote action is active, Load may pick "FONDO" itself and recolour
''' the panels. Pressing the left button on any of the three panels drags the window through user32
''' calls.
''' </summary>
Public Class frmOpciones

    Private _esCorteRemoto As Boolean

    ''' <summary>
    ''' Set only by the constructor and read throughout Load, so it must not be Nothing when the
    ''' form loads.
    ''' </summary>
    Private _sesion As Negocio.Entidades.Sesion

    ''' <summary>
    ''' Holds "CANCELAR", "RETIRO", "FONDO", "ARQUEO" or "CONFIGURACION", each set just before
    ''' Close; it stays "" if the form closes any other way.
    ''' </summary>
    Public _tipoOperacion As String = ""

    Public _listaAlarma As New ArrayList

    Public Sub New(ByVal sesion As Negocio.Entidades.Sesion)
        MyBase.New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        _sesion = sesion
    End Sub

    '''''''''''''''''''''''''->Para mover el formulario
    Private Sub moverForm()

        ' Releasing the mouse capture first lets the WM_SYSCOMMAND message start the system move
        ' loop, so the form follows the mouse until the button is released.
        ReleaseCapture()

        SendMessage(Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)

    End Sub
    Private Declare Sub ReleaseCapture Lib "user32.DLL" Alias "ReleaseCapture" ()

    Private Declare Sub SendMessage Lib "user32.DLL" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32)

    Const WM_SYSCOMMAND As Int32 = &H112
    ''' <summary>
    ''' Sent with WM_SYSCOMMAND, this value makes Windows move the window as if it were dragged by
    ''' its caption.
    ''' </summary>
    Const MOUSE_MOVE As Int32 = &HF012


    Private Sub lblCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCerrar.Click
        _tipoOperacion = "CANCELAR"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Although named for Corte, this handles lblRetiro and returns "RETIRO".
    ''' </summary>
    Private Sub lblCorte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRetiro.Click
        _tipoOperacion = "RETIRO"
        Me.Close()
    End Sub

    Private Sub lblFondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFondo.Click
        _tipoOperacion = "FONDO"
        Me.Close()
    End Sub

    Private Sub lblArqueo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblArqueo.Click
        _tipoOperacion = "ARQUEO"
        Me.Close()
    End Sub

    Private Sub lblConfiguracion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblConfiguracion.Click
        _tipoOperacion = "CONFIGURACION"
        Me.Close()
    End Sub

    Private Sub frmOpciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim centrarForm As Boolean = True

        lblAlarma.Text = ""
        Label1.Visible = False


        If _sesion.ConsolaActivado = True Then
            Label1.Visible = True
        End If


        If centrarForm Then
            ' Puts the form at 50,80 instead of centring it.
            Me.Location = New Point(50, 80)

        End If

        lblConfiguracion.Visible = False
        ' Configuration is offered only to profile types 1, 3 and 4; every other profile keeps it
        ' hidden.
        If _sesion.TipoPerfil = 1 Or _sesion.TipoPerfil = 3 Or _sesion.TipoPerfil = 4 Then
            lblConfiguracion.Visible = True
        End If

        ' A forced withdrawal disables every option except lblRetiro, including close, so "RETIRO"
        ' is the only label left to click.
        If _sesion.ForzarRetiro Then
            lblArqueo.Enabled = False
            lblConfiguracion.Enabled = False
            Label1.Enabled = False
            lblFondo.Enabled = False
            lblCerrar.Enabled = False
        End If


        ' Once the current time passes FecHrDebeCerrar, the alarm shows the shift-closing text
        ' taken from frmCarril.
        If Now > (_sesion.FecHrDebeCerrar) Then
            lblAlarma.Text = frmCarril.lblCierraTurno.Text
        End If


        If _sesion.AccionRemota = True Then

            ' A pending request is one with Consecutivo > 0 that is not yet Atendido; type 3
            ' selects "FONDO" and closes the form during Load.
            If _sesion.solicitud.Consecutivo > 0 And _sesion.solicitud.Atendido = False Then

                If _sesion.solicitud.TipoAccionID = 3 Then
                    lblFondo_Click(sender, e)
                End If

            Else


                ' When nothing is pending, frmCarril is asked for a type 3 request; any DataSet it
                ' returns, even an empty one, selects "FONDO".
                Dim dsSolicitud As New DataSet

                dsSolicitud = frmCarril.CargarSolicitudOperacion(3)

                If Not dsSolicitud Is Nothing Then
                    lblFondo_Click(sender, e)
                End If

                Dim estatus As Boolean = False
                Dim colores As Integer = RGB(0, 31, 95) 'Azul 001f5f
                Dim formc As New frmCarril


                Dim azul_Turno As System.Drawing.Color
                azul_Turno = System.Drawing.Color.FromArgb(0, 31, 95) 'Azul 001f5f

                Dim rojo_Turno As System.Drawing.Color
                rojo_Turno = System.Drawing.Color.FromArgb(236, 0, 68) 'Rojo 

                ' frmCarril._contador sets the colour scheme: 1 gives black and gray, 2 gives blue
                ' (0,31,95) and white, and any other value keeps the designer colours.
                If frmCarril._contador = 1 Then
                    Panel3.BackColor = System.Drawing.Color.Black
                    Panel1.BackColor = System.Drawing.Color.Gray
                    lblRetiro.BackColor = System.Drawing.Color.Black
                    lblRetiro.ForeColor = System.Drawing.Color.White
                End If

                If frmCarril._contador = 2 Then
                    Panel3.BackColor = azul_Turno
                    Panel1.BackColor = System.Drawing.Color.White 'FFFFFF
                    lblRetiro.BackColor = azul_Turno
                    lblRetiro.ForeColor = System.Drawing.Color.White 'FFFFFF
                End If

            End If



        End If


    End Sub

    ''' <summary>
    ''' Only the left button starts a drag; the same check is repeated on Panel1 and Panel2.
    ''' </summary>
    Private Sub Panel3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel3.MouseDown
        '--mover form al precionar boton izquierdo, sobre panel superior
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub
    Private Sub Panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        '--mover form al precionar boton izquierdo
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub
    Private Sub Panel2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDown
        '--mover form al precionar boton izquierdo
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    ''' <summary>
    ''' Gives the same result as lblConfiguracion, but this label is visible only when
    ''' ConsolaActivado is set.
    ''' </summary>
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        _tipoOperacion = "CONFIGURACION"
        Me.Close()
    End Sub
End Class
