-- Purchase orders (OrdenC), goods reception (RecepcInven) and their list (ListOc): the order and
-- reception headers in ordencyr (otipo 0 orders, 1 receptions), the products, services and
-- suppliers they read, the stock a reception brings in and the counters n (orders, corre14) and
-- s (receptions, corre20). The lines of each order and reception live in OrBuy\ and RecpMer\ files.

ALTER TABLE productos
  ADD COLUMN IF NOT EXISTS pmedempaque VARCHAR(5) DEFAULT '';
ALTER TABLE servicios
  ADD COLUMN IF NOT EXISTS scostoreal DOUBLE DEFAULT 0;
ALTER TABLE proveedores
  ADD COLUMN IF NOT EXISTS scorreo VARCHAR(70) DEFAULT '';
INSERT INTO correlos (corre14) SELECT 0 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM correlos);
ALTER TABLE conflocal ADD COLUMN IF NOT EXISTS ctipoordencompra VARCHAR(100) DEFAULT '';
