' A draggable confirmation dialog that shows a message from the shared Mensajes singleton and
' writes the user's answer and chosen reason back into it. The Yes and No buttons set Respuesta,
' and four checkboxes act as an exclusive group that sets MotivoID. A remote block without an
' unblock makes tmrIniciar confirm the dialog after three ticks. tmrDesbloquear polls frmCarril's
' remote action and presses Yes for a remote meal unblock.
Option Compare Text
Imports System.Runtime.InteropServices
Imports Negocio
Public Class frmConfirmar

    Private datos As Mensajes = Mensajes.Instance
    Const WM_SYSCOMMAND As Integer = 274
    Const MOUSE_MOVE As Integer = 61458
    Dim _conteo As Integer = 0
    <DllImport("user32.DLL", EntryPoint:="ReleaseCapture")>
    Private Shared Sub ReleaseCapture()
    End Sub
    <DllImport("user32.DLL", EntryPoint:="SendMessage")>
    Private Shared Sub SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    End Sub
    ''' <summary>
    ''' Releasing the mouse capture and sending WM_SYSCOMMAND with the move code hands the drag to
    ''' Windows, which then moves the form with the cursor.
    ''' </summary>
    Private Sub moverForm()

        ReleaseCapture()
        SendMessage(Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)

    End Sub

    Private Sub BtnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSi.Click
        tmrDesbloquear.Start()
        datos.Respuesta = True
        Me.Close()
    End Sub
    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        datos.Respuesta = False
        ' A rejected dialog always leaves MotivoID at 0, whatever checkbox was ticked.
        datos.MotivoID = 0
        Me.Close()
    End Sub

    Private Sub frmConfirmar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Location = New Point(250, 300)
        Me.BackColor = datos.ColorF
        lblmsjConfirmacion.Text = datos.Mensaje
        tmrIniciar.Stop()
        ' Option Compare Text makes this match ignore case, and only the suspension message hides
        ' the lock picture.
        If datos.Mensaje = "¿Desea suspender la operación de carril.?" Then
            PictureBloqueado.Visible = False
        Else
            PictureBloqueado.Visible = True
        End If
        ' A block without an unblock auto-confirms through tmrIniciar. A block with an unblock
        ' clears both flags and starts polling for a remote unblock instead.
        If datos.BloqueoRemoto = True And datos.DesbloquerRemoto = False Then
            tmrIniciar.Start()
        ElseIf datos.BloqueoRemoto = True And datos.DesbloquerRemoto = True Then
            datos.BloqueoRemoto = False
            datos.DesbloquerRemoto = False
            tmrDesbloquear.Start()
        End If
        ' The reason is cleared on every load, so MotivoID is non-zero only if a checkbox is
        ' ticked afterwards.
        datos.MotivoID = 0
    End Sub

    Private Sub frmConfirmar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Call moverForm()
        End If
    End Sub

    Private Sub PanelConfirmacion_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelConfirmacion.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Call moverForm()
        End If
    End Sub

    Private Sub tmrIniciar_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrIniciar.Tick
        _conteo += 1
        ' On the third tick the counter resets and the form closes with Respuesta True, so the
        ' dialog confirms itself.
        If _conteo >= 3 Then
            _conteo = 0
            datos.Respuesta = True
            Me.Close()
        End If
    End Sub

    Private Sub tmrDesbloquear_Tick(sender As Object, e As EventArgs) Handles tmrDesbloquear.Tick
        tmrDesbloquear.Stop()
        If frmCarril._tipoAccionRemoto = EnAccion.DESBLOQUEAR_COMIDA Then
            BtnSi.PerformClick()
            ' Resetting the action to NADA stops the same remote request from pressing Yes again
            ' on a later tick.
            frmCarril._tipoAccionRemoto = EnAccion.NADA
        End If
        tmrDesbloquear.Start()
    End Sub

    Private Sub CheckComida_CheckedChanged(sender As Object, e As EventArgs) Handles CheckComida.CheckedChanged
        ' Each checkbox unticks the other three, so MotivoID holds the last reason ticked, and
        ' unticking a box leaves MotivoID unchanged.
        If CheckComida.Checked = True Then
            CheckFalla.Checked = False
            CheckSanitario.Checked = False
            CheckMantenimiento.Checked = False
            datos.MotivoID = Motivos.LUGAR_COMIDA
        End If
    End Sub

    Private Sub CheckSanitario_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSanitario.CheckedChanged
        If CheckSanitario.Checked = True Then
            CheckFalla.Checked = False
            CheckMantenimiento.Checked = False
            CheckComida.Checked = False
            datos.MotivoID = Motivos.PERMISO_SANITARIO
        End If
    End Sub

    Private Sub CheckMantenimiento_CheckedChanged(sender As Object, e As EventArgs) Handles CheckMantenimiento.CheckedChanged
        If CheckMantenimiento.Checked = True Then
            CheckFalla.Checked = False
            CheckComida.Checked = False
            CheckSanitario.Checked = False
            datos.MotivoID = Motivos.MANTENIMIENTO
        End If
    End Sub

    Private Sub CheckFalla_CheckedChanged(sender As Object, e As EventArgs) Handles CheckFalla.CheckedChanged
        If CheckFalla.Checked = True Then
            CheckComida.Checked = False
            CheckSanitario.Checked = False
            CheckMantenimiento.Checked = False
            datos.MotivoID = Motivos.FALLA
        End If

    End Sub
End Class
