' Acts as an on-screen keyboard for a payment form: each key button passes its text to Escribir,
' which writes into the text box that the frmPago instance exposes as _objetoTextBox. A backspace
' key first raises _esBotonDelete and then calls Escribir, which simulates a Backspace keystroke
' instead of appending. Validate and cancel hand control back to frmPago and close this window.
' Dragging the top panel moves the window through two user32 calls.
Imports System.Runtime.InteropServices


Public Class frmTecladoPago

    ''' <summary>
    ''' Windows API call that ends any mouse capture this thread holds, so the system can take over
    ''' the drag started in moverForm.
    ''' </summary>
    <DllImport("user32.DLL", EntryPoint:="ReleaseCapture")>
    Private Shared Sub ReleaseCapture()

    End Sub

    ''' <summary>
    ''' Declared as a Sub, so the message's return value is discarded; moverForm only needs the side
    ''' effect.
    ''' </summary>
    <DllImport("user32.DLL", EntryPoint:="SendMessage")>
    Private Shared Sub SendMessage(ByVal hWnd As System.IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)

    End Sub

    ''' <summary>
    ''' Declared but never read or written in the code shown here.
    ''' </summary>
    Dim _esSoloNumeros As Boolean
    ''' <summary>
    ''' Set only by the backspace handler and cleared by Escribir on every path through a delete, so
    ''' a later key press appends normally.
    ''' </summary>
    Dim _esBotonDelete As Boolean
    ''' <summary>
    ''' Filled by ObtenerFoco; Escribir never uses it and writes to frmPago's _objetoTextBox
    ''' instead.
    ''' </summary>
    Dim _objetoTextBox As TextBox

    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const MOUSE_MOVE As Integer = &HF012

    ''' <summary>
    ''' Owning payment form; every key press, validate and cancel acts on its controls, so it must
    ''' be set before any button is used.
    ''' </summary>
    Private _frm As frmPago

    ''' <summary>
    ''' ReleaseCapture must come first; after that, the WM_SYSCOMMAND message with MOUSE_MOVE has
    ''' Windows run a mouse-driven move of this borderless window.
    ''' </summary>
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub
    ''' <summary>
    ''' The caller must pass the frmPago whose text box will receive the typed characters; Nothing
    ''' here makes every key press fail inside Escribir's Try block.
    ''' </summary>
    Sub New(frm As frmPago)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _frm = frm
    End Sub
    ''' <summary>
    ''' In delete mode the argument is ignored: the target gets focus and a Backspace keystroke,
    ''' which removes the character before the caret. The caret is normally at the end because
    ''' appends move it there. For example, "AB" plus a delete press leaves "A".
    ''' </summary>
    Private Sub Escribir(cadenaTexto As String)

        Try

            If _esBotonDelete Then ' si se presiona un boton delete debe validar que el largo sea > 0 para poder borrar

                Dim textLenght As Integer = _frm._objetoTextBox.Text.Length

                ' On an empty box no keystroke is sent, but the flag is still cleared below.
                If textLenght > 0 Then

                    ' SendKeys goes to whichever control has focus, so the target must be focused
                    ' first or another control would receive the Backspace.
                    _frm._objetoTextBox.Focus()

                    SendKeys.Send("{BACKSPACE}")

                End If

                _esBotonDelete = False
            Else
                _frm._objetoTextBox.Text = _frm._objetoTextBox.Text + cadenaTexto ' agrega caracter al textbox
                ' Moves the caret past the new text; for example, "12" plus "3" gives "123" with
                ' SelectionStart 3, so the next Backspace removes the "3".
                _frm._objetoTextBox.SelectionStart = _frm._objetoTextBox.Text.Length
            End If

        Catch ex As Exception
            ' Any exception, such as frmPago having no target box yet, is swallowed; the flag is
            ' cleared so the next key does not wrongly act as a delete.
            _esBotonDelete = False
        End Try

    End Sub

    ''' <summary>
    ''' Highlights the box that gained focus and remembers it in this form's _objetoTextBox field.
    ''' </summary>
    Private Sub ObtenerFoco(sender As System.Object, e As System.EventArgs)

        DirectCast(sender, Windows.Forms.TextBox).BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = DirectCast(sender, Windows.Forms.TextBox) ' obtengo el objeto que posee foco

    End Sub
    ''' <summary>
    ''' Restores the unfocused colour; it does not clear the remembered text box.
    ''' </summary>
    Private Sub PerderFoco(sender As System.Object, e As System.EventArgs)

        DirectCast(sender, Windows.Forms.TextBox).BackColor = Color.LightCyan

    End Sub
    Private Sub bt_7_Click(sender As System.Object, e As System.EventArgs) Handles bt_7.Click
        Escribir(bt_7.Text)
    End Sub

    Private Sub bt_8_Click(sender As System.Object, e As System.EventArgs) Handles bt_8.Click
        Escribir(bt_8.Text)
    End Sub

    Private Sub bt_9_Click(sender As System.Object, e As System.EventArgs) Handles bt_9.Click
        Escribir(bt_9.Text)
    End Sub



    Private Sub bt_4_Click(sender As System.Object, e As System.EventArgs) Handles bt_4.Click
        Escribir(bt_4.Text)
    End Sub

    Private Sub bt_5_Click(sender As System.Object, e As System.EventArgs) Handles bt_5.Click
        Escribir(bt_5.Text)
    End Sub

    Private Sub bt_6_Click(sender As System.Object, e As System.EventArgs) Handles bt_6.Click
        Escribir(bt_6.Text)
    End Sub

    Private Sub bt_1_Click(sender As System.Object, e As System.EventArgs) Handles bt_1.Click
        Escribir(bt_1.Text)
    End Sub

    Private Sub bt_2_Click(sender As System.Object, e As System.EventArgs) Handles bt_2.Click
        Escribir(bt_2.Text)
    End Sub

    Private Sub bt_3_Click(sender As System.Object, e As System.EventArgs) Handles bt_3.Click
        Escribir(bt_3.Text)
    End Sub

    Private Sub bt_point_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub bt_0_Click(sender As System.Object, e As System.EventArgs) Handles bt_0.Click
        Escribir(bt_0.Text)
    End Sub

    ''' <summary>
    ''' The button Name is passed only to fill the parameter; because the flag is raised first,
    ''' Escribir ignores that text.
    ''' </summary>
    Private Sub bt_backspace_Click(sender As System.Object, e As System.EventArgs) Handles bt_backspace.Click

        _esBotonDelete = True

        Escribir(bt_backspace.Name)

    End Sub

    Private Sub TextBox1_GotFocus(sender As System.Object, e As System.EventArgs)
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtUsuarioID_GotFocus(sender As System.Object, e As System.EventArgs)
        ObtenerFoco(sender, e)

    End Sub

    Private Sub txtUsuarioID_LostFocus(sender As System.Object, e As System.EventArgs)
        PerderFoco(sender, e)

    End Sub

    Private Sub txtNumeroTarjeta_LostFocus(sender As System.Object, e As System.EventArgs)
        PerderFoco(sender, e)

    End Sub

    ''' <summary>
    ''' Opens at a fixed screen-relative spot, then puts focus on frmPago's txtTagID.
    ''' </summary>
    Private Sub frmTecladoPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Drawing.Point(10, 110)
        _frm.txtTagID.Focus() 'mienas qandinga el foco en la ventana
    End Sub


    ''' <summary>
    ''' Cancel clears txtTagID and shows frmPago's PictureTeclado again before closing, so nothing
    ''' typed here is kept.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        _frm.txtTagID.Text = ""

        _frm.PictureTeclado.Visible = True
        Me.Close()
    End Sub

    Private Sub Panel1_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then
            moverForm()
        End If

    End Sub
    ''' <summary>
    ''' CobrarConTLP runs while this window is still open; Close happens only after that call
    ''' returns or completes without throwing.
    ''' </summary>
    Private Sub btnValidar_Click(sender As System.Object, e As System.EventArgs) Handles btnValidar.Click
        _frm.PictureTeclado.Visible = True
        _frm.CobrarConTLP()
        Me.Close()
    End Sub

    Private Sub txtNombre_GotFocus(sender As System.Object, e As System.EventArgs)
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtNombre_LostFocus(sender As System.Object, e As System.EventArgs)
        PerderFoco(sender, e)
    End Sub

    Private Sub bt_q_Click(sender As System.Object, e As System.EventArgs) Handles bt_q.Click
        Escribir(bt_q.Text)
    End Sub

    Private Sub bt_w_Click(sender As System.Object, e As System.EventArgs) Handles bt_w.Click
        Escribir(bt_w.Text)
    End Sub

    Private Sub bt_e_Click(sender As System.Object, e As System.EventArgs) Handles bt_e.Click
        Escribir(bt_e.Text)
    End Sub

    Private Sub bt_r_Click(sender As System.Object, e As System.EventArgs) Handles bt_r.Click
        Escribir(bt_r.Text)
    End Sub

    Private Sub bt_t_Click(sender As System.Object, e As System.EventArgs) Handles bt_t.Click
        Escribir(bt_t.Text)
    End Sub

    Private Sub bt_y_Click(sender As System.Object, e As System.EventArgs) Handles bt_y.Click
        Escribir(bt_y.Text)
    End Sub

    Private Sub bt_u_Click(sender As System.Object, e As System.EventArgs) Handles bt_u.Click
        Escribir(bt_u.Text)
    End Sub

    Private Sub bt_i_Click(sender As System.Object, e As System.EventArgs) Handles bt_i.Click
        Escribir(bt_i.Text)
    End Sub

    Private Sub bt_o_Click(sender As System.Object, e As System.EventArgs) Handles bt_o.Click
        Escribir(bt_o.Text)
    End Sub

    Private Sub bt_p_Click(sender As System.Object, e As System.EventArgs) Handles bt_p.Click
        Escribir(bt_p.Text)
    End Sub

    Private Sub bt_a_Click(sender As System.Object, e As System.EventArgs) Handles bt_a.Click
        Escribir(bt_a.Text)
    End Sub

    Private Sub bt_s_Click(sender As System.Object, e As System.EventArgs) Handles bt_s.Click
        Escribir(bt_s.Text)
    End Sub

    Private Sub bt_d_Click(sender As System.Object, e As System.EventArgs) Handles bt_d.Click
        Escribir(bt_d.Text)
    End Sub

    Private Sub bt_f_Click(sender As System.Object, e As System.EventArgs) Handles bt_f.Click
        Escribir(bt_f.Text)
    End Sub

    Private Sub bt_g_Click(sender As System.Object, e As System.EventArgs) Handles bt_g.Click
        Escribir(bt_g.Text)
    End Sub

    Private Sub bt_h_Click(sender As System.Object, e As System.EventArgs) Handles bt_h.Click
        Escribir(bt_h.Text)
    End Sub

    Private Sub bt_j_Click(sender As System.Object, e As System.EventArgs) Handles bt_j.Click
        Escribir(bt_j.Text)
    End Sub

    Private Sub bt_k_Click(sender As System.Object, e As System.EventArgs) Handles bt_k.Click
        Escribir(bt_k.Text)
    End Sub

    Private Sub bt_l_Click(sender As System.Object, e As System.EventArgs) Handles bt_l.Click
        Escribir(bt_l.Text)
    End Sub

    Private Sub bt_n_Click(sender As System.Object, e As System.EventArgs) Handles bt_n.Click
        Escribir(bt_n.Text)
    End Sub

    Private Sub bt_z_Click(sender As System.Object, e As System.EventArgs) Handles bt_z.Click
        Escribir(bt_z.Text)
    End Sub

    Private Sub bt_x_Click(sender As System.Object, e As System.EventArgs) Handles bt_x.Click
        Escribir(bt_x.Text)
    End Sub

    Private Sub bt_c_Click(sender As System.Object, e As System.EventArgs) Handles bt_c.Click
        Escribir(bt_c.Text)
    End Sub

    Private Sub bt_v_Click(sender As System.Object, e As System.EventArgs) Handles bt_v.Click
        Escribir(bt_v.Text)
    End Sub

    Private Sub bt_b_Click(sender As System.Object, e As System.EventArgs) Handles bt_b.Click
        Escribir(bt_b.Text)
    End Sub

    ''' <summary>
    ''' Writes a fixed "N" whatever this button's caption is.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Escribir("N")
    End Sub

    Private Sub bt_m_Click(sender As System.Object, e As System.EventArgs) Handles bt_m.Click
        Escribir(bt_m.Text)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Escribir(" ") 'escribe espacios
    End Sub

    ''' <summary>
    ''' Switches layouts by moving the letter panel behind its siblings in z-order, which brings any
    ''' overlapping sibling to the front.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        PnlAlfabet.SendToBack()
    End Sub

    ''' <summary>
    ''' Counterpart of Button3_Click: sends the numeric panel to the back instead.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        pnlNumerico.SendToBack()
    End Sub
End Class
