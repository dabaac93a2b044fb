Namespace Entidades

    ''' <summary>
    ''' The data of the ticket being printed. Its values are put into the ticket template (the
    ''' "|Campo" marks), so most are kept as the text that is printed; Folio and Secuencial are
    ''' blank on fund and withdrawal tickets.
    ''' </summary>
    Public Class Tickets
        Public Property Folio As String
        Public Property Secuencial As String
        Public Property Fecha As String
        Public Property Hora As String
        Public Property Importe As Decimal
        Public Property SubTotal As String
        Public Property Iva As String
        Public Property ImporteSinIva As Decimal
        Public Property CarrilID As Integer
        Public Property CarrilNacional As String
        Public Property Cuerpo As String
        Public Property PagoID As String
        Public Property VehiculoID_CR As String
        Public Property VehiculoID_ECT As String
        Public Property VehiculoID_EAP As String
        Public Property VehiculoSCT As String
        Public Property DescVehiculo As String
        Public Property DescripcionFIO As String
        Public Property Placas As String
        Public Property Tarjeta As String
        Public Property TipoTarjeta As String
        Public Property Residente As String
        Public Property NumeroAutorizacion As String
        Public Property SaldoAnterior As String
        Public Property SaldoNuevo As String
        Public Property FirmaElectronica As String
        Public Property CodigoBarras As String
        Public Property CodigoSeguridad As String
        Public Property Obervaciones As String
        Public Property Entronque As String
        Public Property TramoIDOrigen As Integer
        Public Property TramoOrigen As String
        Public Property CRAbreviado As String
        Public Property CRInicial As String
        ''' <summary>
        ''' Whether this payment type opens the barrier (Tickets.AbreBarrera).
        ''' </summary>
        Public Property AbreBarrera As Boolean
    End Class

End Namespace
