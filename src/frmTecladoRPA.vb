' On-screen keyboard form for entering a tag or card number and a name by touch, with a numeric
' panel and a letter panel that swap depending on which text box has entry focus. Each key button
' funnels into Escribir, which appends to or deletes from whichever text box last received focus,
' as recorded by ObtenerFoco. The form's outcome is the public _lista: btnValidar fills it with
' three entries and closes, Cancel replaces it with an empty list. ValidarTag checks the number
' against PadronTelepeaje and logs through frmCarril, and the picture flow fills _sesion.Sancion
' before triggering btnValidar.
Imports Negocio.Entidades
Imports System.Data.SqlClient

Public Class frmTecladoRPA

#Region "VARIABLES GLOBALES"
    Private _incidencia As String ' para obtener la incidencia al agregar
    Dim _esSoloNumeros As Boolean
    ''' <summary>
    ''' One-shot flag set by the two delete buttons just before calling Escribir; Escribir clears it
    ''' on every path, including the Catch, so the next key press appends again.
    ''' </summary>
    Dim _esBotonDelete As Boolean
    Private _tipoAcceso As String
    Private _idBitacoraAcceso As Integer = 0
    ''' <summary>
    ''' Target of every key press, updated on GotFocus and never cleared on LostFocus, so clicking a
    ''' keyboard button (which takes focus away) still writes into the last text box used.
    ''' </summary>
    Private _objetoTextBox As TextBox

#End Region

#Region "PROPIEDADES"
    ''' <summary>
    ''' Result handed back to the code that opened the form; btnValidar leaves it as [number or 0,
    ''' "NFC", name], ValidarTag as [number, "NFM", ""], and Cancel leaves it empty.
    ''' </summary>
    Public _lista As New ArrayList
    Public _sesion As Sesion
    Private _excepcion As Exception = Nothing
    Private _mensaje As String = String.Empty
    Private _cadena As String = String.Empty
    Private _edicion As Boolean
    Private _fuenteDatos As New DataSet
    Private _dataAdapter As New SqlDataAdapter
    Private _consulta As String = ""
#End Region
    Private Declare Sub ReleaseCapture Lib "user32.DLL" Alias "ReleaseCapture" ()
    Private Declare Sub SendMessage Lib "user32.DLL" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const MOUSE_MOVE As Integer = &HF012
    ''' <summary>
    ''' Lets the user drag the form by Panel1: mouse capture taken on MouseDown is released first,
    ''' then the WM_SYSCOMMAND message hands the drag over to the system's own window-move handling.
    ''' </summary>
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0&)
    End Sub

    Private Shared _instancia As frmUsuario


    ''' <summary>
    ''' The session is required: Load immediately calls InicializarSansion on it, and validation
    ''' reads TecladoNumerico and the user fields from it.
    ''' </summary>
    Public Sub New(ByVal sesion As Sesion)
        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _sesion = sesion
    End Sub


    ''' <summary>
    ''' Appends the key's text to the target box, or, when the delete flag is set, removes one
    ''' character; the argument is ignored in the delete case.
    ''' </summary>
    Private Sub Escribir(ByVal cadenaTexto As String)
        Try
            If _esBotonDelete = True Then
                ' _objetoTextBox stays Nothing until a text box has had focus. Until then a key
                ' press throws, nothing is typed, and the Catch clears the delete flag.
                Dim charCount = _objetoTextBox.Text.Length
                If charCount > 0 Then
                    _objetoTextBox.Focus()
                    ' Deletion goes through a simulated keystroke, so focus must be back on the
                    ' target box first or the backspace would reach the button that was clicked;
                    ' it removes the character before the caret.
                    SendKeys.Send("{BACKSPACE}")
                End If
                _esBotonDelete = False
            Else
                ' Appends at the end regardless of caret position, then moves the caret to the end
                ' so a following backspace removes the last character typed.
                _objetoTextBox.Text = _objetoTextBox.Text & cadenaTexto
                _objetoTextBox.SelectionStart = _objetoTextBox.Text.Length
            End If
        Catch ex As Exception
            _esBotonDelete = False
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the box and makes it the keyboard's target.
    ''' </summary>
    Private Sub ObtenerFoco(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = CType(sender, TextBox)
    End Sub

    ''' <summary>
    ''' Only restores the colour; the box stays the target until another box gains focus.
    ''' </summary>
    Private Sub PerderFoco(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).BackColor = Color.LightCyan
    End Sub

    ''' <summary>
    ''' Returns True only when the number is non-empty, all digits, and matches an active row in
    ''' PadronTelepeaje; every outcome after the empty check is logged through
    ''' frmCarril.TitularConsultas with the user and a timestamp.
    ''' </summary>
    Private Function ValidarTag() As Boolean
        Dim cadenaError As String = ""
        Try
            lblEstatus.Text = String.Empty
            ValidarTag = True
            With txtNumeroTarjeta
                ' Length is checked without trimming, so "  " passes here, then fails the digit
                ' test below, which raises FormatException and ends in the Catch with a message
                ' box.
                If Not .Text.Length > 0 Then
                    lblEstatus.Text = "campo vació."
                    .Focus()
                    ValidarTag = False
                    Exit Function
                End If
            End With

            'cuerpo de la funcion
            Dim cn As New Negocio.ConexionDatos(True, 0)
            Dim ds As New DataSet
            Dim frmCa As New frmCarril
            ' Only ASCII digits get past this check, so the text concatenated into the query below
            ' is a bare number; for example "0042" passes, while "42a" or "4 2" throws.
            If Not txtNumeroTarjeta.Text.All(Function(c) c >= "0"c AndAlso c <= "9"c) Then
                Throw New FormatException("El campo NumeroTarjeta debe ser SOLO NUMEROS.")
            End If
            Dim sql As String = "select top 1 * from PadronTelepeaje where TagID=" & txtNumeroTarjeta.Text & " and Activo=1"

            ds = CType(cn.ObtenerFuenteDeDatos(sql), DataSet)
            ' No active row for the tag: logged as not valid and the function returns False
            ' without touching _lista.
            If Not cn.EsFuenteDatosValido(ds) Then
                'mensaje
                cadenaError = "Tag: " & txtNumeroTarjeta.Text & "  no valido.," & _sesion.UsuarioID & Space(1) & _sesion.UsuarioNombre & Space(1) & "," & Now.ToString("yyyy-MM-dd HH:mm:ss")
                Call frmCarril.TitularConsultas(cadenaError)
                
                lblEstatus.Text = "Tag no válido."
                ValidarTag = False
                Exit Function
            End If

            lblEstatus.Text = "Tag válido."
            cadenaError = "Tag: " & txtNumeroTarjeta.Text & "  valido.," & _sesion.UsuarioID & Space(1) & _sesion.UsuarioNombre & Space(1) & "," & Now.ToString("yyyy-MM-dd HH:mm:ss")
            Call frmCarril.TitularConsultas(cadenaError)
            ' Any earlier contents are discarded so the list holds exactly the three entries added
            ' next.
            If _lista.Count > 0 Then
                _lista.Clear()
            End If
            _lista.Add(txtNumeroTarjeta.Text)
            _lista.Add("NFM")
            _lista.Add("")

            ValidarTag = True
        Catch ex As Exception
            ' Any failure, including the FormatException above or a database error, empties the
            ' result list so a caller never sees a partial result.
            If _lista.Count > 0 Then
                _lista.Clear()
            End If
            cadenaError = "Tag: " & txtNumeroTarjeta.Text & Space(1) & ex.Message & Space(1) & _sesion.UsuarioID & Space(1) & _sesion.UsuarioNombre & Space(1) & "," & Now.ToString("yyyy-MM-dd HH:mm:ss")
            Call frmCarril.TitularConsultas(cadenaError)
            
            MessageBox.Show(ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ValidarTag = False
        End Try
    End Function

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

    Private Sub bt_0_Click(sender As System.Object, e As System.EventArgs) Handles bt_0.Click
        Escribir(bt_0.Text)
    End Sub

    ''' <summary>
    ''' Passes the button name only because Escribir needs an argument; the delete flag makes it
    ''' ignore it.
    ''' </summary>
    Private Sub bt_backspace_Click(sender As System.Object, e As System.EventArgs) Handles bt_backspace.Click
        _esBotonDelete = True
        Escribir(bt_backspace.Name)
    End Sub

    Private Sub txtUsuarioID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtUsuarioID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        PerderFoco(sender, e)
    End Sub

    Private Sub txtNumeroTarjeta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroTarjeta.LostFocus
        PerderFoco(sender, e)
    End Sub

    ''' <summary>
    ''' Starts every showing with the first identifier selected, an empty result list and the
    ''' session's Sancion fields reset.
    ''' </summary>
    Private Sub frmTecladoRPA_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cboIdentificador.SelectedIndex = 0
        lblEstatus.Text = ""
        _lista = New ArrayList
        InicializarSansion()
    End Sub

    ''' <summary>
    ''' An empty list is how the outcome signals cancellation.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        _lista = New ArrayList
        Me.Close()
    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        If e.Button = MouseButtons.Left Then moverForm()
    End Sub

    ''' <summary>
    ''' Unlike ValidarTag, this path does not query the database; it only checks the text and hands
    ''' it back through _lista.
    ''' </summary>
    Private Sub btnValidar_Click(sender As System.Object, e As System.EventArgs) Handles btnValidar.Click
        'validar campos
        If txtNumeroTarjeta.Text.Trim.Length > 0 And _sesion.TecladoNumerico = 0 Then
            ' Reached only for non-empty text while TecladoNumerico is 0; for any other value the
            ' text is returned unchecked. IsNumeric accepts forms such as "1.5" or "-3", so this
            ' test is looser than the all-digits check in ValidarTag.
            If Not IsNumeric(txtNumeroTarjeta.Text) Then
                lblEstatus.Text = "El campo NumeroTarjeta debe ser SOLO NUMEROS."
                txtNumeroTarjeta.Focus()
                txtNumeroTarjeta.Select()
                txtNumeroTarjeta.BackColor = Color.LightYellow
                Exit Sub
            End If
        End If
        ' The list is appended to, not cleared, so it holds three entries only if nothing was left
        ' in it before; an empty number is stored as the integer 0 and an empty name as an empty
        ' string.
        _lista.Add(IIf(txtNumeroTarjeta.Text.Trim.Length > 0, txtNumeroTarjeta.Text, 0))
        _lista.Add("NFC")
        _lista.Add(IIf(txtNombre.Text.Trim.Length > 0, txtNombre.Text, String.Empty))
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the fields that the picture flow later fills; any error, such as a missing Sancion,
    ''' is swallowed so the form still opens.
    ''' </summary>
    Private Sub InicializarSansion()
        Try
            _sesion.Sancion.TagID = ""
            _sesion.Sancion.Observacion = ""
            _sesion.Sancion.Fecha = "2000-01-01 00:00:00"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtNombre_GotFocus(sender As Object, e As System.EventArgs) Handles txtNombre.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As System.EventArgs) Handles txtNombre.LostFocus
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

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Escribir("N")
    End Sub

    Private Sub bt_m_Click(sender As System.Object, e As System.EventArgs) Handles bt_m.Click
        Escribir(bt_m.Text)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Escribir(" ")
    End Sub

   
    Private Sub txtNumeroTarjeta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroTarjeta.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    ''' <summary>
    ''' Typing a name needs letters, so the numeric pad is hidden and the letter pad shown.
    ''' </summary>
    Private Sub txtNombre_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.Enter
        Me.PanelNumerico.Visible = False
        Me.PanelAlfaNumerico.Visible = True
    End Sub

    ''' <summary>
    ''' Entering the number field switches back to the digit pad.
    ''' </summary>
    Private Sub txtNumeroTarjeta_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroTarjeta.Enter
        Me.PanelNumerico.Visible = True
        Me.PanelAlfaNumerico.Visible = False
    End Sub

    Private Sub btnBorrarAlfanumerico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrarAlfanumerico.Click
        _esBotonDelete = True
        Escribir(bt_backspace.Name)
    End Sub

    'consultar vehiculo por imagen en la ui
    '(vehiculos residentes). RPA
    Private Sub ConsultarImagenVehiculoResidentes()
        'el campo no permite consulta por imagen
        If Me.txtNumeroTarjeta.Text.Length > 0 Then
            ' Any text in the number field ends the routine here, so the lookup below runs only
            ' while the field is empty.
            Exit Sub
        End If
        Try
            'inicializar payload 
            InicializarSansion()
            'mostrar ui para consulta de imagen
            Dim byteImage As Byte() = frmCarril.BuscarFotoResidente(txtNumeroTarjeta.Text) 'buscar vehiculo por imagen
            'cargando imagen
            Dim ms As New System.IO.MemoryStream(byteImage)
            'ui
            Using frmV As New frmVisorFotos(byteImage)
                ' Modal: the code below runs only after the viewer closes, reading its _cancelar
                ' and _tipoSansion fields.
                frmV.ShowDialog()
                'obtener valores del usuario
                If Not frmV._cancelar Then
                    ' The confirmed choice is stored in the session's Sancion before the click
                    ' below, because that click closes this form and the session object remains
                    ' reachable by other code afterwards.
                    _sesion.Sancion.SancionesID = 0
                    _sesion.Sancion.TagID = txtNumeroTarjeta.Text
                    _sesion.Sancion.Fecha = Now()
                    _sesion.Sancion.Observacion = frmV._tipoSansion
                    'persiste la incidencia por parte del titular
                    btnValidar.PerformClick()
                End If
            End Using
            ' Skipped when an exception occurs before it; any failure here is reported in the
            ' status label rather than raised.
            ms.Dispose()
        Catch ex As Exception
            Me.lblEstatus.Text = "Falla consulta de imagen residente. Causa: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' The picture acts as the button that starts the image lookup.
    ''' </summary>
    Private Sub PictureQR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureQR.Click
        ConsultarImagenVehiculoResidentes()
    End Sub
End Class
