Namespace Entidades

    ''' <summary>
    ''' The tag (RFID) antenna reader of the lane (a Dispositivo row), on a serial port or over TCP.
    ''' </summary>
    Public Class PagoRFID
        Public Property DispositivoID As Integer
        Public Property Dispositivo As String
        Public Property SubMarca As String
        Public Property Marca As String
        Public Property Activo As Boolean
        Public Property IPInterna As String
        Public Property IPExterna As String
        Public Property TCP As String
        Public Property SerialSuperior As String
        Public Property SerialInferior As String
        Public Property Velocidad As Integer
        Public Property Catalogo As String
        Public Property ClaveID As String
        Public Property Password As String
        Public Property InferiorActivo As Boolean
    End Class

End Namespace
