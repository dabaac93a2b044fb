Namespace Entidades

    ''' <summary>
    ''' The lane console (a Dispositivo row): a serial device that, like the relay board, drives
    ''' barriers and lights with relay numbers and command strings.
    ''' </summary>
    Public Class Consola
        Public Property DispositivoID As Short
        Public Property Dispositivo As String
        Public Property SubMarca As String
        Public Property Marca As String
        Public Property Activo As Boolean
        Public Property IPInterna As String
        Public Property IPExterna As String
        Public Property TCP As String
        Public Property FTP As String
        Public Property SerialInferior As String
        Public Property SerialSuperior As String
        Public Property Velocidad As Integer
        Public Property Catalogo As String
        Public Property ClaveID As String
        Public Property Password As String
        Public Property InferiorActivo As Boolean
        Public Property SuperiorActivo As Boolean
        Public Property UltPlacaLeida As String
        Public Property ImagenDefaut As String
        Public Property BarreraPosAbre As String
        Public Property BarreraPre As String
        Public Property BarreraPosCierra As String
        Public Property SemaforoAlto As String
        Public Property SemaforoSigue As String
        Public Property MarquesinaCR As String
        Public Property MarquesinaIAV As String
        Public Property MarquesinaOperacion As String
        ''' <summary>
        ''' Milliseconds used as the traffic-light timer interval.
        ''' </summary>
        Public Property Retardo As Integer
        Public Property comandoPrefijo As String
        Public Property comandoAbre As String
        Public Property comandoCierre As String
        ''' <summary>
        ''' Nothing until the console's row has been loaded; then True.
        ''' </summary>
        Public Property Abierto As Boolean?
        Public Property porIP As Boolean
    End Class

End Namespace
