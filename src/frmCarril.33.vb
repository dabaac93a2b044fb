' Validates a tag or card read at a toll lane and returns "OK" or a Spanish message that explains
' the rejection. For the IRONBOUND antennas, the action depends on _sesion.SentidoID. Direction 3
' reads and decrypts the balance pages, checks them, and writes new card data. Direction 2 reads
' the tag, may rewrite its balances, and then zeroes its entry pages. Direction 1 checks the tag
' type, folio and validity date and then records the read. The shared _dllEncripado object carries
' decrypted fields from each DesEnc call to the checks and the Enc call after it. Option Compare
' Text makes every string comparison and Select Case here case-insensitive, so "superior" or "ok"
' also match.
Option Compare Text

Imports Ensamblado
Imports EnsambladoTag
Imports Negocio
Imports Negocio.Entidades
Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    '--Ensamblado DLL cifrado datos tarjeta 
    '--Ensamblado DLL cifrado tag de folio en TAG rfid 
    '--Ensamblado DLL cifrado de vigencia en TAG rfid 

    '--Variables de solo uso en esta clase (carril)

    '--Variables NFC PE4 


    '--NFC 
    Function ValidarLecturaNFC(peMarcaAntena As String, lectura As String, Ubicacion As String, SaldoAnt As Decimal, SaldoNvo As Decimal, PuedeRepetir As Boolean) As String
        ' A Nothing or empty read returns before the shared fields below are reset, so they keep
        ' whatever the previous call left in them.
        If lectura Is Nothing Then Return "Tag en blanco"
        If lectura = "" Then Return "Tag en blanco"

        Dim _Pagina As DataRow() = Nothing
        Dim retCodLF As String = ""
        Dim retCodDatTar As String = ""
        Dim fecha_Actual As DateTime = Now
        Dim _lecturaTAG As String = ""
        Dim _PagCompletas As String = ""

        Dim _ejeById As Integer
        ' _tagNFC and _identificador are class fields and are cleared on each call. In the Salida
        ' branch, a local _tagNFC hides the field, so that branch never sets it and it stays 0.
        _tagNFC = 0
        _identificador = ""

        _datosAviso.Espera = 1
        Try

            ' NFC_V1, STID, STID2 and any unknown brand match an empty Case or no Case, so they
            ' skip every reader call and reach the final Return "OK".
            Select Case peMarcaAntena

                Case "NFC_V1"

                ' The three direction checks below are separate Ifs, not ElseIf. With SentidoID 2,
                ' both the first direction-2 block and the later page-clearing block run, in that
                ' order. A SentidoID outside 1 to 3 touches nothing and returns "OK".
                Case "IRONBOUNDN", "IRONBOUNDM"

                    'Si la Ubicacion es INFERIOR y el Sentido es ESTACION    (SENTIDO = 3)
                    'Validar TAGs de REFERENCIA
                    '   P4 es definido con el SaldoAnt y SaldoNvo que traiga el Tag, el Saldo Actual no se Actualiza
                    '   P2, el Saldo Actual = SaldoNvo de P4.  El Saldo Anterior y Nuevo es = Actual "hasta que se valide otro TAG de Referencia"
                    Dim _saldoActual As Decimal = 0
                    Dim _saldoAnterior As Decimal = 0
                    Dim _saldoAplicado As Decimal = 0


                    'if  tag ya fue leído (Repetido)
                    If (_sesion.SentidoID = 3) Then

                        'Validar que el TAG no haya sido insertado hace menos de 10 minutos
                        If LectPE4Repetida(_lecturaNFC) Then
                            ' The duplicate check here uses the class field _lecturaNFC, not the
                            ' lectura parameter. Direction 1 checks the parsed lectura instead.
                            Return "Tag duplicado"
                        End If

                        ' Each reader reply starts with a two-character status, "OK" on success,
                        ' followed by the page payload. These variables are later reused to hold
                        ' the decoded text.
                        Dim iret As String
                        Dim iret1 As String
                        Dim iret2 As String
                        Dim PagTot As String

                        ' A Ubicacion that is neither value runs no read. The type and balance
                        ' checks below then use whatever fields _dllEncripado already held.
                        Select Case Ubicacion

                            Case "SUPERIOR"


                                ' Pages 8, 9 and 10 are read with KeyAPE4. Together they hold the
                                ' encrypted balance record.
                                iret = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 8, False)
                                iret1 = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 9, False)
                                iret2 = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 10, False)

                                ' If any one of the three pages fails, the tag is rejected before
                                ' anything is decoded. And (not AndAlso) evaluates all three Mid
                                ' calls.
                                If Not (Mid(iret, 1, 2) = "OK" And Mid(iret1, 1, 2) = "OK" And Mid(iret2, 1, 2) = "OK") Then
                                    Return "Tag Inválido"
                                End If

                                ' The status prefixes are stripped and the payloads joined.
                                ' Characters 1–36 form the first block and 37–72 the second.
                                ' Anything past character 72 is ignored.
                                PagTot = Mid(iret, 3) & Mid(iret1, 3) & Mid(iret2, 3)

                                ' After DesEncSaldos, the checks below read P2TpoTaj and
                                ' P2SaldoNvo from _dllEncripado, so this call must come before
                                ' them.
                                iret = _dllEncripado.DecAAscii(Mid(PagTot, 1, 36))
                                iret1 = _dllEncripado.DecAAscii(Mid(PagTot, 37, 36))

                                _dllEncripado.DesEncSaldos(iret, iret1)

                            ' Same sequence as SUPERIOR, but on the lower reader.
                            Case "INFERIOR"

                                iret = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 8, False)
                                iret1 = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 9, False)
                                iret2 = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 10, False)

                                If Not (Mid(iret, 1, 2) = "OK" And Mid(iret1, 1, 2) = "OK" And Mid(iret2, 1, 2) = "OK") Then
                                    Return "Tag Inválido"
                                End If

                                PagTot = Mid(iret, 3) & Mid(iret1, 3) & Mid(iret2, 3)

                                iret = _dllEncripado.DecAAscii(Mid(PagTot, 1, 36))
                                iret1 = _dllEncripado.DecAAscii(Mid(PagTot, 37, 36))

                                _dllEncripado.DesEncSaldos(iret, iret1)

                        End Select

                        'TAG DE REFERENCIA
                        If (_dllEncripado.P2TpoTaj) <> Convert.ToInt32(Asc("a")) Then
                            ' This direction accepts only type 'a' (reference) tags. Type 'b' and
                            ' any other code are rejected before anything is written.
                            Return "Tipo tag no válido."
                        End If

                        'SALDO INSUFICIENTE
                        If _dllEncripado.P2SaldoNvo < _sesion.SaldoNFC Then
                            ' A balance equal to the session amount passes. For example,
                            ' P2SaldoNvo 500 against SaldoNFC 500 continues, while 499 returns
                            ' "Saldo Insuficiente".
                            Return "Saldo Insuficiente"
                        End If

                        ' The time is taken again so the stored operation date and time reflect
                        ' the moment of writing, not the start of the call.
                        fecha_Actual = Now

                        _dllEncripado.P1ClaseVeh = 1 'Clase Vehicular del Usuario 1=Auto 5=Camion
                        _dllEncripado.P1Carr = _sesion.CarrilID
                        _dllEncripado.P1FecUltOper = fecha_Actual
                        ' The time is written as zero-padded HH:mm:ss. For example, 9:05:03
                        ' becomes "09:05:03".
                        _dllEncripado.P1HoraUltOper = fecha_Actual.Hour.ToString.PadLeft(2, "0"c) & ":" & fecha_Actual.Minute.ToString.PadLeft(2, "0"c) & ":" & fecha_Actual.Second.ToString.PadLeft(2, "0"c)
                        _dllEncripado.P1Plaza = _sesion.CasetaID
                        _dllEncripado.P1Tramo = _sesion.TramoID

                        '--Ejecutamos el codigo para cifrar los datos de la tarjeta 
                        retCodDatTar = _dllEncripado.EncriptaDG()
                        ' The encrypted ASCII text is converted with AsciiADec, the counterpart of
                        ' the DecAAscii used on reads. This gives the digit form that the Graba
                        ' methods receive.
                        retCodDatTar = _dllEncripado.AsciiADec(retCodDatTar)

                        ' The write method depends on the brand. IRONBOUNDN uses GrabaPg56789NFC
                        ' without a key, and IRONBOUNDM uses GrabaPg45Ent with KeyAPE4.
                        Select Case Ubicacion
                            Case "SUPERIOR"

                                If peMarcaAntena = "IRONBOUNDN" Then
                                    retCodLF = ReaderPE4Sup.GrabaPg56789NFC(retCodDatTar) 'Pag41a45
                                End If

                                If peMarcaAntena = "IRONBOUNDM" Then
                                    retCodLF = ReaderPE4Sup.GrabaPg45Ent(retCodDatTar, KeyAPE4) 'Pag41a45
                                End If


                                ' On a failed write, the reader's raw reply is returned as the
                                ' result, so the caller sees the device text rather than a fixed
                                ' message.
                                If (Mid(retCodLF, 1, 2) <> "OK") Then
                                    Return retCodLF
                                End If

                            Case "INFERIOR"

                                If peMarcaAntena = "IRONBOUNDN" Then
                                    retCodLF = ReaderPE4Inf.GrabaPg56789NFC(retCodDatTar) 'Pag41a45
                                End If

                                If peMarcaAntena = "IRONBOUNDM" Then
                                    retCodLF = ReaderPE4Inf.GrabaPg45Ent(retCodDatTar, KeyAPE4) 'Pag41a45
                                End If

                                If (Mid(retCodLF, 1, 2) <> "OK") Then
                                    Return retCodLF
                                End If

                        End Select

                        ' The read is marked as NFC only after the write succeeded. Every earlier
                        ' return leaves _identificador empty, as it was reset at the start.
                        _identificador = "NFC"

                    End If

                    'if sentidodireccion = Estación => SALIDAESTACION hacia SALIDA
                    If (_sesion.SentidoID = 2) Then

                        'Validar que el TAG no haya sido insertado hace menos de 10 minutos
                        If LectPE4Repetida(_lecturaNFC) Then
                            Return "Tag duplicado"
                        End If

                        ' Only vehicle class T01A goes on. Any other class gets "Tarifa no
                        ' autorizada" without the tag being read or written.
                        If (_clase.VehiculoID_CR = "T01A") Then

                            ' These variables are filled only for IRONBOUNDM. They stay empty for
                            ' IRONBOUNDN, which is harmless because they are checked only when
                            ' _identificador is "TKZ".
                            Dim iret2 As String = ""
                            Dim iret3 As String = ""
                            Dim iret4 As String = ""
                            Dim PagTot2 As String = ""

                            'Mandar a Leer TAG NFC
                            Select Case Ubicacion

                                Case "SUPERIOR"

                                    ' IRONBOUNDN reads pages 5 and 9 with the fixed key string and
                                    ' without KeyAPE4. IRONBOUNDM reads pages 4 and 5 plus balance
                                    ' pages 8–10 with KeyAPE4.
                                    If peMarcaAntena = "IRONBOUNDN" Then

                                        _lecturaTAG = ReaderPE4Sup.LeeTarjeta(False, "FFFFFFFFFFFF", 5, True)
                                        retCodDatTar = ReaderPE4Sup.LeeTarjeta(False, "FFFFFFFFFFFF", 9, True)

                                        _identificador = "NFC"

                                    Else

                                        If peMarcaAntena = "IRONBOUNDM" Then

                                            _lecturaTAG = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 4, False)
                                            retCodDatTar = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 5, False)

                                            iret2 = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 8, False)
                                            iret3 = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 9, False)
                                            iret4 = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 10, False)

                                            ' "TKZ" selects the balance rewrite further down.
                                            ' "NFC" skips it.
                                            _identificador = "TKZ"

                                        End If

                                    End If

                                ' Case Else covers "INFERIOR" and also any other location string,
                                ' whereas the station branch matches "INFERIOR" exactly.
                                Case Else 'INFERIOR
                                    If peMarcaAntena = "IRONBOUNDN" Then

                                        _lecturaTAG = ReaderPE4Inf.LeeTarjeta(False, "FFFFFFFFFFFF", 5, True)
                                        retCodDatTar = ReaderPE4Inf.LeeTarjeta(False, "FFFFFFFFFFFF", 9, True)

                                        _identificador = "NFC"

                                    Else

                                        If peMarcaAntena = "IRONBOUNDM" Then

                                            _lecturaTAG = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 4, False)
                                            retCodDatTar = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 5, False)

                                            iret2 = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 8, False)
                                            iret3 = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 9, False)
                                            iret4 = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 10, False)

                                            _identificador = "TKZ"

                                        End If

                                    End If

                            End Select

                            ' If neither brand matched, _lecturaTAG is still empty, so this check
                            ' fails and returns the read/write failure message.
                            If Not (Mid(_lecturaTAG, 1, 2) = "OK" And Mid(retCodDatTar, 1, 2) = "OK") Then
                                Return "Falla Lectura/Escritura"
                            End If

                            ' PagPE4 is a class field. It takes the full payload of the first page
                            ' plus only the first four payload characters of the second. For
                            ' example, "OK1234…" contributes "1234". DesEncriptaDG decrypts it
                            ' further down.
                            PagPE4 = Mid(_lecturaTAG, 3) & Mid(retCodDatTar, 3, 4)
                            PagPE4 = _dllEncripado.DecAAscii(PagPE4)

                            If _identificador = "TKZ" Then

                                If Not (Mid(iret2, 1, 2) = "OK" And Mid(iret3, 1, 2) = "OK" And Mid(iret4, 1, 2) = "OK") Then
                                    Return "Falla Lectura/Escritura"
                                End If

                                ' A page-8 payload whose digits add up to zero counts as an
                                ' uninitialised tag. A non-numeric payload makes CDbl throw, and
                                ' the Catch returns the exception text.
                                If CDbl(Mid(iret2, 3)) = 0 Then
                                    Return "Tag no inicializada"
                                End If

                                Dim retCodSaldos As String = ""

                                ' The same 36-and-36 split as the station path: characters 1–36,
                                ' then 37–72.
                                PagTot2 = Mid(iret2, 3) & Mid(iret3, 3) & Mid(iret4, 3)

                                iret2 = _dllEncripado.DecAAscii(Mid(PagTot2, 1, 36))
                                iret3 = _dllEncripado.DecAAscii(Mid(PagTot2, 37, 36))

                                'Descifrar Pagina 8 9 10 
                                retCodSaldos = _dllEncripado.DesEncSaldos(iret2, iret3)

                                ' Both DesEncSaldos and DesEncriptaDG run before P2TpoTaj is
                                ' examined, so the type check below sees the decrypted values.
                                retCodDatTar = _dllEncripado.DesEncriptaDG(PagPE4)

                                ' For a reference tag, both balance fields end up equal to the
                                ' stored new balance. For example, P2SaldoNvo 1500 gives
                                ' _saldoActual 15, _saldoAplicado 15 and _saldoAnterior 0.
                                Select Case _dllEncripado.P2TpoTaj
                                    Case Convert.ToInt32(Asc("a")) 'TAG de Referencia

                                        _dllEncripado.P2SaldoAnt = _dllEncripado.P2SaldoNvo
                                        _dllEncripado.P2SaldoNvo = _dllEncripado.P2SaldoNvo

                                        _saldoActual = _dllEncripado.P2SaldoAnt / 100
                                        _saldoAplicado = _dllEncripado.P2SaldoNvo / 100

                                        'Saldo Anterior "Actual"
                                        _saldoAnterior = _saldoActual - _saldoAplicado

                                    ' A non-reference tag has both balances zeroed before
                                    ' re-encryption, so zero balances are written back to pages
                                    ' 8–10.
                                    Case Convert.ToInt32(Asc("b")) 'NO REFERENCIA

                                        _dllEncripado.P2SaldoAnt = 0
                                        _dllEncripado.P2SaldoNvo = 0

                                        _saldoActual = 0
                                        _saldoAplicado = 0
                                        _saldoAnterior = 0

                                    Case Else
                                        ' This message is spelled "Inválida", while other paths
                                        ' return "Inválido". Callers that match the text must
                                        ' accept both.
                                        Return "Tag Inválida"

                                End Select


                                ' The timestamp is set before EncSaldos so the rewritten balance
                                ' record carries the time of this pass.
                                _dllEncripado.P2FecHr = Now

                                Dim ireP8910 As String = ""
                                Dim ireP8910Sig As String = ""

                                ' Both output strings start empty and are read right after this
                                ' call to build Pag8910.
                                retCodSaldos = _dllEncripado.EncSaldos(ireP8910, ireP8910Sig)

                                'WRITE saldos pag8-9-10
                                Dim Pag8910 As String = ""

                                ' Each encrypted part goes through AsciiADec and the two are
                                ' joined into one string for the three-page write. Any Ubicacion
                                ' other than SUPERIOR writes through the lower reader.
                                Pag8910 = _dllEncripado.AsciiADec(ireP8910) & _dllEncripado.AsciiADec(ireP8910Sig)
                                If Ubicacion = "SUPERIOR" Then
                                    retCodLF = ReaderPE4Sup.GrabaPg8910Saldos(Pag8910, KeyAPE4)
                                Else
                                    retCodLF = ReaderPE4Inf.GrabaPg8910Saldos(Pag8910, KeyAPE4)
                                End If

                                If (Mid(retCodLF, 1, 2) <> "OK") Then
                                    ' On success there is no return here, so control reaches the
                                    ' later SentidoID 2 block, which zeroes the entry pages.
                                    Return retCodLF
                                End If

                            End If

                        Else
                            Return "Tarifa no autorizada"
                        End If

                    End If

                    'if sentidodireccion = SALIDA
                    If (_sesion.SentidoID = 1) Then

                        ' The hex read is turned into decimal text inside the same String
                        ' parameter. For example, "1A" becomes 26 and then "26". Text that is not
                        ' hex throws inside Long.Parse, and the Catch returns that message.
                        lectura = Long.Parse(lectura, Globalization.NumberStyles.HexNumber)

                        ' From here on, the duplicate check, the audit lines and MatrizFilaRPA all
                        ' see the decimal form of lectura.
                        If LectPE4Repetida(lectura) Then
                            Return "Tag duplicado"
                        End If

                        Dim retCodLeer As String = ""
                        Dim retCodLeer1 As String = ""
                        Dim retCodLeer2 As String = ""
                        Dim Pag8910 As String

                        Select Case Ubicacion
                            Case "SUPERIOR"

                                retCodLeer = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 8, False)
                                retCodLeer1 = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 9, False)
                                retCodLeer2 = ReaderPE4Sup.LeeTarjeta(True, KeyAPE4, 10, False)

                                If Not (Mid(retCodLeer, 1, 2) = "OK" And Mid(retCodLeer1, 1, 2) = "OK" And Mid(retCodLeer2, 1, 2) = "OK") Then
                                    ' Only the upper reader path logs to lblEstatus and raises
                                    ' aviso() on a failed read. The lower path just returns.
                                    lblEstatus.AppendText("NFC Inválida." & Space(1) & Now & Space(1) & vbNewLine)
                                    _datosAviso.Mensaje = "NFC Inválida."
                                    aviso()
                                    Return "Tag Inválido"
                                End If

                                Pag8910 = Mid(retCodLeer, 3) & Mid(retCodLeer1, 3) & Mid(retCodLeer2, 3)

                                retCodLeer = _dllEncripado.DecAAscii(Mid(Pag8910, 1, 36))
                                retCodLeer1 = _dllEncripado.DecAAscii(Mid(Pag8910, 37, 36))

                                'Descifrar Pagina 8 9 10 
                                '--Ejecutamos el codigo para descifrar los datos de saldos NFC
                                Dim retNvaClaveSaldo As String = _dllEncripado.DesEncSaldos(retCodLeer, retCodLeer1)

                            ' A Ubicacion that is neither value skips the reads, and the type
                            ' check below uses whatever P2TpoTaj _dllEncripado already held.
                            Case "INFERIOR"
                                'PE4# 1 Lecto inferior - Contiene los 5 datos 
                                Dim retCodLeerSaldos As String = ""

                                retCodLeerSaldos = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 4, False)
                                retCodLeer = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 8, False)
                                retCodLeer1 = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 9, False)
                                retCodLeer2 = ReaderPE4Inf.LeeTarjeta(True, KeyAPE4, 10, False)

                                If Not (Mid(retCodLeer, 1, 2) = "OK" And Mid(retCodLeer1, 1, 2) = "OK" And Mid(retCodLeer2, 1, 2) = "OK") Then
                                    Return "Tag Inválido"
                                End If

                                Pag8910 = Mid(retCodLeer, 3) & Mid(retCodLeer1, 3) & Mid(retCodLeer2, 3)

                                retCodLeer = _dllEncripado.DecAAscii(Mid(Pag8910, 1, 36))
                                retCodLeer1 = _dllEncripado.DecAAscii(Mid(Pag8910, 37, 36))

                                'Descifrar Pagina 8 9 10 
                                '--Ejecutamos el codigo para descifrar los datos de saldos NFC
                                Dim retNvaClaveSaldo As String = _dllEncripado.DesEncSaldos(retCodLeer, retCodLeer1)

                        End Select

                        ' Only type 'a' passes. Both 'b' and unknown codes set bMalTAG.
                        Dim bMalTAG As Boolean = False

                        Select Case _dllEncripado.P2TpoTaj
                            Case Convert.ToInt32(Asc("b")) 'NO REFERENCIA
                                bMalTAG = True
                            Case Convert.ToInt32(Asc("a")) 'TAG de Referencia 
                            Case Else
                                bMalTAG = True
                        End Select

                        If (bMalTAG) Then
                            _datosAviso.Mensaje = "Tag Inválido."
                            ' The audit line has the shape "Tag: 26 Tag Inválido.,<UsuarioID>
                            ' <UsuarioNombre> ,yyyy-MM-dd HH:mm:ss" and is passed to
                            ' TitularConsultas before the rejection is returned.
                            Dim _consultas As String = "Tag: " & lectura & Space(1) & _datosAviso.Mensaje & "," & _sesion.UsuarioID & Space(1) & _sesion.UsuarioNombre & Space(1) & "," & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
                            TitularConsultas(_consultas)
                            Return _datosAviso.Mensaje
                        End If

                        Dim _validarVigencia As Boolean = False
                        Dim _retCodLF As String = ""
                        ' This local hides the class field _tagNFC, so the folio decrypted below
                        ' stays inside this branch.
                        Dim _tagNFC As Long = 0

                        Dim retFolio As String = ""
                        Dim retVigencia As String = ""
                        Dim LecturaNFC As String = ""
                        Dim Pag8nca As String

                        ' The Estatus and LecturaTag of both readers are cleared so the Substring
                        ' checks below see only replies from this call. If LecturaTag is shorter
                        ' than two characters, Substring throws, and the Catch returns that text.
                        ReaderPE4Sup.Estatus = String.Empty
                        ReaderPE4Sup.LecturaTag = ""
                        ReaderPE4Inf.Estatus = String.Empty
                        ReaderPE4Inf.LecturaTag = ""

                        Select Case Ubicacion
                            Case "SUPERIOR"


                                'LEER TAG
                                '---------------------------------------------------------------
                                'UUID - fecha hora 
                                '---------------------------------------------------------------
                                LecturaNFC = ReaderPE4Sup.SolicitaUID()
                                ' SolicitaUID must answer "OK" before each sector read. The UID
                                ' text itself is not kept.
                                If Not Mid(LecturaNFC, 1, 2) = "OK" Then
                                    _datosAviso.Mensaje = "UUID Inválido."
                                    Return _datosAviso.Mensaje
                                End If

                                'folio TAG secuencial 
                                retCodDatTar = ReaderPE4Sup.LeeTarjeta(True, "<CLAVE_SECTOR_NFC>", 13, False)
                                ' Page 13 is read with the sector key. Both the method's return
                                ' value and the reader's LecturaTag property must start with "OK".
                                If Not Mid(retCodDatTar, 1, 2) = "OK" Then
                                    _datosAviso.Mensaje = "Secuencial inválida."
                                    Return _datosAviso.Mensaje
                                End If

                                If Not ReaderPE4Sup.LecturaTag.Substring(0, 2) = "OK" Then
                                    _datosAviso.Mensaje = "Secuencial L inválida.."
                                    ReaderPE4Sup.LecturaTag = ""
                                    Return _datosAviso.Mensaje
                                End If

                                ' The last 12 characters of LecturaTag hold the encrypted folio. A
                                ' decrypted value of 0 or less is rejected before the roll lookup.
                                Pag8nca = Strings.Right(ReaderPE4Sup.LecturaTag, 12)
                                _tagNFC = _dllFolio.DesEncriptar(Pag8nca)
                                If Not _tagNFC > 0 Then
                                    _datosAviso.Mensaje = "Lectura de secuencial de Tag debe ser mayor a 0."
                                    Return _datosAviso.Mensaje
                                End If

                                'que el folio se encuentre en padrón 
                                If Not EsTagValidoEnPadron(_tagNFC) Then
                                    ' EsTagValidoEnPadron checks the folio against the roll. A tag
                                    ' can pass the type check and still fail here.
                                    _datosAviso.Mensaje = "No se encuentra el Tag en padrón."
                                    Return _datosAviso.Mensaje
                                End If

                                ' The folio text is stored on _dllFolio, and LecturaTag is cleared
                                ' so the page-14 check cannot pass on the leftover page-13 reply.
                                _dllFolio.PatronEncriptacion = _tagNFC.ToString
                                ReaderPE4Sup.LecturaTag = ""

                                '---------------------------------------------------------------
                                ' Vigencia TAG 
                                '---------------------------------------------------------------
                                LecturaNFC = ReaderPE4Sup.SolicitaUID()
                                If Not Mid(LecturaNFC, 1, 2) = "OK" Then
                                    _datosAviso.Mensaje = "UUID no válido."
                                    Return _datosAviso.Mensaje
                                End If

                                _validarVigencia = False
                                retCodDatTar = ReaderPE4Sup.LeeTarjeta(True, "<CLAVE_SECTOR_NFC>", 14, False)
                                If Not Mid(retCodDatTar, 1, 2) = "OK" Then
                                    _datosAviso.Mensaje = "fecha inválida."
                                    Return _datosAviso.Mensaje
                                End If

                                If Not ReaderPE4Sup.LecturaTag.Substring(0, 2) = "OK" Then
                                    _datosAviso.Mensaje = "fecha L Inválida."
                                    Return _datosAviso.Mensaje
                                End If

                                ' The last 20 characters of the page-14 reply carry the encrypted
                                ' validity date.
                                Pag8nca = Strings.Right(ReaderPE4Sup.LecturaTag, 20)

                            ' Same folio-then-date sequence on the lower reader. Some messages
                            ' differ in wording from the upper path, such as "secuencial =0".
                            Case Else 'Inferior
                                '---------------------------------------------------------------
                                ' UUID Firma fechahora
                                '---------------------------------------------------------------
                                LecturaNFC = ReaderPE4Inf.SolicitaUID()
                                If Not Mid(LecturaNFC, 1, 2) = "OK" Then
                                    _datosAviso.Mensaje = "UUID Tag Inválido."
                                    Return _datosAviso.Mensaje
                                End If

                                'Folio TAG secuencial 
                                retCodDatTar = ReaderPE4Inf.LeeTarjeta(True, "<CLAVE_SECTOR_NFC>", 13, False)
                                If Not Mid(retCodDatTar, 1, 2) = "OK" Then
                                    _datosAviso.Mensaje = "Secuencial inválida."
                                    Return _datosAviso.Mensaje
                                End If

                                If Not ReaderPE4Inf.LecturaTag.Substring(0, 2) = "OK" Then
                                    _datosAviso.Mensaje = "secuencial L inválida."
                                    ReaderPE4Inf.LecturaTag = ""
                                    Return _datosAviso.Mensaje
                                End If

                                Pag8nca = Strings.Right(ReaderPE4Inf.LecturaTag, 12)
                                _tagNFC = _dllFolio.DesEncriptar(Pag8nca)
                                If Not _tagNFC > 0 Then
                                    _datosAviso.Mensaje = "secuencial =0"
                                    Return _datosAviso.Mensaje
                                End If

                                'que el folio se encuentre en padrón 
                                If Not EsTagValidoEnPadron(_tagNFC) Then
                                    _datosAviso.Mensaje = "No se encuentra en padrón."
                                    Return _datosAviso.Mensaje
                                End If

                                _dllFolio.PatronEncriptacion = _tagNFC.ToString
                                ReaderPE4Inf.LecturaTag = ""

                                'Vigencia TAG 
                                '---------------------------------------------------------------
                                LecturaNFC = ReaderPE4Inf.SolicitaUID()
                                If Not Mid(LecturaNFC, 1, 2) = "OK" Then
                                    _datosAviso.Mensaje = "UUID no válido."
                                    Return _datosAviso.Mensaje
                                End If

                                _validarVigencia = False
                                retCodDatTar = ReaderPE4Inf.LeeTarjeta(True, "<CLAVE_SECTOR_NFC>", 14, False)
                                If Not Mid(retCodDatTar, 1, 2) = "OK" Then
                                    _datosAviso.Mensaje = "fecha inválida."
                                    Return _datosAviso.Mensaje
                                End If

                                If Not ReaderPE4Inf.LecturaTag.Substring(0, 2) = "OK" Then
                                    _datosAviso.Mensaje = "fecha L inválida."
                                    Return _datosAviso.Mensaje
                                End If

                                Pag8nca = Strings.Right(ReaderPE4Inf.LecturaTag, 20)

                        End Select

                        ' IsDate guards the DateTime.Parse below, so any decrypted text that is
                        ' not a date is rejected instead of throwing.
                        retVigencia = _dllVigencia.DesEncriptar(Pag8nca, "fecha")

                        If Not IsDate(retVigencia) Then
                            _datosAviso.Mensaje = "fecha F inválida."
                            Return _datosAviso.Mensaje
                        End If

                        Dim Fecha1 As DateTime = DateTime.Parse(retVigencia)

                        Dim Fecha2 As DateTime

                        ' Times are dropped so DateDiff counts calendar days. A validity of the
                        ' 10th is still accepted on the 11th (difference 1) and rejected on the
                        ' 12th (difference 2). Future dates give a negative difference and pass.
                        Fecha1 = New DateTime(Fecha1.Year, Fecha1.Month, Fecha1.Day)
                        Fecha2 = New DateTime(Now.Year, Now.Month, Now.Day)

                        'Si la vigencia venció hace más de un día... 
                        If DateDiff(DateInterval.Day, Fecha1, Fecha2) > 1 Then
                            _datosAviso.Mensaje = "Vigencia invalida."
                            Dim _consultas As String = "Tag: " & _tagNFC & Space(1) & _datosAviso.Mensaje & "," & _sesion.UsuarioID & Space(1) & _sesion.UsuarioNombre & Space(1) & "," & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
                            TitularConsultas(_consultas)
                            Return _datosAviso.Mensaje
                        End If

                        Dim _passlaser As String = ""

                        'Grabar Registro en Tabla de Laseres
                        _identificador = "NFC"
                        ' The row is recorded with identifier "NFC", the decimal lectura and an
                        ' empty _passlaser.
                        MatrizFilaRPA(_identificador, lectura, _passlaser, False)

                        ' The success audit line uses the folio from the local _tagNFC, not the
                        ' raw read.
                        Dim _consultas1 As String = "Tag: " & _tagNFC & "  valido.," & _sesion.UsuarioID & Space(1) & _sesion.UsuarioNombre & Space(1) & "," & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
                        TitularConsultas(_consultas1)

                        ' Direction 1 always leaves here or earlier, so it never reaches the
                        ' page-clearing block below.
                        Return "OK"

                    End If


                    ' Reached after the first direction-2 block succeeded, since every failure
                    ' there returned. The entry pages are overwritten with 36 zeros
                    ' ("0".PadLeft(36, "0"c)).
                    If (_sesion.SentidoID = 2) Then

                        Select Case Ubicacion
                            Case "SUPERIOR"

                                If peMarcaAntena = "IRONBOUNDM" Then
                                    retCodLF = ReaderPE4Sup.GrabaPg45Ent("0".PadLeft(36, "0"c), KeyAPE4)
                                End If

                                If peMarcaAntena = "IRONBOUNDN" Then
                                    retCodLF = ReaderPE4Sup.GrabaPg56789NFC("0".PadLeft(36, "0"c)) 'Pag5a9
                                End If

                                ' A failed write gives four short beeps and Led(1) and returns the
                                ' reader reply. On success the upper reader gives one Beep(20),
                                ' while the lower reader gets no success beep.
                                If (Mid(retCodLF, 1, 2) <> "OK") Then
                                    ReaderPE4Sup.Beep(5)
                                    ReaderPE4Sup.Beep(5)
                                    ReaderPE4Sup.Beep(5)
                                    ReaderPE4Sup.Beep(5)
                                    ReaderPE4Sup.Led(1)
                                    Return retCodLF
                                End If

                                ReaderPE4Sup.Beep(20)
                                ReaderPE4Sup.Led(1)

                            Case "INFERIOR"

                                If peMarcaAntena = "IRONBOUNDM" Then
                                    retCodLF = ReaderPE4Inf.GrabaPg45Ent("0".PadLeft(36, "0"c), KeyAPE4)
                                End If

                                If peMarcaAntena = "IRONBOUNDN" Then
                                    retCodLF = ReaderPE4Inf.GrabaPg56789NFC("0".PadLeft(36, "0"c)) 'Pag5a9
                                End If

                                If (Mid(retCodLF, 1, 2) <> "OK") Then
                                    ReaderPE4Inf.Beep(5)
                                    ReaderPE4Inf.Beep(5)
                                    ReaderPE4Inf.Beep(5)
                                    ReaderPE4Inf.Beep(5)
                                    ReaderPE4Inf.Led(1)
                                    Return retCodLF
                                End If

                        End Select

                        Dim ClaseVehPE4 As String

                        ClaseVehPE4 = ""

                        'Validar si es Tag Rechazado
                        If Not (ClaseVehPE4 = "" Or ClaseVehPE4 = "OK") Then

                            lblEstatus.AppendText("Tag no reconocido." & Space(1) & Now & Space(1) & vbNewLine)
                            _datosAviso.Mensaje = "Tag no reconocido."
                            aviso()
                            _lecturaNFC = ""

                        End If

                        ' Direction 2 returns "OK" only after the zeroing write succeeded on the
                        ' selected reader.
                        Return "OK"

                    End If


                Case "STID", "STID2"


            End Select

            ' This return is reached by NFC_V1, STID, STID2, unknown brands, a successful
            ' direction 3, and SentidoID values outside 1 to 3.
            Return "OK"

        Catch ex As Exception
            ' Any exception from a reader, a decoder or a parse becomes the result string, so
            ' callers must treat every value other than "OK" as a failure.
            Return ex.Message
        End Try

    End Function

End Class
