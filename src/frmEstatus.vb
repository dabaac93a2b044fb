' Shows a current status and lets the user pick a new one in cboActivo, leaving the result in
' _nuevoEstatus once the form closes. Option Compare Text makes the status comparisons below
' case-insensitive.
Option Compare Text

Public Class frmEstatus
    Private _estatusActual As String
    Public _nuevoEstatus As String = ""
    Public Sub New(estatusActual As String)
        InitializeComponent()
        _estatusActual = estatusActual
    End Sub
    Private Sub frmEstatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtEstatusActual.Text = _estatusActual
        cboActivo.SelectedIndex = 0
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Cancelling leaves _nuevoEstatus empty.
        _nuevoEstatus = ""
        Close()
    End Sub
    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        _nuevoEstatus = cboActivo.Text
        If _nuevoEstatus = txtEstatusActual.Text Then
            lblmsj.Text = "No cambio el estatus. Conserva el mismo estatus."
        Else
            ' Known labels are stored as "1" or "0", and any other text is kept as is.
            If _nuevoEstatus = "Activo" Then
                _nuevoEstatus = 1
            ElseIf _nuevoEstatus = "Inactivo" Then
                _nuevoEstatus = 0
            End If
            Close()
        End If
    End Sub

End Class
