' Form for entering a plate number into txtObservaciones, either by clicking on-screen keyboard
' buttons or by voice dictation. Each key button passes its caption to Escribir, which writes into
' the text box stored in _objetoTextBox when that box gains focus. Backspace instead sets
' _esBotonDelete, which Escribir reads and clears in the same call. The speech engine is created
' with the form, gets its handler in New, starts on Button2, stops on FormClosed and is released
' on Disposed. Save closes only when text is present, cancel clears it first, and left mouse-down
' drags the borderless window.
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports cpIntegracionEMV
Imports System
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Drawing.Imaging
Imports System.Drawing
Imports Negocio

Public Class frmPlacas

#Region "keyboard"

    Private _incidencia As String
    Private _esSoloNumeros As Boolean

    ''' <summary>
    ''' Target of every key press; assigned in ObtenerFoco, so it stays Nothing until a text box has
    ''' taken focus.
    ''' </summary>
    Private _objetoTextBox As TextBox
    ''' <summary>
    ''' One-shot flag set by the backspace button just before it calls Escribir, which resets it
    ''' after handling the delete.
    ''' </summary>
    Private _esBotonDelete As Boolean

    Private _tipoAcceso As String
    Private _idBitacoraAcceso As Integer = 0
    Private _horaInicio As Date
    Private _numeroIntentos As Integer = 0
    Private _avance As Integer
#End Region

    ''' <summary>
    ''' ReleaseCapture drops the mouse capture the form took on mouse-down, and this system-command
    ''' message then lets Windows drag the window as if its title bar were grabbed.
    ''' </summary>
    Private Const WM_SYSCOMMAND As Int32 = &H112
    Private Const MOUSE_MOVE As Int32 = &HF012
    Private Declare Auto Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Auto Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32)

    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub


    Private Sub bt_1_Click(sender As Object, e As EventArgs) Handles bt_1.Click
        Me.Escribir(bt_1.Text)
    End Sub
    Private Sub bt_2_Click(sender As Object, e As EventArgs) Handles bt_2.Click
        Me.Escribir(bt_2.Text)
    End Sub
    Private Sub bt_3_Click(sender As Object, e As EventArgs) Handles bt_3.Click
        Me.Escribir(bt_3.Text)
    End Sub

    Private Sub bt_4_Click(sender As Object, e As EventArgs) Handles bt_4.Click
        Me.Escribir(bt_4.Text)
    End Sub

    Private Sub bt_5_Click(sender As Object, e As EventArgs) Handles bt_5.Click
        Me.Escribir(bt_5.Text)
    End Sub

    Private Sub bt_6_Click(sender As Object, e As EventArgs) Handles bt_6.Click
        Me.Escribir(bt_6.Text)
    End Sub

    Private Sub bt_7_Click(sender As Object, e As EventArgs) Handles bt_7.Click
        Me.Escribir(bt_7.Text)
    End Sub

    Private Sub bt_8_Click(sender As Object, e As EventArgs) Handles bt_8.Click
        Me.Escribir(bt_8.Text)
    End Sub

    Private Sub bt_9_Click(sender As Object, e As EventArgs) Handles bt_9.Click
        Me.Escribir(bt_9.Text)
    End Sub

    Private Sub bt_0_Click(sender As Object, e As EventArgs) Handles bt_0.Click
        Me.Escribir(bt_0.Text)
    End Sub

    ''' <summary>
    ''' The name passed here is never written, because Escribir takes the delete branch while the
    ''' flag is set.
    ''' </summary>
    Private Sub bt_backspace_Click(sender As Object, e As EventArgs) Handles bt_backspace.Click
        Me._esBotonDelete = True
        Me.Escribir(bt_backspace.Name)
    End Sub


    Private Sub bt_a_Click(sender As Object, e As EventArgs) Handles bt_a.Click
        Me.Escribir(bt_a.Text)
    End Sub

    Private Sub bt_b_Click(sender As Object, e As EventArgs) Handles bt_b.Click
        Me.Escribir(bt_b.Text)
    End Sub

    Private Sub bt_c_Click(sender As Object, e As EventArgs) Handles bt_c.Click
        Me.Escribir(bt_c.Text)
    End Sub

    Private Sub bt_d_Click(sender As Object, e As EventArgs) Handles bt_d.Click
        Me.Escribir(bt_d.Text)
    End Sub

    Private Sub bt_e_Click(sender As Object, e As EventArgs) Handles bt_e.Click
        Me.Escribir(bt_e.Text)
    End Sub

    Private Sub bt_f_Click(sender As Object, e As EventArgs) Handles bt_f.Click
        Me.Escribir(bt_f.Text)
    End Sub

    Private Sub bt_g_Click(sender As Object, e As EventArgs) Handles bt_g.Click
        Me.Escribir(bt_g.Text)
    End Sub

    Private Sub bt_h_Click(sender As Object, e As EventArgs) Handles bt_h.Click
        Me.Escribir(bt_h.Text)
    End Sub

    Private Sub bt_i_Click(sender As Object, e As EventArgs) Handles bt_i.Click
        Me.Escribir(bt_i.Text)
    End Sub

    Private Sub bt_j_Click(sender As Object, e As EventArgs) Handles bt_j.Click
        Me.Escribir(bt_j.Text)
    End Sub

    Private Sub bt_k_Click(sender As Object, e As EventArgs) Handles bt_k.Click
        Me.Escribir(bt_k.Text)
    End Sub

    Private Sub bt_l_Click(sender As Object, e As EventArgs) Handles bt_l.Click
        Me.Escribir(bt_l.Text)
    End Sub

    Private Sub bt_m_Click(sender As Object, e As EventArgs) Handles bt_m.Click
        Me.Escribir(bt_m.Text)
    End Sub
    Private Sub bt_o_Click(sender As Object, e As EventArgs) Handles bt_o.Click
        Me.Escribir(bt_o.Text)
    End Sub

    Private Sub bt_p_Click(sender As Object, e As EventArgs) Handles bt_p.Click
        Me.Escribir(bt_p.Text)
    End Sub

    Private Sub bt_q_Click(sender As Object, e As EventArgs) Handles bt_q.Click
        Me.Escribir(bt_q.Text)
    End Sub

    Private Sub bt_r_Click(sender As Object, e As EventArgs) Handles bt_r.Click
        Me.Escribir(bt_r.Text)
    End Sub

    Private Sub bt_s_Click(sender As Object, e As EventArgs) Handles bt_s.Click
        Me.Escribir(bt_s.Text)
    End Sub

    Private Sub bt_t_Click(sender As Object, e As EventArgs) Handles bt_t.Click
        Me.Escribir(bt_t.Text)
    End Sub

    Private Sub bt_v_Click(sender As Object, e As EventArgs) Handles bt_v.Click
        Me.Escribir(bt_v.Text)
    End Sub
    Private Sub bt_w_Click(sender As Object, e As EventArgs) Handles bt_w.Click
        Me.Escribir(bt_w.Text)
    End Sub

    Private Sub bt_y_Click(sender As Object, e As EventArgs) Handles bt_y.Click
        Me.Escribir(bt_y.Text)
    End Sub
    Private Sub bt_x_Click(sender As Object, e As EventArgs) Handles bt_x.Click
        Me.Escribir(bt_x.Text)
    End Sub

    Private Sub bt_u_Click(sender As Object, e As EventArgs) Handles bt_u.Click
        Me.Escribir(bt_u.Text)
    End Sub

    Private Sub bt_z_Click(sender As Object, e As EventArgs) Handles bt_z.Click
        Me.Escribir(bt_z.Text)
    End Sub


    Private Sub bt_n_Click(sender As Object, e As EventArgs) Handles bt_n.Click
        Me.Escribir(bt_n.Text)
    End Sub

    ''' <summary>
    ''' The engine field is initialized before this body runs, so the handler can be attached here,
    ''' once for the form's lifetime.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        AddHandler reconocimiento_de_voz.SpeechRecognized, AddressOf te_escucho

    End Sub
    Private palabras As String = ""
    Dim reconocimiento_de_voz As New System.Speech.Recognition.SpeechRecognitionEngine


    Private _activacion As String
    Public ReadOnly Property Activacion() As String
        Get
            Return Me._activacion
        End Get

    End Property

    ''' <summary>
    ''' Swaps the top row between digits and symbols and flips the caller's flag through ByRef so it
    ''' records the new state; passing False shows the symbols and leaves the caller's variable
    ''' True, and a second call with it restores the digits.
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
    ''' Appends the given text at the end of the focused box and moves the caret there, or deletes
    ''' one character when the backspace flag is set.
    ''' </summary>
    Private Sub Escribir(ByVal cadenaTexto As String)
        Try

            If Me._esBotonDelete = True Then
                ' An empty box skips the key send, so a backspace on it only clears the flag.
                Dim lon As Integer = Me._objetoTextBox.Text.Length

                If lon > 0 Then
                    ' SendKeys goes to whichever control has focus, and clicking an on-screen
                    ' button can take focus away from the text box, so focus is restored before
                    ' the backspace is sent; it removes the character before the caret, which is
                    ' the last one after an append here.
                    Me._objetoTextBox.Focus()
                    SendKeys.Send("{BACKSPACE}")
                End If
                Me._esBotonDelete = False
            Else
                Me._objetoTextBox.Text = Me._objetoTextBox.Text & cadenaTexto
                Me._objetoTextBox.SelectionStart = Me._objetoTextBox.Text.Length
            End If
        Catch ex As Exception
            _esBotonDelete = False
        End Try

    End Sub

    Private Sub ObtenerFoco(ByVal sender As Object, ByVal e As EventArgs)
        ' The highlight is not removed on focus loss, because PerderFoco has an empty body.
        CType(sender, TextBox).BackColor = Color.LightGoldenrodYellow
        Me._objetoTextBox = CType(sender, TextBox)
    End Sub

    Private Sub PerderFoco(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub txtObservaciones_GotFocus(sender As Object, e As EventArgs) Handles txtObservaciones.GotFocus
        Me.ObtenerFoco(sender, e)
    End Sub

    Private Sub txtObservaciones_LostFocus(sender As Object, e As EventArgs) Handles txtObservaciones.LostFocus
        Me.PerderFoco(sender, e)
    End Sub


    Private Sub frmPlacas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Places the form at a fixed screen position on every load and blanks the status text.
        Me.Location = New Point(210, 80)
        lblEstatus.Text = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Cleared before closing so a cancel leaves no plate text in the box.
        txtObservaciones.Text = ""
        Me.Close()
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        ' Whitespace does not count: "   " trims to length 0, so the form stays open and the
        ' warning is shown instead.
        If txtObservaciones.Text.Trim.Length > 0 Then
            Me.Close()
        Else
            lblObservaciones.Text = "Falta capturar el número de placa!!!"
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            ' Dictation uses the default microphone with a free-text grammar; Multiple mode keeps
            ' recognizing phrase after phrase until RecognizeAsyncCancel in FormClosed.
            reconocimiento_de_voz.SetInputToDefaultAudioDevice()
            reconocimiento_de_voz.LoadGrammar(New System.Speech.Recognition.DictationGrammar)
            reconocimiento_de_voz.RecognizeAsync(System.Speech.Recognition.RecognizeMode.Multiple)
        Catch ex As InvalidOperationException

        End Try
    End Sub

    Private Sub frmPlacas_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Stops listening before the engine is disposed in the Disposed handler, so no recognition
        ' runs on a closed form.
        reconocimiento_de_voz.RecognizeAsyncCancel()
    End Sub

    Private Sub frmPlacas_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        reconocimiento_de_voz.Dispose()
    End Sub

    Public Sub te_escucho(sender As Object, e As System.Speech.Recognition.SpeechRecognizedEventArgs)
        ' Each recognized phrase replaces the whole box content instead of appending, so only the
        ' latest phrase remains.
        txtObservaciones.Text = e.Result.Text
    End Sub

    Private Sub frmPlacas_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' Only the left button starts a drag; other buttons leave the form where it is.
        If e.Button = MouseButtons.Left Then
            moverForm()
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Moves the panel to the back of the z-order, so any control overlapping it is drawn in
        ' front.
        Panel1.SendToBack()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Panel2.SendToBack()
    End Sub
End Class
