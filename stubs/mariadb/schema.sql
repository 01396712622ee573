-- Stand-in for the vendor's MySQL licence/update servers (local test only, NOT the real data).
-- Tables/columns follow the ODBC SQL in the src/MainForm.*.vb parts. dgqk is left EMPTY on purpose:
-- no row may make the registration/licence check (注册码 = machine code) pass.
SET NAMES utf8mb4;
DROP DATABASE IF EXISTS braratix; DROP DATABASE IF EXISTS examdb; DROP DATABASE IF EXISTS ydxxwz;
CREATE DATABASE braratix CHARACTER SET utf8mb4 COLLATE utf8mb4_unicode_ci;
CREATE DATABASE examdb   CHARACTER SET utf8mb4 COLLATE utf8mb4_unicode_ci;
CREATE DATABASE ydxxwz   CHARACTER SET utf8mb4 COLLATE utf8mb4_unicode_ci;

-- 21 columns, in the positional order of MainForm.RegisterAndLessons.vb "Insert Into dgqk Values(...)".
-- Names of cols 16,18-20 are not referenced anywhere (guessed). No PK: the code uses count(*)+1 as ID.
CREATE TABLE ydxxwz.dgqk (
  学员ID INT NOT NULL, 用户名称 VARCHAR(50) NOT NULL DEFAULT '', 密码 VARCHAR(50) NOT NULL DEFAULT '',
  所在城市 VARCHAR(50) NOT NULL DEFAULT '', QQ邮箱 VARCHAR(100) NOT NULL DEFAULT '', 联系电话 VARCHAR(50) NOT NULL DEFAULT '',
  订购内容 VARCHAR(100) NOT NULL DEFAULT '', 科目类别 VARCHAR(50) NOT NULL DEFAULT '', 激活号 VARCHAR(255) NOT NULL DEFAULT '',
  注册码 VARCHAR(255) NOT NULL DEFAULT '', 本机信息 TEXT, 订单号 VARCHAR(100) NOT NULL DEFAULT '',
  留言 TEXT, 订购日期 VARCHAR(50) NOT NULL DEFAULT '', 应付金额 DECIMAL(10,2) NOT NULL DEFAULT 0,
  实付金额 DECIMAL(10,2) NOT NULL DEFAULT 0, 当前状态 VARCHAR(20) NOT NULL DEFAULT '待审核', 备注 VARCHAR(255) NOT NULL DEFAULT '',
  授权数量 INT NOT NULL DEFAULT 1, 审核日期 VARCHAR(50) NOT NULL DEFAULT '', 申请更新 VARCHAR(10) NOT NULL DEFAULT '否',
  KEY (学员ID), KEY (用户名称)
) DEFAULT CHARSET=utf8mb4;
-- One order list on every server name: the panel stores through ydxxwz and reads back, requests
-- updates and deletes through braratix/examdb, so those two are views of the same rows.
CREATE VIEW braratix.dgqk AS SELECT * FROM ydxxwz.dgqk;
CREATE VIEW examdb.dgqk   AS SELECT * FROM ydxxwz.dgqk;

-- Update check (MainForm.StudyAndUpdate.vb): reads 当前版本 and 更新项 by name, copies them into the local BST.mdb
-- (服务器版本), which ships 2015.01 for 主程序 and 题库: the newer 题库 here makes the check report an update.
CREATE TABLE ydxxwz.update_rj (
  ID INT NOT NULL PRIMARY KEY, 订购内容 VARCHAR(100) NOT NULL, 更新项 VARCHAR(100) NOT NULL,
  当前版本 VARCHAR(50) NOT NULL, 更新说明 VARCHAR(255) NOT NULL DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
INSERT INTO ydxxwz.update_rj VALUES
  (1,'二级VFP课堂及模拟','主程序','2015.01','stub'),
  (2,'二级VFP课堂及模拟','题库','2015.02','stub'),
  (3,'二级VFP课堂及模拟','课堂','2015.01','stub');

-- Promotion text (MainForm.MachineCode.vb): reads 促销信息 by name, shown if longer than 2 chars.
CREATE TABLE ydxxwz.djkm (
  ID INT NOT NULL PRIMARY KEY, 科目类别 VARCHAR(50) NOT NULL, 科目名称 VARCHAR(100) NOT NULL,
  价格 DECIMAL(10,2) NOT NULL DEFAULT 0, 促销信息 VARCHAR(500) NOT NULL DEFAULT ''
) DEFAULT CHARSET=utf8mb4;
INSERT INTO ydxxwz.djkm VALUES (1,'二级VFP','二级VFP课堂及模拟',0,'本地测试服务器：促销信息示例（非真实数据）');

-- Accounts exactly as in the connection strings. root has 4 different passwords in the code:
-- MariaDB allows alternatives via "OR". root@localhost keeps unix_socket so `mysql` as OS root still works.
ALTER USER 'root'@'localhost' IDENTIFIED VIA unix_socket
  OR mysql_native_password USING PASSWORD('YOUR_DB_PASSWORD') OR mysql_native_password USING PASSWORD('<database-password>')
  OR mysql_native_password USING PASSWORD('<password>') OR mysql_native_password USING PASSWORD('DB_PASSWORD_PLACEHOLDER');
CREATE OR REPLACE USER 'root'@'%' IDENTIFIED VIA
  mysql_native_password USING PASSWORD('YOUR_DB_PASSWORD') OR mysql_native_password USING PASSWORD('<database-password>')
  OR mysql_native_password USING PASSWORD('<password>') OR mysql_native_password USING PASSWORD('DB_PASSWORD_PLACEHOLDER');
GRANT ALL ON ydxxwz.* TO 'root'@'%'; GRANT ALL ON examdb.* TO 'root'@'%'; GRANT ALL ON braratix.* TO 'root'@'%';
CREATE OR REPLACE USER '<DB_USER>'@'localhost' IDENTIFIED BY '<DB_PASSWORD>';
CREATE OR REPLACE USER '<DB_USER>'@'%' IDENTIFIED BY '<DB_PASSWORD>';
GRANT SELECT, INSERT, UPDATE, DELETE ON braratix.* TO '<DB_USER>'@'localhost', '<DB_USER>'@'%';
FLUSH PRIVILEGES;
