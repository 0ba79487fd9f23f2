-- The query-condition dialogs' own objects (TSBillQueryConditionForm, TSReportQueryConditionForm): the columns
-- their conditions name and the tables their code boxes look codes up in. Loaded after schema.sql and data.sql.

-- purchase bills: the date the goods were received (1101's pay-date range)
ALTER TABLE TStockIOBill ADD COLUMN IF NOT EXISTS JReceiveDaten datetime NULL;
-- a partner's pinyin code, typed in the partner box like its code
ALTER TABLE TSupClient ADD COLUMN IF NOT EXISTS JPYCode varchar(20) NOT NULL DEFAULT '';
