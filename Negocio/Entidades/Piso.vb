Namespace Entidades

    ''' <summary>
    ''' The floor loop/axle detector of the lane (a Dispositivo row).
    ''' </summary>
    Public Class Piso
        Public Property Marca As String
        Public Property Activo As Boolean
        Public Property SerialSuperior As String
        Public Property SerialInferior As String
        Public Property Velocidad As Integer
    End Class

End Namespace
