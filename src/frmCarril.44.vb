' Turns each tag read from the toll reader into a row of LecturaTLP and writes daily text logs.
' ColaLecturas first screens the tag against an eleven-slot ring: mLecturaSal holds the tags,
' mFecLectSal their times, and UltPosUsadaSal is the cursor to the last filled slot. It then fills
' the row's columns according to _pagoRFID.Marca, adds the row and advances the cursor. For TEDISA
' reads it also calls GuardarLogDetectadosTAGS, which formats the row and hands it to
' GuardarLogPagadoPos to append to a dated file. Option Compare Text makes every = and Select Case
' string comparison in this file ignore case, so tags, brands and log types match regardless of
' letter case.
Option Compare Text

Imports System.IO
Imports System.IO.Ports

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    'Variables para Telepeaje
    ''' <summary>
    ''' Adds one row to LecturaTLP for a tag read. A tag already in a slot is dropped while that
    ''' slot's time is less than TimeCleanExitBuff seconds old. The row's columns depend on
    ''' _pagoRFID.Marca.
    ''' </summary>
    Private Sub ColaLecturas(ByVal vIdentificador As String, ByVal tarjeta As String, ByVal Caracts As DataRow) 'lee las caracts por default desde el app.config


        ' Any exception below is logged to lblEstatus and to the serial log instead of being
        ' rethrown, so a bad read is reported and the caller carries on.
        Try
            ' Each Case compares the tag with one ring slot, and only the first matching slot is
            ' handled, so a tag present in two slots is timed against the lower-numbered one. A
            ' tag in no slot skips straight to the write below as a new read.
            Select Case tarjeta
                Case mLecturaSal(0)
                    ' A repeat inside TiempoEspera seconds is ignored outright. DateDiff with "s"
                    ' counts whole second boundaries crossed, so a gap of 0.2 s that straddles a
                    ' second boundary counts as 1.
                    If DateDiff("s", mFecLectSal(0), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 0 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        ' A repeat older than TiempoEspera but younger than TimeCleanExitBuff also
                        ' throws away unread serial input, and the read still produces no row.
                        ' This band is empty when TimeCleanExitBuff is not larger than
                        ' TiempoEspera. Example with TiempoEspera 3 and TimeCleanExitBuff 10: a
                        ' repeat after 5 s is dropped here, and one after 12 s is accepted.
                        If DateDiff("s", mFecLectSal(0), Now) < TimeCleanExitBuff Then
                            ' DiscardInBuffer throws on a closed port, hence the IsOpen guard.
                            ' When the port is closed nothing is discarded, but the read is still
                            ' dropped.
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If

                            VerLogSerial("Serial 0 perdido")
                            Exit Sub
                        Else
                            ' A repeat old enough to accept is re-queued into its own slot. The
                            ' cursor is set to the slot before it (for slot 0 that is 10, since
                            ' the ring wraps), so the write below lands in slot 0 again and
                            ' restamps it.
                            UltPosUsadaSal = 10
                        End If
                    End If
                Case mLecturaSal(1)
                    If DateDiff("s", mFecLectSal(1), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 1 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(1), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 1 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 0
                        End If
                    End If
                Case mLecturaSal(2)
                    If DateDiff("s", mFecLectSal(2), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 2 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(2), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 2 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 1
                        End If
                    End If
                Case mLecturaSal(3)
                    If DateDiff("s", mFecLectSal(3), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 3 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(3), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 3 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 2
                        End If
                    End If
                Case mLecturaSal(4)
                    If DateDiff("s", mFecLectSal(4), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 4 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(4), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 4 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 3
                        End If
                    End If
                Case mLecturaSal(5)
                    If DateDiff("s", mFecLectSal(5), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 5 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(5), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 5 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 4
                        End If
                    End If
                Case mLecturaSal(6)
                    If DateDiff("s", mFecLectSal(6), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 6 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(6), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 6 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 5
                        End If
                    End If
                Case mLecturaSal(7)
                    If DateDiff("s", mFecLectSal(7), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 7 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(7), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 7 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 6
                        End If
                    End If
                Case mLecturaSal(8)
                    If DateDiff("s", mFecLectSal(8), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 8 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(8), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 8 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 7
                        End If
                    End If
                Case mLecturaSal(9)
                    If DateDiff("s", mFecLectSal(9), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 9 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(9), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If
                            VerLogSerial("Serial 9 perdido")
                            Exit Sub
                        Else
                            UltPosUsadaSal = 8
                        End If
                    End If
                Case mLecturaSal(10)
                    If DateDiff("s", mFecLectSal(10), Now) < TiempoEspera Then

                        VerLogSerial("Lectura 10 tiempo menor a: " & TiempoEspera)
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSal(10), Now) < TimeCleanExitBuff Then
                            If _serialTelePeaje.IsOpen Then
                                _serialTelePeaje.DiscardInBuffer()

                            End If


                            VerLogSerial("Serial 10 perdido")
                            Exit Sub
                        Else
                            ' Same rule for slot 10: the cursor becomes 9, so the tag is written
                            ' back into slot 10 and its time refreshed. Accepting an old repeat
                            ' also moves the cursor to that slot, so the next new tag goes into
                            ' the slot after it rather than after the previous cursor.
                            UltPosUsadaSal = 9
                        End If
                    End If
            End Select
            ' The tag goes into the slot after the cursor, wrapping 10 to 0; for example, cursor 3
            ' writes mLecturaSal(4). A cursor outside 0 to 10 matches none of these tests, so no
            ' slot is written, yet the row is still added.
            If UltPosUsadaSal = 0 Then
                mLecturaSal(1) = tarjeta

            End If

            If UltPosUsadaSal = 1 Then

                mLecturaSal(2) = tarjeta
            End If
            If UltPosUsadaSal = 2 Then

                mLecturaSal(3) = tarjeta
            End If
            If UltPosUsadaSal = 3 Then

                mLecturaSal(4) = tarjeta
            End If
            If UltPosUsadaSal = 4 Then

                mLecturaSal(5) = tarjeta
            End If
            If UltPosUsadaSal = 5 Then

                mLecturaSal(6) = tarjeta
            End If
            If UltPosUsadaSal = 6 Then

                mLecturaSal(7) = tarjeta
            End If
            If UltPosUsadaSal = 7 Then

                mLecturaSal(8) = tarjeta
            End If
            If UltPosUsadaSal = 8 Then

                mLecturaSal(9) = tarjeta
            End If
            If UltPosUsadaSal = 9 Then

                mLecturaSal(10) = tarjeta
            End If
            If UltPosUsadaSal = 10 Then

                mLecturaSal(0) = tarjeta
            End If

            ' A new row starts with the table's column defaults. Each brand below sets only the
            ' columns it uses, and any column it leaves keeps that default.
            Dim fila As DataRow = LecturaTLP.NewRow
            Dim rowMarcas() As DataRow = Nothing

            ' Brand names are compared ignoring case. Caracts is read only by GENERICO, Transcore,
            ' TEDISA and VIAPASS. CHINAPRO fills fixed values, and PINFRA or an unlisted brand
            ' leaves the row as created.
            Select Case _pagoRFID.Marca
                ' GENERICO maps the Caracts columns PagoID, Compania, MarcaChip and MarcaAntena,
                ' and sets every TLP status column to the text 0.
                Case "GENERICO"
                    fila("n_tarjeta") = tarjeta
                    fila("Desencriptado") = ""
                    fila("cod_usuario_pago") = Caracts("PagoID").ToString
                    fila("CompaniaGral") = Caracts("Compania").ToString
                    fila("Identificador") = vIdentificador
                    fila("marca_num") = Caracts("MarcaChip").ToString
                    fila("marca_funcion") = Caracts("MarcaAntena").ToString
                    fila("valida") = False
                    fila("borrar") = False
                    fila("VehInsertado") = False
                    fila("FecHoraLect") = Now
                    fila("MontoOpr") = 0
                    fila("SaldoAnt") = 0
                    fila("SaldoNvo") = 0
                    Dim vfecha As Date = Now
                    fila("OrigFecHr") = vfecha
                    fila("CruceIniciadoCRI") = _cruceIniciadoCRI
                    ' Prioridad is the Duracion of the first sequence-table row whose Tipo is I,
                    ' or 0 when there is none. CHINAPRO below uses the same lookup with Tipo TLP.
                    rowMarcas = _dataSetSecuencia.Tables(0).Select("Tipo='I'")
                    If rowMarcas.Length > 0 Then
                        fila("Prioridad") = rowMarcas(0)("Duracion")
                    Else
                        fila("Prioridad") = 0
                    End If
                    fila("TpoId") = "I"
                    fila("OperadorTLP") = "0"
                    fila("TipoTLP") = "0"
                    fila("CategoriaTLP") = "0"
                    fila("EstatusTLP") = "0"
                    ' The log line uses the read time captured in vfecha, the same value stored in
                    ' OrigFecHr.
                    Dim LogLectBR As String = "Lectura Antena : " & tarjeta & " : " & vfecha & " CRI:" & _cruceIniciadoCRI
                    GuardarLogOperacionTLP(LogLectBR)
                ' CHINAPRO ignores vIdentificador and Caracts and fills fixed company and
                ' identifier values; marca_num is the number 0 rather than text.
                Case "CHINAPRO"
                    fila("n_tarjeta") = tarjeta
                    fila("Desencriptado") = ""
                    fila("cod_usuario_pago") = "TLP"
                    fila("CompaniaGral") = "CPFI"
                    fila("Identificador") = "#CPFI"
                    fila("marca_num") = 0
                    fila("marca_funcion") = "TLP"
                    fila("valida") = False
                    fila("borrar") = False
                    fila("VehInsertado") = False
                    fila("FecHoraLect") = Now
                    fila("MontoOpr") = 0
                    fila("SaldoAnt") = 0
                    fila("SaldoNvo") = 0
                    rowMarcas = _dataSetSecuencia.Tables(0).Select("Tipo='TLP'")
                    If rowMarcas.Length > 0 Then
                        fila("Prioridad") = rowMarcas(0)("Duracion")
                    Else
                        fila("Prioridad") = 0
                    End If
                    fila("TpoId") = "TLP"
                ' Transcore sets only the identity, validity and time columns. VehInsertado, the
                ' amounts, Prioridad and TpoId keep their defaults, and CompaniaGral comes from
                ' MarcaTag rather than Compania.
                Case "Transcore"
                    fila("n_tarjeta") = tarjeta
                    fila("Desencriptado") = ""
                    fila("cod_usuario_pago") = Caracts("cod_usuario_pago").ToString
                    fila("CompaniaGral") = Caracts("MarcaTag").ToString
                    fila("Identificador") = vIdentificador
                    fila("marca_num") = Caracts("marca_num").ToString
                    fila("marca_funcion") = Caracts("marca_funcion").ToString
                    fila("valida") = False
                    fila("borrar") = False
                    fila("FecHoraLect") = Now
                Case "TEDISA"
                    ' TEDISA frames are fixed-position text read with 1-based Mid, and characters
                    ' 7 to 22 are the tag number, trimmed of padding. On a shorter frame Mid
                    ' returns whatever is there, or an empty string past the end, rather than
                    ' failing.
                    fila("n_tarjeta") = Mid(tarjeta, 7, 16).Trim
                    fila("Desencriptado") = ""
                    fila("cod_usuario_pago") = Caracts("PagoID").ToString
                    fila("CompaniaGral") = Caracts("MarcaChip").ToString
                    fila("Identificador") = vIdentificador
                    fila("marca_num") = Caracts("ID").ToString
                    fila("marca_funcion") = Caracts("MarcaAntena").ToString
                    ' A read is valid only when character 23 is 1 and at least 4 seconds have
                    ' passed since the last valid TEDISA read. Example: a flag of 1 read 3 seconds
                    ' after a valid read gives valida False, while leyenda checks only the flag
                    ' and still says Válida.
                    fila("valida") = IIf(Mid(tarjeta, 23, 1) = "1", True, False) And (DateDiff(DateInterval.Second, FecHrUltLectValida, Now) >= 4)
                    fila("borrar") = False
                    fila("leyenda") = IIf(Mid(tarjeta, 23, 1) = "1", "Válida", "Inválida")
                    fila("FecHoraLect") = Now
                    ' Only an accepted read moves FecHrUltLectValida, so a run of rejected reads
                    ' does not extend the 4-second window.
                    If (fila("valida")) Then
                        FecHrUltLectValida = Now
                    End If

                    ' The remaining frame fields are: character 2 for message type, 3 for
                    ' authorised class, 4 to 6 for lane, 23 for medium type and 24 to 28 for
                    ' sequence.
                    fila("TpoMsg") = Mid(tarjeta, 2, 1)
                    fila("ClaseAutorizada") = Mid(tarjeta, 3, 1)
                    fila("Carril") = Mid(tarjeta, 4, 3)
                    fila("TpoMedio") = Mid(tarjeta, 23, 1)
                    fila("Secuencia") = Mid(tarjeta, 24, 5)
                    ' TEDISA rows take a fixed priority of 100 instead of a table lookup.
                    fila("Prioridad") = 100
                    fila("TpoId") = "T"
                    GuardarLogDetectadosTAGS(tarjeta, fila)
                ' PINFRA has no statements, so its row is added with every column at its default,
                ' the same as an unknown brand.
                Case "PINFRA"
                ' VIAPASS matches Transcore for the identity columns, but also zeros the amounts
                ' and takes Prioridad from the first TTPrioridad row with TpoId I, defaulting to
                ' 0.
                Case "VIAPASS"
                    fila("n_tarjeta") = tarjeta
                    fila("Desencriptado") = ""
                    fila("cod_usuario_pago") = Caracts("cod_usuario_pago").ToString
                    fila("CompaniaGral") = Caracts("MarcaTag").ToString
                    fila("Identificador") = vIdentificador
                    fila("marca_num") = Caracts("marca_num").ToString
                    fila("marca_funcion") = Caracts("marca_funcion").ToString
                    fila("valida") = False
                    fila("borrar") = False
                    fila("VehInsertado") = False
                    fila("FecHoraLect") = Now
                    fila("MontoOpr") = 0
                    fila("SaldoAnt") = 0
                    fila("SaldoNvo") = 0
                    rowMarcas = TTPrioridad.Select("TpoId = 'I'")
                    If rowMarcas.Length > 0 Then
                        fila("Prioridad") = rowMarcas(0)("Prioridad")
                    Else
                        fila("Prioridad") = 0
                    End If
                    fila("TpoId") = "I"
            End Select


            ' The row is added for every read that passed the ring checks, whatever the brand.
            LecturaTLP.Rows.Add(fila)
            ' HubieronChips is only ever set True here; nothing in this file clears it.
            HubieronChips = True
            VerLogSerial("Listados: " & LecturaTLP.Rows.Count)

            ' Advances the cursor to the slot just written and stamps its time, so the slot
            ' holding the tag and the slot timestamped are the same. Example: cursor 3 stamps
            ' mFecLectSal(4) and becomes 4. The stamp comes only after the row is added, so a read
            ' that throws before this point leaves the slot's earlier time in place.
            Select Case UltPosUsadaSal
                Case 0
                    mFecLectSal(1) = Now

                    UltPosUsadaSal = 1
                Case 1
                    mFecLectSal(2) = Now

                    UltPosUsadaSal = 2
                Case 2
                    mFecLectSal(3) = Now

                    UltPosUsadaSal = 3
                Case 3
                    mFecLectSal(4) = Now

                    UltPosUsadaSal = 4
                Case 4
                    mFecLectSal(5) = Now

                    UltPosUsadaSal = 5
                Case 5
                    mFecLectSal(6) = Now

                    UltPosUsadaSal = 6
                Case 6
                    mFecLectSal(7) = Now

                    UltPosUsadaSal = 7
                Case 7
                    mFecLectSal(8) = Now

                    UltPosUsadaSal = 8
                Case 8
                    mFecLectSal(9) = Now

                    UltPosUsadaSal = 9
                Case 9
                    mFecLectSal(10) = Now

                    UltPosUsadaSal = 10

                ' Slot 10 wraps, so the next write goes to slot 0.
                Case 10
                    mFecLectSal(0) = Now

                    UltPosUsadaSal = 0

            End Select


        Catch ex As Exception
            ' The error is reported in two places: the status box, with a timestamp, and the
            ' serial log. The read itself is not retried.
            lblEstatus.AppendText("Lecturas Telepeaje: " & ex.Message & Space(1) & Now & Space(1) & vbNewLine)
            VerLogSerial("Falla Cola Lecturas: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Writes one TEDISA read to the LogTedisa file, only when the session's Aforo is POS (in any
    ''' case) and LogTelepeaje is on; any other setting returns without writing. Exceptions,
    ''' including a column missing from dr, are swallowed.
    ''' </summary>
    Private Sub GuardarLogDetectadosTAGS(cadenaTag As String, dr As DataRow)
        Try
            If _sesion.Aforo = "POS" Then
                If _sesion.LogTelepeaje Then
                    ' FecHoraLect is followed directly by the raw frame with no separator, then by
                    ' the parsed fields and the validity flag read back from the row.
                    Dim linea As String = "Fecha: " & dr("FecHoraLect") & cadenaTag & " Tarjeta: " & dr("n_tarjeta") & " TpoMsg: " & dr("TpoMsg") & " ClaseAutorizada: " & dr("ClaseAutorizada") & " Carril: " & dr("Carril") & " TpoMedio: " & dr("TpoMedio") & " Secuencia: " & dr("Secuencia") & " Estatus: " & dr("valida").ToString()
                    GuardarLogPagadoPos(linea, "LogTedisa")
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one line to a daily file whose prefix depends on tipoLog; LogECT and LogConsola also
    ''' echo the line to txtResultado. Any failure, in the echo or in the file, is swallowed, so
    ''' callers never learn whether the line was written.
    ''' </summary>
    Public Sub GuardarLogPagadoPos(ByVal linea As String, ByVal tipoLog As String)
        Dim DirLogPago As String = String.Empty
        Try
            If tipoLog = "Falla" Then
                DirLogPago = "\Falla"
            ElseIf tipoLog = "LogTedisa" Then
                DirLogPago = "\LogTedisa"
            ElseIf tipoLog = "LogTKZ" Then
                DirLogPago = "\LogTKZ"
            ElseIf tipoLog = "LogECT" Then
                DirLogPago = "\LogECT"
                ' The echo happens before the file is opened, so it still appears if the write
                ' then fails.
                txtResultado.AppendText(linea & vbNewLine)
            ElseIf tipoLog = "LogConsola" Then
                DirLogPago = "\LogConsola"
                txtResultado.AppendText(linea & vbNewLine)
            ElseIf tipoLog = "LogTLP" Then
                DirLogPago = "\LogTLP"
            End If
            ' The name is the application folder, then the prefix, then year, two-digit month and
            ' two-digit day. The leading backslash puts the file in the application folder
            ' itself, not in a subfolder. Append mode creates the day's file if it is missing. An
            ' unknown tipoLog leaves the prefix empty, so the name is the date alone.
            FileWriter = New System.IO.StreamWriter(My.Application.Info.DirectoryPath & DirLogPago & Now.Year.ToString() & Now.Month.ToString("00") & Now.Day.ToString("00") & ".txt", True)
            ' The file is opened, written and closed on every call, so each line is flushed before
            ' returning and no handle is kept between calls. FileWriter is replaced on each call.
            FileWriter.Write(linea & vbNewLine)
            FileWriter.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
