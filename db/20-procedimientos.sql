-- Stored procedures the lane calls on its local database (peaje_local), loaded after 10-esquema.sql.
--   spToll_Estatus           state of the tag list (EstatusID 1 = list loaded)
--   spToll_Tag(tag)          the tag's state, type, class and balance (EstadoID, TipoTag, ClaseID, Saldo)
--   spToll_TagID(tag)        the tag's balance (Saldo)
--   spToll(tag)              a row when the tag is active (EstadoID 1)
--   spDetectados_Consulta(t) the detections waiting in DetectadosPRE, oldest first ('' = all, else that tag)
--   stp_list_eventos_aforo   the crossings of Aforo, filtered as the events log asks
--   stp_list_resumen_aforo   the crossings of Aforo summed per lane, shift, section, mode, payment and class
USE peaje_local;

DROP PROCEDURE IF EXISTS spToll_Estatus;
DROP PROCEDURE IF EXISTS spToll_Tag;
DROP PROCEDURE IF EXISTS spToll_TagID;
DROP PROCEDURE IF EXISTS spToll;
DROP PROCEDURE IF EXISTS spDetectados_Consulta;
DROP PROCEDURE IF EXISTS stp_list_eventos_aforo;
DROP PROCEDURE IF EXISTS stp_list_resumen_aforo;

DELIMITER //

CREATE PROCEDURE spToll_Estatus()
BEGIN
  SELECT EstatusID, EstatusAct FROM telepeaje.EstatusBase;
END//

CREATE PROCEDURE spToll_Tag(IN pTagID VARCHAR(50))
BEGIN
  SELECT TagID, EstadoID, TipoTag, ClaseID, Saldo, SituacionID, FechaSaldo
    FROM telepeaje.Toll WHERE TagID = pTagID;
END//

CREATE PROCEDURE spToll_TagID(IN pTagID VARCHAR(50))
BEGIN
  SELECT TagID, Saldo FROM telepeaje.Toll WHERE TagID = pTagID;
END//

CREATE PROCEDURE spToll(IN pTagID VARCHAR(50))
BEGIN
  SELECT TagID, EstadoID, TipoTag, ClaseID, Saldo
    FROM telepeaje.Toll WHERE TagID = pTagID AND EstadoID = 1;
END//

CREATE PROCEDURE spDetectados_Consulta(IN pTagID VARCHAR(50))
BEGIN
  SELECT DetectadosPREID, TagID, FechaDeteccionECT
    FROM DetectadosPRE
   WHERE pTagID = '' OR TagID = pTagID
   ORDER BY DetectadosPREID;
END//

CREATE PROCEDURE stp_list_eventos_aforo(IN pFechaInicio VARCHAR(30), IN pFechaFin VARCHAR(30), IN pTurnoID INT,
                                        IN pPagoID VARCHAR(10), IN pTipo VARCHAR(20), IN pValor VARCHAR(50))
BEGIN
  SELECT Consecutivo, CasetaID, CarrilID, Cuerpo, TurnoID, FechaOperacion, HoraEvento, Secuencial, Folio,
         PagoID, VehiculoID_CR, TipoVehiculo_CR, Importe_CR, ImporteEE_CR, NumeroTarjeta, Placas, Fecha, Cancelado
    FROM Aforo
   WHERE (pFechaInicio = '' OR Fecha >= pFechaInicio)
     AND (pFechaFin = '' OR Fecha <= pFechaFin)
     AND (pTurnoID = 0 OR TurnoID = pTurnoID)
     AND (pPagoID = '' OR PagoID = pPagoID)
     AND (pValor = '' OR (pTipo = 'Folio' AND Folio = pValor) OR (pTipo <> 'Folio' AND Secuencial = pValor))
   ORDER BY Consecutivo;
END//

CREATE PROCEDURE stp_list_resumen_aforo(IN pFechaInicio VARCHAR(30), IN pFechaFin VARCHAR(30))
BEGIN
  SELECT A.CarrilID AS Carril,
         COALESCE(A.Cuerpo, '') AS Cuerpo,
         COALESCE(T.Turno, CAST(A.TurnoID AS CHAR)) AS Turno,
         COALESCE(TR.Descripcion, '') AS Tramo,
         COALESCE(M.Operacion, '') AS Operacion,
         COALESCE(A.PagoID, '') AS Pago,
         COUNT(*) AS Cantidad,
         CONCAT(COALESCE(A.VehiculoID_CR, ''), COALESCE(A.TipoVehiculo_CR, '')) AS Vehiculo,
         COALESCE(A.Importe_CR, 0) AS PrecioUnitario,
         SUM(COALESCE(A.Importe_CR, 0) + COALESCE(A.ImporteEE_CR, 0)) AS Total
    FROM Aforo A
    LEFT JOIN Turno T ON T.TurnoID = A.TurnoID AND T.CasetaID = A.CasetaID
    LEFT JOIN Tramo TR ON TR.TramoID = A.TramoID
    LEFT JOIN ModoOperacion M ON M.OperacionID = A.OperacionID
   WHERE A.Cancelado = 0
     AND (pFechaInicio = '' OR A.Fecha >= pFechaInicio)
     AND (pFechaFin = '' OR A.Fecha <= pFechaFin)
   GROUP BY Carril, Cuerpo, Turno, Tramo, Operacion, Pago, Vehiculo, PrecioUnitario
   ORDER BY Carril, Cuerpo, Turno, Pago, Vehiculo;
END//

DELIMITER ;
