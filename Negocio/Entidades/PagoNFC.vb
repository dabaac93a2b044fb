Namespace Entidades

    ''' <summary>
    ''' The NFC card reader(s) of the lane (a Dispositivo row): an upper and a lower reader, each on
    ''' its own serial port.
    ''' </summary>
    Public Class PagoNFC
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
        Public Property SerialInferior As String
        Public Property Velocidad As Integer
        Public Property Catalogo As String
        Public Property ClaveID As String
        Public Property Password As String
        Public Property InferiorActivo As Boolean
        Public Property SuperiorActivo As Boolean
    End Class

End Namespace
