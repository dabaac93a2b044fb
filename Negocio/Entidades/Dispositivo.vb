Namespace Entidades

    ''' <summary>
    ''' A networked lane device (a Dispositivo row) reached by URL, such as the caption/titling
    ''' device. URLInterna/URLExterna hold the configuration command built for the internal or
    ''' external address, URLJSON the JSON part of it.
    ''' </summary>
    Public Class Dispositivo
        Public Property DispositivoID As Integer
        Public Property Dispositivo As String
        Public Property SubMarca As String
        Public Property Marca As String
        Public Property Activo As Boolean
        Public Property IPInterna As String
        Public Property IPExterna As String
        Public Property TCP As String
        Public Property TCP2 As String
        Public Property FTP As String
        Public Property SerialSuperior As String
        Public Property SerialInferior As String
        Public Property Velocidad As Integer
        Public Property Catalogo As String
        Public Property ClaveID As String
        Public Property Password As String
        Public Property PorIP As Boolean
        Public Property ComandoPrefijo As String
        Public Property URLInterna As String
        Public Property URLExterna As String
        Public Property URLJSON As String
    End Class

End Namespace
