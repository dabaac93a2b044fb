' Holds the shared state of the lane form: switches, counters, text buffers, queues, DataTables,
' serial ports and socket and UDP clients that the other parts of this partial class read and
' write. Each field is created or set when the form is constructed. VB runs field initializers in
' declaration order before the rest of the constructor body, so InitializeComponent in New runs
' only after every object here exists. Dispose releases the designer components and then hands off
' to the base form. Most switches start off (False or 0), most text buffers start empty, and the
' status strings start as "OK" or "NOTOK".
Imports Negocio
Imports System.ComponentModel
Imports System.Threading
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.DateTime
Imports System.Net.Sockets.SocketInformation
Imports Negocio.Validaciones
Imports Negocio.Entidades
Imports Negocio.LogTitulacion
Imports System.Data.Sql
Imports Negocio.Operacion_Cls
Imports Negocio.Transito_Cls
Imports Negocio.LogTxt
Imports Negocio.GlobalVariables
Imports Negocio.Formatos
Imports Negocio.Excepciones
Imports Negocio.Entidades.Tarjeta_CLS
Imports System.Timers
Imports Ensamblado
Imports Negocio.ConectaMySQL
Imports Negocio.ManejoBase

Imports Negocio.TiempoHMS
Imports Negocio.PagoAutomaticoCls
Imports Negocio.TelepeajeCls
Imports AForge.Video.DirectShow
Imports AForge.Video
Imports System.Threading.Thread
Imports AxWEBWATCH2Lib
Imports EnsambladoTag
Imports System.Drawing.Printing
Imports Negocio.DLLEstacion

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    ''' <summary>
    ''' A loading form is built once with this form and reused, so there is one instance for the
    ''' lifetime of the lane form.
    ''' </summary>
    Dim _frmLoading As New frmLoading

    ''' <summary>
    ''' ArrayList stores plain Object items, so code that reads entries back must cast them to the
    ''' type it expects.
    ''' </summary>
    Public _listaAuditoria As New ArrayList
    ''' <summary>
    ''' These Byte fields act as on/off switches and all start at 0.
    ''' </summary>
    Dim _iniciarAuditor As Byte = 0
    Dim _actualizarTarifa As Byte = 0
    Dim _esPeajeCerrado As Byte = 0
    Dim _tomarFoto As Byte = 0
    Dim _guardarLogTLP As Byte = 0
    Dim _mostrarFolio As Byte = 0

    Dim _guardarLogPiso As Byte = 0

    Public _fondo As Boolean = False
    Public _contador As Integer = 0


    ''' <summary>
    ''' Only binds EsLoginValido to a ThreadStart delegate. No thread exists until a Thread is built
    ''' from this delegate and started, and that thread would then run EsLoginValido.
    ''' </summary>
    Dim _pinpadHiloInicia As New ThreadStart(AddressOf EsLoginValido)
    Dim _logTarjeta As New Negocio.LogTxt
    Dim _logCobro As New LogTxt

    ''' <summary>
    ''' The string literal becomes a DateTime through implicit conversion, which compiles only with
    ''' Option Strict off.
    ''' </summary>
    Dim fechaCRI As DateTime = "2000-01-01 00:00:00"
    ''' <summary>
    ''' Depends on fechaCRI above being set first, which declaration order guarantees. Formatting
    ''' gives "20000101000000", and the implicit conversion turns it into the Long 20000101000000,
    ''' well inside Long range. Moving this line above fechaCRI would format an unset date instead.
    ''' </summary>
    Dim _cruceIniciadoCRI As Long = fechaCRI.ToString("yyyyMMddHHmmss") 'variable numerica que contiene la fecha en formato numerico
    Public _abierto As Boolean = False

    Private _pagandoTemporal As Boolean = False 'Hilo Cobro TLP
    Private _conteoCobroTLP As Integer = 0 'Hilo Cobro TLP
    Private _conteoCobroRHZ As Integer = 0 'Hilo Cobro Reverso High Way Zone
    Private _tarifaIAV As Decimal = 0 'Tarifa de la clase
    Public _espararCruce As Boolean = False 'Controla si hay esperar cruce cuando se esta en modo preapertura
    Private _esCierreNormal As Boolean = False 'Tipo de cierre de carril
    Private _tpvConectado As String = "" 'Almacena Mensaje que viene del puerto
    Dim _cerrandoCarril As Boolean = False 'Controlar el mensaje de cierre de carril
    Dim _sinSaldo As Boolean = False 'Controla el mensaje cuando no hay saldo suficiente.
    Public _activarCorteManual As Boolean = False 'Boleana para activar corte manual
    Public _tecla As String = String.Empty
    Public _esTecladoManual As Boolean = False 'Controla la entrada de las teclas cuando inicie a buscar la placa
    Public _esMarcacionManual As Boolean = False 'Boleana para iniciar cruces manuales
    Private _conteoManual As Integer = 0 'Permite ejecutar la linea de código de cobro manual una sola vez.
    Private _deteccionAutomatico As Boolean = False

    Public _reclasificando As Boolean = False
    Private _combinacionTecla As String = String.Empty 'Almacena combinación de teclas para cierre de carril
    Private _pagando As Boolean = False
    Private _consultaTag As Boolean = False
    Private _insercionExitosa As Boolean = False

    Private _textoTitulacion As String = ""
    Private _sinConexionImpresora As Boolean = True 'Controla que si o no hay conexión con la impresora

    Private _claseCobrada As String = "" 'Almacena la clase que se esta cobrando.
    Private _descripcionSentido As String = ""
    Private _cadenaMySQL As String = "" 'Almacena la cadena de conexión base de datos MYSQL

    Dim _cadenaAccessLocal As String = "" 'Almacena la cadena de conexion con el archivo del sentido
    Dim _cadenaAccessRemoto As String = "" 'Almacena la cadena de conexion con el archivo del sentido
#End Region


    ''' <summary>
    ''' Each form instance gets its own business-layer helpers, so their state is not shared with
    ''' other forms.
    ''' </summary>
    Dim _validarVehiculoResidente As Boolean = False
    Private _operacioncls As New Operacion_Cls
    Private _encripta As New Negocio.Encriptar
    Dim _validacion As New Negocio.Validaciones
    Private _tarifa As New Negocio.Tarifa
    Private _iniLog As New Negocio.Entidades.Ini
    Dim _titularporPOS As Boolean = False

    Public _tipoAccionRemoto As Integer = 0
    Dim _ipTitulacionInterna As String = ""
    Dim _ipTitulacionExterna As String = ""

    Dim _consulta As String = String.Empty

    ''' <summary>
    ''' VB array bounds are upper indices, so this is 7 rows by 6 columns (42 strings), and each one
    ''' starts as Nothing.
    ''' </summary>
    Dim MatrizTurno(6, 5) As String

    ''' <summary>
    ''' Non-generic Queue and Stack hold Object, so items taken out must be cast. Each collection
    ''' starts empty.
    ''' </summary>
    Private _colaPisoECT As New Queue
    Private _colaPisoEAP As New Queue
    Private _colaTarjeta As New Queue
    Private _pila As New Stack

    Public _cerrarFormularioPago As Boolean = False
    Dim _resultado As String = String.Empty
    Dim _pagoID As String = String.Empty
    Dim _excentoID As Integer = 0
    Dim _tipoExcento As String = String.Empty
    Dim _placaManual As String = String.Empty
    Dim _msj As String = String.Empty
    Dim _telepeajeManual As Boolean = False
    Private _guardaAforoTemporalDE As Boolean = False 'Permite guardar temporalmente el tiempo del aforo
    Dim _mostrarsaldoDisplya As Boolean = False

    Dim _imprimiTitulacion As New PrintDocument


#Region "Puertos"
    ''' <summary>
    ''' WithEvents lets Handles clauses in the class attach to this port's events. The port object
    ''' is created here but is not configured or opened here.
    ''' </summary>
    Private WithEvents PuertoVideo As New IO.Ports.SerialPort
    Public WithEvents WSockMarquesina As New Negocio.Cliente
    Dim _aperturaSerial As Boolean = True
    Private _iniciarCobroTLP As Boolean = False
    Private _iniciarRecorridoLista As Boolean = False
    ''' <summary>
    ''' The device state strings start as "OK" and stay that way until other code changes them.
    ''' </summary>
    Dim _estadoLoop As String = "OK"
    Dim _estadoCortina As String = "OK"
    Dim _estadoBarrera As String = "OK"
    ''' <summary>
    ''' Both timestamps take the construction time, so any elapsed-time measure starts from when the
    ''' form was created.
    ''' </summary>
    Dim _ultimaRevisionReveladores As Date = Now
    Dim _ultimaLecturaPiso As Date = Now
    ''' <summary>
    ''' Accumulators that build up text arriving in pieces. They start empty, so the first piece of
    ''' data starts a fresh string.
    ''' </summary>
    Dim _cadenaAcomuladoEAP As String = ""
    Dim _cadenaAcomuladoTarjeta As String = ""
    Dim StrAcumEAP As String = ""
    Private WithEvents PuertoPiso As New IO.Ports.SerialPort
    Public _cadenaPiso As String = ""
    Private WithEvents PuertoPisoEAP As New IO.Ports.SerialPort
    Dim _cadenaPisoEAP As String = ""
    Private WithEvents PtoEAP As New IO.Ports.SerialPort
    Dim _strDataEAP As String = ""
    Private WithEvents PuertoImpresora As New IO.Ports.SerialPort
    Private WithEvents PuertoImpresoraInferior As New IO.Ports.SerialPort


    ''' <summary>
    ''' Socket clients are declared WithEvents like the serial ports, so their events can be handled
    ''' with Handles clauses on these fields.
    ''' </summary>
    Public WithEvents _socketTarjeta As New Negocio.Cliente
    Public WithEvents _socketPisoEAP As New Negocio.Cliente
    Public WithEvents _socketImpresora As New Negocio.Cliente
    Public WithEvents _socketTelepeaje As New Negocio.Cliente
    Public WithEvents _socketHikVision As New Negocio.Cliente

    Public WithEvents _socketHikVision2 As New Negocio.Cliente

    Private WithEvents _displaySerial As New IO.Ports.SerialPort
    Public WithEvents UDPs As New Negocio.UDPSrvCli
    ''' <summary>
    ''' Unlike the device states above, this status starts as "NOTOK".
    ''' </summary>
    Dim _estatus As String = "NOTOK"
    Private _puertoSerial As Integer = 0
    Private _velocidad As Integer = 0
    Private _conteo As Integer = 0
    Private _codigoBarra As String = ""
    Private _tieneQR As Boolean = False

    Private _ruta As String = ""
    Private _esIP As Boolean = False
    Private _esIpBoletera As Boolean = False
    Private _conteoImpresora As Integer = 0
    Private _conteoDisplayLCD As Integer = 0
    ''' <summary>
    ''' Public, so code outside the form can read or replace the UDP text buffer.
    ''' </summary>
    Public _strDataUDP As String = ""
    Private WithEvents PtoTarjeta As New IO.Ports.SerialPort
    Private _lecturaTarjeta As String = ""
    Private WithEvents SerialTelePeaje4 As New IO.Ports.SerialPort

    Dim _strDataPE4 As String = ""
    Private WithEvents PtoInsertador As New IO.Ports.SerialPort
    ''' <summary>
    ''' There are two separate UDP clients here, and each raises its own events.
    ''' </summary>
    Public WithEvents UDPTitu As New Negocio.UDPSrvCli
    Dim _strDataUDPTitu As String = ""
    Public WithEvents UDPTitu2 As New Negocio.UDPSrvCli
    Public _textoTarjeta As String = ""
    Dim _textoPisoEAP As String = ""
    Dim _textoImpresora As String = ""
    Dim _textoHiKVISION As String = ""
    Dim _textoHiKVISION2 As String = ""
    Dim _acomuladoCorteConsola As String = ""
    Public _enProcesoCorte As Boolean = False
    Private _acomulaConsola As String = ""
    Private _esInsertar As Boolean = False

    Private WithEvents _puertoConsola As New IO.Ports.SerialPort 'Puerto de la consola 

    Private WithEvents PuertoCodigoBarras As New IO.Ports.SerialPort
    Private _cadenaConsola As String = ""  'Construir la cadena proveniente del puerto serial
    Private _textoTelepeaje As String = ""
    Private WithEvents _serialTelePeaje As New IO.Ports.SerialPort
    Public _strTelepeaje As String = ""
    Private _lecturaQR As String = ""
    Private _ultimaFechaLecturaQR As Date = Now
    Private _ultimaLecturaQR As String = ""
    Dim MarcaQR As String = ""
    Dim _strDataLectorCodBar As String = ""

#End Region

    ''' <summary>
    ''' The shared Instance member is used instead of New, so every holder of Instance sees the same
    ''' object.
    ''' </summary>
    Dim _datosAviso As Negocio.Excepciones = Negocio.Excepciones.Instance
    Dim _frmAviso As New frmAviso
    Private _formato As New Negocio.Formatos
    ''' <summary>
    ''' Boleana para evitar que el formulario se cargue antes de carga el inicializador
    ''' </summary>
    ''' <remarks></remarks>
    Dim _cargado As Boolean = False

    Dim _alarmaRevisado As Boolean = False
    Dim _intervaloDisplay As Integer = 0

    Dim _intervaloDisplayMjs As Integer = 0
    Dim _msjDisplay As String = String.Empty
    Dim _intervaloAlarmaRED As Integer = 0
    Dim _conteoAlarma As Integer = 0
    Dim _intervaloDesconexionDispositivos As Integer = 0

    ''' <summary>
    ''' The two IBDual readers are separate instances, so each keeps its own state.
    ''' </summary>
    Dim ReaderPE4Sup As New Negocio.IBDual
    Dim ReaderPE4Inf As New Negocio.IBDual

    Dim PE4SupEInfActivos As Boolean = False

    Dim PE4Sup As Boolean = False
    Dim PE4Inf As Boolean = False
    Dim _identificador As String = ""
    ''' <summary>
    ''' Starts as the invalid-tag message, so this text applies until other code replaces it.
    ''' </summary>
    Dim _resp As String = "Tag no Válido."
    ''' <summary>
    ''' Stored as Long, so the value can go past Integer range. It starts at 0.
    ''' </summary>
    Dim _tagNFC As Long = 0
    Private _asignado As Integer = 0
    Dim _estatusTag As String = ""
    Dim _nombre As String = ""
    Dim _vehiculoRegistrado As String = ""
    Dim _vehiculoIDRegistrado As String = ""
    Dim _utilizados As Integer = 0
    Dim _restante As Integer = 0
    Dim _minimo As Integer = 0
    ''' <summary>
    ''' Boleana para imprimir recibo cuando la placa/tag/qr es válido
    ''' </summary>
    ''' <remarks></remarks>
    Dim _imprimirRSP As Boolean = False
    Dim _tiempoCruce As Integer = 0
    Dim _numeroCrucesDia As Integer = 0
    Dim _numeroCrucesMes As Integer = 0
    Dim _reposiciones As Integer = 0
    Dim _lecturaAutomatico As Boolean = False
    Dim _autorizacionTarjeta As String = ""
    Dim _importeTarjeta As Decimal = 0
    Dim _esReversa As Boolean = False
    Dim _tarjetaResidente As String = ""

    Dim _tipoTag As String = ""
    Dim _nombreResidente As String = ""

    ''' <summary>
    ''' Declared with upper bound 10, so each array has 11 slots (0 to 10). A date and a reading are
    ''' paired by sharing the same index.
    ''' </summary>
    Dim mFecLectSalPE4(10) As DateTime
    Dim mLectSalPE4(10) As String
    ''' <summary>
    ''' Starts two days before construction, so it is older than any reading taken after the form is
    ''' created.
    ''' </summary>
    Dim FecHrUltLectValidaPE4 As DateTime = DateAdd(DateInterval.Day, -2, Now)
    Dim TiempoEspera As Integer = 10
    Dim TimeCleanExitBuff As Integer = 10 'Segundos a considerar para limpiar la mota y liberar el buffer

    Public _existeVehiculo As Boolean = False
    ''' <summary>
    ''' Each DataTable is created empty with only a name. No columns are defined here, so columns
    ''' must be added before any rows go in.
    ''' </summary>
    Public _tablaTags As New DataTable("TablaTags")
    Public _tablaAforo As New DataTable("TablaAforo")
    Public _tablaAperturaBarrea As New DataTable("TablaAperturaBarrera")
    Public _tablaProcesadosManual As New DataTable("TablaProcesadosManual")
    Public _tablaCobrados As New DataTable("tablaCobrados")
    Public _tablaTitulados As New DataTable("tablaTitulacion")
    Public _tablaRecibidosTarjeta As New DataTable("tablaRecibidosTarjeta")
    Public Placas As New DataTable("Placas")
    Public PlacasSugeridas As New DataTable("PlacasSugeridas")

    ''' <summary>
    ''' Permite seleccionar solo una placa de las que aparecen en el listbox1.
    ''' </summary>
    ''' <remarks></remarks>
    Public PuedoRefrescarPlaca As Boolean = True

    ''' <summary>
    ''' Starts False, and public so other classes can set or clear it.
    ''' </summary>
    Public YaTomoPlaca As Boolean = False
    Private _presenciaVeh As Boolean = False
    Private _presenciaLC As Boolean = False
    Private _hubieronChips As Boolean = False
    Private _teleValido As Boolean = False
    Private _abrioBarrera As Boolean = False
    Private _VehPre As String = ""
    Private _totalVehiculos As Integer = 0
    Private _entTpoId As String = ""
    Private _voucher As String = ""
    Private _numeroAutorizacion As String = ""
    Private _referencia As String = ""
    Private _fechaPago As String = ""

    ''' <summary>
    ''' A second pair of 11-slot arrays, linked index by index like the pair above.
    ''' </summary>
    Dim mFecLectSal(10) As DateTime
    Dim mLecturaSal(10) As String

    Dim AntMarcacs As New DataTable("AntMarcacs")
    Public LecturaTLP As New DataTable("Lecturas")
    Public LecturaTLPInv As New DataTable("LecturasInv")

    Dim TTPrioridad As New DataTable("TTPrioridad")
    ''' <summary>
    ''' Starts two days in the past, like its counterpart above.
    ''' </summary>
    Dim FecHrUltLectValida As DateTime = DateAdd(DateInterval.Day, -2, Now)


    ''' <summary>
    ''' Starts at 1, not 0 like the other counters.
    ''' </summary>
    Dim _maximoDE As Integer = 1

    Dim _reiniciando As Boolean = False

    'Listas con elementos de formulario (labels) Para manejo bonito de agradecimientos
    Dim TBTags As New List(Of Label)
    ''' <summary>
    ''' These label lists start empty and are filled elsewhere.
    ''' </summary>
    Dim TagsInv As New List(Of Label)

    ''' <summary>
    ''' The picture and label lists start empty. They grow only as controls are added to them.
    ''' </summary>
    Dim _listaImgPre As New List(Of PictureBox)
    Dim _listaImgNum As New List(Of Label)

    Dim NvoSeqEAP As Integer = 0
    Dim SegsDesdePago As Integer = 0
    Dim Segs As Integer = 0


    Dim _base As Integer = 0

    ''' <summary>
    ''' ObtenerFile runs during construction, before the constructor body. If it throws, creating
    ''' the form fails before InitializeComponent runs.
    ''' </summary>
    Dim cadenaconexion As String = ObtenerFile()

    ''' <summary>
    ''' Runs after all field initializers above, so the designer controls are built once every field
    ''' already holds its starting value.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The debugger steps over this method instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if releasing the components throws.
        Try
            ' The components are released only on an explicit dispose (disposing True) and only
            ' when the container exists. The base form's cleanup still runs either way.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
