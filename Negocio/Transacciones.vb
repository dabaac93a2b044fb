Imports MySqlConnector

''' <summary>
''' Connection to the plaza's remote MySQL server: users, fares, alarms, remote requests and the
''' residents' padrón. A call opens its own connection and closes it when done. Failures come back
''' as values (Nothing for a query, an Exception, "").
''' </summary>
Public Class Transacciones

    Private ReadOnly _cadena As String

    ''' <summary>
    ''' "OK" after a connection that opened; otherwise the text of the last failure to connect.
    ''' </summary>
    Public ReadOnly Property EstatusConexionMYSQL As String = ""

    ''' <summary>
    ''' The fares read so far by ObtenerFuenteDeDatosTarifaMYSQL, gathered in one table.
    ''' </summary>
    Public ReadOnly Property DataSetTarifas As DataSet = New DataSet

    ''' <summary>
    ''' The server is the one of the device rows (the active MYSQL Dispositivo) whose decrypted
    ''' fields make cadena. With probar the connection is tried at once (see EstatusConexionMYSQL).
    ''' </summary>
    Public Sub New(dispositivo As DataRow(), cadena As String, probar As Boolean)
        _cadena = cadena
        If probar Then EsconexionValida()
    End Sub

    ''' <summary>
    ''' True when a connection to the server opens.
    ''' </summary>
    Public Function EsconexionValida() As Boolean
        Try
            Using conexion As New MySqlConnection(_cadena)
                conexion.Open()
            End Using
            _EstatusConexionMYSQL = "OK"
            Return True
        Catch ex As Exception
            _EstatusConexionMYSQL = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs a query; its results, or Nothing when it fails (the remote query screens tell the two
    ''' apart: "Filas no encontradas").
    ''' </summary>
    Public Function ObtenerFuenteDeDatos(consulta As String) As DataSet
        Return Llenar(New DataSet, consulta)
    End Function

    ''' <summary>
    ''' Runs a query in MySQL's own dialect; its results, or Nothing when it fails.
    ''' </summary>
    Public Function ObtenerFuenteDeDatosMYSQL(consulta As String) As DataSet
        Return Llenar(New DataSet, consulta)
    End Function

    ''' <summary>
    ''' Runs a fare query and adds its rows to DataSetTarifas, which it returns (Nothing when it fails).
    ''' </summary>
    Public Function ObtenerFuenteDeDatosTarifaMYSQL(consulta As String) As DataSet
        Return Llenar(DataSetTarifas, consulta)
    End Function

    ''' <summary>
    ''' True when the first table of the DataSet has rows.
    ''' </summary>
    Public Function EsFuenteDatosValido(fuente As DataSet) As Boolean
        Return fuente IsNot Nothing AndAlso fuente.Tables.Count > 0 AndAlso fuente.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' Runs a statement; Nothing on success, otherwise the exception.
    ''' </summary>
    Public Function Actualizar(consulta As String) As Exception
        Try
            Using conexion As MySqlConnection = Conectar(), comando As New MySqlCommand(consulta, conexion)
                comando.ExecuteNonQuery()
            End Using
            Return Nothing
        Catch ex As Exception
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' Puts the first column of the first row in valor (0 when there is no row or it is NULL).
    ''' Nothing on success, otherwise the exception, and valor is left as it was.
    ''' </summary>
    Public Function Maximo(consulta As String, ByRef valor As Long) As Exception
        Try
            Using conexion As MySqlConnection = Conectar(), comando As New MySqlCommand(consulta, conexion)
                Dim resultado As Object = comando.ExecuteScalar()
                valor = If(resultado Is Nothing OrElse IsDBNull(resultado), 0, CLng(resultado))
            End Using
            Return Nothing
        Catch ex As Exception
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' The federal (SCT) class of a vehicle class of the plaza's catalogue, "" when it has none or
    ''' the server can't be reached (the lane charges without its server).
    ''' </summary>
    Public Function ObtenerClase(vehiculoID As String) As String
        Try
            Using conexion As MySqlConnection = Conectar(), comando As New MySqlCommand("SELECT Clase FROM vehiculo WHERE VehiculoID=@VehiculoID", conexion)
                comando.Parameters.AddWithValue("@VehiculoID", vehiculoID)
                Dim resultado As Object = comando.ExecuteScalar()
                Return If(resultado Is Nothing OrElse IsDBNull(resultado), "", resultado.ToString())
            End Using
        Catch
            Return ""
        End Try
    End Function

    Private Function Conectar() As MySqlConnection
        Dim conexion As New MySqlConnection(_cadena)
        Try
            conexion.Open()
        Catch ex As Exception
            _EstatusConexionMYSQL = ex.Message
            conexion.Dispose()
            Throw
        End Try
        Return conexion
    End Function

    Private Function Llenar(destino As DataSet, consulta As String) As DataSet
        Try
            Using conexion As MySqlConnection = Conectar(), adaptador As New MySqlDataAdapter(consulta, conexion)
                adaptador.Fill(destino)
            End Using
        Catch
            Return Nothing
        End Try
        Return destino
    End Function

End Class
