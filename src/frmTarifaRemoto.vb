''' <summary>
''' Loads up to txtTope rows of the tarifa table from the remote source, newest fechainicio first,
''' into dgvAforo and reports the row count.
''' </summary>
Public Class frmTarifaRemoto

    Private Sub frmTarifaRemoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblFilasEncontradas.Text = 0
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Dim tope As Integer
        ' Blank, non-numeric or negative limits are rejected before the query is built, so only a
        ' parsed Integer reaches the SQL text.
        If Not Integer.TryParse(txtTope.Text.Trim(), tope) OrElse tope < 0 Then
            lblFilasEncontradas.Text = 0
            MessageBox.Show("Filas no encontradas", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim sql As String = "select * from tarifa order by fechainicio DESC LIMIT " & tope.ToString()
        Dim dt As New DataSet
        lblFilasEncontradas.Text = 0
        dt = frmCarril.ObtenerFuenteDeDatosRemoto(sql)
        ' A Nothing result counts as no rows, and the grid keeps its earlier contents.
        If dt Is Nothing Then
            MessageBox.Show("Filas no encontradas", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Only the first table of the returned DataSet is shown and counted.
        dgvAforo.DataSource = dt.Tables(0)
        lblFilasEncontradas.Text = "Filas encontradas: " & dt.Tables(0).Rows.Count

    End Sub

End Class
