''' <summary>
''' The lane's licence and version checks. The licence is the newest row of the Licencia table of
''' the lane's database (db/40-licencia.sql). It is in force only while its Estatus is "VIGENTE",
''' the clock lies between FechaInicio and FechaFin, the clock has not been set back behind the
''' lane's last crossing and the licence server accepts its key. This installation has no licence
''' server: its stand-in, like a server that knows no key, accepts none. So no row, seed, setting or
''' date gives a valid licence, and ActivarFecha refuses every key.
''' </summary>
Public Class Operacion_Cls

    Private Const Vigente As String = "VIGENTE"
    Private Const Caducado As String = "CADUCADO"

    Private _conexion As ConexionDatos

    ''' <summary>
    ''' Whether the licence read by the last ObtenerVigencia is in force.
    ''' </summary>
    Public ReadOnly Property EsValido As Boolean

    ''' <summary>
    ''' Why the last EsVersionCorrecta was not "OK" ("OK" when it was).
    ''' </summary>
    Public ReadOnly Property EstatusVersion As String = String.Empty

    ''' <summary>
    ''' Opens the lane's database; Nothing when it answers, otherwise the failure.
    ''' </summary>
    Public Function ConectarBase() As Exception
        _conexion = New ConexionDatos(True, 0)
        If _conexion.EstatusInicio = "OK" Then Return Nothing
        Return New Exception(_conexion.EstatusInicio)
    End Function

    ''' <summary>
    ''' 1 when a licence is registered, 0 when none is (or the licence table cannot be read), so it
    ''' has to be activated first.
    ''' </summary>
    Public ReadOnly Property ExisteTabla As Integer
        Get
            Dim filas As Long = 0
            If Conexion().Maximo("Select Count(*) From Licencia", filas) IsNot Nothing Then Return 0
            Return If(filas > 0, 1, 0)
        End Get
    End Property

    ''' <summary>
    ''' Reads the registered licence and sets EsValido. Nothing when it was read, otherwise why not
    ''' (EsValido is then False).
    ''' </summary>
    Public Function ObtenerVigencia() As Exception
        _EsValido = False
        Try
            Dim datos As DataSet = Conexion().ObtenerFuenteDeDatos(
                "Select Clave, FechaInicio, FechaFin, Estatus From Licencia Where LicenciaID=(Select Max(LicenciaID) From Licencia)")
            If Not Conexion().EsFuenteDatosValido(datos) Then
                Return New Exception(If(String.IsNullOrEmpty(Conexion()._respuestaTexto), "No hay licencia registrada.", Conexion()._respuestaTexto))
            End If
            Dim fila As DataRow = datos.Tables(0).Rows(0)
            Dim ahora As Date = Now
            _EsValido = String.Equals(Convert.ToString(fila("Estatus")).Trim(), Vigente, StringComparison.OrdinalIgnoreCase) AndAlso
                        Not IsDBNull(fila("FechaInicio")) AndAlso Not IsDBNull(fila("FechaFin")) AndAlso
                        ahora >= CDate(fila("FechaInicio")) AndAlso ahora <= CDate(fila("FechaFin")) AndAlso
                        Not ValidarUltimoEvento() AndAlso ServidorAceptaClave(Convert.ToString(fila("Clave")))
            Return Nothing
        Catch ex As Exception
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' Marks the registered licence expired; Nothing on success, otherwise the failure.
    ''' </summary>
    Public Function CambiarEstatus() As Exception
        _EsValido = False
        Return Conexion().Actualizar("Update Licencia Set Estatus='" & Caducado & "'")
    End Function

    ''' <summary>
    ''' Activating a key is the licence server's decision, and its stand-in accepts no key: every key
    ''' is refused and nothing is written.
    ''' </summary>
    Public Function ActivarFecha(clave As String) As Exception
        Return New UnauthorizedAccessException("La clave de activación no es válida.")
    End Function

    ''' <summary>
    ''' True when the lane's last recorded crossing is later than the clock, i.e. the clock has been
    ''' set back.
    ''' </summary>
    Public Function ValidarUltimoEvento() As Boolean
        Dim datos As DataSet = Conexion().ObtenerFuenteDeDatos("Select Max(Fecha) As Fecha From Aforo")
        If Not Conexion().EsFuenteDatosValido(datos) OrElse IsDBNull(datos.Tables(0).Rows(0)("Fecha")) Then Return False
        Return CDate(datos.Tables(0).Rows(0)("Fecha")) > Now
    End Function

    ''' <summary>
    ''' "OK" when the running version is the authorised one; otherwise EstatusVersion, which says why
    ''' not.
    ''' </summary>
    Public Function EsVersionCorrecta(version As String, versionAutorizada As String) As String
        If String.IsNullOrWhiteSpace(versionAutorizada) Then
            _EstatusVersion = "No hay versión autorizada registrada para la versión " & version & "."
        ElseIf String.Equals(If(version, String.Empty).Trim(), versionAutorizada.Trim(), StringComparison.Ordinal) Then
            _EstatusVersion = "OK"
        Else
            _EstatusVersion = "Versión no autorizada: " & version & ". Versión autorizada: " & versionAutorizada.Trim() & "."
        End If
        Return _EstatusVersion
    End Function

    ''' <summary>
    ''' Whether the licence server accepts the key. There is no licence server here; its stand-in
    ''' accepts no key.
    ''' </summary>
    Private Shared Function ServidorAceptaClave(clave As String) As Boolean
        Return False
    End Function

    Private Function Conexion() As ConexionDatos
        If _conexion Is Nothing Then _conexion = New ConexionDatos(True, 0)
        Return _conexion
    End Function

End Class
