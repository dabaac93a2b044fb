''' <summary>
''' Fetches the latest operation rows from the remote source, up to a typed limit, and shows them in
''' a grid with a row count.
''' </summary>
Public Class frmOperacionRemoto
    Private Sub frmOperacionRemoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblFilasEncontradas.Text = ""
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click

        Dim tope As Integer
        ' If the text is not a valid integer, tope stays 0, so the query asks for LIMIT 0.
        Integer.TryParse(txtTope.Text, tope)
        ' Ordering by the first column descending returns its highest values first.
        Dim sentenciaSql As String = "select * from operacion order by 1 DESC LIMIT " & tope
        Dim ds As DataSet = New DataSet()

        ' The label stays 0 when the fetch returns Nothing.
        lblFilasEncontradas.Text = 0

        ds = frmCarril.ObtenerFuenteDeDatosRemoto(sentenciaSql)
        If ds Is Nothing Then
            MessageBox.Show("Filas no encontradas", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            dgvAforo.DataSource = ds.Tables(0)
            lblFilasEncontradas.Text = "Filas encontradas: " & ds.Tables(0).Rows.Count
        End If

    End Sub
End Class
