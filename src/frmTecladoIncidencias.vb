''' <summary>
''' Runs an on-screen keyboard for typing a free-text observation into txtObs and hands the result
''' back through the public _obs and _obsID fields. When txtObs gains focus, ObtenerFoco records it
''' as the target box. Each key handler then passes a string, usually its own button caption, to
''' Escribir, which either appends it or, when the delete flag is set, sends a backspace. Because
''' keys type their caption, Mayusculas sets the typed case by rewriting the letter captions, and
''' updateButtonsSpecial swaps digit captions for symbols the same way. Accepting stores the trimmed
''' text with _obsID 11 and closes the form, while cancelling clears _obs, sets -1 and closes, so a
''' caller reads both fields after the form shuts.
''' </summary>
Public Class frmTecladoIncidencias
    'VARIABLES A UTILIZAR DURANTE TODA LA CLASE 
    Private _esSoloNumeros As Boolean                                   '<- Bandera para saber si se escribio solo numeros
    ''' <summary>
    ''' Set only in ObtenerFoco, and Escribir reads it on every key, so until txtObs has received
    ''' focus it is Nothing and key presses have no effect.
    ''' </summary>
    Private _objetoTextBox As TextBox                                   '<- Objeto que detona el acceso al teclado
    ''' <summary>
    ''' The backspace handler sets this just before calling Escribir, which clears it at once, so it
    ''' affects only that single call.
    ''' </summary>
    Private _esBotonDelete As Boolean                                   '<- Para saber si se presiono el boton Delete
    Private _tipoAcceso As String                                       '<- Tipo de acceso TeclaFuncion, Número, Placa 

    Dim _frm As frmDatosCarril
    ''' <summary>
    ''' Starts False. Mayusculas reads and flips it together with rewriting every letter caption, so
    ''' the flag and the captions must always change together.
    ''' </summary>
    Dim _esMayuscula As Boolean                                         '<- Bandera para acivar las minusculas - mayusculas
    ''' <summary>
    ''' Read by the caller once the form has closed: the trimmed text on accept, empty on cancel. If
    ''' the form closes any other way, these starting values remain.
    ''' </summary>
    Public _obs As String = ""
    ''' <summary>
    ''' Becomes 11 on accept and -1 on cancel, so -1 also covers a form that was never accepted.
    ''' </summary>
    Public _obsID As Integer = -1

#Region "Funciones Para Pruebas (Shift, Mayusculas, Escribir, ObtenerFoco)"

    ''' <summary>
    ''' ByRef lets the flip of estaActivoShift reach the caller's variable, so repeated calls with
    ''' the same variable alternate between symbols and digits. Since digit handlers type their
    ''' caption, the swap changes what those keys write.
    ''' </summary>
    Private Sub updateButtonsSpecial(ByRef estaActivoShift As Boolean)

        'Evaluar si esta activado shift 
        If estaActivoShift = False Then

            'Caso: No está activado el boton de Shift
            'Cambiar Los Numeros Por Simbolos

            bt_1.Text = "!"
            ' Chr(34) is the double quote, which would otherwise need doubling inside a string
            ' literal.
            bt_2.Text = Chr(34)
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

            'Caso 2:Está pulsado el shift y vuelto a pulsar, regresar los numeros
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
    ''' Toggles on each call. Captions are converted in place rather than reassigned, so whatever
    ''' each button currently shows, ñ included, changes case. Letter handlers type their caption,
    ''' so this decides the case that gets written. Coral marks lower case and green marks upper
    ''' case.
    ''' </summary>
    Private Sub Mayusculas()

        'Evaluar si ya se a activado el teclado de mayusculas
        If _esMayuscula = True Then


            'Cambiar letras de Mayuscula a Minusculas
            bt_a.Text = bt_a.Text.ToLower()
            bt_b.Text = bt_b.Text.ToLower()
            bt_c.Text = bt_c.Text.ToLower()
            bt_d.Text = bt_d.Text.ToLower()
            bt_e.Text = bt_e.Text.ToLower()
            bt_f.Text = bt_f.Text.ToLower()
            bt_g.Text = bt_g.Text.ToLower()
            bt_h.Text = bt_h.Text.ToLower()
            bt_i.Text = bt_i.Text.ToLower()
            bt_j.Text = bt_j.Text.ToLower()
            bt_k.Text = bt_k.Text.ToLower()
            bt_L.Text = bt_L.Text.ToLower()
            bt_m.Text = bt_m.Text.ToLower()
            bt_n.Text = bt_n.Text.ToLower()
            bt_ñ.Text = bt_ñ.Text.ToLower()
            bt_o.Text = bt_o.Text.ToLower()
            bt_p.Text = bt_p.Text.ToLower()
            bt_q.Text = bt_q.Text.ToLower()
            bt_r.Text = bt_r.Text.ToLower()
            bt_s.Text = bt_s.Text.ToLower()
            bt_t.Text = bt_t.Text.ToLower()
            bt_u.Text = bt_u.Text.ToLower()
            bt_v.Text = bt_v.Text.ToLower()
            bt_w.Text = bt_w.Text.ToLower()
            bt_x.Text = bt_x.Text.ToLower()
            bt_y.Text = bt_y.Text.ToLower()
            bt_z.Text = bt_z.Text.ToLower()

            _esMayuscula = False

            bt_caps.BackColor = Color.Coral

        Else

            'Cambiar letras de Minuscula a Mayuscula
            bt_a.Text = bt_a.Text.ToUpper()
            bt_b.Text = bt_b.Text.ToUpper()
            bt_c.Text = bt_c.Text.ToUpper()
            bt_d.Text = bt_d.Text.ToUpper()
            bt_e.Text = bt_e.Text.ToUpper()
            bt_f.Text = bt_f.Text.ToUpper()
            bt_g.Text = bt_g.Text.ToUpper()
            bt_h.Text = bt_h.Text.ToUpper()
            bt_i.Text = bt_i.Text.ToUpper()
            bt_j.Text = bt_j.Text.ToUpper()
            bt_k.Text = bt_k.Text.ToUpper()
            bt_L.Text = bt_L.Text.ToUpper()
            bt_m.Text = bt_m.Text.ToUpper()
            bt_n.Text = bt_n.Text.ToUpper()
            bt_ñ.Text = bt_ñ.Text.ToUpper()
            bt_o.Text = bt_o.Text.ToUpper()
            bt_p.Text = bt_p.Text.ToUpper()
            bt_q.Text = bt_q.Text.ToUpper()
            bt_r.Text = bt_r.Text.ToUpper()
            bt_s.Text = bt_s.Text.ToUpper()
            bt_t.Text = bt_t.Text.ToUpper()
            bt_u.Text = bt_u.Text.ToUpper()
            bt_v.Text = bt_v.Text.ToUpper()
            bt_w.Text = bt_w.Text.ToUpper()
            bt_x.Text = bt_x.Text.ToUpper()
            bt_y.Text = bt_y.Text.ToUpper()
            bt_z.Text = bt_z.Text.ToUpper()

            _esMayuscula = True
            Application.DoEvents()
            bt_caps.BackColor = Color.Green

        End If

    End Sub

    ''' <summary>
    ''' Text is always appended at the end, whatever the caret position, e.g. "ab" with the caret
    ''' after "a" plus key "c" gives "abc". In the delete branch cadenaTexto is ignored.
    ''' </summary>
    Private Sub Escribir(ByVal cadenaTexto As String)

        ' Any exception, such as _objetoTextBox still being Nothing, is swallowed by the empty
        ' Catch, so that key press is simply lost.
        Try

            If _esBotonDelete = True Then
                _esBotonDelete = False

                Dim longitudTexto As Integer
                longitudTexto = _objetoTextBox.Text.Length

                ' On an empty box nothing is sent, so no stray backspace reaches whatever control
                ' holds focus.
                If longitudTexto > 0 Then
                    ' SendKeys goes to the focused control, so the text box must have focus first.
                    ' The caret is placed at the end, so the keystroke deletes the last character.
                    _objetoTextBox.Focus()
                    _objetoTextBox.Select(longitudTexto, 0)
                    SendKeys.Send("{BACKSPACE}")
                End If

                _esBotonDelete = False
            Else
                _objetoTextBox.Text = _objetoTextBox.Text & cadenaTexto
            End If

        Catch ex As Exception


        End Try


    End Sub

    ''' <summary>
    ''' Wired to txtObs GotFocus. It highlights the box and makes it the target of all later key
    ''' presses. DirectCast throws if sender is not a TextBox.
    ''' </summary>
    Private Sub ObtenerFoco(sender As Object, e As EventArgs)

        DirectCast(sender, TextBox).BackColor = Color.LightGoldenrodYellow

        _objetoTextBox = DirectCast(sender, TextBox)

    End Sub

    ''' <summary>
    ''' Undoes the highlight from ObtenerFoco but leaves _objetoTextBox pointing at the box, so keys
    ''' keep writing to it after focus moves away.
    ''' </summary>
    Private Sub PerderFoco(sender As Object, e As EventArgs)

        DirectCast(sender, TextBox).BackColor = Color.LightCyan

    End Sub

#End Region

#Region "Botones Controles (Aceptar, Cancelar)"

    ''' <summary>
    ''' Accept button: both checks must pass before the result fields are set and the form closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If txtObs.Text.Trim.Length > 0 Then


            ' The limit applies to the trimmed length, and the trimmed text is stored. "  abc  "
            ' passes as 3 characters and is saved as 3. Each Enter adds 2 characters.
            If txtObs.Text.Trim.Length <= 1000 Then



                _obs = txtObs.Text.Trim

                ' 11 lets the caller tell an accepted observation from a cancelled one (-1).
                _obsID = 11

                ' Both result fields are set before closing, so they are ready when the caller
                ' resumes.
                Me.Close()


            Else

                ' The form stays open with the text intact, so the user can shorten it and accept
                ' again.
                lblObs.Text = "La longkitud máxima de las observaciones debe ser menor a l000 caracteres."

            End If

        Else

            ' Whitespace-only input trims to length 0 and lands here too.
            lblObs.Text = "Favor de capturar las observaciones."


        End If

    End Sub
#End Region

#Region "Botones Numericos"


    ''' <summary>
    ''' Digit keys type their current caption, so after updateButtonsSpecial switches to symbols,
    ''' bt_1 writes "!" instead of "1".
    ''' </summary>
    Private Sub bt_1_Click(sender As Object, e As EventArgs) Handles bt_1.Click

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
    Private Sub bt_backspace_Click(sender As Object, e As EventArgs) Handles bt_backspace.Click


        _esBotonDelete = True
        ' The button name only fills the parameter; with the flag set, Escribir never uses it.
        Escribir(bt_backspace.Name)

    End Sub

#End Region

#Region "Botones Fila Qwerty"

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

#End Region

#Region "Fila Qwerty"


    Private Sub bt_enter_Click(sender As Object, e As EventArgs) Handles bt_enter.Click

        ' Carriage return and line feed go through Escribir as one string, so the line break is
        ' appended at the end of the text like any other key.
        Escribir(Chr(13) & Chr(10))

    End Sub
    Private Sub bt_caps_Click(sender As Object, e As EventArgs) Handles bt_caps.Click

        ' Writes no text; it only changes what later letter presses produce.
        Mayusculas()

    End Sub


#End Region

#Region "Fila Asdf"

    ''' <summary>
    ''' Letter keys type their caption, so their case follows the last Mayusculas call.
    ''' </summary>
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
    Private Sub bt_L_Click(sender As Object, e As EventArgs) Handles bt_L.Click

        Escribir(bt_L.Text)

    End Sub

#End Region

#Region "Fila Zxcv"

    Private Sub bt_n_Click(sender As Object, e As EventArgs) Handles bt_n.Click

        Escribir(bt_n.Text)

    End Sub

    ''' <summary>
    ''' Punctuation buttons also type their caption, but Mayusculas never touches them, so caps has
    ''' no effect here.
    ''' </summary>
    Private Sub btnGuinBajo_Click(sender As Object, e As EventArgs) Handles btnGuinBajo.Click

        Escribir(btnGuinBajo.Text)

    End Sub
    Private Sub btn2puntos_Click(sender As Object, e As EventArgs) Handles btn2puntos.Click

        Escribir(btn2puntos.Text)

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
    Private Sub btnDiagional_Click(sender As Object, e As EventArgs) Handles btnDiagional.Click

        Escribir(btnDiagional.Text)

    End Sub
    Private Sub btn_Bajo_Click(sender As Object, e As EventArgs) Handles btn_Bajo.Click

        Escribir(btn_Bajo.Text)

    End Sub

#End Region

#Region "Boton Space"


    Private Sub bt_space_Click(sender As Object, e As EventArgs) Handles bt_space.Click

        ' Writes a literal space rather than the caption, so the label of bt_space does not
        ' matter.
        Escribir(" ")

    End Sub

#End Region

    ''' <summary>
    ''' This handler is what binds txtObs as the target. Without it, Escribir has no box to write
    ''' to.
    ''' </summary>
    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles txtObs.GotFocus

        ObtenerFoco(sender, e)

    End Sub

    ''' <summary>
    ''' Cancel button: it discards the typed text so the caller sees an empty _obs and _obsID -1.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        _obs = String.Empty

        _obsID = -1

        Me.Close()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Moves the panel to the back of the z-order in its container, so overlapping siblings are
        ' drawn over it.
        pnlNumerico.SendToBack()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Moves the group box to the back of the z-order in its container, so overlapping siblings
        ' are drawn over it.
        GroupBox2.SendToBack()
    End Sub
End Class
