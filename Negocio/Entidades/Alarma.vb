Namespace Entidades

    ''' <summary>
    ''' One row of the Alarma catalogue: the alarm, its type and its text.
    ''' </summary>
    Public Class Alarma
        Public Property AlarmaID As Integer
        Public Property TipoID As Integer
        Public Property Descripcion As String
    End Class

End Namespace
