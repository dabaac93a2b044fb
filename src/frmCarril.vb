Imports System.Net.Sockets
Imports System.Threading
Imports Negocio
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Printing.PrintDocument
Imports System.Drawing.Printing
Imports Ensamblado.EncriptadoNFC
Imports EnsambladoTag
Imports Negocio.Entidades

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause naming one of these fields receive its
    ''' events, and assigning a new object to the field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents lblAlarmaCortina As Label
    Friend WithEvents lblAlarmaBarrera As Label
    Friend WithEvents lblAlarmaLoop As Label
    Friend WithEvents lblEstatusCarga As Label
    Friend WithEvents lblAlarmaDisplay As Label
    Friend WithEvents lblTPV As Label
    ''' <summary>
    ''' A Windows Forms Timer starts disabled and raises Tick on the UI thread. A long Tick handler
    ''' therefore freezes the form, and Tick never fires while the UI thread is blocked.
    ''' </summary>
    Friend WithEvents tmrRetitular As System.Windows.Forms.Timer
    Friend WithEvents lblCasetaTomado As Label
    Friend WithEvents PictureResaltaTelepeaje As PictureBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox7 As TextBox
    ''' <summary>
    ''' Like the other Forms timers here, this timer's Tick handlers run one at a time on the UI
    ''' thread, so they never overlap each other or control event handlers.
    ''' </summary>
    Friend WithEvents tmrCobrados As System.Windows.Forms.Timer
    Friend WithEvents tmrEscuchaTarjeta As System.Windows.Forms.Timer
    Friend WithEvents tmrEjecutarRHZ As System.Windows.Forms.Timer
    Friend WithEvents PanelFoto As Panel
    Friend WithEvents PictureNuevo As PictureBox
    Friend WithEvents PictureViejoFoto As PictureBox
    Friend WithEvents tmrBateria As System.Windows.Forms.Timer
    Friend WithEvents pictureFondo As PictureBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents tmrResetPuertos As System.Windows.Forms.Timer

#Region "Declaracion de Variables"
    ''' <summary>
    ''' Holds Nothing until a form instance is assigned. After that form is closed and disposed, the
    ''' field still refers to the disposed object, and showing it again throws
    ''' ObjectDisposedException.
    ''' </summary>
    Private _frmEsperando As frmEsperando
    '------------------Listas-------------------------
    Private _listaTPV As ArrayList


    ''' <summary>
    ''' Code on this thread runs off the UI thread, so it can reach the form's controls only through
    ''' Invoke or BeginInvoke. A new Thread is a foreground thread unless IsBackground is set, and a
    ''' foreground thread keeps the process running after this form closes.
    ''' </summary>
    Private _pinpadHilo As Threading.Thread
    '-------------------------ctm-------------------------
    Private _hiloDisplay As HiloDisplay
    ''' <summary>
    ''' These Public fields can be read and written by any code holding a reference to this form,
    ''' not only by this class.
    ''' </summary>
    Public _esSoloNumeros As Boolean
    Public _objetoTextBox As TextBox
    Public _esBotonDelete As Boolean
    ''' <summary>
    ''' An ArrayList stores its items as Object, so items must be cast back when read. The field is
    ''' Nothing until a list is created.
    ''' </summary>
    Public _listaCancelados As ArrayList
    Private _dllEncriptadoAforo As DLLEncriptadoAforo.Boleto

    ''' <summary>
    ''' A String field starts as Nothing. Len and String.IsNullOrEmpty treat that as empty, but
    ''' calling .Length on it throws NullReferenceException.
    ''' </summary>
    Public NumerosTeclado As String
    Private SEMAFORO As Boolean
    Private RESPT As Boolean
    Private _matrizTitulacion As String()

    '--------------------------------------------para validar las tablas de bases y conexiones
    Public _dllEncripado As Ensamblado.EncriptadoNFC
    Public _dllFolio As EnsambladoTag.Folio
    Public _dllVigencia As Vigencia

    Private _hilo As Thread
    '-------------listas-----------------

    Private _dataSetTickets As DataSet
    ''' <summary>
    ''' Every DataSet and DataTable field below starts as Nothing, so each must be filled before its
    ''' Tables or Rows are read.
    ''' </summary>
    Private _dataSetTarifa As DataSet
    Private _dataSetDetalleTipoPago As DataSet
    Private _dataSetDispositivos As DataSet
    Private _dataSetAntena As DataSet
    Private _dataSetPrefijo As DataSet
    Private _dataSetComisionBancaria As DataSet
    Private _dataSetSecuencia As DataSet
    Private _dataSetDetectados As DataSet
    Private _dataSetMarcacion As DataSet
    Private _dataSet As DataSet
    Private _dataTable As DataTable
    Private _dataTableDET As DataTable
    ''' <summary>
    ''' An unassigned row array is Nothing, which is not the same as an empty array, so check for
    ''' Nothing before reading Length.
    ''' </summary>
    Private _fila As DataRow()
    Private _enumRelevadores As EnumRelevadores


    '--------------------CONECXIONES MySQL Y LOCAL---------------------\
    Private _conexionDatos As ConexionDatos
    Private _conexionTLP As ConexionDatos
    Private _conexionResidente As ConexionDatos
    Private _conexionAccessLocal As ConexionAccess

    '-------------Clases que se van a utilizar-----------------------
    Private _operacionCarril As OperacionCarril
    Private _transaciones As Transacciones
    Private _camaraPlacas As LecturaCamaraOCR
    ''' <summary>
    ''' Fields declared with New are created when the form is constructed, before the constructor
    ''' body and InitializeComponent run. Fields without New stay Nothing until assigned.
    ''' </summary>
    Private _detectadosTelepeaje As New DetectadosTelepeaje
    Private _marcacioManual As DetectadoPREManual
    Private _dispositivo As Dispositivo
    Private _dllAIX As DllAxis.DllTitulacionAIX
    Private _excepcion As Exception
    ''' <summary>
    ''' Like the documented _fila above, these row arrays are Nothing until assigned, and Public
    ''' _filaAntena can also be replaced from outside this class.
    ''' </summary>
    Private _filaMYSQL As DataRow()
    Public _filaAntena As DataRow()
    'variables para cerrar formularios

    '----Entidades----
    Private _sesion As New Sesion
    Private _cajero As Cajero
    Private _folio As New Entidades.Folio
    Private _ticktes As New Entidades.Tickets
    Private _eap As New EAP
    Private _clase As New ClaseVehicular
    Private _corte As Entidades.Corte
    Private _tarjeta As Tarjeta
    Private _pagoNCF As PagoNFC
    Private _pagoRFID As PagoRFID
    Private _antena As Negocio.Entidades.Antena
    Private _firma As MarcaFirma
    Private _detectadosPRE As DetectadoPRE
    Private _detectadosEAP As DetectadoEAP
    Private _vista As VistaCarril
    Private _piso As Piso
    Private _pisoEAP As PisoEAP
    Private _estaDispositivos As EstadoDispositivos
    Private _solicitud As Solicitud
    Private _displayPos As Display
    Private _placas As Negocio.Entidades.Placas
    Private _consola As New Consola

#End Region

#Region "socket con instrucciones de titulacion"

#End Region

#Region "socket con Replcador DE"

    '-----------Variables que se actualizarán con el estado de LOOP/CORTINA FOTOELÉCTRICA y BARRERA-----------

#End Region

#Region "Socket Piso(s) con Relevadores"

#End Region

#Region "ECP"
#End Region

#Region "Variables para Consola"
    Private _esEludido As Boolean
    Private _msjDisplayLED As String
#End Region


    Private _iptlpvalido As Boolean
    Private _cargandoToll As Boolean

#Region "Puertos datafonos pago electronico"

#End Region

#Region "Puertos Impresora Ticket"
    Private _filtroFila As DataRow
    Public ImpresoraActiva As Boolean
    Public _marcaImpresora As String
    Private _cadenaBoleto As String
    Private _ipBoleteraCR As String
    Private _puertoBoleteraCR As Integer
    Private _log As LogTxt
    Private _encriptar As Encriptar
#End Region

#Region "Socket Marquesina"

    Public IPMarquesina As String
    Public PtoMarquesina As Integer

    Private UltPosUsadaSalPE4 As Integer
#End Region
#Region "SocketTutulacion"

    ''' <summary>
    ''' A Date field defaults to DateTime.MinValue. Subtracting it from Now gives a very large span,
    ''' so an elapsed-time test against an unset value counts as long past.
    ''' </summary>
    Private _fechaAbreBarrera As Date
#End Region
#Region "Socket Consola"
#End Region
#Region "Socket Lector QR"
    Public LectorCodBarActivo As Boolean
    Private StrAcumCodBars As String
#End Region
    Private _frm As frmLogin
    Private _frmRetiro As frmRetiro
    Private _frmPago As frmPago
    Private _frmPagoAbierto As Boolean
    Private _frmPrueba As frmPruebas
    Private _fechaInicioReimpresion As Date
    ''' <summary>
    ''' The only field here with an initializer; it holds 10 from construction onward.
    ''' </summary>
    Private _tiempoReimprimirSplash As Long = 10
    Private UltMsgError As Date
    ''' <summary>
    ''' A Byte holds 0 to 255. With VB's default overflow checking, adding 1 at 255 throws
    ''' OverflowException instead of wrapping to 0.
    ''' </summary>
    Private _contadorRemoto As Byte

#Region "Configuracion Pago electronico 4"
    Public PagoElec4Activo As Boolean
    Public MarcaPagElec4 As String
    Private ReaderPE4SupActivo As Boolean
    Private ReaderPE4InfActivo As Boolean


    Private PE4OperRealizada As Boolean
    ''' <summary>
    ''' Int16 holds -32768 to 32767, and converting a larger number into these fields throws
    ''' OverflowException.
    ''' </summary>
    Private PtoPE4Sup As Int16
    Private PtoPE4Inf As Int16
    Private KeyAPE4 As String
#End Region

    Private _lecturaNFC As String
    Private PagPE4 As String
#Region "Variables Tag"
    Private _fechaOperacionTag As Date
#End Region
#Region "lectura de tarjetas"
#End Region


    ''' <summary>
    ''' These DateTime fields also start at DateTime.MinValue, so the first comparison against any
    ''' of them behaves as if that event happened long ago.
    ''' </summary>
    Private _ultimaFechaLecturaValida As DateTime
    Private _ultimaFechaLectura As DateTime
    Private _ultimoTagValido As String
    Private _ultimoPago As DateTime
    Private _ultimoEvento As DateTime
    Private _ultimoEnvioBarreaManual As DateTime
    Private _ultimoOperacionMarquesina As DateTime
    Private _iroundBoundAbierto As Boolean
    Private CadenaLeidaSal As String
    Private TagXProcesar As String

#Region "Lectura TAG"

#End Region
    Private _cargaPadronEnCurso As Boolean
    Private SegCheckPlacas As Integer
    Private SegsTimer As Integer
#Region "Reveladores TPV"
    Private _IniciaPrescencia As DateTime
#End Region
    ''' <summary>
    ''' A StreamReader or StreamWriter keeps its file open until Close or Dispose is called. The
    ''' writer buffers text, so lines may not reach the file until Flush or Close.
    ''' </summary>
    Private FileReader As System.IO.StreamReader
    Private FileWriter As System.IO.StreamWriter
    Private UltLatidoPE5 As DateTime
    Private UltPosUsadaSal As Integer

    ''' <summary>
    ''' Boolean fields default to False until code sets them.
    ''' </summary>
    Private HubieronChips As Boolean

    '------------------------------------------------------------------------------------------
    Private _listaLogin As ArrayList

    ''' <summary>
    ''' While a SqlDataReader is open on a SqlConnection, another command on the same connection
    ''' fails unless Multiple Active Result Sets is enabled in the connection string. Sharing the
    ''' connection between threads needs outside locking.
    ''' </summary>
    Private _conexion As SqlClient.SqlConnection
End Class
