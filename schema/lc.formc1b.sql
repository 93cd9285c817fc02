-- Part 006 FormC1, FrmC41-FrmC54: payroll, online orders, rework, deductions, production.

-- One employee's pay for a month (mon = yyyy/MM), read by GetSalary / InsertIntoSalary.
CREATE TABLE IF NOT EXISTS sal_month (
  emid VARCHAR(5) NOT NULL,
  mon VARCHAR(7) NOT NULL,
  sup1 DECIMAL(18,2) DEFAULT 0,
  sup2 DECIMAL(18,2) DEFAULT 0,
  sup3 DECIMAL(18,2) DEFAULT 0,
  sup4 DECIMAL(18,2) DEFAULT 0,
  sup5 DECIMAL(18,2) DEFAULT 0,
  sup6 DECIMAL(18,2) DEFAULT 0,
  TotalSalMny DECIMAL(18,2) DEFAULT 0,
  otherMny DECIMAL(18,2) DEFAULT 0,
  mny1 DECIMAL(18,2) DEFAULT 0,
  mny2 DECIMAL(18,2) DEFAULT 0,
  hMny1 DECIMAL(18,2) DEFAULT 0,
  paysupmny DECIMAL(18,2) DEFAULT 0,
  wMny1 DECIMAL(18,2) DEFAULT 0,
  totalMny DECIMAL(18,2) DEFAULT 0,
  trueMny DECIMAL(18,2) DEFAULT 0,
  say DECIMAL(18,2) DEFAULT 0,
  PRIMARY KEY (emid, mon)
);
-- Exception slips (異常處理單) charged to a supplier or an employee (FrmC53).
CREATE TABLE IF NOT EXISTS excep_bas (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  dutydat VARCHAR(10),
  enable INT,
  clos INT,
  dutycompid VARCHAR(10),
  dutyemid VARCHAR(5),
  mny DECIMAL(18,2)
);
-- Work rows of the work orders (FrmC54, GetEmpAveEff): who did which process, when, how many.
CREATE TABLE IF NOT EXISTS maker_work (
  makerid VARCHAR(20),
  emid VARCHAR(5),
  procid VARCHAR(10),
  wdat VARCHAR(10),
  dat1 VARCHAR(10),
  tim1 VARCHAR(6),
  dat2 VARCHAR(10),
  tim2 VARCHAR(6),
  oknum DECIMAL(18,2),
  badnum DECIMAL(18,2),
  ngnum DECIMAL(18,2)
);
-- Standard output (pieces per hour) of an item's process (FrmC54).
CREATE TABLE IF NOT EXISTS item_way (
  itemno VARCHAR(30) NOT NULL,
  procid VARCHAR(10) NOT NULL,
  pph DECIMAL(18,2),
  PRIMARY KEY (itemno, procid)
);
-- Rework (GetReAct*): quantities of an item sent to a supplier for rework under a work order (+)
-- and taken back (-); what is out as of a date is in process.
CREATE TABLE IF NOT EXISTS rework_io (
  dat VARCHAR(10),
  itemno VARCHAR(30),
  compid VARCHAR(10),
  makerid VARCHAR(20),
  num DECIMAL(18,2)
);
