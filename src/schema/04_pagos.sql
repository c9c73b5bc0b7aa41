-- Payments (PagoNew, PagoCtrlNew, Pagos, MediosPagosAdd): the payment lines of each document, the
-- company's payment means, and what the payment screens read of customers, patients and their
-- guarantee letters.

-- Payment lines: document (sidped, stipodoc), means (sidvinccpay, category stipopago), currency,
-- amount in the local currency (smontoa) and in its own (smontob), rate, open (sstatuspayme 0),
-- money out (sdebehaber), IGTF (scontar), the cashier (suser) and station (sidequipo).

ALTER TABLE ispagos
  ADD COLUMN IF NOT EXISTS sidpayme INT AUTO_INCREMENT PRIMARY KEY,
  ADD COLUMN IF NOT EXISTS sidvinccpay TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS sfree TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS sinborrable BOOL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS sidcomplent INT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS sidrelation INT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS sidequipo INT DEFAULT 0;

-- The company's payment means: name, currency (0 local, 1 Monex1, 2 Monex2), category (as
-- Prod_listados.DevCategoriaMedioPagoSTR), 0 takes in and gives out money, 1 only takes in, 2
-- only gives out; automatic payment, and the bank account it moves (banco.bid, 0 none).
CREATE TABLE IF NOT EXISTS fmediospagos (mpidcode INT NOT NULL PRIMARY KEY);
ALTER TABLE fmediospagos
  ADD COLUMN IF NOT EXISTS mpnombre VARCHAR(20) DEFAULT '',
  ADD COLUMN IF NOT EXISTS mpmoneda TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS mpcategoria TINYINT DEFAULT 1,
  ADD COLUMN IF NOT EXISTS mpemiteorecibe TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS mautopago BOOL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS mpidbanco INT DEFAULT 0;
ALTER TABLE clientes
  ADD COLUMN IF NOT EXISTS ccompras DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS cultimacompra DOUBLE DEFAULT 0;
ALTER TABLE pacientes
  ADD COLUMN IF NOT EXISTS chistoria VARCHAR(30);

-- Guarantee letters of the patients' insurers.
CREATE TABLE IF NOT EXISTS acartas (aval VARCHAR(30));
ALTER TABLE acartas
  ADD COLUMN IF NOT EXISTS aidpaciente INT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS afecha DATE,
  ADD COLUMN IF NOT EXISTS vfecha DATE,
  ADD COLUMN IF NOT EXISTS ainterviene VARCHAR(100),
  ADD COLUMN IF NOT EXISTS aseguro VARCHAR(100);
ALTER TABLE productos ADD COLUMN IF NOT EXISTS prestinge INT DEFAULT 0;
ALTER TABLE vendedores ADD COLUMN IF NOT EXISTS vnombre VARCHAR(70);

CREATE TABLE IF NOT EXISTS employes (emrif VARCHAR(22) NOT NULL PRIMARY KEY);
ALTER TABLE employes
  ADD COLUMN IF NOT EXISTS emdeudaactual DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS emfechafalta DATE;
