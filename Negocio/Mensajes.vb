Imports System.Drawing

''' <summary>
''' The question frmConfirmar asks (suspending the lane) and its answer, on one shared instance.
''' BloqueoRemoto and DesbloquerRemoto say the suspension came from the plaza; MotivoID is the
''' reason the cashier checked (0 none) and Respuesta whether the suspension was confirmed.
''' </summary>
Public Class Mensajes

    Private Shared ReadOnly _instancia As New Mensajes

    Private Sub New()
    End Sub

    Public Shared Function Instance() As Mensajes
        Return _instancia
    End Function

    Public Property Mensaje As String = String.Empty
    Public Property ColorF As Color = Color.Empty
    ''' <summary>
    ''' Picture shown with the question (path of the image file).
    ''' </summary>
    Public Property Imagen As String
    Public Property TxtBoton As String = String.Empty
    ''' <summary>
    ''' Seconds the question stays before closing itself; 0 waits for an answer.
    ''' </summary>
    Public Property Espera As Integer
    Public Property BloqueoRemoto As Boolean
    Public Property DesbloquerRemoto As Boolean
    Public Property MotivoID As Integer
    Public Property Respuesta As Boolean

End Class
