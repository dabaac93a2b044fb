''' <summary>
''' Reason for suspending the lane, recorded as an alarm (Alarma.AlarmaID) when one is checked.
''' </summary>
Public Enum Motivos As Integer
    LUGAR_COMIDA = 71
    PERMISO_SANITARIO = 72
    MANTENIMIENTO = 73
    FALLA = 74
End Enum
