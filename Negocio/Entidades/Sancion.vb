Namespace Entidades

    ''' <summary>
    ''' A sanction recorded against a tag holder (Sanciones table), kept in
    ''' <see cref="Sesion.Sancion"/> until the lane saves it.
    ''' </summary>
    Public Class Sancion
        Public Property SancionesID As Integer
        Public Property TagID As String
        Public Property Fecha As Date
        ''' <summary>
        ''' Kind of sanction; Nothing or blank means there is none to save.
        ''' </summary>
        Public Property Observacion As String
    End Class

End Namespace
