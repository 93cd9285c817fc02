-- Report work tables of part 005 (FormB4), each row keyed by the user who made it.

-- B55 請假單 (FrmB55).
CREATE TABLE IF NOT EXISTS b55tmp (
  emid VARCHAR(5),
  emname VARCHAR(50),
  attid VARCHAR(5),
  attname VARCHAR(50),
  dat1 VARCHAR(10),
  tim1 VARCHAR(4),
  dat2 VARCHAR(10),
  tim2 VARCHAR(4),
  hh DECIMAL(18,2),
  notes VARCHAR(200),
  usr VARCHAR(20)
);
-- B57 加班單 (FrmB57).
CREATE TABLE IF NOT EXISTS b57tmp (
  emid VARCHAR(5),
  emname VARCHAR(50),
  attid VARCHAR(5),
  attname VARCHAR(50),
  dat1 VARCHAR(10),
  tim1 VARCHAR(4),
  dat2 VARCHAR(10),
  tim2 VARCHAR(4),
  hh DECIMAL(18,2),
  notes VARCHAR(200),
  usr VARCHAR(20),
  paykindid VARCHAR(5),
  paykindname VARCHAR(50)
);
-- B65 應收帳款對帳單 (FrmB65).
CREATE TABLE IF NOT EXISTS b65tmp (
  dat1 VARCHAR(10),
  dat2 VARCHAR(10),
  cusid VARCHAR(10),
  cusname VARCHAR(100),
  uptotal DECIMAL(18,2),
  uprec DECIMAL(18,2),
  updif DECIMAL(18,2),
  nowTotal DECIMAL(18,2),
  nowRec DECIMAL(18,2),
  nowDif DECIMAL(18,2),
  usr VARCHAR(20),
  saMny DECIMAL(18,2),
  prePayMny DECIMAL(18,2),
  prePayItemMny DECIMAL(18,2),
  prePayDif DECIMAL(18,2),
  upSaMny DECIMAL(18,2)
);
-- B65B 應付帳款對帳單 (FrmB65).
CREATE TABLE IF NOT EXISTS b65btmp (
  dat1 VARCHAR(10),
  dat2 VARCHAR(10),
  compid VARCHAR(10),
  compname VARCHAR(100),
  uptotal DECIMAL(18,2),
  uppay DECIMAL(18,2),
  updif DECIMAL(18,2),
  nowTotal DECIMAL(18,2),
  nowpay DECIMAL(18,2),
  nowDif DECIMAL(18,2),
  usr VARCHAR(20),
  prMny DECIMAL(18,2),
  upPrMny DECIMAL(18,2)
);
