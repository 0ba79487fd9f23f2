-- Chart of accounts (AccBrowse, ImportUFAcc), client birthdays (RemindBrowse), the user log (DailyBookForm).

-- account classes: one tab each in AccBrowse
CREATE TABLE IF NOT EXISTS TAccountClass (JID int AUTO_INCREMENT PRIMARY KEY, JClassCode varchar(20) NOT NULL DEFAULT '',
  JClassName varchar(50) NOT NULL DEFAULT '');
INSERT IGNORE INTO TAccountClass (JID, JClassCode, JClassName) VALUES (1, '1', '资产'), (2, '2', '负债'), (3, '3', '权益'), (4, '4', '成本'), (5, '5', '损益');
-- TAccount in the column order of AccBrowse's preset insert, which names none (JDCID: 1 debit, -1 credit)
CREATE TABLE IF NOT EXISTS TAccount (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TAccount ADD COLUMN IF NOT EXISTS JAccCode varchar(30) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JAccName varchar(80) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JDeptID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JParentID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JDCID int NOT NULL DEFAULT 1, ADD COLUMN IF NOT EXISTS JClassID int NOT NULL DEFAULT 0, DROP COLUMN IF EXISTS JLevel;
ALTER TABLE TAccount MODIFY JDeptID int NOT NULL DEFAULT 0 AFTER JAccName, MODIFY JParentID int NOT NULL DEFAULT 0 AFTER JDeptID,
  MODIFY JDCID int NOT NULL DEFAULT 1 AFTER JParentID, MODIFY JClassID int NOT NULL DEFAULT 0 AFTER JDCID,
  ADD COLUMN IF NOT EXISTS JQtyMarkID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JQtyUnitName varchar(10) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JAuxMarkID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JAncestralID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JUseDate varchar(20) NOT NULL DEFAULT '';
CREATE OR REPLACE VIEW VAccount AS SELECT a.*, c.JClassName, d.JClassName AS JDeptName
  FROM TAccount a LEFT JOIN TAccountClass c ON c.JID = a.JClassID LEFT JOIN TDepartment d ON d.JID = a.JDeptID;
CREATE TABLE IF NOT EXISTS TPreSetAccount (JID int AUTO_INCREMENT PRIMARY KEY, JAccCode varchar(30) NOT NULL DEFAULT '',
  JAccName varchar(80) NOT NULL DEFAULT '', JDeptID int NOT NULL DEFAULT 0, JParentID int NOT NULL DEFAULT 0, JDCID int NOT NULL DEFAULT 1,
  JClassID int NOT NULL DEFAULT 0, JQtyMarkID int NOT NULL DEFAULT 0, JQtyUnitName varchar(10) NOT NULL DEFAULT '',
  JAuxMarkID int NOT NULL DEFAULT 0, JAncestralID int NOT NULL DEFAULT 0);
-- finance settings: 41001 the account coding rule (level count, then each level's length), 41006/41007 an account in JPara
CREATE TABLE IF NOT EXISTS TFinancePara (JID int PRIMARY KEY, JParaText varchar(200) NOT NULL DEFAULT '', JPara int NOT NULL DEFAULT 0);
INSERT IGNORE INTO TFinancePara (JID, JParaText) VALUES (41001, '3422');
-- entries and balances that use an account
CREATE TABLE IF NOT EXISTS TAccGrid (JID int AUTO_INCREMENT PRIMARY KEY, JBillID int NOT NULL DEFAULT 0, JAccID int NOT NULL DEFAULT 0);
CREATE TABLE IF NOT EXISTS TAccountAcc (JID int AUTO_INCREMENT PRIMARY KEY, JAccID int NOT NULL DEFAULT 0);

-- clients' birthdays (VSupClient, made in browse.sql after this file, shows them)
ALTER TABLE TSupClient ADD COLUMN IF NOT EXISTS JBirthday datetime NULL;

-- the users' log-ins, written by the client program
CREATE TABLE IF NOT EXISTS TUserLog (JID int AUTO_INCREMENT PRIMARY KEY, JUserID int NOT NULL DEFAULT 0, JDeptID int NOT NULL DEFAULT 0,
  JLoginTime datetime NULL, JLogoutTime datetime NULL, JLoginIP varchar(40) NOT NULL DEFAULT '');
CREATE OR REPLACE VIEW VUserLog AS SELECT l.*, u.JUserName, d.JClassName AS JDeptName
  FROM TUserLog l LEFT JOIN TUser u ON u.JID = l.JUserID LEFT JOIN TDepartment d ON d.JID = l.JDeptID;
-- the query dialog's operator box looks users up by code and identity
ALTER TABLE TUser ADD COLUMN IF NOT EXISTS JIdentityID int NOT NULL DEFAULT 0;
