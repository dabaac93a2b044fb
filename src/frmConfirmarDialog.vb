''' <summary>
''' Yes/no question. The caller reads _aceptar after it closes; any way out but Aceptar leaves it
''' False.
''' </summary>
Public Class frmConfirmarDialog

    Public _aceptar As Boolean = False

    Public Sub New(ByVal pregunta As String)
        InitializeComponent()
        lblPregunta.Text = pregunta
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        _aceptar = True
        Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _aceptar = False
        Close()
    End Sub

End Class
