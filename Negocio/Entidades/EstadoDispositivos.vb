Namespace Entidades

    ''' <summary>
    ''' Last known state (True = answering) of each lane device, so a change is reported once.
    ''' </summary>
    Public Class EstadoDispositivos
        Public Property Antena As Boolean
        Public Property CamaraAuditoria As Boolean
        Public Property CamaraPlacas As Boolean
        Public Property Display As Boolean
        Public Property Impresora As Boolean
        Public Property Piso As Boolean
        Public Property Servidor As Boolean
        Public Property TarjetaRelevadores As Boolean
    End Class

End Namespace
