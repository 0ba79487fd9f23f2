-- The batch operations' own objects (BatchSetSupplyDept, ClearCardIntegral, ImportCard). Loaded after schema.sql
-- (TBasicSort, TSupClient, TSupplyDept, VUserDeptFunc, procedure CBatchSetSupplyDept, TMemberCard, TPosBill).
-- the card picker (ChooseForm 30635) lists the cards in use
ALTER TABLE TMemberCard ADD COLUMN IF NOT EXISTS JNoUse int NOT NULL DEFAULT 0;
-- stored-value cards (ImportCard adds those whose JSaveCardCode is new); JCardType 1 bar code / magnetic, 2 IC;
-- JEndAmt the balance (JOpenAmt, or JOpenAmt + JInAmt - JOutAmt); JPassword as ClientData.PSetPw gives it
CREATE TABLE IF NOT EXISTS TSaveCard (JID int AUTO_INCREMENT PRIMARY KEY, JSaveCardCode varchar(30) NOT NULL DEFAULT '');
ALTER TABLE TSaveCard ADD COLUMN IF NOT EXISTS JSaveCardName varchar(50) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JIdentityCode varchar(30) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JTele varchar(30) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JBirthday datetime NULL,
  ADD COLUMN IF NOT EXISTS JEMail varchar(50) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JMemo varchar(200) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JAddress varchar(100) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JPassword varchar(64) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JBeginDate datetime NULL, ADD COLUMN IF NOT EXISTS JEndDate datetime NULL,
  ADD COLUMN IF NOT EXISTS JOpenAmt decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JInAmt decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JOutAmt decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JEndAmt decimal(18,4) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JCardType int NOT NULL DEFAULT 1;
