Namespace Entidades

    ''' <summary>
    ''' The lane's working state: the lane and plaza (a Carril row), the open shift and its
    ''' toll collector and shift supervisor, the operation mode and the flags the screens share.
    ''' One instance is created with the lane screen and handed to the forms it opens.
    ''' </summary>
    Public Class Sesion

#Region "Carril"
        Public Property CarrilID As Integer
        Public Property CarrilIDAlterno As Integer
        Public Property CarrilNacional As String
        Public Property Cuerpo As String
        Public Property CuerpoEmergente As String
        Public Property CasetaID As Integer
        Public Property CasetaIDAlterna As String
        Public Property Caseta As String
        Public Property CRAbreviado As String
        Public Property CRInicial As String
        Public Property Plaza As String
        Public Property AutopistaID As Integer
        Public Property TramoID As Integer
        Public Property Tramo As String
        Public Property TramoIDOrigen As Integer
        Public Property TramoOrigen As String
        Public Property ID As String
        ''' <summary>
        ''' Where vehicles are classified: "PRE" (before the booth) or "POS" (after it).
        ''' </summary>
        Public Property Aforo As String
        Public Property TipoDeteccion As String
        ''' <summary>
        ''' Lane direction (Carril.SentidoID), see <see cref="SentidoEnum"/>.
        ''' </summary>
        Public Property SentidoID As Integer
        Public Property IPServidor As String
        Public Property IPTelepeaje As String
        Public Property IPReversible As String
        Public Property IPFTP As String
        Public Property IPFTPLocal As String
        Public Property FTPLocalBoleto As String
        Public Property FTPRemotoBoleto As String
        Public Property URL As String
        Public Property UnidadUSB As String
        Public Property RutaAdministracion As String
        Public Property RutaCarril As String
        Public Property RutaReplicador As String
        Public Property RutaReplicadorLog As String
        Public Property RutaReplicadorResidente As String
        Public Property EsReversible As Boolean
        Public Property EstoyReversible As Boolean
        Public Property EsManual As Boolean
        Public Property EsPeajeCerrado As Integer
        Public Property IVA As Decimal
        Public Property ValorIVA As Decimal
        Public Property TiempoEAP As Integer
        ''' <summary>
        ''' Seconds the EAP caption waits before it is shown.
        ''' </summary>
        Public Property RetardoEAP As Short
        Public Property Tolerancia As Integer
        Public Property OmitirTolerancia As Boolean
        Public Property MaximoDE As Integer
        Public Property OpcionesCorte As Boolean
        Public Property ValidaLogin As Boolean
        Public Property MostrarConfiguracion As Boolean
        Public Property ForzarCorte As Boolean
        Public Property ImprimirTira As Boolean
        Public Property EncriptarTira As Boolean
        Public Property PDFTira As Boolean
        Public Property SolicitarAutorizacion As Boolean
        Public Property SolicitarFondoInicial As Boolean
        Public Property SolicitarPlacas As Boolean
        Public Property MostrarTramos As Boolean
        Public Property MostrarOrigen As Boolean
        Public Property MostrarFolio As Boolean
        Public Property MostrarDisplay As Boolean
        Public Property MostrarMarcacion As Boolean
        Public Property MismaTarifaTramos As Boolean
        Public Property CobrarEEL As Boolean
        Public Property FechaMantenimiento As Date
        Public Property SaldoNFC As Decimal
        Public Property SaldoMinimo As Decimal
        Public Property LogTelepeaje As Boolean
        Public Property ToleranciaTelepeaje As Integer
        Public Property GenerarTXT As Boolean
        Public Property TipoTXT As String
        Public Property Mini As Boolean
        Public Property AccionRemota As Boolean
        Public Property AlarmaVideo As Boolean
        Public Property ManualTPV As Boolean
        Public Property TLPTiempoLectura As Integer
        Public Property TLPCobroAutomatico As Integer
        Public Property TLPCorteAutomatico As Integer
        Public Property TLPDE As Integer
        Public Property TLPCruce As Integer
        Public Property TecladoNumerico As Integer
        Public Property TelepeajePRE As Integer
        Public Property TomarFoto As Boolean
        Public Property ValidarVehiculo As Boolean
        Public Property MarcaImpresora As String
        Public Property CatalogoModoOperacion As DataSet
        Public Property CatalogoModoOperacionDetalle As DataSet
#End Region

#Region "Operacion"
        ''' <summary>
        ''' Operation mode name (ModoOperacion.Operacion): MODAL, MULTIMODAL, EXCLUSIVO, EMERGENTE,
        ''' ANTICIPADO.
        ''' </summary>
        Public Property Operacion As String
        ''' <summary>
        ''' Operation mode (ModoOperacion.OperacionID), see <see cref="OperacionEnum"/>.
        ''' </summary>
        Public Property OperacionID As Integer
        Public Property OpercionAnterior As String
        Public Property OpercionIDAnterior As String
        ''' <summary>
        ''' Classification mode chosen on the keypad: "Manual" or "Automatico".
        ''' </summary>
        Public Property ModoOperacion As String
        Public Property OperacionTemp As String
        Public Property OperadorPor As String
        Public Property cod_veh As String
        ''' <summary>
        ''' Last lane action (Accion.TipoAccionID).
        ''' </summary>
        Public Property TipoAccionID As Integer

        ''' <summary>
        ''' True while the lane is in maintenance mode, which the lane marks with action 28.
        ''' </summary>
        Public ReadOnly Property EnMantenimiento As Boolean
            Get
                Return TipoAccionID = 28
            End Get
        End Property

        Public Property bloqueado As Boolean
        Public Property MarquesinaOn As Boolean
        Public Property ConsolaActivado As Boolean
        Public Property ActualizarTarifas As Boolean
        Public Property CamaraActiva As String
        Public Property TomoFoto As Boolean
        Public Property Msj As String
        Public Property descripcion As String
        Public Property dataSetComisionBancaria As DataSet
        ''' <summary>
        ''' Cancelled events of the shift, for the shift report.
        ''' </summary>
        Public Property dsCancelados As DataSet
        ''' <summary>
        ''' The pending server request; an empty one (none pending) until the lane loads one.
        ''' </summary>
        Public Property solicitud As New Solicitud
        ''' <summary>
        ''' The sanction being recorded for the current tag holder; the forms fill it in place.
        ''' </summary>
        Public Property Sancion As New Sancion
#End Region

#Region "Turno"
        Public Property TurnoID As Integer
        Public Property TurnoAbierto As Boolean
        Public Property TurnoPrimeravez As Boolean
        Public Property Cerrado As Boolean
        Public Property EstatusCarril As String
        Public Property FechaOperacion As Date
        Public Property FechaTurno As Date
        Public Property fecha_operStr As String
        Public Property HoraInicio As String
        Public Property FechaFin As Date
        Public Property HoraFin As String
        Public Property FecHrDebeCerrar As Date
        Public Property FolioApertura As String
        Public Property FolioCierre As String
        Public Property TipoReporte As String
        Public Property ForzarRetiro As Boolean
        Public Property CancelarCorte As Boolean
        Public Property ImporteAuditoriaFondo As Decimal
        Public Property AuditorPrimeraVez As Boolean
        Public Property EsAuditor As Boolean
        Public Property TipoPerfil As Integer
#End Region

#Region "Usuarios"
        Public Property UsuarioID As String
        Public Property UsuarioNombre As String
        Public Property UsuarioPWS As String
        Public Property UsuarioTipoID As String
        Public Property UsuarioIDAnterior As String
        Public Property UsuarioNombreAnterior As String
        Public Property JefeTurno As String
        Public Property JefeTurnoID As String
        Public Property JefeTurnoPWS As String
#End Region

    End Class

End Namespace
