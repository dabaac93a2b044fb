Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' UDP for the lane: UDP_Listen receives the plaza's datagrams on a port and raises each as
''' DataArrival from a background thread; UDP_Send sends one datagram; AbrirPto fixes a destination
''' (a caption inserter) that EnviaUDP then sends to, until CerrarPto. Text travels one byte per
''' character (ISO-8859-1).
''' </summary>
Public Class UDPSrvCli

    Private Shared ReadOnly Codificacion As Encoding = Encoding.GetEncoding(28591)

    Private _escucha As UdpClient
    Private _envio As UdpClient

    Public Event DataArrival(valor As String)

    ''' <summary>
    ''' Starts receiving on the port, on every local address.
    ''' </summary>
    Public Sub UDP_Listen(puerto As Integer)
        Dim escucha As New UdpClient(New IPEndPoint(IPAddress.Any, puerto))
        _escucha = escucha
        Dim hilo As New Thread(AddressOf Escuchar) With {.IsBackground = True, .Name = "UDP " & puerto}
        hilo.Start(escucha)
    End Sub

    Public Sub UDP_Send(ip As String, puerto As Integer, mensaje As String)
        Using cliente As New UdpClient()
            Dim bytes As Byte() = Codificacion.GetBytes(If(mensaje, String.Empty))
            cliente.Send(bytes, bytes.Length, ip, puerto)
        End Using
    End Sub

    ''' <summary>
    ''' Fixes the destination of EnviaUDP.
    ''' </summary>
    Public Sub AbrirPto(ip As String, puerto As Integer)
        If _envio IsNot Nothing Then _envio.Close()
        _envio = New UdpClient()
        _envio.Connect(ip, puerto)
    End Sub

    Public Sub EnviaUDP(mensaje As String)
        If _envio Is Nothing Then Throw New InvalidOperationException("Puerto UDP no abierto.")
        Dim bytes As Byte() = Codificacion.GetBytes(If(mensaje, String.Empty))
        _envio.Send(bytes, bytes.Length)
    End Sub

    ''' <summary>
    ''' Closes this object's ports: the destination of EnviaUDP and the listening port.
    ''' </summary>
    Public Sub CerrarPto()
        If _envio IsNot Nothing Then _envio.Close()
        _envio = Nothing
        If _escucha IsNot Nothing Then _escucha.Close()
        _escucha = Nothing
    End Sub

    Private Sub Escuchar(estado As Object)
        Dim escucha As UdpClient = CType(estado, UdpClient)
        Try
            Do
                Dim origen As IPEndPoint = Nothing
                Dim bytes As Byte() = escucha.Receive(origen)
                RaiseEvent DataArrival(Codificacion.GetString(bytes))
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

End Class
