''' <summary>
''' Bill count for the cut: the collector enters how many notes of each denomination there are and
''' the total is shown. It records nothing.
''' </summary>
Public Class frmBillete

    Private Sub Cantidad_ValueChanged(sender As Object, e As EventArgs) Handles nud20.ValueChanged, nud50.ValueChanged, nud100.ValueChanged, nud200.ValueChanged, nud500.ValueChanged, nud1000.ValueChanged
        Dim total As Decimal = nud20.Value * 20D + nud50.Value * 50D + nud100.Value * 100D +
            nud200.Value * 200D + nud500.Value * 500D + nud1000.Value * 1000D
        lblTotal.Text = total.ToString("N2")
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub

End Class
