-- Part 006 FormC1, FrmC06-FrmC35: stock, orders, purchases and accounts (database lc).

-- Stock moves: num of itemno from outcompid to incompid (comp_bas ids; '_IN' 入庫 adds to stock,
-- '_OUT' 發料 takes from it; a supplier holds what moved to it and not yet away as work in process).
CREATE TABLE IF NOT EXISTS item_flow (
  dat VARCHAR(10),
  itemno VARCHAR(30),
  outcompid VARCHAR(10),
  incompid VARCHAR(10),
  num DECIMAL(18,4)
);
-- Sales order lines (heads in tic_main); ticdat is the ship date. Only tic_item has a seq among
-- the tables FrmC35 joins with it.
CREATE TABLE IF NOT EXISTS tic_item (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  itemno VARCHAR(30),
  ticdat VARCHAR(10),
  num DECIMAL(18,4),
  outnum DECIMAL(18,4),
  price DECIMAL(18,4),
  PRIMARY KEY (id, seq)
);
-- Online orders.
CREATE TABLE IF NOT EXISTS pos_nettic_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  dat VARCHAR(10),
  cusid VARCHAR(10),
  clos INT,
  buyname VARCHAR(50),
  notes VARCHAR(200),
  mny DECIMAL(18,2)
);
CREATE TABLE IF NOT EXISTS pos_nettic_item (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  itemno VARCHAR(30),
  num DECIMAL(18,4),
  price DECIMAL(18,2),
  free DECIMAL(18,2),
  total DECIMAL(18,2),
  status VARCHAR(10),
  buynotes VARCHAR(200),
  PRIMARY KEY (id, seq)
);
-- Cash accounts and their flows (mny: + receipt, - payment).
CREATE TABLE IF NOT EXISTS acc_bas (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  name VARCHAR(50)
);
CREATE TABLE IF NOT EXISTS accflow_inout (
  dat VARCHAR(10),
  accid VARCHAR(20),
  mny DECIMAL(18,2),
  notes VARCHAR(200),
  tickNo VARCHAR(30)
);
-- Chart of accounts: groups ('1' assets, '2' liabilities, '3' equity, others profit and loss),
-- classes, accounts (dc = normal side, 0 credit; mainid = parent account).
CREATE TABLE IF NOT EXISTS acc_group (
  id VARCHAR(5) NOT NULL PRIMARY KEY,
  name VARCHAR(50)
);
CREATE TABLE IF NOT EXISTS acc_class (
  id VARCHAR(10) NOT NULL PRIMARY KEY,
  name VARCHAR(50),
  grpid VARCHAR(5)
);
CREATE TABLE IF NOT EXISTS acc_subject (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  name VARCHAR(100),
  classid VARCHAR(10),
  mainid VARCHAR(20),
  dc INT
);
CREATE TABLE IF NOT EXISTS acc_tic_kind (
  id VARCHAR(10) NOT NULL PRIMARY KEY,
  name VARCHAR(50)
);
