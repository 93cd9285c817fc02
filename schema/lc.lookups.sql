-- Master tables that the look-up dialogs (LCDLL FrmFind*) list, with the columns the screens use.

CREATE TABLE IF NOT EXISTS comp_bas (
  id VARCHAR(10) NOT NULL PRIMARY KEY,
  name VARCHAR(100),
  pscd VARCHAR(20),
  tel VARCHAR(30),
  tel2 VARCHAR(30),
  fax VARCHAR(30),
  web VARCHAR(100),
  notes VARCHAR(200),
  tick VARCHAR(50),
  zip VARCHAR(10),
  addr VARCHAR(200),
  zip2 VARCHAR(10),
  addr2 VARCHAR(200),
  pscdName VARCHAR(100),
  job VARCHAR(50),
  hides INT DEFAULT 0,
  runact INT DEFAULT 0,
  inoutAll VARCHAR(5),
  qc INT DEFAULT 0,
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6)
);
CREATE TABLE IF NOT EXISTS cus_bas (
  id VARCHAR(10) NOT NULL PRIMARY KEY,
  name VARCHAR(100),
  cardid VARCHAR(30),
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6)
);
CREATE TABLE IF NOT EXISTS emp_bas (
  id VARCHAR(5) NOT NULL PRIMARY KEY,
  name VARCHAR(50),
  outdat VARCHAR(10)
);
CREATE TABLE IF NOT EXISTS item_kind (
  id VARCHAR(5) NOT NULL PRIMARY KEY,
  name VARCHAR(50)
);
CREATE TABLE IF NOT EXISTS item_bas (
  id VARCHAR(30) NOT NULL PRIMARY KEY,
  name VARCHAR(100),
  kid VARCHAR(5),
  skip VARCHAR(100),
  keyname VARCHAR(100),
  cost DECIMAL(18,4),
  safenum DECIMAL(18,2)
);
CREATE TABLE IF NOT EXISTS proc_bas (
  id VARCHAR(10) NOT NULL PRIMARY KEY,
  name VARCHAR(50)
);
CREATE TABLE IF NOT EXISTS maker_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  itemno VARCHAR(30)
);
CREATE TABLE IF NOT EXISTS tic_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  cusid VARCHAR(10),
  clos INT,
  enable INT
);
CREATE TABLE IF NOT EXISTS cus_car (
  carid VARCHAR(20) NOT NULL,
  cusid VARCHAR(10) NOT NULL,
  pductID VARCHAR(20),
  master VARCHAR(50),
  carcolor VARCHAR(20),
  cc DECIMAL(18,2),
  carNumber VARCHAR(30),
  engNumber VARCHAR(30),
  serviceKM DECIMAL(18,2),
  oil VARCHAR(50),
  insur1 VARCHAR(30),
  insur2 VARCHAR(30),
  notes VARCHAR(200),
  modifyDat VARCHAR(10),
  modifyTim VARCHAR(6),
  usr VARCHAR(20),
  PRIMARY KEY (carid, cusid)
);
-- Departments (組室), whose ids acc_vouchersub.devid holds.
CREATE TABLE IF NOT EXISTS dev_bas (
  id VARCHAR(5) NOT NULL PRIMARY KEY,
  name VARCHAR(50)
);
