Imports System.Windows.Forms

Namespace Entidades

    ''' <summary>
    ''' The vehicle being charged: its class as given by the detector before the booth (ECT), by
    ''' the toll collector (CR) and by the detector after the booth (EAP), each with its toll, axle
    ''' type and extra-axle charge, plus the payment, card, tag and plate data of the passage. A
    ''' value: the lane's charge copies it into its own record field by field, clearing that record
    ''' first, also when handed that same record.
    ''' </summary>
    Public Structure ClaseVehicular
        Public Property VehiculoID_ECT As String
        Public Property TipoVehiculo_ECT As String
        Public Property Importe_ECT As Decimal
        Public Property TipoEje_ECT As String
        Public Property CantidadEje_ECT As Integer
        Public Property TarifaEE_ECT As Decimal
        Public Property ImporteEE_ECT As Decimal

        Public Property VehiculoID_CR As String
        ''' <summary>
        ''' Class code as listed in the tariff catalogue for the CR class.
        ''' </summary>
        Public Property VehiculoID_CR_Catalogo As String
        Public Property TipoVehiculo_CR As String
        Public Property Importe_CR As Decimal
        Public Property TipoEje_CR As String
        Public Property CantidadEje_CR As Integer
        Public Property TarifaEE_CR As Decimal
        Public Property ImporteEE_CR As Decimal

        Public Property VehiculoID_EAP As String
        Public Property TipoVehiculo_EAP As String
        Public Property Importe_EAP As Decimal
        Public Property TipoEje_EAP As String
        Public Property CantidadEje_EAP As Integer
        Public Property TarifaEE_EAP As Decimal
        Public Property ImporteEE_EAP As Decimal

        Public Property DescripcionVehiculo As String
        Public Property DetectadosPREID As Long
        Public Property FechaDeteccionECT As Date
        Public Property FechaMarcacionCR As Date
        Public Property PagoID As String
        Public Property ExcentoID As Integer
        Public Property SubTotal As Decimal
        Public Property IVA As Decimal
        Public Property FirmaElectronica As String

        Public Property TramoIDOrigen As Integer
        Public Property TramoOrigen As String

        Public Property NumeroTarjeta As String
        Public Property TipoTarjeta As String
        Public Property NombreResidente As String
        Public Property autorizacionTarjeta As String
        Public Property importeTarjeta As Decimal

        Public Property TagID As String
        Public Property EstatusTag As Boolean
        Public Property DescripcionTag As String
        Public Property SaldoTag As Decimal

        ''' <summary>
        ''' The tag reading (a row of the lane's tag table) the passage is charged to.
        ''' </summary>
        Public Property filaTLP As DataRow
        Public Property operadorTLP As String
        Public Property tipoTLP As String
        Public Property categoriaTLP As String
        Public Property estatusTLP As Boolean

        Public Property Placa As String
        Public Property PictureFoto As PictureBox
        Public Property TomoFoto As Boolean
        ''' <summary>
        ''' Name of the passage picture saved with the traffic record; no picture gives "".
        ''' </summary>
        Public Property NuevaImagen As String
            Get
                Return If(_nuevaImagen, String.Empty)
            End Get
            Set(value As String)
                _nuevaImagen = value
            End Set
        End Property
        Private _nuevaImagen As String
    End Structure

End Namespace
