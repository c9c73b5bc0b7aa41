-- Reports (ReportsAll, Reportes, RventasNew, Espreports, CartasListados, SucFilialConsult): the tables
-- and columns that their SQL reads. tyctallavinc holds the size names that DevTallaName looks up.

ALTER TABLE productos
  ADD COLUMN IF NOT EXISTS plinida INT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS psublineaa VARCHAR(50),
  ADD COLUMN IF NOT EXISTS pmarca VARCHAR(50),
  ADD COLUMN IF NOT EXISTS pubicaplace VARCHAR(10),
  ADD COLUMN IF NOT EXISTS pcostoxuniini DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS pcostoinventi DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ptotalentradas DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ptotalajustado DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ptotalproducido DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ptotinproduce DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS pehoy DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS petotalhoy DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS pobservacion VARCHAR(50),
  ADD COLUMN IF NOT EXISTS psucursal DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS prestinmax INT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS pintercode VARCHAR(30),
  ADD COLUMN IF NOT EXISTS pdatevoid VARCHAR(20),
  ADD COLUMN IF NOT EXISTS pcahonta TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS plock TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS pwneg TINYINT DEFAULT 0;
ALTER TABLE lotes
  ADD COLUMN IF NOT EXISTS lpcosto DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS lpor DOUBLE DEFAULT 0;

CREATE TABLE IF NOT EXISTS iestainvent (
  idate DATE,
  istarinv DOUBLE DEFAULT 0,
  istarinv_qty DOUBLE DEFAULT 0,
  ifinalinv DOUBLE DEFAULT 0,
  ifinalinv_qty DOUBLE DEFAULT 0,
  iininv DOUBLE DEFAULT 0,
  iininv_qty DOUBLE DEFAULT 0,
  ioutvinv DOUBLE DEFAULT 0,
  ioutvinv_qty DOUBLE DEFAULT 0,
  ioutajinv DOUBLE DEFAULT 0,
  ioutajinv_qty DOUBLE DEFAULT 0,
  iinprodinv DOUBLE DEFAULT 0,
  iinprodinv_qty DOUBLE DEFAULT 0,
  ioutprodinv DOUBLE DEFAULT 0,
  ioutprodinv_qty DOUBLE DEFAULT 0,
  isendsuc DOUBLE DEFAULT 0,
  isendsuc_qty DOUBLE DEFAULT 0,
  itasacambio DOUBLE DEFAULT 0
);

CREATE TABLE IF NOT EXISTS efilial (
  filid INT NOT NULL PRIMARY KEY,
  fil_name VARCHAR(100),
  fil_ip VARCHAR(60),
  fil_equipo VARCHAR(60),
  fil_op1 TINYINT DEFAULT 0,
  fil_op2 TINYINT DEFAULT 0,
  fil_op3 TINYINT DEFAULT 0,
  fil_op4 TINYINT DEFAULT 0,
  fil_anun INT DEFAULT 0,
  fil_observa VARCHAR(200)
);

CREATE TABLE IF NOT EXISTS lugarprod (
  ljdoc VARCHAR(20),
  ljclave VARCHAR(5),
  ljfecha DATE,
  ljfechavence DATE,
  ljotros VARCHAR(140),
  ljdebe DOUBLE DEFAULT 0,
  ljTototr1 DOUBLE DEFAULT 0
);
ALTER TABLE clientes
  ADD COLUMN IF NOT EXISTS cigrupo INT DEFAULT 0;
ALTER TABLE usuarios
;
