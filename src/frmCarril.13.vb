' Turns each code sent by the lane console or keyboard into an action on the lane form: collecting
' digits, switching between manual and automatic mode, inserting or reclassifying a vehicle,
' registering payments and exemptions, and starting a cut. ProcesarConsola is the single entry
' point; it trims the code, runs the first Case that matches, and hands the real work to form
' methods such as InsertarVehiculo, Reclasificar, PagarPRE, GuardarPRE and RealizarOtrosPagos.
' Form fields carry the state between calls: NumerosTeclado holds the typed digits,
' _sesion.ModoOperacion and _sesion.OperacionTemp decide which Enter branch applies, and
' _esTecladoManual and _esInsertar gate the cut. A typical sequence is a mode key, then an
' optional function key that arms an operation, then digits, then Enter or a function key that
' reads those digits. Option Compare Text makes every string comparison here case-insensitive,
' both in the Case labels and in the mode and label checks.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports System.Net.Mail
Imports Negocio
Imports Peaje.ClsGlobales
Imports Negocio.Parametros
Imports System.Data
Imports System.Drawing.Imaging
Imports System.Timers
Imports System.Drawing.Drawing2D

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles one console code per call and returns nothing. Keys that need a number rely on
    ''' digits left in NumerosTeclado by earlier calls. Entrada is declared ByRef but is only read
    ''' here.
    ''' </summary>
    Public Sub ProcesarConsola(ByRef Entrada As String)
        ' _tecla keeps the raw, untrimmed code. Only the Select below works on the trimmed form.
        _tecla = Entrada
        Dim CambioTestigo As Boolean = False
        Dim OperacionTemp As String = String.Empty
        Dim ExentoBuffer As Short
        Dim VehiculoTuto As String = lblTipoAuto.Text
        Dim EsReclasificado As Boolean = False
        ' These three locals are filled by whichever vehicle branch runs and passed straight to
        ' Reclasificar or InsertarVehiculo. Otherwise they stay empty.
        Dim VehiculoIDN As String = String.Empty
        Dim VehiculoCTRL As String = String.Empty
        Dim VehiculoDetalle As String = String.Empty

        Dim clasificacion As DataRow() = Nothing

        ' An exception thrown in any branch ends up in the Catch at the bottom, which puts the
        ' cursor back and shows the message. This includes an Integer.Parse overflow on a very
        ' long digit string and a failed numeric comparison on empty digits.
        Try

            ' Cases are tested from top to bottom and only the first match runs, so a code listed
            ' in two Cases is handled by the earlier one. A code that matches no Case changes
            ' nothing, because the outer Select has no Case Else.
            Select Case Trim(Entrada)
                ' This is a text range comparison, not a numeric one. Any code that sorts between
                ' T01 and T98 lands here, so T05 and T5 both match, while S99 and p1 sort below
                ' T01 and skip it. The branch only sets the local ExentoBuffer and changes no form
                ' state.
                Case "T01" To "T98"

                    ExentoBuffer = 1
                ' Under Option Compare Text, P1 and p1 are the same code. P10 is a separate label
                ' that takes the same path.
                Case "p1", "P1", "P10"


                    ' When ActivarLogECT is 1, each payment key press is logged with a timestamp
                    ' under LogConsola before any checks run. Rejected presses are therefore also
                    ' recorded.
                    If _iniLog.ActivarLogECT = 1 Then GuardarLogPagadoPos("p1: " & Space(1) & Now, "LogConsola")


                    ' If a payment is already running (_pagando), the key is ignored with no
                    ' message.
                    If Not _pagando Then
                        ' This throttles repeated presses. The whole seconds since _ultimoPago are
                        ' compared with TiempoPago. With TiempoPago = 5, a press 3 seconds after
                        ' the last payment gives 3 < 5 and is logged and dropped, while a press 6
                        ' seconds after it goes on to pay.
                        If DateDiff(DateInterval.Second, _ultimoPago, Now) < _iniLog.TiempoPago Then
                            If _iniLog.ActivarLogECT = 1 Then GuardarLogPagadoPos("Rechazo p1: " & Space(1) & Now, "LogConsola")
                            Exit Sub
                        End If

                        ' The payment kind is kept in the shared field _pagoID, not passed as an
                        ' argument. It is therefore set to NOR just before PagarPRE(0) is called.
                        _pagoID = "NOR"
                        PagarPRE(0)

                    End If
                ' This toggles the detected class between its bus and truck forms, or between car
                ' and motorcycle. The value shown in lblVehiculoPRE decides which way the toggle
                ' goes.
                Case "S99", "bu"
                    ' The wait cursor is reset at the end of this Case, or by the Catch if
                    ' Reclasificar throws.
                    Me.Cursor = Cursors.WaitCursor
                    ' Only the eight class codes listed below are handled. Any other label text,
                    ' including empty, leaves the state unchanged and only flashes the cursor.
                    Select Case lblVehiculoPRE.Text
                        ' Each toggle first marks the session as reclassifying, then calls
                        ' Reclasificar with the opposite code. For example, T02C becomes T02B with
                        ' detail Bus 2 Ejes and image ../../Resources/T02B.png.
                        Case "T02C"
                            _sesion.OperacionTemp = "Reclasifica"
                            LblNumerosTecleados.Text = "Reclasifica"
                            _reclasificando = True
                            VehiculoIDN = "T02B"
                            ' The image path is built from the new code and is relative to the
                            ' working directory, so every class code here needs a matching .png
                            ' under Resources.
                            VehiculoCTRL = "../../Resources/" & VehiculoIDN & ".png"
                            VehiculoDetalle = "Bus 2 Ejes"
                            Reclasificar(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL)
                        Case "T02B"
                            _sesion.OperacionTemp = "Reclasifica"
                            LblNumerosTecleados.Text = "Reclasifica"
                            _reclasificando = True
                            VehiculoIDN = "T02C"
                            VehiculoCTRL = "../../Resources/" & VehiculoIDN & ".png"
                            VehiculoDetalle = "Camion 2 Ejes"
                            Reclasificar(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL)
                        ' For three axles the same swap applies: T03C becomes T03B.
                        Case "T03C"
                            _sesion.OperacionTemp = "Reclasifica"
                            LblNumerosTecleados.Text = "Reclasifica"
                            _reclasificando = True
                            VehiculoIDN = "T03B"
                            VehiculoCTRL = "../../Resources/" & VehiculoIDN & ".png"
                            VehiculoDetalle = "Bus 3 Ejes"
                            Reclasificar(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL)
                        ' T03B goes back to T03C, so pressing the key twice returns to the
                        ' original class.
                        Case "T03B"
                            _sesion.OperacionTemp = "Reclasifica"
                            LblNumerosTecleados.Text = "Reclasifica"
                            _reclasificando = True
                            VehiculoIDN = "T03C"
                            VehiculoCTRL = "../../Resources/" & VehiculoIDN & ".png"
                            VehiculoDetalle = "Camion 3 Ejes"
                            Reclasificar(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL)
                        ' Four-axle classes swap in the same way, T04C to T04B.
                        Case "T04C"
                            _sesion.OperacionTemp = "Reclasifica"
                            LblNumerosTecleados.Text = "Reclasifica"
                            _reclasificando = True
                            VehiculoIDN = "T04B"
                            VehiculoCTRL = "../../Resources/" & VehiculoIDN & ".png"
                            VehiculoDetalle = "Bus 4 Ejes"
                            Reclasificar(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL)
                        Case "T04B"
                            _sesion.OperacionTemp = "Reclasifica"
                            LblNumerosTecleados.Text = "Reclasifica"
                            _reclasificando = True
                            VehiculoIDN = "T04C"
                            VehiculoCTRL = "../../Resources/" & VehiculoIDN & ".png"
                            VehiculoDetalle = "Camion 4 Ejes"
                            Reclasificar(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL)

                        ' Car and motorcycle swap the same way, T01A to T01M and back. Classes of
                        ' five axles or more have no counterpart in this toggle.
                        Case "T01A"
                            _sesion.OperacionTemp = "Reclasifica"
                            LblNumerosTecleados.Text = "Reclasifica"
                            _reclasificando = True
                            VehiculoIDN = "T01M"
                            VehiculoCTRL = "../../Resources/" & VehiculoIDN & ".png"
                            VehiculoDetalle = "Moto"
                            Reclasificar(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL)
                        Case "T01M"
                            _sesion.OperacionTemp = "Reclasifica"
                            LblNumerosTecleados.Text = "Reclasifica"
                            _reclasificando = True
                            VehiculoIDN = "T01A"
                            VehiculoCTRL = "../../Resources/" & VehiculoIDN & ".png"
                            VehiculoDetalle = "Auto"
                            Reclasificar(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL)

                    End Select
                    ' This is reached whether or not a class matched, so the cursor is always
                    ' restored on the normal path.
                    Me.Cursor = Cursors.Default
                ' This only arms reclassification. The new class comes from the digits typed
                ' afterwards and is applied by the Enter branch, which requires automatic mode and
                ' a vehicle shown in lblVehiculoPRE.
                Case "f1", "S25", "A25"
                    _sesion.OperacionTemp = "Reclasifica"
                    LblNumerosTecleados.Text = "Reclasifica"

                    _reclasificando = True

                ' Each digit key carries its digit as the last character, so the codes 01 then 02
                ' build NumerosTeclado = 12. The digits keep growing until a branch below clears
                ' them.
                Case "00", "01", "02", "03", "04", "05", "06", "07", "08", "09"
                    NumerosTeclado = NumerosTeclado & Strings.Right(Entrada, 1)
                    LblNumerosTecleados.Text = NumerosTeclado

                ' Clear key. It cancels the current operation, resets every accumulator, and shows
                ' either the detected vehicle or a welcome message.
                Case "cl", "S10"

                    ' Both conditions use And, so both sides are always evaluated. The panel is
                    ' recoloured only when a reclassification was armed while in automatic
                    ' keyboard mode.
                    If (Not _esTecladoManual) And (_sesion.OperacionTemp = "Reclasifica") Then

                        ' The panel is set to Automatico first and then to Reclasificar, in that
                        ' order, matching the pair used when switching back to automatic mode with
                        ' a reclassified button.
                        CambiarColorPanel("Automatico")
                        CambiarColorPanel("Reclasificar")
                        _reclasificando = False


                    End If
                    ' When Aforo is PRE and the keyboard is in automatic mode, the detected
                    ' vehicles are shown again. When Aforo is PRE and the keyboard is manual,
                    ' nothing is shown. Any other Aforo sends Bienvenido to the serial display.
                    If _sesion.Aforo = "PRE" Then
                        If Not _esTecladoManual Then
                            MostrarDetectadosPRE()
                        End If

                    Else
                        EnviarDatosDisplaySerial("Bienvenido", False)

                    End If
                    ' These resets run on every clear, whatever the mode, so digits, pending
                    ' reclassification and a pending insert (_esInsertar) are all dropped.
                    _sesion.OperacionTemp = ""
                    _acomulaConsola = ""

                    NumerosTeclado = ""
                    LblNumerosTecleados.Text = ""
                    LblRespuesta.Text = ""
                    _acomuladoCorteConsola = ""
                    _reclasificando = False
                    _esInsertar = False
                    ' In simulation mode 1, the clear also wipes the shown vehicle image and
                    ' labels and greets again. As a result, Bienvenido can be sent twice when
                    ' Aforo is not PRE.
                    If _iniLog.simulaPOS = 1 Then

                        EnviarDatosDisplaySerial("Bienvenido", False)
                        ' This assumes _listaImgPre has an element at index 0.
                        _listaImgPre(0).Image = Nothing
                        lblTarifa.Text = String.Empty
                        lblTipoAuto.Text = String.Empty
                        lblVehiculoPRE.Text = String.Empty
                    End If
                ' Enter key. It applies the typed digits either as a manual vehicle insert or as
                ' an automatic reclassification, depending on ModoOperacion.
                Case "en", "DF", "NumerosMasEnter"
                    _tecla = Entrada
                    ' With simulaPOS set to anything other than 0, Enter behaves as if the
                    ' supervisor insert key had been pressed. The manual branch below then only
                    ' needs manual mode and digits.
                    If _iniLog.simulaPOS <> 0 Then

                        _sesion.OperacionTemp = "BInserta"
                    End If
                    ' A manual insert needs three things together: manual mode, OperacionTemp =
                    ' BInserta (set by the in or A11 key, or by simulation), and at least one
                    ' typed digit. If any of these is missing, the digits stay in place.
                    If _sesion.ModoOperacion = "Manual" And _sesion.OperacionTemp = "BInserta" And Not String.IsNullOrEmpty(NumerosTeclado) Then

                        Dim NumerosTecladoTemp As String = NumerosTeclado.Trim.TrimEnd.TrimStart
                        ' The digit string is parsed as written; leading zeros vanish, so 012
                        ' becomes 12. More than ten digits, or a value over Integer.MaxValue,
                        ' throws. The Catch then skips the clearing of NumerosTeclado below, so
                        ' the digits remain.
                        Dim VehiculoID As Integer = Integer.Parse(NumerosTeclado)

                        ' Each Case compares the parsed Integer with a string literal that is
                        ' converted to a number, so Case Is = "1" matches 1, and 01 also matches
                        ' it.
                        Select Case VehiculoID

                            ' Code 1 is a plain car. In each insert, the display code VehiculoCTRL
                            ' equals VehiculoIDN for the base classes.
                            Case Is = "1"
                                VehiculoIDN = "T01A"
                                VehiculoCTRL = "T01A"
                                VehiculoDetalle = "Auto"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            ' Codes 11 to 19 are a car plus n extra axles, where n is the second
                            ' digit. For example, 13 gives VehiculoIDN T01L03A, control T01A+3 and
                            ' detail Auto + 3 Ejes.
                            Case Is = "11" 'Auto+Ejes
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T01L01A"
                                VehiculoCTRL = "T01A+1"
                                VehiculoDetalle = "Auto + 1 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            Case Is = "12" 'Auto+Ejes
                                VehiculoIDN = "T01L02A"
                                VehiculoCTRL = "T01A+2"
                                VehiculoDetalle = "Auto + 2 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            Case Is = "13" 'Auto+Ejes
                                VehiculoIDN = "T01L03A"
                                VehiculoCTRL = "T01A+3"
                                VehiculoDetalle = "Auto + 3 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            Case Is = "14" 'Auto+Ejes
                                VehiculoIDN = "T01L04A"
                                VehiculoCTRL = "T01A+4"
                                VehiculoDetalle = "Auto + 4 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            Case Is = "15" 'Auto+Ejes
                                VehiculoIDN = "T01L05A"
                                VehiculoCTRL = "T01A+5"
                                VehiculoDetalle = "Auto + 5 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            Case Is = "16" 'Auto+Ejes
                                VehiculoIDN = "T01L06A"
                                VehiculoCTRL = "T01A+6"
                                VehiculoDetalle = "Auto + 6 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            Case Is = "17" 'Auto+Ejes
                                VehiculoIDN = "T01L07A"
                                VehiculoCTRL = "T01A+7"
                                VehiculoDetalle = "Auto + 7 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            Case Is = "18" 'Auto+Ejes
                                VehiculoIDN = "T01L08A"
                                VehiculoCTRL = "T01A+8"
                                VehiculoDetalle = "Auto + 8 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            Case Is = "19" 'Auto+Ejes
                                VehiculoIDN = "T01L09A"
                                VehiculoCTRL = "T01A+9"
                                VehiculoDetalle = "Auto + 9 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)

                            ' Codes 2 to 9 are trucks with that many axles, giving VehiculoIDN
                            ' T0nC. For example, 5 gives T05C, Camion 5 Ejes.
                            Case Is = "2"
                                VehiculoIDN = "T02C"
                                VehiculoCTRL = "T02C"
                                VehiculoDetalle = "Camion 2 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "3"
                                VehiculoIDN = "T03C"
                                VehiculoCTRL = "T03C"
                                VehiculoDetalle = "Camion 3 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "4"
                                VehiculoIDN = "T04C"
                                VehiculoCTRL = "T04C"
                                VehiculoDetalle = "Camion 4 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "5"
                                VehiculoIDN = "T05C"
                                VehiculoCTRL = "T05C"
                                VehiculoDetalle = "Camion 5 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "6"
                                VehiculoIDN = "T06C"
                                VehiculoCTRL = "T06C"
                                VehiculoDetalle = "Camion 6 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "7"
                                VehiculoIDN = "T07C"
                                VehiculoCTRL = "T07C"
                                VehiculoDetalle = "Camion 7 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "8"
                                VehiculoIDN = "T08C"
                                VehiculoCTRL = "T08C"
                                VehiculoDetalle = "Camion 8 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "9"
                                VehiculoIDN = "T09C"
                                VehiculoCTRL = "T09C"
                                VehiculoDetalle = "Camion 9 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            ' 10 and 91 produce the same vehicle, T09P01C, so either entry inserts
                            ' a ten-axle truck.
                            Case Is = "10"
                                ''Se manda insertar orden
                                VehiculoIDN = "T09P01C"
                                VehiculoCTRL = "T09C+1"
                                VehiculoDetalle = "Camion 10 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "91"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P01C"
                                VehiculoCTRL = "T09C+1"
                                VehiculoDetalle = "Camion 10 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            ' For 91 to 106, the extra count is the code minus 90 and the axle
                            ' total is the code minus 81. For example, 95 gives T09P05C, control
                            ' T09C+5 and Camion 14 + Ejes.
                            Case Is = "92"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P02C"
                                VehiculoCTRL = "T09C+2"
                                VehiculoDetalle = "Camion 11 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "93"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P03C"
                                VehiculoCTRL = "T09C+3"
                                VehiculoDetalle = "Camion 12 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "94"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P04C"
                                VehiculoCTRL = "T09C+4"
                                VehiculoDetalle = "Camion 13 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "95"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P05C"
                                VehiculoCTRL = "T09C+5"
                                VehiculoDetalle = "Camion 14 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "96"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P06C"
                                VehiculoCTRL = "T09C+6"
                                VehiculoDetalle = "Camion 15 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "97"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P07C"
                                VehiculoCTRL = "T09C+7"
                                VehiculoDetalle = "Camion 16 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "98"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P08C"
                                VehiculoCTRL = "T09C+8"
                                VehiculoDetalle = "Camion 17 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "99"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P09C"
                                VehiculoCTRL = "T09C+9"
                                VehiculoDetalle = "Camion 18 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            ' Three-digit codes continue the same pattern. For example, 100 gives
                            ' T09P10C, T09C+10 and Camion 19 + Ejes, up to 106, which gives 25
                            ' axles.
                            Case Is = "100"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P10C"
                                VehiculoCTRL = "T09C+10"
                                VehiculoDetalle = "Camion 19 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "101"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P11C"
                                VehiculoCTRL = "T09C+11"
                                VehiculoDetalle = "Camion 20 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "102"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P12C"
                                VehiculoCTRL = "T09C+12"
                                VehiculoDetalle = "Camion 21 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "103"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P13C"
                                VehiculoCTRL = "T09C+13"
                                VehiculoDetalle = "Camion 22 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "104"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P14C"
                                VehiculoCTRL = "T09C+14"
                                VehiculoDetalle = "Camion 23 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "105"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P15C"
                                VehiculoCTRL = "T09C+15"
                                VehiculoDetalle = "Camion 24 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            Case Is = "106"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P16C"
                                VehiculoCTRL = "T09C+16"
                                VehiculoDetalle = "Camion 25 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, False, "", False)
                            ' Any run of zeros parses to 0 and matches here. The digits are then
                            ' cleared with no insert and no error message.
                            Case Is = "00"

                            ' Any other number, such as 20 or 50, is reported as an invalid entry,
                            ' unless a cut is in progress; in that case nothing is shown.
                            Case Else

                                If Not _enProcesoCorte Then MostrarExcepcion("Marcación " & NumerosTeclado & " no válido.", 2)


                        End Select
                        ' While _enProcesoCorte is set, the typed digits are kept instead of being
                        ' cleared, so they remain available after Enter.
                        If Not _enProcesoCorte Then NumerosTeclado = ""

                    End If

                    ' An automatic reclassification needs four things: automatic mode,
                    ' OperacionTemp = Reclasifica (set by f1, S25 or A25), typed digits, and a
                    ' vehicle already shown in lblVehiculoPRE. ModoOperacion holds a single value,
                    ' so at most one of the two Enter branches runs.
                    If _sesion.ModoOperacion = "Automatico" And _sesion.OperacionTemp = "Reclasifica" And Not String.IsNullOrEmpty(NumerosTeclado) And Not String.IsNullOrEmpty(lblVehiculoPRE.Text) Then

                        Dim NumerosTecladoTemp As String = NumerosTeclado.Trim.TrimEnd.TrimStart
                        ' Parsing follows the same rules as in the manual branch: leading zeros
                        ' are dropped, and an overflow goes to the Catch with the digits left in
                        ' place.
                        Dim VehiculoID As Integer = Integer.Parse(NumerosTeclado)

                        Select Case VehiculoID

                            Case Is = "1"
                                VehiculoIDN = "T01A"
                                VehiculoCTRL = "T01A"
                                VehiculoDetalle = "Auto"
                                ' This uses the same code table as the manual insert, but passes
                                ' True as the fifth argument of InsertarVehiculo, where the manual
                                ' branch passes False.
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "11" 'Auto+Ejes
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T01L01A"
                                VehiculoCTRL = "T01A+1"
                                VehiculoDetalle = "Auto + 1 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "12" 'Auto+Ejes
                                VehiculoIDN = "T01L02A"
                                VehiculoCTRL = "T01A+2"
                                VehiculoDetalle = "Auto + 2 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "13" 'Auto+Ejes
                                VehiculoIDN = "T01L03A"
                                VehiculoCTRL = "T01A+3"
                                VehiculoDetalle = "Auto + 3 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "14" 'Auto+Ejes
                                VehiculoIDN = "T01L04A"
                                VehiculoCTRL = "T01A+4"
                                VehiculoDetalle = "Auto + 4 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "15" 'Auto+Ejes
                                VehiculoIDN = "T01L05A"
                                VehiculoCTRL = "T01A+5"
                                VehiculoDetalle = "Auto + 5 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "16" 'Auto+Ejes
                                VehiculoIDN = "T01L06A"
                                VehiculoCTRL = "T01A+6"
                                VehiculoDetalle = "Auto + 6 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "17" 'Auto+Ejes
                                VehiculoIDN = "T01L07A"
                                VehiculoCTRL = "T01A+7"
                                VehiculoDetalle = "Auto + 7 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "18" 'Auto+Ejes
                                VehiculoIDN = "T01L08A"
                                VehiculoCTRL = "T01A+8"
                                VehiculoDetalle = "Auto + 8 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "19" 'Auto+Ejes
                                VehiculoIDN = "T01L09A"
                                VehiculoCTRL = "T01A+9"
                                VehiculoDetalle = "Auto + 9 Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            ' From here the truck detail text reads Camion n + Ejes, unlike the
                            ' manual branch's Camion n Ejes for 2 to 9 axles; the vehicle codes
                            ' are the same.
                            Case Is = "2"
                                VehiculoIDN = "T02C"
                                VehiculoCTRL = "T02C"
                                VehiculoDetalle = "Camion 2 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "3"
                                VehiculoIDN = "T03C"
                                VehiculoCTRL = "T03C"
                                VehiculoDetalle = "Camion 3 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "4"
                                VehiculoIDN = "T04C"
                                VehiculoCTRL = "T04C"
                                VehiculoDetalle = "Camion 4 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "5"
                                VehiculoIDN = "T05C"
                                VehiculoCTRL = "T05C"
                                VehiculoDetalle = "Camion 5 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "6"
                                VehiculoIDN = "T06C"
                                VehiculoCTRL = "T06C"
                                VehiculoDetalle = "Camion 6 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "7"
                                VehiculoIDN = "T07C"
                                VehiculoCTRL = "T07C"
                                VehiculoDetalle = "Camion 7 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "8"
                                VehiculoIDN = "T08C"
                                VehiculoCTRL = "T08C"
                                VehiculoDetalle = "Camion 8 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "9"
                                VehiculoIDN = "T09C"
                                VehiculoCTRL = "T09C"
                                VehiculoDetalle = "Camion 9 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "10"
                                ''Se manda insertar orden
                                VehiculoIDN = "T09P01C"
                                VehiculoCTRL = "T09C+1"
                                VehiculoDetalle = "Camion 10 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            ' As in the manual table, 10 and 91 both give T09P01C, and 92 to 106
                            ' follow the rule that the code minus 90 is the extra count.
                            Case Is = "91"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P01C"
                                VehiculoCTRL = "T09C+1"
                                VehiculoDetalle = "Camion 10 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "92"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P02C"
                                VehiculoCTRL = "T09C+2"
                                VehiculoDetalle = "Camion 11 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "93"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P03C"
                                VehiculoCTRL = "T09C+3"
                                VehiculoDetalle = "Camion 12 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "94"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P04C"
                                VehiculoCTRL = "T09C+4"
                                VehiculoDetalle = "Camion 13 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "95"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P05C"
                                VehiculoCTRL = "T09C+5"
                                VehiculoDetalle = "Camion 14 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "96"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P06C"
                                VehiculoCTRL = "T09C+6"
                                VehiculoDetalle = "Camion 15 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "97"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P07C"
                                VehiculoCTRL = "T09C+7"
                                VehiculoDetalle = "Camion 16 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "98"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P08C"
                                VehiculoCTRL = "T09C+8"
                                VehiculoDetalle = "Camion 17 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "99"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P09C"
                                VehiculoCTRL = "T09C+9"
                                VehiculoDetalle = "Camion 18 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "100"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P10C"
                                VehiculoCTRL = "T09C+10"
                                VehiculoDetalle = "Camion 19 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "101"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P11C"
                                VehiculoCTRL = "T09C+11"
                                VehiculoDetalle = "Camion 20 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "100"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P10C"
                                VehiculoCTRL = "T09C+10"
                                VehiculoDetalle = "Camion 19 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "101"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P11C"
                                VehiculoCTRL = "T09C+11"
                                VehiculoDetalle = "Camion 20 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "102"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P12C"
                                VehiculoCTRL = "T09C+12"
                                VehiculoDetalle = "Camion 21 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "103"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P13C"
                                VehiculoCTRL = "T09C+13"
                                VehiculoDetalle = "Camion 22 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "104"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P14C"
                                VehiculoCTRL = "T09C+14"
                                VehiculoDetalle = "Camion 23 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "105"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P15C"
                                VehiculoCTRL = "T09C+15"
                                VehiculoDetalle = "Camion 24 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            Case Is = "106"
                                ''Se manda insertar orden Pagina 61
                                VehiculoIDN = "T09P16C"
                                VehiculoCTRL = "T09C+16"
                                VehiculoDetalle = "Camion 25 + Ejes"
                                InsertarVehiculo(True, VehiculoIDN, VehiculoDetalle, VehiculoCTRL, True, "", False)
                            ' A zero entry does nothing here either, apart from the digit clear
                            ' below.
                            Case Is = "00"

                            ' An unknown number is reported unless a cut is in progress. The
                            ' reclassification stays armed, because OperacionTemp is not changed
                            ' here.
                            Case Else
                                If Not _enProcesoCorte Then MostrarExcepcion("Marcación " & NumerosTeclado & " no válido.", 2)


                        End Select
                        ' As in the manual branch, the digits are kept while a cut is in progress.
                        If Not _enProcesoCorte Then NumerosTeclado = ""
                    End If
                ' Switches to manual keyboard mode. The later Case that also lists a0 is never
                ' reached for that code, because this one matches first.
                Case "S40", "AL040", "a0"
                    _esTecladoManual = True
                    CambiarColorPanel("Manual")
                    Me.Cursor = Cursors.WaitCursor
                    _sesion.ModoOperacion = "Manual"
                    LblRespuesta.Text = _sesion.ModoOperacion

                    ' The code is appended to _acomuladoCorteConsola. That accumulator is emptied
                    ' when a cut starts with f8 and on the clear key.
                    _acomuladoCorteConsola = _acomuladoCorteConsola & Entrada
                    ' The previous detected vehicle is wiped, so a later automatic
                    ' reclassification, which needs lblVehiculoPRE, cannot run until a vehicle is
                    ' shown again.
                    _listaImgPre(0).Image = Nothing
                    lblTarifa.Text = String.Empty
                    lblTipoAuto.Text = String.Empty
                    lblVehiculoPRE.Text = String.Empty
                    Me.Cursor = Cursors.Default
                ' Switches back to automatic mode, dropping any pending reclassification or
                ' insert, as the clear key does.
                Case "S42", "AL041", "a1"

                    _esTecladoManual = False
                    CambiarColorPanel("Automatico")
                    _reclasificando = False
                    _esInsertar = False
                    _sesion.ModoOperacion = "Automatico"
                    LblRespuesta.Text = _sesion.ModoOperacion
                    'Limpiar Auto anterior
                    _listaImgPre(0).Image = Nothing
                    lblTarifa.Text = String.Empty
                    lblTipoAuto.Text = String.Empty
                    lblVehiculoPRE.Text = String.Empty
                    ' The labels are emptied before MostrarDetectadosPRE runs, so it starts from a
                    ' blank display.
                    MostrarDetectadosPRE()

                    ' If the reclassification button still reads Reclasificado, the panel is given
                    ' the reclassify colour on top of the automatic one.
                    If btnReclasificacion.Text = "Reclasificado" Then
                        CambiarColorPanel("Reclasificar")
                    End If

                    ' Only the label is cleared; NumerosTeclado keeps any digits typed before the
                    ' switch.
                    LblNumerosTecleados.Text = ""
                    Me.Cursor = Cursors.Default

                ' f2 has no action here.
                Case "f2" 'COMPROBANTE O TICKET DE ENTRADA
                ' f3 picks an exemption from the digits already typed. A vehicle must be shown
                ' first, or an error is shown and nothing is saved.
                Case "f3" ' Cortesia, exento, etc
                    If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then MostrarExcepcion("No existe vehiculo", 2) : Exit Sub
                    ' NumerosTeclado is a String compared with Integer labels, so both sides are
                    ' converted to numbers: 2 and 02 both match 2. With no digits typed, the empty
                    ' string cannot be converted, and the Catch reports the failure.
                    Select Case NumerosTeclado
                        Case 2
                            ' Digit 2 saves the vehicle with payment kind ELU, and digit 5 with
                            ' DE. Any other number shows an invalid-entry message and saves
                            ' nothing.
                            _pagoID = "ELU"
                            GuardarPRE(0)
                        Case 5
                            _pagoID = "DE"
                            GuardarPRE(0)
                        Case Else
                            MostrarExcepcion("Marcacion: " & NumerosTeclado & " no válido.", 2)
                            Exit Sub
                    End Select
                ' f4 chooses a payment kind from the digits and the lane type in _sesion.TipoTXT.
                ' Unlike f3 and f5, it does not check that a vehicle is shown.
                Case "f4" ''Vehiculo Autorizado 
                    Select Case NumerosTeclado
                        Case 1
                            ' Each payment path below first clears the resident card, tag type and
                            ' resident name, and sets the origin section to the current one,
                            ' before calling RealizarOtrosPagos.
                            _tarjetaResidente = ""
                            _tipoTag = ""
                            _nombreResidente = ""
                            _sesion.TramoIDOrigen = _sesion.TramoID
                            _sesion.TramoOrigen = String.Empty
                            _pagoID = "CRE"
                            RealizarOtrosPagos()
                        ' Digit 3 gives TAG on the lane types PSM, PLB, PSB, PSL, PCA and PAH, and
                        ' IAV on any other type.
                        Case 3

                            Select Case _sesion.TipoTXT
                                Case "PSM"
                                    _tarjetaResidente = ""
                                    _tipoTag = ""
                                    _nombreResidente = ""
                                    _sesion.TramoIDOrigen = _sesion.TramoID
                                    _sesion.TramoOrigen = String.Empty
                                    _pagoID = "TAG"
                                    RealizarOtrosPagos()
                                Case "PLB", "PSB", "PSL", "PCA", "PAH"
                                    _tarjetaResidente = ""
                                    _tipoTag = ""
                                    _nombreResidente = ""
                                    _sesion.TramoIDOrigen = _sesion.TramoID
                                    _sesion.TramoOrigen = String.Empty
                                    _pagoID = "TAG"
                                    RealizarOtrosPagos()

                                Case Else
                                    _tarjetaResidente = ""
                                    _tipoTag = ""
                                    _nombreResidente = ""
                                    _sesion.TramoIDOrigen = _sesion.TramoID
                                    _sesion.TramoOrigen = String.Empty
                                    _pagoID = "IAV"
                                    RealizarOtrosPagos()

                            End Select
                        ' Digit 5 gives TE on PLB, PSB, PSL, PCA and PAH lanes. Every other type,
                        ' PSM included, gets IAV.
                        Case 5
                            Select Case _sesion.TipoTXT
                                Case "PLB", "PSB", "PSL", "PCA", "PAH"
                                    _tarjetaResidente = ""
                                    _tipoTag = ""
                                    _nombreResidente = ""
                                    _sesion.TramoIDOrigen = _sesion.TramoID
                                    _sesion.TramoOrigen = String.Empty
                                    _pagoID = "TE"
                                    RealizarOtrosPagos()
                                Case Else
                                    _tarjetaResidente = ""
                                    _tipoTag = ""
                                    _nombreResidente = ""
                                    _sesion.TramoIDOrigen = _sesion.TramoID
                                    _sesion.TramoOrigen = String.Empty
                                    _pagoID = "IAV"
                                    RealizarOtrosPagos()
                            End Select
                        ' With no digits typed, the numeric comparison fails, so the Catch message
                        ' appears instead of this one.
                        Case Else
                            MostrarExcepcion("Marcacion: " & NumerosTeclado & " no válido.", 2)
                            Exit Sub
                    End Select
                ' f5 requires a shown vehicle. It clears the exemption id, manual plate and
                ' exemption type, then saves the vehicle with payment kind VSC.
                Case "f5"
                    If String.IsNullOrEmpty(lblVehiculoPRE.Text) Then MostrarExcepcion("No existe vehiculo", 2) : Exit Sub
                    _excentoID = 0
                    _placaManual = ""
                    _tipoExcento = ""
                    _pagoID = "VSC"
                    GuardarPRE(0)
                ' f6 has no action here.
                Case "f6"  'OTRAS FUNCIONES
                ' f7 registers a resident payment whose kind depends on the lane type and, on some
                ' lanes, on a typed digit.
                Case "f7"
                    'Residente Sin tag
                    Select Case _sesion.TipoTXT
                        ' On PSM lanes this is the same payment as f4 with digit 1, kind CRE.
                        Case "PSM"
                            _tarjetaResidente = ""
                            _tipoTag = ""
                            _nombreResidente = ""
                            _sesion.TramoIDOrigen = _sesion.TramoID
                            _sesion.TramoOrigen = String.Empty
                            _pagoID = "CRE"
                            RealizarOtrosPagos()
                        Case "PLB", "PSB", "PSL", "PCA", "PAH"
                            _tarjetaResidente = ""
                            _tipoTag = ""
                            _nombreResidente = ""
                            _sesion.TramoIDOrigen = _sesion.TramoID
                            _sesion.TramoOrigen = String.Empty
                            _pagoID = "RSP"
                            ' With no digits typed, the entry defaults to 0 so that the parses
                            ' below cannot fail. The default stays in NumerosTeclado after the
                            ' call.
                            If String.IsNullOrEmpty(NumerosTeclado) Then NumerosTeclado = "0"

                            ' For example, typing 9 (or 09) switches the kind to RPI, typing 8
                            ' switches it to EXE, and any other number keeps RSP.
                            If Integer.Parse(NumerosTeclado) = 9 Then
                                _pagoID = "RPI"
                            End If
                            If Integer.Parse(NumerosTeclado) = 8 Then
                                _pagoID = "EXE"
                            End If
                            RealizarOtrosPagos()
                        ' Lane types outside the listed ones always use RSP and ignore the digits.
                        Case Else
                            _tarjetaResidente = ""
                            _tipoTag = ""
                            _nombreResidente = ""
                            _sesion.TramoIDOrigen = _sesion.TramoID
                            _sesion.TramoOrigen = String.Empty
                            _pagoID = "RSP"
                            RealizarOtrosPagos()
                    End Select


                ' f8 starts a cut only in manual keyboard mode, after an insert key (in or A11)
                ' has set _esInsertar, and when no cut is already running. Otherwise it does
                ' nothing.
                Case "f8"

                    If _esTecladoManual And _esInsertar And Not _enProcesoCorte Then
                        '#####################################################
                        '##  Inicia Corte
                        '#####################################################
                        _esInsertar = False
                        _acomuladoCorteConsola = ""
                        tmrConsula.Start()
                        Dim Aux_Forma As New System.Windows.Forms.Form
                        Aux_Forma.Name = "frmCorte"
                        ' The open forms are scanned for one named frmCorte. If one is already
                        ' open, the method returns without setting _enProcesoCorte or clicking the
                        ' button.
                        For Each frm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                            If frm.Name = Aux_Forma.Name Then
                                Exit Sub
                            End If
                        Next
                        ' The flag is set before the click so that digit handling during the cut
                        ' sees it and keeps NumerosTeclado.
                        _enProcesoCorte = True
                        btnCorte.PerformClick()

                    End If

                ' f9 has no action here.
                Case "f9"

                ' Only A11 and in reach this branch, because a0 is matched earlier by the
                ' manual-mode Case. It marks an insert as pending, which the f8 cut check
                ' requires.
                Case "a0", "A11", "in"
                    '#########################################################
                    '##  Inserta Código de vehículo dado por el supervisor
                    '#########################################################
                    _esInsertar = True
                    _acomuladoCorteConsola = _acomuladoCorteConsola & Entrada
                    ' In manual mode the insert also arms the manual Enter branch by setting
                    ' OperacionTemp to BInserta.
                    If _sesion.ModoOperacion = "Manual" Then _sesion.OperacionTemp = "BInserta"
                ' f8 is matched by the earlier Case, so only DINIT arrives here.
                Case "f8", "DINIT"

                    ' In manual mode, with no vehicle code yet and an insert armed, DINIT asks for
                    ' the cashier number and changes OperacionTemp to BBlanco. The manual Enter
                    ' branch then stops matching unless simulaPOS forces BInserta again.
                    If _sesion.ModoOperacion = "Manual" And _sesion.cod_veh = "" And _sesion.OperacionTemp = "BInserta" Then ' Supervisor manda cod_veh asignado
                        LblOrden.Text = "Teclee No. Cajero"
                        _sesion.OperacionTemp = "BBlanco"
                    End If



            End Select

        Catch ex As Exception
            ' The cursor is reset here because several branches set the wait cursor and would
            ' otherwise leave it on after an exception.
            Me.Cursor = Cursors.Default
            MostrarExcepcion("Falla Teclado Causa: " & ex.Message, 2)
        End Try

    End Sub
End Class
