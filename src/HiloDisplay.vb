''' <summary>
''' Holds a file path, audio type, delay in seconds and a status text, plus a busy flag.
''' ReproducirAudio and RetardarDisplay both block the calling thread for Retardo seconds with the
''' flag raised, and DetenerAudio only lowers it. Errors go to Estado instead of being thrown.
''' </summary>
Public Class HiloDisplay

    Private _ruta As String
    Private _tipoAudio As String
    Private _retardo As Integer
    Private _estado As String
    Private _esparando As Boolean

    Public Property Ruta() As String
        Get
            Return _ruta
        End Get
        Set(value As String)
            _ruta = value
        End Set
    End Property
    Public Property TipoAudio() As String
        Get
            Return _tipoAudio
        End Get
        Set(value As String)
            _tipoAudio = value
        End Set
    End Property
    Public Property Retardo() As Integer
        Get
            Return _retardo
        End Get
        Set(value As Integer)
            _retardo = value
        End Set
    End Property
    Public Property Esparando() As Boolean
        Get
            Return _esparando
        End Get
        Set(value As Boolean)
            _esparando = value
        End Set
    End Property
    Public Property Estado() As String
        Get
            Return _estado
        End Get
        Set(value As String)
            _estado = value
        End Set
    End Property

    Public Sub ReproducirAudio()
        Try
            _esparando = True
            ' Seconds become milliseconds, so Retardo 3 sleeps 3000 ms. A negative or very large
            ' Retardo makes this line throw, which skips the reset below and leaves Esparando
            ' True.
            Threading.Thread.Sleep(Retardo * 1000)
            _esparando = False
        Catch ex As Exception
            _estado = ex.Message
        End Try
    End Sub
    Public Sub RetardarDisplay()
        Try
            _esparando = True
            Threading.Thread.Sleep(Retardo * 1000)
            _esparando = False

        Catch ex As Exception
            _estado = ex.Message
        End Try
    End Sub

    Public Sub DetenerAudio()
        Try

            ' This does not interrupt a sleep already running, and that call still lowers the flag
            ' itself when it ends.
            _esparando = False

        Catch ex As Exception
            _estado = ex.Message
        End Try
    End Sub
End Class
