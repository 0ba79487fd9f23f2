-- The pickers' own objects and rows (BasicDataListForm, DBGridForm, BasicDataSeekForm). Loaded after schema.sql.
-- brands and seasons (BasicDataSeekForm's idxJBrandID / idxJSeasonID, ChooseForm 30640 / 30630)
CREATE TABLE IF NOT EXISTS TBrand (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TBrand ADD COLUMN IF NOT EXISTS JClassCode varchar(20) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JClassName varchar(50) NOT NULL DEFAULT '';
CREATE TABLE IF NOT EXISTS TClothingSeason (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TClothingSeason ADD COLUMN IF NOT EXISTS JClassCode varchar(20) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JClassName varchar(50) NOT NULL DEFAULT '';
ALTER TABLE TSupClient ADD COLUMN IF NOT EXISTS JAreaID int NOT NULL DEFAULT 0;
-- rows to try the pickers from the start: goods categories (30600, a tree), client categories (30400), areas (30300),
-- clients of department 1, member cards (JStateID 3 in use, 4 replaced)
INSERT INTO TBasicSort (JID, JClassCode, JClassName, JParentID, JFunctionID) VALUES (86001, '01', '服装', 0, 30600), (86002, '0101', '上衣', 86001, 30600),
  (86003, '0102', '裤子', 86001, 30600), (86004, '02', '鞋帽', 0, 30600), (86011, 'K1', '批发客户', 0, 30400), (86012, 'K2', '零售客户', 0, 30400),
  (86021, 'D1', '华东', 0, 30300);
INSERT INTO TSupClient (JID, JSupClientCode, JSupClientName, JClassID, JFunctionID) VALUES (86001, 'C01', '东方商行', 86011, 30700),
  (86002, 'C02', '西山百货', 86012, 30700), (86003, 'S01', '南华纺织', 0, 30800);
INSERT INTO TSupplyDept (JSupplyID, JDeptID) VALUES (86001, 1), (86003, 1);
INSERT INTO TMemberCard (JEmpCode, JEmpName, JMobileNumber, JDeptID, JStateID, JEndQty, JYearQty) VALUES ('M001', '张三', '13800000001', 1, 3, 120, 300),
  ('M002', '李四', '13800000002', 1, 3, 80, 90), ('M003', '王五', '13800000003', 1, 4, 10, 10);
INSERT INTO TBrand (JClassCode, JClassName) VALUES ('B1', '自有品牌');
INSERT INTO TClothingSeason (JClassCode, JClassName) VALUES ('SP', '春季');
