Namespace Entidades

    ''' <summary>
    ''' The lane's relay board (a Dispositivo row). The relay numbers name which output drives the
    ''' barriers, traffic lights and canopy signs; the command strings are what the board expects
    ''' before, and to switch, a relay.
    ''' </summary>
    Public Class Tarjeta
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
        Public Property BarreraPosAbre As String
        Public Property BarreraPre As String
        Public Property BarreraPosCierra As String
        Public Property SemaforoAlto As String
        Public Property SemaforoSigue As String
        Public Property MarquesinaCR As String
        Public Property MarquesinaIAV As String
        Public Property MarquesinaOperacion As String
        ''' <summary>
        ''' Milliseconds a relay is held.
        ''' </summary>
        Public Property Retardo As Integer
        Public Property comandoPrefijo As String
        Public Property comandoAbre As String
        Public Property comandoCierre As String
        Public Property SonidoAlarma As String
        ''' <summary>
        ''' True once the board's row has been loaded and its connection opened.
        ''' </summary>
        Public Property Abierto As Boolean
        ''' <summary>
        ''' True when the board is driven over the network instead of a serial port.
        ''' </summary>
        Public Property porIP As Boolean
    End Class

End Namespace
