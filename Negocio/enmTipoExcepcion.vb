''' <summary>
''' How long a notice stays up (the espera of frmCarril.MostrarExcepcion, in seconds).
''' </summary>
Public Enum enmTipoExcepcion As Byte
    ''' <summary>
    ''' Stays until the operator presses the button.
    ''' </summary>
    Critico = 0
End Enum
