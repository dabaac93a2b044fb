''' <summary>
''' Remote action the lane has pending for frmConfirmar (frmCarril._tipoAccionRemoto); the values
''' are the remote action numbers of the plaza (see EnumTipoAccion).
''' </summary>
Public Enum EnAccion As Integer
    NADA = 0
    ''' <summary>
    ''' The plaza lifts a suspension (remote action 12, DesBloquearCarril).
    ''' </summary>
    DESBLOQUEAR_COMIDA = 12
End Enum
