Imports System.Globalization

''' <summary>
''' Date and time picker. After it closes the caller reads _cancelar and, when it is False,
''' _fecha as "yyyy-MM-dd HH:mm:ss", the text the callers' labels hold and CDate reads back.
''' </summary>
Public Class frmFechaHora

    Public _cancelar As Boolean = True
    Public _fecha As String = String.Empty

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        _fecha = dtpFecha.Value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        _cancelar = False
        Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _cancelar = True
        _fecha = String.Empty
        Close()
    End Sub

End Class
