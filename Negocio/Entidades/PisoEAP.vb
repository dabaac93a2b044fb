Namespace Entidades

    ''' <summary>
    ''' The floor detector after the booth (EAP, a Dispositivo row).
    ''' </summary>
    Public Class PisoEAP
        Public Property Marca As String
        Public Property Activo As Boolean
        Public Property SerialSuperior As String
        Public Property SerialInferior As String
        Public Property Velocidad As Integer
        ''' <summary>
        ''' True once the detector is reached over the network.
        ''' </summary>
        Public Property IP As Boolean
    End Class

End Namespace
