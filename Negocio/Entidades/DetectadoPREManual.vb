Namespace Entidades

    ''' <summary>
    ''' A vehicle marked by hand before payment (DetectadosPREManual table). The lane only
    ''' declares a field of this type.
    ''' </summary>
    Public Class DetectadoPREManual
    End Class

End Namespace
