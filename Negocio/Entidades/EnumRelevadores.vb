Namespace Entidades

    ''' <summary>
    ''' The relays of the lane's relay board. The lane only declares a field of this type; the
    ''' relay numbers themselves come from the Dispositivo rows (see <see cref="Tarjeta"/>).
    ''' </summary>
    Public Class EnumRelevadores
    End Class

End Namespace
