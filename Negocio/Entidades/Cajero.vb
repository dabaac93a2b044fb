Namespace Entidades

    ''' <summary>
    ''' The toll collector of the lane. The lane only declares a field of this type; the
    ''' collector's data is kept in <see cref="Sesion"/>.
    ''' </summary>
    Public Class Cajero
    End Class

End Namespace
