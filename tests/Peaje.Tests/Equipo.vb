Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' A lane device at the far end of its TCP link on 127.0.0.1 (the printer, the relay board): keeps
''' every byte the lane sends and sends the device's own signals. Activar is the Dispositivo row
''' that points the lane at it; Desactivar puts the row back.
''' </summary>
Friend NotInheritable Class Equipo
    Implements IDisposable

    ''' <summary>The printer's cut command (ESC i), which ends every ticket the lane prints.</summary>
    Public Const Corte As String = ChrW(27) & "i"

    Private ReadOnly _escucha As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly _recibido As New StringBuilder
    Private _cliente As TcpClient
    Public ReadOnly Activar As String
    Public ReadOnly Desactivar As String

    ''' <param name="ajustes">Further fields of the row while the device is linked.</param>
    ''' <param name="restaurar">The seed's values of those fields.</param>
    Private Sub New(dispositivo As String, marca As String, Optional ajustes As String = "", Optional restaurar As String = "")
        _escucha.Start()
        Activar = "Update Dispositivo Set Activo=1, IP=1, Marca='" & marca & "', IPInterna='127.0.0.1', TCP='" & CType(_escucha.LocalEndpoint, IPEndPoint).Port & "'" & ajustes & " Where Dispositivo='" & dispositivo & "'"
        Desactivar = CStr(Valor("Select Concat('Update Dispositivo Set Activo=0, IP=0, Marca=''', Marca, ''', TCP=''', TCP, '''') From Dispositivo Where Dispositivo='" & dispositivo & "'")) & restaurar & " Where Dispositivo='" & dispositivo & "'"
        Dim hilo As New Thread(AddressOf Atender) With {.IsBackground = True}
        hilo.Start()
    End Sub

    ''' <summary>The relay board (brand NANO1): relays 1-9, prefix R, open 1, close 0 (barrier up is R11, green light R51).</summary>
    Public Shared Function Tarjeta() As Equipo
        Return New Equipo("TARJETA", "NANO1",
                          ", ComandoPrefijo='R', ComandoAbre='1', ComandoCierre='0', BarreraPosAbre='1', BarreraPre='2', " &
                          "BarreraPosCierra='3', SemaforoAlto='4', SemaforoSigue='5', MarquesinaCR='6', MarquesinaIAV='7', " &
                          "MarquesinaOperacion='8', SonidoAlarma='9', Retardo=0",
                          ", ComandoPrefijo='', ComandoAbre='', ComandoCierre='', BarreraPosAbre='', BarreraPre='', BarreraPosCierra='', " &
                          "SemaforoAlto='', SemaforoSigue='', MarquesinaCR='', MarquesinaIAV='', MarquesinaOperacion='', SonidoAlarma='', Retardo=100")
    End Function

    Public Shared Function Impresora() As Equipo
        Return New Equipo("IMPRESORA", "EPSON")
    End Function

    ''' <summary>The post-booth classifier (BANDA), which sends a frame ("T03") for each vehicle it classifies.</summary>
    Public Shared Function Clasificador() As Equipo
        Return New Equipo("PISOEAP", "BANDA")
    End Function

    Private Sub Atender()
        Try
            Do
                Dim cliente = _escucha.AcceptTcpClient()
                _cliente = cliente
                Dim lector As New Thread(Sub() Leer(cliente)) With {.IsBackground = True}
                lector.Start()
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Leer(cliente As TcpClient)
        Dim bufer(1023) As Byte
        Try
            Dim flujo = cliente.GetStream()
            Do
                Dim leidos = flujo.Read(bufer, 0, bufer.Length)
                If leidos <= 0 Then Exit Do
                SyncLock _recibido
                    _recibido.Append(Encoding.ASCII.GetString(bufer, 0, leidos))
                End SyncLock
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Every byte received so far, in order.</summary>
    Public ReadOnly Property Recibido As String
        Get
            SyncLock _recibido
                Return _recibido.ToString()
            End SyncLock
        End Get
    End Property

    ''' <summary>Waits, pumping the lane's messages (at most 5 s), until the bytes received hold the text.</summary>
    Public Function Esperar(texto As String) As String
        EsperarHasta(Function() Recibido.Contains(texto))
        Return Recibido
    End Function

    Public Sub Limpiar()
        SyncLock _recibido
            _recibido.Clear()
        End SyncLock
    End Sub

    ''' <summary>Sends a signal to the lane, as the device does, once the lane has linked to it.</summary>
    Public Sub Enviar(texto As String)
        EsperarHasta(Function() _cliente IsNot Nothing)
        Dim bytes = Encoding.ASCII.GetBytes(texto)
        _cliente.GetStream().Write(bytes, 0, bytes.Length)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _escucha.Stop()
        If _cliente IsNot Nothing Then _cliente.Close()
    End Sub
End Class
