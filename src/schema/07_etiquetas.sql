-- Labels (Etiquet): the product and service columns that the label designer reads.

ALTER TABLE productos
  ADD COLUMN IF NOT EXISTS pmaxp2 DOUBLE DEFAULT 0,
  ADD COLUMN IF NOT EXISTS pmaxp3 DOUBLE DEFAULT 0;
ALTER TABLE servicios
  ADD COLUMN IF NOT EXISTS stasac DOUBLE DEFAULT 0;
