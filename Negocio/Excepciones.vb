Imports System.Drawing

''' <summary>
''' The notice the lane shows next: callers fill the one shared instance and then open frmAviso,
''' which reads it. Espera is the number of seconds the notice stays before closing itself (0 waits
''' for the button), TxtBoton the button's caption and ColorF the background.
''' </summary>
Public Class Excepciones

    Private Shared ReadOnly _instancia As New Excepciones

    Private Sub New()
    End Sub

    Public Shared Function Instance() As Excepciones
        Return _instancia
    End Function

    Public Property Mensaje As String = String.Empty
    Public Property Espera As Integer
    Public Property TxtBoton As String = String.Empty
    Public Property ColorF As Color = Color.Empty

End Class
