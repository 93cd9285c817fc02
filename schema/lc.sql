-- Business data (database lc). Dates are text yyyy/MM/dd, times HHmmss, amounts DECIMAL.

-- Vouchers (parts 006, 007).
CREATE TABLE IF NOT EXISTS acc_vouchermain (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  dat VARCHAR(10),
  kind VARCHAR(10),
  printUsr VARCHAR(20),
  printDat VARCHAR(10),
  printTim VARCHAR(6)
);
CREATE TABLE IF NOT EXISTS acc_vouchersub (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  accid VARCHAR(20),
  devid VARCHAR(10),
  dc INT,
  mny DECIMAL(18,2),
  notes VARCHAR(200),
  PRIMARY KEY (id, seq)
);
