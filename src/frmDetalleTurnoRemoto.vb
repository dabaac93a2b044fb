''' <summary>
''' Shows the newest rows of detalleturno from the remote source in a grid, capped by the count the
''' user types, and reports how many rows came back.
''' </summary>
Public Class frmDetalleTurnoRemoto
    Private Sub frmDetalleTurnoRemoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblFilasEncontradas.Text = CStr(0)
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Dim tope As Integer = 0
        ' Input that is not a number leaves tope at 0, so the query asks for LIMIT 0.
        Integer.TryParse(txtTope.Text.Trim(), tope)
        Dim sSQL = "select * from detalleturno order by 1 DESC LIMIT " & tope
        Dim ds As New DataSet
        lblFilasEncontradas.Text = CStr(0)
        ds = frmCarril.ObtenerFuenteDeDatosRemoto(sSQL)
        If ds Is Nothing Then
            MessageBox.Show("Filas no encontradas", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        dgvAforo.DataSource = ds.Tables(0)
        lblFilasEncontradas.Text = "Filas encontradas: " & ds.Tables(0).Rows.Count
    End Sub
End Class
