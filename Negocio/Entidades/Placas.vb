Namespace Entidades

    ''' <summary>
    ''' The plate camera (a Dispositivo row) and the last plate it read.
    ''' </summary>
    Public Class Placas
        Public Property DispositivoID As Short
        Public Property Dispositivo As String
        Public Property SubMarca As String
        Public Property Marca As String
        Public Property Activo As Boolean
        Public Property IPInterna As String
        Public Property IPExterna As String
        Public Property TCP As String
        ''' <summary>
        ''' Folder the camera drops its pictures in.
        ''' </summary>
        Public Property FTP As String
        Public Property SerialSuperior As String
        Public Property Velocidad As Integer
        Public Property Catalogo As String
        Public Property ClaveID As String
        Public Property Password As String
        Public Property InferiorActivo As Boolean
        Public Property SuperiorActivo As Boolean
        Public Property UltPlacaLeida As String
        ''' <summary>
        ''' Picture shown when the camera gives none.
        ''' </summary>
        Public Property ImagenDefaut As String
    End Class

End Namespace
