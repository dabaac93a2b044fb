Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Peaje

''' <summary>Small steps the test classes share: clicks, handlers, waits and reads of the lane's database.</summary>
Friend Module Ayudas

    ''' <summary>Clicks a control the way a user does (labels and pictures have no PerformClick): its Click handlers run.</summary>
    Public Sub Clic(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a control of a dialog by its name (for the designer's private ones).</summary>
    Public Sub Pulsar(forma As Form, nombre As String)
        Clic(forma.Controls.Find(nombre, True).First())
    End Sub

    ''' <summary>Runs a form's event handler (private ones too) as its control's click would.</summary>
    Public Sub Manejar(forma As Form, manejador As String)
        Invocar(forma, manejador, Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>Clicks a grid cell: the cell becomes current and the form's handler of the grid runs.</summary>
    Public Sub PulsarCelda(forma As Form, grid As DataGridView, manejador As String, fila As Integer, columna As String)
        grid.CurrentCell = grid.Rows(fila).Cells(columna)
        Invocar(forma, manejador, grid, New DataGridViewCellEventArgs(grid.Columns(columna).Index, fila))
    End Sub

    Private Sub Invocar(forma As Form, manejador As String, ParamArray argumentos() As Object)
        Dim metodo = forma.GetType().GetMethod(manejador, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Try
            metodo.Invoke(forma, argumentos)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>Pumps the message loop until the condition holds or the time is up; whether it holds.</summary>
    Public Function EsperarHasta(condicion As Func(Of Boolean), Optional milisegundos As Integer = 5000) As Boolean
        Dim fin = Now.AddMilliseconds(milisegundos)
        While Not condicion() AndAlso Now < fin
            Carril.Esperar(10)
        End While
        Return condicion()
    End Function

    ''' <summary>The first value of a query on the lane's database.</summary>
    Public Function Valor(sql As String) As Object
        Return Carril.Ejecutar(sql).Rows(0)(0)
    End Function

    ''' <summary>Highest Consecutivo of a table (crossings, alarms), to find the rows a test adds.</summary>
    Public Function Ultimo(tabla As String) As Integer
        Return CInt(Valor("Select IsNull(Max(Consecutivo),0) From " & tabla))
    End Function

    ''' <summary>Registers an incident as the operator does: Incidencias, then the button of its AlarmaID.</summary>
    Public Sub RegistrarIncidencia(carril As Carril, alarmaID As Integer)
        carril.AlAbrir("frmIncidencias", Sub(f) DirectCast(DirectCast(f, frmIncidencias).PanelIncidencias.Controls(alarmaID.ToString()), Button).PerformClick())
        DirectCast(carril.Control("btnIncidencias"), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' The plaza's MySQL server linked to the lane, on peaje_remoto of the test's own server: on a
    ''' lane its address is in encrypted device fields, which are never decoded here.
    ''' </summary>
    Public Sub EnlazarServidorPlaza(carril As Carril)
        Dim cadena As New MySqlConnector.MySqlConnectionStringBuilder(System.Configuration.ConfigurationManager.ConnectionStrings("PeajeLocal").ConnectionString)
        cadena.Database = "peaje_remoto"
        carril.Fijar("_transaciones", New Negocio.Transacciones(Nothing, cadena.ConnectionString, False))
    End Sub

    ''' <summary>
    ''' Runs a shared method of a test class in a process of its own (see Programa), on this display,
    ''' and waits for it to end (killed after a minute): for the lane steps that end the program.
    ''' </summary>
    Public Function Aparte(clase As String, metodo As String) As Process
        Dim proceso = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Peaje.Tests.exe") & """ " & clase & " " & metodo) With {.UseShellExecute = False})
        ' One that doesn't end is killed: its test fails instead of waiting.
        If Not proceso.WaitForExit(60000) Then proceso.Kill()
        proceso.WaitForExit()
        Return proceso
    End Function

    ''' <summary>A TCP port of 127.0.0.1 that nothing listens on.</summary>
    Public Function PuertoLibre() As Integer
        Dim libre As New TcpListener(IPAddress.Loopback, 0)
        libre.Start()
        Dim puerto = CType(libre.LocalEndpoint, IPEndPoint).Port
        libre.Stop()
        Return puerto
    End Function

End Module

''' <summary>
''' Run as a program (mono Peaje.Tests.exe Clase Metodo), the test assembly runs one shared method of
''' one of its classes in a process of its own: for the lane steps that end the program (End).
''' </summary>
Friend Module Programa
    <STAThread>
    Sub Main(argumentos As String())
        GetType(Programa).Assembly.GetType("Peaje.Tests." & argumentos(0)).GetMethod(argumentos(1), BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(Nothing, Nothing)
    End Sub
End Module
