Namespace Entidades

    ''' <summary>
    ''' The electronic-signature device configured for the lane: its brand and whether it is active.
    ''' </summary>
    Public Class MarcaFirma
        Public Property Marca As String
        Public Property Activo As Boolean
    End Class

End Namespace
