''' <summary>
''' Wait window tied to a frmCarril. The constructor starts one of two timers: one polls the owner's
''' _espararCruce flag and closes when it turns False, and the other counts ticks up to a limit and
''' then calls FinalizarCruce. Cancel also calls FinalizarCruce before closing, and the borderless
''' window can be dragged by its body, panel or picture.
''' </summary>
Public Class frmEsperando

    Private _frmCarril As frmCarril
    Private _esperar As Boolean = False
    Private _tiempo As Integer = 0
    Private _valor As Integer = 0

    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    Const WM_SYSCOMMAND = &H112
    ''' <summary>
    ''' With WM_SYSCOMMAND, this value asks Windows to start moving the window as if its caption
    ''' were dragged, while ReleaseCapture first frees the mouse from the clicked control.
    ''' </summary>
    Const MOUSE_MOVE = &HF012
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub


    Public Sub New(frm As frmCarril, esperar As Boolean, tiempo As Integer)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        _frmCarril = frm

        _esperar = esperar
        _tiempo = tiempo

        ' Only one timer runs, so either the owner's flag or the tick count decides when the
        ' window closes.
        If _esperar = True Then
            tmrEsperar.Start()
        Else
            tmrTiempo.Start()
        End If
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _frmCarril.FinalizarCruce()
        Me.Close()
    End Sub

    Private Sub frmEsperando_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(385, 176)
    End Sub

    Private Sub tmrEsperar_Tick(sender As Object, e As EventArgs) Handles tmrEsperar.Tick
        If _frmCarril._espararCruce = False Then
            Me.Close()
        End If
    End Sub


    Private Sub tmrTiempo_Tick(sender As Object, e As EventArgs) Handles tmrTiempo.Tick
        ' With _tiempo at 0 or below, the window never closes by itself. Otherwise _valor counts
        ' ticks from 0, so a _tiempo of 3 closes the window on the fifth tick.
        If _tiempo > 0 Then
            If _valor > _tiempo Then
                _frmCarril.FinalizarCruce()
                Me.Close()
            End If
            _valor += 1
        End If
    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    Private Sub frmEsperando_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub
End Class
