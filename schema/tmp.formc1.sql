-- Report work tables of part 006 FormC1, FrmC06-FrmC16 (database tmp), keyed by usr.

-- C06 料號在製 (bln holds the work in process) and C06B 廠商在製.
CREATE TABLE IF NOT EXISTS c06tmp (
  usr VARCHAR(20),
  itemno VARCHAR(30),
  itemName VARCHAR(100),
  safenum DECIMAL(18,2),
  bln DECIMAL(18,2),
  kid VARCHAR(5),
  kname VARCHAR(50)
);
CREATE TABLE IF NOT EXISTS c06btmp (
  usr VARCHAR(20),
  compid VARCHAR(10),
  compname VARCHAR(100),
  itemno VARCHAR(30),
  itemName VARCHAR(100),
  safenum DECIMAL(18,2),
  act DECIMAL(18,2),
  kid VARCHAR(5),
  kname VARCHAR(50)
);
-- C07 and C07B 現金流水帳.
CREATE TABLE IF NOT EXISTS c07tmp (
  usr VARCHAR(20),
  seq INT,
  dat VARCHAR(10),
  accid VARCHAR(20),
  accname VARCHAR(50),
  mny DECIMAL(18,2),
  notes VARCHAR(200),
  upmny DECIMAL(18,2),
  runmny DECIMAL(18,2),
  mny1 DECIMAL(18,2),
  mny2 DECIMAL(18,2),
  tickNo VARCHAR(30)
);
-- C08 訂單物料需求.
CREATE TABLE IF NOT EXISTS c08tmp (
  usr VARCHAR(20),
  itemno VARCHAR(30),
  itemname VARCHAR(100),
  num DECIMAL(18,2),
  bln DECIMAL(18,2),
  haveBln DECIMAL(18,2),
  keyName VARCHAR(100)
);
-- C09 訂單利潤表.
CREATE TABLE IF NOT EXISTS c09tmp (
  usr VARCHAR(20),
  cusid VARCHAR(10),
  cusname VARCHAR(100),
  ticno VARCHAR(20),
  ticord INT,
  itemno VARCHAR(30),
  itemname VARCHAR(100),
  ticdat VARCHAR(10),
  ticnum DECIMAL(18,2),
  outnum DECIMAL(18,2),
  price DECIMAL(18,2),
  cost DECIMAL(18,2),
  dif DECIMAL(18,2)
);
-- C10 傳票日報表.
CREATE TABLE IF NOT EXISTS c10tmp (
  usr VARCHAR(20),
  ticid VARCHAR(20),
  dat VARCHAR(10),
  tickindname VARCHAR(50),
  devid VARCHAR(10),
  accid VARCHAR(20),
  accname VARCHAR(100),
  notes VARCHAR(200),
  dc INT,
  dmny DECIMAL(18,2),
  cmny DECIMAL(18,2)
);
-- C16 資產負債表: group 1 on the left, groups 2 and 3 beside it (…2), row by row (seq).
CREATE TABLE IF NOT EXISTS c16tmp (
  usr VARCHAR(20),
  seq INT,
  accid VARCHAR(20),
  accname VARCHAR(200),
  mny DECIMAL(18,2),
  sumMny DECIMAL(18,2),
  per DECIMAL(18,2),
  accid2 VARCHAR(20),
  accname2 VARCHAR(200),
  mny2 DECIMAL(18,2),
  summny2 DECIMAL(18,2),
  per2 DECIMAL(18,2)
);
