''' <summary>
''' Shows what the resident padrón holds for one tag (holder, tag type, plate, vehicle, remaining
''' crossings, status ...), as the tag consultation query returned it. It only shows.
''' </summary>
Public Class frmConsultaTag

    Private _datosTag As DataSet

    Public Sub New(ByVal datosTag As DataSet)
        InitializeComponent()
        _datosTag = datosTag
    End Sub

    Private Sub frmConsultaTag_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgvTag.DataSource = _datosTag.Tables(0)
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub

End Class
