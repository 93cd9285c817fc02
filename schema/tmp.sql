-- Report work tables (database tmp), each row keyed by the user who made it.

-- B20 傳票 (part 007 FrmC72, through InsertIntoVoucher).
CREATE TABLE IF NOT EXISTS b20tmp (
  usr VARCHAR(20),
  id VARCHAR(20),
  dat VARCHAR(10),
  kind VARCHAR(10),
  seq INT,
  accid VARCHAR(20),
  devid VARCHAR(10),
  notes VARCHAR(200),
  dc INT,
  dmny DECIMAL(18,2),
  cmny DECIMAL(18,2)
);
