Namespace Entidades

    ''' <summary>
    ''' The customer display (a Dispositivo row) and the last message sent to it.
    ''' </summary>
    Public Class Display
        Public Property DispositivoID As Integer
        Public Property Dispositivo As String
        Public Property SubMarca As String
        Public Property Marca As String
        Public Property Activo As Boolean
        Public Property IPInterna As String
        Public Property IPExterna As String
        Public Property TCP As String
        Public Property FTP As String
        Public Property SerialSuperior As String
        ''' <summary>
        ''' Number of the COM port; Nothing or 0 when the display has no serial port.
        ''' </summary>
        Public Property SerialInferior As String
        Public Property Velocidad As Integer
        Public Property InferiorActivo As Boolean
        Public Property SuperiorActivo As Boolean
        Public Property EnviandoMensaje As Boolean
        ''' <summary>
        ''' Last text sent, so the same message is not sent twice in a row.
        ''' </summary>
        Public Property UltimoMensaje As String
    End Class

End Namespace
