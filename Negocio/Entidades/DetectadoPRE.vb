Namespace Entidades

    ''' <summary>
    ''' A vehicle detected before payment (DetectadosPRE table): the class the detector gave (ECT),
    ''' the class the toll collector marked (CR) and the tag read with it.
    ''' </summary>
    Public Class DetectadoPRE
        Public Property DetectadosPREID As Long
        Public Property VehiculoID_ECT As String
        Public Property TipoVehiculo_ECT As String
        Public Property Importe_ECT As Decimal
        Public Property TarifaEE_ECT As Decimal
        Public Property TipoEje_ECT As String
        Public Property CantidadEje_ECT As Integer
        Public Property ImporteEE_ECT As Decimal
        Public Property VehiculoID_CR As String
        Public Property TipoVehiculo_CR As String
        Public Property Importe_CR As Decimal
        Public Property TarifaEE_CR As Decimal
        Public Property TipoEje_CR As String
        Public Property CantidadEje_CR As Integer
        Public Property ImporteEE_CR As Decimal
        Public Property FechaDeteccionECT As Date
        Public Property FechaMarcacionCR As Date
        Public Property Procesado As Boolean
        Public Property TagID As String
        Public Property EstatusTag As Boolean
        Public Property DescripcionTag As String
        Public Property SaldoTag As Decimal
    End Class

End Namespace
