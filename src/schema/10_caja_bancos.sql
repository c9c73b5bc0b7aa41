-- Cash desk, stations, accounts and banks (CajaMain, CajaInfp, Cuenta, Bancos): the columns their
-- SQL uses that the other schema files leave out. Bank accounts: holder, kind, credits, debits,
-- notes, lines and the four instruments ticked on the account.

ALTER TABLE banco
  ADD COLUMN IF NOT EXISTS btitular VARCHAR(70),
  ADD COLUMN IF NOT EXISTS btipo VARCHAR(20),
  ADD COLUMN IF NOT EXISTS bcredito DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS bdebito DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS botros VARCHAR(255) DEFAULT '',
  ADD COLUMN IF NOT EXISTS blineas INT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS instru1 TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS instru2 TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS instru3 TINYINT DEFAULT 0,
  ADD COLUMN IF NOT EXISTS instru4 TINYINT DEFAULT 0;
