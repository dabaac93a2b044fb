''' <summary>
''' The lane's way of operating (ModoOperacion.OperacionID).
''' </summary>
Public Enum eTipoOperacion As Integer
    ''' <summary>
    ''' Normal operation.
    ''' </summary>
    Ingresar = 1
    ''' <summary>
    ''' Unattended, tag-only operation.
    ''' </summary>
    Monitoreo = 4
End Enum
