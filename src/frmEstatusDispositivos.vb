''' <summary>
''' Form whose only coded behavior is closing itself when btnCerrar is clicked.
''' </summary>
Public Class frmEstatusDispositivos
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub
End Class
