Public Class frmDetalleAlarmaRemoto
    Private Sub frmDetalleAlarmaRemoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblFilasEncontradas.Text = ""
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Dim tope As Integer = 0
        ' If the text is not a valid integer, TryParse leaves tope at 0, so the query asks for
        ' LIMIT 0 and returns no rows.
        Integer.TryParse(txtTope.Text.Trim(), tope)
        ' Sorts by the first column descending, so the top rows are those with the highest
        ' first-column values.
        Dim sql As String = "select * from detallealarma order by 1 DESC LIMIT " & tope.ToString()
        Dim ds As New DataSet
        lblFilasEncontradas.Text = 0


        ds = frmCarril.ObtenerFuenteDeDatosRemoto(sql)

        ' Only a Nothing result shows the message; an empty table is still bound and reports
        ' "Filas encontradas: 0".
        If ds Is Nothing Then
            MessageBox.Show("Filas no encontradas", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            dgvAforo.DataSource = ds.Tables(0)
            lblFilasEncontradas.Text = "Filas encontradas: " & ds.Tables(0).Rows.Count
        End If

    End Sub

End Class
