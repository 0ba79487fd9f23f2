-- ClientShare database (MariaDB standing in for SQL Server): tables, views and procedures the jobs use,
-- in their plainest working form, one object per statement.
-- JUseID: -1 void, -2 complete; JChkrID: the approver (0 not approved).

-- users, departments, rights, settings
CREATE TABLE TUser (JID int AUTO_INCREMENT PRIMARY KEY, JUserCode varchar(20) NOT NULL, JUserName varchar(50) NOT NULL DEFAULT '',
  JPassword varchar(64) NOT NULL DEFAULT '', JDeptID int NOT NULL DEFAULT 0, JUserGroupID int NOT NULL DEFAULT 0, JRole int NOT NULL DEFAULT 0,
  JNoUse int NOT NULL DEFAULT 0);
CREATE TABLE TDepartment (JID int AUTO_INCREMENT PRIMARY KEY, JClassCode varchar(20) NOT NULL DEFAULT '', JClassName varchar(50) NOT NULL DEFAULT '',
  JParentID int NOT NULL DEFAULT 0, JDeptType int NOT NULL DEFAULT 1, JIndieDeptID int NOT NULL DEFAULT 0, JNoUse int NOT NULL DEFAULT 0);
CREATE TABLE TUserDeptFunc (JID int AUTO_INCREMENT PRIMARY KEY, JUserID int NOT NULL, JDeptID int NOT NULL);
CREATE VIEW VUserDeptFunc AS SELECT f.JUserID, f.JDeptID, d.JClassCode, d.JClassName, d.JParentID, d.JDeptType, d.JNoUse, u.JUserCode, u.JUserName
  FROM TUserDeptFunc f JOIN TDepartment d ON d.JID = f.JDeptID JOIN TUser u ON u.JID = f.JUserID;
-- a right: the user may do JOperationID (35010 add, 35020 modify, 35030 delete ...) in function JFunctionID
CREATE TABLE TUserPower (JID int AUTO_INCREMENT PRIMARY KEY, JUserID int NOT NULL, JFunctionID int NOT NULL, JOperationID int NOT NULL);
-- ClientPara's settings: JParaName is the field's name
CREATE TABLE TSysPara (JID int AUTO_INCREMENT PRIMARY KEY, JParaName varchar(50) NOT NULL, JParaText varchar(200) NOT NULL DEFAULT '');
-- files kept on the server (PReadStreamFile)
CREATE TABLE TServerFile (JFileName varchar(100) PRIMARY KEY, JFileData longblob);

-- partners and categories
CREATE TABLE TBasicSort (JID int AUTO_INCREMENT PRIMARY KEY, JClassCode varchar(20) NOT NULL DEFAULT '', JClassName varchar(50) NOT NULL DEFAULT '',
  JParentID int NOT NULL DEFAULT 0, JFunctionID int NOT NULL DEFAULT 0);
CREATE TABLE TSupClient (JID int AUTO_INCREMENT PRIMARY KEY, JSupClientCode varchar(20) NOT NULL DEFAULT '', JSupClientName varchar(80) NOT NULL DEFAULT '',
  JClassID int NOT NULL DEFAULT 0, JFunctionID int NOT NULL DEFAULT 30700, JPropertiesID int NOT NULL DEFAULT 0, JPriceType int NOT NULL DEFAULT 0,
  JNoUse int NOT NULL DEFAULT 0);
CREATE TABLE TSupplyDept (JID int AUTO_INCREMENT PRIMARY KEY, JSupplyID int NOT NULL, JDeptID int NOT NULL);

-- goods, prices, stock
CREATE TABLE TGoods (JID int AUTO_INCREMENT PRIMARY KEY, JGoodsCode varchar(30) NOT NULL DEFAULT '', JGoodsName varchar(80) NOT NULL DEFAULT '',
  JModel varchar(50) NOT NULL DEFAULT '', JBarCode varchar(30) NOT NULL DEFAULT '', JUnit varchar(10) NOT NULL DEFAULT '', JClassID int NOT NULL DEFAULT 0,
  JBuyPrice decimal(18,4) NOT NULL DEFAULT 0, JSalePrice decimal(18,4) NOT NULL DEFAULT 0, JUseAuxID int NOT NULL DEFAULT 0,
  JShareUse int NOT NULL DEFAULT 0, JNoUse int NOT NULL DEFAULT 0, JHashCode varchar(64) NULL, JPhoto longblob NULL);
CREATE TABLE TGoodsPrice (JID int AUTO_INCREMENT PRIMARY KEY, JDeptID int NOT NULL, JGoodsID int NOT NULL,
  JBuyPrice decimal(18,4) NOT NULL DEFAULT 0, JSalePrice decimal(18,4) NOT NULL DEFAULT 0);
-- a goods item's colour (JAuxAttID1) and size (JAuxAttID2), both TBasicSort rows, and their bar code
CREATE TABLE TAuxRelationManual (JID int AUTO_INCREMENT PRIMARY KEY, JGoodsID int NOT NULL, JAuxAttID1 int NOT NULL DEFAULT 0,
  JAuxAttID2 int NOT NULL DEFAULT 0, JAuxCode varchar(40) NOT NULL DEFAULT '', JHashCode varchar(64) NULL);
CREATE TABLE TStock (JID int AUTO_INCREMENT PRIMARY KEY, JClassName varchar(50) NOT NULL DEFAULT '', JDeptID int NOT NULL DEFAULT 0);
-- stock bills: types 11xx and 1503 take goods in, 12xx and 1504 send them out
CREATE TABLE TStockIOBill (JID int AUTO_INCREMENT PRIMARY KEY, JBillCode varchar(30) NOT NULL DEFAULT '', JBillType int NOT NULL,
  JDeptID int NOT NULL DEFAULT 0, JSecondDeptID int NOT NULL DEFAULT 0, JStockID int NOT NULL DEFAULT 0, JSupClientID int NOT NULL DEFAULT 0,
  JBillDate datetime NOT NULL, JChkrID int NOT NULL DEFAULT 0, JUseID int NOT NULL DEFAULT 0, JUseBillType int NOT NULL DEFAULT 0,
  JRelationID int NOT NULL DEFAULT 0, JInputrID int NOT NULL DEFAULT 0);
CREATE TABLE TStockIOGrid (JID int AUTO_INCREMENT PRIMARY KEY, JBillID int NOT NULL, JGoodsID int NOT NULL, JAuxAttID1 int NOT NULL DEFAULT 0,
  JAuxAttID2 int NOT NULL DEFAULT 0, JGridQty decimal(18,4) NOT NULL DEFAULT 0, JGridPrice decimal(18,4) NOT NULL DEFAULT 0);
-- approved stock movements, signed
CREATE VIEW VStockMove AS SELECT b.JBillDate, b.JDeptID, b.JStockID, g.JGoodsID, g.JAuxAttID1, g.JAuxAttID2,
  CASE WHEN b.JBillType DIV 100 = 11 OR b.JBillType = 1503 THEN g.JGridQty WHEN b.JBillType DIV 100 = 12 OR b.JBillType = 1504 THEN -g.JGridQty ELSE 0 END AS JQty,
  g.JGridQty * g.JGridPrice AS JAmt
  FROM TStockIOBill b JOIN TStockIOGrid g ON g.JBillID = b.JID WHERE b.JChkrID > 0 AND b.JUseID <> -1;

-- partner accounts: JAmt is what the partner owes the department (negative: what it is owed)
CREATE TABLE TPayCollectBill (JID int AUTO_INCREMENT PRIMARY KEY, JBillCode varchar(30) NOT NULL DEFAULT '', JBillType int NOT NULL DEFAULT 0,
  JDeptID int NOT NULL DEFAULT 0, JSupClientID int NOT NULL DEFAULT 0, JSecondDeptID int NOT NULL DEFAULT 0, JBillDate datetime NOT NULL,
  JAmt decimal(18,4) NOT NULL DEFAULT 0, JChkrID int NOT NULL DEFAULT 0, JUseID int NOT NULL DEFAULT 0);
CREATE VIEW VPayCollectAcc AS SELECT p.JDeptID, p.JSupClientID, p.JSecondDeptID, IFNULL(s.JFunctionID, 0) AS JFunctionID,
  IFNULL(s.JPropertiesID, 0) AS JPropertiesID, p.JBillDate, p.JAmt
  FROM TPayCollectBill p LEFT JOIN TSupClient s ON s.JID = p.JSupClientID WHERE p.JChkrID > 0 AND p.JUseID <> -1;

-- POS: price adjustment bills (JAdjustType 0: the goods' price, 1: the price of department JSecondDeptID)
CREATE TABLE TPosAdjBill (JID int AUTO_INCREMENT PRIMARY KEY, JBillCode varchar(30) NOT NULL DEFAULT '', JBillType int NOT NULL DEFAULT 0,
  JDeptID int NOT NULL DEFAULT 0, JSecondDeptID int NOT NULL DEFAULT 0, JAdjustType int NOT NULL DEFAULT 0, JBillDate datetime NULL,
  JChkrID int NOT NULL DEFAULT 0, JUseID int NOT NULL DEFAULT 0);
CREATE TABLE TPosAdjGrid (JID int AUTO_INCREMENT PRIMARY KEY, JBillID int NOT NULL, JGoodsID int NOT NULL, JNewPrice decimal(18,4) NOT NULL DEFAULT 0);
-- member cards (JStateID 3 in use, 4 replaced); JEndQty integral balance, JYearQty integral accumulated
CREATE TABLE TMemberCard (JID int AUTO_INCREMENT PRIMARY KEY, JEmpCode varchar(30) NOT NULL DEFAULT '', JEmpName varchar(50) NOT NULL DEFAULT '',
  JMobileNumber varchar(20) NOT NULL DEFAULT '', JDeptID int NOT NULL DEFAULT 0, JStateID int NOT NULL DEFAULT 3, JEndQty decimal(18,4) NOT NULL DEFAULT 0,
  JYearQty decimal(18,4) NOT NULL DEFAULT 0, JBalance decimal(18,4) NOT NULL DEFAULT 0, JPassword varchar(64) NOT NULL DEFAULT '');
CREATE TABLE TMemberCardReplace (JID int AUTO_INCREMENT PRIMARY KEY, JBillType int NOT NULL DEFAULT 0, JDeptID int NOT NULL DEFAULT 0,
  JOldCardID int NOT NULL, JNewCardID int NOT NULL, JBillDate datetime NULL, JChkrID int NOT NULL DEFAULT 0, JUseID int NOT NULL DEFAULT 0);
CREATE TABLE TPosBill (JID int AUTO_INCREMENT PRIMARY KEY, JBillCode varchar(30) NOT NULL DEFAULT '', JDeptID int NOT NULL DEFAULT 0,
  JMachineID int NOT NULL DEFAULT 0, JSaveCardID int NOT NULL DEFAULT 0, JBillDate datetime NOT NULL, JUseID int NOT NULL DEFAULT 0);
-- a POS bill's payments, today's and (after the day's clearing) the history
CREATE TABLE tposcollectgrid (JID int AUTO_INCREMENT PRIMARY KEY, JBillID int NOT NULL, JSettlementID int NOT NULL DEFAULT 0,
  JSaveCardID int NOT NULL DEFAULT 0, JAmt decimal(18,4) NOT NULL DEFAULT 0);
CREATE TABLE tposcollectgridhist (JID int PRIMARY KEY, JBillID int NOT NULL, JSettlementID int NOT NULL DEFAULT 0,
  JSaveCardID int NOT NULL DEFAULT 0, JAmt decimal(18,4) NOT NULL DEFAULT 0);

-- accounts
CREATE TABLE TAccount (JID int AUTO_INCREMENT PRIMARY KEY, JAccCode varchar(30) NOT NULL DEFAULT '', JAccName varchar(80) NOT NULL DEFAULT '',
  JParentID int NOT NULL DEFAULT 0, JDeptID int NOT NULL DEFAULT 0, JClassID int NOT NULL DEFAULT 0, JDCID int NOT NULL DEFAULT 1,
  JLevel int NOT NULL DEFAULT 1);

DELIMITER //
-- stock quantity of goods in stock iStockID up to sEndDate: SELECT sFields FROM (JGoodsID, JAuxAttID1, JAuxAttID2, JStockQty) sCon
CREATE PROCEDURE CGoodsStock2(IN sEndDate varchar(30), IN sFields varchar(1000), IN sCon varchar(4000), IN iStockID int)
BEGIN
  SET @s = CONCAT('SELECT ', IFNULL(NULLIF(TRIM(sFields), ''), '*'), ' FROM (SELECT JGoodsID, JAuxAttID1, JAuxAttID2, SUM(JQty) AS JStockQty FROM VStockMove',
    ' WHERE JStockID = ', IFNULL(iStockID, 0), ' AND JBillDate < DATE_ADD(DATE(', QUOTE(IFNULL(sEndDate, NOW())), '), INTERVAL 1 DAY)',
    ' GROUP BY JGoodsID, JAuxAttID1, JAuxAttID2) AS TStockQty ', IFNULL(sCon, ''));
  PREPARE st FROM @s; EXECUTE st; DEALLOCATE PREPARE st;
END//
-- a goods item's stock (and average cost price when NeedCost = 1) in a stock
CREATE PROCEDURE CCoreGoodsStockCost(IN sStockID int, IN sGoodsID int, IN NeedCost int)
BEGIN
  SELECT sGoodsID AS JGoodsID, IFNULL(SUM(JQty), 0) AS JStockQty,
    CASE WHEN IFNULL(NeedCost, 0) = 1 THEN IFNULL(SUM(CASE WHEN JQty > 0 THEN JAmt END) / NULLIF(SUM(CASE WHEN JQty > 0 THEN JQty END), 0), 0) ELSE 0 END AS JCostPrice
  FROM VStockMove WHERE JStockID = sStockID AND JGoodsID = sGoodsID;
END//
-- a partner's balance: JBeginAmt before sBeginDate, JEndAmt up to sEndDate, over the rows of VPayCollectAcc sSelectCon selects
CREATE PROCEDURE CPayCollectAccGather(IN sMachineCode int, IN sDeptID varchar(20), IN sSupClientID varchar(20), IN sReportID varchar(20),
  IN sBeginDate varchar(30), IN sEndDate varchar(30), IN sFields varchar(1000), IN sSelectCon varchar(4000))
BEGIN
  SET @s = CONCAT('SELECT ', IFNULL(NULLIF(TRIM(sFields), ''), '*'), ' FROM (SELECT',
    ' IFNULL(SUM(CASE WHEN JBillDate < DATE(', QUOTE(sBeginDate), ') THEN JAmt END), 0) AS JBeginAmt,',
    ' IFNULL(SUM(CASE WHEN JBillDate >= DATE(', QUOTE(sBeginDate), ') THEN JAmt END), 0) AS JCurAmt,',
    ' IFNULL(SUM(JAmt), 0) AS JEndAmt FROM (SELECT * FROM VPayCollectAcc ', IFNULL(sSelectCon, ''), ') AS TAcc',
    ' WHERE JBillDate < DATE_ADD(DATE(', QUOTE(sEndDate), '), INTERVAL 1 DAY)) AS TGather');
  PREPARE st FROM @s; EXECUTE st; DEALLOCATE PREPARE st;
END//
-- gives the departments DeptID (a comma list) the partners of function FunctionID, of the categories SupClassID (a comma list; NULL: all)
CREATE PROCEDURE CBatchSetSupplyDept(IN SupClassID varchar(4000), IN DeptID varchar(4000), IN FunctionID varchar(20))
BEGIN
  INSERT INTO TSupplyDept (JSupplyID, JDeptID)
  SELECT s.JID, d.JID FROM TSupClient s JOIN TDepartment d ON FIND_IN_SET(d.JID, REPLACE(DeptID, ' ', '')) > 0
  WHERE s.JFunctionID = FunctionID AND (SupClassID IS NULL OR FIND_IN_SET(s.JClassID, REPLACE(SupClassID, ' ', '')) > 0)
    AND NOT EXISTS (SELECT 1 FROM TSupplyDept t WHERE t.JSupplyID = s.JID AND t.JDeptID = d.JID);
END//
-- applies an approved POS price-adjustment bill: the goods' sale price, or department SecondDeptID's price
CREATE PROCEDURE CPosPriceAdjust(IN AdjustType int, IN BillID int, IN SecondDeptID int)
BEGIN
  IF AdjustType = 0 THEN
    UPDATE TGoods g JOIN TPosAdjGrid a ON a.JGoodsID = g.JID SET g.JSalePrice = a.JNewPrice WHERE a.JBillID = BillID;
  ELSE
    UPDATE TGoodsPrice p JOIN TPosAdjGrid a ON a.JGoodsID = p.JGoodsID SET p.JSalePrice = a.JNewPrice WHERE a.JBillID = BillID AND p.JDeptID = SecondDeptID;
    INSERT INTO TGoodsPrice (JDeptID, JGoodsID, JBuyPrice, JSalePrice)
    SELECT SecondDeptID, a.JGoodsID, g.JBuyPrice, a.JNewPrice FROM TPosAdjGrid a JOIN TGoods g ON g.JID = a.JGoodsID
    WHERE a.JBillID = BillID AND NOT EXISTS (SELECT 1 FROM TGoodsPrice p WHERE p.JDeptID = SecondDeptID AND p.JGoodsID = a.JGoodsID);
  END IF;
END//
DELIMITER ;
