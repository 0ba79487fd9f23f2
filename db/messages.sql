-- Messages between users (MsgExchangeForm, frmGroupSend, QueryMsg) and group mail (GroupMail).
CREATE TABLE IF NOT EXISTS TUserGroup (JID INT AUTO_INCREMENT PRIMARY KEY, JGroupName VARCHAR(50) NOT NULL DEFAULT '');
-- whom JUserID may write to: a user's JID, or -1 (a group, chosen in frmGroupSend) and 0 (everyone)
CREATE TABLE IF NOT EXISTS TUserInfoObject (JID INT AUTO_INCREMENT PRIMARY KEY, JUserID INT NOT NULL, JInfoUserID INT NOT NULL);
-- the mail account a group mail is sent from (the sender row of GroupMail.PSendEmail)
CREATE TABLE IF NOT EXISTS TMailSender (JID INT AUTO_INCREMENT PRIMARY KEY, JEmail VARCHAR(100) NOT NULL DEFAULT '',
  JSmtpServer VARCHAR(100) NOT NULL DEFAULT '', JSmtpPort INT NOT NULL DEFAULT 25, JPassWord VARCHAR(64) NOT NULL DEFAULT '');
ALTER TABLE TSupClient ADD COLUMN IF NOT EXISTS JEmail VARCHAR(100) NOT NULL DEFAULT '';

INSERT INTO TUserGroup (JID, JGroupName) VALUES (1, '管理组'), (2, '营业组');
INSERT INTO TUser (JID, JUserCode, JUserName, JDeptID, JUserGroupID) VALUES (2, 'u02', '张三', 1, 2), (3, 'u03', '李四', 1, 2);
UPDATE TUser SET JUserGroupID = 1 WHERE JID = 1;
INSERT INTO TUserInfoObject (JUserID, JInfoUserID) VALUES (1, -1), (1, 0), (1, 2), (1, 3), (2, 1), (3, 1);
-- the local SMTP server that mail.sh starts
INSERT INTO TMailSender (JEmail, JSmtpServer, JSmtpPort, JPassWord) VALUES ('shop@example.com', 'localhost', 2525, 'mail');
-- two clients of department 1 (TSupplyDept) with mail addresses
INSERT INTO TSupClient (JSupClientCode, JSupClientName, JFunctionID, JEmail) VALUES ('M01', '邮件客户甲', 30700, 'jia@example.com'),
  ('M02', '邮件客户乙', 30700, 'yi@example.com');
INSERT INTO TSupplyDept (JSupplyID, JDeptID) SELECT JID, 1 FROM TSupClient WHERE JSupClientCode IN ('M01', 'M02');
