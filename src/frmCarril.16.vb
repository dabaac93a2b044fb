' Builds lane caption text and sends it to the overlay devices chosen by brand settings: a serial
' device written command by command, AIX365 and AIX endpoints, a print document, a numbered-line
' serial protocol, and ECLIPSE, VIVOTEK or HIKVISION overlays. Opc picks the text source: 1 uses
' the MatrizTitulacion template lines, 2 uses comma-separated TitAlterna, and 3 merges a
' complement into earlier text. For Opc 1, Opc2 picks a direct send, a background thread, or
' merging in the EAP code. Fields such as _textoTitulacion, _ultimaCadenaTitulacionPos,
' UltTituDisponible and UltFecHrEAPTitulada carry text and timestamps between calls, so Opc 3
' depends on text left by earlier calls. Option Compare Text makes every string = test here
' case-insensitive.
Option Compare Text

Imports System.Threading
Imports System.Windows.Forms.Control
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports AForge.Video.DirectShow
Imports AForge.Video
Imports EnsambladoTag
Imports System.Speech.Synthesis
Imports System.IO.Ports
Imports System.Data.SqlClient

Partial Public Class frmCarril
    Inherits Form

    ''' <summary>
    ''' The brand blocks are separate If statements rather than an Else chain, so one call can drive
    ''' several devices in turn. An Exit Sub inside one block skips every later block. An exception
    ''' in any block jumps to the Catch and leaves the remaining blocks unrun.
    ''' </summary>
    Public Sub GenerarTitulacion(Opc As Short, TitAlterna As String, Opc2 As Short)
        Dim Marca As String = ""
        Try
            ' i is a Short shared by every loop. After a For loop runs to its end, i holds UBound
            ' plus one, and the Opc 3 line-number calculation relies on that.
            Dim i As Short
            Dim Linea As String = String.Empty
            Dim Mensaje As String = String.Empty


            If MarcaInsertador = "AIX365" Then
                If Insertador1Activo = True Then
                End If
                If Insertador1Activo = True Then
                End If
            End If


            ' Each command goes to the serial port in its own Write call, ended by a carriage
            ' return. Every text line is sent as X02, then a Y command with a two-digit number,
            ' then the text prefixed with S. The Y number rises by one per text line, 01 to 07 in
            ' the normal layout. The sleeps pause the calling thread: 100 ms after the opening U
            ' and A commands and 5 ms elsewhere.
            If MarcaInsertador = "INGLES" Then
                PtoInsertador.Write("U" & Chr(13))
                Thread.Sleep(100)
                PtoInsertador.Write("A" & Chr(13))
                Thread.Sleep(100)
                PtoInsertador.Write("X02" & Chr(13))
                Thread.Sleep(5)
                PtoInsertador.Write("Y01" & Chr(13))
                Thread.Sleep(5)
                ' Opc 2 puts a fixed cut label in the Y05 slot and TitAlterna in Y06 in place of
                ' the ticket fields.
                If Opc = 2 Then
                    PtoInsertador.Write("X02" & Chr(13))
                    PtoInsertador.Write("Y05" & Chr(13))
                    PtoInsertador.Write("S Corte " & Chr(13))
                    Thread.Sleep(100)
                    PtoInsertador.Write("X02" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("Y06" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("S" + TitAlterna & Chr(13))
                    Thread.Sleep(5)
                    ' A bare carriage return closes the sequence after the last text line.
                    PtoInsertador.Write(Chr(13))
                    ' The log entry is written only after every write above has returned. A write
                    ' that throws goes straight to the Catch, so no OK entry is recorded.
                    GuardarLogAccess("Titulacion", GenerarComando, "OK")
                Else
                    ' In the normal layout the Y01 slot gets CasetaID and Caseta. Later slots
                    ' carry CarrilID and Cuerpo, the user ID and name, a fixed header, the ticket
                    ' vehicle, amount and payment fields, date and time, and Secuencial and Folio.
                    PtoInsertador.Write("SPC: " & _sesion.CasetaID & " " & _sesion.Caseta & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("X02" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("Y02" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("SCarril: " & _sesion.CarrilID & " " & _sesion.Cuerpo & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("X02" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("Y03" & Chr(13))
                    Thread.Sleep(5)
                    ' Trim strips both ends, so an ID of " 123 " and a name of "OPER " become "123
                    ' OPER".
                    Dim Cadena As String = _sesion.UsuarioID.Trim.TrimEnd().TrimStart() + " " + _sesion.UsuarioNombre.Trim
                    PtoInsertador.Write("S" & Cadena & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("X02" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("Y04" & Chr(13))
                    Thread.Sleep(5)
                    ' The joined pieces give "SECT C/R  F/P TAR", with two spaces between the
                    ' halves.
                    PtoInsertador.Write("SECT C/R" & " " & " " & "F/P TAR" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("X02" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("Y05" & Chr(13))
                    Thread.Sleep(5)
                    ' When VehiculoID_ECT is null or empty, three spaces stand in for it so the
                    ' following fields keep their positions. For example, an empty ECT, CR "2",
                    ' amount 50 and payment 1 give "S", five spaces, then "2 50 1". IIf evaluates
                    ' both of its branches either way.
                    PtoInsertador.Write("S" & IIf(String.IsNullOrEmpty(_ticktes.VehiculoID_ECT) = True, "   ", _ticktes.VehiculoID_ECT) & "  " & _ticktes.VehiculoID_CR & " " & _ticktes.Importe & " " & _ticktes.PagoID & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("X02" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("Y06" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("S" & _ticktes.Fecha & " " & _ticktes.Hora & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("X02" & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write("Y07" & Chr(13))
                    Thread.Sleep(5)
                    ' Secuencial and Folio share the last slot, Y07.
                    PtoInsertador.Write("SSec: " & _ticktes.Secuencial & " Fol:" & _ticktes.Folio & Chr(13))
                    Thread.Sleep(5)
                    PtoInsertador.Write(Chr(13))

                    GuardarLogAccess("Titulacion", GenerarComando, "OK")
                End If
            End If

            If MarcaInsertador = "AIX365" Then
                Dim Titu As String = ""
                ' The AIX365 block clears _textoTitulacion on every call, whatever Opc is, before
                ' choosing a branch.
                _textoTitulacion = ""
                Select Case Opc
                    Case 1
                        If Opc2 <> 3 Then

                            Mensaje = String.Empty
                            ' Template lines are joined up to the --FIN-- marker, each passed
                            ' through ReemplazaTexto first. In Visual Basic "\n" is two literal
                            ' characters, a backslash and an n, not a line break, and the endpoint
                            ' receives them as written. Lines "A", "B", "--FIN--" give "A\nB".
                            ' With Opc2 = 3 the loop is skipped and an empty text is sent.
                            For i = 0 To UBound(MatrizTitulacion)
                                If MatrizTitulacion(i) = "--FIN--" Then
                                    Exit For
                                End If

                                Mensaje = MatrizTitulacion(i)
                                Mensaje = ReemplazaTexto(Mensaje)
                                If Titu = "" Then
                                    Titu = Mensaje
                                Else
                                    Titu = Titu & "\n" & Mensaje
                                End If
                                _textoTitulacion = Titu
                            Next
                        End If

                        ' Each active inserter gets the same text: inserter 1 at the internal IP
                        ' and URL, inserter 2 at the external ones, both with the shared URLJSON.
                        If Insertador1Activo = True Then
                            EnviarTitulacionAIX365(_dispositivo.IPInterna, _dispositivo.URLInterna, _dispositivo.URLJSON, _textoTitulacion)
                        End If
                        If Insertador2Activo = True Then
                            EnviarTitulacionAIX365(_dispositivo.IPExterna, _dispositivo.URLExterna, _dispositivo.URLJSON, _textoTitulacion)
                        End If

                        ' Opc2 2 starts a new thread that runs CambiaTitu with the joined text and
                        ' the session's EAP delay, then returns without waiting for it. Opc2 3
                        ' merges the EAP code into the last available caption.
                        Select Case Opc2
                            Case 2
                                Marca = "2"
                                Dim hiloEAP As EAPMultiHiloTitu
                                hiloEAP = New EAPMultiHiloTitu With {.mTitu = Titu, .mDelay = _sesion.RetardoEAP, .mActivo = True}
                                Dim ParameterizedThreadStart As New ThreadStart(AddressOf hiloEAP.CambiaTitu)
                                Dim hilo As New Thread(ParameterizedThreadStart)
                                hilo.Start()
                            Case 3
                                Dim Eq As String
                                ' Eq is the trimmed EAP code followed by the vehicle type, but
                                ' only for an EAP reading whose FecHora differs from the one last
                                ' titled. Otherwise Eq is empty, so the same reading is never
                                ' added twice.
                                If (UltFecHrEAPTitulada <> _eap.FecHora) Then
                                    Eq = _eap.CodEAP.Trim + _eap.tpo_veh_eap
                                Else
                                    Marca = "3.0.2"
                                    Eq = ""
                                End If
                                ' InStr returns a 1-based position, where nonzero means found. A
                                ' "&POS" placeholder is replaced by Eq, or removed when Eq is
                                ' empty. With no placeholder, "POS:" plus Eq is appended with no
                                ' separator. For example, "L1;&POS" with Eq "E12A" becomes
                                ' "L1;E12A", and "L1" becomes "L1POS:E12A".
                                If InStr(UltTituDisponible, "&POS", CompareMethod.Text) Then 'validamos para que la requerida se sobreescriba la que nos trajo el equipo de vista
                                    UltTituDisponible = Replace(UltTituDisponible, "&POS", Eq)
                                Else
                                    UltTituDisponible = UltTituDisponible & IIf(Eq = "", "", "POS:" & Eq)
                                End If
                                ' Only a fresh Eq triggers a resend. First Chr(24) is sent, then
                                ' each ";" piece with the prefix "{C00" and a two-digit index, so
                                ' pieces 0 and 12 go out as "{C0000..." and "{C0012...".
                                If Eq.Trim.Length > 0 Then
                                    Dim NuevaTitu(32) As String
                                    EnviarDatosPuertoTitulacion(Chr(24))

                                    NuevaTitu = Split(UltTituDisponible, ";")
                                    For i = 0 To UBound(NuevaTitu)
                                        Linea = "{C00" & i.ToString.PadLeft(2, "0")
                                        Mensaje = NuevaTitu(i)
                                        EnviarDatosPuertoTitulacion(Linea & Mensaje)
                                    Next
                                End If
                                ' FecHora is stored even when Eq was empty or nothing was sent, so
                                ' the next call for the same reading leaves Eq empty.
                                UltFecHrEAPTitulada = _eap.FecHora
                        End Select
                    Case 2
                        ' Opc 2 resends from scratch: the leading Chr(24), then each
                        ' comma-separated piece of TitAlterna on its own numbered line. "A,B"
                        ' becomes "{C0000A" and "{C0001B".
                        EnviarDatosPuertoTitulacion(Chr(24))
                        Dim NuevaTitu As Object = Split(TitAlterna, ",")
                        For i = 0 To UBound(NuevaTitu)
                            Linea = "{C00" & i.ToString.PadLeft(2, "0")
                            Mensaje = NuevaTitu(i)
                            EnviarDatosPuertoTitulacion(Linea & Mensaje)
                        Next
                    Case 3
                        ' When Aforo is POS, the loop only finds the index of the --FIN-- marker.
                        ' TitAlterna is then sent on line i + 1, so a marker at index 4 sends
                        ' "{C0005" plus the text. A 10-element array with no marker leaves i at 10
                        ' and sends "{C0011".
                        If _sesion.Aforo = "POS" Then
                            For i = 0 To UBound(MatrizTitulacion)
                                If MatrizTitulacion(i) = "--FIN--" Then
                                    Exit For
                                End If
                            Next
                            EnviarDatosPuertoTitulacion("{C00" & Format(i + 1, "00") & TitAlterna)
                        End If
                        ' With simulaPOS set, the complement is merged into the stored text. A
                        ' missing TitAlterna or missing stored text ends the whole method, so no
                        ' later brand block runs.
                        If _iniLog.simulaPOS = 1 Then
                            If String.IsNullOrEmpty(TitAlterna) Then Exit Sub
                            If String.IsNullOrEmpty(_textoTitulacion) Then Exit Sub
                            ' Appending "|VehiEAP" guarantees a placeholder at the end. Replace
                            ' with count -1 then swaps every occurrence, so text "L1;L2" with
                            ' complement "X" becomes "L1;L2X".
                            _textoTitulacion = _textoTitulacion + "|VehiEAP"
                            _textoTitulacion = Replace(_textoTitulacion, "|VehiEAP", TitAlterna, 1, -1)
                            EnviarDatosPuertoTitulacion(Chr(24))
                            ' The merged text is split on ";" into _matrizTitulacion and resent
                            ' line by line with the same numbered prefixes. The stored text is
                            ' then cleared and the time recorded, so a second complement call
                            ' without a new build exits at the empty check.
                            _matrizTitulacion = Split(_textoTitulacion, ";")
                            If _matrizTitulacion.Length > 0 Then
                                Dim NuevaTitu(32) As String
                                EnviarDatosPuertoTitulacion(Chr(24))
                                For i = 0 To UBound(_matrizTitulacion)
                                    Linea = "{C00" & i.ToString.PadLeft(2, "0")
                                    EnviarDatosPuertoTitulacion(Linea & _matrizTitulacion(i))
                                Next
                                UltFecHrEAPTitulada = Now
                                _textoTitulacion = ""
                            Else
                                Exit Sub
                            End If
                        End If

                End Select
            End If

            ' This block builds the same template text but joins lines with CR LF, then hands it
            ' to the AIX endpoint or to the printer.
            If _titularporPOS Then
                Dim Titu As String = ""
                ' Only Opc 3 keeps _textoTitulacion here, so its simulaPOS branch can merge a
                ' complement into text built by an earlier Opc 1 call.
                If Opc <> 3 Then _textoTitulacion = ""
                Select Case Opc
                    Case 1
                        If Opc2 <> 3 Then

                            Mensaje = String.Empty
                            For i = 0 To UBound(MatrizTitulacion)
                                If MatrizTitulacion(i) = "--FIN--" Then
                                    Exit For
                                End If

                                Mensaje = MatrizTitulacion(i)
                                Mensaje = ReemplazaTexto(Mensaje)
                                If Titu = "" Then
                                    Titu = Mensaje
                                Else
                                    Titu = Titu & vbCrLf & Mensaje
                                End If
                                _textoTitulacion = Titu
                            Next

                        End If
                        ' TitulacionPorAIX picks the output. With 1, the text is appended directly
                        ' to the session URL and sent with the configured user and password. With
                        ' 0, a non-empty text is printed.
                        If _iniLog.TitulacionPorAIX = 1 Then
                            EnviarTitulacionAIX(_iniLog.UsuarioAIX, _iniLog.PasswordAIX, _sesion.URL + _textoTitulacion)
                        End If
                        If Not String.IsNullOrEmpty(_textoTitulacion) And _iniLog.TitulacionPorAIX = 0 Then
                            ' Removing the handler before adding it leaves one ImprimirTitulacion
                            ' handler on the print document across repeated calls. Adding alone
                            ' would attach another copy on each call, and the page handler would
                            ' run several times per print. The And operator evaluates both of its
                            ' tests.
                            RemoveHandler _imprimiTitulacion.PrintPage, AddressOf Me.ImprimirTitulacion
                            AddHandler _imprimiTitulacion.PrintPage, AddressOf Me.ImprimirTitulacion
                            _imprimiTitulacion.Print()
                        End If

                        ' The Opc2 handling matches the AIX365 block. Value 2 hands the joined
                        ' text to a background thread. Value 3 merges the EAP code into
                        ' UltTituDisponible and resends it only when the code is fresh.
                        Select Case Opc2
                            Case 2
                                Marca = "2"
                                Dim hiloEAP As EAPMultiHiloTitu
                                hiloEAP = New EAPMultiHiloTitu With {.mTitu = Titu, .mDelay = _sesion.RetardoEAP, .mActivo = True}
                                Dim ParameterizedThreadStart As New ThreadStart(AddressOf hiloEAP.CambiaTitu)
                                Dim hilo As New Thread(ParameterizedThreadStart)
                                hilo.Start()
                            Case 3
                                Dim Eq As String
                                If (UltFecHrEAPTitulada <> _eap.FecHora) Then
                                    Eq = _eap.CodEAP.Trim + _eap.tpo_veh_eap
                                Else
                                    Marca = "3.0.2"
                                    Eq = ""
                                End If
                                If InStr(UltTituDisponible, "&POS", CompareMethod.Text) Then 'validamos para que la requerida se sobreescriba la que nos trajo el equipo de vista
                                    UltTituDisponible = Replace(UltTituDisponible, "&POS", Eq)
                                Else
                                    UltTituDisponible = UltTituDisponible & IIf(Eq = "", "", "POS:" & Eq)
                                End If
                                If Eq.Trim.Length > 0 Then
                                    Dim NuevaTitu(32) As String
                                    EnviarDatosPuertoTitulacion(Chr(24))
                                    NuevaTitu = Split(UltTituDisponible, ";")
                                    For i = 0 To UBound(NuevaTitu)
                                        Linea = "{C00" & i.ToString.PadLeft(2, "0")
                                        Mensaje = NuevaTitu(i)
                                        EnviarDatosPuertoTitulacion(Linea & Mensaje)
                                    Next
                                End If
                                UltFecHrEAPTitulada = _eap.FecHora
                        End Select
                    Case 2
                        EnviarDatosPuertoTitulacion(Chr(24))
                        Dim NuevaTitu As Object = Split(TitAlterna, ",")
                        For i = 0 To UBound(NuevaTitu)
                            Linea = "{C00" & i.ToString.PadLeft(2, "0")
                            Mensaje = NuevaTitu(i)
                            EnviarDatosPuertoTitulacion(Linea & Mensaje)
                        Next
                    Case 3
                        ' The complement handling matches the AIX365 block, except that here the
                        ' simulaPOS branch can find stored text, because _textoTitulacion survives
                        ' for Opc 3.
                        If _sesion.Aforo = "POS" Then
                            For i = 0 To UBound(MatrizTitulacion)
                                If MatrizTitulacion(i) = "--FIN--" Then
                                    Exit For
                                End If
                            Next
                            EnviarDatosPuertoTitulacion("{C00" & Format(i + 1, "00") & TitAlterna)
                        End If
                        If _iniLog.simulaPOS = 1 Then
                            If String.IsNullOrEmpty(TitAlterna) Then Exit Sub
                            If String.IsNullOrEmpty(_textoTitulacion) Then Exit Sub
                            _textoTitulacion = _textoTitulacion + "|VehiEAP"
                            _textoTitulacion = Replace(_textoTitulacion, "|VehiEAP", TitAlterna, 1, -1)
                            EnviarDatosPuertoTitulacion(Chr(24))
                            _matrizTitulacion = Split(_textoTitulacion, ";")
                            If _matrizTitulacion.Length > 0 Then
                                Dim NuevaTitu(32) As String
                                EnviarDatosPuertoTitulacion(Chr(24))
                                For i = 0 To UBound(_matrizTitulacion)
                                    Linea = "{C00" & i.ToString.PadLeft(2, "0")
                                    EnviarDatosPuertoTitulacion(Linea & _matrizTitulacion(i))
                                Next
                                UltFecHrEAPTitulada = Now
                                _textoTitulacion = ""
                            Else
                                Exit Sub
                            End If
                        End If
                End Select
            End If

            If MarcaInsertador = "MADISE" Then
                Dim Titu As String = ""
                Select Case Opc
                    Case 1
                        If Opc2 <> 3 Then
                            ' Unlike the other blocks, lines are sent while the text is being
                            ' built: the leading Chr(24) first, then each template line with its
                            ' index prefix.
                            EnviarDatosPuertoTitulacion(Chr(24))
                            Mensaje = String.Empty
                            For i = 0 To UBound(MatrizTitulacion)
                                If MatrizTitulacion(i) = "--FIN--" Then
                                    Exit For
                                End If
                                Linea = "{C00" & i.ToString.PadLeft(2, "0")
                                Mensaje = MatrizTitulacion(i)
                                Mensaje = ReemplazaTexto(Mensaje)
                                If Titu = "" Then
                                    Titu = Mensaje
                                Else
                                    ' Lines are joined with ";" so the complement step can split
                                    ' them back into the same numbered lines.
                                    Titu = Titu & ";" & Mensaje
                                End If
                                _textoTitulacion = Titu
                                ' A line that trims to "&POS" stays in the stored text but is not
                                ' sent, and its index goes unused. For example, "A", "&POS", "B"
                                ' sends "{C0000A" and "{C0002B" and stores "A;&POS;B".
                                If Mensaje.Trim <> "&POS" Then EnviarDatosPuertoTitulacion(Linea & Mensaje)
                            Next
                        End If

                        Select Case Opc2
                            Case 2
                                Marca = "2"
                                Dim hiloEAP As EAPMultiHiloTitu
                                hiloEAP = New EAPMultiHiloTitu With {.mTitu = Titu, .mDelay = _sesion.RetardoEAP, .mActivo = True}
                                Dim ParameterizedThreadStart As New ThreadStart(AddressOf hiloEAP.CambiaTitu)
                                Dim hilo As New Thread(ParameterizedThreadStart)
                                hilo.Start()
                            Case 3
                                Dim Eq As String
                                ' The EAP merge is the same as in the AIX365 block, and text is
                                ' resent only for a fresh EAP reading.
                                If (UltFecHrEAPTitulada <> _eap.FecHora) Then
                                    Eq = _eap.CodEAP.Trim + _eap.tpo_veh_eap
                                Else
                                    Eq = ""
                                End If
                                If InStr(UltTituDisponible, "&POS", CompareMethod.Text) Then 'validamos para que la requerida se sobreescriba la que nos trajo el equipo de vista
                                    UltTituDisponible = Replace(UltTituDisponible, "&POS", Eq)
                                Else
                                    UltTituDisponible = UltTituDisponible & IIf(Eq = "", "", "POS:" & Eq)
                                End If
                                If Eq.Trim.Length > 0 Then
                                    Dim NuevaTitu(32) As String
                                    EnviarDatosPuertoTitulacion(Chr(24))
                                    NuevaTitu = Split(UltTituDisponible, ";")
                                    For i = 0 To UBound(NuevaTitu)
                                        Linea = "{C00" & i.ToString.PadLeft(2, "0")
                                        Mensaje = NuevaTitu(i)
                                        EnviarDatosPuertoTitulacion(Linea & Mensaje)
                                    Next
                                End If
                                UltFecHrEAPTitulada = _eap.FecHora
                        End Select
                    Case 2
                        EnviarDatosPuertoTitulacion(Chr(24))
                        Dim NuevaTitu As Object = Split(TitAlterna, ",")
                        For i = 0 To UBound(NuevaTitu)
                            Linea = "{C00" & i.ToString.PadLeft(2, "0")
                            Mensaje = NuevaTitu(i)
                            EnviarDatosPuertoTitulacion(Linea & Mensaje)
                        Next
                    Case 3
                        ' The two complement branches below run the same steps when their
                        ' conditions hold. The complement is added to the end of the stored text,
                        ' so "A;&POS;B" with "X" is resent as "{C0000A", "{C0001&POS" and
                        ' "{C0002BX". The first branch clears _textoTitulacion. When Aforo is POS
                        ' and simulaPOS is 1 together, the second branch therefore finds the text
                        ' empty and exits the method.
                        If _sesion.Aforo = "POS" Then
                            If String.IsNullOrEmpty(TitAlterna) Then Exit Sub
                            If String.IsNullOrEmpty(_textoTitulacion) Then Exit Sub
                            _textoTitulacion = _textoTitulacion + "|VehiEAP"
                            _textoTitulacion = Replace(_textoTitulacion, "|VehiEAP", TitAlterna, 1, -1)
                            EnviarDatosPuertoTitulacion(Chr(24))
                            _matrizTitulacion = Split(_textoTitulacion, ";")
                            If _matrizTitulacion.Length > 0 Then
                                Dim NuevaTitu(32) As String
                                EnviarDatosPuertoTitulacion(Chr(24))
                                For i = 0 To UBound(_matrizTitulacion)
                                    Linea = "{C00" & i.ToString.PadLeft(2, "0")
                                    EnviarDatosPuertoTitulacion(Linea & _matrizTitulacion(i))
                                Next
                                UltFecHrEAPTitulada = Now
                                _textoTitulacion = ""
                            Else
                                Exit Sub
                            End If
                        End If
                        If _iniLog.simulaPOS = 1 Then
                            If String.IsNullOrEmpty(TitAlterna) Then Exit Sub
                            If String.IsNullOrEmpty(_textoTitulacion) Then Exit Sub
                            _textoTitulacion = _textoTitulacion + "|VehiEAP"
                            _textoTitulacion = Replace(_textoTitulacion, "|VehiEAP", TitAlterna, 1, -1)
                            EnviarDatosPuertoTitulacion(Chr(24))
                            _matrizTitulacion = Split(_textoTitulacion, ";")
                            If _matrizTitulacion.Length > 0 Then
                                Dim NuevaTitu(32) As String
                                EnviarDatosPuertoTitulacion(Chr(24))
                                For i = 0 To UBound(_matrizTitulacion)
                                    Linea = "{C00" & i.ToString.PadLeft(2, "0")
                                    EnviarDatosPuertoTitulacion(Linea & _matrizTitulacion(i))
                                Next
                                UltFecHrEAPTitulada = Now
                                _textoTitulacion = ""
                            Else
                                Exit Sub
                            End If
                        End If
                End Select
            End If


            ' The block runs when either inserter's brand is ECLIPSE, VIVOTEK or HIKVISION. Inside
            ' it, inserter 1 is matched on MarcaInsertador and inserter 2 on MarcaInsertador2, and
            ' each is used only when its active flag is set.
            If MarcaInsertador = "ECLIPSE" Or MarcaInsertador = "VIVOTEK" Or MarcaInsertador2 = "ECLIPSE" Or MarcaInsertador2 = "VIVOTEK" Or MarcaInsertador = "HIKVISION" Or MarcaInsertador2 = "HIKVISION" Then

                Dim Titu As String = ""
                Select Case Opc
                    Case 1
                        ' _ultimaCadenaTitulacionPos is reset on every Opc 1 call and refilled
                        ' only by Opc2 1. After Opc2 2 or 3, a later Opc 3 call therefore starts
                        ' from an empty base.
                        _ultimaCadenaTitulacionPos = String.Empty
                        If Opc2 <> 3 Then
                            For i = 0 To UBound(MatrizTitulacion)
                                If MatrizTitulacion(i) = "--FIN--" Then Exit For
                                ' With ECLIPSE on either inserter, the loop stops after index 7,
                                ' so at most 8 lines are used. Mid cuts each line to its first 50
                                ' characters.
                                If MarcaInsertador = "ECLIPSE" Or MarcaInsertador2 = "ECLIPSE" Then
                                    If i > 7 Then Exit For
                                End If
                                Mensaje = MatrizTitulacion(i)
                                Mensaje = Mid(ReemplazaTexto(Mensaje), 1, 50)
                                If Titu = "" Then
                                    Titu = Mensaje
                                Else
                                    Titu = Titu & ";" & Mensaje
                                End If
                            Next
                        End If

                        Select Case Opc2
                            Case 1
                                ' Saving the joined text lets a later Opc 3 call append a
                                ' complement to it.
                                _ultimaCadenaTitulacionPos = Titu
                                If Insertador1Activo = True Then
                                    If MarcaInsertador = "ECLIPSE" Then
                                        ' ECLIPSE output goes through GetStrBMP2 on the
                                        ' AxWebWatch23 or AxWebWatch24 control, with a trailing
                                        ' ";", and only when EsIpValido returns True. VIVOTEK gets
                                        ' the text over UDP behind 16 spaces. HIKVISION gets it
                                        ' unchanged over its socket.
                                        If EsIpValido() Then AxWebWatch23.GetStrBMP2(Titu + ";", 20, 30, 16, 1, 255, 255, 51)
                                    End If
                                    If MarcaInsertador = "VIVOTEK" Then UDPTitu.EnviaUDP(Space(16) & Titu)
                                    If MarcaInsertador = "HIKVISION" Then _socketHikVision.EnviarDatos(Titu)
                                End If
                                If Insertador2Activo = True Then
                                    If MarcaInsertador2 = "ECLIPSE" Then
                                        If EsIpValido() Then AxWebWatch24.GetStrBMP2(Titu + ";", 20, 30, 16, 1, 255, 255, 51)
                                    End If
                                    If MarcaInsertador2 = "VIVOTEK" Then UDPTitu2.EnviaUDP(Space(16) & Titu)
                                    If MarcaInsertador2 = "HIKVISION" Then _socketHikVision2.EnviarDatos(Titu)
                                End If
                            Case 2
                                Dim hiloEAP As EAPMultiHiloTitu
                                ' The joined text is handed to CambiaTitu on a new thread and the
                                ' call returns at once; nothing is sent from this branch itself.
                                hiloEAP = New EAPMultiHiloTitu With {.mTitu = Titu, .mDelay = _sesion.RetardoEAP, .mActivo = True}
                                Dim ParameterizedThreadStart As New ThreadStart(AddressOf hiloEAP.CambiaTitu)
                                Dim hilo As New Thread(ParameterizedThreadStart)
                                hilo.Start()

                            Case 3
                                Dim Eq As String
                                If (UltFecHrEAPTitulada <> _eap.FecHora) Then
                                    Eq = _eap.CodEAP.Trim + _eap.tpo_veh_eap
                                Else
                                    Eq = ""
                                End If
                                If InStr(UltTituDisponible, "&POS", CompareMethod.Text) Then 'validamos para que la requerida se sobreescriba la que nos trajo el equipo de vista
                                    UltTituDisponible = Replace(UltTituDisponible, "&POS", Eq)
                                Else
                                    UltTituDisponible = UltTituDisponible & IIf(Eq = "", "", "POS:" & Eq)
                                End If
                                ' Titu starts empty because building is skipped when Opc2 is 3,
                                ' and it takes the merged UltTituDisponible here. Unlike the
                                ' AIX365 and MADISE blocks, this text is sent even when Eq is
                                ' empty.
                                Titu = UltTituDisponible
                                If Insertador1Activo = True Then
                                    If MarcaInsertador = "ECLIPSE" Then
                                        If EsIpValido() Then AxWebWatch23.GetStrBMP2(Titu + ";", 20, 30, 16, 1, 255, 255, 51)
                                    End If
                                    If MarcaInsertador = "VIVOTEK" Then UDPTitu.EnviaUDP(Space(16) & Titu)
                                    If MarcaInsertador = "HIKVISION" Then _socketHikVision.EnviarDatos(Titu)
                                End If

                                If Insertador2Activo = True Then
                                    If MarcaInsertador2 = "ECLIPSE" Then
                                        If EsIpValido() Then AxWebWatch24.GetStrBMP2(Titu + ";", 20, 30, 16, 1, 255, 255, 51)
                                    End If
                                    If MarcaInsertador2 = "VIVOTEK" Then UDPTitu2.EnviaUDP(Space(16) & Titu)
                                    If MarcaInsertador2 = "HIKVISION" Then _socketHikVision2.EnviarDatos(Titu)
                                End If
                                UltFecHrEAPTitulada = _eap.FecHora
                        End Select
                    Case 2
                        ' TitAlterna is split on commas. With ECLIPSE, at most 8 pieces are kept.
                        ' Each piece is cut to 28 characters, and the pieces are rejoined with
                        ' ";", so "AB,CD" becomes "AB;CD".
                        Dim matriz As Object = Split(TitAlterna, ",")
                        If Insertador1Activo = True Then
                            If MarcaInsertador = "ECLIPSE" Then
                                ' Before the real text, ECLIPSE receives an empty string with the
                                ' same numeric arguments as the send that follows.
                                If EsIpValido() Then AxWebWatch23.GetStrBMP2("", 20, 30, 24, 3, 255, 255, 51)
                            End If
                        End If

                        If Insertador2Activo = True Then
                            If MarcaInsertador2 = "ECLIPSE" Then
                                If EsIpValido() Then AxWebWatch24.GetStrBMP2("", 20, 30, 24, 3, 255, 255, 51)
                            End If
                        End If

                        For i = 0 To UBound(matriz)
                            If MarcaInsertador = "ECLIPSE" Or MarcaInsertador2 = "ECLIPSE" Then
                                If i > 7 Then Exit For
                            End If
                            Mensaje = Mid(CStr(matriz(i)), 1, 28)
                            If Titu = "" Then Titu = Mensaje Else Titu = Titu + ";" & Mensaje
                        Next

                        If Insertador1Activo = True Then
                            If MarcaInsertador = "ECLIPSE" Then
                                If EsIpValido() Then AxWebWatch23.GetStrBMP2(Titu + ";", 20, 30, 24, 3, 255, 255, 51)
                            End If
                            If MarcaInsertador = "VIVOTEK" Then UDPTitu.EnviaUDP(Space(16) & Titu)
                            If MarcaInsertador = "HIKVISION" Then _socketHikVision.EnviarDatos(Titu)
                        End If

                        If Insertador2Activo = True Then
                            If MarcaInsertador2 = "ECLIPSE" Then
                                If EsIpValido() Then AxWebWatch24.GetStrBMP2(Titu + ";", 20, 30, 24, 3, 255, 255, 51)
                            End If
                            If MarcaInsertador2 = "VIVOTEK" Then UDPTitu2.EnviaUDP(Space(16) & Titu)
                            If MarcaInsertador2 = "HIKVISION" Then _socketHikVision2.EnviarDatos(Titu)
                        End If

                    Case 3
                        ' Opc 3 merges the trimmed complement into the saved text, replacing
                        ' "|VehiEAP" if present and appending otherwise. Saved "L1;L2" with " X "
                        ' becomes "L1;L2X", and the result is stored back, so each further call
                        ' appends again.
                        Dim mensajeComplemento As String = TitAlterna.Trim

                        If InStr(_ultimaCadenaTitulacionPos, "|VehiEAP", CompareMethod.Text) Then
                            _ultimaCadenaTitulacionPos = Replace(_ultimaCadenaTitulacionPos, "|VehiEAP", mensajeComplemento)
                        Else
                            _ultimaCadenaTitulacionPos = _ultimaCadenaTitulacionPos & IIf(mensajeComplemento = "", "", mensajeComplemento)
                        End If
                        Titu = _ultimaCadenaTitulacionPos

                        ' The calling thread is blocked for one second before any sending.
                        Thread.Sleep(1000)
                        If Insertador1Activo = True Then
                            If MarcaInsertador = "ECLIPSE" Then
                                If EsIpValido() Then AxWebWatch23.GetStrBMP2(Titu + ";", 20, 30, 16, 1, 255, 255, 51)
                            End If
                            If MarcaInsertador = "VIVOTEK" Then UDPTitu.EnviaUDP(Space(16) & Titu)
                            If MarcaInsertador = "HIKVISION" Then _socketHikVision.EnviarDatos(Titu)
                        End If

                        If Insertador2Activo = True Then
                            If MarcaInsertador2 = "ECLIPSE" Then
                                If EsIpValido() Then AxWebWatch24.GetStrBMP2(Titu + ";", 20, 30, 16, 1, 255, 255, 51)
                            End If
                            If MarcaInsertador2 = "VIVOTEK" Then UDPTitu2.EnviaUDP(Space(16) & Titu)
                            If MarcaInsertador2 = "HIKVISION" Then _socketHikVision2.EnviarDatos(Titu)
                        End If
                End Select
            End If

        Catch ex As Exception
            ' A failure in any block ends the call here, and the message goes to MostrarExcepcion
            ' with the value 2. Threads started earlier in the call keep running.
            MostrarExcepcion("Falla Titulacion Causa: " & ex.Message, 2)
        End Try

    End Sub

End Class
