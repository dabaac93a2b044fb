Imports Negocio

''' <summary>
''' The lane's notice box. Callers put the notice on the shared Excepciones instance (Mensaje,
''' Espera, TxtBoton, ColorF) and then show a new frmAviso modally. The button always closes it;
''' with Espera above zero it also closes itself after that many seconds.
''' </summary>
Public Class frmAviso

    Private _datos As Excepciones = Excepciones.Instance()
    ''' <summary>
    ''' The text this form itself last put into txtMensaje. A caller may write txtMensaje directly
    ''' before ShowDialog; that text differs from this one and is then left as it is.
    ''' </summary>
    Private _mensajeMostrado As String = String.Empty

    ''' <summary>
    ''' Runs each time the notice becomes visible, so a reused instance shows the current notice.
    ''' </summary>
    Private Sub frmAviso_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then
            tmrCerrar.Stop()
            Exit Sub
        End If

        If txtMensaje.Text = _mensajeMostrado Then
            txtMensaje.Text = _datos.Mensaje
        End If
        _mensajeMostrado = txtMensaje.Text
        txtMensaje.SelectionLength = 0

        btnAceptar.Text = If(String.IsNullOrEmpty(_datos.TxtBoton), "Aceptar", _datos.TxtBoton)
        If Not _datos.ColorF.IsEmpty Then
            PanelAviso.BackColor = _datos.ColorF
            txtMensaje.BackColor = _datos.ColorF
        End If

        ' Espera counts seconds: 2 keeps the notice for two seconds. Zero or less waits for the
        ' button.
        If _datos.Espera > 0 Then
            tmrCerrar.Interval = _datos.Espera * 1000
            tmrCerrar.Start()
        End If
        btnAceptar.Focus()
    End Sub

    Private Sub tmrCerrar_Tick(sender As Object, e As EventArgs) Handles tmrCerrar.Tick
        tmrCerrar.Stop()
        Close()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Close()
    End Sub

End Class
