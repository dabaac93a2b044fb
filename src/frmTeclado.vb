''' <summary>
''' Provides an on-screen keyboard that types into a text box owned by the frmUsuario form passed to
''' the constructor. Each key handler sends text to Escribir. Escribir appends that text to
''' _frm._objetoTextBox, or, if _esBotonDelete was raised just before, removes the box's last
''' character instead. Two toggles change what the keys send: Mayusculas flips the letter keys
''' between upper and lower case, tracked by _esMayuscula, and updateButtonsSpecial flips the top
''' row between digits and symbols, tracked through the field passed to it by reference. Closing
''' through Button1 re-enables the caller's PictureTeclado before the form closes.
''' </summary>
Public Class frmTeclado

    ''' <summary>
    ''' Digit-row state for the shift key: False (its default) while the top row shows digits, True
    ''' while it shows symbols. updateButtonsSpecial flips it through its ByRef parameter.
    ''' </summary>
    Private _esSoloNumeros As Boolean
    Private _objetoTextBox As TextBox
    ''' <summary>
    ''' One-shot request for Escribir to delete instead of append. The backspace handler sets it
    ''' right before calling Escribir, and Escribir lowers it again on every path.
    ''' </summary>
    Private _esBotonDelete As Boolean
    Private _tipoAcceso As String
    ''' <summary>
    ''' Form whose _objetoTextBox receives every keystroke and whose PictureTeclado is re-enabled on
    ''' close. If it is Nothing, Escribir's Try swallows the resulting exception so keys change
    ''' nothing, while Button1_Click_1 would throw.
    ''' </summary>
    Private _frm As frmUsuario
    ''' <summary>
    ''' Stores the caller and starts with _esMayuscula True, so the first caps press takes the
    ''' lower-casing branch of Mayusculas; the Load handler's green caps colour marks this starting
    ''' upper-case state.
    ''' </summary>
    Sub New(ByVal frm As frmUsuario)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Me._frm = frm
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _esMayuscula = True
    End Sub
    Private Sub bt_1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_1.Text)
    End Sub
    ''' <summary>
    ''' Flips the top row by overwriting the captions of bt_0 to bt_9, which the digit handlers send
    ''' as typed text, so after the swap bt_1 writes "!" instead of "1". The flag is ByRef so the
    ''' caller's own field changes: passed False, it shows symbols and becomes True; passed again,
    ''' it restores digits and becomes False.
    ''' </summary>
    Private Sub updateButtonsSpecial(ByRef estaActivoShift As Boolean)
        If (estaActivoShift = False) Then
            bt_1.Text = "!"
            bt_2.Text = """"
            bt_3.Text = "#"
            bt_4.Text = "$"
            bt_5.Text = "%"
            bt_6.Text = "+"
            bt_7.Text = "¡"
            bt_8.Text = "{"
            bt_9.Text = "}"
            bt_0.Text = "¿"
            estaActivoShift = True
        Else
            bt_1.Text = "1"
            bt_2.Text = "2"
            bt_3.Text = "3"
            bt_4.Text = "4"
            bt_5.Text = "5"
            bt_6.Text = "6"
            bt_7.Text = "7"
            bt_8.Text = "8"
            bt_9.Text = "9"
            bt_0.Text = "0"
            estaActivoShift = False
        End If
    End Sub

    ''' <summary>
    ''' Single path through which every key changes the target text. It rebuilds the whole Text
    ''' string rather than inserting at the caret, so input always lands at the end. In delete mode
    ''' cadenaTexto is ignored.
    ''' </summary>
    Private Sub Escribir(ByVal cadenaTexto As String)
        Try
            If _esBotonDelete Then
                Dim largoCadena As Integer = _frm._objetoTextBox.Text.Length
                ' With text "abc", length 3 gives Substring(0, 2) = "ab". On empty text this guard
                ' skips Substring, which would throw for a length of -1, and the flag is still
                ' cleared below.
                If largoCadena > 0 Then
                    _frm._objetoTextBox.Text = _frm._objetoTextBox.Text.Substring(0, largoCadena - 1)
                End If
                ' Cleared so only the press that raised the flag deletes; the next key appends
                ' normally.
                _esBotonDelete = False
            Else
                ' Concatenation means a multi-character input such as vbCrLf is added whole, as
                ' two characters.
                _frm._objetoTextBox.Text = _frm._objetoTextBox.Text & cadenaTexto
            End If
        Catch ex As Exception
            ' Any exception while reading or writing the target box also clears the flag, so a
            ' failed delete does not turn the next key into another delete; the exception itself
            ' is discarded.
            _esBotonDelete = False
        End Try
 
    End Sub

    Private Sub bt_2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_2.Text)
    End Sub

    Private Sub bt_3_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_3.Text)
    End Sub

    Private Sub bt_4_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_4.Text)
    End Sub

    Private Sub bt_5_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_5.Text)
    End Sub

    Private Sub bt_6_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_6.Text)
    End Sub

    Private Sub bt_7_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_7.Text)
    End Sub

    Private Sub bt_8_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_8.Text)
    End Sub

    Private Sub bt_9_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_9.Text)
    End Sub

    Private Sub bt_0_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_0.Text)
    End Sub

    Private Sub bt_backspace_Click(ByVal sender As Object, ByVal e As EventArgs)
        _esBotonDelete = True
        Escribir(bt_backspace.Name)
    End Sub

    Private Sub bt_enter_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(vbCrLf)
    End Sub

    Private Sub bt_q_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_q.Text)
    End Sub

    Private Sub bt_w_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_w.Text)
    End Sub

    Private Sub bt_e_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_e.Text)
    End Sub

    Private Sub bt_r_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_r.Text)
    End Sub

    Private Sub bt_t_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_t.Text)
    End Sub

    Private Sub bt_y_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_y.Text)
    End Sub

    Private Sub bt_u_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_u.Text)
    End Sub

    Private Sub bt_i_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_i.Text)
    End Sub

    Private Sub bt_o_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_o.Text)
    End Sub

    Private Sub bt_p_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_p.Text)
    End Sub

    Private Sub bt_caps_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub bt_a_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_a.Text)
    End Sub

    Private Sub bt_s_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_s.Text)
    End Sub

    Private Sub bt_d_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_d.Text)
    End Sub

    Private Sub bt_f_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_f.Text)
    End Sub

    Private Sub bt_g_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_g.Text)
    End Sub

    Private Sub bt_h_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_h.Text)
    End Sub

    Private Sub bt_j_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_j.Text)
    End Sub

    Private Sub bt_k_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_k.Text)
    End Sub

    Private Sub bt_l_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_L.Text)
    End Sub

    Private Sub bt_shiftL_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Passes _esSoloNumeros by reference, so updateButtonsSpecial toggles the field itself and
        ' the next shift press reverses the previous one.
        updateButtonsSpecial(_esSoloNumeros)
    End Sub

    Private Sub bt_z_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_z.Text)
    End Sub

    Private Sub bt_x_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_x.Text)
    End Sub

    Private Sub bt_c_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_c.Text)
    End Sub

    Private Sub bt_v_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_v.Text)
    End Sub

    Private Sub bt_b_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_b.Text)
    End Sub

    Private Sub bt_n_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_n.Text)
    End Sub

    Private Sub bt_m_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(bt_m.Text)
    End Sub

    Private Sub bt_space_Click(ByVal sender As Object, ByVal e As EventArgs)
        Escribir(" ")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        _frm.PictureTeclado.Enabled = True
        Me.Close()
    End Sub

    Private Sub bt_caps_Click_1(sender As Object, e As EventArgs)
        Mayusculas()
    End Sub
    ''' <summary>
    ''' Toggles the letter keys, ñ included, between cases by rewriting their captions, since each
    ''' letter handler writes its button's current Text; digits and punctuation keys are left
    ''' unchanged. The caps button colour mirrors the state: coral for lower case, green for upper
    ''' case.
    ''' </summary>
    Private Sub Mayusculas()
        If _esMayuscula Then
            bt_a.Text = bt_a.Text.ToLower
            bt_b.Text = bt_b.Text.ToLower
            bt_c.Text = bt_c.Text.ToLower
            bt_d.Text = bt_d.Text.ToLower
            bt_e.Text = bt_e.Text.ToLower
            bt_f.Text = bt_f.Text.ToLower
            bt_g.Text = bt_g.Text.ToLower
            bt_h.Text = bt_h.Text.ToLower
            bt_i.Text = bt_i.Text.ToLower
            bt_j.Text = bt_j.Text.ToLower
            bt_k.Text = bt_k.Text.ToLower
            bt_L.Text = bt_L.Text.ToLower
            bt_m.Text = bt_m.Text.ToLower
            bt_n.Text = bt_n.Text.ToLower
            bt_ñ.Text = bt_ñ.Text.ToLower
            bt_o.Text = bt_o.Text.ToLower
            bt_p.Text = bt_p.Text.ToLower
            bt_q.Text = bt_q.Text.ToLower
            bt_r.Text = bt_r.Text.ToLower
            bt_s.Text = bt_s.Text.ToLower
            bt_t.Text = bt_t.Text.ToLower
            bt_u.Text = bt_u.Text.ToLower
            bt_v.Text = bt_v.Text.ToLower
            bt_w.Text = bt_w.Text.ToLower
            bt_x.Text = bt_x.Text.ToLower
            bt_y.Text = bt_y.Text.ToLower
            bt_z.Text = bt_z.Text.ToLower
            ' Flag and colour change together, so the next call takes the other branch and the
            ' colour stays in step with the captions.
            _esMayuscula = False
            bt_caps.BackColor = Color.Coral
        Else
            bt_a.Text = bt_a.Text.ToUpper
            bt_b.Text = bt_b.Text.ToUpper
            bt_c.Text = bt_c.Text.ToUpper
            bt_d.Text = bt_d.Text.ToUpper
            bt_e.Text = bt_e.Text.ToUpper
            bt_f.Text = bt_f.Text.ToUpper
            bt_g.Text = bt_g.Text.ToUpper
            bt_h.Text = bt_h.Text.ToUpper
            bt_i.Text = bt_i.Text.ToUpper
            bt_j.Text = bt_j.Text.ToUpper
            bt_k.Text = bt_k.Text.ToUpper
            bt_L.Text = bt_L.Text.ToUpper
            bt_m.Text = bt_m.Text.ToUpper
            bt_n.Text = bt_n.Text.ToUpper
            bt_ñ.Text = bt_ñ.Text.ToUpper
            bt_o.Text = bt_o.Text.ToUpper
            bt_p.Text = bt_p.Text.ToUpper
            bt_q.Text = bt_q.Text.ToUpper
            bt_r.Text = bt_r.Text.ToUpper
            bt_s.Text = bt_s.Text.ToUpper
            bt_t.Text = bt_t.Text.ToUpper
            bt_u.Text = bt_u.Text.ToUpper
            bt_v.Text = bt_v.Text.ToUpper
            bt_w.Text = bt_w.Text.ToUpper
            bt_x.Text = bt_x.Text.ToUpper
            bt_y.Text = bt_y.Text.ToUpper
            bt_z.Text = bt_z.Text.ToUpper
            _esMayuscula = True
            ' Application.DoEvents lets the window process its pending messages, such as
            ' repainting the renamed buttons, before the caps colour is set.
            Application.DoEvents()
            bt_caps.BackColor = Color.Green
        End If
    End Sub

    ''' <summary>
    ''' True while the letter captions are upper case. Set in the constructor and flipped only by
    ''' Mayusculas.
    ''' </summary>
    Private _esMayuscula As Boolean
    Private Sub bt_ñ_Click(sender As Object, e As EventArgs)
        Escribir(bt_ñ.Text)
    End Sub

    ''' <summary>
    ''' Paints the caps key green at start to match the upper-case state set in the constructor.
    ''' </summary>
    Private Sub frmTeclado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bt_caps.BackColor = Color.Green
    End Sub

    ''' <summary>
    ''' Sends the caption current at click time, so after one shift press this writes "!" rather
    ''' than "1".
    ''' </summary>
    Private Sub bt_1_Click_1(sender As Object, e As EventArgs) Handles bt_1.Click
        Escribir(bt_1.Text)
    End Sub

    ''' <summary>
    ''' The flag must be raised before the call: Escribir ignores the passed name in delete mode,
    ''' but setting the flag afterwards would append the button's name as text instead.
    ''' </summary>
    Private Sub bt_backspace_Click_1(sender As Object, e As EventArgs) Handles bt_backspace.Click
        _esBotonDelete = True
        Escribir(bt_backspace.Name)
    End Sub

    ''' <summary>
    ''' Appends vbCrLf, which is two characters (CR and LF), so removing one line break with
    ''' backspace takes two presses.
    ''' </summary>
    Private Sub bt_enter_Click_1(sender As Object, e As EventArgs) Handles bt_enter.Click
        Escribir(vbCrLf)
    End Sub

    Private Sub bt_space_Click_1(sender As Object, e As EventArgs) Handles bt_space.Click
        Escribir(" ")
    End Sub

    ''' <summary>
    ''' Each press flips the letter case through Mayusculas and recolours the caps key.
    ''' </summary>
    Private Sub bt_caps_Click_2(sender As Object, e As EventArgs) Handles bt_caps.Click
        Mayusculas()
    End Sub

    Private Sub bt_2_Click_1(sender As Object, e As EventArgs) Handles bt_2.Click
        Escribir(bt_2.Text)
    End Sub

    Private Sub bt_3_Click_1(sender As Object, e As EventArgs) Handles bt_3.Click
        Escribir(bt_3.Text)
    End Sub

    Private Sub bt_6_Click_1(sender As Object, e As EventArgs) Handles bt_6.Click
        Escribir(bt_6.Text)
    End Sub

    Private Sub bt_4_Click_1(sender As Object, e As EventArgs) Handles bt_4.Click
        Escribir(bt_4.Text)
    End Sub

    Private Sub bt_5_Click_1(sender As Object, e As EventArgs) Handles bt_5.Click
        Escribir(bt_5.Text)
    End Sub

    Private Sub bt_7_Click_1(sender As Object, e As EventArgs) Handles bt_7.Click
        Escribir(bt_7.Text)
    End Sub

    Private Sub bt_8_Click_1(sender As Object, e As EventArgs) Handles bt_8.Click
        Escribir(bt_8.Text)
    End Sub

    Private Sub bt_9_Click_1(sender As Object, e As EventArgs) Handles bt_9.Click
        Escribir(bt_9.Text)
    End Sub

    Private Sub bt_0_Click_1(sender As Object, e As EventArgs) Handles bt_0.Click
        Escribir(bt_0.Text)
    End Sub

    ''' <summary>
    ''' Sends the caption, so the output case follows the last Mayusculas toggle: "A" in the
    ''' starting upper-case state, "a" after one caps press.
    ''' </summary>
    Private Sub bt_a_Click_1(sender As Object, e As EventArgs) Handles bt_a.Click
        Escribir(bt_a.Text)
    End Sub

    Private Sub bt_q_Click_1(sender As Object, e As EventArgs) Handles bt_q.Click
        Escribir(bt_q.Text)
    End Sub

    Private Sub bt_w_Click_1(sender As Object, e As EventArgs) Handles bt_w.Click
        Escribir(bt_w.Text)
    End Sub

    Private Sub bt_e_Click_1(sender As Object, e As EventArgs) Handles bt_e.Click
        Escribir(bt_e.Text)
    End Sub

    Private Sub bt_r_Click_1(sender As Object, e As EventArgs) Handles bt_r.Click
        Escribir(bt_r.Text)
    End Sub

    Private Sub bt_t_Click_1(sender As Object, e As EventArgs) Handles bt_t.Click
        Escribir(bt_t.Text)
    End Sub

    Private Sub bt_y_Click_1(sender As Object, e As EventArgs) Handles bt_y.Click
        Escribir(bt_y.Text)
    End Sub

    Private Sub bt_u_Click_1(sender As Object, e As EventArgs) Handles bt_u.Click
        Escribir(bt_u.Text)
    End Sub

    Private Sub bt_i_Click_1(sender As Object, e As EventArgs) Handles bt_i.Click
        Escribir(bt_i.Text)
    End Sub

    Private Sub bt_o_Click_1(sender As Object, e As EventArgs) Handles bt_o.Click
        Escribir(bt_o.Text)
    End Sub

    Private Sub bt_p_Click_1(sender As Object, e As EventArgs) Handles bt_p.Click
        Escribir(bt_p.Text)
    End Sub

    Private Sub bt_s_Click_1(sender As Object, e As EventArgs) Handles bt_s.Click
        Escribir(bt_s.Text)
    End Sub

    Private Sub bt_d_Click_1(sender As Object, e As EventArgs) Handles bt_d.Click
        Escribir(bt_d.Text)
    End Sub

    Private Sub bt_f_Click_1(sender As Object, e As EventArgs) Handles bt_f.Click
        Escribir(bt_f.Text)
    End Sub

    Private Sub bt_g_Click_1(sender As Object, e As EventArgs) Handles bt_g.Click
        Escribir(bt_g.Text)
    End Sub

    Private Sub bt_h_Click_1(sender As Object, e As EventArgs) Handles bt_h.Click
        Escribir(bt_h.Text)
    End Sub

    Private Sub bt_j_Click_1(sender As Object, e As EventArgs) Handles bt_j.Click
        Escribir(bt_j.Text)
    End Sub

    Private Sub bt_k_Click_1(sender As Object, e As EventArgs) Handles bt_k.Click
        Escribir(bt_k.Text)
    End Sub

    Private Sub bt_L_Click_1(sender As Object, e As EventArgs) Handles bt_L.Click
        Escribir(bt_L.Text)
    End Sub

    Private Sub bt_n_Click_1(sender As Object, e As EventArgs) Handles bt_n.Click
        Escribir(bt_n.Text)
    End Sub

    ''' <summary>
    ''' Punctuation keys send their captions unchanged, because neither Mayusculas nor
    ''' updateButtonsSpecial rewrites them.
    ''' </summary>
    Private Sub btnGuinBajo_Click(sender As Object, e As EventArgs) Handles btnGuinBajo.Click
        Escribir(btnGuinBajo.Text)
    End Sub

    Private Sub btn2puntos_Click(sender As Object, e As EventArgs) Handles btn2puntos.Click
        Escribir(btn2puntos.Text)
    End Sub

    Private Sub bt_z_Click_1(sender As Object, e As EventArgs) Handles bt_z.Click
        Escribir(bt_z.Text)
    End Sub

    Private Sub bt_x_Click_1(sender As Object, e As EventArgs) Handles bt_x.Click
        Escribir(bt_x.Text)
    End Sub

    Private Sub bt_c_Click_1(sender As Object, e As EventArgs) Handles bt_c.Click
        Escribir(bt_c.Text)
    End Sub

    Private Sub bt_v_Click_1(sender As Object, e As EventArgs) Handles bt_v.Click
        Escribir(bt_v.Text)
    End Sub

    Private Sub bt_b_Click_1(sender As Object, e As EventArgs) Handles bt_b.Click
        Escribir(bt_b.Text)
    End Sub

    ''' <summary>
    ''' The ñ key is part of Mayusculas, so it follows the caps state like the other letters.
    ''' </summary>
    Private Sub bt_ñ_Click_1(sender As Object, e As EventArgs) Handles bt_ñ.Click
        Escribir(bt_ñ.Text)
    End Sub

    Private Sub bt_m_Click_1(sender As Object, e As EventArgs) Handles bt_m.Click
        Escribir(bt_m.Text)
    End Sub

    Private Sub btnDiagional_Click(sender As Object, e As EventArgs) Handles btnDiagional.Click
        Escribir(btnDiagional.Text)
    End Sub

    Private Sub btn_Bajo_Click(sender As Object, e As EventArgs) Handles btn_Bajo.Click
        Escribir(btn_Bajo.Text)
    End Sub

    ''' <summary>
    ''' Re-enables PictureTeclado on the calling form and then closes this keyboard. The enabling
    ''' comes first because _frm is only reached through this form.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        _frm.PictureTeclado.Enabled = True
        Me.Close()
    End Sub

End Class
