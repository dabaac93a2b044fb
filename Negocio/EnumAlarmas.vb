''' <summary>
''' Alarm catalogue entries (Alarma.AlarmaID) for failures while handling a crossing.
''' </summary>
Public Enum EnumAlarmas As Integer
    ''' <summary>
    ''' A failure writing or reclassifying a crossing: the catalogue's ERROR.
    ''' </summary>
    DetalleEX = 1
End Enum
