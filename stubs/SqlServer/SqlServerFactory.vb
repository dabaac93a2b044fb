' Stand-in for SQL Server and its ADO.NET provider (System.Data.SqlClient), which the lane reaches
' through DbProviderFactories (Negocio.ConexionDatos). SQL Server can't be had here: this provider
' rewrites each command text from T-SQL into MariaDB's dialect (ReglasTSql) and hands it on to
' MariaDB through MySqlConnector. It is registered in the program's config under the invariant
' name "Peaje.SqlServer".
Imports System.Data.Common
Imports MySqlConnector

Namespace SqlServer

    ''' <summary>
    ''' Provider factory registered in &lt;system.data&gt;&lt;DbProviderFactories&gt;.
    ''' </summary>
    Public NotInheritable Class SqlServerFactory
        Inherits DbProviderFactory

        ''' <summary>
        ''' The instance DbProviderFactories looks for.
        ''' </summary>
        Public Shared ReadOnly Instance As New SqlServerFactory()

        Public Overrides Function CreateConnection() As DbConnection
            Return New SqlServerConnection()
        End Function

        Public Overrides Function CreateCommand() As DbCommand
            Return New SqlServerCommand()
        End Function

        Public Overrides Function CreateDataAdapter() As DbDataAdapter
            Return New SqlServerDataAdapter()
        End Function

        Public Overrides Function CreateParameter() As DbParameter
            ' Gives a MySqlParameter, not the SqlParameter that SqlClientFactory gives.
            Return New MySqlParameter()
        End Function
    End Class

    ''' <summary>
    ''' A MariaDB connection whose session speaks as close to T-SQL as MariaDB allows
    ''' (sql_mode MSSQL: [brackets] and || concatenation; strict tables, as SQL Server refuses bad
    ''' values).
    ''' </summary>
    Public NotInheritable Class SqlServerConnection
        Inherits DbConnection

        Friend ReadOnly Interna As New MySqlConnection()

        Public Overrides Property ConnectionString As String
            Get
                Return Interna.ConnectionString
            End Get
            Set(value As String)
                Interna.ConnectionString = value
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return Interna.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Interna.DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Interna.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Interna.State
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Interna.ChangeDatabase(databaseName)
        End Sub

        Public Overrides Sub Open()
            Interna.Open()
            ' Each open also runs a statement that sets the session's sql_mode, which
            ' SqlConnection.Open does not do.
            Using comando As New MySqlCommand("SET SESSION sql_mode='MSSQL,STRICT_TRANS_TABLES'", Interna)
                comando.ExecuteNonQuery()
            End Using
        End Sub

        Public Overrides Sub Close()
            Interna.Close()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            ' The transaction is MySqlConnector's, so its Connection is the inner MySqlConnection,
            ' not this wrapper, unlike a SqlTransaction, whose Connection is the SqlConnection
            ' that began it.
            Return Interna.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlServerCommand() With {.Connection = Me}
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Interna.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Names of the columns that hold text in every table of the current database, which the
        ''' rewrite of string "+" needs. Read once per database.
        ''' </summary>
        Friend Function ColumnasTexto() As HashSet(Of String)
            Dim base As String = Interna.Database
            SyncLock _columnasTexto
                Dim columnas As HashSet(Of String) = Nothing
                If _columnasTexto.TryGetValue(base, columnas) Then Return columnas
                columnas = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                Using comando As New MySqlCommand("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA=DATABASE() " &
                                                  "GROUP BY COLUMN_NAME HAVING SUM(DATA_TYPE NOT IN ('char','varchar','tinytext','text','mediumtext','longtext'))=0", Interna)
                    Using lector = comando.ExecuteReader()
                        While lector.Read()
                            columnas.Add(lector.GetString(0))
                        End While
                    End Using
                End Using
                _columnasTexto(base) = columnas
                Return columnas
            End SyncLock
        End Function

        Private Shared ReadOnly _columnasTexto As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)
    End Class

    ''' <summary>
    ''' A command whose T-SQL text is rewritten for MariaDB when it runs.
    ''' </summary>
    Public NotInheritable Class SqlServerCommand
        Inherits DbCommand

        Private ReadOnly _interno As New MySqlCommand()
        Private _conexion As SqlServerConnection

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer
            Get
                Return _interno.CommandTimeout
            End Get
            Set(value As Integer)
                _interno.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return _interno.CommandType
            End Get
            Set(value As CommandType)
                _interno.CommandType = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return _interno.UpdatedRowSource
            End Get
            Set(value As UpdateRowSource)
                _interno.UpdatedRowSource = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _conexion
            End Get
            Set(value As DbConnection)
                _conexion = CType(value, SqlServerConnection)
                _interno.Connection = If(_conexion Is Nothing, Nothing, _conexion.Interna)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _interno.Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _interno.Transaction
            End Get
            Set(value As DbTransaction)
                _interno.Transaction = CType(value, MySqlTransaction)
            End Set
        End Property

        Public Overrides Sub Cancel()
            _interno.Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing here, whereas SqlCommand.Prepare prepares the statement on the server.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New MySqlParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Preparar()
            Return _interno.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Preparar()
            Return _interno.ExecuteScalar()
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Preparar()
            Return _interno.ExecuteReader(behavior)
        End Function

        Private Sub Preparar()
            If CommandType = CommandType.Text Then
                ' Text commands are rewritten from T-SQL before they run, where SqlCommand sends
                ' the text unchanged. This needs a connection set first: without one this throws
                ' NullReferenceException, where SqlCommand throws InvalidOperationException.
                _interno.CommandText = ReglasTSql.Reescribir(CommandText, _conexion.ColumnasTexto())
            Else
                _interno.CommandText = CommandText
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _interno.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' Fills DataSets through a SqlServerCommand.
    ''' </summary>
    Public NotInheritable Class SqlServerDataAdapter
        Inherits DbDataAdapter
    End Class

End Namespace
