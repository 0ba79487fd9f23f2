-- The query-condition dialogs' own objects (TSBillQueryConditionForm, TSReportQueryConditionForm): the columns
-- their conditions name and the tables their code boxes look codes up in. Loaded after schema.sql and data.sql.

-- purchase bills: the date the goods were received (1101's pay-date range)
ALTER TABLE TStockIOBill ADD COLUMN IF NOT EXISTS JReceiveDaten datetime NULL;
-- a partner's pinyin code, typed in the partner box like its code
ALTER TABLE TSupClient ADD COLUMN IF NOT EXISTS JPYCode varchar(20) NOT NULL DEFAULT '';
-- a stock's code, typed in the stock box (unique within its department)
ALTER TABLE TStock ADD COLUMN IF NOT EXISTS JClassCode varchar(20) NOT NULL DEFAULT '';
-- payment and collection bills: the paper sheet number and the bank account paid through
ALTER TABLE TPayCollectBill ADD COLUMN IF NOT EXISTS JSheetNumber varchar(30) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JBankID int NOT NULL DEFAULT 0;
-- bank accounts of the departments
CREATE TABLE IF NOT EXISTS TBank (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TBank ADD COLUMN IF NOT EXISTS JBankCode varchar(20) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JBankName varchar(50) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JDeptID int NOT NULL DEFAULT 0;
-- the stocks whose reports a user sees (TUserStockReport, db/base.sql)
CREATE OR REPLACE VIEW VUserDpetStockReportByAll AS SELECT r.JUserID, r.JDeptID, d.JClassCode, d.JClassName, d.JParentID, d.JDeptType
  FROM TUserStockReport r JOIN TDepartment d ON d.JID = r.JDeptID;
-- admin sees the reports and stocks of his department
INSERT INTO TUserDeptReport (JUserID, JDeptID) SELECT 1, 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM TUserDeptReport WHERE JUserID = 1 AND JDeptID = 1);
INSERT INTO TUserStockReport (JUserID, JDeptID) SELECT 1, 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM TUserStockReport WHERE JUserID = 1 AND JDeptID = 1);
-- stock month accounts (the stock reports' year-month ranges); JOperType 33500 the month's closing rows
CREATE TABLE IF NOT EXISTS TStockAccHist (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TStockAccHist ADD COLUMN IF NOT EXISTS JYear int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JMonth int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JDeptID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JGoodsID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSupClientID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JOperType int NOT NULL DEFAULT 33500,
  ADD COLUMN IF NOT EXISTS JQty decimal(18,4) NOT NULL DEFAULT 0;
-- employees: handlers (经办人) belong to departments through TEmployeeDept, deliverers (送货员) by their own JDeptID
CREATE TABLE IF NOT EXISTS TEmployee (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TEmployee ADD COLUMN IF NOT EXISTS JEmpCode varchar(20) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JEmpName varchar(50) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JNoUse int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JDeptID int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TEmployeeDept (JID int AUTO_INCREMENT PRIMARY KEY, JEmployeeID int NOT NULL, JDeptID int NOT NULL);
-- purchase (JInOutType 1) and sale (2) methods
CREATE TABLE IF NOT EXISTS TPurchSaleMethod (JID int AUTO_INCREMENT PRIMARY KEY, JClassCode varchar(20) NOT NULL DEFAULT '',
  JClassName varchar(50) NOT NULL DEFAULT '', JInOutType int NOT NULL DEFAULT 1);
