Namespace Entidades

    ''' <summary>
    ''' The lane's tag antenna. MarcaAntena names its brand, the key of the pending rows in
    ''' TelepeajeDetalle.
    ''' </summary>
    Public Class Antena
        Public Property MarcaAntena As String
    End Class

End Namespace
