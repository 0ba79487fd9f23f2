-- The goods forms' own objects (GoodsBrowseForm, GoodsInfo). Loaded after schema.sql (TGoods, TBasicSort, TDepartment,
-- TStock, TAuxRelationManual, VStockMove, CCoreGoodsStockCost ...), data.sql and dialogs.sql (TBodyCol).

-- the goods columns these forms read beyond schema.sql's: main-product mark (0-9 goods, 10 service), the supplier
-- whose goods they are (JSupplyType 1), the price list GoodsInfo shows, the service forms' cost and use
ALTER TABLE TGoods ADD COLUMN IF NOT EXISTS JMainProductsMark int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSupplyType int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JSupClientID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JPointSalePrice decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JWholesalePrice decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSale3Price decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JSale4Price decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSale5Price decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JSale6Price decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSale7Price decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JMinInPrice decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JClrPrice decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JMaxInPrice decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JRefCostPrice decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JTotalUseQty decimal(18,4) NOT NULL DEFAULT 0;

-- goods a user may see (ClientPara.bLimitGoods) and goods registered to a department (ClientPara.iDeptGoods 1)
CREATE TABLE IF NOT EXISTS TUserGoods (JID int AUTO_INCREMENT PRIMARY KEY, JUserID int NOT NULL, JGoodsID int NOT NULL);
CREATE TABLE IF NOT EXISTS TDeptGoods (JID int AUTO_INCREMENT PRIMARY KEY, JDeptID int NOT NULL, JGoodsID int NOT NULL);
-- the customer's own caption of a field (either name)
CREATE TABLE IF NOT EXISTS TCustomFieldsName (JID int AUTO_INCREMENT PRIMARY KEY, JFieldName varchar(50) NOT NULL DEFAULT '',
  JFieldName2 varchar(50) NOT NULL DEFAULT '', JCustomName varchar(50) NOT NULL DEFAULT '');
-- garment attributes: pieces (JFunctionID 30020) and pattern (30040)
CREATE TABLE IF NOT EXISTS TGoodsAuxAtt (JID int AUTO_INCREMENT PRIMARY KEY, JFunctionID int NOT NULL DEFAULT 0,
  JClassCode varchar(20) NOT NULL DEFAULT '', JClassName varchar(50) NOT NULL DEFAULT '');
-- a goods item's further units: JTransRate base units each
CREATE TABLE IF NOT EXISTS TMultiUnit (JID int AUTO_INCREMENT PRIMARY KEY, JGoodsID int NOT NULL, JUnit varchar(10) NOT NULL DEFAULT '',
  JTransRate decimal(18,4) NOT NULL DEFAULT 1, JBarCode varchar(30) NOT NULL DEFAULT '', JHashCode varchar(64) NULL,
  JPointSalePrice decimal(18,4) NOT NULL DEFAULT 0, JSale3Price decimal(18,4) NOT NULL DEFAULT 0, JSale4Price decimal(18,4) NOT NULL DEFAULT 0,
  JSale5Price decimal(18,4) NOT NULL DEFAULT 0, JWholesalePrice decimal(18,4) NOT NULL DEFAULT 0);
-- the departments whose reports (and stocks) a user sees
CREATE TABLE IF NOT EXISTS TUserDeptReport (JID int AUTO_INCREMENT PRIMARY KEY, JUserID int NOT NULL, JDeptID int NOT NULL);
INSERT INTO TUserDeptReport (JUserID, JDeptID) SELECT 1, 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM TUserDeptReport WHERE JUserID = 1 AND JDeptID = 1);

-- goods with their category
CREATE OR REPLACE VIEW VGoods AS SELECT g.*, IFNULL(c.JClassCode, '') AS JClassCode, IFNULL(c.JClassName, '') AS JClassName
  FROM TGoods g LEFT JOIN TBasicSort c ON c.JID = g.JClassID;
-- goods in each stock with the quantity there
CREATE OR REPLACE VIEW VGoodsStockQty AS SELECT g.*, s.JID AS JStockID,
  IFNULL((SELECT SUM(m.JQty) FROM VStockMove m WHERE m.JStockID = s.JID AND m.JGoodsID = g.JID), 0) AS JStockQty
  FROM VGoods g CROSS JOIN TStock s;
-- a goods item's units: its own (rate 1) and its further units
CREATE OR REPLACE VIEW VGoodsMultiUnit AS SELECT JID AS JGoodsID, JUnit, 1 AS JTransRate FROM TGoods
  UNION ALL SELECT JGoodsID, JUnit, JTransRate FROM TMultiUnit;
-- the captions the customer gave fields (GoodsBrowseForm reads the table whole and wants a row)
INSERT INTO TCustomFieldsName (JFieldName, JCustomName) SELECT 'JPointSalePrice', '零售价' FROM DUAL
  WHERE NOT EXISTS (SELECT 1 FROM TCustomFieldsName WHERE JFieldName = 'JPointSalePrice');
-- the goods list's columns (GoodsBrowseForm, function 30600): field, caption, width
CREATE TABLE IF NOT EXISTS TBodyCol (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TBodyCol ADD COLUMN IF NOT EXISTS JFunctionID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JFieldName varchar(50) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JSystemName varchar(50) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JColumnWidth int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JIsPrint bit NOT NULL DEFAULT 1;
INSERT INTO TBodyCol (JFunctionID, JFieldName, JSystemName, JColumnWidth) SELECT 30600, f, n, w FROM (SELECT 'JGoodsCode' f, '编码' n, 80 w
  UNION ALL SELECT 'JGoodsName', '名称', 120 UNION ALL SELECT 'JModel', '规格', 80 UNION ALL SELECT 'JBarCode', '条形码', 110
  UNION ALL SELECT 'JUnit', '单位', 50 UNION ALL SELECT 'JClassName', '分类', 80 UNION ALL SELECT 'JSalePrice', '售价', 70) c
  WHERE NOT EXISTS (SELECT 1 FROM TBodyCol WHERE JFunctionID = 30600);
