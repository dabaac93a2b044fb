' Collects a cash amount, user ID and password through an on-screen keypad for the operation named
' in the parameters, then hands the result back through the public list. The constructor stores
' the parameters and session. Load then looks up an unwithdrawn initial fund ("FONDO" row) for the
' session's date, start time and shift, and when one exists it locks the amount to that fund. The
' keypad handlers write into whichever box was last activated. Accept and close each append the
' same seven values in a fixed order and close the form, so the caller reads _lista afterwards.
Option Compare Text

Imports System.Windows.Forms
Imports Negocio

Public Class frmRetiro

    Dim EnClave As Boolean
    ' variables para las teclas numéricas
    Dim _importe As Boolean
    Dim _usuario As Boolean
    Dim _pws As Boolean
    ''' <summary>
    ''' Filled only on accept or close with seven items: status ("OK" or "Cancelado"), amount,
    ''' "MXN", ID, password, False, and the fund check state. It stays empty if the form closes any
    ''' other way.
    ''' </summary>
    Public _lista As New ArrayList
    ''' <summary>
    ''' Item 0 is read as a boolean by EjecutarParametros. Item 1 names the operation, for example
    ''' "ARQUEO" or "RETIRO", and is used in the label text and the fund checks.
    ''' </summary>
    Private _parametros As New ArrayList
    Private _sesion As Entidades.Sesion
    Private _dataSet As DataSet
    Private _conexionDatos As ConexionDatos
    Private _consulta As String = String.Empty
    Private _excepcion As Exception = Nothing
    Private _formato As New Formatos()
    Private _retiroPrimeravez As Boolean


    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const MOUSE_MOVE As Integer = &HF012

    Private Declare Sub ReleaseCapture Lib "user32.DLL" Alias "ReleaseCapture" ()
    Private Declare Sub SendMessage Lib "user32.DLL" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)

    ''' <summary>
    ''' Releasing the capture and sending the system move command makes Windows drag the window as
    ''' if its title bar were held. The left-button MouseDown handlers below call this.
    ''' </summary>
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub

    Public Sub New(ByVal parametros As ArrayList, ByVal sesion As Entidades.Sesion)
        InitializeComponent()
        _parametros = parametros
        _sesion = sesion
    End Sub

    ''' <summary>
    ''' If no box has been activated yet, all flags are False and the key is dropped.
    ''' </summary>
    Private Sub PoneTexto(ByVal Tecla As String)

        If _importe Then
            txtImporte.Text = txtImporte.Text + Tecla
        ElseIf _usuario Then
            txtID.Text = txtID.Text + Tecla
        ElseIf _pws Then
            txtPws.Text = txtPws.Text + Tecla
        End If

    End Sub

    Private Sub bt_7_Click(sender As Object, e As EventArgs) Handles bt_7.Click
        PoneTexto("7")
    End Sub

    Private Sub bt_8_Click(sender As Object, e As EventArgs) Handles bt_8.Click
        PoneTexto("8")
    End Sub

    ''' <summary>
    ''' Hovering, not clicking, switches the keypad target. MouseLeave only restores the colour, so
    ''' the target stays on the ID box until another box is entered.
    ''' </summary>
    Private Sub txtID_MouseEnter(sender As Object, e As EventArgs) Handles txtID.MouseEnter
        _importe = False
        _usuario = True
        _pws = False
        txtID.BackColor = Color.LightYellow
    End Sub

    Private Sub txtID_MouseLeave(sender As Object, e As EventArgs) Handles txtID.MouseLeave
        txtID.BackColor = Color.White
    End Sub

    Private Sub txtPws_MouseEnter(sender As Object, e As EventArgs) Handles txtPws.MouseEnter
        _importe = False
        _usuario = False
        _pws = True

        txtPws.BackColor = Color.LightYellow
    End Sub

    ''' <summary>
    ''' Uses the same seven-item layout as accept, so the caller tells the two apart only by the
    ''' first item.
    ''' </summary>
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        _lista.Add("Cancelado")
        _lista.Add(txtImporte.Text)
        _lista.Add("MXN")
        _lista.Add(txtID.Text)
        _lista.Add(txtPws.Text)
        _lista.Add(False) 'Realizar Corte no requiere verificar si tiene retiro fondo inicial.
        _lista.Add(CheckRetiroFI.Checked)

        Me.Close()
    End Sub

    Private Sub bt_9_Click(sender As Object, e As EventArgs) Handles bt_9.Click
        PoneTexto("9")
    End Sub

    Private Sub bt_4_Click(sender As Object, e As EventArgs) Handles bt_4.Click
        PoneTexto("4")
    End Sub

    Private Sub bt_5_Click(sender As Object, e As EventArgs) Handles bt_5.Click
        PoneTexto("5")
    End Sub

    Private Sub bt_6_Click(sender As Object, e As EventArgs) Handles bt_6.Click
        PoneTexto("6")
    End Sub

    Private Sub bt_1_Click(sender As Object, e As EventArgs) Handles bt_1.Click
        PoneTexto("1")
    End Sub

    Private Sub bt_2_Click(sender As Object, e As EventArgs) Handles bt_2.Click
        PoneTexto("2")
    End Sub

    Private Sub bt_3_Click(sender As Object, e As EventArgs) Handles bt_3.Click
        PoneTexto("3")
    End Sub

    Private Sub bt_point_Click(sender As Object, e As EventArgs) Handles bt_point.Click
        PoneTexto(".")
    End Sub

    Private Sub bt_0_Click(sender As Object, e As EventArgs) Handles bt_0.Click
        PoneTexto("0")
    End Sub

    ''' <summary>
    ''' Clears the whole active field rather than its last character.
    ''' </summary>
    Private Sub bt_backspace_Click(sender As Object, e As EventArgs) Handles bt_backspace.Click
        If _usuario Then
            txtID.Text = ""
        ElseIf _pws Then
            txtPws.Text = ""
        ElseIf _importe Then
            txtImporte.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Uses focus Enter rather than MouseEnter, so the Focus call in Load makes the amount the
    ''' first keypad target.
    ''' </summary>
    Private Sub txtImporte_Enter(sender As Object, e As EventArgs) Handles txtImporte.Enter
        _importe = True
        _usuario = False
        _pws = False
    End Sub

    ''' <summary>
    ''' The connection must exist before ObtenerFondoInicial runs its query. A Mini session places
    ''' the window at a fixed point (50,100).
    ''' </summary>
    Private Sub frmRetiro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _sesion.Mini Then
            Me.Location = New Drawing.Point(50, 100)
        End If

        CheckRetiroFI.Visible = False
        _dataSet = New DataSet()
        _conexionDatos = New ConexionDatos(True, 0)

        txtEstatus.Text = ""
        txtImporte.Focus()
        CheckRetiroFI.Visible = False

        EjecutarParametros(_parametros)

        ObtenerFondoInicial()

        ' While the closing time is still in the future, nothing more happens. After it, a pending
        ' unattended request of action type 3 fills in the session's own credentials and runs
        ' accept, which closes the form at once.
        If _sesion.FecHrDebeCerrar > Now Then Exit Sub
        If _sesion.solicitud.Consecutivo > 0 And _sesion.solicitud.TipoAccionID = 3 And Not _sesion.solicitud.Atendido Then
            txtID.Text = _sesion.UsuarioID
            txtPws.Text = _sesion.UsuarioPWS
            lblCorte_Click(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' HoraInicio is taken as six characters HHmmss, so "083015" becomes "08:30:15", goes through
    ''' CDate and TimeSpan, and is padded back to "08:30:15" for the query.
    ''' </summary>
    Private Sub ObtenerFondoInicial()

        _formato = New Formatos
        _formato.FormatearFecha(_sesion.FechaOperacion)
        Dim pFechaOperacion = _formato.FechaSQL

        Dim pHoraInicio As Date = CDate(Strings.Left(_sesion.HoraInicio, 2) & ":" & _sesion.HoraInicio.Substring(2, 2) & ":" & Strings.Right(_sesion.HoraInicio, 2))
        Dim cHI As New TimeSpan(pHoraInicio.Hour.ToString.PadLeft(2, "0"), pHoraInicio.Minute.ToString.PadLeft(2, "0"), pHoraInicio.Second.ToString.PadLeft(2, "0"))

        _consulta = "Select * From Operacion where FechaOperacion='" & pFechaOperacion & "'" & " and HoraInicio='" & cHI.Hours.ToString.PadLeft(2, "0") _
                         & ":" & cHI.Minutes.ToString.PadLeft(2, "0") & ":" & cHI.Seconds.ToString.PadLeft(2, "0") _
                          & "'" & " and TurnoID=" & CInt(_sesion.TurnoID) & " and TipoOperacion='FONDO' and RetiroFondo=0"

        _dataSet = New DataSet()
        _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        CheckRetiroFI.Visible = False
        ' This default text is replaced below only for ARQUEO when a fund row is found.
        lblautorizacion.Text = "Solicitar autorización del cajero para " & _parametros(1).ToString.ToLower
        ' When a fund row exists, the check box is shown, checked and locked, and the amount is
        ' fixed to the fund's Importe.
        If EsFuenteDatosValido(_dataSet) Then

            CheckRetiroFI.Visible = True
            CheckRetiroFI.Enabled = False
            CheckRetiroFI.Checked = True
            txtImporte.Text = _dataSet.Tables(0).Rows(0)("Importe").ToString


            txtImporte.Enabled = False
            ' Arqueo cannot proceed while the initial fund is still in the till, so accept is
            ' disabled.
            If _parametros(1).ToString.ToUpper = "ARQUEO" Then
                lblautorizacion.Text = "No se puede realizar el arqueo. Debe Retirar el Fondo Inicial."
                lblAceptar.Enabled = False
            End If

            ' A forced retiro disables close, so the user can only leave through accept.
            If _parametros(1).ToString.ToUpper = "RETIRO" And _sesion.ForzarRetiro Then
                btnCerrar.Enabled = False
            End If

        End If


    End Sub
    ''' <summary>
    ''' Returns True only when the first table has at least one row. Any exception while checking
    ''' counts as False.
    ''' </summary>
    Private Function EsFuenteDatosValido(ByVal datSet As DataSet) As Boolean

        Try

            If datSet Is Nothing Then Return False

            If datSet.Tables.Count <= 0 Then Return False

            If datSet.Tables(0).Rows.Count <= 0 Then Return False

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' A null or empty list leaves the form unchanged.
    ''' </summary>
    Private Sub EjecutarParametros(ByVal parametros As ArrayList)

        If parametros Is Nothing Then Exit Sub
        If parametros.Count <= 0 Then Exit Sub

        ' Compares item 0 with True and shows the check box on a match. ObtenerFondoInicial runs
        ' after this and hides the box again unless a fund row is found.
        If Boolean.Parse(parametros(0) = True) Then CheckRetiroFI.Visible = True

    End Sub

    ''' <summary>
    ''' The empty-field checks keep only the first message, but the numeric check runs afterwards
    ''' and can replace it. For example, an empty amount reports "no es númerico".
    ''' </summary>
    Private Sub lblCorte_Click(sender As Object, e As EventArgs) Handles lblAceptar.Click

        Dim pDatCambiar As String = ""

        If txtID.Text.Trim.Length <= 0 Then
            pDatCambiar = "Campo usuario está vació."
            txtID.Focus()
        ElseIf txtPws.Text.Trim.Length <= 0 Then
            pDatCambiar = "Campo password está vació."
            txtPws.Focus()
        ElseIf txtImporte.Text.Length <= 0 Then
            pDatCambiar = "Campo importe está vació."
            txtImporte.Focus()
        End If
        If Not IsNumeric(txtImporte.Text) Then
            pDatCambiar = "Campo importe no es númerico."
            txtImporte.Focus()
        End If
        If Not String.IsNullOrEmpty(pDatCambiar) Then
            txtEstatus.Text = pDatCambiar
            Exit Sub
        End If

        ' Option Compare Text makes these comparisons case-insensitive, so "ABC" matches "abc".
        ' The credentials must still equal the session's, apart from surrounding spaces.
        If Not (_sesion.UsuarioID.Trim.TrimEnd().TrimStart() = txtID.Text.Trim.TrimEnd().TrimStart() _
            And _sesion.UsuarioPWS.Trim.TrimEnd().TrimStart() = txtPws.Text.Trim.TrimEnd().TrimStart()) Then
            pDatCambiar = "Usuario capturado no válido. Debe ser el mismo usuario que inicio el Turno."
            txtEstatus.Text = pDatCambiar
            Exit Sub
        End If

        _lista.Add("OK")
        _lista.Add(txtImporte.Text)
        _lista.Add("MXN")
        _lista.Add(txtID.Text)
        _lista.Add(txtPws.Text)
        _lista.Add(False) 'Realizar Corte no requiere verificar si tiene retiro fondo inicial.
        _lista.Add(CheckRetiroFI.Checked)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each toggle resets the amount to the fund's Importe when the lookup returned a row.
    ''' Otherwise the current amount is kept.
    ''' </summary>
    Private Sub CheckRetiroArqueo_CheckedChanged(sender As Object, e As EventArgs) Handles CheckRetiroFI.CheckedChanged
        If Not EsFuenteDatosValido(_dataSet) Then Exit Sub
        txtImporte.Text = _dataSet.Tables(0).Rows(0)("Importe").ToString

    End Sub

    ''' <summary>
    ''' Together with the two panel handlers below, this lets a left-button drag anywhere on these
    ''' surfaces move the window.
    ''' </summary>
    Private Sub frmRetiro_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If (e.Button = MouseButtons.Left) Then moverForm()
    End Sub

    Private Sub Panel2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDown
        If (e.Button = MouseButtons.Left) Then moverForm()
    End Sub

    Private Sub Panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        If (e.Button = MouseButtons.Left) Then moverForm()
    End Sub

End Class
