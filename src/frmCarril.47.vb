' Turns a raw classification reading from the lane equipment into a toll class code and acts on
' it. Lane-entry ("CRI") and lane-end ("CRF") signals are handled first; they purge expired tag
' readings, stamp or reset the crossing time and start the tag timer. Classes starting with "T"
' are then mapped and, in PRE mode, inserted as detections, stored as reversals, or priced and
' written into the latest AforoTemporal row before the ticket is sent. The form fields
' _cruceIniciadoCRI, _esReversa, _detectadosEAP, _ticktes and LecturaTLP carry state between
' calls. Option Compare Text makes every string comparison here case-insensitive, so "cri" matches
' "CRI".
Option Compare Text

Imports System.Threading
Imports Negocio
Imports System.Data.SqlClient
Imports Negocio.Entidades
Imports System.Timers
Imports Ensamblado
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.Linq

Partial Public Class frmCarril
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Each early exit first reports its reason to EscucharLecturasPiso through Me.Invoke, so the
  ''' trace runs on the form's thread. CRI and CRF do not start with "T", so after their signal
  ''' handling they always leave at the "&lt;&gt; T" check and never reach classification.
  ''' </summary>
  Private Sub ObtenerClasificacion(ByVal vehiculo As String)
    Try
      Dim vehiculoTLP As String = ""
      Dim dataSet As New DataSet
      Dim pagoID As String = String.Empty
      Dim vehiculoIDECT As String = ""
      Dim vehiculoIDCR As String = ""
      Dim esReversa As Boolean = False
      If String.IsNullOrEmpty(vehiculo) Then
        Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), "Clasificacin Vacio")
        Exit Sub
      ElseIf Mid(vehiculo, 1, 1) = "*" Then
        Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), "Clase=* ")
        Exit Sub
      End If

      'Se agrega marca de tiempo para la evaluación de caducidad en segundos para determinar las clases no cobradas.
      If _iniLog.TelepeajePRE = 1 And vehiculo = "CRI" Then

        ' Walks the rows from last to first, so deleting row i leaves the indexes of the rows not
        ' yet visited unchanged.
        If LecturaTLP.Rows.Count > 0 Then
          Dim i As Integer = LecturaTLP.Rows.Count - 1
          While (i >= 0)
            ' Age-based expiry is skipped when SentidoID is 2. Rows already flagged "borrar" are
            ' still deleted in any direction. Example: with TiempoCaducadoLecturas = 10, a reading
            ' taken 12 seconds ago is flagged and removed in the same pass.
            If _sesion.SentidoID <> 2 Then
              If DateDiff(DateInterval.Second, CDate(LecturaTLP.Rows(i)("FecHoraLect")), Now) > _iniLog.TiempoCaducadoLecturas Then
                LecturaTLP.Rows(i)("borrar") = True
                Dim cadena As String = "Obtener Clasificacion    Caducados despues de " & _iniLog.TiempoCaducadoLecturas & " seg : " & LecturaTLP.Rows(i)("n_tarjeta") & Space(2) & LecturaTLP.Rows(i)("FecHoraLect")
                GuardarLogOperacionTLP(cadena)
              End If
            End If
            If CBool(LecturaTLP.Rows(i)("borrar")) Then
              Dim cadena As String = "Obtener Clasificacion    Elimina Caducados despues de " & _iniLog.TiempoCaducadoLecturas & " seg : " & LecturaTLP.Rows(i)("n_tarjeta") & Space(2) & LecturaTLP.Rows(i)("FecHoraLect")
              GuardarLogOperacionTLP(cadena)
              LecturaTLP.Rows(i).Delete()
              Me.VerLogSerial("Limpia CRI: ")
            End If
            i = i - 1
          End While
        End If

        ' Digits run from year down to second, so later crossings always give larger numbers and
        ' the values compare correctly as Long.
        _cruceIniciadoCRI = CLng(Now.ToString("yyyyMMddHHmmss"))
        GuardarLogOperacionTLP("Obtener Clasificacion   " & vehiculo & " = " & _cruceIniciadoCRI)
        Me.VerLogSerial("Detecta CRI")
        GuardarLogAccess("SeñalECT", String.Empty, "CRI")
      End If

      'Se agrega CRF (cruce de señal de fin de carril).
      If _iniLog.TelepeajePRE = 1 And vehiculo = "CRF" Then
        Me.VerLogSerial("CRF")
        GuardarLogAccess("SeñalECT", String.Empty, "CRF")

        ' The tag-reading timer starts only for a forward crossing. _esReversa is cleared straight
        ' afterwards, so the next crossing starts as non-reversed.
        If Not _esReversa Then
          GuardarLogOperacionTLP("Obtener Clasificacion   " & vehiculo & " Fin Validacion Tag")
          tmrLecturasTag.Start()
        End If
        _esReversa = False

        ' Resets the crossing stamp to a fixed old value, marking that no crossing is in progress.
        _cruceIniciadoCRI = CLng(CDate("2000-01-01 00:00:00").ToString("yyyyMMddHHmmss"))
        GuardarLogOperacionTLP("Obtener Clasificacion   CRI = " & _cruceIniciadoCRI & " Finalizado")
      End If

      If Mid(vehiculo, 1, 1) <> "T" Then
        Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), Mid(vehiculo, 1, 1) & "<> T ")
        Exit Sub
      Else
        ' esReversa is handed only to ObtenerClasificacionVehicular. No other path here sets it,
        ' so in the other classification mode it stays False.
        If _iniLog.TipoClasificacion = "peana" Then
          vehiculoTLP = ObtenerClasificacionVehicular(vehiculo, esReversa)
        Else
          ' Outside "peana" mode the reading must be exactly "T" plus two digits. "T1M" is the one
          ' exception and is handled next.
          If Len(vehiculo) <> 3 Then
            Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), vehiculo & " diferente a 3 caracteres")
            Exit Sub
          End If
          If vehiculo = "T1M" Then
            vehiculoTLP = "T01M"
          Else
            ' Rejects a letter in position 2 or 3; for example "T0A" stops here.
            If Char.IsLetter(CChar(Mid(vehiculo, 2, 1))) = True Or Char.IsLetter(CChar(Mid(vehiculo, 3, 1))) = True Then
              Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), vehiculo & " NOT Letra")
              Exit Sub
            End If
            If Not IsNumeric(Strings.Right(vehiculo, 2)) Then
              Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), vehiculo & " " & Strings.Right(vehiculo, 2) & " Not Numerico")
              Exit Sub
            End If
            ' Case order matters: 1 is matched before "Is < 10". Examples: "T01" gives "T01A",
            ' "T05" gives "T05C", "T00" gives "T00C", "T10" gives "T09P01C", and "T13" gives
            ' "T01L03A" because 13 - 10 = 3 is formatted as "03".
            Select Case Int(CDbl(Strings.Right(vehiculo, 2)))
              Case 1
                vehiculoTLP = "T01A"
              Case Is < 10
                vehiculoTLP = vehiculo & "C"
              Case 10
                vehiculoTLP = "T09P01C"
              Case 11 To 19
                vehiculoTLP = "T01L" + Format(Int(CDbl(Strings.Right(vehiculo, 2))) - 10, "00") + "A"
              ' An undefined class leaves vehiculoTLP empty. The trace and logs below still run,
              ' but the length checks further down stop any insertion or pricing.
              Case Else
                Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), vehiculo & " Clase no definida")
            End Select
          End If
        End If

        Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), "Clase KZ: " & vehiculoTLP)
        GuardarLogOperacionTLP("Obtener Clasificacion   Clase: " & vehiculoTLP & IIf(esReversa, " Reversa", "Normal"))
        GuardarLogAccess("SeñalECT", String.Empty, vehiculoTLP)

        If _iniLog.ActivarLogECT = 1 Then
          GuardarLogPagadoPos("2: " + vehiculoTLP + Space(1) + CStr(Now), "LogECT")
        End If


        If _iniLog.ActivarLogECTR = 1 Then


        End If

        ' Without POS simulation, a non-empty forward class becomes a detection and a reversal is
        ' stored with "RVS". The later blocks require simulaPOS = 1, so this mode ends here either
        ' way.
        If _sesion.Aforo = "PRE" And _iniLog.simulaPOS = 0 Then
          Me.VerLogSerial("Tiene clasificacion: " & vehiculoTLP & IIf(esReversa, " Reversa", "Normal"))
          If vehiculoTLP.Trim().TrimEnd().TrimStart().Length > 0 And esReversa = False Then
            InsertarDetectadosPRE(vehiculoTLP)
            'trazamos que hubo una detección de EAP por ECT
            Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), "Inserta KZ Normal: " & vehiculoTLP)
          ElseIf vehiculoTLP.Trim().TrimEnd().TrimStart().Length > 0 And esReversa = True Then
            GuardarReversa(vehiculoTLP.Trim().TrimEnd().TrimStart(), "RVS")
            Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), "Inserta KZ Reversa: " & vehiculoTLP)
            Exit Sub
          End If
        End If

        ' With simulation, only a non-empty forward class gets past this block. That guarantees
        ' the Substring call further down gets a length of at least zero.
        If _sesion.Aforo = "PRE" And _iniLog.simulaPOS = 1 Then
          If vehiculoTLP.Trim().TrimEnd().TrimStart().Length <= 0 Then
            If _iniLog.ActivarLogECT = 1 Then
            End If
            Exit Sub
          End If
          If esReversa = True Then
            GuardarReversa(vehiculoTLP.Trim().TrimEnd().TrimStart(), "RVS")
            Me.Invoke(New iniciarDelegadoLecturasPiso(AddressOf EscucharLecturasPiso), "Inserta KZ Reversa: " & vehiculoTLP)
            Exit Sub
          End If
        End If


        If _sesion.Aforo = "PRE" And _iniLog.simulaPOS = 1 Then

          ' Drops the milliseconds so the difference counts whole seconds against the time of the
          ' previous detection. Example: with TiempoEAP = 5, a class arriving 3 seconds after the
          ' last one is ignored as a repeat.
          Dim ahoraActual = Now
          Dim ahoraSegundos = New Date(ahoraActual.Year, ahoraActual.Month, ahoraActual.Day, ahoraActual.Hour, ahoraActual.Minute, ahoraActual.Second)
          If DateDiff(DateInterval.Second, _detectadosEAP.Fecha, ahoraSegundos) < _iniLog.TiempoEAP Then
            If _iniLog.ActivarLogECT = 1 Then
              GuardarLogPagadoPos("4: menor a 5 seg. " & Space(1) + CStr(Now), "LogECT")
            End If


            If _iniLog.ActivarLogECTR = 1 Then
            End If

            Exit Sub
          End If

          ' Takes the AforoTemporal row with the highest Consecutivo, that is, the most recent
          ' one.
          _consulta = "Select * From AforoTemporal where Consecutivo=(Select Max(Consecutivo) As Maximo From AforoTemporal)"

          dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

          ' Sets pagoID from that row: no valid row gives "DE"; an ECT class with no CR class
          ' gives "ELU"; both empty gives "DE"; any CR class gives "NOR".
          Select Case _conexionDatos.EsFuenteDatosValido(dataSet)
            Case False
              pagoID = "DE"
            Case True
              vehiculoIDECT = IIf(dataSet.Tables(0).Rows(0).Item("VehiculoID_ECT") Is DBNull.Value, "", dataSet.Tables(0).Rows(0).Item("VehiculoID_ECT"))
              vehiculoIDCR = IIf(dataSet.Tables(0).Rows(0).Item("VehiculoID_CR") Is DBNull.Value, "", dataSet.Tables(0).Rows(0).Item("VehiculoID_CR").ToString())
              If Not String.IsNullOrEmpty(vehiculoIDECT) And String.IsNullOrEmpty(vehiculoIDCR) Then
                pagoID = "ELU"
              ElseIf String.IsNullOrEmpty(vehiculoIDECT) And String.IsNullOrEmpty(vehiculoIDCR) Then
                pagoID = "DE"
              Else
                pagoID = "NOR"
              End If
          End Select
          If pagoID = "DE" Then
          End If
          If _iniLog.ActivarLogECT = 1 Then
            GuardarLogPagadoPos("5: consultaTarifa. " & Space(1) + CStr(Now), "LogECT")
          End If
          _tarifa = New Tarifa()
          ' Prices the class for this booth, section and payment type; the results are then read
          ' back from _tarifa's properties.
          _tarifa.CalcularTarifa(_sesion.CasetaID, _sesion.TramoID, vehiculoTLP.Trim().TrimEnd().TrimStart(), pagoID, _dataSetTarifa, "")
          ' Splits off the last character as the vehicle type. For example, "T05C" gives
          ' VehiculoID_EAP "T05" and type "C". Type "C" maps to axle type "P", and every other
          ' type maps to "L".
          _detectadosEAP.VehiculoID_EAP = vehiculoTLP.Substring(0, vehiculoTLP.Length - 1) ' "1", "2"...
          _detectadosEAP.TipoVehiculo_EAP = Strings.Right(vehiculoTLP, 1)
          _detectadosEAP.Importe_EAP = _tarifa.ImporteVehiculo
          _detectadosEAP.TipoEje_EAP = IIf(_detectadosEAP.TipoVehiculo_EAP = "C", "P", "L")
          _detectadosEAP.CantidadEje_EAP = _tarifa.CantidadEjesEE
          _detectadosEAP.TarifaEE_EAP = _tarifa.TarifaEE
          _detectadosEAP.ImporteEE_EAP = _tarifa.ImporteEjesEE
          Dim ahorafecha = Now
          Dim sFechaLectura As String = ahorafecha.ToString("yyyy-MM-dd HH:mm:ss")
          _detectadosEAP.FechaDeteccionEAP = sFechaLectura
          _detectadosEAP.CasetaID = _sesion.CasetaID
          _detectadosEAP.FechaOperacion = _sesion.FechaOperacion
          _detectadosEAP.FechaTurno = _sesion.FechaTurno
          _detectadosEAP.TurnoID = _sesion.TurnoID
          _detectadosEAP.HoraEvento = ahorafecha.ToString("HH:mm:ss")
          _detectadosEAP.TramoID = _sesion.TramoID
          _detectadosEAP.CarrilID = _sesion.CarrilID
          _detectadosEAP.Cuerpo = _sesion.Cuerpo
          _detectadosEAP.PagoID = pagoID
          ' A missing ticket sequence or folio is stored as 0.
          _detectadosEAP.Secuencial = IIf(_ticktes.Secuencial Is Nothing, 0, _ticktes.Secuencial)
          _detectadosEAP.Folio = IIf(_ticktes.Folio Is Nothing, 0, _ticktes.Folio)
          Hilos.UltSeqEAPGrabado = Hilos.UltSeqEAP   'para la última posición del tag pasado
          ' Saved for the repeat check above on the next call.
          _detectadosEAP.Fecha = ahorafecha


          ' With "DE" there is no row to complete. A new temporary aforo row is built in which
          ' only the ECT fields hold the detected values, the CR and EAP fields are zeroed or
          ' empty, and ExcentoID is -1.
          If pagoID = "DE" Then
            Dim claseVehiculo As New ClaseVehicular()
            claseVehiculo.VehiculoID_ECT = _detectadosEAP.VehiculoID_EAP ' "1", "2"...
            claseVehiculo.TipoVehiculo_ECT = _detectadosEAP.TipoVehiculo_EAP ' "A"...
            claseVehiculo.Importe_ECT = _detectadosEAP.Importe_EAP
            claseVehiculo.TarifaEE_ECT = _detectadosEAP.TarifaEE_EAP
            claseVehiculo.TipoEje_ECT = _detectadosEAP.TipoEje_EAP
            claseVehiculo.CantidadEje_ECT = _detectadosEAP.CantidadEje_EAP
            claseVehiculo.ImporteEE_ECT = _detectadosEAP.ImporteEE_EAP
            claseVehiculo.ImporteEE_EAP = 0
            claseVehiculo.VehiculoID_CR = String.Empty
            claseVehiculo.TipoVehiculo_CR = String.Empty
            claseVehiculo.Importe_CR = 0
            claseVehiculo.TarifaEE_CR = 0
            claseVehiculo.ImporteEE_CR = 0
            claseVehiculo.TipoEje_CR = String.Empty
            claseVehiculo.CantidadEje_CR = 0
            claseVehiculo.ExcentoID = -1
            claseVehiculo.VehiculoID_EAP = "" ' "1", "2"...
            claseVehiculo.TipoVehiculo_EAP = ""
            claseVehiculo.Importe_EAP = 0
            claseVehiculo.TarifaEE_EAP = 0
            claseVehiculo.ImporteEE_EAP = 0
            claseVehiculo.TipoEje_EAP = ""
            claseVehiculo.CantidadEje_EAP = 0
            claseVehiculo.TramoOrigen = _detectadosEAP.TramoID
            If _iniLog.ActivarLogECT = 1 Then
              GuardarLogPagadoPos("6: DE" & Space(1) + CStr(Now), "LogECT")
            End If

            GuardarDatosAforoTemporal_DE(0, pagoID, _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0, claseVehiculo)
            'Titulador eleva clase "DE"
            GenerarTitulacion(3, "POS: " & _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0)
          Else
            If _iniLog.ActivarLogECT = 1 Then
              GuardarLogPagadoPos("7: inserta" & Space(1) + CStr(Now), "LogECT")
            End If
            Dim DSTipoVehiculoCR As New DataSet
            ' Reached only when the earlier query returned a valid row, so dataSet still holds
            ' that row's Consecutivo. The CR class and total amount are read from it before the
            ' ECT fields are updated.
            _consulta = "select (VehiculoID_CR+TipoVehiculo_CR) as TipoVehiculoCR,PagoID,FechaOperacion,HoraEvento,Secuencial,Folio,Importe_CR + ImporteEE_CR as ImporteCR from AforoTemporal where Consecutivo=" & dataSet.Tables(0).Rows(0).Item("Consecutivo")
            DSTipoVehiculoCR = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            ' Failure comes back as a returned exception, not a throw. In that case an alarm of
            ' level 2 is stored and the method leaves before the ticket is filled or anything is
            ' sent.
            Dim _excepcion = _conexionDatos.ActualizarAforoTemporal_ECT(_detectadosEAP.VehiculoID_EAP, _detectadosEAP.TipoVehiculo_EAP, _detectadosEAP.Importe_EAP, _detectadosEAP.TipoEje_EAP, _detectadosEAP.CantidadEje_EAP, _detectadosEAP.TarifaEE_EAP, dataSet.Tables(0).Rows(0).Item("Consecutivo"), _detectadosEAP.ImporteEE_EAP, sFechaLectura)
            If _excepcion IsNot Nothing Then
              If _iniLog.ActivarLogECT = 1 Then
                GuardarLogPagadoPos("8: " & _excepcion.Message & Space(1) + CStr(Now), "LogECT")
              End If
              _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 2, _sesion.CasetaID, "Falla al guardar aforo temporal EAP", _sesion.TurnoID)
              Exit Sub
            End If
            ' The ticket combines the freshly detected ECT class with the CR class, amount,
            ' payment type, date, time, sequence and folio already stored in the row.
            _ticktes.VehiculoID_ECT = _detectadosEAP.VehiculoID_EAP.ToString() + _detectadosEAP.TipoVehiculo_EAP.ToString()
            _ticktes.VehiculoID_CR = DSTipoVehiculoCR.Tables(0).Rows(0).Item("TipoVehiculoCR").ToString
            _ticktes.Importe = DSTipoVehiculoCR.Tables(0).Rows(0).Item("ImporteCR")
            _ticktes.PagoID = DSTipoVehiculoCR.Tables(0).Rows(0).Item("PagoID")
            _ticktes.Fecha = DSTipoVehiculoCR.Tables(0).Rows(0).Item("FechaOperacion")
            _ticktes.Hora = DSTipoVehiculoCR.Tables(0).Rows(0).Item("HoraEvento").ToString()
            _ticktes.Secuencial = DSTipoVehiculoCR.Tables(0).Rows(0).Item("Secuencial")
            _ticktes.Folio = DSTipoVehiculoCR.Tables(0).Rows(0).Item("Folio")
            ' Titling depends on the inserter mark. Any value other than "INGLES" or "MADISE"
            ' sends without titling.
            If Hilos.MarcaInsertador = "INGLES" Then
              If _iniLog.ActivarLogECT = 1 Then
                GuardarLogPagadoPos("8: INGLES" & Space(1) + CStr(Now), "LogECT")
              End If
              GenerarTitulacion(1, "", 1)
            ElseIf Hilos.MarcaInsertador = "MADISE" Then
              If _iniLog.ActivarLogECT = 1 Then
                GuardarLogPagadoPos("9: MADISE" & Space(1) + CStr(Now), "LogECT")
              End If
              GenerarTitulacion(3, "POS: " & _detectadosEAP.VehiculoID_EAP & _detectadosEAP.TipoVehiculo_EAP, 0)
            End If
            ' Clears the pending titling string and the POS vehicle before sending, so they do not
            ' carry over to the next vehicle.
            Hilos._ultimaCadenaTitulacionPos = String.Empty
            Hilos.VehiculoPos = ""
            ' Transactions are sent before the row is marked as paid.
            Call EnviarTransacciones()
            'desactivar la siguiente línea si se quieren grabar dos transacciones en el aforo para un mismo vehículo.
            Call MarcarPagadoAforo()
          End If
        End If
      End If
    Catch ex As Exception
      ' Any error in the steps above is stored as a level-1 alarm, appended to the status box and
      ' shown through MostrarExcepcion.
      _datosAviso.Mensaje = "Falla ObtenerClasificacion Causa: " & ex.Message
      _sesion.descripcion = _datosAviso.Mensaje
      _excepcion = _conexionDatos.GuardarDetalleAlarmas(_sesion.UsuarioID, _sesion.Cuerpo, _sesion.CarrilID, _sesion.CarrilNacional, 1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
      If _excepcion IsNot Nothing Then
      End If
      lblEstatus.AppendText("Falla al obtener clasificacion. Causa: " & ex.Message + Space(1) + CStr(Now) + Space(1) + CStr(16))
      MostrarExcepcion("Falla ObtenerClasificacion Causa: " & ex.Message, 2)
    End Try
  End Sub

End Class
