''' <summary>
''' Values of the tag-list checks.
''' </summary>
Public Class Enumerados

    ''' <summary>
    ''' Outcome of a tag read against the tag list (DetectadosPRE.EstatusTag: 1 is a valid tag).
    ''' </summary>
    Public Enum EstatusDeTag As Integer
        SinCoincidencia = 0
        Valido = 1
    End Enum

    ''' <summary>
    ''' Alarm catalogue entry (Alarma.AlarmaID) of a tag-list failure.
    ''' </summary>
    Public Enum TipoAlarma As Integer
        [Error] = 1
    End Enum

End Class
