-- The POS objects (POSOperate and the POS host in ClientStart). Loaded after schema.sql (TPosBill, tposcollectgrid,
-- TMemberCard, TSupClient, TGoods, TSysPara) and data.sql. Rows of this area have JIDs from 1501.

-- a POS bill as the POS form holds it: 3001 sale / 3002 refund, the member card (JCustomID), the salesperson, the client
-- on account, catering fields (table, dine method 0 in, 1 delivered, 2 take-away, persons), receivable and bill amount
ALTER TABLE TPosBill ADD COLUMN IF NOT EXISTS JGridType int NOT NULL DEFAULT 3001, ADD COLUMN IF NOT EXISTS JSaleType int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JCustomID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JHandleID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSupClientID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JClientID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JTableNo varchar(20) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JDineMethod int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JPersonCount int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JMemo varchar(100) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JReceivableAmt decimal(18,2) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JBillAmt decimal(18,2) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JTeamCode varchar(30) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JTakeMethod varchar(20) NOT NULL DEFAULT '',
  ADD COLUMN IF NOT EXISTS JCustomBillCode varchar(30) NOT NULL DEFAULT '';
-- its item lines (JPointSalePrice list price, JDiscRate, JGridPrice the price paid)
CREATE TABLE IF NOT EXISTS TPosGrid (JID int AUTO_INCREMENT PRIMARY KEY, JBillID int NOT NULL, JGoodsID int NOT NULL);
ALTER TABLE TPosGrid ADD COLUMN IF NOT EXISTS JHandleID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JGridQty decimal(18,2) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JPointSalePrice decimal(18,2) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JDiscRate decimal(18,4) NOT NULL DEFAULT 1,
  ADD COLUMN IF NOT EXISTS JGridPrice decimal(18,2) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JGridAmt decimal(18,2) NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JTaxRate decimal(18,4) NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JSaveCardID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JSettlementID int NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS JPriceAttID int NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS JPriceStatus varchar(20) NOT NULL DEFAULT '';
-- the card or voucher number a payment was made with (both tables, the day's clearing copies one into the other)
ALTER TABLE tposcollectgrid ADD COLUMN IF NOT EXISTS JCreditCardNo varchar(30) NOT NULL DEFAULT '';
ALTER TABLE tposcollectgridhist ADD COLUMN IF NOT EXISTS JCreditCardNo varchar(30) NOT NULL DEFAULT '';

-- the POS's basic data (ClientPara.oPosDataDS): salespeople, settlement methods (JMarkID 1 stored-value card),
-- member cards, clients, stored-value cards
CREATE TABLE IF NOT EXISTS TEmployee (JID int AUTO_INCREMENT PRIMARY KEY, JEmpCode varchar(20) NOT NULL DEFAULT '');
ALTER TABLE TEmployee ADD COLUMN IF NOT EXISTS JEmpName varchar(50) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JNoUse int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TPosSettlement (JID int AUTO_INCREMENT PRIMARY KEY, JClassCode varchar(20) NOT NULL DEFAULT '');
ALTER TABLE TPosSettlement ADD COLUMN IF NOT EXISTS JClassName varchar(50) NOT NULL DEFAULT '', ADD COLUMN IF NOT EXISTS JMarkID int NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS TSaveCard (JID int AUTO_INCREMENT PRIMARY KEY, JSaveCardCode varchar(30) NOT NULL DEFAULT '');
ALTER TABLE TSaveCard ADD COLUMN IF NOT EXISTS JBalance decimal(18,2) NOT NULL DEFAULT 0;
ALTER TABLE TMemberCard ADD COLUMN IF NOT EXISTS JCustomAddress varchar(100) NOT NULL DEFAULT '';
CREATE OR REPLACE VIEW VMemberCard AS SELECT JID, JEmpCode, JEmpName, JMobileNumber, JCustomAddress, JEndQty, JBalance, JStateID FROM TMemberCard;
CREATE OR REPLACE VIEW VPosClient AS SELECT JID, JSupClientCode, JSupClientName FROM TSupClient WHERE JNoUse = 0;
CREATE OR REPLACE VIEW VSaveCard AS SELECT JID, JSaveCardCode, JBalance FROM TSaveCard;

INSERT INTO TEmployee (JID, JEmpCode, JEmpName) VALUES (1501, 'Y01', '张三');
INSERT INTO TPosSettlement (JID, JClassCode, JClassName, JMarkID) VALUES (1501, '01', '现金', 0), (1502, '02', '储值卡', 1);
INSERT INTO TSaveCard (JID, JSaveCardCode, JBalance) VALUES (1501, '8800123456789', 90);
INSERT INTO TMemberCard (JID, JEmpCode, JEmpName, JMobileNumber, JEndQty, JCustomAddress) VALUES (1501, 'VIP62250001', '李四', '13800000000', 120, '长江路1号');
INSERT INTO TSupClient (JID, JSupClientCode, JSupClientName, JFunctionID) VALUES (1501, 'K001', '华联超市', 30700);
INSERT INTO TGoods (JID, JGoodsCode, JGoodsName, JBarCode, JUnit, JSalePrice) VALUES (1501, 'G01', '矿泉水', '6901001', '瓶', 2),
  (1502, 'G02', '可乐', '6901002', '瓶', 3.5), (1503, 'G03', '康师傅红烧牛肉面', '6901003', '袋', 5);
-- one sale: 3 lines (17.40 after the cola's 8 discount on 19.50), paid 10.00 by stored-value card and 10.00 cash, 2.60 change
INSERT INTO TPosBill (JID, JBillCode, JDeptID, JMachineID, JBillDate, JGridType, JCustomID, JHandleID, JClientID, JReceivableAmt, JBillAmt, JMemo)
  VALUES (1501, '150100001', 1, 1, '2026-12-15 10:30:00', 3001, 1501, 1501, 1501, 17.40, 17.40, '');
INSERT INTO TPosGrid (JBillID, JGoodsID, JHandleID, JGridQty, JPointSalePrice, JDiscRate, JGridPrice, JGridAmt, JTaxRate, JSaveCardID) VALUES
  (1501, 1501, 1501, 2, 2, 1, 2, 4, 0.13, 0), (1501, 1502, 1501, 3, 3.5, 0.8, 2.8, 8.4, 0.13, 0), (1501, 1503, 1501, 1, 5, 1, 5, 5, 0.09, 0);
INSERT INTO tposcollectgrid (JBillID, JSettlementID, JSaveCardID, JAmt, JCreditCardNo) VALUES (1501, 1502, 1501, 10, '8800123456789'),
  (1501, 1501, 0, 10, '');

-- the POS settings (ClientPara): receipt printer 1 (RAW to the default printer), drawer found by the printer (2),
-- customer display type 2 on COM1, cut after printing, captions, memo, the sale template and its width, card digits hidden
INSERT INTO TSysPara (JParaName, JParaText) VALUES ('iPOSPrnID', '1'), ('iPOSCashID', '2'), ('iPOSCutomDispID', '2'), ('iComID', '1'),
  ('iCutPaper', '1'), ('sCaption1', '华联便利店'), ('sMemo1', '谢谢惠顾'), ('iCustomPrnTxtLen1', '40'), ('iHideCardNum', '4'),
  ('sCustomPrnTxt1', '[机号]号机  流水号:[流水号]\n会员:[会员卡] [会员姓名]  积分:[会员积分]\n{名称}        {数量} {现价}  {金额}\n----------------------------------------\n应收:[应收金额]  数量:[数量合计]\n[收款]找零:[找零]\n储值卡:[储值卡号]\n卡余额:[卡余额]');
