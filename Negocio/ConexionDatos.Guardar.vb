Imports Negocio.Entidades

' The rows the lane writes through named methods: alarms, log, crossings, detections, shifts,
' folios, fares, users and cash operations. Each returns (or keeps in _respuestaTexto) the failure
' instead of throwing. A date the caller hands over as SQL text goes to the server as it is.
Partial Public Class ConexionDatos

    ''' <summary>
    ''' Records an alarm or event of the lane (DetalleAlarma), dated now, not yet sent.
    ''' </summary>
    Public Function GuardarDetalleAlarmas(usuarioID As Object, cuerpo As String, carrilID As Object, carrilNacional As Object,
                                          alarmaID As Integer, casetaID As Object, descripcion As String, turnoID As Object) As Exception
        Dim ahora As Date = Now
        Return Insertar("DetalleAlarma",
                        "Fecha", ahora.Date, "Hora", ahora.TimeOfDay, "UsuarioID", Numero(usuarioID), "Cuerpo", cuerpo,
                        "CarrilID", Numero(carrilID), "CarrilNacional", Numero(carrilNacional), "AlarmaID", alarmaID,
                        "CasetaID", Numero(casetaID), "Descripcion", descripcion, "Enviado", False, "Folio", "NA",
                        "TurnoID", Numero(turnoID), "Solicitud", 0)
    End Function

    ''' <summary>
    ''' Records a user's action in the lane's log (Bitacora); 1 when written, 0 when not.
    ''' </summary>
    Public Function GuardarDatosLog(usuarioID As Object, movimientoID As Integer, descripcion As String, carrilID As Object, cuerpo As String) As Integer
        Dim resultado As Exception = Insertar("Bitacora",
                                              "UsuarioID", Numero(usuarioID), "MovimientoID", movimientoID, "Descripcion", descripcion,
                                              "CarrilID", Numero(carrilID), "Cuerpo", cuerpo, "Fecha", Now)
        Return If(resultado Is Nothing, 1, 0)
    End Function

    ''' <summary>
    ''' Records a tag read or balance check (HistorialLecturas).
    ''' </summary>
    Public Sub GuardarHistorialLecturas(tipo As String, descripcion As String, tagID As Object)
        Insertar("HistorialLecturas", "Tipo", tipo, "Descripcion", descripcion, "TagID", If(tagID Is Nothing, Nothing, tagID.ToString()), "Fecha", Now)
    End Sub

    ''' <summary>
    ''' Writes a crossing to Aforo, the lane's final record of crossings.
    ''' </summary>
    Public Function GuardarDatosAforo(detectadosPREID As Long, casetaID As Integer, fechaOperacion As Date, fechaTurno As Date, turnoID As Integer,
                                      horaEvento As TimeSpan, tramoID As Integer, carrilID As Integer, cuerpo As String, secuencial As Integer,
                                      folio As Integer, vehiculoID_ECT As String, tipoVehiculo_ECT As String, importe_ECT As Decimal,
                                      tarifaEE_ECT As Decimal, tipoEje_ECT As String, cantidadEje_ECT As Integer, importeEE_ECT As Decimal,
                                      vehiculoID_CR As String, importe_CR As Decimal, tipoVehiculo_CR As String, tarifaEE_CR As Decimal,
                                      tipoEje_CR As String, cantidadEje_CR As Integer, importeEE_CR As Decimal, pagoID As String,
                                      excentoID As Integer, usuarioID As Integer, numeroTarjeta As String, tipoTarjeta As String,
                                      fechaMarcacionCR As Object, codigoFacturacion As String, pagado As Short, importe_EAP As Decimal,
                                      tipoEje_EAP As String, cantidadEje_EAP As Integer, tarifaEE_EAP As Decimal, importeEE_EAP As Decimal,
                                      fechaDeteccionEAP As Object, fechaDeteccionECT As Object, vehiculoID_EAP As String, tipoVehiculo_EAP As String,
                                      fecha As Object, placas As String, tramoIDOrigen As Integer, operacionID As Integer, residente As String,
                                      autorizacion As String, importe As Decimal, operadorTLP As String, tipoTLP As String,
                                      categoriaTLP As String, estatusTLP As Boolean, nombreImagen As String) As Exception
        Return Insertar("Aforo",
                        "DetectadosPREID", detectadosPREID, "CasetaID", casetaID, "FechaOperacion", fechaOperacion, "FechaTurno", fechaTurno,
                        "TurnoID", turnoID, "HoraEvento", horaEvento, "TramoID", tramoID, "CarrilID", carrilID, "Cuerpo", cuerpo,
                        "Secuencial", secuencial, "Folio", folio, "VehiculoID_ECT", vehiculoID_ECT, "TipoVehiculo_ECT", tipoVehiculo_ECT,
                        "Importe_ECT", importe_ECT, "TarifaEE_ECT", tarifaEE_ECT, "TipoEje_ECT", tipoEje_ECT, "CantidadEje_ECT", cantidadEje_ECT,
                        "ImporteEE_ECT", importeEE_ECT, "VehiculoID_CR", vehiculoID_CR, "Importe_CR", importe_CR,
                        "TipoVehiculo_CR", tipoVehiculo_CR, "TarifaEE_CR", tarifaEE_CR, "TipoEje_CR", tipoEje_CR,
                        "CantidadEje_CR", cantidadEje_CR, "ImporteEE_CR", importeEE_CR, "PagoID", pagoID, "ExcentoID", excentoID,
                        "UsuarioID", usuarioID, "NumeroTarjeta", numeroTarjeta, "TipoTarjeta", tipoTarjeta,
                        "FechaMarcacionCR", fechaMarcacionCR, "CodigoFacturacion", codigoFacturacion, "Pagado", pagado <> 0,
                        "Importe_EAP", importe_EAP, "TipoEje_EAP", tipoEje_EAP, "CantidadEje_EAP", cantidadEje_EAP,
                        "TarifaEE_EAP", tarifaEE_EAP, "ImporteEE_EAP", importeEE_EAP, "FechaDeteccionEAP", fechaDeteccionEAP,
                        "FechaDeteccionECT", fechaDeteccionECT, "VehiculoID_EAP", vehiculoID_EAP, "TipoVehiculo_EAP", tipoVehiculo_EAP,
                        "Fecha", fecha, "Placas", placas, "TramoIDOrigen", tramoIDOrigen, "OperacionID", operacionID,
                        "Residente", residente, "Autorizacion", autorizacion, "Importe", importe, "OperadorTLP", operadorTLP,
                        "TipoTLP", tipoTLP, "CategoriaTLP", categoriaTLP, "EstatusTLP", estatusTLP, "NombreImagen", nombreImagen)
    End Function

    ''' <summary>
    ''' Writes a crossing to AforoTemporal, where it waits until it is paid and moved to Aforo.
    ''' Its Fecha is now.
    ''' </summary>
    Public Function GuardarDatosAforoTemporal(detectadosPREID As Long, casetaID As Integer, fechaOperacion As Date, fechaTurno As Date, turnoID As Integer,
                                              horaEvento As TimeSpan, tramoID As Integer, carrilID As Integer, cuerpo As String, secuencial As Integer,
                                              folio As Integer, vehiculoID_ECT As String, tipoVehiculo_ECT As String, importe_ECT As Decimal,
                                              tarifaEE_ECT As Decimal, tipoEje_ECT As String, cantidadEje_ECT As Integer, importeEE_ECT As Decimal,
                                              vehiculoID_CR As String, tipoVehiculo_CR As String, importe_CR As Decimal, tarifaEE_CR As Decimal,
                                              tipoEje_CR As String, cantidadEje_CR As Integer, importeEE_CR As Decimal, pagoID As String,
                                              excentoID As Integer, usuarioID As Integer, numeroTarjeta As String, tipoTarjeta As String,
                                              fechaMarcacionCR As Object, codigoFacturacion As String, pagado As Boolean, importe_EAP As Decimal,
                                              tipoEje_EAP As String, cantidadEje_EAP As Integer, tarifaEE_EAP As Decimal, importeEE_EAP As Decimal,
                                              fechaDeteccionEAP As Object, fechaDeteccionECT As Object, vehiculoID_EAP As String, tipoVehiculo_EAP As String,
                                              placas As String, tramoIDOrigen As Integer, operacionID As Integer, rutaUSB As String,
                                              residente As String, autorizacion As String, importe As Decimal, operadorTLP As String,
                                              tipoTLP As String, categoriaTLP As String, estatusTLP As Boolean, nombreImagen As String) As Exception
        Return Insertar("AforoTemporal",
                        "DetectadosPREID", detectadosPREID, "CasetaID", casetaID, "FechaOperacion", fechaOperacion, "FechaTurno", fechaTurno,
                        "TurnoID", turnoID, "HoraEvento", horaEvento, "TramoID", tramoID, "CarrilID", carrilID, "Cuerpo", cuerpo,
                        "Secuencial", secuencial, "Folio", folio, "VehiculoID_ECT", vehiculoID_ECT, "TipoVehiculo_ECT", tipoVehiculo_ECT,
                        "Importe_ECT", importe_ECT, "TarifaEE_ECT", tarifaEE_ECT, "TipoEje_ECT", tipoEje_ECT, "CantidadEje_ECT", cantidadEje_ECT,
                        "ImporteEE_ECT", importeEE_ECT, "VehiculoID_CR", vehiculoID_CR, "TipoVehiculo_CR", tipoVehiculo_CR,
                        "Importe_CR", importe_CR, "TarifaEE_CR", tarifaEE_CR, "TipoEje_CR", tipoEje_CR, "CantidadEje_CR", cantidadEje_CR,
                        "ImporteEE_CR", importeEE_CR, "PagoID", pagoID, "ExcentoID", excentoID, "UsuarioID", usuarioID,
                        "NumeroTarjeta", numeroTarjeta, "TipoTarjeta", tipoTarjeta, "FechaMarcacionCR", fechaMarcacionCR,
                        "CodigoFacturacion", codigoFacturacion, "Pagado", pagado, "Importe_EAP", importe_EAP, "TipoEje_EAP", tipoEje_EAP,
                        "CantidadEje_EAP", cantidadEje_EAP, "TarifaEE_EAP", tarifaEE_EAP, "ImporteEE_EAP", importeEE_EAP,
                        "FechaDeteccionEAP", fechaDeteccionEAP, "FechaDeteccionECT", fechaDeteccionECT, "VehiculoID_EAP", vehiculoID_EAP,
                        "TipoVehiculo_EAP", tipoVehiculo_EAP, "Fecha", Now, "Placas", placas, "TramoIDOrigen", tramoIDOrigen,
                        "OperacionID", operacionID, "RutaUSB", rutaUSB, "Residente", residente, "Autorizacion", autorizacion,
                        "Importe", importe, "OperadorTLP", operadorTLP, "TipoTLP", tipoTLP, "CategoriaTLP", categoriaTLP,
                        "EstatusTLP", estatusTLP, "NombreImagen", nombreImagen)
    End Function

    ''' <summary>
    ''' Puts the exit detection (EAP) into a crossing of tabla (Aforo or AforoTemporal) by its Consecutivo.
    ''' </summary>
    Public Function ActualizarAforoTemporal_EAP(tabla As String, vehiculoID_EAP As String, tipoVehiculo_EAP As String, importe_EAP As Decimal,
                                                tipoEje_EAP As String, cantidadEje_EAP As Integer, tarifaEE_EAP As Decimal, consecutivo As Integer,
                                                importeEE_EAP As Decimal, fechaDeteccionEAP As Object) As Exception
        Return ActualizarEAP(tabla, "Consecutivo", consecutivo, vehiculoID_EAP, tipoVehiculo_EAP, importe_EAP, tipoEje_EAP, cantidadEje_EAP,
                             tarifaEE_EAP, importeEE_EAP, fechaDeteccionEAP)
    End Function

    ''' <summary>
    ''' Puts the exit detection (EAP) into the crossings of tabla marked at fechaMarcacionCR.
    ''' </summary>
    Public Function ActualizarAforo(tabla As String, vehiculoID_EAP As String, tipoVehiculo_EAP As String, importe_EAP As Decimal,
                                    tipoEje_EAP As String, cantidadEje_EAP As Integer, tarifaEE_EAP As Decimal, importeEE_EAP As Decimal,
                                    fechaDeteccionEAP As Object, fechaMarcacionCR As Object) As Exception
        Return ActualizarEAP(tabla, "FechaMarcacionCR", fechaMarcacionCR, vehiculoID_EAP, tipoVehiculo_EAP, importe_EAP, tipoEje_EAP, cantidadEje_EAP,
                             tarifaEE_EAP, importeEE_EAP, fechaDeteccionEAP)
    End Function

    ''' <summary>Writes the exit detection's columns of tabla on the crossings whose column columna holds valor.</summary>
    Private Function ActualizarEAP(tabla As String, columna As String, valor As Object, vehiculoID_EAP As String, tipoVehiculo_EAP As String,
                                   importe_EAP As Decimal, tipoEje_EAP As String, cantidadEje_EAP As Integer, tarifaEE_EAP As Decimal,
                                   importeEE_EAP As Decimal, fechaDeteccionEAP As Object) As Exception
        Return Ejecutar("UPDATE " & tabla & " SET VehiculoID_EAP=@VehiculoID_EAP, TipoVehiculo_EAP=@TipoVehiculo_EAP, Importe_EAP=@Importe_EAP, " &
                        "TipoEje_EAP=@TipoEje_EAP, CantidadEje_EAP=@CantidadEje_EAP, TarifaEE_EAP=@TarifaEE_EAP, ImporteEE_EAP=@ImporteEE_EAP, " &
                        "FechaDeteccionEAP=@FechaDeteccionEAP WHERE " & columna & "=@Valor",
                        "@VehiculoID_EAP", vehiculoID_EAP, "@TipoVehiculo_EAP", tipoVehiculo_EAP, "@Importe_EAP", importe_EAP,
                        "@TipoEje_EAP", tipoEje_EAP, "@CantidadEje_EAP", cantidadEje_EAP, "@TarifaEE_EAP", tarifaEE_EAP,
                        "@ImporteEE_EAP", importeEE_EAP, "@FechaDeteccionEAP", fechaDeteccionEAP, "@Valor", valor)
    End Function

    ''' <summary>
    ''' Puts the detected class (ECT) into a crossing of AforoTemporal by its Consecutivo.
    ''' </summary>
    Public Function ActualizarAforoTemporal_ECT(vehiculoID_ECT As String, tipoVehiculo_ECT As String, importe_ECT As Decimal, tipoEje_ECT As String,
                                                cantidadEje_ECT As Integer, tarifaEE_ECT As Decimal, consecutivo As Integer, importeEE_ECT As Decimal,
                                                fechaDeteccionECT As Object) As Exception
        Return Ejecutar("UPDATE AforoTemporal SET VehiculoID_ECT=@VehiculoID_ECT, TipoVehiculo_ECT=@TipoVehiculo_ECT, Importe_ECT=@Importe_ECT, " &
                        "TipoEje_ECT=@TipoEje_ECT, CantidadEje_ECT=@CantidadEje_ECT, TarifaEE_ECT=@TarifaEE_ECT, ImporteEE_ECT=@ImporteEE_ECT, " &
                        "FechaDeteccionECT=@FechaDeteccionECT WHERE Consecutivo=@Consecutivo",
                        "@VehiculoID_ECT", vehiculoID_ECT, "@TipoVehiculo_ECT", tipoVehiculo_ECT, "@Importe_ECT", importe_ECT,
                        "@TipoEje_ECT", tipoEje_ECT, "@CantidadEje_ECT", cantidadEje_ECT, "@TarifaEE_ECT", tarifaEE_ECT,
                        "@ImporteEE_ECT", importeEE_ECT, "@FechaDeteccionECT", fechaDeteccionECT, "@Consecutivo", consecutivo)
    End Function

    ''' <summary>
    ''' Marks paid the crossings of Aforo written unpaid (lanes that charge after the exit detection).
    ''' </summary>
    Public Sub ActualizarPagadoAforo()
        Ejecutar("UPDATE Aforo SET Pagado=1 WHERE Pagado=0")
    End Sub

    ''' <summary>
    ''' Queues a detected vehicle (DetectadosPRE, with its copy in DetectadosPRELog); its key goes
    ''' to _ultimoID and _respuestaID is 1 when both rows were written. The row is queued with no
    ''' tag: the crossing's tag validation attaches one later (GuardarDetectadosTelepeaje), so the tag
    ''' fields the lane's reused object still holds from an earlier vehicle are not written.
    ''' </summary>
    Public Sub GuardarDetectadosPRE(detectado As DetectadoPRE)
        Dim columnas As Object() = {"VehiculoID_ECT", detectado.VehiculoID_ECT, "TipoVehiculo_ECT", detectado.TipoVehiculo_ECT,
            "Importe_ECT", detectado.Importe_ECT, "TarifaEE_ECT", detectado.TarifaEE_ECT, "TipoEje_ECT", detectado.TipoEje_ECT,
            "CantidadEje_ECT", detectado.CantidadEje_ECT, "ImporteEE_ECT", detectado.ImporteEE_ECT, "VehiculoID_CR", detectado.VehiculoID_CR,
            "TipoVehiculo_CR", detectado.TipoVehiculo_CR, "Importe_CR", detectado.Importe_CR, "TarifaEE_CR", detectado.TarifaEE_CR,
            "TipoEje_CR", detectado.TipoEje_CR, "CantidadEje_CR", detectado.CantidadEje_CR, "ImporteEE_CR", detectado.ImporteEE_CR,
            "FechaDeteccionECT", detectado.FechaDeteccionECT, "FechaMarcacionCR", detectado.FechaMarcacionCR, "Procesado", detectado.Procesado,
            "TagID", "", "EstatusTag", False, "DescripcionTag", "", "SaldoTag", 0D}
        If Insertar("DetectadosPRE", columnas) IsNot Nothing Then Return
        Dim id As Long = 0
        If Maximo("SELECT MAX(DetectadosPREID) FROM DetectadosPRE", id) IsNot Nothing Then
            _respuestaID = 0
            Return
        End If
        _ultimoID = CInt(id)
        Insertar("DetectadosPRELog", columnas.Concat({"DetectadosPREID", id, "Salida", False}).ToArray())
    End Sub

    ''' <summary>
    ''' Records an exit detection (DetectadosEAP); _respuestaID is 1 when written.
    ''' </summary>
    Public Sub GuardarDetectadosEAP(detectado As DetectadoEAP)
        Insertar("DetectadosEAP",
                 "CasetaID", detectado.CasetaID, "FechaOperacion", detectado.FechaOperacion, "FechaTurno", detectado.FechaTurno,
                 "TurnoID", detectado.TurnoID, "HoraEvento", detectado.HoraEvento, "TramoID", detectado.TramoID, "CarrilID", detectado.CarrilID,
                 "Cuerpo", detectado.Cuerpo, "Secuencial", detectado.Secuencial, "Folio", detectado.Folio, "PagoID", detectado.PagoID,
                 "VehiculoID_EAP", detectado.VehiculoID_EAP, "TipoVehiculo_EAP", detectado.TipoVehiculo_EAP, "Importe_EAP", detectado.Importe_EAP,
                 "TarifaEE_EAP", detectado.TarifaEE_EAP, "TipoEje_EAP", detectado.TipoEje_EAP, "CantidadEje_EAP", detectado.CantidadEje_EAP,
                 "ImporteEE_EAP", detectado.ImporteEE_EAP, "FechaDeteccionEAP", detectado.FechaDeteccionEAP, "Fecha", Now)
    End Sub

    ''' <summary>
    ''' Records a tag read during a detected vehicle's crossing (DetectadosTelepeaje). The read that
    ''' decides the crossing (Actualiza = 1) is also put on the vehicle's DetectadosPRE and
    ''' DetectadosPRELog rows.
    ''' </summary>
    Public Sub GuardarDetectadosTelepeaje(detectado As DetectadosTelepeaje)
        If Insertar("DetectadosTelepeaje",
                    "DetectadosPREID", detectado.DetectadosPPREID, "TagID", detectado.TagID, "TipoTag", detectado.TipoTag,
                    "ClaseID", detectado.ClaseID, "EstatusTag", detectado.EstatusTag, "DescripcionTag", detectado.DescripcionTag,
                    "SaldoTag", detectado.SaldoTag, "ImporteCR", detectado.ImporteCR, "Actualiza", detectado.Actualiza, "Fecha", Now) IsNot Nothing Then Return
        If detectado.Actualiza <> 1 Then Return
        For Each tabla As String In {"DetectadosPRE", "DetectadosPRELog"}
            Ejecutar("UPDATE " & tabla & " SET TagID=@TagID, EstatusTag=@EstatusTag, DescripcionTag=@DescripcionTag, SaldoTag=@SaldoTag, " &
                     "TipoTag=@TipoTag, ClaseID=@ClaseID WHERE DetectadosPREID=@DetectadosPREID",
                     "@TagID", detectado.TagID, "@EstatusTag", detectado.EstatusTag, "@DescripcionTag", detectado.DescripcionTag,
                     "@SaldoTag", detectado.SaldoTag, "@TipoTag", detectado.TipoTag, "@ClaseID", detectado.ClaseID,
                     "@DetectadosPREID", detectado.DetectadosPPREID)
        Next
    End Sub

    ''' <summary>
    ''' The crossing charged at the booth that waits for its exit detection (DetectadosTemporal):
    ''' operacion 1 empties the list, 2 adds the crossing marked at fechaMarcacionCR with pagoID.
    ''' </summary>
    Public Sub GuardarDetectadosTemporal(operacion As Integer, fechaMarcacionCR As Object, pagoID As String)
        Select Case operacion
            Case 1
                Ejecutar("DELETE FROM DetectadosTemporal")
            Case 2
                Insertar("DetectadosTemporal", "DetectadosPREID", 0, "FechaMarcacionCR", fechaMarcacionCR, "PagoID", pagoID)
        End Select
    End Sub

    ''' <summary>
    ''' Opens a shift of the lane (DetalleTurno). Times are HHmmss text.
    ''' </summary>
    Public Function GuardarDatosDetalleTurno(cuerpo As String, casetaID As Integer, turnoID As Integer, fechaOperacion As Date, fechaTurno As Date,
                                             horaInicio As String, horaFin As String, estatusCarril As String, carrilID As Integer,
                                             tramoID As Integer, usuarioID As Object, folioCierre As String, cerrado As Integer,
                                             operacion As String, operacionID As Integer, encargadoTurnoID As Object,
                                             fecHrDebeCerrar As Object) As Exception
        Return Insertar("DetalleTurno",
                        "TurnoID", turnoID, "CasetaID", casetaID, "TramoID", tramoID, "CarrilID", carrilID, "Cuerpo", cuerpo,
                        "UsuarioID", Numero(usuarioID), "FechaOperacion", fechaOperacion, "FechaTurno", fechaTurno, "HoraInicio", horaInicio,
                        "HoraFin", horaFin, "EstatusCarril", estatusCarril, "Cerrado", cerrado <> 0, "Operacion", operacion,
                        "OperacionID", operacionID, "EncargadoTurnoID", Numero(encargadoTurnoID), "FolioCierre", folioCierre,
                        "FecHrDebeCerrar", fecHrDebeCerrar)
    End Function

    ''' <summary>
    ''' Closes a shift: its end date, end time (HHmmss) and closing folio.
    ''' </summary>
    Public Function ActualizarDetalleTurno(detalleTurnoID As Integer, fechaFin As Date, horaFin As String, folioCierre As String) As Exception
        Return Ejecutar("UPDATE DetalleTurno SET FechaFin=@FechaFin, HoraFin=@HoraFin, FolioCierre=@FolioCierre, Cerrado=1 " &
                        "WHERE DetalleTurnoID=@DetalleTurnoID",
                        "@FechaFin", fechaFin, "@HoraFin", horaFin, "@FolioCierre", folioCierre, "@DetalleTurnoID", detalleTurnoID)
    End Function

    ''' <summary>
    ''' Keeps the last folio and sequence used by an operation mode and body (Folio). The folio is
    ''' kept only when the payment type makes one (generaFolio); the sequence always.
    ''' </summary>
    Public Function GuardarDatosFolio(folio As Integer, secuencial As Integer, pagoID As String, generaFolio As Boolean,
                                      operacionID As Integer, sentido As String) As Exception
        If generaFolio Then
            Return Ejecutar("UPDATE Folio SET Folio=@Folio, Secuencial=@Secuencial WHERE OperacionID=@OperacionID AND Sentido=@Sentido",
                            "@Folio", folio, "@Secuencial", secuencial, "@OperacionID", operacionID, "@Sentido", sentido)
        End If
        Return Ejecutar("UPDATE Folio SET Secuencial=@Secuencial WHERE OperacionID=@OperacionID AND Sentido=@Sentido",
                        "@Secuencial", secuencial, "@OperacionID", operacionID, "@Sentido", sentido)
    End Function

    ''' <summary>
    ''' Sets the folio and sequence of a Folio row (consecutivo), or adds one when consecutivo is 0.
    ''' </summary>
    Public Function InicializarFolio(consecutivo As Integer, folio As Integer, secuencial As Integer, operacionID As Integer, sentido As String) As Exception
        If consecutivo > 0 Then
            Return Ejecutar("UPDATE Folio SET Folio=@Folio, Secuencial=@Secuencial, OperacionID=@OperacionID, Sentido=@Sentido WHERE Consecutivo=@Consecutivo",
                            "@Folio", folio, "@Secuencial", secuencial, "@OperacionID", operacionID, "@Sentido", sentido, "@Consecutivo", consecutivo)
        End If
        Return Insertar("Folio", "Folio", folio, "Secuencial", secuencial, "OperacionID", operacionID, "Sentido", sentido)
    End Function

    ''' <summary>
    ''' Adds a fare (Tarifa), loaded now.
    ''' </summary>
    Public Function GuardarDatosTarifa(tarifa As Negocio.Tarifa) As Exception
        Return Insertar("Tarifa",
                        "CasetaID", tarifa.CasetaID, "TramoID", tarifa.TramoID, "TipoPagoID", tarifa.TipoPagoID, "VehiculoID", tarifa.VehiculoID,
                        "Importe", tarifa.Importe, "FechaInicio", tarifa.FechaInicio, "FechaFin", tarifa.FechaFin,
                        "ImporteEjeLigero", tarifa.ImporteEjeLigero, "ImporteEjePesado", tarifa.ImporteEjePesado, "FechaCarga", Now,
                        "Activo", tarifa.Activo, "Enproceso", tarifa.Enproceso, "MEE", tarifa.MEE)
    End Function

    ''' <summary>
    ''' Adds a user, or with edicion changes the rows of that UsuarioID.
    ''' </summary>
    Public Function GuardarDatosUsuario(casetaID As Integer, usuarioID As Object, nombre As String, apellidoPaterno As String,
                                        apellidoMaterno As String, password As String, usuarioTipoID As Object, activo As String,
                                        edicion As Boolean) As Exception
        If edicion Then
            Return Ejecutar("UPDATE Usuario SET CasetaID=@CasetaID, Nombre=@Nombre, ApellidoPaterno=@ApellidoPaterno, ApellidoMaterno=@ApellidoMaterno, " &
                            "Password=@Password, UsuarioTipoID=@UsuarioTipoID, Activo=@Activo WHERE UsuarioID=@UsuarioID",
                            "@CasetaID", casetaID, "@Nombre", nombre, "@ApellidoPaterno", apellidoPaterno, "@ApellidoMaterno", apellidoMaterno,
                            "@Password", password, "@UsuarioTipoID", usuarioTipoID, "@Activo", activo, "@UsuarioID", usuarioID)
        End If
        Return Insertar("Usuario",
                        "UsuarioID", usuarioID, "CasetaID", casetaID, "Nombre", nombre, "ApellidoPaterno", apellidoPaterno,
                        "ApellidoMaterno", apellidoMaterno, "Password", password, "UsuarioTipoID", usuarioTipoID, "Activo", activo, "Fecha", Now)
    End Function

    ''' <summary>
    ''' Records a cash operation of the shift (Operacion): float, withdrawal or count. horaInicio is
    ''' the shift's start, HHmmss; fecha the moment of the operation.
    ''' </summary>
    Public Function GuardarRetiro(casetaID As Integer, tramoID As Integer, usuarioID As Object, carrilID As Integer, cuerpo As String,
                                  carrilNacional As Object, turnoID As Integer, fechaOperacion As Date, fechaTurno As Date, horaInicio As String,
                                  importe As Decimal, tipoMoneda As String, tipoOperacion As String, fecha As Object, esDeOrigenArqueo As Boolean,
                                  operacionID As Integer, rutaArchivo As String) As Exception
        Dim hora As TimeSpan = If(horaInicio.Length = 6 AndAlso IsNumeric(horaInicio),
                                  New TimeSpan(CInt(horaInicio.Substring(0, 2)), CInt(horaInicio.Substring(2, 2)), CInt(horaInicio.Substring(4, 2))),
                                  TimeSpan.Parse(horaInicio))
        Return Insertar("Operacion",
                        "CasetaID", casetaID, "TramoID", tramoID, "UsuarioID", Numero(usuarioID), "CarrilID", carrilID, "Cuerpo", cuerpo,
                        "CarrilNacional", Numero(carrilNacional), "TurnoID", turnoID, "FechaOperacion", fechaOperacion, "FechaTurno", fechaTurno,
                        "HoraInicio", hora, "Importe", importe, "TipoMoneda", tipoMoneda, "TipoOperacion", tipoOperacion,
                        "EsDeOrigenArqueo", esDeOrigenArqueo, "OperacionID", operacionID, "RutaArchivo", rutaArchivo,
                        "RetiroFondo", False, "Fecha", fecha)
    End Function

    ''' <summary>
    ''' Keeps the audit photo of a crossing (ImagenTitulacion).
    ''' </summary>
    Public Function GuardarFotoAuditoria(imagen As Byte(), nombreImagen As String, fechaEnvio As Date, fechaInsertado As Date) As Exception
        Return Insertar("ImagenTitulacion", "ImagenBinario", imagen, "NombreImagen", nombreImagen, "FechaEnvio", fechaEnvio, "FechaInsertado", fechaInsertado)
    End Function

    ''' <summary>
    ''' Writes a tag's balance after a charge to the toll list (Telepeaje..Toll).
    ''' </summary>
    Public Sub GuardarNuevoSaldoTLP(tagID As String, saldo As Decimal)
        Ejecutar("UPDATE Telepeaje..Toll SET Saldo=@Saldo, FechaSaldo=@FechaSaldo WHERE TagID=@TagID",
                 "@Saldo", saldo, "@FechaSaldo", Now, "@TagID", tagID)
    End Sub

    ''' <summary>
    ''' The lane database's upkeep, run at each shift opening and closing: once a day (when the
    ''' last upkeep, fechaMantenimiento, is of an earlier day) it removes the crossings already
    ''' replicated and the alarms already sent that are older than that last upkeep, and dates the
    ''' new one in Carril.
    ''' </summary>
    Public Function IniciarMantenimiento(fechaMantenimiento As Date) As Exception
        If fechaMantenimiento.Date >= Today Then Return Nothing
        Dim resultado As Exception = Ejecutar("DELETE FROM Aforo WHERE Replicado=1 AND Fecha < @Fecha", "@Fecha", fechaMantenimiento)
        If resultado Is Nothing Then resultado = Ejecutar("DELETE FROM DetalleAlarma WHERE Enviado=1 AND Fecha < @Fecha", "@Fecha", fechaMantenimiento.Date)
        If resultado Is Nothing Then resultado = Ejecutar("UPDATE Carril SET FechaMantenimiento=@Fecha WHERE Activo=1", "@Fecha", Now)
        Return resultado
    End Function

    ''' <summary>
    ''' Changes the data of a lane (Carril) from the lane data screen.
    ''' </summary>
    Public Function ActualizarDatosCarrilEmergente(carrilID As Object, carrilNacional As Object, cuerpo As String, casetaID As Object,
                                                   caseta As String, tramoID As Object, tramo As String, operacion As String,
                                                   operacionID As Object, ipFTP As String, plaza As String, generarTXT As Object,
                                                   tipoTXT As String, tlpCobroAutomatico As Object, tlpCorteAutomatico As Object) As Exception
        Return Ejecutar("UPDATE Carril SET CarrilNacional=@CarrilNacional, Cuerpo=@Cuerpo, CasetaID=@CasetaID, Caseta=@Caseta, TramoID=@TramoID, " &
                        "Tramo=@Tramo, Operacion=@Operacion, OperacionID=@OperacionID, IPFTP=@IPFTP, Plaza=@Plaza, GenerarTXT=@GenerarTXT, " &
                        "TipoTXT=@TipoTXT, TLPCobroAutomatico=@TLPCobroAutomatico, TLPCorteAutomatico=@TLPCorteAutomatico WHERE CarrilID=@CarrilID",
                        "@CarrilNacional", Numero(carrilNacional), "@Cuerpo", cuerpo, "@CasetaID", Numero(casetaID), "@Caseta", caseta,
                        "@TramoID", Numero(tramoID), "@Tramo", tramo, "@Operacion", operacion, "@OperacionID", Numero(operacionID),
                        "@IPFTP", ipFTP, "@Plaza", plaza, "@GenerarTXT", generarTXT, "@TipoTXT", tipoTXT,
                        "@TLPCobroAutomatico", tlpCobroAutomatico, "@TLPCorteAutomatico", tlpCorteAutomatico, "@CarrilID", Numero(carrilID))
    End Function

    ''' <summary>
    ''' Heading of the video caption of a cash operation.
    ''' </summary>
    Public Function ComplementarLeyendaTitulacion(tipoOperacion As String) As String
        Select Case tipoOperacion.ToUpper()
            Case "FONDO"
                Return "FONDO INICIAL"
            Case "RETIROFIO"
                Return "RETIRO F.I.O"
            Case Else
                Return tipoOperacion.ToUpper()
        End Select
    End Function

    ''' <summary>
    ''' Adds a row to tabla; columnasYValores are pairs of column and value.
    ''' </summary>
    Private Function Insertar(tabla As String, ParamArray columnasYValores() As Object) As Exception
        Dim columnas As New List(Of String)
        Dim parametros As New List(Of Object)
        For i As Integer = 0 To columnasYValores.Length - 2 Step 2
            columnas.Add(CStr(columnasYValores(i)))
            parametros.Add("@" & CStr(columnasYValores(i)))
            parametros.Add(columnasYValores(i + 1))
        Next
        Return Ejecutar("INSERT INTO " & tabla & " (" & String.Join(", ", columnas) & ") VALUES (@" & String.Join(", @", columnas) & ")",
                        parametros.ToArray())
    End Function

    ''' <summary>
    ''' A number taken from the session, where an empty value means none (NULL).
    ''' </summary>
    Private Shared Function Numero(valor As Object) As Object
        If valor Is Nothing OrElse valor.ToString().Trim().Length = 0 Then Return Nothing
        Return valor
    End Function

End Class
