''' <summary>
''' Shows a resident vehicle's photo so the collector can compare it with the vehicle and, if they
''' differ, record a sanction. The sanction type is chosen on frmTipoSancion. After it closes the
''' caller reads _cancelar and, when it is False, the chosen type in _tipoSansion.
''' </summary>
Public Class frmVisorFotos

    Public _cancelar As Boolean = True
    Public _tipoSansion As String = String.Empty

    Public Sub New(ByVal foto As Byte())
        InitializeComponent()
        ' An empty or missing photo leaves the picture blank; the collector can still sanction.
        If foto IsNot Nothing AndAlso foto.Length > 0 Then
            Using ms As New IO.MemoryStream(foto)
                Using imagen As Image = Image.FromStream(ms)
                    PictureFoto.Image = New Bitmap(imagen)
                End Using
            End Using
        End If
    End Sub

    Private Sub btnSancionar_Click(sender As Object, e As EventArgs) Handles btnSancionar.Click
        Using frm As New frmTipoSancion
            frm.ShowDialog()
            ' A cancelled choice keeps the photo open.
            If frm._cancelar Then Exit Sub
            _cancelar = False
            _tipoSansion = frm._tipoSancion
        End Using
        Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _cancelar = True
        _tipoSansion = String.Empty
        Close()
    End Sub

End Class
