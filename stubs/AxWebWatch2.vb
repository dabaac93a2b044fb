' Stand-in for AxWEBWATCH2Lib.AxWebWatch2, the ActiveX viewer of the lane's IP video cameras with
' caption overlay. There is no ActiveX and no camera here: it is a plain control that keeps the last
' caption it is sent and draws it on a dark background.
Imports System.Drawing
Imports System.Windows.Forms

Namespace AxWEBWATCH2Lib

    Public Class AxWebWatch2
        Inherits Control

        Private _x As Integer
        Private _y As Integer
        Private _tamano As Integer
        Private _color As Color = Color.Yellow

        Public Sub New()
            BackColor = Color.Black
        End Sub

        ''' <summary>
        ''' The last caption sent with GetStrBMP2 ("" clears it).
        ''' </summary>
        Public ReadOnly Property Titulacion As String = ""

        ''' <summary>
        ''' Camera credentials. There is no camera to log in to.
        ''' </summary>
        Public Sub Author(ByVal usuario As String, ByVal password As String)
        End Sub

        ''' <summary>
        ''' Starts the live video from a camera. There is no camera, so nothing plays.
        ''' </summary>
        Public Sub LivePlay(ByVal ip As String, ByVal puerto As Integer, ByVal puerto2 As Integer, ByVal modo As Integer)
        End Sub

        Public Sub LiveStop()
        End Sub

        ''' <summary>
        ''' Sets the caption drawn over the video at (x, y), with a font size and an RGB colour. The
        ''' fourth number's meaning is not known; it is ignored.
        ''' </summary>
        Public Sub GetStrBMP2(ByVal texto As String, ByVal x As Integer, ByVal y As Integer, ByVal tamano As Integer, ByVal estilo As Integer, ByVal rojo As Integer, ByVal verde As Integer, ByVal azul As Integer)
            _Titulacion = texto
            _x = x
            _y = y
            _tamano = tamano
            _color = Color.FromArgb(rojo And 255, verde And 255, azul And 255)
            ' Callers may run on a worker thread, so the repaint is posted to the control's thread.
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Invalidate))
        End Sub

        ''' <summary>
        ''' Saves the current video frame. There is no video, so no picture is saved.
        ''' </summary>
        Public Sub SaveImage(ByVal archivo As String)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Titulacion = "" Then Return
            Using fuente As New Font(Font.FontFamily, Math.Max(_tamano, 1), GraphicsUnit.Pixel), pincel As New SolidBrush(_color)
                e.Graphics.DrawString(Titulacion, fuente, pincel, _x, _y)
            End Using
        End Sub
    End Class

End Namespace
