Namespace Entidades

    ''' <summary>
    ''' The tag read for the vehicle being charged: its status, balance and the amount due.
    ''' </summary>
    Public Class DetectadosTelepeaje
        Public Property DetectadosPPREID As Integer
        Public Property TagID As String
        Public Property TipoTag As Integer
        Public Property ClaseID As Integer
        ''' <summary>
        ''' Status of the tag (values of Enumerados.EstatusDeTag).
        ''' </summary>
        Public Property EstatusTag As Integer
        Public Property DescripcionTag As String
        Public Property SaldoTag As Decimal
        ''' <summary>
        ''' Amount due for the detected class (toll plus extra axles).
        ''' </summary>
        Public Property ImporteCR As Decimal
        Public Property Actualiza As Integer
    End Class

End Namespace
