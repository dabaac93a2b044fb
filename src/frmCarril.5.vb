' Loads this lane form's settings and fills its tag, traffic-count and barrier-request tables.
' CargarIniLog copies one Plazas row, selected by the session's CasetaID, CarrilID and Cuerpo,
' into _iniLog. CargarPagoNFC then adds PagoNFC from an XML file. LlenarTablaAforo and
' LlenarTablaAperturaBarrera read flags from _iniLog and do nothing while their flag is 0, so the
' settings must be loaded before they run. CrearTablaTags must define _tablaTags's columns before
' LlenarTablaTags fills them by name. Option Compare Text makes every string "=" comparison below
' ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports Negocio
Imports Negocio.Entidades
Partial Public Class frmCarril
    Inherits Form
#Region "Declaraciones"
#End Region 'Declaraciones

    ''' <summary>
    ''' Fills _iniLog from the Plazas table. Each column value is matched to a field by the column's
    ''' position, not by its name, so the column order of Plazas decides which field each value
    ''' reaches. Errors are reported through MostrarExcepcion and are not rethrown.
    ''' </summary>
    Private Sub CargarIniLog()
        Dim archivoIni As String = Environment.CurrentDirectory & "\ini.xml"

        Dim consulta As String
        Dim dt As DataTable
        Dim ds As DataSet
        Dim valor As String
        Dim contador As Int16
        Try

            ' Single quotes in Cuerpo are doubled so the value stays inside its SQL string
            ' literal. CasetaID and CarrilID are placed without quotes.
            consulta = "SELECT * FROM Plazas where CasetaID=" & _sesion.CasetaID & " AND Carril=" & _sesion.CarrilID & " AND Cuerpo='" & Replace(_sesion.Cuerpo, "'", "''") & "'"
            dt = New DataTable
            ds = New DataSet

            ds = _conexionDatos.ObtenerFuenteDeDatos(consulta)
            ' On an invalid dataset, _iniLog keeps whatever values it already had and only the
            ' message is shown.
            If _conexionDatos.EsFuenteDatosValido(ds) = False Then
                MostrarExcepcion("Configuracion INI no encontrado.", 2)
            Else
                dt = ds.Tables(0)

                valor = String.Empty
                contador = 0
                ' Columns named Id, Carril, Cuerpo and Caseta, in any letter case under Option
                ' Compare Text, are skipped before the counter advances. They therefore take no
                ' position in the Select below.
                For Each col As DataColumn In dt.Columns
                    If col.ColumnName.ToString() = "Id" Then Continue For
                    If col.ColumnName.ToString() = "Carril" Then Continue For
                    If col.ColumnName.ToString() = "Cuerpo" Then Continue For
                    If col.ColumnName.ToString() = "Caseta" Then Continue For

                    ' The counter advances once per row for each column. The case chosen matches a
                    ' column's position among the non-skipped columns only when the query returns
                    ' a single row. With one row, the first non-skipped column gives contador 0
                    ' and sets ActivarLogECT, the second gives 1 and sets ActivarLogEAP, and so
                    ' on.
                    For Each row As DataRow In dt.Rows
                        valor = row(col).ToString()

                        ' The blank test looks at the current column's value, but each case reads
                        ' its own named column. A field is left unchanged when the column at its
                        ' position is blank, whatever its own column holds.
                        If valor.Trim.Length > 0 Then
                            ' There is no Case Else, so columns at position 92 or beyond assign
                            ' nothing.
                            Select Case contador
                                Case 0
                                    ' CByte, CShort, CInt and CLng throw on text that is not a
                                    ' number or is out of range, for example "300" for a Byte.
                                    ' That jumps to the Catch and ends the whole load, so only the
                                    ' fields set before the failing column keep new values.
                                    Me._iniLog.ActivarLogECT = CByte(CStr(row("ActivarLogECT")))
                                Case 1
                                    Me._iniLog.ActivarLogEAP = CByte(CStr(row("ActivarLogEAP")))
                                Case 2
                                    Me._iniLog.ActivarLogTitulacion = CByte(CStr(row("ActivarLogTitulacion")))
                                Case 3
                                    Me._iniLog.ActivarLogTeclado = CByte(CStr(row("ActivarLogTeclado")))
                                Case 4
                                    Me._iniLog.simulaPOS = CShort(CStr(row("simulaPOS")))
                                Case 5
                                    Me._iniLog.TiempoPago = CShort(CStr(row("TiempoPago")))
                                Case 6
                                    Me._iniLog.TiempoEAP = CShort(CStr(row("TiempoEAP")))
                                Case 7
                                    Me._iniLog.MostrarAforo = CByte(CStr(row("MostrarAforo")))
                                Case 8
                                    Me._iniLog.ConAsistente = CByte(CStr(row("ConAsistente")))
                                Case 9
                                    Me._iniLog.ActivarLogECTR = CByte(CStr(row("ActivarLogECTR")))
                                Case 10
                                    Me._iniLog.SinPulso = CByte(CStr(row("SinPulso")))
                                Case 11
                                    Me._iniLog.ComandoConEspacio = CByte(CStr(row("ComandoConEspacio")))
                                Case 12
                                    Me._iniLog.ToleranciaLectura = CByte(CStr(row("ToleranciaLectura")))
                                Case 13
                                    Me._iniLog.CobroTLPAutomatico = CByte(CStr(row("CobroTLPAutomatico")))
                                Case 14
                                    Me._iniLog.TiempoEliminaPlaca = CByte(CStr(row("TiempoEliminaPlaca")))
                                Case 15
                                    Me._iniLog.EliminarPlacas = CByte(CStr(row("EliminarPlacas")))
                                Case 16
                                    Me._iniLog.FTPRespaldoPlacas = CStr(row("FTPRespaldoPlacas"))
                                Case 17
                                    Me._iniLog.MostrarCancelados = CByte(CStr(row("MostrarCancelados")))
                                Case 18
                                    Me._iniLog.RetardoHiloDisplayPOS = CInt(CStr(row("RetardoHiloDisplayPOS")))
                                Case 19
                                    Me._iniLog.TipoClasificacion = CStr(row("TipoClasificacion"))
                                Case 20
                                    Me._iniLog.UnSoloPulso = CByte(CStr(row("unsolopulsobarrera")))
                                Case 21
                                    Me._iniLog.TelepeajePRE = CByte(CStr(row("TelepeajePRE")))
                                Case 22
                                    Me._iniLog.RequiereNumeroClinete = CByte(CStr(row("IncluyeNumeroCliente")))
                                Case 23
                                    Me._iniLog.LongitudNumeroCliente = CByte(CStr(row("TotalNumeroCliente")))
                                Case 24
                                    Me._iniLog.ResolucionMenor1024 = CByte(CStr(row("EsResolucionMenor1024")))
                                Case 25
                                    Me._iniLog.MostarLogRelevador = CByte(CStr(row("MostrarTextoRelevadores")))
                                Case 26
                                    Me._iniLog.ValidarEstatusBase = CByte(CStr(row("ValidarEstatusBase")))
                                Case 27
                                    Me._iniLog.MostarDisplayLCD = CByte(CStr(row("MostrarDisplayLCD")))
                                Case 28
                                    Me._iniLog.RetardoCobroTLP = CInt(CStr(row("RetardoCobroTLP")))
                                Case 29
                                    Me._iniLog.EsperarLoopCabina = CByte(CStr(row("EsperarLoopCabina")))
                                Case 30
                                    Me._iniLog.MostrarBotonElu = CByte(CStr(row("MostrarBotonELU")))
                                Case 31
                                    Me._iniLog.MostrarBotonIAV = CByte(CStr(row("MostrarBotonIAV")))
                                Case 32
                                    Me._iniLog.TiempoSonidoAlarma = CInt(CStr(row("TiempoSonidoAlarma")))
                                Case 33
                                    Me._iniLog.RetardoBajaBarrera = CInt(CStr(row("RetardoBajaBarrera")))
                                Case 34
                                    Me._iniLog.SemaforoPorTiempo = CByte(CStr(row("SemaforoPorTiempo")))
                                Case 35
                                    Me._iniLog.GuardarTagRechazados = CByte(CStr(row("GuardarTagRechazados")))
                                Case 36
                                    Me._iniLog.TiempoCaducadoLecturas = CByte(CStr(row("TiempoCaducadoLecturas")))
                                Case 37
                                    Me._iniLog.ControlTarjeta = CByte(CStr(row("ControlTarjeta")))
                                Case 38
                                    Me._iniLog.ValidaSesioCR = CByte(CStr(row("ValidarSesionCR")))
                                Case 39
                                    Me._iniLog.TitulacionPorAIX = CByte(CStr(row("TitulacionPorAIX")))
                                Case 40
                                    Me._iniLog.UsuarioAIX = CStr(row("UsuarioAIX"))
                                Case 41
                                    Me._iniLog.PasswordAIX = CStr(row("PasswordAIX"))
                                Case 42
                                    Me._iniLog.URL1AIX = CStr(row("URL"))
                                Case 43
                                    Me._iniLog.URL2AIX = CStr(row("URLAIX"))
                                Case 44
                                    Me._iniLog.MotrarBateria = CByte(CStr(row("MostrarBateria")))
                                Case 45
                                    Me._iniLog.rangoSincronizacion = CInt(CStr(row("RangoSincronizacion")))
                                Case 46
                                    Me._iniLog.rangoDescnexion = CInt(CStr(row("RangoDesconexion")))
                                Case 47
                                    Me._iniLog.rangoReplicacion = CInt(CStr(row("RangoReplicacion")))
                                Case 48
                                    Me._iniLog.RetardoCobro = CByte(CStr(row("RetardoCobro")))
                                Case 49
                                    Me._iniLog.AlarmaECT = CByte(CStr(row("AlarmaECT")))
                                Case 50
                                    Me._iniLog.AlarmaEAP = CByte(CStr(row("AlarmaEAP")))
                                Case 51
                                    Me._iniLog.AlarmaTarjeta = CByte(CStr(row("AlarmaTarjeta")))
                                Case 52
                                    Me._iniLog.ProcesarAlarma = CByte(CStr(row("ProcesarAlarma")))
                                Case 53
                                    Me._iniLog.TiempoAlarmaEAP = CByte(CStr(row("TiempoProcesarAlarmaEAP")))
                                Case 54
                                    Me._iniLog.ReaperturaTarjeta = CLng(CStr(row("TiempoReapertura")))
                                Case 55
                                    Me._iniLog.AbreBarreraManual = CByte(CStr(row("AbreBarreraManual")))
                                Case 56
                                    Me._iniLog.TiempoEsperaCruce = CByte(CStr(row("TiempoCruce")))
                                Case 57
                                    Me._iniLog.MostrarPruebas = CByte(CStr(row("MostrarPruebas")))
                                Case 58
                                    Me._iniLog.EsperarCruce = CByte(CStr(row("ActivarEsperarCruce")))
                                Case 59
                                    Me._iniLog.AlmacenarPeticionBarera = CByte(CStr(row("AlmacenarPeticionBarera")))
                                Case 60
                                    Me._iniLog.RangoDesconexionRED = CInt(CStr(row("SincronizacionRED")))
                                Case 61
                                    Me._iniLog.IPDisplay = CStr(row("IPDisplay"))
                                Case 62
                                    Me._iniLog.Ambiente = CStr(row("ambiente"))
                                Case 63
                                    Me._iniLog.urlAmbiente = CStr(row("ambienteURL"))
                                Case 64
                                    Me._iniLog.TelepeajeSICE = CByte(CStr(row("Telepeaje")))
                                Case 65
                                    Me._iniLog.UsuarioTPV = CStr(row("UsuarioTPV"))
                                Case 66
                                    Me._iniLog.PasswordTPV = CStr(row("PasswordTPV"))
                                Case 67
                                    Me._iniLog.EnviarAlarmaDisplay = CByte(CStr(row("EnviarAlarmaDisplay")))
                                Case 68
                                    Me._iniLog.EnviarAlarmaReplicador = CByte(CStr(row("EnviarAlarmaReplicador")))
                                Case 69
                                    Me._iniLog.EnviarAlarmaServidor = CByte(CStr(row("EnviarAlarmaServidor")))
                                Case 70
                                    Me._iniLog.EnviarAlarmaPlacas = CByte(CStr(row("EnviarAlarmaPlacas")))
                                Case 71
                                    Me._iniLog.EnviarAlarmaImpresora = CByte(CStr(row("EnviarAlarmaImpresora")))
                                Case 72
                                    Me._iniLog.EnviarTelepeaje = CByte(CStr(row("EnviarTelepeaje")))
                                Case 73
                                    Me._iniLog.ExclusivoTagValidoAbre = CByte(CStr(row("ExclusivoTagValidoAbre")))
                                Case 74
                                    Me._iniLog.ExclusivoTagValidoCierra = CByte(CStr(row("ExclusivoTagValidoCierra")))
                                Case 75
                                    Me._iniLog.ExclusivoTagInValidoAbre = CByte(CStr(row("ExclusivoTagInValidoAbre")))
                                Case 76
                                    Me._iniLog.ExclusivoTagInValidoCierra = CByte(CStr(row("ExclusivoTagInValidoCierra")))
                                Case 77
                                    Me._iniLog.ExclusivoMarquesinaActivo = CByte(CStr(row("ExclusivoMarquesinaActivo")))
                                Case 78
                                    Me._iniLog.ExclusivoMarquesinaInActivo = CByte(CStr(row("ExclusivoMarquesinaInActivo")))
                                Case 79
                                    Me._iniLog.ExclusivoTagPanel = CByte(CStr(row("ExclusivoTagPanelValido")))
                                ' Positions 80 and 81 assign nothing. Columns at those positions
                                ' are consumed without effect, and position 82 reads RetardoPanel.
                                Case 80
                                Case 81
                                Case 82
                                    Me._iniLog.ExclusivoTagPanelRetardo = CInt(CStr(row("RetardoPanel")))
                                Case 83
                                    Me._iniLog.PosicionX = CInt(CStr(row("PosicionX")))
                                Case 84
                                    Me._iniLog.PosicionY = CInt(CStr(row("PosicionY")))
                                Case 85
                                    Me._iniLog.PosicionXExcentos = CInt(CStr(row("PosicionXExcentos")))
                                Case 86
                                    Me._iniLog.PosicionYExcentos = CInt(CStr(row("PosicionYExcentos")))
                                Case 87
                                    Me._iniLog.Sentido = CStr(row("Sentido"))
                                Case 88
                                    Me._iniLog.DesconexionDispositivos = CInt(CStr(row("DesconexionDispositivos")))
                                Case 89
                                    Me._iniLog.GuardarLogTarjeta = CByte(CStr(row("GuardarLogTarjeta")))
                                Case 90
                                    Me._iniLog.GuardarLogCobro = CByte(CStr(row("GuardarLogCobro")))
                                Case 91
                                    Me._iniLog.TomarFoto = CByte(CStr(row("TomarFoto")))
                            End Select
                        End If
                        ' The counter advances even for blank values, so a blank column does not
                        ' shift the later columns onto the wrong fields.
                        contador += 1S
                    Next
                Next
            End If
        Catch ex As Exception
            ' Any failure, including a missing named column or a bad conversion, is only reported.
            ' Fields already assigned stay as they are.
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a file line by line, decrypts each line through _encripta, and returns the decrypted
    ''' line at index _base. It returns an empty string when the file is missing or empty, or when
    ''' _base is out of range.
    ''' </summary>
    Private Function ObtenerFile() As String
        Dim retornar As String = ""
        Dim CadLea As String = ""
        _encripta.DesEncriptrar(CadLea)

        Try
            Dim archivo As String = "C:\Peaje_PELDARIA\Negocio\bin\Debug\lsc.soc"
            ' When the file does not exist, the function skips reading and returns the empty
            ' initial value.
            If File.Exists(archivo) Then

                Dim mStreamReader As New StreamReader(archivo)
                Dim listaFile As New ArrayList
                Do
                    ' ReadLine gives Nothing at end of file, which ends the loop. Every line,
                    ' including blank ones, is decrypted and stored, so line numbers match list
                    ' indexes.
                    CadLea = mStreamReader.ReadLine
                    If (Not (CadLea Is Nothing)) Then
                        retornar = _encripta.DesEncriptrar(CadLea)
                        listaFile.Add(retornar)

                    End If
                Loop While (Not (CadLea Is Nothing))

                mStreamReader.Close()

                ' This exception is caught below, and the function returns the still-empty
                ' retornar.
                If listaFile.Count <= 0 Then
                    Throw New Exception("Falla en configuración de BD")
                End If

                ' retornar is reset before indexing, so an out-of-range _base leaves it empty for
                ' the Catch to return. For example, with three lines and _base = 1, the second
                ' decrypted line is returned; with _base = 3, the result is "".
                retornar = ""
                retornar = CStr(listaFile.Item(_base))
            End If
            Return retornar
        Catch ex As Exception
            ' If decryption fails partway through reading, retornar still holds the last line that
            ' decrypted, and that value is returned.
            Return retornar
        End Try
    End Function

    ''' <summary>
    ''' Sets _iniLog.PagoNFC from the first "tag" element under the "Plazas" root of PagoNFC.xml in
    ''' the current directory. A missing file or a parse failure is reported through
    ''' MostrarExcepcion.
    ''' </summary>
    Private Sub CargarPagoNFC()
        Dim fileXML As String = Environment.CurrentDirectory & "\PagoNFC.xml"
        Try
            If (Not File.Exists(fileXML)) Then Throw New Exception("No existe el archivo: " & fileXML)
            Dim doc As New XmlDocument
            ' With no resolver, the loader does not fetch external resources that the document
            ' refers to.
            doc.XmlResolver = Nothing
            'Cargamos el archivo
            doc.Load(fileXML)
            Dim xmlLista As XmlNodeList = doc.SelectNodes("/Plazas/tag")
            Dim valor As String = String.Empty

            Dim contador As Int16 = 0
            For Each node As XmlNode In xmlLista
                ' The value is the inner text of each tag element's first child node. A tag
                ' element with no children gives Nothing here, and the resulting exception ends
                ' the loop in the Catch.
                valor = node.ChildNodes(0).InnerText

                If valor.Trim.Length > 0 Then
                    ' Only the first tag element counts. If its text is blank, PagoNFC keeps its
                    ' earlier value even when later tags hold text.
                    If contador = 0 Then
                        _iniLog.PagoNFC = valor
                    End If
                End If
                contador += 1S
            Next
        Catch ex As Exception
            MostrarExcepcion(ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Defines the six string columns that LlenarTablaTags fills by name and that the grid shows in
    ''' this order. It must run once before the first fill; adding the same column names again
    ''' throws.
    ''' </summary>
    Private Sub CrearTablaTags()
        Me._tablaTags.Columns.Add(New DataColumn("TagID", GetType(String)))
        Me._tablaTags.Columns.Add(New DataColumn("TipoTag", GetType(String)))
        Me._tablaTags.Columns.Add(New DataColumn("Estatus", GetType(String)))
        Me._tablaTags.Columns.Add(New DataColumn("Nombre", GetType(String)))
        Me._tablaTags.Columns.Add(New DataColumn("Descripcion", GetType(String)))
        Me._tablaTags.Columns.Add(New DataColumn("Clase", GetType(String)))
    End Sub

    ''' <summary>
    ''' Shows a single tag's details in dgvTag. It calls LimpiarTablaTags, adds one row, and binds
    ''' _tablaTags to the grid. The vehiculoID argument is stored in the "Clase" column.
    ''' </summary>
    Private Sub LlenarTablaTags(ByVal tipoTag As String, ByVal tagID As String, ByVal estatus As String, ByVal nombre As String, ByVal descripcion As String, ByVal vehiculoID As String)
        LimpiarTablaTags()
        Dim dr As DataRow = _tablaTags.NewRow
        dr("TagID") = tagID
        dr("TipoTag") = tipoTag
        dr("Estatus") = estatus
        dr("Nombre") = nombre
        dr("Descripcion") = descripcion
        dr("Clase") = vehiculoID
        _tablaTags.Rows.Add(dr)
        ' Binding again after each fill lets the grid generate its columns from _tablaTags. The
        ' width settings below rely on the order set in CrearTablaTags.
        dgvTag.DataSource = _tablaTags

        If dgvTag.Rows.Count > 0 Then

            ' Column 0 is TagID, given its least width so it is not shown but stays in the row
            ' data (a width below MinimumWidth throws under Mono).
            dgvTag.Columns(0).Width = dgvTag.Columns(0).MinimumWidth
            ' Widths by position: TipoTag 100, Estatus 70, Nombre 200, Descripcion 200, Clase 50.
            dgvTag.Columns(1).Width = 100
            dgvTag.Columns(2).Width = 70
            dgvTag.Columns(3).Width = 200
            dgvTag.Columns(4).Width = 200
            dgvTag.Columns(5).Width = 50

            With dgvTag
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                ' Alternating rows use a 10-point font and the other rows use 9 points.
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 9)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Adds one crossing record to the traffic-count grid. It calls LimpiarTablaAforo before adding
    ''' the row, and the grid columns come from _tablaAforo's own column definition.
    ''' </summary>
    Private Sub LlenarTablaAforo(ByVal fecha As String, ByVal clase As String, ByVal pagoID As String, ByVal tag As String, ByVal secuencial As String)

        ' MostrarAforo comes from the Plazas settings row. When it is 0, the table and grid are
        ' left untouched.
        If _iniLog.MostrarAforo = 0 Then
            Exit Sub
        End If

        LimpiarTablaAforo()

        Dim dr As DataRow = _tablaAforo.NewRow
        dr("Fecha") = fecha
        dr("Clase") = clase
        dr("PagoID") = pagoID
        dr("Secuencial") = secuencial
        dr("Tag") = tag
        _tablaAforo.Rows.Add(dr)
        ' The widths and sort below address grid columns by position. Column 0 is therefore
        ' whichever column _tablaAforo defines first.
        dgvAforo.DataSource = _tablaAforo

        If dgvAforo.Rows.Count > 0 Then

            dgvAforo.Columns(0).Width = 70
            dgvAforo.Columns(1).Width = 65
            dgvAforo.Columns(2).Width = 50
            dgvAforo.Columns(3).Width = 75
            dgvAforo.Columns(4).Width = 112
            ' Sorting column 0 descending and then selecting row 0 puts the highest-sorting value
            ' at the top and makes it the current row. Values are compared as the cell type; for
            ' strings, "9" sorts above "10".
            dgvAforo.Sort(dgvAforo.Columns(0), System.ComponentModel.ListSortDirection.Descending)
            dgvAforo.CurrentCell = dgvAforo.Rows(0).Cells(0)
            dgvAforo.Refresh()

            With dgvAforo
                .RowsDefaultCellStyle.BackColor = Color.White
                .AlternatingRowsDefaultCellStyle.BackColor = Color.SkyBlue
                .AlternatingRowsDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 9)
                .DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 9)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Records a barrier-open request in _tablaAperturaBarrea when AlmacenarPeticionBarera is
    ''' nonzero. Rows are only appended, never cleared here, and the table is not bound to any grid
    ''' in this method.
    ''' </summary>
    Private Sub LlenarTablaAperturaBarrera(ByVal secuencial As Integer, ByVal pagoID As String, ByVal fecha As String)

        If _iniLog.AlmacenarPeticionBarera = 0 Then
            Exit Sub
        End If

        Dim dr As DataRow = _tablaAperturaBarrea.NewRow
        dr("ID") = secuencial
        dr("PagoID") = pagoID
        dr("Fecha") = fecha
        ' Each new request starts with EstatusID 0. The secuencial argument becomes the row's ID.
        dr("EstatusID") = 0
        _tablaAperturaBarrea.Rows.Add(dr)
    End Sub
End Class
