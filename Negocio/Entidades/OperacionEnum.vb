Namespace Entidades

    ''' <summary>
    ''' Operation modes compared with <see cref="Sesion.OperacionID"/> (ModoOperacion.OperacionID).
    ''' In those modes the vehicle class is taken from the payment form. Tag is 4, the lane's
    ''' tag-only mode (the code's "OperacionID 4" paths).
    ''' </summary>
    Public Enum OperacionEnum As Integer
        Tag = 4
        ePass = 5
    End Enum

End Namespace
