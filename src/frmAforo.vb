''' <summary>
''' Form that fetches the newest rows of the aforo table from the remote source via frmCarril,
''' limited to a count typed by the user, and shows them in a grid with the number of rows found.
''' </summary>
Public Class frmAforo

    Private Sub frmAforo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.lblFilasEncontradas.Text = 0

    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Dim Tope As Integer = 0
        ' If the text is not a valid integer, TryParse leaves Tope at 0, so the query becomes
        ' LIMIT 0; typing 20 gives the 20 rows with the highest first column, since order by 1
        ' sorts on that column.
        Integer.TryParse(txtTope.Text, Tope)
        Dim ConsultaAforo As String = "select * from aforo order by 1 DESC LIMIT " + Tope.ToString()

        Dim MiDataSet As New DataSet()
        ' The counter is reset before querying, so after a Nothing result it reads 0 while the
        ' grid keeps its previous rows.
        lblFilasEncontradas.text = 0

        MiDataSet = frmCarril.ObtenerFuenteDeDatosRemoto(ConsultaAforo)
        If MiDataSet Is Nothing Then
            MessageBox.Show("Filas no encontradas", "Aviso", MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
        Else

            Me.dgvAforo.DataSource = MiDataSet.Tables(0)

            Me.lblFilasEncontradas.Text = "Filas encontradas: " + MiDataSet.Tables(0).Rows.Count.ToString()
        End If

    End Sub
End Class
