Option Compare Text
Imports System.IO
Imports Excepciones = Negocio.Excepciones
Imports Negocio.Entidades
Imports Negocio
Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Atributos"
#End Region

#Region "Controles"
#End Region

#Region "Metodos"

    ''' <summary>
    ''' Loads lane settings and the latest shift into the session, opening a new shift if none is
    ''' found, and sets up the direction controls and companion program paths. Any failure logs an
    ''' alarm and ends the process.
    ''' </summary>
    Private Sub CargarDatosCarril()
        Try
            Me.lblFechaCierreTexto.Text = ""
            Me.lblFechaCierre.Text = ""
            Dim dt As New DataSet
            ' At most one active lane is read, so the loop body runs at most once. Each row field
            ' overwrites what the session held before.
            Dim sql As String = "Select top 1 * From Carril where Activo=1"
            dt = _conexionDatos.ObtenerFuenteDeDatos(sql)
            If Not EsFuenteDatosValido(dt) Then
                ' End stops the whole process here, so nothing after this point runs when there is
                ' no active lane.
                MostrarExcepcion("No existe ningun carril activo. " & _conexionDatos._respuestaTexto, 2)
                End
            Else
                For Each row As DataRow In dt.Tables(0).Rows
                    _sesion.CarrilID = CInt(row("CarrilID"))
                    _sesion.CarrilNacional = CStr(row("CarrilNacional"))
                    _sesion.Cuerpo = row("Cuerpo").ToString().Trim().TrimEnd().TrimStart()
                    ' With top 1, this reads the same Cuerpo value as the line above.
                    _sesion.CuerpoEmergente = dt.Tables(0).Rows(0).Item("Cuerpo").ToString().Trim.TrimEnd.TrimStart
                    'Almacena el nombre de la Plaza (Caseta)
                    _sesion.Caseta = CStr(row("Caseta"))
                    'Almacena el Identificador de la Plaza (Caseta)
                    _sesion.CasetaID = CInt(row("CasetaID"))
                    'Almacena el Identificador del Tramo
                    _sesion.TramoID = CInt(row("TramoID"))
                    'Almacena la descripción del tramo
                    _sesion.Tramo = CStr(row("Tramo"))

                    'Almacena las direcciones IP del carril
                    _sesion.IPServidor = CStr(row("IPServidor"))
                    _sesion.IPTelepeaje = CStr(row("IPTelepeaje"))
                    _sesion.IPFTP = CStr(row("IPFTP"))
                    'Almacena variables de configuración de la plaza 
                    _sesion.Operacion = CStr(row("Operacion"))
                    _sesion.OperacionID = CInt(row("OperacionID"))
                    _sesion.Aforo = CStr(row("Aforo"))
                    _sesion.Tolerancia = CInt(row("Tolerancia"))
                    _sesion.EsReversible = CBool(row("EsReversible"))
                    _sesion.IPReversible = CStr(row("IPReversible"))
                    _sesion.EsManual = CBool(row("EsManual"))
                    'Se asigna el valor del iva
                    _sesion.IVA = CDec(row("IVA"))
                    _sesion.TiempoEAP = CInt(row("TiempoEAP"))
                    'Establece si se requiere o no que se pase el vehiculo sobre el loop de vibra
                    _sesion.OmitirTolerancia = CBool(row("OmitirTolerancia"))
                    ' Only the fields wrapped in IsDBNull get defaults. A null in any other column
                    ' makes its conversion throw. The Catch then logs an alarm and ends the
                    ' program.
                    _sesion.MaximoDE = CInt(IIf(IsDBNull(row("MaximoDE")), 0, row("MaximoDE")))
                    _maximoDE = _sesion.MaximoDE

                    _sesion.OpcionesCorte = CBool(row("OpcionesCorte"))
                    _sesion.ValidaLogin = CBool(row("ValidaLogin"))
                    'Activo/desactiva el botón de usuario que muestra el form de configuración
                    _sesion.MostrarConfiguracion = CBool(row("MostrarConfiguracion"))
                    'Habilita el botón de corte de caja en el sistema
                    _sesion.ForzarCorte = CBool(row("ForzarCorte"))
                    'Habilita o desactiva la impresion de la tira de auditoría
                    _sesion.ImprimirTira = CBool(row("ImprimirTira"))
                    'Habilita o desactiva que las tiras de auditoria se generen en formato encriptado
                    _sesion.EncriptarTira = CBool(row("EncriptarTira"))
                    'Habilita o desactiva que las tiras de auditoria se generen en formato PDF
                    _sesion.PDFTira = CBool(row("PDFTira"))
                    'Establece la ruta de ubicacion del ftp donde se encuentra la cuneta Ini, a su vez tambien 
                    'almacena la ruta de ubicación que se utilizara para almacenar los enviados a la cuneta del caso 
                    'el comentado de arriba.
                    _sesion.IPFTPLocal = CStr(row("IPFTPLocal"))
                    'Activa/desactiva que se tenga que solicitar autorizacion minimo de admin o superv para sacar
                    'o ingresar dinero del cajon de dolares
                    _sesion.SolicitarAutorizacion = CBool(row("SolicitarAutorizacion"))
                    'Establece que el carril es automatico, es decir no se trata de un colector, un carril 
                    'automatizado que no necesita que haya uin cajero
                    _sesion.SolicitarFondoInicial = CBool(row("SolicitarFondoInicial"))
                    'Establece que el sistema de solicitara al cajero o usuario de captura de datos del vehiculo
                    _sesion.SolicitarPlacas = CBool(row("SolicitarPlacas"))
                    'Establece que el sistema debe mostrar los tramos, actualmente se obliga a que siempre los
                    'muestre, esto se hace en base a una bandera en la cantidad de tramos a mostrar
                    _sesion.MostrarTramos = CBool(row("MostrarTramos"))
                    'Establece que el sistema siempre aplique la misma tarifa de cobro independiente del tramo
                    _sesion.MismaTarifaTramos = CBool(row("MismaTarifaTramos"))
                    'Establece que el sistema a fectiva el cobro del excedente del eje por cada módulo
                    _sesion.CobrarEEL = CBool(row("CobrarEEL"))
                    'cuando se abre el sistema limpia el folio de la apertura del carril de la variable de sesion
                    'para que se tome el folio mas reciente de la Base de datos
                    _sesion.FolioApertura = ""
                    'Almacena el identificador del puerto de la memoria USB, es variable
                    _sesion.UnidadUSB = CStr(row("UnidadUSB"))
                    'Almacena la fecha string de la última actualización de mantenimiento
                    _sesion.FechaMantenimiento = CDate(row("FechaMantenimiento"))
                    _sesion.SentidoID = CInt(row("SentidoID"))
                    'Últimos campos
                    _sesion.SaldoNFC = CDec(row("SaldoNFC"))
                    _sesion.LogTelepeaje = CBool(row("LogTelepeaje"))
                    _sesion.ToleranciaTelepeaje = CShort(row("ToleranciaTelepeaje"))
                    'nuevos
                    _sesion.Plaza = CStr(IIf(IsDBNull(row("Plaza")), "", row("Plaza")))
                    _sesion.GenerarTXT = CBool(IIf(IsDBNull(row("GenerarTXT")), False, row("GenerarTXT")))
                    _sesion.TipoTXT = CStr(IIf(IsDBNull(row("TipoTXT")), "", row("TipoTXT")))
                    _sesion.CasetaIDAlterna = ""
                    _sesion.CarrilIDAlterno = 0
                    _sesion.Aforo = CStr(row("Aforo"))
                    ' A POS lane hears its post-booth classifier, where it has one, through TmrPOS_Tick.
                    tmrPisoPos.Enabled = (_sesion.Aforo = "POS" And _validacion.Activo("PISOEAP", _dataSetDispositivos))
                    _sesion.MostrarDisplay = CBool(row("MostrarDisplay"))
                    _sesion.MostrarMarcacion = CBool(row("MostrarMarcacion"))
                    _sesion.Mini = CBool(IIf(IsDBNull(row("Mini")), False, row("Mini")))
                    _sesion.AccionRemota = CBool(row("AccionRemoto"))
                    _sesion.ValorIVA = CDec(IIf(IsDBNull(row("ValorIVA")), 0, row("ValorIVA")))
                    _sesion.AlarmaVideo = CBool(IIf(IsDBNull(row("AlarmaVideo")), False, row("AlarmaVideo")))
                    _sesion.ID = CStr(IIf(IsDBNull(row("ID")), "", row("ID")))
                    _sesion.ManualTPV = CBool(IIf(IsDBNull(row("ManualTPV")), False, row("ManualTPV")))
                    ' A null AutopistaID defaults to 1, not 0 like the other numeric defaults.
                    _sesion.AutopistaID = CInt(IIf(IsDBNull(row("AutopistaID")), 1, row("AutopistaID")))
                    _sesion.TLPTiempoLectura = CByte(IIf(IsDBNull(row("TLPTiempoLectura")), 0, row("TLPTiempoLectura")))
                    _sesion.TLPCobroAutomatico = CByte(IIf(IsDBNull(row("TLPCobroAutomatico")), 0, row("TLPCobroAutomatico")))
                    _sesion.TLPCorteAutomatico = CByte(IIf(IsDBNull(row("TLPCorteAutomatico")), 0, row("TLPCorteAutomatico")))
                    _sesion.TLPDE = CInt(IIf(IsDBNull(row("TLPDE")), 0, row("TLPDE")))
                    ' A null TipoDeteccion is stored as the text "0", not as an empty string.
                    _sesion.TipoDeteccion = CStr(IIf(IsDBNull(row("TipoDeteccion")), 0, row("TipoDeteccion")))
                    _sesion.SaldoMinimo = CDec(IIf(IsDBNull(row("SaldoMinimo")), 0, row("SaldoMinimo")))
                    _sesion.URL = CStr(IIf(IsDBNull(row("URL")), "", row("URL")))
                    _sesion.TLPCruce = CShort(IIf(IsDBNull(row("TLPCruce")), 0, row("TLPCruce")))
                    _sesion.TecladoNumerico = CByte(IIf(IsDBNull(row("TecladoNumerico")), 0, row("TecladoNumerico")))
                    ' IIf evaluates both branches, so ToString runs even on DBNull.
                    ' DBNull.ToString gives "", so no exception is raised.
                    _sesion.FTPLocalBoleto = CStr(IIf(IsDBNull(row("FTPLocalBoleto")), "", row("FTPLocalBoleto").ToString().Trim))
                    _sesion.FTPRemotoBoleto = CStr(IIf(IsDBNull(row("FTPRemotoBoleto")), "", row("FTPRemotoBoleto").ToString().Trim))
                Next
            End If
            'valida de cada uno de los dispositivos necesarios para su funcionamiento
            ValidarDispositivos()
            'Crea el directorio donde se almacenara el log de eventos
            CrearDirectorio(_sesion.IPFTPLocal)
            'inicializacion de las variables del hilo para enviar el estado de los sensores
            Hilos.UltFecHoraCobro = Now
            Hilos.UltFecHrEAPTitulada = Now
            _eap.CodEAP = ""
            _eap.tpo_veh_eap = ""
            dt.Clear()
            dt = Nothing
            'Carga los valores en una matriz que almacena los valores del catalogo turno
            CargaTurnos()
            'La bandera para verificar que se entra por la primer ocacion se inicializa en falso
            _sesion.TurnoPrimeravez = False
            ' The shift with the highest DetalleTurnoID is taken as the current one. The inner
            ' join drops it if its UsuarioID has no Usuario row.
            sql = "select *,* From DetalleTurno Inner join Usuario ON  Usuario.UsuarioID=DetalleTurno.UsuarioID where DetalleTurnoID=(Select Max(iSNull(DetalleTurnoID,0)) from DetalleTurno)"
            dt = New DataSet
            dt = _conexionDatos.ObtenerFuenteDeDatos(sql)
            _datosAviso.Espera = 1
            _datosAviso.TxtBoton = "Aceptar"
            _datosAviso.ColorF = System.Drawing.SystemColors.GradientActiveCaption
            _datosAviso.Mensaje = "Favor de abrir nuevo turno."
            'valida la fuente de datos
            If Not EsFuenteDatosValido(dt) Then
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()
                'Activa este indicador para realizar la insercion del turno en caso de no existir ninguno registro abierto
                _sesion.TurnoPrimeravez = True
                'Ejecuta el metodo para abrir el turno y validar la attendance list
                IniciarCorte("", False)
                'aqui nuevamente carga infomació que ejecuta el metodo "inicio de corte"
                sql = "select *,* From DetalleTurno Inner join Usuario ON  Usuario.UsuarioID=DetalleTurno.UsuarioID where DetalleTurnoID=(Select Max(iSNull(DetalleTurnoID,0)) from DetalleTurno)"
                dt = New DataSet
                dt = _conexionDatos.ObtenerFuenteDeDatos(sql)
            End If
            ' The lookup is repeated after IniciarCorte, but it can still return no rows. In that
            ' case no shift fields are loaded and the labels keep their cleared text.
            If dt.Tables(0).Rows.Count > 0 Then
                _sesion.TurnoID = CShort(dt.Tables(0).Rows(0).Item("TurnoID"))
                _sesion.FechaOperacion = CDate(dt.Tables(0).Rows(0).Item("FechaOperacion"))
                _sesion.FechaTurno = CDate(dt.Tables(0).Rows(0).Item("FechaTurno"))
                _sesion.HoraInicio = CStr(dt.Tables(0).Rows(0).Item("HoraInicio"))
                _sesion.UsuarioID = dt.Tables(0).Rows(0).Item("UsuarioID").ToString.Trim.TrimEnd.TrimStart
                _sesion.UsuarioID = _sesion.UsuarioID.Trim.TrimEnd.TrimStart
                _sesion.UsuarioPWS = CStr(dt.Tables(0).Rows(0).Item("Password"))
                _sesion.UsuarioPWS = _sesion.UsuarioPWS.Trim.TrimEnd.TrimStart
                _sesion.EstatusCarril = CStr(dt.Tables(0).Rows(0).Item("EstatusCarril"))
                _sesion.Cerrado = CBool(dt.Tables(0).Rows(0).Item("Cerrado"))
                _sesion.UsuarioTipoID = dt.Tables(0).Rows(0).Item("UsuarioTipoID").ToString
                If _sesion.Cerrado Then
                    lblFechaCierreTexto.Text = "Cerrado el día :"
                    ' HoraFin is read as six characters HHmmss and Mid is 1-based, so "143005"
                    ' shows as 14:30:05. A shorter value gives a shorter or empty time part, not
                    ' an error.
                    lblFechaCierre.Text = dt.Tables(0).Rows(0).Item("FechaFin") & " " & Mid(dt.Tables(0).Rows(0).Item("HoraFin"), 1, 2) & ":" & Mid(dt.Tables(0).Rows(0).Item("HoraFin"), 3, 2) & ":" & Mid(dt.Tables(0).Rows(0).Item("HoraFin"), 5, 2)
                End If
                ' TurnoAbierto is always the opposite of Cerrado.
                _sesion.TurnoAbierto = CBool(IIf(_sesion.Cerrado, False, True))
                _sesion.UsuarioNombre = dt.Tables(0).Rows(0).Item("Nombre") + Space(1) + dt.Tables(0).Rows(0).Item("ApellidoPaterno")
                'asigna apertura remota del carril
                _sesion.ValidarVehiculo = _validarVehiculoResidente
                Dim datosTurno As New InfoTurno
                ' FecHoraFinal works from MatrizTurno, which CargaTurnos fills earlier in this
                ' method. CargaTurnos must stay ahead of this block, or the end time is computed
                ' from an empty matrix.
                datosTurno.Turnos = Me.MatrizTurno
                'obtiene la fecha y hora de fin del turno
                _sesion.FecHrDebeCerrar = datosTurno.FecHoraFinal(_sesion.FechaTurno, _sesion.TurnoID)
                ' HoraInicio uses the same HHmmss layout as HoraFin, so "070000" shows as 07:00:00
                ' after the date.
                Me.LblFecHrIni.Text = _sesion.FechaOperacion.ToShortDateString & " " & Mid(_sesion.HoraInicio, 1, 2) & ":" & Mid(_sesion.HoraInicio, 3, 2) & ":" & Mid(_sesion.HoraInicio, 5, 2)
                ObtenerModoOperacion()
                ObtenerModoOperacionDetalle()
            End If
            dt.Clear()
            dt = Nothing
            SumaFolio()
            'Cuando da inicio el carril se le un folio más para evitar duplicidad con los eap enssi
            Hilos.UltSeqEAP = CInt(IIf(_folio.secuencial = 0, 0, _folio.secuencial - 1))
            ' The direction button and label are shown only when IPReversible is set. In that case
            ' EsReversible chooses the starting direction.
            If Not String.IsNullOrEmpty(_sesion.IPReversible.Trim()) Then
                If _sesion.EsReversible Then
                    _sesion.EstoyReversible = True
                    Me.BtnReversible.Text = "Cambiar a Normal"
                    Me.BtnReversible.BackColor = Color.FromArgb(236, 0, 68)
                    Me.lblModoOperacion.Text = "Sentido Reversible"
                Else
                    _sesion.EstoyReversible = False
                    Me.BtnReversible.Text = "Cambiar a Reversible"
                    Me.lblModoOperacion.Text = "Sentido Normal"
                    Me.BtnReversible.BackColor = Color.FromArgb(0, 192, 0)
                End If
            Else
                Me.BtnReversible.Visible = False
                Me.lblModoOperacion.Visible = False
            End If
            Me.lblTipoOperacion.Text = _sesion.Operacion
            'Obtener la ruta del aplicativo
            Dim pathRuta As String = ""
            Dim parteRuta() As String = Split(Environment.CurrentDirectory, "\", , CompareMethod.Text)
            If Not parteRuta.Length > 0 Then
                MostrarExcepcion("Carga datos Carril. Ruta inaccesible", 2)
                Return
            End If
            ' The path is rebuilt from the start up to and including the first folder named
            ' Peaje_PELDARIA. Option Compare Text makes that match case-insensitive. For example,
            ' "C:\src\Peaje_PELDARIA\Peaje\bin\Debug" gives "C:\src\Peaje_PELDARIA". With no such
            ' folder, the whole current directory is kept.
            For i As Int16 = 0 To UBound(parteRuta, 1)
                'replica desde SolutionDir(PELDARIA)
                If pathRuta = "" Then
                    pathRuta = parteRuta(i)
                Else
                    pathRuta = pathRuta & "\" & parteRuta(i)
                End If
                If parteRuta(i) = "Peaje_PELDARIA" Then
                    Exit For
                End If
            Next
            ' Each companion program path is left as "" unless the file exists. An empty string
            ' therefore means the program is absent.
            Dim rutaAfore As String = pathRuta & "\Administracion\bin\Debug\Administracion.exe"
            _sesion.RutaAdministracion = ""
            If System.IO.File.Exists(rutaAfore) Then
                _sesion.RutaAdministracion = rutaAfore
            End If
            Dim rutaCarril As String = pathRuta & "\Peaje\bin\Debug\Peaje.exe"
            _sesion.RutaCarril = ""
            If System.IO.File.Exists(rutaCarril) Then
                _sesion.RutaCarril = rutaCarril
            End If
            Dim rutaReplicador As String = pathRuta & "\Transacciones\bin\Debug\Transacciones.exe"
            _sesion.RutaReplicador = ""
            If System.IO.File.Exists(rutaReplicador) Then
                _sesion.RutaReplicador = rutaReplicador
            End If
            Dim rutaReplicadorLog As String = pathRuta & "\TransaccionesLog\bin\Debug\TransaccionesLog.exe"
            _sesion.RutaReplicadorLog = ""
            If System.IO.File.Exists(rutaReplicadorLog) Then
                _sesion.RutaReplicadorLog = rutaReplicadorLog
            End If
            Dim rutaReplicadorResidente As String = pathRuta & "\TransaccionesResidente\bin\Debug\TransaccionesResidente.exe"
            _sesion.RutaReplicadorResidente = ""
            If System.IO.File.Exists(rutaReplicadorResidente) Then
                _sesion.RutaReplicadorResidente = rutaReplicadorResidente
            End If
            'valida la carpeta del Ftp Local
            If Not String.IsNullOrEmpty(_sesion.FTPLocalBoleto) And Not Directory.Exists(_sesion.FTPLocalBoleto) Then
                CrearDirectorio(_sesion.FTPLocalBoleto)
            End If
            'valida la carpeta de enviado
            If Not String.IsNullOrEmpty(_sesion.FTPLocalBoleto) And Not Directory.Exists(IO.Path.Combine(_sesion.FTPLocalBoleto, "Enviados")) Then
                CrearDirectorio(IO.Path.Combine(_sesion.FTPLocalBoleto, "Enviados"))
            End If
        Catch ex As Exception
            ' The session and alarm log get the same text that is shown on screen.
            MostrarExcepcion("Falla Carga datos Carril.Causa" & ex.Message, 2)
            _sesion.descripcion = "Falla Carga datos Carril.Causa" & ex.Message
            _conexionDatos.GuardarDetalleAlarmas(CInt(_sesion.UsuarioID), _sesion.Cuerpo, _sesion.CarrilID, CInt(_sesion.CarrilNacional),
                                                     1, _sesion.CasetaID, _sesion.descripcion, _sesion.TurnoID)
            End
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when a Tickets row for this plaza and payment type has SolicitarDatos=1. A
    ''' failed query or any exception returns False.
    ''' </summary>
    Public Function SolicitarDatos(ByVal pagoID As String) As Boolean
        Try
            ' Single quotes in pagoID are doubled so the value stays inside its SQL literal.
            Dim sql As String = "Select Top 1 * from Tickets Where SolicitarDatos=1 AND CasetaID=" & _sesion.CasetaID & " AND TipoPagoID='" & Replace(pagoID, "'", "''") & "';"
            Dim dt As New DataSet
            dt = _conexionDatos.ObtenerFuenteDeDatos(sql)
            If _conexionDatos.EsFuenteDatosValido(dt) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub ObtenerModoOperacionDetalle()

        Try
            ' The catalog in the session is replaced only by a valid result. Otherwise the
            ' previous one is kept.
            Dim consultaSql As String = "Select Consecutivo,TipoPagoID,OperacionID,Activo From ModoOperacionDetalle where CasetaID=" & _sesion.CasetaID & " order by TipoPagoID,OperacionID"
            Dim dt As DataSet
            dt = _conexionDatos.ObtenerFuenteDeDatos(consultaSql)
            If EsFuenteDatosValido(dt) Then
                _sesion.CatalogoModoOperacionDetalle = dt
            End If
            dt = Nothing
        Catch ex As Exception
            MostrarExcepcion("Falla al cargar catalogo de ModoOperacion. Causa:" & ex.Message, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Método para obtener el modo de operacion activo
    ''' </summary>
    Private Sub ObtenerModoOperacion()

        Try
            ' Null Operacion, Impresiones and Sleep come back as 'NA', 0 and 0, so callers never
            ' see DBNull in these columns.
            Dim consultaSql As String = "select OperacionID,IsNull(Operacion,'NA') as Operacion,IsNull(Impresiones,0) as Impresiones,Isnull(Sleep,0) as Sleep From ModoOperacion where EsActivo=1 order by Operacion asc"
            Dim dt As DataSet
            dt = _conexionDatos.ObtenerFuenteDeDatos(consultaSql)
            ' On an empty or invalid result the previous catalog stays in the session.
            If EsFuenteDatosValido(dt) Then
                _sesion.CatalogoModoOperacion = dt
            End If
        Catch ex As Exception
            MostrarExcepcion("Falla al cargar catalogo de ModoOperacion. Causa:" & ex.Message, 2)
        End Try
    End Sub

    Private Sub ContabilizarCobros()
        ' The label is updated only for POS counting or when simulaPOS is 1. Otherwise it keeps
        ' its last value. With Option Compare Text, "pos" also matches.
        If _sesion.Aforo = "POS" Or _iniLog.simulaPOS = 1 Then
            _consulta = "select * From AforoTemporal where pagado=1"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not EsFuenteDatosValido(_dataSet) Then
                ' An empty or invalid result shows 0 pending crossings.
                lblEventosPorEnviar.Text = CStr(0)
            Else
                lblEventosPorEnviar.Text = CStr(_dataSet.Tables(0).Rows.Count)
            End If
            _consulta = ""
            _dataSet.Clear()
            _dataSet = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Método que obtiene el nombre completo del cajero
    ''' </summary>
    ''' <param name="usuarioID">Identificador del usuario</param>
    ''' <returns>Cadena con el nombre del cajero</returns>
    ''' <remarks></remarks>
    Public Function ObtenerCajero(ByVal usuarioID As String) As String
        ' Every path returns a string, whether a name, a not-found message or the exception text.
        ' Callers cannot tell a name from an error by type.
        Dim _nombre As String = ""
        Try
            ' Only numeric text is put into the SQL, because the value is concatenated without
            ' quotes.
            If Not IsNumeric(usuarioID) Then
                _nombre = "Caracter invalido."
                Return _nombre
            End If
            _consulta = "Select * From Usuario where UsuarioID=" & usuarioID
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not EsFuenteDatosValido(_dataSet) Then
                _nombre = "usuario no encontrado " & usuarioID
            Else
                _nombre = _dataSet.Tables(0).Rows(0).Item("Nombre") + Space(1) + _
                          _dataSet.Tables(0).Rows(0).Item("ApellidoPaterno")
            End If
            Return _nombre
        Catch ex As Exception
            MostrarExcepcion("Falla al cargar catalogo de ModoOperacion. Causa:" & ex.Message, 2)
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Envía mensaje al panel marquesina, puede ser por puerto serial ó socket tcpip
    ''' </summary>
    ''' <param name="peSalida">Mensaje a enviar</param>
    ''' <remarks></remarks>
    Public Sub MarquesinaOperacion(ByVal peSalida As String)
        ' Nothing is sent while the sign is inactive.
        If Not Hilos.MarquesinaActiva Then
            Return
        End If
        ' Option Compare Text makes this brand test case-insensitive. A brand other than the two
        ' handled here sends nothing.
        If Hilos.MarcaMarquesina = "Madise" Then
            'envío serial actual
            WSockMarquesina.EnviarDatos(peSalida)
        End If
        'envío tcpip
        If Hilos.MarcaMarquesina = "Madise_UDP" Then
            ' A new UDP client is created for each message and closed right after. Connect only
            ' fixes the target address, with no handshake.
            Dim dgramSocket As New System.Net.Sockets.UdpClient
            Try
                dgramSocket.Connect(IPMarquesina, PtoMarquesina)
                ' ASCII encoding turns any non-ASCII character, such as accented letters, into "?".
                Dim Data = System.Text.Encoding.ASCII.GetBytes(peSalida)
                dgramSocket.Send(Data, Data.Length)
            Finally
                dgramSocket.Close()
            End Try
        End If
    End Sub

#End Region
End Class
