''' <summary>
''' Gives an on-screen keyboard that writes into the text box held by the frmDatosCarril passed to
''' the constructor. Every key handler sends its button caption to Escribir, which appends it to the
''' owner's _objetoTextBox. Backspace first raises the _esBotonDelete flag, and Escribir then trims
''' one character instead of appending. The caps key runs Mayusculas, which rewrites the letter
''' captions, so the case of each written letter follows that toggle. Closing re-enables the owner's
''' PictureTeclado.
''' </summary>
Public Class frmTecladoDatosCarril

    'Variable para guarda si el campo acptara solo numeros o numros y letras
    Dim _esSoloNumeros As Boolean

    'Variable para guardar el objeto al cual se le asignaran los valores del teclado
    Dim _objetoTextBox As TextBox

    ''' <summary>
    ''' Set only by the backspace handler just before it calls Escribir, which reads it to choose
    ''' trimming over appending. Escribir clears it on the delete path and on failure, so the next
    ''' normal key appends again.
    ''' </summary>
    Dim _esBotonDelete As Boolean

    'Tipo de acceso
    Dim _tipoAcceso As String
    ''' <summary>
    ''' Owner form whose _objetoTextBox receives every keystroke. It is the only target Escribir
    ''' writes to, so that text box must be assigned on the owner before any key is pressed.
    ''' </summary>
    Dim _frm As frmDatosCarril

    'Control para saber si e la escritura de letras esta en mayuculas
    Dim _esMayuscula As Boolean
    Sub New(frm As frmDatosCarril)

        ' Llamada necesaria para diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _frm = frm

        ' With this value, the first press of caps takes the lowercase branch of Mayusculas and
        ' paints the caps key coral.
        _esMayuscula = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Re-enables the owner's keyboard picture before this form closes.
        _frm.PictureTeclado.Enabled = True
        Me.Close()
    End Sub

    Private Sub bt_backspace_Click(sender As Object, e As EventArgs) Handles bt_backspace.Click
        ' The flag must be raised before calling Escribir. On the delete path the string passed in
        ' is ignored, so the button name here has no effect on the text.
        _esBotonDelete = True
        Escribir(bt_backspace.Name)
    End Sub

    Private Sub bt_1_Click(sender As Object, e As EventArgs) Handles bt_1.Click
        ' Digit keys write their caption exactly as shown, and caps never changes these captions.
        Escribir(bt_1.Text)
    End Sub

    Private Sub bt_2_Click(sender As Object, e As EventArgs) Handles bt_2.Click
        Escribir(bt_2.Text)
    End Sub

    Private Sub bt_3_Click(sender As Object, e As EventArgs) Handles bt_3.Click
        Escribir(bt_3.Text)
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

    Private Sub bt_7_Click(sender As Object, e As EventArgs) Handles bt_7.Click
        Escribir(bt_7.Text)
    End Sub

    Private Sub bt_8_Click(sender As Object, e As EventArgs) Handles bt_8.Click
        Escribir(bt_8.Text)
    End Sub

    Private Sub bt_9_Click(sender As Object, e As EventArgs) Handles bt_9.Click
        Escribir(bt_9.Text)
    End Sub

    Private Sub bt_0_Click(sender As Object, e As EventArgs) Handles bt_0.Click
        Escribir(bt_0.Text)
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

    Private Sub bt_enter_Click(sender As Object, e As EventArgs) Handles bt_enter.Click
        ' vbNewLine is two characters, carriage return and line feed. A backspace right after
        ' Enter removes only one of them, and a second backspace removes the other.
        Escribir(vbNewLine)
    End Sub

    Private Sub bt_caps_Click(sender As Object, e As EventArgs) Handles bt_caps.Click
        Mayusculas()
    End Sub

    ''' <summary>
    ''' Toggles all 27 letter captions, ñ included, between lower and upper case according to
    ''' _esMayuscula, then flips the flag. Because letter keys write their caption, this changes
    ''' what they type. The caps key is coral after lowering and green after raising. Digit, space
    ''' and symbol keys are left alone.
    ''' </summary>
    Private Sub Mayusculas()
        If _esMayuscula = True Then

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
            _esMayuscula = False
            bt_caps.BackColor = System.Drawing.Color.Coral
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

            ' Processes pending window messages so the repainted captions appear before the caps
            ' key turns green.
            Application.DoEvents()

            bt_caps.BackColor = System.Drawing.Color.Green

        End If
    End Sub

    Private Sub bt_a_Click(sender As Object, e As EventArgs) Handles bt_a.Click
        ' Letter keys write their caption in whatever case Mayusculas last set, for example "a"
        ' after one caps press and "A" after two.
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

    Private Sub bt_L_Click(sender As Object, e As EventArgs) Handles bt_L.Click
        Escribir(bt_L.Text)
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

    Private Sub bt_ñ_Click(sender As Object, e As EventArgs) Handles bt_ñ.Click
        Escribir(bt_ñ.Text)
    End Sub

    Private Sub bt_m_Click(sender As Object, e As EventArgs) Handles bt_m.Click
        Escribir(bt_m.Text)
    End Sub

    Private Sub bt_space_Click(sender As Object, e As EventArgs) Handles bt_space.Click
        Escribir(" ")
    End Sub

    ''' <summary>
    ''' Appends cadenaTexto to the owner's text box, or, when _esBotonDelete is set, removes its
    ''' last character. For example, "AB" plus key "C" becomes "ABC", and then backspace turns it
    ''' back into "AB". Any exception is caught, such as one raised when the owner's text box
    ''' reference is Nothing, so that keystroke leaves the text unchanged.
    ''' </summary>
    Private Sub Escribir(ByVal cadenaTexto As String)
        Try
            If _esBotonDelete = True Then

                'Cuando esBoton delate es verdadero es porque es un boton borrar o boton retroceso entonces recorremos el 
                'objeto hasta una posicion menos
                Dim largoAcortado As Integer = _frm._objetoTextBox.Text.Length

                ' Guards the empty case: with length 0, Substring(0, -1) would throw, so backspace
                ' on empty text does nothing apart from clearing the flag.
                If largoAcortado > 0 Then
                    _frm._objetoTextBox.Text = _frm._objetoTextBox.Text.Substring(0, largoAcortado - 1)
                End If
                _esBotonDelete = False
            Else
                ' Each call rebuilds the whole string and assigns it back to Text.
                _frm._objetoTextBox.Text = _frm._objetoTextBox.Text & cadenaTexto
            End If

        Catch ex As Exception
            ' Clearing the flag here keeps a failed backspace from turning the next ordinary key
            ' into another delete.
            _esBotonDelete = False
        End Try

    End Sub

    Private Sub btn__Click(sender As Object, e As EventArgs) Handles btnGuinBajo.Click
        ' Symbol keys follow the same path as letters and write their caption unchanged, since
        ' Mayusculas does not touch them.
        Escribir(btnGuinBajo.Text)
    End Sub

    Private Sub btn2puntos_Click(sender As Object, e As EventArgs) Handles btn2puntos.Click
        Escribir(btn2puntos.Text)
    End Sub

    Private Sub btnDiagional_Click(sender As Object, e As EventArgs) Handles btnDiagional.Click
        Escribir(btnDiagional.Text)
    End Sub

    Private Sub btn_Bajo_Click(sender As Object, e As EventArgs) Handles btn_Bajo.Click
        ' Like the other symbol keys, this one writes whatever caption the button shows, so
        ' changing that caption changes the character that is typed.
        Escribir(btn_Bajo.Text)
    End Sub
End Class
