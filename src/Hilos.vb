''' <summary>
''' Holds process-wide state as public module fields: connection settings, relay numbers, device
''' flags, sequence counters and timestamps. Any code in the project reads and writes them directly,
''' and the module itself does no synchronization, so concurrent threads see and change the same
''' values.
''' </summary>
Module Hilos

    ''' <summary>
    ''' Only these first fields and the two trailing strings get explicit initial values. The rest
    ''' start at type defaults: 0, False, Nothing or DateTime.MinValue.
    ''' </summary>
    Public numeroPuerto As Integer = 0
    Public velocidad As Integer = 0
    Public ipInterna As String = String.Empty
    Public ipExterna As String = String.Empty
    Public _ipmysql As String = String.Empty
    Public EstatusID As Integer = 0
    Public EstatusTexto As String = ""
    Public MostrarLogin As Boolean = False
    Public UltSeqEAP As Integer
    Public UltTramEAP As Integer
    Public UltSeqEAPGrabado As Integer
    Public TitulaYa As Boolean
    Public UltTituDisponible As String
    Public MarcsSinEct As Short
    Public UltFecHoraCobro As DateTime
    Public UltFecHrEAPTitulada As DateTime
    Public CorteEnCurso As Boolean
    Public EjecutaCorteRemoto As Boolean
    Public BtnPresencia As Boolean
    Public MarquesinaCR_rele As Short
    Public MarquesinaIAV_rele As Short
    Public BarrEsclusa_rele As Short
    Public EsclusaInvertida As Boolean
    Public BarreraActiva As Boolean
    Public MarquesinaActiva As Boolean
    Public MarcaMarquesina As String
    Public Barr_Rele As Short
    Public Barr_Time As Short
    Public Marquesina_rele As Short
    Public BajaBarr_rele As Short
    Public Semaforo_rele As Short
    Public Alarma_rele As Short
    Public MarcaBarrera As String
    Public InsertadorActivo As Boolean
    Public Insertador1Activo As Boolean
    Public Insertador2Activo As Boolean
    Public MarcaInsertador As String
    Public MarcaInsertador2 As String
    Public IpInsertador As String
    Public IpInsertador2 As String
    Public PtoIpInsertador As Short
    Public CodigoFacturacion As Object
    Public UltimaFechaCobroCR As DateTime
    Public ReiniciarReplicador As Integer
    Public NoEnviados As Long
    Public ConteoAforoNoEnviado As Integer
    Public ReplicadorActivo As Boolean
    ''' <summary>
    ''' The bound is the upper index, so this array holds 31 strings, indices 0 through 30, all
    ''' Nothing until assigned.
    ''' </summary>
    Public MatrizTitulacion(30) As String
    Public RedActivo As Boolean
    Public PlacaOCR As String
    Public _ultimaCadenaTitulacionPos As String = ""
    Public VehiculoPos As String = ""
End Module
