Namespace Entidades

    ''' <summary>
    ''' A pending request from the plaza server for this lane (solicitud table): shift cut,
    ''' withdrawal or a message, and whether it has been attended.
    ''' </summary>
    Public Class Solicitud
        Public Property SolicitudID As Integer
        Public Property Consecutivo As Integer
        Public Property CarrilID As Integer
        Public Property Cuerpo As String
        Public Property TipoAccionID As Integer
        Public Property Importe As Decimal
        Public Property JefeTurnoID As Integer
        Public Property UsuarioID As Integer
        Public Property Atendido As Boolean
        Public Property FechaSolicitud As Date
        Public Property FechaAtencion As Date
        ''' <summary>
        ''' Text of a message request.
        ''' </summary>
        Public Property Descripcion As String
    End Class

End Namespace
