-- The plainest data a lane needs to start, loaded after 10-esquema.sql and 20-procedimientos.sql.
-- One plaza (CasetaID 1) on one section (TramoID 1) with one active lane (CarrilID 1, body 'A',
-- operation NORMAL, counting POS), its devices (all inactive but the plaza's MySQL server, whose
-- encrypted connection fields are left empty), 13 vehicle classes and their fares, the payment
-- types, tickets, three shifts, the folio counters, the device states and the alarm catalogue.
-- Users: cashier 1001 / password 1234, shift supervisor 2001 / password 4321.
-- No licence row: the licence is never valid on this machine.
-- Each table is emptied before it is filled, so loading twice works.
USE peaje_local;

DELETE FROM Autopista;
INSERT INTO Autopista (AutopistaID, Descripcion, Activo) VALUES (1, 'Autopista Uno', 1);

DELETE FROM Caseta;
INSERT INTO Caseta (CasetaID, Descripcion, AutopistaID, EsActivo) VALUES (1, 'Plaza Uno', 1, 1);

DELETE FROM Tramo;
INSERT INTO Tramo (TramoID, Descripcion) VALUES (1, 'Tramo Uno');

DELETE FROM CasetaTramo;
INSERT INTO CasetaTramo (CasetaID, TramoID, Activo) VALUES (1, 1, 1);

DELETE FROM ModoOperacion;
INSERT INTO ModoOperacion (OperacionID, Operacion, Impresiones, Sleep, EsActivo) VALUES
  (1, 'NORMAL', 1, 0, 1),
  (2, 'ANTICIPADO', 1, 0, 1),
  (3, 'EMERGENTE', 1, 0, 1),
  (4, 'TAG', 1, 0, 1);

DELETE FROM Carril;
INSERT INTO Carril (CarrilID, CarrilNacional, Cuerpo, CasetaID, Caseta, TramoID, Tramo, IPServidor, IPTelepeaje, IPFTP,
  Operacion, OperacionID, Aforo, Tolerancia, EsReversible, IPReversible, EsManual, IVA, TiempoEAP, OmitirTolerancia, MaximoDE,
  OpcionesCorte, ValidaLogin, MostrarConfiguracion, ForzarCorte, ImprimirTira, EncriptarTira, PDFTira, IPFTPLocal,
  SolicitarAutorizacion, SolicitarFondoInicial, SolicitarPlacas, MostrarTramos, MismaTarifaTramos, CobrarEEL, UnidadUSB,
  FechaMantenimiento, SentidoID, SaldoNFC, LogTelepeaje, ToleranciaTelepeaje, Plaza, GenerarTXT, TipoTXT, MostrarDisplay,
  MostrarMarcacion, Mini, AccionRemoto, ValorIVA, AlarmaVideo, ID, ManualTPV, AutopistaID, TLPTiempoLectura,
  TLPCobroAutomatico, TLPCorteAutomatico, TLPDE, TipoDeteccion, SaldoMinimo, URL, TLPCruce, TecladoNumerico,
  FTPLocalBoleto, FTPRemotoBoleto, Activo)
VALUES (1, 1, 'A', 1, 'Plaza Uno', 1, 'Tramo Uno', '127.0.0.1', '127.0.0.1', '',
  'NORMAL', 1, 'POS', 5, 0, '', 1, 16.00, 5, 0, 0,
  1, 1, 1, 0, 0, 0, 0, 'Fotos',
  1, 0, 0, 0, 1, 0, 'USB',
  NOW(), 1, 0.00, 0, 0, 'Plaza Uno', 0, '', 1,
  1, 0, 0, 1.16, 0, '1', 0, 1, 0,
  0, 0, 30, '', 0.00, '', 0, 0,
  '', '', 1);

DELETE FROM Plazas;
INSERT INTO Plazas (CasetaID, Carril, Cuerpo, TiempoPago, TiempoEAP, RetardoHiloDisplayPOS, MostrarBotonELU, MostrarBotonIAV,
  TiempoCaducadoLecturas, RangoSincronizacion, RangoDesconexion, RangoReplicacion, TiempoCruce, TiempoReapertura, Sentido)
VALUES (1, 1, 'A', 5, 5, 100, 1, 1, 30, 60, 60, 60, 5, 60, 'A');

-- The lane's devices. Only the plaza's MySQL server is active; its connection fields are stored
-- encrypted on a real lane and are left empty here.
DELETE FROM Dispositivo;
INSERT INTO Dispositivo (CasetaID, Dispositivo, Marca, Activo, IP, IPInterna, TCP, SerialSuperior, SerialInferior, Velocidad, Retardo) VALUES
  (1, 'DISPLAY', 'DISPLAYKZS', 0, 0, '127.0.0.1', '9101', '0', '0', 9600, 100),
  (1, 'IMPRESORA', 'EPSON', 0, 0, '127.0.0.1', '9102', '0', '0', 9600, 100),
  (1, 'TITULACION', 'ECLIPSE', 0, 0, '127.0.0.1', '9103', '0', '0', 9600, 100),
  (1, 'TARJETA', 'RELEVADORES', 0, 0, '127.0.0.1', '9104', '0', '0', 9600, 100),
  (1, 'PISO', 'BANDA', 0, 0, '127.0.0.1', '9105', '0', '0', 9600, 100),
  (1, 'PISOEAP', 'BANDA', 0, 0, '127.0.0.1', '9106', '0', '0', 9600, 100),
  (1, 'TELEPEAJE', 'KAPSCH', 0, 0, '127.0.0.1', '9107', '0', '0', 9600, 100),
  (1, 'NFC', 'NFC', 0, 0, '127.0.0.1', '9108', '0', '0', 9600, 100),
  (1, 'PLACA', 'CAMARA', 0, 0, '127.0.0.1', '9109', '0', '0', 9600, 100),
  (1, 'CONSOLA', 'CONSOLA', 0, 0, '127.0.0.1', '9110', '0', '0', 9600, 100),
  (1, 'LECTORQR', 'QR', 0, 0, '127.0.0.1', '9111', '0', '0', 9600, 100),
  (1, 'FIRMA', 'FIRMA', 0, 0, '', '', '0', '0', 0, 0),
  (1, 'MARQUESINA', 'MARQUESINA', 0, 0, '127.0.0.1', '9112', '0', '0', 9600, 100),
  (1, 'PADRONNFC', 'PADRONNFC', 0, 0, '', '', '0', '0', 0, 0),
  (1, 'Replicador', 'REPLICADOR', 0, 0, '127.0.0.1', '9113', '0', '0', 0, 0),
  (1, 'BASEDATOS', 'MYSQL', 1, 1, '', '', '0', '0', 0, 0);

DELETE FROM Vehiculo;
INSERT INTO Vehiculo (VehiculoID, Vehiculo) VALUES
  ('T01A', 'AUTOMOVIL'), ('T01M', 'MOTOCICLETA'),
  ('T02B', 'AUTOBUS 2 EJES'), ('T03B', 'AUTOBUS 3 EJES'), ('T04B', 'AUTOBUS 4 EJES'),
  ('T02C', 'CAMION 2 EJES'), ('T03C', 'CAMION 3 EJES'), ('T04C', 'CAMION 4 EJES'), ('T05C', 'CAMION 5 EJES'),
  ('T06C', 'CAMION 6 EJES'), ('T07C', 'CAMION 7 EJES'), ('T08C', 'CAMION 8 EJES'), ('T09C', 'CAMION 9 EJES');

-- Payment types: EsMarcacion = 1 for the types a crossing is charged or recorded with.
DELETE FROM TipoPago;
INSERT INTO TipoPago (TipoPagoID, CasetaID, Tipo, EsMarcacion) VALUES
  ('NOR', 1, 'EFECTIVO', 1), ('IAV', 1, 'TELEPEAJE', 1), ('TDC', 1, 'TARJETA BANCARIA', 1),
  ('VSC', 1, 'EXENTO', 1), ('RSP', 1, 'RESIDENTE', 1), ('ELU', 1, 'ELUDIDO', 1), ('DE', 1, 'DETECTADO', 1),
  ('RVS', 1, 'REVERSA', 1), ('RHZ', 1, 'RECHAZADO', 1), ('MAN', 1, 'MANUAL', 1),
  ('FON', 1, 'FONDO INICIAL', 0), ('RET', 1, 'RETIRO', 0), ('ARQ', 1, 'ARQUEO', 0);

DELETE FROM DetalleTipoPago;
INSERT INTO DetalleTipoPago (CasetaID, TipoPagoID, VehiculoID, Activo)
  SELECT 1, P.TipoPagoID, V.VehiculoID, 1 FROM TipoPago P CROSS JOIN Vehiculo V WHERE P.EsMarcacion = 1;

DELETE FROM ModoOperacionDetalle;
INSERT INTO ModoOperacionDetalle (CasetaID, TipoPagoID, OperacionID, Activo)
  SELECT 1, P.TipoPagoID, M.OperacionID, 1 FROM TipoPago P CROSS JOIN ModoOperacion M WHERE P.EsMarcacion = 1;

-- Fares of every class for every charged type (exempt crossings are charged 0).
DELETE FROM Tarifa;
INSERT INTO Tarifa (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe, FechaInicio, FechaFin, ImporteEjeLigero,
                    ImporteEjePesado, FechaCarga, Activo, Enproceso, MEE)
  SELECT 1, 1, P.TipoPagoID, F.VehiculoID, IF(P.TipoPagoID = 'VSC', 0, F.Importe), '2020-01-01 00:00:00',
         '2099-12-31 23:59:59', IF(P.TipoPagoID = 'VSC', 0, 25.00), IF(P.TipoPagoID = 'VSC', 0, 35.00), NOW(), 1, 0, 0
    FROM TipoPago P CROSS JOIN (
      SELECT 'T01A' AS VehiculoID, 50.00 AS Importe UNION ALL SELECT 'T01M', 25.00 UNION ALL
      SELECT 'T02B', 90.00 UNION ALL SELECT 'T03B', 90.00 UNION ALL SELECT 'T04B', 115.00 UNION ALL
      SELECT 'T02C', 90.00 UNION ALL SELECT 'T03C', 90.00 UNION ALL SELECT 'T04C', 120.00 UNION ALL
      SELECT 'T05C', 120.00 UNION ALL SELECT 'T06C', 150.00 UNION ALL SELECT 'T07C', 150.00 UNION ALL
      SELECT 'T08C', 150.00 UNION ALL SELECT 'T09C', 150.00) F
   WHERE P.EsMarcacion = 1;

-- Ticket templates (the program fills the |Field markers).
DELETE FROM Tickets;
INSERT INTO Tickets (CasetaID, TipoPagoID, GeneraFolio, ImprimeBoleto, AbreBarrera, Ticket, Titulacion, TitulacionAlterna, SolicitarDatos)
  SELECT 1, TipoPagoID, EsMarcacion, 1, EsMarcacion,
         CONCAT('|Caseta|EnterCarril: |CarrilNacional |Cuerpo|EnterFecha: |Fecha |Hora|EnterFolio: |Folio Sec: |Secuencial',
                '|EnterClase: |VehiculoID|EnterPago: |PagoID|EnterTotal: $|Total|EnterCajero: |Cajero|Enter'),
         'Carril |CarrilID |Cuerpo Clase |VehiculoID Pago |PagoID', '',
         IF(TipoPagoID IN ('VSC', 'RSP'), 1, 0)
    FROM TipoPago;

DELETE FROM Turno;
INSERT INTO Turno (TurnoID, CasetaID, Turno, HoraInicio, HoraFinal) VALUES
  (1, 1, 'PRIMERO', '060000', '135959'),
  (2, 1, 'SEGUNDO', '140000', '215959'),
  (3, 1, 'TERCERO', '220000', '055959');

DELETE FROM UsuarioTipo;
INSERT INTO UsuarioTipo (UsuarioTipoID, Descripcion) VALUES
  (1, 'ADMINISTRADOR'), (2, 'ENCARGADO DE TURNO'), (3, 'SUPERVISOR'), (4, 'AUDITOR'), (5, 'CAJERO');

DELETE FROM Usuario;
INSERT INTO Usuario (UsuarioID, CasetaID, Nombre, ApellidoPaterno, ApellidoMaterno, Password, UsuarioTipoID, Activo, Fecha) VALUES
  (1001, 1, 'ANA', 'CAJERA', 'UNO', '1234', 5, 'Activo', NOW()),
  (2001, 1, 'LUIS', 'SUPERVISOR', 'UNO', '4321', 3, 'Activo', NOW());

DELETE FROM Secuencia;
INSERT INTO Secuencia (Tipo, Duracion, TLP, Prioridad) VALUES ('I', 1, 'I', 1), ('TLP', 2, 'TLP', 2);

-- Folio and sequence counters per operation mode and body.
DELETE FROM Folio;
INSERT INTO Folio (Folio, Secuencial, OperacionID, Sentido)
  SELECT 0, 0, OperacionID, 'A' FROM ModoOperacion;

DELETE FROM Accion;
INSERT INTO Accion (TipoAccionID, Fecha) VALUES (27, NOW());

DELETE FROM EstatusTransacciones;
INSERT INTO EstatusTransacciones (Enviado, Mensaje, Cerrar) VALUES (0, '', 0);
DELETE FROM EstatusTransaccionesLog;
INSERT INTO EstatusTransaccionesLog (Enviado, Mensaje, Cerrar) VALUES (0, '', 0);

DELETE FROM EstadoDispositivos;
INSERT INTO EstadoDispositivos (ID, Dispositivo, Estatus, AlarmaID, Fecha) VALUES
  (1, 'TARJETA DE PISO', 'OK', 33, NOW()), (2, 'LOOP', 'OK', 35, NOW()), (3, 'CORTINA', 'OK', 39, NOW()),
  (4, 'ENERGIA', 'OK', 64, NOW()), (5, 'ALARMA 6', 'OK', 42, NOW()), (6, 'ALARMA 7', 'OK', 45, NOW()),
  (7, 'ALARMA 8', 'OK', 47, NOW()), (8, 'ALARMA 9', 'OK', 49, NOW()), (9, 'TARJETA DE RELEVADORES', 'OK', 50, NOW()),
  (10, 'BARRERA', 'OK', 52, NOW()), (11, 'RELES', 'OK', 54, NOW()), (12, 'IMPRESORA', 'OK', 59, NOW()),
  (13, 'CAMARA DE AUDITORIA', 'OK', 59, NOW()), (14, 'CAMARA DE PLACAS', 'OK', 59, NOW()), (15, 'SERVIDOR', 'OK', 59, NOW()),
  (16, 'REPLICADOR', 'OK', 59, NOW()), (17, 'ANTENA', 'OK', 61, NOW()), (18, 'LOOP DE PRESENCIA', 'OK', 37, NOW()),
  (19, 'DISPLAY', 'OK', 59, NOW()), (20, 'TPV', 'OK', 59, NOW());

-- Alarm and incident catalogue. TipoID says what an incident does on the lane (1 caption,
-- 14 open barrier, 57/58 plaza taken/released); 0 is a plain record.
DELETE FROM Alarma;
INSERT INTO Alarma (AlarmaID, TipoID, Descripcion) VALUES
  (1, 0, 'ERROR'), (2, 0, 'AVISO'), (3, 0, 'APERTURA DE TURNO'),
  (20, 1, 'INCIDENCIA EN CARRIL'), (21, 14, 'APERTURA DE BARRERA'),
  (33, 0, 'TARJETA DE PISO EN LINEA'), (34, 0, 'LOOP DESCONECTADO'), (35, 0, 'LOOP CONECTADO'),
  (36, 0, 'LOOP OBSTRUIDO'), (37, 0, 'LOOP LIBERADO'), (38, 0, 'CORTINA DESCONECTADA'), (39, 0, 'CORTINA CONECTADA'),
  (40, 0, 'CORTINA OBSTRUIDA'), (41, 0, 'CORTINA LIBERADA'), (42, 0, 'ESTADO DE DISPOSITIVO'),
  (44, 0, 'ALARMA 7 ON'), (45, 0, 'ALARMA 7 OFF'), (46, 0, 'ALARMA 8 ON'), (47, 0, 'ALARMA 8 OFF'),
  (48, 0, 'ALARMA 9 ON'), (49, 0, 'ALARMA 9 OFF'), (50, 0, 'TARJETA DE RELEVADORES EN LINEA'),
  (51, 0, 'BARRERA APAGADA'), (52, 0, 'BARRERA ENCENDIDA'), (53, 0, 'ALARMA RELE ON'), (54, 0, 'ALARMA RELE OFF'),
  (57, 0, 'TARJETA DE PISO FUERA DE LINEA'), (58, 0, 'TARJETA DE RELEVADORES FUERA DE LINEA'),
  (59, 0, 'DISPOSITIVO EN LINEA'), (60, 0, 'DISPOSITIVO FUERA DE LINEA'), (61, 0, 'ANTENA CONECTADA'),
  (62, 0, 'ANTENA DESCONECTADA'), (63, 0, 'PERDIDA DE ENERGIA'), (64, 0, 'ENERGIA REESTABLECIDA'),
  (65, 0, 'REIMPRESION VOUCHER'), (66, 0, 'RECONEXION TPV'), (67, 0, 'APERTURA EXCLUSA'), (68, 0, 'CIERRE EXCLUSA'),
  (69, 57, 'TOMA DE CASETA'), (70, 58, 'LIBERA CASETA');

USE telepeaje;
DELETE FROM EstatusBase;
INSERT INTO EstatusBase (EstatusAct, EstatusID) VALUES ('CARGADO', 1);
