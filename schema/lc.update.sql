-- Part 002 (UpdateQuery): company profiles that installations upload to the vendor's server.
CREATE TABLE IF NOT EXISTS cus_update (
  name VARCHAR(100),
  ename VARCHAR(100),
  pscd VARCHAR(20),
  tel VARCHAR(30),
  fax VARCHAR(30),
  boss VARCHAR(50),
  addr VARCHAR(200),
  computername VARCHAR(64),
  ip VARCHAR(45),
  modifydat VARCHAR(10),
  modifytim VARCHAR(6)
);
