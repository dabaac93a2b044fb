''' <summary>
''' Lets the user pick a sanction type with one of several buttons and exposes the result through
''' two public fields that remain readable after the form closes. Each choice button passes its own
''' caption to one shared routine, which stores it, clears the cancel flag and closes. Cancelling
''' instead sets the flag and empties the stored type.
''' </summary>
Public Class frmTipoSancion
    ''' <summary>
    ''' Starts False, so closing the form by any path other than the cancel button leaves it
    ''' reporting no cancellation.
    ''' </summary>
    Public _cancelar As Boolean = False
    Public _tipoSancion As String = ""

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _cancelar = True
        _tipoSancion = ""
        Close()
    End Sub


    ''' <summary>
    ''' The stored value is the clicked button's Text, so editing a caption changes the sanction
    ''' type handed back.
    ''' </summary>
    Private Sub ObtenerTipoSancion(tipo As String)
        Try
            _cancelar = False
            _tipoSancion = tipo
            Close()
        Catch ex As Exception

        End Try

    End Sub


    Private Sub btnVehiculoNoRegistrado_Click(sender As Object, e As EventArgs) Handles btnVehiculoNoRegistrado.Click
        ObtenerTipoSancion(btnVehiculoNoRegistrado.Text)
    End Sub

    Private Sub btnResidenteNoRegistrado_Click(sender As Object, e As EventArgs) Handles btnResidenteNoRegistrado.Click
        ObtenerTipoSancion(btnResidenteNoRegistrado.Text)
    End Sub

    Private Sub btnTagPrestado_Click(sender As Object, e As EventArgs) Handles btnTagPrestado.Click
        ObtenerTipoSancion(btnTagPrestado.Text)
    End Sub

    Private Sub btnCruceFrecuente_Click(sender As Object, e As EventArgs) Handles btnCruceFrecuente.Click
        ObtenerTipoSancion(btnCruceFrecuente.Text)
    End Sub

    Private Sub btnReclamoCR_Click(sender As Object, e As EventArgs) Handles btnReclamoCR.Click
        ObtenerTipoSancion(btnReclamoCR.Text)
    End Sub

    Private Sub btnELudido_Click(sender As Object, e As EventArgs) Handles btnELudido.Click
        ObtenerTipoSancion(btnELudido.Text)
    End Sub
End Class
