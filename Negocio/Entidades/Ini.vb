Namespace Entidades

    ''' <summary>
    ''' The plaza's lane settings (one row of the Plazas table) and the lane's PagoNFC.xml value.
    ''' Flags are 0/1.
    ''' </summary>
    Public Class Ini
        ''' <summary>
        ''' Like every Integer member of the class, these read 0 until loaded, which under the
        ''' class's 0/1 rule is the same as switched off.
        ''' </summary>
        Public Property ActivarLogECT As Integer
        Public Property ActivarLogEAP As Integer
        Public Property ActivarLogTitulacion As Integer
        Public Property ActivarLogTeclado As Integer
        Public Property ActivarLogECTR As Integer
        Public Property simulaPOS As Integer
        ''' <summary>
        ''' Seconds that must pass between two payments.
        ''' </summary>
        Public Property TiempoPago As Integer
        ''' <summary>
        ''' Seconds within which a second EAP reading is ignored.
        ''' </summary>
        Public Property TiempoEAP As Integer
        Public Property MostrarAforo As Integer
        Public Property ConAsistente As Integer
        Public Property SinPulso As Integer
        Public Property ComandoConEspacio As Integer
        Public Property ToleranciaLectura As Integer
        Public Property CobroTLPAutomatico As Integer
        Public Property TiempoEliminaPlaca As Integer
        Public Property EliminarPlacas As Integer
        ''' <summary>
        ''' A String setting, not a 0/1 flag: until the row is loaded it is Nothing rather than "",
        ''' as with every String property here, so callers that concatenate or compare it must allow
        ''' for Nothing.
        ''' </summary>
        Public Property FTPRespaldoPlacas As String
        Public Property MostrarCancelados As Integer
        Public Property RetardoHiloDisplayPOS As Integer
        ''' <summary>
        ''' Held as text, so unlike the Integer flags around it, an unloaded value is Nothing, not
        ''' 0.
        ''' </summary>
        Public Property TipoClasificacion As String
        Public Property UnSoloPulso As Integer
        Public Property TelepeajePRE As Integer
        Public Property RequiereNumeroClinete As Integer
        Public Property LongitudNumeroCliente As Integer
        Public Property ResolucionMenor1024 As Integer
        Public Property MostarLogRelevador As Integer
        Public Property ValidarEstatusBase As Integer
        Public Property MostarDisplayLCD As Integer
        Public Property RetardoCobroTLP As Integer
        Public Property EsperarLoopCabina As Integer
        Public Property MostrarBotonElu As Integer
        Public Property MostrarBotonIAV As Integer
        Public Property TiempoSonidoAlarma As Integer
        Public Property RetardoBajaBarrera As Integer
        Public Property SemaforoPorTiempo As Integer
        Public Property GuardarTagRechazados As Integer
        ''' <summary>
        ''' Seconds after which a tag reading expires.
        ''' </summary>
        Public Property TiempoCaducadoLecturas As Integer
        Public Property ControlTarjeta As Integer
        Public Property ValidaSesioCR As Integer
        Public Property TitulacionPorAIX As Integer
        ''' <summary>
        ''' The AIX user, password and two URLs are all Strings and are not covered by the 0/1 rule
        ''' of the class.
        ''' </summary>
        Public Property UsuarioAIX As String
        Public Property PasswordAIX As String
        Public Property URL1AIX As String
        Public Property URL2AIX As String
        Public Property MotrarBateria As Integer
        Public Property rangoSincronizacion As Integer
        Public Property rangoDescnexion As Integer
        Public Property rangoReplicacion As Integer
        Public Property RetardoCobro As Integer
        Public Property AlarmaECT As Integer
        Public Property AlarmaEAP As Integer
        Public Property AlarmaTarjeta As Integer
        Public Property ProcesarAlarma As Integer
        Public Property TiempoAlarmaEAP As Integer
        ''' <summary>
        ''' The only Long member of the class; its value is not limited to the Integer range that
        ''' the neighbouring settings are held in.
        ''' </summary>
        Public Property ReaperturaTarjeta As Long
        Public Property AbreBarreraManual As Integer
        Public Property TiempoEsperaCruce As Integer
        Public Property MostrarPruebas As Integer
        Public Property EsperarCruce As Integer
        Public Property AlmacenarPeticionBarera As Integer
        Public Property RangoDesconexionRED As Integer
        ''' <summary>
        ''' These settings and the next two are free text; an absent value is Nothing.
        ''' </summary>
        Public Property IPDisplay As String
        Public Property Ambiente As String
        Public Property urlAmbiente As String
        Public Property TelepeajeSICE As Integer
        ''' <summary>
        ''' Both TPV values are plain Strings with no hiding applied in this class.
        ''' </summary>
        Public Property UsuarioTPV As String
        Public Property PasswordTPV As String
        Public Property EnviarAlarmaDisplay As Integer
        Public Property EnviarAlarmaReplicador As Integer
        Public Property EnviarAlarmaServidor As Integer
        Public Property EnviarAlarmaPlacas As Integer
        Public Property EnviarAlarmaImpresora As Integer
        Public Property EnviarTelepeaje As Integer
        ''' <summary>
        ''' Four Integer settings that form open/close pairs for a valid and an invalid tag,
        ''' followed by an active/inactive pair for the canopy sign.
        ''' </summary>
        Public Property ExclusivoTagValidoAbre As Integer
        Public Property ExclusivoTagValidoCierra As Integer
        Public Property ExclusivoTagInValidoAbre As Integer
        Public Property ExclusivoTagInValidoCierra As Integer
        Public Property ExclusivoMarquesinaActivo As Integer
        Public Property ExclusivoMarquesinaInActivo As Integer
        ''' <summary>
        ''' Relay number of the tag panel of an exclusive (tag-only) lane.
        ''' </summary>
        Public Property ExclusivoTagPanel As String
        ''' <summary>
        ''' An Integer, while the panel it goes with (ExclusivoTagPanel) is held as a String relay
        ''' number, so the two are read and converted separately.
        ''' </summary>
        Public Property ExclusivoTagPanelRetardo As Integer
        ''' <summary>
        ''' Two X/Y pairs of Integers, the second pair for the exempt case; all four default to 0
        ''' until loaded.
        ''' </summary>
        Public Property PosicionX As Integer
        Public Property PosicionY As Integer
        Public Property PosicionXExcentos As Integer
        Public Property PosicionYExcentos As Integer
        ''' <summary>
        ''' Text, not a flag; Nothing until loaded.
        ''' </summary>
        Public Property Sentido As String
        Public Property DesconexionDispositivos As Integer
        Public Property GuardarLogTarjeta As Integer
        Public Property GuardarLogCobro As Integer
        Public Property TomarFoto As Integer
        ''' <summary>
        ''' First tag value of PagoNFC.xml.
        ''' </summary>
        Public Property PagoNFC As String
    End Class

End Namespace
