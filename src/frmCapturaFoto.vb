Imports AForge.Video.DirectShow
Imports Negocio.Entidades

''' <summary>
''' Takes the vehicle photo during a payment from the lane's active web camera
''' (Sesion.CamaraActiva, "NA" when there is none). PictureOriginal holds the camera's frame and
''' foto the photo taken. After it closes the caller reads _cancelado and, when it is False, foto.
''' </summary>
Public Class frmCapturaFoto

    Private _sesion As Sesion
    Public _cancelado As Boolean = True

    Public Sub New(ByVal sesion As Sesion)
        InitializeComponent()
        _sesion = sesion
    End Sub

    Private Sub frmCapturaFoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _cancelado = True
        If Not ExisteCamara() Then
            lblEstatus.Text = "No se encontró la cámara: " & _sesion.CamaraActiva
            btnCapturar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' True when a video input device carries the active camera's name.
    ''' </summary>
    Private Function ExisteCamara() As Boolean
        Dim camaras As New FilterInfoCollection(FilterCategory.VideoInputDevice)
        For Each camara As FilterInfo In camaras
            If String.Equals(camara.Name, _sesion.CamaraActiva, StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Keeps a copy of the camera's current frame as the photo. Without a frame nothing is taken.
    ''' </summary>
    Private Sub btnCapturar_Click(sender As Object, e As EventArgs) Handles btnCapturar.Click
        If PictureOriginal.Image Is Nothing Then
            lblEstatus.Text = "La cámara no ha enviado imagen."
            Exit Sub
        End If
        foto.Image = New Bitmap(PictureOriginal.Image)
        _cancelado = False
        Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _cancelado = True
        Close()
    End Sub

End Class
