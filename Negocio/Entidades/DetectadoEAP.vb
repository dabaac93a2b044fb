Namespace Entidades

    ''' <summary>
    ''' A vehicle class read by the detector after the booth (EAP), with the tariff that applies to
    ''' it and the lane/shift it was read in.
    ''' </summary>
    Public Class DetectadoEAP
        Public Property CasetaID As Integer
        Public Property TramoID As Integer
        Public Property CarrilID As Integer
        Public Property Cuerpo As String
        Public Property TurnoID As Integer
        Public Property FechaOperacion As Date
        Public Property FechaTurno As Date
        Public Property HoraEvento As String
        Public Property Secuencial As Integer
        Public Property Folio As Integer
        Public Property PagoID As String
        Public Property VehiculoID_EAP As String
        Public Property TipoVehiculo_EAP As String
        Public Property Importe_EAP As Decimal
        Public Property TipoEje_EAP As String
        Public Property CantidadEje_EAP As Integer
        Public Property TarifaEE_EAP As Decimal
        Public Property ImporteEE_EAP As Decimal
        ''' <summary>
        ''' Detection time as text, "yyyy-MM-dd HH:mm:ss".
        ''' </summary>
        Public Property FechaDeteccionEAP As String
        ''' <summary>
        ''' Detection time, used to tell whether the reading is still recent.
        ''' </summary>
        Public Property Fecha As Date
    End Class

End Namespace
