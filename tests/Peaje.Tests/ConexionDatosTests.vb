Imports Negocio
Imports Negocio.Entidades

''' <summary>
''' The lane's data layer against the lane's databases (MariaDB started by db/server.sh, seeded
''' from db/), reached the way the program reaches them: through the config's entries and the SQL
''' Server stand-in. Each test removes the rows it writes.
''' </summary>
Public Class ConexionDatosTests

    ''' <summary>
    ''' xUnit builds a new instance of the test class for every test, so each test gets its own
    ''' ConexionDatos and its _respuestaTexto, _respuestaID and _ultimoID start unset. The second
    ''' argument picks which of the lane's databases is opened, and index 0 is the one every other
    ''' test queries.
    ''' </summary>
    Private ReadOnly _datos As New ConexionDatos(True, 0)

    <Fact>
    Public Sub AbreLasTresBasesDelCarril()
        ' EstatusInicio reads "OK" once the connection is open. Indices 0, 1 and 2 are each
        ' checked here, so a missing database fails this test instead of showing up later as an
        ' empty query.
        Assert.Equal("OK", _datos.EstatusInicio)
        Assert.Equal("OK", New ConexionDatos(True, 1).EstatusInicio)
        Assert.Equal("OK", New ConexionDatos(True, 2).EstatusInicio)
    End Sub

    <Fact>
    Public Sub ConsultaTSqlDeLosFormulariosDevuelveLaSemilla()
        ' frmInicio.CargarCasetas: CONVERT and string "+".
        Dim casetas As DataSet = _datos.ObtenerFuenteDeDatos("select Ca.CasetaID,(Convert(Varchar(10),Ca.CasetaID) + '-'+ Ca.Descripcion) as Descripcion from Caseta Ca
                                        INNER JOIN Autopista Au
                                        ON Ca.AutopistaID=Au.AutopistaID
                                        Where Au.Activo=1
                                        order by Ca.Descripcion;")
        ' When EsFuenteDatosValido is false, the error text is left in _respuestaTexto, so it is
        ' passed as the assertion message.
        Assert.True(_datos.EsFuenteDatosValido(casetas), _datos._respuestaTexto)
        Assert.Equal("1-Plaza Uno", casetas.Tables(0).Rows(0)("Descripcion"))

        ' frmCarril.ValidarDispositivos: TOP through Maximo.
        Dim casetaID As Long = 0
        ' Maximo returns Nothing on success and writes the single value into its by-reference
        ' argument. Starting casetaID at 0 lets the next assertion prove the value was written.
        Assert.Null(_datos.Maximo("select top 1 CasetaID from Carril where Activo=1;", casetaID))
        Assert.Equal(1L, casetaID)
    End Sub

    <Fact>
    Public Sub ProcedimientoDeListaDeTagsDiceCargada()
        ' The stored-procedure variant returns a DataSet in the same way; EstatusID 1 on the first
        ' row is the value the test takes as "loaded".
        Dim estatus As DataSet = _datos.ObtenerFuenteDeDatosStore("spToll_Estatus")
        Assert.True(_datos.EsFuenteDatosValido(estatus), _datos._respuestaTexto)
        Assert.Equal(1, CInt(estatus.Tables(0).Rows(0)("EstatusID")))
    End Sub

    <Fact>
    Public Sub GuardarDetalleAlarmasEscribeLaAlarmaSinEnviar()
        ' The GUID suffix makes the description unique, so the lookup and the delete in Finally
        ' touch only this run's row.
        Dim descripcion As String = "Prueba alarma " & Guid.NewGuid().ToString("N")
        Try
            ' Before a log-in the session's user and shift are empty; the alarm is kept anyway.
            Assert.Null(_datos.GuardarDetalleAlarmas("", "A", 1, "1", 3, 1, descripcion, ""))
            Dim fila As DataSet = _datos.ObtenerFuenteDeDatos("select AlarmaID, Enviado, UsuarioID from DetalleAlarma where Descripcion='" & descripcion & "'")
            Assert.True(_datos.EsFuenteDatosValido(fila))
            ' The fifth argument, 3, is stored as AlarmaID. A new alarm starts with Enviado false,
            ' and the empty user is stored as NULL rather than as an empty string.
            Assert.Equal(3, CInt(fila.Tables(0).Rows(0)("AlarmaID")))
            Assert.False(Boolean.Parse(fila.Tables(0).Rows(0)("Enviado")))
            Assert.True(IsDBNull(fila.Tables(0).Rows(0)("UsuarioID")))
        Finally
            ' This runs even when an assertion above fails, so a failed run leaves no alarm row
            ' behind.
            _datos.Actualizar("delete from DetalleAlarma where Descripcion='" & descripcion & "'")
        End Try
    End Sub

    <Fact>
    Public Sub GuardarDetectadosPREEncolaElVehiculoYSuBitacora()
        Dim detectado As New DetectadoPRE With {.VehiculoID_ECT = "T01", .TipoVehiculo_ECT = "A", .Importe_ECT = 50D,
                                                 .VehiculoID_CR = "T01", .TipoVehiculo_CR = "A", .Importe_CR = 50D,
                                                 .FechaDeteccionECT = Now, .FechaMarcacionCR = Now}
        _datos.GuardarDetectadosPRE(detectado)
        ' The new row's key is read from _ultimoID straight after the save, before any other call
        ' on _datos. It is captured outside Try so that Finally can delete the rows of both
        ' tables.
        Dim id As Integer = _datos._ultimoID
        Try
            ' _respuestaID is 1 after a successful save.
            Assert.Equal(1, _datos._respuestaID)
            Dim cola As DataSet = _datos.ObtenerFuenteDeDatos("Select top 1 * from DetectadosPRE where DetectadosPREID=" & id)
            Assert.True(_datos.EsFuenteDatosValido(cola))
            Assert.Equal("T01", cola.Tables(0).Rows(0)("VehiculoID_ECT"))
            ' The queued vehicle starts with EstatusTag false, and its log row starts with Salida
            ' false.
            Assert.False(Boolean.Parse(cola.Tables(0).Rows(0)("EstatusTag")))
            Dim bitacora As DataSet = _datos.ObtenerFuenteDeDatos("SELECT * FROM DetectadosPRELog WHERE DetectadosPREID=" & id)
            Assert.True(_datos.EsFuenteDatosValido(bitacora))
            Assert.False(CBool(bitacora.Tables(0).Rows(0)("Salida")))
        Finally
            _datos.Actualizar("Delete from DetectadosPRE where DetectadosPREID=" & id)
            _datos.Actualizar("Delete from DetectadosPRELog where DetectadosPREID=" & id)
        End Try
    End Sub

    <Fact>
    Public Sub GuardarDatosFolioGuardaElFolioSoloSiElPagoLoGenera()
        ' Operation 9 with sense "Z" keys a row that only this test uses. It starts with folio 10
        ' and sequential 20, and Finally deletes it by the same key.
        Assert.Null(_datos.InicializarFolio(0, 10, 20, 9, "Z"))
        Try
            ' With the flag False only the sequential moves, to 21, and the folio stays 10
            ' ("10/21"). In the next call the flag is True, so folio 11 is stored as well
            ' ("11/22").
            Assert.Null(_datos.GuardarDatosFolio(0, 21, "DE", False, 9, "Z"))
            Assert.Equal("10/21", FolioYSecuencial())
            Assert.Null(_datos.GuardarDatosFolio(11, 22, "NOR", True, 9, "Z"))
            Assert.Equal("11/22", FolioYSecuencial())
        Finally
            _datos.Actualizar("delete from Folio where OperacionID=9 And Sentido='Z'")
        End Try
    End Sub

    ''' <summary>
    ''' Formats the first row for operation 9 and sense "Z" as folio, slash, sequential; it assumes
    ''' that row exists.
    ''' </summary>
    Private Function FolioYSecuencial() As String
        Dim folio As DataSet = _datos.ObtenerFuenteDeDatos("select top 1 Secuencial,Folio from Folio where OperacionID=9 And Sentido='Z'")
        Return folio.Tables(0).Rows(0)("Folio") & "/" & folio.Tables(0).Rows(0)("Secuencial")
    End Function

    <Fact>
    Public Sub SqlErroneoVuelveComoExcepcionYSinFilas()
        ' Actualizar returns the database error instead of throwing it, and the error's message
        ' names the unknown column.
        Dim falla As Exception = _datos.Actualizar("Update Carril Set NoExiste=1")
        Assert.NotNull(falla)
        Assert.Contains("NoExiste", falla.Message)

        Dim consulta As DataSet = _datos.ObtenerFuenteDeDatos("select * from TablaQueNoExiste")
        Assert.False(_datos.EsFuenteDatosValido(consulta))
        Assert.NotEqual("", _datos._respuestaTexto)

        ' The sentinel 7 proves that a failing Maximo leaves its by-reference argument unchanged.
        Dim valor As Long = 7
        Assert.NotNull(_datos.Maximo("select Max(NoExiste) from Carril", valor))
        Assert.Equal(7L, valor)
    End Sub

End Class
