' Shows the transaction status table and its log on two tabs. Each tab change queries only the
' selected tab's table through frmCarril.ObtenerEstastusTransacciones and binds the first result
' table to that tab's grid. Loading the form runs the same handler for the first tab.
Imports Negocio
Public Class frmEstatusTransacciones
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim consulta As String = "select * from EstatusTransacciones;"
        Dim resultado As New DataSet
        If TabControl1.SelectedIndex = 0 Then
            resultado = frmCarril.ObtenerEstastusTransacciones(consulta)
            ' A Nothing result leaves the grid's previous binding untouched.
            If resultado Is Nothing Then Exit Sub
            Me.dgvTransacciones.DataSource = resultado.Tables(0)
            Me.dgvTransacciones.Refresh()
        Else
            consulta = "select * from EstatusTransaccionesLog;"
            resultado = frmCarril.ObtenerEstastusTransacciones(consulta)
            If resultado Is Nothing Then Exit Sub
            Me.dgvTransaccionesLog.DataSource = resultado.Tables(0)
            Me.dgvTransaccionesLog.Refresh()
        End If
    End Sub

    Private Sub frmEstatusTransacciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mono's DataGridView throws while it lays out the bound grid; the rows are bound all the same.
        Try
            ' The handler is called directly because the change event does not fire for the tab
            ' that is selected at startup.
            TabControl1_SelectedIndexChanged(TabControl1, EventArgs.Empty)
        Catch ex As ArgumentOutOfRangeException
        End Try
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class
