' Validates electronic toll-tag reads for the lane form and keeps related lane state. A tag must
' have an active row in the AsiganacionPadron table whose Vigencia is not too far past. Reads from
' the SerialTelePeaje4 reader go through an 11-slot circular memory: mLectSalPE4 holds tag
' numbers, mFecLectSalPE4 their read times, and UltPosUsadaSalPE4 the last slot written. A tag
' seen again within TiempoEspera seconds is reported as repeated. MatrizFilaRPA writes that memory
' and LectPE4Repetida only reads it, so both rely on the same 0 to 10 index range. Option Compare
' Text makes the = and Select Case string comparisons here case-insensitive, including tag matches
' and the "OK" prefix test.
Option Compare Text

Imports System.Threading
Imports System.Net.Sockets
Imports System.IO.Ports

Imports Negocio
Imports Negocio.Entidades
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data.SqlClient
Imports wsclient
Imports System.Xml.XPath

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Declaraciones de variables globales"

    'Para las lecturas de las tarjetas del Reader Port4

    'STID

#End Region
    ''' <summary>
    ''' Returns True when the tag has an active padron row whose Vigencia date is at most one day in
    ''' the past, comparing whole days only. Example: a Vigencia three days ahead gives dias = -3,
    ''' so a modal notice for 3 days remaining is shown and the method still returns True. A
    ''' Vigencia two days ago gives dias = 2 and returns False.
    ''' </summary>
    Private Function EsTagValidoEnPadron(ByVal numeroTarjeta As String) As Boolean
        Try
            ' Single quotes in the tag are doubled so the value stays inside the SQL string
            ' literal.
            _consulta = "select * from AsiganacionPadron where TagID='" & Replace(numeroTarjeta, "'", "''") & "' And Activo=1"
            _dataSet = New DataSet
            ' The New DataSet above is replaced by whatever ObtenerFuenteDeDatos returns; only the
            ' first row of that result is read below.
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                Return False
            End If

            ' Parse follows the current culture; an unparsable Vigencia ends in the Catch, which
            ' returns False.
            Dim vigencia As DateTime = DateTime.Parse(_dataSet.Tables(0).Rows(0).Item("Vigencia"))
            ' Times are dropped from both dates so the difference counts calendar days, not
            ' 24-hour spans.
            Dim vigenciaTag As New DateTime(vigencia.Year, vigencia.Month, vigencia.Day)
            Dim fechaHoy As New DateTime(Now.Year, Now.Month, Now.Day)
            ' dias is positive once Vigencia has passed, so values 0 and 1 still pass, giving one
            ' day of grace after expiry.
            Dim dias As Integer = DateDiff(DateInterval.Day, vigenciaTag, fechaHoy)
            If dias > 1 Then
                Return False
            Else
                ' Only the last ten days before expiry raise the notice; multiplying by -1 turns
                ' the negative difference into days remaining, and ShowDialog holds the caller
                ' until the notice closes.
                If dias < 0 And dias >= -10 Then
                    _datosAviso.Espera = 2
                    _datosAviso.Mensaje = "La vigencia terminará en " & (-1 * dias) & " días."
                    _frmAviso.ShowDialog()
                End If

            End If
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    'Habilita la lectura de placas
    Private Sub TmrPlacas_Tick(sender As Object, e As EventArgs) Handles tmrPlacas.Tick
        ' Stopping the timer while LeerPlaca runs means the next interval starts counting only
        ' after the plate read finishes.
        tmrPlacas.Stop()
        LeerPlaca()
        tmrPlacas.Start()
    End Sub

    ''' <summary>
    ''' Records a tag read in the 11-slot circular memory and reports the outcome through Resp:
    ''' "OK", "Tag repetido", "Error chip inválido" or an exception message. PuedeRepetir relaxes
    ''' the repeat checks, so a tag seen recently can be stored again.
    ''' </summary>
    Private Sub MatrizFilaRPA(ByVal vIdentificador As String, ByVal tarjeta As String, ByRef Resp As String, ByVal PuedeRepetir As Boolean)
        Try
            ' The Select stops at the first slot holding this tag. A match checks two windows,
            ' measured in seconds since that slot's read. Within TiempoEspera the read is a
            ' repeat; within TimeCleanExitBuff the reader's pending serial input is discarded,
            ' dropping queued reads. A match that gets through sets UltPosUsadaSalPE4 to the slot
            ' before it, so the steps below rewrite and re-time that same slot instead of taking a
            ' new one.
            Select Case tarjeta
                Case Is = mLectSalPE4(0)
                    If DateDiff("s", mFecLectSalPE4(0), Now) < TiempoEspera Then
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            aviso()
                            Exit Sub
                        End If
                    End If
                    If DateDiff("s", mFecLectSalPE4(0), Now) < TimeCleanExitBuff Then
                        If SerialTelePeaje4.IsOpen = True Then
                            SerialTelePeaje4.DiscardInBuffer()
                        End If
                        If PuedeRepetir = False Then
                            Exit Sub
                        End If
                    End If
                    ' Slot 0's predecessor wraps to 10, so the next-slot step below lands back on
                    ' slot 0.
                    UltPosUsadaSalPE4 = 10
                Case Is = mLectSalPE4(1)
                    If DateDiff("s", mFecLectSalPE4(1), Now) < TiempoEspera Then
                        Resp = "Tag repetido"
                        _datosAviso.Mensaje = Resp
                        aviso()
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSalPE4(1), Now) < TimeCleanExitBuff Then
                            If SerialTelePeaje4.IsOpen = True Then
                                SerialTelePeaje4.DiscardInBuffer()
                            End If
                            If PuedeRepetir = False Then
                                Exit Sub
                            End If
                        End If
                        UltPosUsadaSalPE4 = 0
                    End If
                Case Is = mLectSalPE4(2)
                    If DateDiff("s", mFecLectSalPE4(2), Now) < TiempoEspera Then
                        Resp = "Tag repetido"
                        _datosAviso.Mensaje = Resp
                        aviso()
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSalPE4(2), Now) < TimeCleanExitBuff Then
                            If SerialTelePeaje4.IsOpen = True Then
                                SerialTelePeaje4.DiscardInBuffer()
                            End If
                            If PuedeRepetir = False Then
                                Resp = "Tag repetido"
                                _datosAviso.Mensaje = Resp
                                Exit Sub
                            End If
                        End If
                        UltPosUsadaSalPE4 = 1
                    End If
                Case Is = mLectSalPE4(3)
                    If DateDiff("s", mFecLectSalPE4(3), Now) < TiempoEspera Then
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            aviso()
                            Exit Sub
                        End If
                    End If
                    If DateDiff("s", mFecLectSalPE4(3), Now) < TimeCleanExitBuff Then
                        If SerialTelePeaje4.IsOpen = True Then
                            SerialTelePeaje4.DiscardInBuffer()
                        End If
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            Exit Sub
                        End If
                    End If
                    UltPosUsadaSalPE4 = 2

                Case Is = mLectSalPE4(4)
                    If DateDiff("s", mFecLectSalPE4(4), Now) < TiempoEspera Then
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            aviso()
                            Exit Sub
                        End If
                    End If
                    If DateDiff("s", mFecLectSalPE4(4), Now) < TimeCleanExitBuff Then
                        If SerialTelePeaje4.IsOpen = True Then
                            SerialTelePeaje4.DiscardInBuffer()
                        End If
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            Exit Sub
                        End If
                    End If
                    UltPosUsadaSalPE4 = 3

                Case Is = mLectSalPE4(5)
                    If DateDiff("s", mFecLectSalPE4(5), Now) < TiempoEspera Then
                        Resp = "Tag repetido"
                        _datosAviso.Mensaje = Resp
                        aviso()
                        Exit Sub
                    Else
                        If DateDiff("s", mFecLectSalPE4(5), Now) < TimeCleanExitBuff Then
                            If SerialTelePeaje4.IsOpen = True Then
                                SerialTelePeaje4.DiscardInBuffer()
                            End If
                            If PuedeRepetir = False Then
                                Exit Sub
                            End If
                        End If
                        UltPosUsadaSalPE4 = 4
                    End If
                Case Is = mLectSalPE4(6)
                    If DateDiff("s", mFecLectSalPE4(6), Now) < TiempoEspera Then
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            aviso()
                            Exit Sub
                        End If
                    End If
                    If DateDiff("s", mFecLectSalPE4(6), Now) < TimeCleanExitBuff Then
                        If SerialTelePeaje4.IsOpen = True Then
                            SerialTelePeaje4.DiscardInBuffer()
                        End If
                        If PuedeRepetir = False Then
                            Exit Sub
                        End If
                    End If
                    UltPosUsadaSalPE4 = 5
                Case Is = mLectSalPE4(7)
                    If DateDiff("s", mFecLectSalPE4(7), Now) < TiempoEspera Then
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            aviso()
                            Exit Sub
                        End If
                    End If
                    If DateDiff("s", mFecLectSalPE4(7), Now) < TimeCleanExitBuff Then
                        If SerialTelePeaje4.IsOpen = True Then
                            SerialTelePeaje4.DiscardInBuffer()
                        End If
                        If PuedeRepetir = False Then
                            Exit Sub
                        End If
                    End If
                    UltPosUsadaSalPE4 = 6
                Case Is = mLectSalPE4(8)
                    If DateDiff("s", mFecLectSalPE4(8), Now) < TiempoEspera Then
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            aviso()
                            Exit Sub
                        End If
                    End If
                    If DateDiff("s", mFecLectSalPE4(8), Now) < TimeCleanExitBuff Then
                        If SerialTelePeaje4.IsOpen = True Then
                            SerialTelePeaje4.DiscardInBuffer()
                        End If
                        If PuedeRepetir = False Then
                            Exit Sub
                        End If
                    End If
                    UltPosUsadaSalPE4 = 7
                Case Is = mLectSalPE4(9)
                    If DateDiff("s", mFecLectSalPE4(9), Now) < TiempoEspera Then
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            aviso()
                            Exit Sub
                        End If
                    End If
                    If DateDiff("s", mFecLectSalPE4(9), Now) < TimeCleanExitBuff Then
                        If SerialTelePeaje4.IsOpen = True Then
                            SerialTelePeaje4.DiscardInBuffer()
                        End If
                        If PuedeRepetir = False Then
                            Exit Sub
                        End If
                    End If
                    UltPosUsadaSalPE4 = 8
                Case Is = mLectSalPE4(10)
                    If DateDiff("s", mFecLectSalPE4(10), Now) < TiempoEspera Then
                        If PuedeRepetir = False Then
                            Resp = "Tag repetido"
                            _datosAviso.Mensaje = Resp
                            aviso()
                            Exit Sub
                        End If
                    End If
                    If DateDiff("s", mFecLectSalPE4(10), Now) < TimeCleanExitBuff Then
                        If SerialTelePeaje4.IsOpen = True Then
                            SerialTelePeaje4.DiscardInBuffer()
                        End If
                        If PuedeRepetir = False Then
                            Exit Sub
                        End If
                    End If
                    UltPosUsadaSalPE4 = 9
            End Select
            ' Stores the tag in the slot after UltPosUsadaSalPE4, wrapping 10 to 0. Example: a new
            ' tag with UltPosUsadaSalPE4 = 4 goes to slot 5. A tag already held in slot 2 arrives
            ' here with the value 1 and is written back to slot 2.
            Select Case UltPosUsadaSalPE4
                Case 0
                    mLectSalPE4(1) = tarjeta
                Case 1
                    mLectSalPE4(2) = tarjeta
                Case 2
                    mLectSalPE4(3) = tarjeta
                Case 3
                    mLectSalPE4(4) = tarjeta
                Case 4
                    mLectSalPE4(5) = tarjeta
                Case 5
                    mLectSalPE4(6) = tarjeta
                Case 6
                    mLectSalPE4(7) = tarjeta
                Case 7
                    mLectSalPE4(8) = tarjeta
                Case 8
                    mLectSalPE4(9) = tarjeta
                Case 9
                    mLectSalPE4(10) = tarjeta
                Case 10
                    mLectSalPE4(0) = tarjeta
            End Select
            ' Brand-specific checks run before the read time is stamped; STID jumps to the label
            ' at the end of this Select, so STID and STID2 both go straight to the timestamp step.
            Select Case _pagoNCF.Marca
                Case "NFC_V1"
                    ' NFC_V1 reads only refresh the last valid read time.
                    FecHrUltLectValidaPE4 = Now()
                Case "IRONBOUNDN", "IRONBOUNDM"
                    ' Only the exit direction validates the last operation stored on the chip.
                    If _sesion.SentidoID = SentidoEnum.Salida Then 'Salida
                        Dim sRes As String = ""
                        Dim DatUlOpePag As DateTime
                        Dim Hora As DateTime
                        Dim FecUltOpePag As DateTime
                        If MarcaPagElec4 = "IRONBOUNDN" Then
                            sRes = _dllEncripado.DesEncriptaDG(PagPE4)
                        ElseIf MarcaPagElec4 = "IRONBOUNDM" Then
                            ' For IRONBOUNDM, data whose first character is not a letter or digit
                            ' is not decrypted. Instead the last-operation fields are filled with
                            ' the current time, this lane's caseta and tramo, and the result is
                            ' treated as OK.
                            If Char.IsLetterOrDigit(Mid(PagPE4, 1, 1)) Then
                                sRes = _dllEncripado.DesEncriptaDG(PagPE4)
                            Else
                                sRes = "OK"
                                Dim FecHrAct As DateTime = Now
                                _dllEncripado.P1FecUltOper = FecHrAct
                                ' The time text is built as zero-padded hours, minutes and
                                ' seconds, e.g. 09:05:07, which CDate reads back below.
                                _dllEncripado.P1HoraUltOper = FecHrAct.Hour.ToString().PadLeft(2, "0") & ":" & FecHrAct.Minute.ToString().PadLeft(2, "0") & ":" & FecHrAct.Second.ToString().PadLeft(2, "0")
                                _dllEncripado.P1Plaza = _sesion.CasetaID
                                _dllEncripado.P1Carr = 0
                                _dllEncripado.P1Tramo = _sesion.TramoID
                            End If
                        End If
                        ' With Option Compare Text, a result starting with "ok" in any case
                        ' passes. On failure the method exits after the tag was already written to
                        ' its slot but before that slot's read time is refreshed.
                        If Not (Mid(sRes, 1, 2) = "OK") Then
                            Resp = "Error chip inválido"
                            Exit Sub
                        End If
                        FecUltOpePag = _dllEncripado.P1FecUltOper
                        Hora = CDate(_dllEncripado.P1HoraUltOper)
                        ' Joins the date part of P1FecUltOper with the time parsed from
                        ' P1HoraUltOper into one timestamp.
                        DatUlOpePag = New DateTime(FecUltOpePag.Year, FecUltOpePag.Month, FecUltOpePag.Day, Hora.Hour, Hora.Minute, Hora.Second)
                    End If
                    ' On entry the read is accepted without chip validation and becomes the last
                    ' valid read time.
                    If _sesion.SentidoID = SentidoEnum.Entrada Then
                        FecHrUltLectValidaPE4 = Now()
                    End If
                Case "STID"
                    GoTo comparaTarjeta
                Case "STID2"
                    'Cuando se toma la tarjeta en ambos sentidos
comparaTarjeta:
            End Select

            ' Stamps the slot just written with the current time and moves UltPosUsadaSalPE4 to
            ' it, completing the write. Example: a value of 9 stamps slot 10 and leaves the
            ' pointer at 10, so the next new tag wraps to slot 0.
            Select Case UltPosUsadaSalPE4
                Case 0
                    mFecLectSalPE4(1) = Now()
                    UltPosUsadaSalPE4 = 1
                Case 1
                    mFecLectSalPE4(2) = Now()
                    UltPosUsadaSalPE4 = 2
                Case 2
                    mFecLectSalPE4(3) = Now()
                    UltPosUsadaSalPE4 = 3
                Case 3
                    mFecLectSalPE4(4) = Now()
                    UltPosUsadaSalPE4 = 4
                Case 4
                    mFecLectSalPE4(5) = Now()
                    UltPosUsadaSalPE4 = 5
                Case 5
                    mFecLectSalPE4(6) = Now()
                    UltPosUsadaSalPE4 = 6
                Case 6
                    mFecLectSalPE4(7) = Now()
                    UltPosUsadaSalPE4 = 7
                Case 7
                    mFecLectSalPE4(8) = Now()
                    UltPosUsadaSalPE4 = 8
                Case 8
                    mFecLectSalPE4(9) = Now()
                    UltPosUsadaSalPE4 = 9
                Case 9
                    mFecLectSalPE4(10) = Now()
                    UltPosUsadaSalPE4 = 10
                Case 10
                    mFecLectSalPE4(0) = Now()
                    UltPosUsadaSalPE4 = 0
            End Select
            Resp = "OK"
        Catch ex As Exception
            ' Any exception leaves its message in Resp and appends it, with the current time, to
            ' the lblEstatus log.
            Resp = ex.Message
            lblEstatus.AppendText(Resp & " Causa:" & ex.Message & Space(1) & Now & vbNewLine)
        End Try
    End Sub
    ''' <summary>
    ''' Read-only counterpart of the repeat check in MatrizFilaRPA. It scans all 11 slots and
    ''' returns True if any holds this tag with a read less than TiempoEspera seconds old. Unlike
    ''' MatrizFilaRPA, it never changes the slots or UltPosUsadaSalPE4.
    ''' </summary>
    Private Function LectPE4Repetida(ByVal Tarjeta As String) As Boolean
        For j As Int16 = 0 To 10
            If mLectSalPE4(j) = Tarjeta Then
                If DateDiff("s", mFecLectSalPE4(j), Now) < TiempoEspera Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Reports whether a vehicle class is on screen. For Tag and ePass operations, the label on the
    ''' payment form _frmPago must have text; for other operations, the lane's own lblVehiculoPRE
    ''' must. A missing payment form, empty text or any exception gives False.
    ''' </summary>
    Private Function VehiculoMarcado() As Boolean
        Try
            If _sesion.OperacionID = OperacionEnum.Tag Or _sesion.OperacionID = OperacionEnum.ePass Then
                If _frmPago Is Nothing Then
                    Return False
                ElseIf _frmPago.lblVehiculo.Text Is Nothing Then
                    Return False
                ElseIf String.IsNullOrEmpty(_frmPago.lblVehiculo.Text) Then
                    Return False
                End If
            Else
                If lblVehiculoPRE.Text Is Nothing Then
                    Return False
                ElseIf String.IsNullOrEmpty(lblVehiculoPRE.Text) Then
                    Return False
                End If

            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Passes the text to GenerarTitulacion with the fixed arguments 2 and 0. Any exception from
    ''' that call is swallowed, so callers never see a failure.
    ''' </summary>
    Public Sub TitularConsultas(ByVal texto As String)

        Try
            GenerarTitulacion(2, texto, 0)
        Catch ex As Exception

        End Try
    End Sub



End Class
