-- The pickers' own objects (BasicDataListForm, DBGridForm, BasicDataSeekForm). Loaded after schema.sql.
-- brands and seasons (BasicDataSeekForm's idxJBrandID / idxJSeasonID, ChooseForm 30640 / 30630)
CREATE TABLE IF NOT EXISTS TBrand (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TBrand ADD COLUMN IF NOT EXISTS JClassCode varchar(20) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JClassName varchar(50) NOT NULL DEFAULT '';
CREATE TABLE IF NOT EXISTS TClothingSeason (JID int AUTO_INCREMENT PRIMARY KEY);
ALTER TABLE TClothingSeason ADD COLUMN IF NOT EXISTS JClassCode varchar(20) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JClassName varchar(50) NOT NULL DEFAULT '';
ALTER TABLE TSupClient ADD COLUMN IF NOT EXISTS JAreaID int NOT NULL DEFAULT 0;
