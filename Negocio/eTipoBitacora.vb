''' <summary>
''' Movement of the lane's log (Bitacora.MovimientoID).
''' </summary>
Public Enum eTipoBitacora As Integer
    ''' <summary>
    ''' A failed cash operation; the same movement frmCarril logs its failed withdrawals under.
    ''' </summary>
    [Error] = 21
End Enum
