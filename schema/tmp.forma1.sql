-- Report work tables of part 004 FormA1 (database tmp), each row keyed by the user who made it.

-- A03 廠商基本檔 (FrmA03).
CREATE TABLE IF NOT EXISTS a03tmp (
  usr VARCHAR(20),
  id VARCHAR(10),
  name VARCHAR(100),
  pscd VARCHAR(20),
  tel VARCHAR(70),
  fax VARCHAR(30),
  web VARCHAR(100),
  notes VARCHAR(200),
  tick VARCHAR(50),
  addr VARCHAR(200),
  pscdname VARCHAR(100),
  job VARCHAR(50)
);
-- A06 用料結構 (FrmA06): one line per BOM row, txt indented by its level.
CREATE TABLE IF NOT EXISTS a06tmp (
  usr VARCHAR(20),
  mainid VARCHAR(30),
  mainname VARCHAR(100),
  mainnotes VARCHAR(200),
  seq INT,
  txt VARCHAR(400),
  num DECIMAL(24,10),
  notes VARCHAR(210),
  skip VARCHAR(100),
  childID VARCHAR(30)
);
-- B38 維修保養完工單 (FrmA22, through InsertIntoCarReport): the order's header on each of its lines.
CREATE TABLE IF NOT EXISTS b38tmp (
  usr VARCHAR(20),
  id VARCHAR(20),
  carid VARCHAR(20),
  cusname VARCHAR(100),
  pductname VARCHAR(100),
  dat3 VARCHAR(10),
  notes3 VARCHAR(200),
  km DECIMAL(18,2),
  per DECIMAL(18,2),
  otherMny DECIMAL(18,2),
  total DECIMAL(18,2),
  seq INT,
  itemid VARCHAR(30),
  name VARCHAR(100),
  num DECIMAL(18,2),
  price DECIMAL(18,2),
  mny DECIMAL(18,2)
);
