' Collects an amount and an authorization number through an on-screen keypad, in a borderless
' window the user drags with the left mouse button. Focusing either text box sets EnClave, and
' each digit button calls PoneTexto, which appends to the box EnClave selects. Aceptar closes with
' _aceptar True only for a non-blank authorization; Cancelar closes with the amount reset to "0".
Option Compare Text

Public Class frmDatosTarjeta

    ''' <summary>
    ''' True while the authorization box has focus, False for the amount box; it starts False, so
    ''' digits go to the amount until the authorization box is entered.
    ''' </summary>
    Private EnClave As Boolean
    ' Declaraciones necesarias PUBLICAS ----------------------------------
    Public _aceptar As Boolean = False


    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    Const WM_SYSCOMMAND As Integer = 274
    Const MOUSE_MOVE As Integer = 61458

    ''' Función que permite arrastrar el formulario sin tener barra de títulos.

    Private Sub moverForm()
        ' Capture is released first so the system move command below can take over the mouse and
        ' the window follows the pointer.
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub

    Private Sub PoneTexto(Tecla As String)
        If EnClave Then
            ' Digits are appended with no length or format check, so "1" then "2" gives "12".
            txtAutorizacion.Text = txtAutorizacion.Text & Tecla
        Else
            txtImporte.Text = txtImporte.Text & Tecla
        End If
    End Sub

    Private Sub frmDatosTarjeta_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    Private Sub txtAutorizacion_Enter(sender As Object, e As System.EventArgs) Handles txtAutorizacion.Enter
        EnClave = True
        txtAutorizacion.BackColor = Color.LightYellow
        txtImporte.BackColor = Color.White
    End Sub

    Private Sub txtImporte_Enter(sender As Object, e As System.EventArgs) Handles txtImporte.Enter
        EnClave = False
        txtImporte.BackColor = Color.LightYellow
        txtAutorizacion.BackColor = Color.White
    End Sub

    Private Sub bt_backspace_Click(sender As Object, e As System.EventArgs) Handles bt_backspace.Click
        ' Clears the whole active box, not only its last character.
        If EnClave Then
            txtAutorizacion.Text = ""
        Else
            txtImporte.Text = ""
        End If
    End Sub

    Private Sub bt_7_Click(sender As Object, e As System.EventArgs) Handles bt_7.Click
        PoneTexto("7")
    End Sub

    Private Sub bt_8_Click(sender As Object, e As System.EventArgs) Handles bt_8.Click
        PoneTexto("8")
    End Sub

    Private Sub bt_9_Click(sender As Object, e As System.EventArgs) Handles bt_9.Click
        PoneTexto("9")
    End Sub

    Private Sub bt_4_Click(sender As Object, e As System.EventArgs) Handles bt_4.Click
        PoneTexto("4")
    End Sub

    Private Sub bt_5_Click(sender As Object, e As System.EventArgs) Handles bt_5.Click
        PoneTexto("5")
    End Sub

    Private Sub bt_6_Click(sender As Object, e As System.EventArgs) Handles bt_6.Click
        PoneTexto("6")
    End Sub

    Private Sub bt_1_Click(sender As Object, e As System.EventArgs) Handles bt_1.Click
        PoneTexto("1")
    End Sub

    Private Sub bt_2_Click(sender As Object, e As System.EventArgs) Handles bt_2.Click
        PoneTexto("2")
    End Sub

    Private Sub bt_3_Click(sender As Object, e As System.EventArgs) Handles bt_3.Click
        PoneTexto("3")
    End Sub

    Private Sub bt_0_Click(sender As Object, e As System.EventArgs) Handles bt_0.Click
        PoneTexto("0")
    End Sub

    Private Sub bt_point_Click(sender As Object, e As System.EventArgs) Handles bt_point.Click
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        txtImporte.Text = 0
        _aceptar = False
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' An empty amount becomes "0"; any other text is kept as typed.
        txtImporte.Text = IIf(txtImporte.Text = "", 0, txtImporte.Text)

        ' Trim makes an authorization of only spaces count as empty; the form then stays open
        ' showing the message.
        If txtAutorizacion.Text.Trim.Length <= 0 Then
            txtEstatus.Text = "Número Autorización está vació."
            Exit Sub
        Else
            _aceptar = True
            Me.Close()
        End If
    End Sub
End Class
