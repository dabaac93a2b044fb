-- Schema of the lane's databases (MariaDB, lower_case_table_names=1), loaded by db/server.sh.
--   peaje_local      the lane's own database (ConexionDatos entry 0, PeajeLocal)
--   telepeaje        the tag balances (Toll) beside it, which peaje_local's SQL reaches as Telepeaje..Toll
--   peaje_tlp        the TLP/NFC tag padrón (ConexionDatos entry 1, PeajeTLP)
--   peaje_residente  the residents' padrón (ConexionDatos entry 2, PeajeResidente)
--   peaje_remoto     the plaza's remote server that Negocio.Transacciones reads (MySQL dialect)
-- A flag is BOOLEAN (TINYINT(1), read back as Boolean); the Plazas settings are INT because the
-- program reads them as text and numbers. Each database is dropped and made again, so loading twice works.

-- ===== peaje_local =====
DROP DATABASE IF EXISTS peaje_local;
CREATE DATABASE peaje_local CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE peaje_local;

CREATE TABLE Accion (
  TipoAccionID INT,
  Fecha DATETIME
);
CREATE TABLE DetalleAccion (
  DetalleAccionID INT NOT NULL AUTO_INCREMENT,
  TipoAccionID INT,
  UsuarioID INT,
  Fecha DATETIME,
  PRIMARY KEY (DetalleAccionID)
);
CREATE TABLE Aforo (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  DetectadosPREID INT,
  CasetaID INT,
  FechaOperacion DATE,
  FechaTurno DATE,
  TurnoID INT,
  HoraEvento TIME,
  TramoID INT,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  Secuencial INT,
  Folio INT,
  VehiculoID_ECT VARCHAR(10),
  TipoVehiculo_ECT VARCHAR(10),
  Importe_ECT DECIMAL(12,2),
  TarifaEE_ECT DECIMAL(12,2),
  TipoEje_ECT VARCHAR(10),
  CantidadEje_ECT INT,
  ImporteEE_ECT DECIMAL(12,2),
  VehiculoID_CR VARCHAR(10),
  Importe_CR DECIMAL(12,2),
  TipoVehiculo_CR VARCHAR(10),
  TarifaEE_CR DECIMAL(12,2),
  TipoEje_CR VARCHAR(10),
  CantidadEje_CR INT,
  ImporteEE_CR DECIMAL(12,2),
  PagoID VARCHAR(10),
  ExcentoID INT,
  UsuarioID INT,
  NumeroTarjeta VARCHAR(50),
  TipoTarjeta VARCHAR(30),
  FechaMarcacionCR DATETIME,
  CodigoFacturacion VARCHAR(255),
  Pagado BOOLEAN NOT NULL DEFAULT 0,
  Importe_EAP DECIMAL(12,2),
  TipoEje_EAP VARCHAR(10),
  CantidadEje_EAP INT,
  TarifaEE_EAP DECIMAL(12,2),
  ImporteEE_EAP DECIMAL(12,2),
  FechaDeteccionEAP DATETIME,
  FechaDeteccionECT DATETIME,
  VehiculoID_EAP VARCHAR(10),
  TipoVehiculo_EAP VARCHAR(10),
  Fecha DATETIME,
  Placas VARCHAR(20),
  TramoIDOrigen INT,
  OperacionID INT,
  Residente VARCHAR(150),
  Autorizacion VARCHAR(50),
  Importe DECIMAL(12,2),
  OperadorTLP VARCHAR(20),
  TipoTLP VARCHAR(10),
  CategoriaTLP VARCHAR(10),
  EstatusTLP BOOLEAN NOT NULL DEFAULT 0,
  NombreImagen VARCHAR(255),
  Replicado BOOLEAN NOT NULL DEFAULT 0,
  Cancelado BOOLEAN NOT NULL DEFAULT 0,
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE AforoTemporal LIKE Aforo;
ALTER TABLE AforoTemporal DROP COLUMN Replicado, DROP COLUMN Cancelado, ADD COLUMN RutaUSB VARCHAR(255) AFTER NombreImagen;
CREATE TABLE AforoResidente (
  AforoResidenteID INT NOT NULL AUTO_INCREMENT,
  CasetaID INT,
  FechaOperacion DATE,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  Secuencial INT,
  NumeroTarjeta VARCHAR(50),
  TipoTarjeta VARCHAR(30),
  FechaMarcacionCR DATETIME,
  PRIMARY KEY (AforoResidenteID)
);
CREATE TABLE Alarma (
  AlarmaID INT,
  TipoID INT,
  Descripcion VARCHAR(255)
);
CREATE TABLE Antena (
  ID INT NOT NULL AUTO_INCREMENT,
  MarcaAntena VARCHAR(30),
  Antena VARCHAR(30),
  Identificador VARCHAR(10),
  Compania VARCHAR(10),
  MarcaChip VARCHAR(30),
  PagoID VARCHAR(10),
  PRIMARY KEY (ID)
);
CREATE TABLE AsiganacionPadron (
  UsuarioID INT,
  TagID VARCHAR(50),
  TipoTagID INT,
  Activo BOOLEAN NOT NULL DEFAULT 0,
  Vigencia DATE,
  EstatusPadronID INT DEFAULT 1
);
CREATE TABLE Autopista (
  AutopistaID INT,
  Descripcion VARCHAR(100),
  Activo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE Autorizacion (
  UsuarioID INT,
  CarrilID INT,
  Autorizado BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE DetalleAutorizacion (
  DetalleAutorizacionID INT NOT NULL AUTO_INCREMENT,
  UsuarioID INT,
  CarrilID INT,
  Fecha DATETIME,
  PRIMARY KEY (DetalleAutorizacionID)
);
CREATE TABLE BotonesPago (
  BotonPagoID INT NOT NULL AUTO_INCREMENT,
  TipoPagoID VARCHAR(10),
  Activo BOOLEAN NOT NULL DEFAULT 0,
  PRIMARY KEY (BotonPagoID)
);
CREATE TABLE CamaraWeb (
  CamaraWebID INT NOT NULL AUTO_INCREMENT,
  Camara VARCHAR(100),
  Activo BOOLEAN NOT NULL DEFAULT 0,
  PRIMARY KEY (CamaraWebID)
);
CREATE TABLE Carril (
  CarrilID INT,
  CarrilNacional INT,
  Cuerpo VARCHAR(5),
  CasetaID INT,
  Caseta VARCHAR(100),
  TramoID INT,
  Tramo VARCHAR(100),
  IPServidor VARCHAR(50),
  IPTelepeaje VARCHAR(50),
  IPFTP VARCHAR(100),
  Operacion VARCHAR(30),
  OperacionID INT,
  Aforo VARCHAR(10),
  Tolerancia INT,
  EsReversible BOOLEAN NOT NULL DEFAULT 0,
  IPReversible VARCHAR(50),
  EsManual BOOLEAN NOT NULL DEFAULT 0,
  IVA DECIMAL(12,2),
  TiempoEAP INT,
  OmitirTolerancia BOOLEAN NOT NULL DEFAULT 0,
  MaximoDE INT,
  OpcionesCorte BOOLEAN NOT NULL DEFAULT 0,
  ValidaLogin BOOLEAN NOT NULL DEFAULT 0,
  MostrarConfiguracion BOOLEAN NOT NULL DEFAULT 0,
  ForzarCorte BOOLEAN NOT NULL DEFAULT 0,
  ImprimirTira BOOLEAN NOT NULL DEFAULT 0,
  EncriptarTira BOOLEAN NOT NULL DEFAULT 0,
  PDFTira BOOLEAN NOT NULL DEFAULT 0,
  IPFTPLocal VARCHAR(100),
  SolicitarAutorizacion BOOLEAN NOT NULL DEFAULT 0,
  SolicitarFondoInicial BOOLEAN NOT NULL DEFAULT 0,
  SolicitarPlacas BOOLEAN NOT NULL DEFAULT 0,
  MostrarTramos BOOLEAN NOT NULL DEFAULT 0,
  MismaTarifaTramos BOOLEAN NOT NULL DEFAULT 0,
  CobrarEEL BOOLEAN NOT NULL DEFAULT 0,
  UnidadUSB VARCHAR(50),
  FechaMantenimiento DATETIME,
  SentidoID INT,
  SaldoNFC DECIMAL(12,2),
  LogTelepeaje BOOLEAN NOT NULL DEFAULT 0,
  ToleranciaTelepeaje SMALLINT,
  Plaza VARCHAR(100),
  GenerarTXT BOOLEAN NOT NULL DEFAULT 0,
  TipoTXT VARCHAR(20),
  MostrarDisplay BOOLEAN NOT NULL DEFAULT 0,
  MostrarMarcacion BOOLEAN NOT NULL DEFAULT 0,
  Mini BOOLEAN NOT NULL DEFAULT 0,
  AccionRemoto BOOLEAN NOT NULL DEFAULT 0,
  ValorIVA DECIMAL(12,2),
  AlarmaVideo BOOLEAN NOT NULL DEFAULT 0,
  ID VARCHAR(50),
  ManualTPV BOOLEAN NOT NULL DEFAULT 0,
  AutopistaID INT,
  TLPTiempoLectura SMALLINT,
  TLPCobroAutomatico SMALLINT,
  TLPCorteAutomatico SMALLINT,
  TLPDE INT,
  TipoDeteccion VARCHAR(20),
  SaldoMinimo DECIMAL(12,2),
  URL VARCHAR(255),
  TLPCruce SMALLINT,
  TecladoNumerico SMALLINT,
  FTPLocalBoleto VARCHAR(255),
  FTPRemotoBoleto VARCHAR(255),
  Activo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE Caseta (
  CasetaID INT,
  Descripcion VARCHAR(100),
  AutopistaID INT,
  EsActivo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE CasetaTramo (
  CasetaID INT,
  TramoID INT,
  Activo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE ComisionBancaria (
  ComisionBancariaID INT NOT NULL AUTO_INCREMENT,
  AutopistaID INT,
  Tarjeta VARCHAR(30),
  Comision DECIMAL(8,2),
  Activo BOOLEAN NOT NULL DEFAULT 0,
  PRIMARY KEY (ComisionBancariaID)
);
CREATE TABLE DetalleAlarma (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  Fecha DATE,
  Hora TIME,
  UsuarioID INT,
  Cuerpo VARCHAR(5),
  CarrilID INT,
  CarrilNacional INT,
  AlarmaID INT,
  CasetaID INT,
  Descripcion VARCHAR(4000),
  Enviado BOOLEAN NOT NULL DEFAULT 0,
  Folio VARCHAR(255),
  TurnoID INT,
  Solicitud SMALLINT,
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE DetalleTipoPago (
  CasetaID INT,
  TipoPagoID VARCHAR(10),
  VehiculoID VARCHAR(10),
  Activo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE DetalleTPV (
  DetalleTPVID INT NOT NULL AUTO_INCREMENT,
  TarjetaID VARCHAR(50),
  Folio VARCHAR(50),
  Descripcion VARCHAR(255),
  Estatus VARCHAR(50),
  Operacion VARCHAR(50),
  Autorizacion VARCHAR(50),
  Referencia VARCHAR(50),
  Arq VARCHAR(50),
  Monto DECIMAL(12,2),
  Fecha DATETIME,
  AID VARCHAR(50),
  Tipo VARCHAR(50),
  Producto VARCHAR(50),
  Error VARCHAR(255),
  PRIMARY KEY (DetalleTPVID)
);
CREATE TABLE DetalleTurno (
  DetalleTurnoID INT NOT NULL AUTO_INCREMENT,
  TurnoID INT,
  CasetaID INT,
  TramoID INT,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  UsuarioID INT,
  FechaOperacion DATE,
  FechaTurno DATE,
  HoraInicio VARCHAR(6),
  FechaFin DATE,
  HoraFin VARCHAR(6),
  EstatusCarril VARCHAR(20),
  Cerrado BOOLEAN NOT NULL DEFAULT 0,
  Operacion VARCHAR(30),
  OperacionID INT,
  EncargadoTurnoID INT,
  FolioCierre VARCHAR(50),
  FecHrDebeCerrar DATETIME,
  PRIMARY KEY (DetalleTurnoID)
);
CREATE TABLE DetectadosPRE (
  DetectadosPREID INT NOT NULL AUTO_INCREMENT,
  VehiculoID_ECT VARCHAR(10),
  TipoVehiculo_ECT VARCHAR(10),
  Importe_ECT DECIMAL(12,2),
  TarifaEE_ECT DECIMAL(12,2),
  TipoEje_ECT VARCHAR(10),
  CantidadEje_ECT INT,
  ImporteEE_ECT DECIMAL(12,2),
  VehiculoID_CR VARCHAR(10),
  TipoVehiculo_CR VARCHAR(10),
  Importe_CR DECIMAL(12,2),
  TarifaEE_CR DECIMAL(12,2),
  TipoEje_CR VARCHAR(10),
  CantidadEje_CR INT,
  ImporteEE_CR DECIMAL(12,2),
  FechaDeteccionECT DATETIME,
  FechaMarcacionCR DATETIME,
  Procesado BOOLEAN NOT NULL DEFAULT 0,
  TagID VARCHAR(50),
  EstatusTag BOOLEAN NOT NULL DEFAULT 0,
  DescripcionTag VARCHAR(255),
  SaldoTag DECIMAL(12,2),
  TipoTag SMALLINT,
  ClaseID INT,
  PRIMARY KEY (DetectadosPREID)
);
CREATE TABLE DetectadosPRELog (
  DetectadosPREID INT NOT NULL,
  VehiculoID_ECT VARCHAR(10),
  TipoVehiculo_ECT VARCHAR(10),
  Importe_ECT DECIMAL(12,2),
  TarifaEE_ECT DECIMAL(12,2),
  TipoEje_ECT VARCHAR(10),
  CantidadEje_ECT INT,
  ImporteEE_ECT DECIMAL(12,2),
  VehiculoID_CR VARCHAR(10),
  TipoVehiculo_CR VARCHAR(10),
  Importe_CR DECIMAL(12,2),
  TarifaEE_CR DECIMAL(12,2),
  TipoEje_CR VARCHAR(10),
  CantidadEje_CR INT,
  ImporteEE_CR DECIMAL(12,2),
  FechaDeteccionECT DATETIME,
  FechaMarcacionCR DATETIME,
  Procesado BOOLEAN NOT NULL DEFAULT 0,
  TagID VARCHAR(50),
  EstatusTag BOOLEAN NOT NULL DEFAULT 0,
  DescripcionTag VARCHAR(255),
  SaldoTag DECIMAL(12,2),
  TipoTag SMALLINT,
  ClaseID INT,
  Salida BOOLEAN NOT NULL DEFAULT 0,
  KEY (DetectadosPREID)
);
CREATE TABLE DetectadosPREManual (
  DetectadosPREID INT NOT NULL AUTO_INCREMENT,
  VehiculoID_ECT VARCHAR(10),
  TipoVehiculo_ECT VARCHAR(10),
  Importe_ECT DECIMAL(12,2),
  TarifaEE_ECT DECIMAL(12,2),
  TipoEje_ECT VARCHAR(10),
  CantidadEje_ECT INT,
  ImporteEE_ECT DECIMAL(12,2),
  VehiculoID_CR VARCHAR(10),
  TipoVehiculo_CR VARCHAR(10),
  Importe_CR DECIMAL(12,2),
  TarifaEE_CR DECIMAL(12,2),
  TipoEje_CR VARCHAR(10),
  CantidadEje_CR INT,
  ImporteEE_CR DECIMAL(12,2),
  FechaDeteccionECT DATETIME,
  FechaMarcacionCR DATETIME,
  Procesado BOOLEAN NOT NULL DEFAULT 0,
  TagID VARCHAR(50),
  EstatusTag BOOLEAN NOT NULL DEFAULT 0,
  DescripcionTag VARCHAR(255),
  SaldoTag DECIMAL(12,2),
  TipoTag SMALLINT,
  ClaseID INT,
  PRIMARY KEY (DetectadosPREID)
);
CREATE TABLE DetectadosTemporal (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  DetectadosPREID INT,
  FechaMarcacionCR DATETIME,
  PagoID VARCHAR(10),
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE DetectadosEAP (
  DetectadosEAPID INT NOT NULL AUTO_INCREMENT,
  CasetaID INT,
  FechaOperacion DATE,
  FechaTurno DATE,
  TurnoID INT,
  HoraEvento TIME,
  TramoID INT,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  Secuencial INT,
  Folio INT,
  PagoID VARCHAR(10),
  VehiculoID_EAP VARCHAR(10),
  TipoVehiculo_EAP VARCHAR(10),
  Importe_EAP DECIMAL(12,2),
  TarifaEE_EAP DECIMAL(12,2),
  TipoEje_EAP VARCHAR(10),
  CantidadEje_EAP INT,
  ImporteEE_EAP DECIMAL(12,2),
  FechaDeteccionEAP DATETIME,
  Fecha DATETIME,
  PRIMARY KEY (DetectadosEAPID)
);
CREATE TABLE DetectadosTelepeaje (
  DetectadosTelepeajeID INT NOT NULL AUTO_INCREMENT,
  DetectadosPREID INT,
  TagID VARCHAR(50),
  TipoTag SMALLINT,
  ClaseID INT,
  EstatusTag BOOLEAN NOT NULL DEFAULT 0,
  DescripcionTag VARCHAR(255),
  SaldoTag DECIMAL(12,2),
  ImporteCR DECIMAL(12,2),
  Actualiza SMALLINT,
  Fecha DATETIME,
  PRIMARY KEY (DetectadosTelepeajeID)
);
CREATE TABLE Dispositivo (
  DispositivoID INT NOT NULL AUTO_INCREMENT,
  CasetaID INT NOT NULL DEFAULT 0,
  Dispositivo VARCHAR(30) NOT NULL DEFAULT '',
  SubMarca VARCHAR(30) NOT NULL DEFAULT '',
  Marca VARCHAR(30) NOT NULL DEFAULT '',
  Activo BOOLEAN NOT NULL DEFAULT 0,
  IP BOOLEAN NOT NULL DEFAULT 0,
  IPInterna VARCHAR(255) NOT NULL DEFAULT '',
  IPExterna VARCHAR(255) NOT NULL DEFAULT '',
  TCP VARCHAR(255) NOT NULL DEFAULT '',
  TCP2 VARCHAR(50) NOT NULL DEFAULT '',
  FTP VARCHAR(255) NOT NULL DEFAULT '',
  SerialSuperior VARCHAR(20) NOT NULL DEFAULT '',
  SerialInferior VARCHAR(20) NOT NULL DEFAULT '',
  Velocidad INT NOT NULL DEFAULT 0,
  Catalogo VARCHAR(255) NOT NULL DEFAULT '',
  ClaveID VARCHAR(255) NOT NULL DEFAULT '',
  Password VARCHAR(255) NOT NULL DEFAULT '',
  BarreraPosAbre VARCHAR(10) NOT NULL DEFAULT '',
  BarreraPre VARCHAR(10) NOT NULL DEFAULT '',
  BarreraPosCierra VARCHAR(10) NOT NULL DEFAULT '',
  SemaforoAlto VARCHAR(10) NOT NULL DEFAULT '',
  SemaforoSigue VARCHAR(10) NOT NULL DEFAULT '',
  MarquesinaCR VARCHAR(10) NOT NULL DEFAULT '',
  MarquesinaIAV VARCHAR(10) NOT NULL DEFAULT '',
  MarquesinaOperacion VARCHAR(10) NOT NULL DEFAULT '',
  Retardo INT NOT NULL DEFAULT 0,
  ComandoPrefijo VARCHAR(20) NOT NULL DEFAULT '',
  ComandoAbre VARCHAR(20) NOT NULL DEFAULT '',
  ComandoCierre VARCHAR(20) NOT NULL DEFAULT '',
  SonidoAlarma VARCHAR(10) NOT NULL DEFAULT '',
  PRIMARY KEY (DispositivoID)
);
CREATE TABLE EstadoDispositivos (
  ID INT,
  Dispositivo VARCHAR(50),
  Estatus VARCHAR(20),
  AlarmaID INT,
  Fecha DATETIME
);
CREATE TABLE EstatusTransacciones (
  Enviado BOOLEAN NOT NULL DEFAULT 0,
  Mensaje VARCHAR(500),
  Cerrar SMALLINT
);
CREATE TABLE EstatusTransaccionesLog (
  Enviado BOOLEAN NOT NULL DEFAULT 0,
  Mensaje VARCHAR(500),
  Cerrar SMALLINT
);
CREATE TABLE Excentos (
  ExcentoID INT,
  CasetaID INT,
  Dependencia VARCHAR(100),
  Imagen VARCHAR(255),
  EsActivo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE Folio (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  Folio INT,
  Secuencial INT,
  OperacionID INT,
  Sentido VARCHAR(5),
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE ImagenTitulacion (
  ImagenTitulacionID INT NOT NULL AUTO_INCREMENT,
  ImagenBinario LONGBLOB,
  NombreImagen VARCHAR(255),
  FechaEnvio DATETIME,
  FechaInsertado DATETIME,
  PRIMARY KEY (ImagenTitulacionID)
);
CREATE TABLE ModoOperacion (
  OperacionID INT,
  Operacion VARCHAR(30),
  Impresiones INT,
  Sleep INT,
  EsActivo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE ModoOperacionDetalle (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  CasetaID INT,
  TipoPagoID VARCHAR(10),
  OperacionID INT,
  Activo BOOLEAN NOT NULL DEFAULT 0,
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE Operacion (
  RetiroID INT NOT NULL AUTO_INCREMENT,
  CasetaID INT,
  TramoID INT,
  UsuarioID INT,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  CarrilNacional INT,
  TurnoID INT,
  FechaOperacion DATE,
  FechaTurno DATE,
  HoraInicio TIME,
  Importe DECIMAL(12,2),
  TipoMoneda VARCHAR(20),
  TipoOperacion VARCHAR(20),
  EsDeOrigenArqueo BOOLEAN NOT NULL DEFAULT 0,
  OperacionID INT,
  RutaArchivo VARCHAR(255),
  RetiroFondo BOOLEAN NOT NULL DEFAULT 0,
  Fecha DATETIME,
  PRIMARY KEY (RetiroID)
);
CREATE TABLE PadronTelepeaje (
  TagID VARCHAR(50),
  Activo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE Plazas (
  CasetaID INT NOT NULL DEFAULT 0,
  Carril INT NOT NULL DEFAULT 0,
  Cuerpo VARCHAR(5) NOT NULL DEFAULT '',
  ActivarLogECT INT NOT NULL DEFAULT 0,
  ActivarLogEAP INT NOT NULL DEFAULT 0,
  ActivarLogTitulacion INT NOT NULL DEFAULT 0,
  ActivarLogTeclado INT NOT NULL DEFAULT 0,
  simulaPOS INT NOT NULL DEFAULT 0,
  TiempoPago INT NOT NULL DEFAULT 0,
  TiempoEAP INT NOT NULL DEFAULT 0,
  MostrarAforo INT NOT NULL DEFAULT 0,
  ConAsistente INT NOT NULL DEFAULT 0,
  ActivarLogECTR INT NOT NULL DEFAULT 0,
  SinPulso INT NOT NULL DEFAULT 0,
  ComandoConEspacio INT NOT NULL DEFAULT 0,
  ToleranciaLectura INT NOT NULL DEFAULT 0,
  CobroTLPAutomatico INT NOT NULL DEFAULT 0,
  TiempoEliminaPlaca INT NOT NULL DEFAULT 0,
  EliminarPlacas INT NOT NULL DEFAULT 0,
  MostrarCancelados INT NOT NULL DEFAULT 0,
  RetardoHiloDisplayPOS INT NOT NULL DEFAULT 0,
  unsolopulsobarrera INT NOT NULL DEFAULT 0,
  TelepeajePRE INT NOT NULL DEFAULT 0,
  IncluyeNumeroCliente INT NOT NULL DEFAULT 0,
  TotalNumeroCliente INT NOT NULL DEFAULT 0,
  EsResolucionMenor1024 INT NOT NULL DEFAULT 0,
  MostrarTextoRelevadores INT NOT NULL DEFAULT 0,
  ValidarEstatusBase INT NOT NULL DEFAULT 0,
  MostrarDisplayLCD INT NOT NULL DEFAULT 0,
  RetardoCobroTLP INT NOT NULL DEFAULT 0,
  EsperarLoopCabina INT NOT NULL DEFAULT 0,
  MostrarBotonELU INT NOT NULL DEFAULT 0,
  MostrarBotonIAV INT NOT NULL DEFAULT 0,
  TiempoSonidoAlarma INT NOT NULL DEFAULT 0,
  RetardoBajaBarrera INT NOT NULL DEFAULT 0,
  SemaforoPorTiempo INT NOT NULL DEFAULT 0,
  GuardarTagRechazados INT NOT NULL DEFAULT 0,
  TiempoCaducadoLecturas INT NOT NULL DEFAULT 0,
  ControlTarjeta INT NOT NULL DEFAULT 0,
  ValidarSesionCR INT NOT NULL DEFAULT 0,
  TitulacionPorAIX INT NOT NULL DEFAULT 0,
  MostrarBateria INT NOT NULL DEFAULT 0,
  RangoSincronizacion INT NOT NULL DEFAULT 0,
  RangoDesconexion INT NOT NULL DEFAULT 0,
  RangoReplicacion INT NOT NULL DEFAULT 0,
  RetardoCobro INT NOT NULL DEFAULT 0,
  AlarmaECT INT NOT NULL DEFAULT 0,
  AlarmaEAP INT NOT NULL DEFAULT 0,
  AlarmaTarjeta INT NOT NULL DEFAULT 0,
  ProcesarAlarma INT NOT NULL DEFAULT 0,
  TiempoProcesarAlarmaEAP INT NOT NULL DEFAULT 0,
  TiempoReapertura INT NOT NULL DEFAULT 0,
  AbreBarreraManual INT NOT NULL DEFAULT 0,
  TiempoCruce INT NOT NULL DEFAULT 0,
  MostrarPruebas INT NOT NULL DEFAULT 0,
  ActivarEsperarCruce INT NOT NULL DEFAULT 0,
  AlmacenarPeticionBarera INT NOT NULL DEFAULT 0,
  SincronizacionRED INT NOT NULL DEFAULT 0,
  Telepeaje INT NOT NULL DEFAULT 0,
  EnviarAlarmaDisplay INT NOT NULL DEFAULT 0,
  EnviarAlarmaReplicador INT NOT NULL DEFAULT 0,
  EnviarAlarmaServidor INT NOT NULL DEFAULT 0,
  EnviarAlarmaPlacas INT NOT NULL DEFAULT 0,
  EnviarAlarmaImpresora INT NOT NULL DEFAULT 0,
  EnviarTelepeaje INT NOT NULL DEFAULT 0,
  ExclusivoTagValidoAbre INT NOT NULL DEFAULT 0,
  ExclusivoTagValidoCierra INT NOT NULL DEFAULT 0,
  ExclusivoTagInValidoAbre INT NOT NULL DEFAULT 0,
  ExclusivoTagInValidoCierra INT NOT NULL DEFAULT 0,
  ExclusivoMarquesinaActivo INT NOT NULL DEFAULT 0,
  ExclusivoMarquesinaInActivo INT NOT NULL DEFAULT 0,
  ExclusivoTagPanelValido INT NOT NULL DEFAULT 0,
  RetardoPanel INT NOT NULL DEFAULT 0,
  PosicionX INT NOT NULL DEFAULT 0,
  PosicionY INT NOT NULL DEFAULT 0,
  PosicionXExcentos INT NOT NULL DEFAULT 0,
  PosicionYExcentos INT NOT NULL DEFAULT 0,
  GuardarLogCobro INT NOT NULL DEFAULT 0,
  GuardarLogTarjeta INT NOT NULL DEFAULT 0,
  DesconexionDispositivos INT NOT NULL DEFAULT 0,
  TomarFoto INT NOT NULL DEFAULT 0,
  FTPRespaldoPlacas VARCHAR(255) NOT NULL DEFAULT '',
  TipoClasificacion VARCHAR(255) NOT NULL DEFAULT '',
  UsuarioAIX VARCHAR(255) NOT NULL DEFAULT '',
  PasswordAIX VARCHAR(255) NOT NULL DEFAULT '',
  URL VARCHAR(255) NOT NULL DEFAULT '',
  URLAIX VARCHAR(255) NOT NULL DEFAULT '',
  IPDisplay VARCHAR(255) NOT NULL DEFAULT '',
  ambiente VARCHAR(255) NOT NULL DEFAULT '',
  ambienteURL VARCHAR(255) NOT NULL DEFAULT '',
  UsuarioTPV VARCHAR(255) NOT NULL DEFAULT '',
  PasswordTPV VARCHAR(255) NOT NULL DEFAULT '',
  Sentido VARCHAR(255) NOT NULL DEFAULT ''
);
CREATE TABLE Prefijos (
  CasetaID INT,
  PreFijo VARCHAR(20),
  PosFijo VARCHAR(20),
  Activo BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE Sanciones (
  SancionID INT NOT NULL AUTO_INCREMENT,
  TagID VARCHAR(50),
  Fecha DATETIME,
  Observacion VARCHAR(500),
  PRIMARY KEY (SancionID)
);
CREATE TABLE Secuencia (
  Tipo VARCHAR(10),
  Duracion INT,
  TLP VARCHAR(10),
  Prioridad INT
);
CREATE TABLE svg_val (
  number VARCHAR(100)
);
CREATE TABLE Tarifa (
  CasetaID INT,
  TramoID INT,
  TipoPagoID VARCHAR(10),
  VehiculoID VARCHAR(10),
  Importe DECIMAL(12,2),
  FechaInicio DATETIME,
  FechaFin DATETIME,
  ImporteEjeLigero DECIMAL(12,2),
  ImporteEjePesado DECIMAL(12,2),
  FechaCarga DATETIME,
  Activo BOOLEAN NOT NULL DEFAULT 0,
  Enproceso BOOLEAN NOT NULL DEFAULT 0,
  MEE BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE TelepeajeDetalle (
  TelepeajeDetalleID INT NOT NULL AUTO_INCREMENT,
  FecHoraCruce VARCHAR(30),
  CadenaEnviada VARCHAR(500),
  FecHoraEnvio VARCHAR(30),
  FechaHoraEnvio DATETIME,
  Enviado BOOLEAN NOT NULL DEFAULT 0,
  Marca VARCHAR(30),
  num_evento VARCHAR(30),
  OperadorIAV VARCHAR(30),
  ClaseIAV VARCHAR(30),
  TipoTagIAV VARCHAR(30),
  PRIMARY KEY (TelepeajeDetalleID)
);
CREATE TABLE Tickets (
  ConsecutivoID INT NOT NULL AUTO_INCREMENT,
  CasetaID INT,
  TipoPagoID VARCHAR(10),
  GeneraFolio BOOLEAN NOT NULL DEFAULT 0,
  ImprimeBoleto BOOLEAN NOT NULL DEFAULT 0,
  AbreBarrera BOOLEAN NOT NULL DEFAULT 0,
  Ticket TEXT,
  Titulacion TEXT,
  TitulacionAlterna TEXT,
  SolicitarDatos BOOLEAN NOT NULL DEFAULT 0,
  PRIMARY KEY (ConsecutivoID)
);
CREATE TABLE TipoPago (
  TipoPagoID VARCHAR(10),
  CasetaID INT,
  Tipo VARCHAR(50),
  EsMarcacion BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE Tramo (
  TramoID INT,
  Descripcion VARCHAR(100)
);
CREATE TABLE Turno (
  TurnoID INT,
  CasetaID INT,
  Turno VARCHAR(30),
  HoraInicio VARCHAR(6),
  HoraFinal VARCHAR(6)
);
CREATE TABLE Usuario (
  UsuarioID INT,
  CasetaID INT,
  Nombre VARCHAR(50),
  ApellidoPaterno VARCHAR(50),
  ApellidoMaterno VARCHAR(50),
  Password VARCHAR(50),
  UsuarioTipoID INT,
  Activo VARCHAR(20),
  Fecha DATETIME
);
CREATE TABLE UsuarioTipo (
  UsuarioTipoID INT,
  Descripcion VARCHAR(50)
);
CREATE TABLE Vehiculo (
  VehiculoID VARCHAR(10),
  Vehiculo VARCHAR(50)
);
CREATE TABLE Bitacora (
  BitacoraID INT NOT NULL AUTO_INCREMENT,
  UsuarioID INT,
  MovimientoID INT,
  Descripcion VARCHAR(4000),
  CarrilID INT,
  Cuerpo VARCHAR(5),
  Fecha DATETIME,
  PRIMARY KEY (BitacoraID)
);
CREATE TABLE HistorialLecturas (
  HistorialLecturasID INT NOT NULL AUTO_INCREMENT,
  Tipo VARCHAR(30),
  Descripcion VARCHAR(1000),
  TagID VARCHAR(50),
  Fecha DATETIME,
  PRIMARY KEY (HistorialLecturasID)
);

-- ===== telepeaje =====
DROP DATABASE IF EXISTS telepeaje;
CREATE DATABASE telepeaje CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE telepeaje;

CREATE TABLE Toll (
  TagID VARCHAR(50),
  TipoTag SMALLINT,
  FechaSaldo DATETIME,
  Saldo DECIMAL(12,2),
  FechaProceso DATETIME,
  ClaseID INT,
  EstadoID SMALLINT,
  SituacionID INT
);
CREATE TABLE EstatusBase (
  EstatusAct VARCHAR(20),
  EstatusID INT
);
CREATE TABLE Tarjetas (
  n_tarjeta VARCHAR(50),
  estatus INT,
  type INT,
  clase INT,
  saldo DECIMAL(12,2),
  Operador VARCHAR(20)
);

-- ===== peaje_tlp =====
DROP DATABASE IF EXISTS peaje_tlp;
CREATE DATABASE peaje_tlp CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE peaje_tlp;

CREATE TABLE AsiganacionPadron (
  UsuarioID INT,
  TagID VARCHAR(50),
  TipoTagID INT,
  Activo BOOLEAN DEFAULT 0,
  Vigencia DATE
);

-- ===== peaje_residente =====
DROP DATABASE IF EXISTS peaje_residente;
CREATE DATABASE peaje_residente CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE peaje_residente;

CREATE TABLE asiganacionpadron (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  DomicilioID INT,
  ResidenteID INT,
  TagID VARCHAR(50),
  PlacaID INT,
  TipoTagID INT,
  VehiculoID VARCHAR(10),
  Asignado INT,
  Utilizados INT,
  Restante INT,
  Minimo INT,
  EstatusPadronID INT,
  FechaInicio DATETIME,
  FechaFin DATETIME,
  PagoID VARCHAR(10),
  CrucesPorDia INT,
  Reposiciones INT,
  TiempoCruce INT,
  FechaOperacion DATE,
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE residente (
  ResidenteID INT,
  Nombre VARCHAR(50),
  ApellidoPaterno VARCHAR(50),
  ApellidoMaterno VARCHAR(50)
);
CREATE TABLE placa (
  PlacaID INT,
  Descripcion VARCHAR(20)
);
CREATE TABLE tipotag (
  TipoTagID INT,
  Descripcion VARCHAR(50),
  Vigencia INT,
  Dias INT,
  Alerta INT
);
CREATE TABLE estatuspadron (
  EstatusPadronID INT,
  Descripcion VARCHAR(50)
);
CREATE TABLE afororesidente (
  AforoResidenteID INT NOT NULL AUTO_INCREMENT,
  CasetaID INT,
  FechaOperacion DATE,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  Secuencial INT,
  NumeroTarjeta VARCHAR(50),
  TipoTarjeta VARCHAR(30),
  FechaMarcacionCR DATETIME,
  PRIMARY KEY (AforoResidenteID)
);

-- ===== peaje_remoto =====
DROP DATABASE IF EXISTS peaje_remoto;
CREATE DATABASE peaje_remoto CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE peaje_remoto;

CREATE TABLE aforo (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  DetectadosPREID INT,
  CasetaID INT,
  FechaOperacion DATE,
  FechaTurno DATE,
  TurnoID INT,
  HoraEvento TIME,
  TramoID INT,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  Secuencial INT,
  Folio INT,
  VehiculoID_ECT VARCHAR(10),
  TipoVehiculo_ECT VARCHAR(10),
  Importe_ECT DECIMAL(12,2),
  TarifaEE_ECT DECIMAL(12,2),
  TipoEje_ECT VARCHAR(10),
  CantidadEje_ECT INT,
  ImporteEE_ECT DECIMAL(12,2),
  VehiculoID_CR VARCHAR(10),
  Importe_CR DECIMAL(12,2),
  TipoVehiculo_CR VARCHAR(10),
  TarifaEE_CR DECIMAL(12,2),
  TipoEje_CR VARCHAR(10),
  CantidadEje_CR INT,
  ImporteEE_CR DECIMAL(12,2),
  PagoID VARCHAR(10),
  ExcentoID INT,
  UsuarioID INT,
  NumeroTarjeta VARCHAR(50),
  TipoTarjeta VARCHAR(30),
  FechaMarcacionCR DATETIME,
  CodigoFacturacion VARCHAR(255),
  Pagado BOOLEAN DEFAULT 0,
  Importe_EAP DECIMAL(12,2),
  TipoEje_EAP VARCHAR(10),
  CantidadEje_EAP INT,
  TarifaEE_EAP DECIMAL(12,2),
  ImporteEE_EAP DECIMAL(12,2),
  FechaDeteccionEAP DATETIME,
  FechaDeteccionECT DATETIME,
  VehiculoID_EAP VARCHAR(10),
  TipoVehiculo_EAP VARCHAR(10),
  Fecha DATETIME,
  Placas VARCHAR(20),
  TramoIDOrigen INT,
  OperacionID INT,
  Residente VARCHAR(150),
  Autorizacion VARCHAR(50),
  Importe DECIMAL(12,2),
  OperadorTLP VARCHAR(20),
  TipoTLP VARCHAR(10),
  CategoriaTLP VARCHAR(10),
  EstatusTLP BOOLEAN DEFAULT 0,
  NombreImagen VARCHAR(255),
  Replicado BOOLEAN DEFAULT 0,
  Cancelado BOOLEAN DEFAULT 0,
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE alarma (
  AlarmaID INT,
  TipoID INT,
  Descripcion VARCHAR(255)
);
CREATE TABLE asiganacionpadron (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  DomicilioID INT,
  ResidenteID INT,
  TagID VARCHAR(50),
  PlacaID INT,
  TipoTagID INT,
  VehiculoID VARCHAR(10),
  Asignado INT,
  Utilizados INT,
  Restante INT,
  Minimo INT,
  EstatusPadronID INT,
  FechaInicio DATETIME,
  FechaFin DATETIME,
  PagoID VARCHAR(10),
  CrucesPorDia INT,
  Reposiciones INT,
  TiempoCruce INT,
  FechaOperacion DATE,
  FotoVehiculo LONGBLOB,
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE residente (
  ResidenteID INT,
  Nombre VARCHAR(50),
  ApellidoPaterno VARCHAR(50),
  ApellidoMaterno VARCHAR(50)
);
CREATE TABLE placa (
  PlacaID INT,
  Descripcion VARCHAR(20)
);
CREATE TABLE tipotag (
  TipoTagID INT,
  Descripcion VARCHAR(50),
  Vigencia INT,
  Dias INT,
  Alerta INT
);
CREATE TABLE estatuspadron (
  EstatusPadronID INT,
  Descripcion VARCHAR(50)
);
CREATE TABLE carril (
  CarrilID INT,
  Cuerpo VARCHAR(5),
  TipoAccionID INT
);
CREATE TABLE detallealarma (
  Consecutivo INT NOT NULL AUTO_INCREMENT,
  Fecha DATE,
  Hora TIME,
  UsuarioID INT,
  Cuerpo VARCHAR(5),
  CarrilID INT,
  CarrilNacional INT,
  AlarmaID INT,
  CasetaID INT,
  Descripcion VARCHAR(4000),
  Enviado BOOLEAN DEFAULT 0,
  Folio VARCHAR(255),
  TurnoID INT,
  Solicitud SMALLINT,
  PRIMARY KEY (Consecutivo)
);
CREATE TABLE detalleturno (
  DetalleTurnoID INT NOT NULL AUTO_INCREMENT,
  TurnoID INT,
  CasetaID INT,
  TramoID INT,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  UsuarioID INT,
  FechaOperacion DATE,
  FechaTurno DATE,
  HoraInicio TIME,
  FechaFin DATE,
  HoraFin TIME,
  EstatusCarril VARCHAR(20),
  Cerrado BOOLEAN DEFAULT 0,
  Operacion VARCHAR(30),
  OperacionID INT,
  EncargadoTurnoID INT,
  FolioCierre VARCHAR(50),
  FecHrDebeCerrar DATETIME,
  PRIMARY KEY (DetalleTurnoID)
);
CREATE TABLE operacion (
  RetiroID INT NOT NULL AUTO_INCREMENT,
  CasetaID INT,
  TramoID INT,
  UsuarioID INT,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  CarrilNacional INT,
  TurnoID INT,
  FechaOperacion DATE,
  FechaTurno DATE,
  HoraInicio TIME,
  Importe DECIMAL(12,2),
  TipoMoneda VARCHAR(20),
  TipoOperacion VARCHAR(20),
  EsDeOrigenArqueo BOOLEAN DEFAULT 0,
  OperacionID INT,
  RutaArchivo VARCHAR(255),
  RetiroFondo BOOLEAN DEFAULT 0,
  PRIMARY KEY (RetiroID)
);
CREATE TABLE solicitud (
  SolicitudID INT NOT NULL AUTO_INCREMENT,
  CarrilID INT,
  Cuerpo VARCHAR(5),
  TipoAccionID INT,
  JefeTurnoID INT,
  UsuarioID INT,
  Importe DECIMAL(12,2),
  Atendido BOOLEAN DEFAULT 0,
  Fecha DATETIME,
  PRIMARY KEY (SolicitudID)
);
CREATE TABLE svg_val (
  number VARCHAR(100)
);
CREATE TABLE tarifa (
  CasetaID INT,
  TramoID INT,
  TipoPagoID VARCHAR(10),
  VehiculoID VARCHAR(10),
  Importe DECIMAL(12,2),
  FechaInicio DATETIME,
  FechaFin DATETIME,
  ImporteEjeLigero DECIMAL(12,2),
  ImporteEjePesado DECIMAL(12,2),
  FechaCarga DATETIME,
  Activo BOOLEAN DEFAULT 0,
  Enproceso BOOLEAN DEFAULT 0,
  MEE BOOLEAN DEFAULT 0
);
CREATE TABLE usuario (
  UsuarioID INT,
  CasetaID INT,
  Nombre VARCHAR(50),
  ApellidoPaterno VARCHAR(50),
  ApellidoMaterno VARCHAR(50),
  Password VARCHAR(50),
  UsuarioTipoID INT,
  Activo VARCHAR(20),
  Fecha DATETIME
);
CREATE TABLE vehiculo (
  VehiculoID VARCHAR(10),
  Vehiculo VARCHAR(50),
  Clase VARCHAR(10)
);
