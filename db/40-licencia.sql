-- The lane's licence (Negocio.Operacion_Cls), in the lane's own database. A licence is in force
-- only while Estatus is 'VIGENTE', the clock is between FechaInicio and FechaFin and the licence
-- server accepts its Clave; the program marks it 'CADUCADO' when it is not. No row is loaded: only
-- an activation accepted by the licence server may add one, and this installation has none.
USE peaje_local;

CREATE TABLE IF NOT EXISTS Licencia (
  LicenciaID INT NOT NULL AUTO_INCREMENT,
  Clave VARCHAR(255),
  FechaInicio DATETIME,
  FechaFin DATETIME,
  Estatus VARCHAR(20),
  PRIMARY KEY (LicenciaID)
);
