''' <summary>
''' Lane mode kept in Accion.TipoAccionID.
''' </summary>
Public Enum eTipoEventos As Integer
    ''' <summary>
    ''' Maintenance mode (27 is normal operation).
    ''' </summary>
    MantenimientoCarril = 28
End Enum
