Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Negocio.Entidades

''' <summary>
''' The lane's shift reports and cash checks for one cashier's shift: the session gives the lane
''' (CarrilID, Cuerpo), the shift (FechaOperacion, TurnoID, HoraInicio, and FechaFin/HoraFin of the
''' report), the cashier (UsuarioID) and the kind of report (TipoReporte). A failure leaves the
''' reason in _estatusTexto and makes the report functions return "".
''' The queries carry only numbers and dates this class formats itself, or parameters; the lane and
''' cashier are picked from the rows afterwards.
''' </summary>
Public Class OperacionCarril

    Private ReadOnly _sesion As Sesion
    Private Const Ancho As Integer = 40

    Private _textoEstatus As String = String.Empty

    ''' <summary>
    ''' Why the last report or check failed ("" after one that worked).
    ''' </summary>
    Public ReadOnly Property _estatusTexto As String
        Get
            Return _textoEstatus
        End Get
    End Property

    Public Sub New(sesion As Sesion)
        _sesion = sesion
    End Sub

    ''' <summary>
    ''' True while the shift's initial float (its FONDO operation) has not been withdrawn.
    ''' </summary>
    Public ReadOnly Property ForzarRetiroFIO As Boolean
        Get
            Try
                Dim conexion As ConexionDatos = Conectar()
                Dim consulta As String = "Select RetiroID From Operacion where FechaOperacion='" & FechaSQL(_sesion.FechaOperacion) &
                    "' and HoraInicio='" & HoraSQL(_sesion.HoraInicio) & "' and TurnoID=" & _sesion.TurnoID &
                    " and TipoOperacion='FONDO' and RetiroFondo=0"
                Return conexion.EsFuenteDatosValido(conexion.ObtenerFuenteDeDatos(consulta))
            Catch ex As Exception
                _textoEstatus = ex.Message
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The printed report of the shift (arqueo, or the lane tape "tira"): the crossings by payment
    ''' type and class with their amounts, the cancelled crossings and the cash operations.
    ''' </summary>
    Public Function GenerarArqueo() As String
        Try
            Dim cruces As List(Of DataRow) = Nothing, operaciones As List(Of DataRow) = Nothing
            LeerTurno(cruces, operaciones)

            Dim informe As New StringBuilder
            Dim titulo As String = If(String.Equals(_sesion.TipoReporte, "Arqueo", StringComparison.OrdinalIgnoreCase), "ARQUEO", "TIRA DE CARRIL")
            Linea(informe, Centrar(titulo))
            Linea(informe, "Plaza: " & _sesion.Caseta)
            Linea(informe, "Carril: " & _sesion.CarrilID & _sesion.Cuerpo & "   Turno: " & _sesion.TurnoID)
            Linea(informe, "CR: " & Convert.ToString(_sesion.UsuarioID).Trim() & " " & ObtenerNombreCorto(NombreCajero()))
            Linea(informe, "Fecha de operación: " & FechaSQL(_sesion.FechaOperacion))
            Linea(informe, "Inicio: " & _sesion.HoraInicio)
            Linea(informe, "Fin: " & FechaSQL(_sesion.FechaFin) & " " & _sesion.HoraFin)
            Linea(informe, New String("-"c, Ancho))
            Linea(informe, Columnas("PAGO CLASE", "CRUCES", "IMPORTE"))

            Dim validos As List(Of DataRow) = cruces.Where(Function(f) Not Cancelado(f)).ToList()
            Dim grupos = validos.GroupBy(Function(f) Texto(f("PagoID")) & " " & Clase(f)).OrderBy(Function(g) g.Key, StringComparer.Ordinal)
            For Each grupo In grupos
                Linea(informe, Columnas(grupo.Key, CStr(grupo.Count()), Importe(grupo.Sum(Function(f) ImporteCruce(f)))))
            Next
            Linea(informe, New String("-"c, Ancho))
            Linea(informe, Columnas("TOTAL", CStr(validos.Count), Importe(validos.Sum(Function(f) ImporteCruce(f)))))

            Dim cancelados As List(Of DataRow) = cruces.Where(Function(f) Cancelado(f)).ToList()
            Linea(informe, Columnas("CANCELADOS", CStr(cancelados.Count), Importe(cancelados.Sum(Function(f) ImporteCruce(f)))))
            For Each fila As DataRow In cancelados
                Linea(informe, "  Folio " & Texto(fila("Folio")) & " Sec " & Texto(fila("Secuencial")) & " " & Texto(fila("HoraEvento")) & " " & Clase(fila))
            Next

            Linea(informe, New String("-"c, Ancho))
            For Each grupo In operaciones.GroupBy(Function(f) Texto(f("TipoOperacion")).ToUpperInvariant()).OrderBy(Function(g) g.Key, StringComparer.Ordinal)
                Linea(informe, Columnas(grupo.Key, CStr(grupo.Count()), Importe(grupo.Sum(Function(f) Decimal0(f("Importe"))))))
            Next
            Linea(informe, New String("-"c, Ancho))
            Linea(informe, "Impreso: " & Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
            _textoEstatus = String.Empty
            Return informe.ToString()
        Catch ex As Exception
            _textoEstatus = ex.Message
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Writes the shift's crossings as a text file on the lane's USB unit and returns its text: a
    ''' first line with the report type, plaza, lane, shift and operation date, then one line per
    ''' crossing (date, time, lane, body, shift, folio, sequence, payment type, class, amount,
    ''' extra-axle amount, cancelled 0/1), comma separated.
    ''' </summary>
    Public Function GenerarTXT() As String
        Try
            Dim cruces As List(Of DataRow) = Nothing, operaciones As List(Of DataRow) = Nothing
            LeerTurno(cruces, operaciones)

            Dim informe As New StringBuilder
            Linea(informe, String.Join(",", _sesion.TipoReporte, _sesion.CasetaID, _sesion.CarrilID & _sesion.Cuerpo, _sesion.TurnoID, FechaSQL(_sesion.FechaOperacion)))
            For Each fila As DataRow In cruces.OrderBy(Function(f) Texto(f("HoraEvento")), StringComparer.Ordinal)
                Linea(informe, String.Join(",", FechaSQL(CDate(fila("FechaOperacion"))), Texto(fila("HoraEvento")), Texto(fila("CarrilID")),
                                         Texto(fila("Cuerpo")), Texto(fila("TurnoID")), Texto(fila("Folio")), Texto(fila("Secuencial")),
                                         Texto(fila("PagoID")), Clase(fila), Importe(Decimal0(fila("Importe_CR"))),
                                         Importe(Decimal0(fila("ImporteEE_CR"))), If(Cancelado(fila), "1", "0")))
            Next

            Dim nombre As String = FechaNumerica(_sesion.FechaOperacion) & _sesion.CarrilID & _sesion.Cuerpo & "T" & _sesion.TurnoID & ".txt"
            Dim ruta As String = If(String.IsNullOrEmpty(_sesion.UnidadUSB), nombre, Path.Combine(_sesion.UnidadUSB, nombre))
            File.WriteAllText(ruta, informe.ToString(), New UTF8Encoding(False))
            _textoEstatus = String.Empty
            Return informe.ToString()
        Catch ex As Exception
            _textoEstatus = ex.Message
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' The text of a SQL file (the fare import), or "" when it cannot be read.
    ''' </summary>
    Public Function LeerSQL(ruta As String) As String
        Try
            _textoEstatus = String.Empty
            Return File.ReadAllText(ruta)
        Catch ex As Exception
            _textoEstatus = ex.Message
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' First and third space-separated words of a name: "ANA MARIA LOPEZ PEREZ" gives "ANA LOPEZ".
    ''' A single word is given back trimmed, a name of two words as it is.
    ''' </summary>
    Public Function ObtenerNombreCorto(nombre As String) As String
        Dim texto As String = If(nombre, String.Empty)
        If texto.IndexOf(" "c) < 0 Then Return texto.Trim()
        Dim palabras As String() = texto.Split(" "c)
        If palabras.Length < 3 Then Return texto
        Return (palabras(0).Trim() & " " & palabras(2).Trim()).Trim()
    End Function

    ''' <summary>
    ''' The crossings (Aforo) and cash operations (Operacion) of the session's lane, cashier and
    ''' shift; the cash operations only of this opening of the shift (its HoraInicio), as the cash
    ''' of an earlier opening was counted at its own cut.
    ''' </summary>
    Private Sub LeerTurno(ByRef cruces As List(Of DataRow), ByRef operaciones As List(Of DataRow))
        Dim conexion As ConexionDatos = Conectar()
        Dim filtro As String = " where FechaOperacion='" & FechaSQL(_sesion.FechaOperacion) & "' and TurnoID=" & _sesion.TurnoID &
                               " and CarrilID=" & _sesion.CarrilID
        cruces = Filas(conexion, "Select FechaOperacion, HoraEvento, CarrilID, Cuerpo, TurnoID, UsuarioID, Folio, Secuencial, PagoID, " &
                                 "VehiculoID_CR, TipoVehiculo_CR, Importe_CR, ImporteEE_CR, Cancelado From Aforo" & filtro)
        operaciones = Filas(conexion, "Select Cuerpo, UsuarioID, TipoOperacion, Importe From Operacion" & filtro & " and HoraInicio='" & HoraSQL(_sesion.HoraInicio) & "'")
    End Sub

    ''' <summary>
    ''' The shift's cashier (UsuarioID) as Usuario names them, "Nombre ApellidoPaterno": the tape of a
    ''' past shift names its own cashier, not the one logged in. "" when Usuario has no such row.
    ''' </summary>
    Private Function NombreCajero() As String
        Dim usuario As DataSet = Conectar().Llenar(New DataSet, "Select Nombre, ApellidoPaterno From Usuario Where UsuarioID=@UsuarioID", "@UsuarioID", _sesion.UsuarioID)
        If usuario.Tables.Count = 0 OrElse usuario.Tables(0).Rows.Count = 0 Then Return String.Empty
        Return Texto(usuario.Tables(0).Rows(0)("Nombre")) & " " & Texto(usuario.Tables(0).Rows(0)("ApellidoPaterno"))
    End Function

    Private Function Filas(conexion As ConexionDatos, consulta As String) As List(Of DataRow)
        Dim datos As DataSet = conexion.ObtenerFuenteDeDatos(consulta)
        If datos.Tables.Count = 0 Then Throw New Exception("Falla al leer el turno: " & conexion._respuestaTexto)
        Dim cuerpo As String = If(_sesion.Cuerpo, String.Empty).Trim()
        Dim usuario As String = Convert.ToString(_sesion.UsuarioID).Trim()
        Return datos.Tables(0).Rows.Cast(Of DataRow)().
            Where(Function(f) String.Equals(Texto(f("Cuerpo")), cuerpo, StringComparison.OrdinalIgnoreCase) AndAlso Texto(f("UsuarioID")) = usuario).
            ToList()
    End Function

    Private Function Conectar() As ConexionDatos
        Dim conexion As New ConexionDatos(True, 0)
        If conexion.EstatusInicio <> "OK" Then Throw New Exception(conexion.EstatusInicio)
        Return conexion
    End Function

    Private Shared Function FechaSQL(fecha As Date) As String
        Return fecha.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    Private Shared Function FechaNumerica(fecha As Date) As String
        Return fecha.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' A time given as HHmmss or HH:mm:ss, as HH:mm:ss.
    ''' </summary>
    Private Shared Function HoraSQL(hora As String) As String
        Dim digitos As String = If(hora, String.Empty).Replace(":", String.Empty).Trim()
        Dim valor As Integer
        If digitos.Length <> 6 OrElse Not Integer.TryParse(digitos, valor) Then Throw New FormatException("Hora no válida: " & hora)
        Return digitos.Substring(0, 2) & ":" & digitos.Substring(2, 2) & ":" & digitos.Substring(4, 2)
    End Function

    Private Shared Function Texto(valor As Object) As String
        Return If(IsDBNull(valor), String.Empty, Convert.ToString(valor, CultureInfo.InvariantCulture).Trim())
    End Function

    Private Shared Function Decimal0(valor As Object) As Decimal
        Return If(IsDBNull(valor), 0D, Convert.ToDecimal(valor))
    End Function

    Private Shared Function Cancelado(fila As DataRow) As Boolean
        Return Not IsDBNull(fila("Cancelado")) AndAlso Convert.ToBoolean(fila("Cancelado"))
    End Function

    Private Shared Function ImporteCruce(fila As DataRow) As Decimal
        Return Decimal0(fila("Importe_CR")) + Decimal0(fila("ImporteEE_CR"))
    End Function

    Private Shared Function Clase(fila As DataRow) As String
        Dim valor As String = Texto(fila("VehiculoID_CR")) & Texto(fila("TipoVehiculo_CR"))
        Return If(valor.Length = 0, "-", valor)
    End Function

    Private Shared Function Importe(valor As Decimal) As String
        Return valor.ToString("0.00", CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Columnas(concepto As String, cantidad As String, importe As String) As String
        Return concepto.PadRight(18) & cantidad.PadLeft(7) & importe.PadLeft(Ancho - 25)
    End Function

    Private Shared Function Centrar(valor As String) As String
        Return valor.PadLeft((Ancho + valor.Length) \ 2)
    End Function

    Private Shared Sub Linea(informe As StringBuilder, valor As String)
        informe.Append(valor).Append(vbCrLf)
    End Sub

End Class
