Imports Peaje

Public Class EstatusTests

    <Fact>
    Public Sub GuardarEntregaUnoAlActivarYNoCierraSinCambio()
        Using frm As New frmEstatus("INACTIVO")
            frm.Show()
            ' On a form opened as INACTIVO, index 1 keeps the same status, so Guardar only shows
            ' the notice and leaves the form open.
            frm.cboActivo.SelectedIndex = 1
            frm.btnGuardar.PerformClick()
            Assert.Equal("No cambio el estatus. Conserva el mismo estatus.", frm.lblmsj.Text)
            Assert.True(frm.Visible)

            frm.cboActivo.SelectedIndex = 0
            frm.btnGuardar.PerformClick()
            ' Index 0 is the active choice, and saving it stores "1" as the new status.
            Assert.Equal("1", frm._nuevoEstatus)
        End Using
    End Sub

End Class
