Namespace Entidades

    ''' <summary>
    ''' The tag read for the vehicle being charged: its status, balance and the amount due.
    ''' </summary>
    Public Class DetectadosTelepeaje
        Public Property DetectadosPPREID As Integer
        Public Property TagID As String
        ''' <summary>
        ''' Type and class of the tag in the toll list, as its reading row holds them (DBNull when the
        ''' tag was not looked up, as for a tag already assigned to another crossing).
        ''' </summary>
        Public Property TipoTag As Object
        Public Property ClaseID As Object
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
