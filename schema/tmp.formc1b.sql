-- Report work tables of part 006 FormC1, FrmC41-FrmC54 (database tmp), keyed by usr.

-- B44 薪資表: one payslip row a pay item (InsertIntoSalary).
CREATE TABLE IF NOT EXISTS b44tmp (
  usr VARCHAR(20),
  seq INT,
  emid VARCHAR(5),
  emname VARCHAR(50),
  mon VARCHAR(7),
  item VARCHAR(20),
  mny DECIMAL(18,2)
);
-- C41 薪資清冊.
CREATE TABLE IF NOT EXISTS c41tmp (
  usr VARCHAR(20),
  emid VARCHAR(5),
  emname VARCHAR(50),
  sup1 DECIMAL(18,2),
  sup2 DECIMAL(18,2),
  sup3 DECIMAL(18,2),
  sup4 DECIMAL(18,2),
  sup5 DECIMAL(18,2),
  sup6 DECIMAL(18,2),
  paysupmny DECIMAL(18,2),
  say DECIMAL(18,2),
  mny1 DECIMAL(18,2),
  mny2 DECIMAL(18,2),
  hMny1 DECIMAL(18,2),
  wMny1 DECIMAL(18,2),
  TotalSalMny DECIMAL(18,2),
  otherMny DECIMAL(18,2),
  totalMny DECIMAL(18,2),
  trueMny DECIMAL(18,2)
);
-- C50 / C50B 網路訂單明細表.
CREATE TABLE IF NOT EXISTS c50tmp (
  usr VARCHAR(20),
  ticno VARCHAR(20),
  cusid VARCHAR(10),
  cusname VARCHAR(100),
  dat VARCHAR(10),
  notes VARCHAR(200),
  mny DECIMAL(18,2),
  buyname VARCHAR(50),
  seq INT,
  itemno VARCHAR(30),
  itemname VARCHAR(100),
  num DECIMAL(18,2),
  price DECIMAL(18,2),
  free DECIMAL(18,2),
  total DECIMAL(18,2)
);
-- C51 / C51B 網路訂單金額統計表 (C51B writes the order columns only).
CREATE TABLE IF NOT EXISTS c51tmp (
  usr VARCHAR(20),
  ticno VARCHAR(20),
  cusid VARCHAR(10),
  cusname VARCHAR(100),
  dat VARCHAR(10),
  notes VARCHAR(200),
  mny DECIMAL(18,2),
  buyname VARCHAR(50),
  seq INT,
  itemno VARCHAR(30),
  itemname VARCHAR(100),
  num DECIMAL(18,2),
  price DECIMAL(18,2),
  free DECIMAL(18,2),
  total DECIMAL(18,2)
);
-- C52A / C52B / C52C 重工在製表.
CREATE TABLE IF NOT EXISTS c52tmp (
  usr VARCHAR(20),
  itemno VARCHAR(30),
  itemname VARCHAR(100),
  compid VARCHAR(10),
  compname VARCHAR(100),
  makerid VARCHAR(20),
  num DECIMAL(18,2)
);
-- C53 應扣帳款一覽表.
CREATE TABLE IF NOT EXISTS c53tmp (
  usr VARCHAR(20),
  id VARCHAR(20),
  dat VARCHAR(10),
  dutyID VARCHAR(10),
  dutyName VARCHAR(100),
  mny DECIMAL(18,2)
);
-- C54 加工生產日報表.
CREATE TABLE IF NOT EXISTS c54tmp (
  usr VARCHAR(20),
  emid VARCHAR(5),
  emname VARCHAR(50),
  makerid VARCHAR(20),
  itemno VARCHAR(30),
  itemname VARCHAR(100),
  procid VARCHAR(10),
  procname VARCHAR(50),
  wdat VARCHAR(10),
  dat1 VARCHAR(10),
  tim1 VARCHAR(6),
  dat2 VARCHAR(10),
  tim2 VARCHAR(6),
  hh DECIMAL(18,2),
  oknum DECIMAL(18,2),
  badnum DECIMAL(18,2),
  ngnum DECIMAL(18,2),
  pph DECIMAL(18,2),
  eff DECIMAL(18,2),
  aveEff DECIMAL(18,2),
  vacWh DECIMAL(18,2)
);
