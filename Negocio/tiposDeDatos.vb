''' <summary>
''' Values the lane's telepeaje and alarm code compare with.
''' </summary>
Public Class tiposDeDatos

    ''' <summary>
    ''' Lane mode (Accion.TipoAccionID) in which tag reads are skipped.
    ''' </summary>
    Public Enum Boton As Integer
        ''' <summary>
        ''' Maintenance mode.
        ''' </summary>
        Salto = 28
    End Enum

    ''' <summary>
    ''' Alarm catalogue entry (Alarma.AlarmaID) of a lane failure.
    ''' </summary>
    Public Enum tiposdeAlarmas As Integer
        Alarma = 1
    End Enum

End Class
