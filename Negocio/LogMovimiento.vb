''' <summary>
''' Movement of the lane's log (Bitacora.MovimientoID).
''' </summary>
Public Enum LogMovimiento As Integer
    ''' <summary>
    ''' Lane closed for a shift cut; the movement the cut's other entries are logged under.
    ''' </summary>
    Cerro_Carril = 13
End Enum
