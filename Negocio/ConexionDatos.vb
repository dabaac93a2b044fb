Imports System.Configuration
Imports System.Data.Common

''' <summary>
''' Connection to one of the lane's SQL Server databases: 0 the lane's own database, 1 the TLP
''' tag padrón, 2 the residents' padrón. Each database is an entry of the program's config
''' (&lt;connectionStrings&gt;), opened through the ADO.NET provider that entry names. A call opens
''' its own connection and closes it when done, so the lane's timers and threads may share one
''' instance. Failures come back as values (an empty DataSet, an Exception), never thrown.
''' </summary>
Partial Public Class ConexionDatos

    ''' <summary>
    ''' Config entry of each database number.
    ''' </summary>
    Private Shared ReadOnly Entradas As String() = {"PeajeLocal", "PeajeTLP", "PeajeResidente"}

    Private ReadOnly _fabrica As DbProviderFactory
    Private ReadOnly _cadena As String

    ''' <summary>
    ''' "OK" when the connection could be opened; otherwise the text of the failure.
    ''' </summary>
    Public ReadOnly Property EstatusInicio As String

    ''' <summary>
    ''' Key of the last DetectadosPRE row written by GuardarDetectadosPRE.
    ''' </summary>
    Public Property _ultimoID As Integer

    ''' <summary>
    ''' Message of the last failure ("" after a call that succeeded).
    ''' </summary>
    Public Property _respuestaTexto As String = ""

    ''' <summary>
    ''' 1 when the last write succeeded, 0 when it failed.
    ''' </summary>
    Public Property _respuestaID As Integer

    ''' <summary>
    ''' The crossings cancelled so far, gathered by ObtenerFuenteDeDatosCancelaEvento.
    ''' </summary>
    Public ReadOnly Property DataSetCancela As DataSet = New DataSet

    ''' <summary>
    ''' Connection to the lane's own database.
    ''' </summary>
    Public Sub New(abrir As Boolean)
        Me.New(abrir, 0)
    End Sub

    ''' <summary>
    ''' Connection to database number baseDatos. With abrir the connection is tried at once and
    ''' EstatusInicio tells how it went.
    ''' </summary>
    Public Sub New(abrir As Boolean, baseDatos As Integer)
        Try
            Dim entrada As ConnectionStringSettings = ConfigurationManager.ConnectionStrings(Entradas(baseDatos))
            _fabrica = DbProviderFactories.GetFactory(entrada.ProviderName)
            _cadena = entrada.ConnectionString
            If abrir Then
                Using conexion As DbConnection = Conectar()
                End Using
            End If
            EstatusInicio = "OK"
        Catch ex As Exception
            EstatusInicio = "Falla al conectar con la base de datos " & baseDatos & ". Causa: " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Runs a query; its results, or an empty DataSet when it fails (the cause is in _respuestaTexto).
    ''' </summary>
    Public Function ObtenerFuenteDeDatos(consulta As String) As DataSet
        Return Llenar(New DataSet, consulta)
    End Function

    ''' <summary>
    ''' Runs a query about a cancelled crossing and adds its rows to DataSetCancela, which it returns.
    ''' </summary>
    Public Function ObtenerFuenteDeDatosCancelaEvento(consulta As String) As DataSet
        Return Llenar(DataSetCancela, consulta)
    End Function

    ''' <summary>
    ''' True when the first table of the DataSet has rows.
    ''' </summary>
    Public Function EsFuenteDatosValido(fuente As DataSet) As Boolean
        Return fuente IsNot Nothing AndAlso fuente.Tables.Count > 0 AndAlso fuente.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' True when the table has rows.
    ''' </summary>
    Public Function EsFuenteDatosValidoDT(tabla As DataTable) As Boolean
        Return tabla IsNot Nothing AndAlso tabla.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Runs a statement; Nothing on success, otherwise the exception.
    ''' </summary>
    Public Function Actualizar(consulta As String) As Exception
        Return Ejecutar(consulta)
    End Function

    ''' <summary>
    ''' Runs the statements in one transaction: all of them, or none when one fails. Nothing on
    ''' success, otherwise the exception.
    ''' </summary>
    Public Function ActualizarEnTransaccion(ParamArray consultas() As String) As Exception
        Try
            Using conexion As DbConnection = Conectar(), transaccion As DbTransaction = conexion.BeginTransaction()
                For Each consulta As String In consultas
                    Using comando As DbCommand = CrearComando(conexion, consulta)
                        comando.Transaction = transaccion
                        comando.ExecuteNonQuery()
                    End Using
                Next
                transaccion.Commit()
            End Using
            _respuestaTexto = ""
            Return Nothing
        Catch ex As Exception
            _respuestaTexto = ex.Message
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes moved rows from AforoTemporal; Nothing on success, otherwise the exception.
    ''' </summary>
    Public Function EliminarDatosAforoTemporal(consulta As String) As Exception
        Return Ejecutar(consulta)
    End Function

    ''' <summary>
    ''' Runs a statement of the fare editor; Nothing on success, otherwise the exception.
    ''' </summary>
    Public Function ProcesarDatosTarifa(consulta As String) As Exception
        Return Ejecutar(consulta)
    End Function

    ''' <summary>
    ''' Puts the first column of the first row in valor (0 when there is no row or it is NULL).
    ''' Nothing on success, otherwise the exception, and valor is left as it was.
    ''' </summary>
    Public Function Maximo(consulta As String, ByRef valor As Long) As Exception
        Try
            Using conexion As DbConnection = Conectar(), comando As DbCommand = CrearComando(conexion, consulta)
                Dim resultado As Object = comando.ExecuteScalar()
                valor = If(resultado Is Nothing OrElse IsDBNull(resultado), 0, CLng(resultado))
            End Using
            _respuestaTexto = ""
            Return Nothing
        Catch ex As Exception
            _respuestaTexto = ex.Message
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' Runs a stored procedure, with one argument when valor is given.
    ''' </summary>
    Public Function ObtenerFuenteDeDatosStore(procedimiento As String, Optional valor As String = Nothing) As DataSet
        If valor Is Nothing Then Return Llenar(New DataSet, "EXEC " & procedimiento)
        Return Llenar(New DataSet, "EXEC " & procedimiento & " @valor", "@valor", valor)
    End Function

    ''' <summary>
    ''' Runs a stored procedure with one argument; its first table, empty when it fails.
    ''' </summary>
    Public Function ObtenerFuenteDeDatosStoreDT(procedimiento As String, valor As String) As DataTable
        Dim resultado As DataSet = ObtenerFuenteDeDatosStore(procedimiento, valor)
        Return If(resultado.Tables.Count > 0, resultado.Tables(0), New DataTable)
    End Function

    ''' <summary>
    ''' The rows of a tag from the toll list procedure, in a table of no DataSet (the caller adds
    ''' it to its own).
    ''' </summary>
    Public Function FiltrarTag(procedimiento As String, tagID As String) As DataTable
        Dim resultado As DataSet = ObtenerFuenteDeDatosStore(procedimiento, tagID)
        If resultado.Tables.Count = 0 Then Return New DataTable
        Dim tabla As DataTable = resultado.Tables(0)
        resultado.Tables.Remove(tabla)
        Return tabla
    End Function

    ''' <summary>
    ''' A tag's current balance from the toll list procedure.
    ''' </summary>
    Public Function RecalcularSaldo(procedimiento As String, tagID As String) As DataTable
        Return ObtenerFuenteDeDatosStoreDT(procedimiento, tagID)
    End Function

    Private Function Conectar() As DbConnection
        Dim conexion As DbConnection = _fabrica.CreateConnection()
        conexion.ConnectionString = _cadena
        Try
            conexion.Open()
        Catch
            conexion.Dispose()
            Throw
        End Try
        Return conexion
    End Function

    ''' <summary>
    ''' A command on conexion; parametros are pairs of name and value (Nothing is NULL).
    ''' </summary>
    Private Function CrearComando(conexion As DbConnection, consulta As String, ParamArray parametros() As Object) As DbCommand
        Dim resultado As DbCommand = conexion.CreateCommand()
        resultado.CommandText = consulta
        For i As Integer = 0 To parametros.Length - 2 Step 2
            Dim parametro As DbParameter = resultado.CreateParameter()
            parametro.ParameterName = CStr(parametros(i))
            parametro.Value = If(parametros(i + 1), DBNull.Value)
            resultado.Parameters.Add(parametro)
        Next
        Return resultado
    End Function

    Friend Function Llenar(destino As DataSet, consulta As String, ParamArray parametros() As Object) As DataSet
        Try
            Using conexion As DbConnection = Conectar(), comando As DbCommand = CrearComando(conexion, consulta, parametros),
                  adaptador As DbDataAdapter = _fabrica.CreateDataAdapter()
                adaptador.SelectCommand = comando
                adaptador.Fill(destino)
            End Using
            _respuestaTexto = ""
        Catch ex As Exception
            _respuestaTexto = ex.Message
        End Try
        Return destino
    End Function

    Private Function Ejecutar(consulta As String, ParamArray parametros() As Object) As Exception
        Try
            Using conexion As DbConnection = Conectar(), comando As DbCommand = CrearComando(conexion, consulta, parametros)
                comando.ExecuteNonQuery()
            End Using
            _respuestaTexto = ""
            _respuestaID = 1
            Return Nothing
        Catch ex As Exception
            _respuestaTexto = ex.Message
            _respuestaID = 0
            Return ex
        End Try
    End Function

End Class
