Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' TCP link to a lane device reached over the network (printer, relay board, antenna, caption
''' inserter ...). Text goes both ways one byte per character (ISO-8859-1), so control characters
''' such as ESC reach the device as they are. What the device sends is raised as DatosRecibidos
''' from a background thread, one event per piece received; ConexionTerminada is raised when the
''' device closes the connection.
''' </summary>
Public Class Cliente

    Private Shared ReadOnly Codificacion As Encoding = Encoding.GetEncoding(28591)
    ''' <summary>
    ''' Milliseconds a connection attempt may take.
    ''' </summary>
    Private Const TiempoConexion As Integer = 5000

    Private _cliente As TcpClient
    Private _flujo As NetworkStream
    Private _cerrando As Boolean
    Private _idEstatus As Integer
    Private _textoEstatus As String = String.Empty

    Public Event DatosRecibidos(datos As String)
    Public Event ConexionTerminada()

    Public Property IPDelHost As String = String.Empty
    Public Property PuertoDelHost As String = String.Empty

    ''' <summary>
    ''' 1 when connected; 0 before any attempt and after Desconectar; -1 when the last attempt failed.
    ''' </summary>
    Public ReadOnly Property _estatusID As Integer
        Get
            Return _idEstatus
        End Get
    End Property
    ''' <summary>
    ''' State of the link in words.
    ''' </summary>
    Public ReadOnly Property _estatus As String
        Get
            Return _textoEstatus
        End Get
    End Property
    ''' <summary>
    ''' Why the last connection attempt failed; "" when it succeeded.
    ''' </summary>
    Public ReadOnly Property ExcepcionConexion As String = String.Empty
    ''' <summary>
    ''' True when the last EnviarDatos could not send.
    ''' </summary>
    Public ReadOnly Property TieneFalla As Boolean

    ''' <summary>
    ''' Connects to IPDelHost:PuertoDelHost; nombre names the device in the status texts. The outcome
    ''' is in _estatusID, _estatus and ExcepcionConexion; nothing is thrown.
    ''' </summary>
    Public Sub Conectar(nombre As String)
        Desconectar()
        Dim cliente As New TcpClient()
        Try
            Dim intento As IAsyncResult = cliente.BeginConnect(IPDelHost.Trim(), CInt(PuertoDelHost), Nothing, Nothing)
            If Not intento.AsyncWaitHandle.WaitOne(TiempoConexion) Then
                Throw New TimeoutException("Sin respuesta de " & IPDelHost & ":" & PuertoDelHost & ".")
            End If
            cliente.EndConnect(intento)
            _cliente = cliente
            _flujo = cliente.GetStream()
            _cerrando = False
            _idEstatus = 1
            _textoEstatus = nombre & " conectado a " & IPDelHost & ":" & PuertoDelHost
            _ExcepcionConexion = String.Empty
            _TieneFalla = False
            Dim lector As New Thread(AddressOf Escuchar) With {.IsBackground = True, .Name = "Cliente " & nombre}
            lector.Start(_flujo)
        Catch ex As Exception
            cliente.Close()
            _idEstatus = -1
            _textoEstatus = nombre & " no conectado a " & IPDelHost & ":" & PuertoDelHost & ". " & ex.Message
            _ExcepcionConexion = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Connects to the telepeaje antenna at IPDelHost:PuertoDelHost.
    ''' </summary>
    Public Sub ConectarTelepeaje()
        Conectar("TELEPEAJE")
    End Sub

    ''' <summary>
    ''' Sends the text; TieneFalla tells whether it could not.
    ''' </summary>
    Public Sub EnviarDatos(datos As String)
        Try
            If _flujo Is Nothing Then Throw New InvalidOperationException("Sin conexión.")
            Dim bytes As Byte() = Codificacion.GetBytes(If(datos, String.Empty))
            _flujo.Write(bytes, 0, bytes.Length)
            _TieneFalla = False
        Catch ex As Exception
            _TieneFalla = True
            _textoEstatus = "Falla al enviar: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Closes the connection, without raising ConexionTerminada.
    ''' </summary>
    Public Sub Desconectar()
        _cerrando = True
        If _cliente IsNot Nothing Then _cliente.Close()
        _cliente = Nothing
        _flujo = Nothing
        _idEstatus = 0
        _textoEstatus = "Desconectado"
    End Sub

    Private Sub Escuchar(estado As Object)
        Dim flujo As NetworkStream = CType(estado, NetworkStream)
        Dim bufer(4095) As Byte
        Try
            Do
                Dim leidos As Integer = flujo.Read(bufer, 0, bufer.Length)
                If leidos <= 0 Then Exit Do
                RaiseEvent DatosRecibidos(Codificacion.GetString(bufer, 0, leidos))
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        End Try
        ' A connection replaced or closed by this object ends quietly; one the device ends is reported.
        If flujo Is _flujo AndAlso Not _cerrando Then
            _idEstatus = 0
            _textoEstatus = "Conexión terminada por el dispositivo"
            RaiseEvent ConexionTerminada()
        End If
    End Sub

End Class
