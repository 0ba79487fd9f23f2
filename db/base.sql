-- The base form's (UISupportForm) own objects: approving, voiding and completing bills, the departments' settings,
-- the user's scope of departments. Loaded after schema.sql and data.sql.

-- a department's settings: JParaID 7006 (0: an inputter may not approve his own bill), 7033 ...
CREATE TABLE IF NOT EXISTS TDeptPara (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TDeptPara ADD COLUMN IF NOT EXISTS JDeptID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JParaID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JPara int NOT NULL DEFAULT 0;
-- multi-level approval: the levels of a bill type for the departments JUseDept ('0' all, else a comma list), and each level's users
CREATE TABLE IF NOT EXISTS TSetLevelCheckBill (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TSetLevelCheckBill ADD COLUMN IF NOT EXISTS JBillType int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JCheckLevel int NULL,
  ADD COLUMN IF NOT EXISTS JUseDept varchar(200) NOT NULL DEFAULT '0', ADD COLUMN IF NOT EXISTS JRetEachGradeCheck int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JEachGradeCheck int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JUseAmtToCheck int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TSetLevelCheckgrid (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TSetLevelCheckgrid ADD COLUMN IF NOT EXISTS JBillID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS Jlevel int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JUserID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JCheckAmt decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JCheckType int NOT NULL DEFAULT 0;
-- a stock bill's approvers at levels 2 to 5 before the final one (JChkrID)
ALTER TABLE TStockIOBill ADD COLUMN IF NOT EXISTS JchkrID2 int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JchkrID3 int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JchkrID4 int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JchkrID5 int NOT NULL DEFAULT 0;
-- documents that refer to a bill (JUseID) and so keep it from being voided
CREATE TABLE IF NOT EXISTS TContractBill (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TContractBill ADD COLUMN IF NOT EXISTS JUseID int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TBankIOBill (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TBankIOBill ADD COLUMN IF NOT EXISTS JUseID int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TPayCollectGrid (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TPayCollectGrid ADD COLUMN IF NOT EXISTS JBillID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JUseID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JUseBillType int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TOrderGrid (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TOrderGrid ADD COLUMN IF NOT EXISTS JBillID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JUseID int NOT NULL DEFAULT 0;
-- the departments whose reports (and stocks) a user sees
CREATE TABLE IF NOT EXISTS TUserDeptReport (JID int AUTO_INCREMENT PRIMARY KEY, JUserID int NOT NULL, JDeptID int NOT NULL);
ALTER TABLE TUserDeptReport ADD COLUMN IF NOT EXISTS JUserID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JDeptID int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TUserStockReport (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TUserStockReport ADD COLUMN IF NOT EXISTS JUserID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JDeptID int NOT NULL DEFAULT 0;
-- a user's departments in every function, and those whose reports he sees
CREATE OR REPLACE VIEW VUserDeptFuncByAll AS SELECT f.JUserID, f.JDeptID, d.JClassCode, d.JClassName, d.JParentID, d.JDeptType
  FROM TUserDeptFunc f JOIN TDepartment d ON d.JID = f.JDeptID;
CREATE OR REPLACE VIEW VUserDeptReportByAll AS SELECT r.JUserID, r.JDeptID, d.JClassCode, d.JClassName, d.JParentID, d.JDeptType
  FROM TUserDeptReport r JOIN TDepartment d ON d.JID = r.JDeptID;
-- the partners a user may deal with (ClientPara.bLimitSupClient)
CREATE TABLE IF NOT EXISTS TUserSupClient (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TUserSupClient ADD COLUMN IF NOT EXISTS JUserID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JSupClientID int NOT NULL DEFAULT 0;
-- department 1 lets an inputter approve his own bills (with no 7006 row nobody may approve there)
INSERT INTO TDeptPara (JDeptID, JParaID, JPara) SELECT 1, 7006, 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM TDeptPara WHERE JDeptID = 1 AND JParaID = 7006);
-- bill types: name and the table their bills are kept in
CREATE TABLE IF NOT EXISTS TBillInfo (JID int PRIMARY KEY);
ALTER TABLE TBillInfo ADD COLUMN IF NOT EXISTS JName varchar(50) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JBillTable varchar(50) NULL;
-- a department's inner partners: JPSDeptID supplies it (JPSType 1), buys from it (2) or both (3)
CREATE TABLE IF NOT EXISTS TInnerDeptPSObject (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TInnerDeptPSObject ADD COLUMN IF NOT EXISTS JDeptID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JPSDeptID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JPSType int NOT NULL DEFAULT 0;
