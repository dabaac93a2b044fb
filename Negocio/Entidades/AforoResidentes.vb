Namespace Entidades

    ''' <summary>
    ''' One passage of a resident card, as the lane writes it to the AforoResidente table.
    ''' </summary>
    Public Class AforoResidentes
        Public Property CasetaID As Integer
        Public Property FechaOperacion As Date
        Public Property CarrilID As Integer
        Public Property Cuerpo As String
        Public Property Secuencial As Integer
        Public Property NumeroTarjeta As String
        Public Property TipoTarjeta As String
        ''' <summary>
        ''' When the toll collector marked the vehicle; written with date and time.
        ''' </summary>
        Public Property FechaMarcacionCR As Date
    End Class

End Namespace
