Namespace Entidades

    ''' <summary>
    ''' What the shift-cut form (frmCorte) hands back to the lane: the kind of operation (corte,
    ''' retiro, fondo, arqueo), its amount and how it ended.
    ''' </summary>
    Public Class Corte
        Public Property Operacion As String
        Public Property OperacionID As Integer
        Public Property ModoOperacion As String
        Public Property Pago As String
        Public Property PagoID As String
        Public Property TipoMoneda As String
        Public Property Importe As Decimal
        Public Property Cancelado As Boolean
        Public Property EsRemoto As Boolean
        Public Property MismoCajero As Boolean
        Public Property FondoInicialPendiente As Boolean
    End Class

End Namespace
