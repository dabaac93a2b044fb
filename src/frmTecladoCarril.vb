' An on-screen keyboard that types into a text box owned by the frmCarril instance given to the
' constructor. Each key handler passes its text to Escribir, which appends it to the parent's
' _objetoTextBox and moves the caret to the end. The backspace key first sets _esBotonDelete, so
' Escribir sends a real backspace keystroke instead of appending. Dragging Panel1 moves the window
' through Win32 calls. Validar closes the keyboard only when the parent's tarifa and vehicle
' labels are filled, and Cancelar hides the parent's manual tag entry first. String comparisons in
' this file ignore case.
Option Compare Text

Public Class frmTecladoCarril
    Dim _esSoloNumeros As Boolean
    ''' <summary>
    ''' Set only by the backspace handler just before it calls Escribir, and cleared again by
    ''' Escribir, so it selects delete mode for exactly one call.
    ''' </summary>
    Dim _esBotonDelete As Boolean
    ''' <summary>
    ''' Parent form, stored once in the constructor; its _objetoTextBox receives the typed text and
    ''' its labels are checked by Validar.
    ''' </summary>
    Dim _frm As frmCarril

    ''' <summary>
    ''' Sending WM_SYSCOMMAND with this wParam after ReleaseCapture makes Windows start its own
    ''' window-drag loop, as if the caption had been grabbed.
    ''' </summary>
    Private Const WM_SYSCOMMAND As Int32 = &H112
    Private Const MOUSE_MOVE As Int32 = &HF012
    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32)

    ''' <summary>
    ''' Mouse capture is released first so the system can take over the drag; SendMessage then
    ''' returns only when the move ends.
    ''' </summary>
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub


    Public Sub New(ByVal frm As frmCarril)

        ' Init Method
        InitializeComponent()
        _frm = frm
    End Sub

    ''' <summary>
    ''' In append mode, text "AB" plus a click on "7" gives "AB7" with SelectionStart 3. In delete
    ''' mode the argument is ignored.
    ''' </summary>
    Private Sub Escribir(cadenaTexto As String)
        Try
            If _esBotonDelete Then
                Dim longitudCadena As Integer
                longitudCadena = _frm._objetoTextBox.Text.Length
                ' With an empty box no keystroke is sent, but the flag is still cleared below.
                If longitudCadena > 0 Then
                    ' SendKeys goes to whichever control has focus, so without this the backspace
                    ' would land on this keyboard form.
                    _frm._objetoTextBox.Focus()
                    SendKeys.Send("{BACKSPACE}")
                End If
                ' Cleared so the next key appends again.
                _esBotonDelete = False
            Else
                _frm._objetoTextBox.Text = _frm._objetoTextBox.Text & cadenaTexto
                ' Keeps the caret at the end so that a later backspace removes the last character,
                ' because a backspace deletes the character before the caret.
                _frm._objetoTextBox.SelectionStart = _frm._objetoTextBox.Text.Length
            End If
        Catch ex As Exception
            ' Any failure is swallowed, and the flag is cleared so the keyboard does not stay
            ' stuck in delete mode.
            _esBotonDelete = False
        End Try
    End Sub
    Private Sub bt_7_Click(sender As Object, e As EventArgs) Handles bt_7.Click
        Escribir(bt_7.Text)
    End Sub

    Private Sub bt_8_Click(sender As Object, e As EventArgs) Handles bt_8.Click
        Escribir(bt_8.Text)
    End Sub

    Private Sub bt_9_Click(sender As Object, e As EventArgs) Handles bt_9.Click
        Escribir(bt_9.Text)
    End Sub

    Private Sub bt_4_Click(sender As Object, e As EventArgs) Handles bt_4.Click
        Escribir(bt_4.Text)
    End Sub

    Private Sub bt_5_Click(sender As Object, e As EventArgs) Handles bt_5.Click
        Escribir(bt_5.Text)
    End Sub

    Private Sub bt_6_Click(sender As Object, e As EventArgs) Handles bt_6.Click
        Escribir(bt_6.Text)
    End Sub

    Private Sub bt_1_Click(sender As Object, e As EventArgs) Handles bt_1.Click
        Escribir(bt_1.Text)
    End Sub

    Private Sub bt_2_Click(sender As Object, e As EventArgs) Handles bt_2.Click
        Escribir(bt_2.Text)
    End Sub

    Private Sub bt_3_Click(sender As Object, e As EventArgs) Handles bt_3.Click
        Escribir(bt_3.Text)
    End Sub

    Private Sub bt_point_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub bt_0_Click(sender As Object, e As EventArgs) Handles bt_0.Click
        Escribir(bt_0.Text)
    End Sub

    ''' <summary>
    ''' The flag must be set before the call, because Escribir reads it to choose its branch. The
    ''' button name passed here is never written.
    ''' </summary>
    Private Sub bt_backspace_Click(sender As Object, e As EventArgs) Handles bt_backspace.Click
        _esBotonDelete = True
        Escribir(bt_backspace.Name)
    End Sub

    Private Sub frmTecladoCarril_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Opens at a fixed screen position of (5, 90).
        Me.Location = New Point(5, 90)
        _frm.txtTagIDManual.Focus()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Hides the parent's manual tag entry before this form closes.
        frmCarril.MostrarTagManual(False)
        Me.Close()
    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown
        ' Only a left-button press starts a drag.
        If e.Button = MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    ''' <summary>
    ''' The tarifa label is checked first, so the status shows only the first failure. The form
    ''' closes only when both labels are non-empty, and the typed text stays in the parent's box.
    ''' </summary>
    Private Sub btnValidar_Click(sender As Object, e As EventArgs) Handles btnValidar.Click
        ' si la tarifa o vehiculo presencial no fueron seleccionados mandamos un mensaje
        If _frm.lblTarifa.Text = "" Then
            txtEstatus.Text = "Tarifa NO VALIDA"

        Else
            If _frm.lblVehiculoPRE.Text = "" Then
                txtEstatus.Text = "Vehiculo NO VALIDP"

            Else
                Me.Close()
            End If


        End If
    End Sub

    Private Sub bt_q_Click(sender As Object, e As EventArgs) Handles bt_q.Click
        Escribir(bt_q.Text)
    End Sub

    Private Sub bt_w_Click(sender As Object, e As EventArgs) Handles bt_w.Click
        Escribir(bt_w.Text)
    End Sub

    Private Sub bt_e_Click(sender As Object, e As EventArgs) Handles bt_e.Click
        Escribir(bt_e.Text)
    End Sub

    Private Sub bt_r_Click(sender As Object, e As EventArgs) Handles bt_r.Click
        Escribir(bt_r.Text)
    End Sub

    Private Sub bt_t_Click(sender As Object, e As EventArgs) Handles bt_t.Click
        Escribir(bt_t.Text)
    End Sub

    Private Sub bt_y_Click(sender As Object, e As EventArgs) Handles bt_y.Click
        Escribir(bt_y.Text)
    End Sub

    Private Sub bt_u_Click(sender As Object, e As EventArgs) Handles bt_u.Click
        Escribir(bt_u.Text)
    End Sub

    Private Sub bt_i_Click(sender As Object, e As EventArgs) Handles bt_i.Click
        Escribir(bt_i.Text)
    End Sub

    Private Sub bt_o_Click(sender As Object, e As EventArgs) Handles bt_o.Click
        Escribir(bt_o.Text)
    End Sub

    Private Sub bt_p_Click(sender As Object, e As EventArgs) Handles bt_p.Click
        Escribir(bt_p.Text)
    End Sub

    Private Sub bt_a_Click(sender As Object, e As EventArgs) Handles bt_a.Click
        Escribir(bt_a.Text)
    End Sub

    Private Sub bt_s_Click(sender As Object, e As EventArgs) Handles bt_s.Click
        Escribir(bt_s.Text)
    End Sub

    Private Sub bt_d_Click(sender As Object, e As EventArgs) Handles bt_d.Click
        Escribir(bt_d.Text)
    End Sub

    Private Sub bt_f_Click(sender As Object, e As EventArgs) Handles bt_f.Click
        Escribir(bt_f.Text)
    End Sub

    Private Sub bt_g_Click(sender As Object, e As EventArgs) Handles bt_g.Click
        Escribir(bt_g.Text)
    End Sub

    Private Sub bt_h_Click(sender As Object, e As EventArgs) Handles bt_h.Click
        Escribir(bt_h.Text)
    End Sub

    Private Sub bt_j_Click(sender As Object, e As EventArgs) Handles bt_j.Click
        Escribir(bt_j.Text)
    End Sub

    Private Sub bt_k_Click(sender As Object, e As EventArgs) Handles bt_k.Click
        Escribir(bt_k.Text)
    End Sub

    Private Sub bt_l_Click(sender As Object, e As EventArgs) Handles bt_l.Click
        Escribir(bt_l.Text)
    End Sub

    Private Sub bt_n_Click(sender As Object, e As EventArgs) Handles bt_n.Click
        Escribir(bt_n.Text)
    End Sub

    Private Sub bt_z_Click(sender As Object, e As EventArgs) Handles bt_z.Click
        Escribir(bt_z.Text)
    End Sub

    Private Sub bt_x_Click(sender As Object, e As EventArgs) Handles bt_x.Click
        Escribir(bt_x.Text)
    End Sub

    Private Sub bt_c_Click(sender As Object, e As EventArgs) Handles bt_c.Click
        Escribir(bt_c.Text)
    End Sub

    Private Sub bt_v_Click(sender As Object, e As EventArgs) Handles bt_v.Click
        Escribir(bt_v.Text)
    End Sub

    Private Sub bt_b_Click(sender As Object, e As EventArgs) Handles bt_b.Click
        Escribir(bt_b.Text)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Writes a fixed "N" whatever the button's caption is.
        Escribir("N")
    End Sub

    Private Sub bt_m_Click(sender As Object, e As EventArgs) Handles bt_m.Click
        Escribir(bt_m.Text)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Appends a single space.
        Escribir(" ")
    End Sub
End Class
