Namespace Entidades

    ''' <summary>
    ''' Lane direction compared with <see cref="Sesion.SentidoID"/> (Carril.SentidoID); the lane
    ''' treats SentidoID 1 as SALIDA.
    ''' </summary>
    Public Enum SentidoEnum As Integer
        Entrada = 0
        Salida = 1
    End Enum

End Namespace
