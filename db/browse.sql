-- The browse forms: partners, banks, accounting items, structures, promotions.

-- partners: JFunctionID 30800 supplier, 30700 client (JPropertiesID 1 freight company), 30750 potential client;
-- categories in TBasicSort (JFunctionID 30500 suppliers, 30400 clients, 30300 areas); TSupplyDept: the departments using one
ALTER TABLE TSupClient ADD COLUMN IF NOT EXISTS JTele varchar(30) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JAddress varchar(100) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JMobileNumber varchar(30) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JContact varchar(30) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JEmail varchar(60) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JAreaID int NOT NULL DEFAULT 0;
CREATE OR REPLACE VIEW VSupClient AS SELECT s.*, IFNULL(c.JClassName, '') AS JClassName, IFNULL(a.JClassName, '') AS JAreaName,
  (SELECT IFNULL(GROUP_CONCAT(d.JClassName), '') FROM TSupplyDept t JOIN TDepartment d ON d.JID = t.JDeptID WHERE t.JSupplyID = s.JID) AS JDeptName,
  CASE s.JNoUse WHEN 1 THEN '停用' ELSE '正常' END AS JUseState, CASE s.JPropertiesID WHEN 1 THEN '货运公司' ELSE '' END AS JPropertiesName
  FROM TSupClient s LEFT JOIN TBasicSort c ON c.JID = s.JClassID LEFT JOIN TBasicSort a ON a.JID = s.JAreaID;
-- the partners a user may see (ClientPara.bLimitSupClient)
CREATE TABLE IF NOT EXISTS TUserSupClient (JID int AUTO_INCREMENT PRIMARY KEY, JUserID int NOT NULL, JSupClientID int NOT NULL);

-- bank accounts of a department (JBankType 1 bank, else cash); JIsUsed 1: in use, not to be deleted
CREATE TABLE IF NOT EXISTS TBank (JID int AUTO_INCREMENT PRIMARY KEY, JDeptID int NOT NULL DEFAULT 0, JBankType int NOT NULL DEFAULT 1,
  JBankCode varchar(20) NOT NULL DEFAULT '', JBankName varchar(80) NOT NULL DEFAULT '', JSimpName varchar(30) NOT NULL DEFAULT '',
  JClassID int NOT NULL DEFAULT 0, JAccID int NOT NULL DEFAULT 0, JIsUsed int NOT NULL DEFAULT 0);
CREATE OR REPLACE VIEW VBank AS SELECT b.*, CASE b.JBankType WHEN 1 THEN '银行' ELSE '现金' END AS JBankTypeName,
  d.JClassCode AS JDeptCode, d.JClassName AS JDeptName, IFNULL(c.JClassName, '') AS JClassName
  FROM TBank b JOIN TDepartment d ON d.JID = b.JDeptID LEFT JOIN TBasicSort c ON c.JID = b.JClassID;

-- accounting items: fixed assets (30720, JClassID 1501) and prepaid expenses (30730, JClassID 1301)
CREATE TABLE IF NOT EXISTS TInOneAccount (JID int AUTO_INCREMENT PRIMARY KEY, JDeptID int NOT NULL DEFAULT 0,
  JAccCode varchar(30) NOT NULL DEFAULT '', JAccName varchar(80) NOT NULL DEFAULT '', JParentID int NOT NULL DEFAULT 0, JDCID int NOT NULL DEFAULT 1,
  JClassID int NOT NULL DEFAULT 0, JNoUse int NOT NULL DEFAULT 0, JIsUsed int NOT NULL DEFAULT 0);
CREATE OR REPLACE VIEW VInOneAccount AS SELECT a.*, d.JClassName AS JDeptName FROM TInOneAccount a JOIN TDepartment d ON d.JID = a.JDeptID;

-- goods structure (BOM: JMainGoodsID made of JGridQty of JGoodsID) and goods relation groups
ALTER TABLE TGoods ADD COLUMN IF NOT EXISTS JPlace varchar(50) NOT NULL DEFAULT '';
CREATE TABLE IF NOT EXISTS TConstruction (JID int AUTO_INCREMENT PRIMARY KEY, JMainGoodsID int NOT NULL, JGoodsID int NOT NULL,
  JGridQty decimal(18,4) NOT NULL DEFAULT 0);
-- a goods item's function category (TBasicSort 31221) and part category (31222), searched by name in the structure seek
ALTER TABLE TGoods ADD COLUMN IF NOT EXISTS JClassID2 int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JClassID3 int NOT NULL DEFAULT 0;
CREATE OR REPLACE VIEW VMainConstruction AS SELECT g.JID AS JMainGoodsID, g.JGoodsCode, g.JGoodsName, g.JModel, g.JUnit, g.JBarCode, g.JPlace,
  IFNULL(c.JClassCode, '') AS JClassCode, IFNULL(c.JClassName, '') AS JClassName, IFNULL(f.JClassName, '') AS JClassName2,
  IFNULL(p.JClassName, '') AS JClassName3 FROM TGoods g LEFT JOIN TBasicSort c ON c.JID = g.JClassID
  LEFT JOIN TBasicSort f ON f.JID = g.JClassID2 LEFT JOIN TBasicSort p ON p.JID = g.JClassID3
  WHERE g.JID IN (SELECT JMainGoodsID FROM TConstruction);
CREATE OR REPLACE VIEW VConstruction AS SELECT t.JID, t.JMainGoodsID, t.JGoodsID, t.JGridQty, g.JGoodsCode, g.JGoodsName, g.JModel, g.JUnit,
  g.JBarCode, g.JPlace, IFNULL(c.JClassName, '') AS JClassName FROM TConstruction t JOIN TGoods g ON g.JID = t.JGoodsID LEFT JOIN TBasicSort c ON c.JID = g.JClassID;
CREATE TABLE IF NOT EXISTS TGoodsRelation (JID int AUTO_INCREMENT PRIMARY KEY, JGroup int NOT NULL, JGoodsID int NOT NULL);
CREATE OR REPLACE VIEW VGoodsRelation AS SELECT r.JID, r.JGroup, r.JGoodsID, g.JGoodsCode, g.JGoodsName, g.JModel, g.JUnit, g.JBarCode, g.JPlace,
  IFNULL(c.JClassName, '') AS JClassName FROM TGoodsRelation r JOIN TGoods g ON g.JID = r.JGoodsID LEFT JOIN TBasicSort c ON c.JID = g.JClassID;

-- promotion plans (JBillType 31202 sales, 31206 client): JPeriodDay E daily, W<weekdays>, M<days>, N irregular
CREATE TABLE IF NOT EXISTS TPromoSaleBill (JID int AUTO_INCREMENT PRIMARY KEY, JBillCode varchar(30) NOT NULL DEFAULT '', JBillType int NOT NULL DEFAULT 31202,
  JDeptID int NOT NULL DEFAULT 0, JBillDate datetime NOT NULL DEFAULT CURRENT_TIMESTAMP, JPromoSaleID int NOT NULL DEFAULT 0,
  JIsPeriod int NOT NULL DEFAULT 0, JPeriodDay varchar(40) NOT NULL DEFAULT 'E', JBeginTime datetime NULL, JEndTime datetime NULL,
  JUserID int NOT NULL DEFAULT 0, JChkrID int NOT NULL DEFAULT 0, JUseID int NOT NULL DEFAULT 0, JMemo varchar(200) NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS TPromoSaleGrid (JID int AUTO_INCREMENT PRIMARY KEY, JBillID int NOT NULL, JGoodsID int NOT NULL,
  JPromoSalePrice decimal(18,4) NOT NULL DEFAULT 0, JPromoSaleTaxPrice decimal(18,4) NOT NULL DEFAULT 0);
CREATE OR REPLACE VIEW VPromoSaleBill AS SELECT b.*, d.JClassCode AS JDeptCode, d.JClassName AS JDeptName,
  CASE b.JIsPeriod WHEN 1 THEN '是' ELSE '否' END AS JIsPeriodDisp, CAST(b.JPeriodDay AS char(200)) AS JPeriodDayDisp,
  IFNULL(DATE_FORMAT(b.JBeginTime, '%Y-%m-%d %H:%i'), '') AS JBeginTimeDisp, IFNULL(DATE_FORMAT(b.JEndTime, '%Y-%m-%d %H:%i'), '') AS JEndTimeDisp,
  u.JUserCode, u.JUserName, IFNULL(k.JUserName, '') AS JChkrName, p.JGoodsID, g.JGoodsCode, g.JGoodsName, g.JModel, g.JUnit, g.JSalePrice AS JPointSalePrice,
  p.JPromoSalePrice, p.JPromoSaleTaxPrice
  FROM TPromoSaleBill b JOIN TDepartment d ON d.JID = b.JDeptID LEFT JOIN TUser u ON u.JID = b.JUserID LEFT JOIN TUser k ON k.JID = b.JChkrID
  LEFT JOIN TPromoSaleGrid p ON p.JBillID = b.JID LEFT JOIN TGoods g ON g.JID = p.JGoodsID;
-- the clients a client promotion plan (31206) is for
CREATE TABLE IF NOT EXISTS TPromoSaleMember (JID int AUTO_INCREMENT PRIMARY KEY, JPromoSaleID int NOT NULL, JSupClientID int NOT NULL);
