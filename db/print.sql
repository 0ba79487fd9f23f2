-- Printing: page setups, the accounts' auxiliary marks and the layouts the previews draw.

-- Page setup of a report (PageSetupForm), margins in tenths of a millimetre.
CREATE TABLE IF NOT EXISTS TPageSetup (
  JID INT AUTO_INCREMENT PRIMARY KEY, JReportID INT NOT NULL DEFAULT 0, JPaperName VARCHAR(50) NOT NULL DEFAULT 'A4',
  JLandscape BIT NOT NULL DEFAULT 0, JMarginLeft INT NOT NULL DEFAULT 100, JMarginRight INT NOT NULL DEFAULT 100,
  JMarginTop INT NOT NULL DEFAULT 100, JMarginBottom INT NOT NULL DEFAULT 100, KEY (JReportID));
INSERT INTO TPageSetup (JReportID, JPaperName, JLandscape, JMarginLeft, JMarginRight, JMarginTop, JMarginBottom)
  VALUES (61406, 'A4', 0, 150, 150, 200, 200);

-- Auxiliary accounting of an account (AccPreView's chart of accounts: 1-4 debit, 7-10 credit marks).
CREATE TABLE IF NOT EXISTS Taccountauxiliaty (
  JID INT AUTO_INCREMENT PRIMARY KEY, JAccountID INT NOT NULL DEFAULT 0, JAuxiliatyID INT NOT NULL DEFAULT 0, KEY (JAccountID));

-- Layouts (positions and widths in millimetres): 30770 chart of accounts, 1305 purchase contract, 1201 sale bill.
INSERT INTO TBodyLocation (JFunctionID, JxBodyLocation, JyBodyLocation, JRowHeight, JRows, JPrintEmptyRow, JPrintRectangle, JFormatID)
  VALUES (30770, 15, 40, 6, 25, 0, 1, 0), (1201, 15, 45, 7, 5, 0, 1, 0);
INSERT INTO TBodyCol (JFunctionID, JFieldName, JSystemName, JCustomName, JColumnWidth, JTextAlignID, JIsPrint, JNameNumber) VALUES
  (30770, 'JAccCode', '科目编码', '科目编码', 30, 0, 1, 1), (30770, 'JAccName', '科目名称', '科目名称', 50, 0, 1, 2),
  (30770, 'JAuxiliaty', '辅助核算', '辅助核算', 56, 0, 1, 3),
  (1305, 'JGoodsName', '品名', '品名', 50, 1, 1, 1), (1305, 'JGridQty', '数量', '数量', 20, 0, 1, 2),
  (1305, 'JGridPrice', '单价', '单价', 20, 0, 1, 3), (1305, 'JGridAmt', '金额', '金额', 25, 0, 1, 4),
  (1201, 'JGoodsCode', '编码', '编码', 20, 0, 1, 1), (1201, 'JGoodsName', '品名', '品名', 40, 0, 1, 2),
  (1201, 'JGridQty', '数量', '数量', 20, 0, 1, 3), (1201, 'JGridPrice', '单价', '单价', 20, 0, 1, 4),
  (1201, 'JGridAmt', '金额', '金额', 25, 0, 1, 5);
INSERT INTO TopBottom (JFunctionID, JFieldName, JSystemName, JCustomName, JxLocation, JyLocation, JIsMove, JIsPrint, JNameNumber) VALUES
  (30770, 'JAccName', '标题', '会计科目表', 70, 15, 0, 1, 0), (30770, 'JAccLevel', '科目级次', '科目级次：', 15, 30, 0, 1, 1),
  (30770, 'JAccCount', '科目数', '科目数：', 60, 30, 0, 1, 2), (30770, 'JPageNum', '页码', '页码：', 100, 30, 0, 1, 3),
  (1201, 'JTitle', '单据名称', '销售单', 55, 12, 0, 1, 0), (1201, 'JBillCode', '单据编号', '单号：', 15, 28, 0, 1, 1),
  (1201, 'JBillDate', '日期', '日期：', 55, 28, 0, 1, 2), (1201, 'JDeptID', '机构', '机构：', 100, 28, 0, 1, 3),
  (1201, 'JSupClientID', '客户', '客户：', 15, 36, 0, 1, 4), (1201, 'JPageNum', '页码', '页码：', 100, 36, 0, 1, 5),
  (1201, 'JInputrID', '制单人', '制单：', 15, 0, 1, 1, 6);
-- 1701 accounting voucher (AccPreView, two vouchers a page)
INSERT INTO TBodyLocation (JFunctionID, JxBodyLocation, JyBodyLocation, JRowHeight, JRows, JPrintEmptyRow, JPrintRectangle, JFormatID)
  VALUES (1701, 10, 30, 8, 5, 1, 1, 0);
INSERT INTO TBodyCol (JFunctionID, JFieldName, JSystemName, JCustomName, JColumnWidth, JTextAlignID, JIsPrint, JNameNumber) VALUES
  (1701, 'JMemo', '摘要', '摘要', 30, 0, 1, 1), (1701, 'JAccName', '科目', '会计科目', 45, 0, 1, 2),
  (1701, 'JDebitAmt', '借方', '借方金额', 22, 0, 1, 3), (1701, 'JCreditAmt', '贷方', '贷方金额', 22, 0, 1, 4);
INSERT INTO TopBottom (JFunctionID, JFieldName, JSystemName, JCustomName, JxLocation, JyLocation, JIsMove, JIsPrint, JNameNumber) VALUES
  (1701, 'JBillType', '标题', '', 70, 8, 0, 1, 0), (1701, 'JBillDate', '日期', '日期：', 10, 22, 0, 1, 1),
  (1701, 'JBillCode', '凭证号', '凭证号：', 55, 22, 0, 1, 2), (1701, 'JClipPages', '附件', '附件张数：', 100, 22, 0, 1, 3),
  (1701, 'JTotalAmt', '合计', '合计', 11, 0, 0, 1, 4), (1701, 'JMakerID', '制单', '制单：', 10, 0, 1, 1, 5);
