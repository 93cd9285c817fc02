-- Part 005 (FormB4): processing orders, return/allowance documents, leave and overtime, statements.

-- Processing (flow) orders, written by FrmB40B 轉加工單; ids from GetFlowID.
CREATE TABLE IF NOT EXISTS flow_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  dat VARCHAR(10),
  notes VARCHAR(200),
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6),
  itemno VARCHAR(30),
  num DECIMAL(18,2),
  ticnotes VARCHAR(200),
  sokdat VARCHAR(10),
  enable INT,
  enabledat VARCHAR(10),
  enabletim VARCHAR(6),
  enableusr VARCHAR(20)
);
CREATE TABLE IF NOT EXISTS flow_item (
  id VARCHAR(20) NOT NULL,
  itemno VARCHAR(30),
  num DECIMAL(18,4)
);
CREATE TABLE IF NOT EXISTS flow_comp (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  compid VARCHAR(10),
  procid VARCHAR(10),
  PRIMARY KEY (id, seq)
);

-- Purchase (pr_*) and sales (sa_*) return/allowance documents, FrmB49; ids from GetPRID/GetSAID.
CREATE TABLE IF NOT EXISTS pr_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  dat VARCHAR(10),
  compid VARCHAR(10),
  notes VARCHAR(200),
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6),
  enable INT,
  enabledat VARCHAR(10),
  enabletim VARCHAR(6),
  enableusr VARCHAR(20)
);
CREATE TABLE IF NOT EXISTS pr_item (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  itemno VARCHAR(30),
  num DECIMAL(18,2),
  price DECIMAL(18,2),
  say DECIMAL(18,2),
  tickno VARCHAR(20),
  tickkind VARCHAR(5),
  tickdat VARCHAR(10),
  saykind1 INT,
  saykind2 INT,
  saykind3 INT,
  notes VARCHAR(200),
  PRIMARY KEY (id, seq)
);
CREATE TABLE IF NOT EXISTS sa_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  dat VARCHAR(10),
  cusid VARCHAR(10),
  notes VARCHAR(200),
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6),
  enable INT,
  enabledat VARCHAR(10),
  enabletim VARCHAR(6),
  enableusr VARCHAR(20)
);
CREATE TABLE IF NOT EXISTS sa_item (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  itemno VARCHAR(30),
  num DECIMAL(18,2),
  price DECIMAL(18,2),
  say DECIMAL(18,2),
  tickno VARCHAR(20),
  tickkind VARCHAR(5),
  tickdat VARCHAR(10),
  saykind1 INT,
  saykind2 INT,
  saykind3 INT,
  notes VARCHAR(200),
  PRIMARY KEY (id, seq)
);

-- Leave (FrmB55/56) and overtime (FrmB57/58); attendance kinds (SetEmpAtt), pay kinds (SetPayKind),
-- and the work schedules that give a request's default times.
CREATE TABLE IF NOT EXISTS emp_att_bas (
  id VARCHAR(5) NOT NULL PRIMARY KEY,
  name VARCHAR(50)
);
CREATE TABLE IF NOT EXISTS sal_paykind (
  id VARCHAR(5) NOT NULL PRIMARY KEY,
  name VARCHAR(50)
);
CREATE TABLE IF NOT EXISTS emp_leave (
  emid VARCHAR(5) NOT NULL,
  seq INT NOT NULL,
  attid VARCHAR(5),
  dat1 VARCHAR(10),
  tim1 VARCHAR(4),
  dat2 VARCHAR(10),
  tim2 VARCHAR(4),
  hh DECIMAL(18,2),
  notes VARCHAR(200),
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6),
  enable INT,
  enabledat VARCHAR(10),
  enabletim VARCHAR(6),
  enableusr VARCHAR(20),
  PRIMARY KEY (emid, seq)
);
CREATE TABLE IF NOT EXISTS emp_workovertime (
  emid VARCHAR(5) NOT NULL,
  seq INT NOT NULL,
  attid VARCHAR(5),
  dat1 VARCHAR(10),
  tim1 VARCHAR(4),
  dat2 VARCHAR(10),
  tim2 VARCHAR(4),
  hh DECIMAL(18,2),
  notes VARCHAR(200),
  usr VARCHAR(20),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6),
  enable INT,
  enabledat VARCHAR(10),
  enabletim VARCHAR(6),
  enableusr VARCHAR(20),
  paykindid VARCHAR(5),
  PRIMARY KEY (emid, seq)
);
CREATE TABLE IF NOT EXISTS emp_sche_set (
  emid VARCHAR(5) NOT NULL,
  dat VARCHAR(10) NOT NULL,
  scheid VARCHAR(10),
  PRIMARY KEY (emid, dat)
);
CREATE TABLE IF NOT EXISTS emp_sche_main (
  id VARCHAR(10) NOT NULL PRIMARY KEY,
  tim1 VARCHAR(4),
  tim2 VARCHAR(4),
  nextdat INT,
  workovertime VARCHAR(4),
  workovertimenextdat INT
);

-- Statements (FrmB65): notes received from customers and paid to vendors by month, prepayments,
-- sales (pos_out_*, GetSrecMny) and purchases received (cp_*, GetSpayMny).
CREATE TABLE IF NOT EXISTS tickout_bas (
  cusid VARCHAR(10),
  mon VARCHAR(7),
  tickmny DECIMAL(18,2)
);
CREATE TABLE IF NOT EXISTS tickin_bas (
  compid VARCHAR(10),
  mon VARCHAR(7),
  tickmny DECIMAL(18,2)
);
CREATE TABLE IF NOT EXISTS checkout_bas (
  cusid VARCHAR(10),
  kind INT,
  mny2 DECIMAL(18,2)
);
CREATE TABLE IF NOT EXISTS pos_out_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  dat VARCHAR(10),
  cusid VARCHAR(10)
);
CREATE TABLE IF NOT EXISTS pos_out_item (
  id VARCHAR(20) NOT NULL,
  mny DECIMAL(18,2),
  prepay INT
);
-- Also read by part 006 (FrmC35, GetCpNotIN: enable, clos, ticnotes, cpdat, num, innum).
CREATE TABLE IF NOT EXISTS cp_main (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  compid VARCHAR(10),
  enable INT,
  clos INT,
  ticnotes VARCHAR(200)
);
CREATE TABLE IF NOT EXISTS cp_item (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  itemno VARCHAR(30),
  cpdat VARCHAR(10),
  num DECIMAL(18,4),
  price DECIMAL(18,2),
  PRIMARY KEY (id, seq)
);
CREATE TABLE IF NOT EXISTS cp_initem (
  id VARCHAR(20) NOT NULL,
  seq INT NOT NULL,
  indat VARCHAR(10),
  innum DECIMAL(18,4)
);
