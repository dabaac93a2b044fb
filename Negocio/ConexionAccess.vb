Imports System.Data.OleDb

''' <summary>
''' Connection to the lane's Access (JET) file, where the lane leaves the commands other
''' programs of the lane pick up (printer, captions, charges, relays). Opened only when
''' Configuracion.XML names the file.
''' </summary>
Public Class ConexionAccess

    Private ReadOnly _cadena As String
    Private ReadOnly _tiempoEspera As Integer

    ''' <summary>
    ''' cadena is the OleDb connection string of the file (the second, the same file, is not
    ''' used); password, when given, is the file's database password; tiempoEspera the seconds a
    ''' statement may take.
    ''' </summary>
    Public Sub New(cadena As String, cadenaRespaldo As String, password As String, tiempoEspera As Integer)
        _cadena = If(String.IsNullOrEmpty(password), cadena, cadena & ";Jet OLEDB:Database Password=" & password)
        _tiempoEspera = tiempoEspera
    End Sub

    ''' <summary>
    ''' Runs a statement on the file; Nothing on success, otherwise the exception.
    ''' </summary>
    Public Function ActualizarJET(consulta As String) As Exception
        Try
            Using conexion As New OleDbConnection(_cadena), comando As New OleDbCommand(consulta, conexion)
                comando.CommandTimeout = _tiempoEspera
                conexion.Open()
                comando.ExecuteNonQuery()
            End Using
            Return Nothing
        Catch ex As Exception
            Return ex
        End Try
    End Function

End Class
