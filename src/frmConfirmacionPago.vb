''' <summary>
''' Asks the collector to confirm a cash payment. The caller writes the amount to charge
''' (lblCobrar), the note received (lblPagar) and the change (lblCambio) before showing it, and
''' reads _aceptar afterwards; any way out but Aceptar leaves it False.
''' </summary>
Public Class frmConfirmacionPago

    Public _aceptar As Boolean = False

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        _aceptar = True
        Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _aceptar = False
        Close()
    End Sub

End Class
