-- Label printing (TagPrint): the goods columns its label view reads beyond schema.sql's and goods.sql's, brands,
-- a department's prices per unit, and the view through which its hash codes are written.
ALTER TABLE TGoods ADD COLUMN IF NOT EXISTS JPointSalePrice decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSale3Price decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JSale4Price decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSale5Price decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JWholesalePrice decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSupClientID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JBrandID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JPlace varchar(50) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JMemo varchar(200) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JPYCode varchar(30) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JPosIntegral decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JGoodsAttribute varchar(30) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JAuthorisationCode varchar(50) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JDrawingNumber varchar(50) NOT NULL DEFAULT '';
CREATE TABLE IF NOT EXISTS TBrand (JID int AUTO_INCREMENT PRIMARY KEY, JClassName varchar(50) NOT NULL DEFAULT '');
-- a department's retail price of a goods item (JMultiUnitID: of that further unit)
ALTER TABLE TGoodsPrice ADD COLUMN IF NOT EXISTS JPointSalePrice decimal(18,4) NULL, ADD COLUMN IF NOT EXISTS JMultiUnitID int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TMultiUnit (JID int AUTO_INCREMENT PRIMARY KEY, JGoodsID int NOT NULL);
ALTER TABLE TMultiUnit ADD COLUMN IF NOT EXISTS JUnit varchar(10) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JBarCode varchar(30) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JHashCode varchar(64) NULL, ADD COLUMN IF NOT EXISTS JPointSalePrice decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSale3Price decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JSale4Price decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSale5Price decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JWholesalePrice decimal(18,4) NOT NULL DEFAULT 0;
-- the goods' bar codes and their hash codes, as TagPrint writes them back
CREATE OR REPLACE VIEW THashGoods AS SELECT JID, JBarCode, JHashCode FROM TGoods;
