''' <summary>
''' Shows the XML exchanged with the bank terminal. The caller writes it into TxtXML before each
''' ShowDialog; the same instance is shown again for the next message.
''' </summary>
Public Class frmXML

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub

End Class
