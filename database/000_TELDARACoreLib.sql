-- 000_TELDARACoreLib: what the base library and the start read and write: the units (bit1DonVi,
-- read by SessionHelper), the users, the units and rights they hold, the system log that
-- LogHelper.SaveToDB writes, the settings (Db.GetSysSetting, SessionHelper), and the seed rows a
-- fresh install needs: one unit and one administrator.
-- MariaDB dialect; loaded first. Table functions (dbo.fnX(...) in a FROM clause) are procedures
-- named like the function returning one result set (the stand-in's convention).

SET NAMES utf8mb4;

-- ---------------------------------------------------------------- units
CREATE TABLE IF NOT EXISTS bit1DonVi (
  ID_DV INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  MA_DV VARCHAR(50) NOT NULL DEFAULT '',
  TEN_DV VARCHAR(255) NULL,
  TEN_DV2 VARCHAR(255) NULL,
  DIA_CHI VARCHAR(255) NULL,
  DIA_CHI2 VARCHAR(255) NULL,
  MS_THUE VARCHAR(50) NULL,
  DIEN_THOAI VARCHAR(50) NULL,
  SO_FAX VARCHAR(50) NULL,
  E_MAIL VARCHAR(100) NULL,
  WEB_SITE VARCHAR(100) NULL,
  NGANHANG_SOTK VARCHAR(50) NULL,
  NGANHANG_TEN VARCHAR(255) NULL,
  DAIDIEN_TEN VARCHAR(255) NULL,
  DAIDIEN_CHUCVU VARCHAR(255) NULL,
  DAIDIEN_DIACHI VARCHAR(255) NULL,
  DAIDIEN_DIENTHOAI VARCHAR(50) NULL,
  DAIDIEN_EMAIL VARCHAR(100) NULL,
  GIAO_DICH TINYINT(1) NOT NULL DEFAULT 1,
  ID_QGIA INT NOT NULL DEFAULT 0,
  ID_TINH INT NOT NULL DEFAULT 0,
  ID_DV_ME INT NOT NULL DEFAULT 0,
  ID_DV_QL INT NOT NULL DEFAULT 0,
  GID_DV CHAR(36) NULL,
  GHI_CHU VARCHAR(500) NULL,
  UNIQUE KEY UX_bit1DonVi_MA (MA_DV)
);

-- ---------------------------------------------------------------- users and rights
-- PASSWORD is what the user types to confirm sensitive commands (SessionHelper.IsAuthorized).
CREATE TABLE IF NOT EXISTS sysUser (
  USER_ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  USER_NAME VARCHAR(50) NOT NULL,
  FULL_NAME VARCHAR(255) NULL,
  PASSWORD VARCHAR(100) NOT NULL DEFAULT '',
  IS_ADMIN TINYINT(1) NOT NULL DEFAULT 0,
  ID_BP INT NOT NULL DEFAULT 0,
  CAN_SWITCH_DV TINYINT(1) NOT NULL DEFAULT 0,
  CUSTOMER_ROLE TINYINT(1) NOT NULL DEFAULT 0,
  ACTIVE TINYINT(1) NOT NULL DEFAULT 1,
  UNIQUE KEY UX_sysUser_NAME (USER_NAME)
);

-- The units a (non-administrator) user may work in.
CREATE TABLE IF NOT EXISTS sysUserDonVi (
  USER_ID INT NOT NULL,
  ID_DV INT NOT NULL,
  PRIMARY KEY (USER_ID, ID_DV)
);

-- Right codes: "<FormClass>_<ACTION>" (READ CREATE UPDATE DELETE PRINT IMPORT EXPORT APPROVE COPY OTHER)
-- for SetPermission, or the permission type names that buttons' Tags carry ("C0311_READ").
CREATE TABLE IF NOT EXISTS sysUserRight (
  USER_ID INT NOT NULL,
  RIGHT_CODE VARCHAR(200) NOT NULL,
  PRIMARY KEY (USER_ID, RIGHT_CODE)
);

-- ---------------------------------------------------------------- system log
-- ACTION_ID: 21 insert, 31 update, 40 delete, others as the callers pass them.
CREATE TABLE IF NOT EXISTS sysLog (
  ID_LOG BIGINT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ACTION_ID INT NOT NULL DEFAULT 0,
  NOI_DUNG TEXT NULL,
  TABLE_NAME VARCHAR(200) NULL,
  RECORD_KEY VARCHAR(200) NULL,
  OLD_VALUE TEXT NULL,
  NEW_VALUE TEXT NULL,
  USER_ID INT NOT NULL DEFAULT 0,
  USER_NAME VARCHAR(50) NULL,
  ID_DV INT NOT NULL DEFAULT 0,
  MAY_TRAM VARCHAR(100) NULL,
  NGAY DATETIME NOT NULL,
  KEY IX_sysLog_NGAY (NGAY)
);

-- ---------------------------------------------------------------- settings
-- One value per unit (ID_DV 0: all units), section, name and field (Db.GetSysSetting).
CREATE TABLE IF NOT EXISTS sysSetting (
  ID_DV INT NOT NULL DEFAULT 0,
  SECTION VARCHAR(100) NOT NULL,
  NAME VARCHAR(100) NOT NULL,
  FIELD VARCHAR(100) NOT NULL,
  VALUE TEXT NULL,
  DESCRIPTION VARCHAR(500) NULL,
  PRIMARY KEY (ID_DV, SECTION, NAME, FIELD)
);

-- ---------------------------------------------------------------- program functions
-- The forms a function code opens (Dialogs.ShowNewForm reads FxClass, the form's full class name).
CREATE TABLE IF NOT EXISTS bit9FunctionMain (
  FxID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  FxCode VARCHAR(50) NOT NULL,
  FxName VARCHAR(255) NULL,
  FxClass VARCHAR(255) NULL,
  UNIQUE KEY UX_bit9FunctionMain_Code (FxCode)
);

-- Last codes given out per variable (DefaultValue), for automatic numbering.
CREATE TABLE IF NOT EXISTS bit9AutoCodes (
  VarName VARCHAR(100) NOT NULL PRIMARY KEY,
  DefaultValue VARCHAR(100) NULL
);

-- ---------------------------------------------------------------- table functions
-- dbo.fnUserRightDonViFull(@UserID): the units the user may work in (all for an administrator).
DROP PROCEDURE IF EXISTS fnUserRightDonViFull;
DELIMITER //
CREATE PROCEDURE fnUserRightDonViFull(IN UserID INT)
BEGIN
  SELECT dv.*
    FROM bit1DonVi dv
   WHERE EXISTS (SELECT 1 FROM sysUser u WHERE u.USER_ID = UserID AND u.IS_ADMIN = 1)
      OR EXISTS (SELECT 1 FROM sysUserDonVi ud WHERE ud.USER_ID = UserID AND ud.ID_DV = dv.ID_DV);
END //
DELIMITER ;

-- dbo.fnDonViTreeFull(@ID_DV): the unit and every unit below it (ID_DV_ME), all units for 0,
-- with each row's level (BAC, 1 for the top) in the tree.
DROP PROCEDURE IF EXISTS fnDonViTreeFull;
DELIMITER //
CREATE PROCEDURE fnDonViTreeFull(IN ID_DV INT)
BEGIN
  WITH RECURSIVE t (ID_DV, BAC) AS (
    SELECT d.ID_DV, 1 FROM bit1DonVi d
     WHERE (ID_DV = 0 AND (d.ID_DV_ME = 0 OR d.ID_DV_ME NOT IN (SELECT p.ID_DV FROM bit1DonVi p)))
        OR (ID_DV <> 0 AND d.ID_DV = ID_DV)
    UNION ALL
    SELECT c.ID_DV, t.BAC + 1 FROM bit1DonVi c INNER JOIN t ON c.ID_DV_ME = t.ID_DV AND c.ID_DV <> t.ID_DV
  )
  SELECT dv.*, t.BAC FROM bit1DonVi dv INNER JOIN t ON t.ID_DV = dv.ID_DV;
END //
DELIMITER ;

-- ---------------------------------------------------------------- seed rows
INSERT INTO bit1DonVi (MA_DV, TEN_DV, DIA_CHI, MS_THUE, DIEN_THOAI, GIAO_DICH, ID_DV_ME, ID_DV_QL)
  SELECT 'DV01', 'Công ty TNHH Mẫu', 'Hà Nội', '0100000000', '024 0000 0000', 1, 0, 0
    FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit1DonVi);

INSERT INTO sysUser (USER_NAME, FULL_NAME, PASSWORD, IS_ADMIN, CAN_SWITCH_DV, ACTIVE)
  SELECT 'admin', 'Quản trị hệ thống', 'admin', 1, 1, 1
    FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM sysUser WHERE USER_NAME = 'admin');

INSERT IGNORE INTO sysUserDonVi (USER_ID, ID_DV)
  SELECT u.USER_ID, d.ID_DV FROM sysUser u CROSS JOIN bit1DonVi d WHERE u.USER_NAME = 'admin';

-- The mail account of EmailClass.Load(0): the mail server on this machine.
INSERT IGNORE INTO sysSetting (ID_DV, SECTION, NAME, FIELD, VALUE, DESCRIPTION) VALUES
  (0, 'EMAIL', 'Account0', 'Host', '127.0.0.1', 'Máy chủ gửi thư'),
  (0, 'EMAIL', 'Account0', 'Port', '1025', 'Cổng máy chủ gửi thư'),
  (0, 'EMAIL', 'Account0', 'EnableSsl', '0', 'Gửi thư qua SSL'),
  (0, 'EMAIL', 'Account0', 'FromEmailAddress', 'teldara@localhost', 'Địa chỉ người gửi');

-- The home currency (bit1TienTe.ID_TT 1, seeded by 002 as VND).
INSERT IGNORE INTO sysSetting (ID_DV, SECTION, NAME, FIELD, VALUE, DESCRIPTION)
  VALUES (0, 'SYSTEM', 'CurrencyID', 'Value', '1', 'Đồng tiền hạch toán (bit1TienTe.ID_TT)');
