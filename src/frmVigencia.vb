' Runs a modal activation-key dialog that will not close until a key is accepted. An on-screen
' keyboard types into the focused text box: each letter or digit button sends its caption to
' Escribir, and the backspace button sets a flag first. The save button passes the trimmed key to
' ActivarVigencia, which connects through the shared Operacion_Cls instance and then submits the
' key. Success stores "ok" in _activacion, and the Closing handler checks that value before it
' lets the form close. Failed attempts are counted; once more than three have failed, the next
' submission changes the status through CambiarEstatusCaducado and ends the application.
Option Compare Text
Imports AForge.Video
Imports AForge.Video.DirectShow
Partial Public Class frmVigencia
    ''' <summary>
    ''' InitializeComponent runs first, then the caller's Operacion_Cls replaces the instance
    ''' created by the field initializer, so every later call uses the caller's object.
    ''' </summary>
    Public Sub New(ByVal operacion As Negocio.Operacion_Cls)
        ' This call is required by the designer.
        InitializeComponent()
        _operacioncls = operacion
    End Sub
    Private _activacion As String

    ''' <summary>
    ''' Holds "ok" only after a key is accepted; otherwise it is empty, or Nothing if the save
    ''' button was never pressed.
    ''' </summary>
    Public ReadOnly Property Activacion As String
        Get
            Return _activacion
        End Get
    End Property

#Region " Hoja Teclado Virtual "
    Private _incidencia As String
    Private _esSoloNumeros As Boolean
    Private _objetoTextBox As TextBox
    Private _esBotonDelete As Boolean

#Region " Métodos Privados "


    ''' <summary>
    ''' Switches the ten digit buttons between digits and symbols, and flips the ByRef flag so the
    ''' caller's variable records the new mode. A flag of False puts symbols on the buttons and
    ''' returns True; True restores the digits and returns False.
    ''' </summary>
    Private Sub updateButtonsSpecial(ByRef estaActivoShift As Boolean)

        If estaActivoShift = False Then


            bt_1.Text = "!"
            bt_2.Text = Chr(34) 'comilla doble
            bt_3.Text = "#"
            bt_4.Text = "$"
            bt_5.Text = "%"
            bt_6.Text = "+"
            bt_7.Text = "¡"

            bt_8.Text = "{"
            bt_9.Text = "}"
            bt_0.Text = "¿"
            'botones de performance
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
            'botones
            estaActivoShift = False
        End If
    End Sub

    ''' <summary>
    ''' Edits whichever text box last had focus. A pending delete removes one character by focusing
    ''' the box and sending a Backspace keystroke, so the character before the caret is removed. Any
    ''' other text is appended to the end of Text, whatever the caret position. Exceptions are
    ''' caught and discarded, for example when no box has had focus yet and _objetoTextBox is
    ''' Nothing.
    ''' </summary>
    Private Sub Escribir(ByVal cadenaTexto As String)
        Try
            If _esBotonDelete Then

                Dim longitud As Integer = _objetoTextBox.Text.Length
                If longitud > 0 Then
                    _objetoTextBox.Focus()
                    SendKeys.Send("{BACKSPACE}")
                End If
                ' The delete flag is cleared here so the next button press appends again.
                _esBotonDelete = False
            Else
                _objetoTextBox.Text = _objetoTextBox.Text + cadenaTexto

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the sender as the keyboard's target and highlights it; the GotFocus handler for
    ''' txtObservaciones calls this.
    ''' </summary>
    Private Sub ObtenerFoco(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = CType(sender, TextBox)
    End Sub

    ''' <summary>
    ''' Restores the background color that ObtenerFoco changed.
    ''' </summary>
    Private Sub PerderFoco(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).BackColor = Color.LightCyan
    End Sub

#End Region
 
    Private Sub bt_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_1.Click
        Escribir(bt_1.Text)

    End Sub

    Private Sub txtObservaciones_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservaciones.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub bt_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_2.Click
        Escribir(bt_2.Text)
    End Sub

    Private Sub bt_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_3.Click
        Escribir(bt_3.Text)
    End Sub

    Private Sub bt_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_4.Click
        Escribir(bt_4.Text)

    End Sub

    Private Sub bt_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_5.Click
        Escribir(bt_5.Text)
    End Sub

    Private Sub bt_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_6.Click
        Escribir(bt_6.Text)

    End Sub

    Private Sub bt_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_7.Click
        Escribir(bt_7.Text)
    End Sub

    Private Sub bt_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_8.Click
        Escribir(bt_8.Text)
    End Sub

    Private Sub bt_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_9.Click
        Escribir(bt_9.Text)
    End Sub

    Private Sub bt_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_0.Click
        Escribir(bt_0.Text)
    End Sub

    Private Sub bt_backspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_backspace.Click
        ' Escribir checks this flag rather than its argument, so the button name passed below is
        ' never written.
        _esBotonDelete = True
        Escribir(bt_backspace.Name)
    End Sub

    Private Sub bt_a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_a.Click
        Escribir(bt_a.Text)
    End Sub

    Private Sub bt_b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_b.Click
        Escribir(bt_b.Text)
    End Sub

    Private Sub bt_c_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_c.Click
        Escribir(bt_c.Text)
    End Sub

    Private Sub bt_d_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_d.Click
        Escribir(bt_d.Text)
    End Sub

    Private Sub bt_e_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_e.Click
        Escribir(bt_e.Text)
    End Sub

    Private Sub bt_f_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_f.Click
        Escribir(bt_f.Text)
    End Sub

    Private Sub bt_g_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_g.Click
        Escribir(bt_g.Text)
    End Sub

    Private Sub bt_h_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_h.Click
        Escribir(bt_h.Text)
    End Sub

    Private Sub bt_i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_i.Click
        Escribir(bt_i.Text)
    End Sub

    Private Sub bt_j_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_j.Click
        Escribir(bt_j.Text)
    End Sub

    Private Sub bt_k_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_k.Click
        Escribir(bt_k.Text)
    End Sub

    Private Sub bt_l_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_l.Click
        Escribir(bt_l.Text)
    End Sub

    Private Sub bt_m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_m.Click
        Escribir(bt_m.Text)
    End Sub

    Private Sub bt_o_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_o.Click
        Escribir(bt_o.Text)
    End Sub

    Private Sub bt_p_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_p.Click
        Escribir(bt_p.Text)
    End Sub

    Private Sub bt_q_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_q.Click
        Escribir(bt_q.Text)
    End Sub

    Private Sub bt_r_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_r.Click
        Escribir(bt_r.Text)
    End Sub

    Private Sub bt_s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_s.Click
        Escribir(bt_s.Text)
    End Sub

    Private Sub bt_t_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_t.Click
        Escribir(bt_t.Text)
    End Sub

    Private Sub bt_v_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_v.Click
        Escribir(bt_v.Text)
    End Sub

    Private Sub bt_w_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_w.Click
        Escribir(bt_w.Text)
    End Sub

    Private Sub bt_y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_y.Click
        Escribir(bt_y.Text)
    End Sub

    Private Sub bt_x_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_x.Click
        Escribir(bt_x.Text)
    End Sub

    Private Sub bt_u_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_u.Click
        Escribir(bt_u.Text)
    End Sub

    Private Sub bt_z_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_z.Click
        Escribir(bt_z.Text)
    End Sub

    Private Sub bt_n_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_n.Click
        Escribir(bt_n.Text)
    End Sub
#End Region

    Private _tipoAcceso As String
    Private _idBitacoraAcceso As Integer = 0


    Private _horaInicio As Date
    Private _numeroIntentos As Integer = 0
    Private _avance As Integer

    ''' <summary>
    ''' Checks for an empty key before any attempt is counted. With _numeroIntentos starting at 0,
    ''' four failed attempts raise it to 4, and the fifth non-empty submission runs
    ''' CambiarEstatusCaducado and ends the process before any activation is tried.
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        _activacion = String.Empty
        Dim esvalido As Boolean = False
        If txtObservaciones.Text.Length <= 0 Then
            MessageBox.Show("Favor de capturar la Clave de activación.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtObservaciones.Focus()
        Else
            If _numeroIntentos > 3 Then
                CambiarEstatusCaducado()
                End
            End If
            ActivarVigencia(esvalido)
            If esvalido Then
                _activacion = "ok"
                MessageBox.Show("Clave activada con éxito.!!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Setting DialogResult starts closing the modal form; the Closing handler allows
                ' it because _activacion is now "ok".
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else

                _numeroIntentos += 1
                ' The form also starts to close here, but the Closing handler cancels it because
                ' _activacion is still empty, so the user can try again.
                Me.DialogResult = Windows.Forms.DialogResult.No
            End If
        End If
    End Sub

    Private _operacioncls As Negocio.Operacion_Cls = New Negocio.Operacion_Cls
    ''' <summary>
    ''' Asks Operacion_Cls to change the status; a returned exception is turned into a throw and
    ''' then discarded, so the caller goes on to End either way.
    ''' </summary>
    Private Sub CambiarEstatusCaducado()
        Try
            Dim exs As Exception = _operacioncls.CambiarEstatus()
            If exs IsNot Nothing Then
                Throw New Exception()
            End If


        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Connects first and only then submits the trimmed key. A non-Nothing Exception returned by
    ''' either call is rethrown, so a failed call and a thrown error both reach the single catch.
    ''' The catch shows the "incorrect key" message and leaves the flag False.
    ''' </summary>
    Private Sub ActivarVigencia(ByRef esvalido As Boolean)
        Try
            esvalido = False
            Dim exs As Exception = _operacioncls.ConectarBase()
            If exs IsNot Nothing Then Throw New Exception()
            exs = _operacioncls.ActivarFecha(txtObservaciones.Text.Trim)
            If exs IsNot Nothing Then Throw New Exception()
            esvalido = True

        Catch ex As Exception
            esvalido = False
            MessageBox.Show("La clave que ha introducido es incorrecta.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try
    End Sub


    ''' <summary>
    ''' Each tick adds one to _avance, and dividing by 60 gives minutes if the timer ticks once per
    ''' second. For example, 90 ticks gives 1.5, shown rounded to one decimal.
    ''' </summary>
    Private Sub tmrCierra_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCierra.Tick

        Dim minutosTranscurridos As Decimal

        _avance += 1
        minutosTranscurridos = (_avance / 60)

        lblEstatus.Text = "Esperando activación.....   " & (Math.Round(minutosTranscurridos, 1))


    End Sub

    ''' <summary>
    ''' Option Compare Text makes this comparison case-insensitive. Every other close attempt is
    ''' cancelled, including the user closing the window and the closes started by DialogResult.
    ''' </summary>
    Private Sub frmVigencia_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If _activacion = "ok" Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Records the start time and starts the elapsed-time counter shown in lblEstatus.
    ''' </summary>
    Private Sub frmVigencia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblIntentos.Text = String.Empty
        _horaInicio = Now
        tmrCierra.Start()
    End Sub
    ''' <summary>
    ''' The Closing handler cancels this close unless a key has already been accepted.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
End Class
