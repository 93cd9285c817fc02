-- Part 004 FormA1: supplier contacts, bills of materials, car models and car service orders.

-- Contacts of a supplier (FrmA03, written by FrmA03B).
CREATE TABLE IF NOT EXISTS comp_cont_bas (
  compid VARCHAR(10) NOT NULL,
  name VARCHAR(50),
  proname VARCHAR(50),
  tel VARCHAR(30),
  mtel VARCHAR(30),
  email VARCHAR(100),
  birthdat VARCHAR(10),
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6),
  KEY (compid)
);
-- Bill of materials: each row a child item used by a parent item (FrmA06, FrmA06B, FrmA06C; read by
-- FrmB40B and part 006).
CREATE TABLE IF NOT EXISTS item_bom (
  mainid VARCHAR(30) NOT NULL,
  childid VARCHAR(30) NOT NULL,
  num DECIMAL(24,10),
  seq INT,
  notes VARCHAR(200),
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6),
  KEY (mainid)
);
-- Car models (FrmA22).
CREATE TABLE IF NOT EXISTS pduct_bas (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  name VARCHAR(100)
);
-- Car service orders and their lines (FrmA22, GetCarSumTotal, InsertIntoCarReport).
CREATE TABLE IF NOT EXISTS car_work_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  carid VARCHAR(20),
  accdat VARCHAR(10),
  acctim VARCHAR(6),
  dat3 VARCHAR(10),
  tim3 VARCHAR(6),
  notes3 VARCHAR(200),
  emID3 VARCHAR(5),
  km DECIMAL(18,2),
  per DECIMAL(18,2),
  otherMny DECIMAL(18,2),
  total DECIMAL(18,2),
  cuspscd VARCHAR(20)
);
CREATE TABLE IF NOT EXISTS car_work_item (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  itemid VARCHAR(30),
  name VARCHAR(100),
  num DECIMAL(18,2),
  price DECIMAL(18,2),
  PRIMARY KEY (id, seq)
);
