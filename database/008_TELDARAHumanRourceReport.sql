-- 008_TELDARAHumanRourceReport: what the HR report forms' SQL names (MariaDB dialect).
-- Loaded after 002 (staff records bit2NhanSuHoSo, departments bit1BoPhan) and 007 (the HR contract
-- types bit1LoaiHopDongNhanSu and their spd_pub_*_bit1LoaiHopDongNhanSu procedures, which
-- bit1LoaiHopDong_Class reads).
-- Procedure parameters carry the callers' @names (without @); column names inside procedures are
-- always qualified, so a parameter never shadows a column.

SET NAMES utf8mb4;

-- ---------------------------------------------------------------- staff files (bit2NhanSuHoSo_Class)
-- The class reads and writes the staff records under its own column names; these two columns
-- are the ones 002's table does not have yet.
ALTER TABLE bit2NhanSuHoSo ADD COLUMN IF NOT EXISTS MOBILE VARCHAR(50) NULL;
ALTER TABLE bit2NhanSuHoSo ADD COLUMN IF NOT EXISTS GHICHU_CHEDO VARCHAR(1000) NULL;

CREATE OR REPLACE VIEW TELDARA_HR_HoSo AS
SELECT h.ID_DT, h.MA_DT, h.TEN_DT, h.BI_DANH, h.GIOI_TINH, h.TT_HN, h.NGAY_SINH,
       h.ID_TINH AS ID_TINH_NS, h.ID_DTOC, h.ID_TGIAO, h.ID_QGIA AS ID_QTICH,
       h.ID_TINH_QQ, h.ID_HUYEN_QQ, h.ID_PXA_QQ, h.DIA_CHI_QQ,
       h.ID_TINH_HK, h.ID_HUYEN_HK, h.ID_PXA_HK, h.DIA_CHI_HK,
       h.SO_CMT, h.NGAY_CAP_CMT, h.NOI_CAP_CMT, h.DIEN_THOAI, h.MOBILE, h.E_MAIL AS EMAIL,
       h.DIA_CHI AS DIA_CHI_HT, h.MA_HS AS MA_HO_SO, h.MA_HS AS MaHS, h.GHI_CHU,
       h.NGAY_VAO_CTY AS NGAY_VAOCTY, h.ID_CDCS AS ID_CHEDO, h.GHICHU_CHEDO,
       h.ID_BP AS ID_PB, h.ID_DV,
       -- the report forms' staff boxes read the name as HO_TEN or TEN_NS
       h.TEN_DT AS HO_TEN, h.TEN_DT AS TEN_NS
  FROM bit2NhanSuHoSo h;

-- Retirement ages (years) for men (GIOI_TINH <> 0) and women, read by NS_NHANSU.NGAY_NGHI_HUU.
INSERT IGNORE INTO sysSetting (ID_DV, SECTION, NAME, FIELD, VALUE, DESCRIPTION) VALUES
  (0, 'HRM', 'TuoiNghiHuuNam', 'Value', '60', 'Tuổi nghỉ hưu của nam'),
  (0, 'HRM', 'TuoiNghiHuuNu', 'Value', '55', 'Tuổi nghỉ hưu của nữ');

-- The staff list the report forms print (frmNhanSuDanhSach_Report filters on MA_BP and MA_DT,
-- frmNhanSuDenTuoiNghiHuu_Report on NGAY_NGHI_HUU, the day a person reaches retirement age).
CREATE OR REPLACE VIEW NS_NHANSU AS
SELECT h.ID_DT, h.MA_DT, h.TEN_DT, h.MA_HS, h.GIOI_TINH, h.NGAY_SINH, h.NOI_SINH, h.SO_CMT,
       h.NGAY_CAP_CMT, h.NOI_CAP_CMT, h.DIA_CHI, h.DIEN_THOAI, h.MOBILE, h.E_MAIL,
       h.NGAY_VAO_CTY, h.ID_DV, h.ID_BP, b.MA_BP, b.TEN_BP,
       DATE_ADD(h.NGAY_SINH, INTERVAL
         (SELECT CAST(s.VALUE AS SIGNED) FROM sysSetting s
           WHERE s.ID_DV = 0 AND s.SECTION = 'HRM' AND s.FIELD = 'Value'
             AND s.NAME = CASE WHEN h.GIOI_TINH <> 0 THEN 'TuoiNghiHuuNam' ELSE 'TuoiNghiHuuNu' END)
         YEAR) AS NGAY_NGHI_HUU
  FROM bit2NhanSuHoSo h
  LEFT JOIN bit1BoPhan b ON b.ID_BP = h.ID_BP;

-- ---------------------------------------------------------------- dynamic report (frmHienThiBaoCaoDong)
-- RPT_GROUP gives the schema of the chosen columns and groups (read with WHERE 1=0).
CREATE TABLE IF NOT EXISTS RPT_GROUP (
  FName VARCHAR(100) NOT NULL,
  FCaption VARCHAR(255) NULL,
  FType VARCHAR(50) NULL,
  FWith DECIMAL(18,2) NULL,
  FGroup TINYINT(1) NOT NULL DEFAULT 0
);

-- The report data, rebuilt by RPT_DATA_BUILD; RPT_DATA_CAPTION holds one caption per RPT_DATA
-- column, in the same order, as its column names; LIBCOLUMNS describes each RPT_DATA column.
CREATE TABLE IF NOT EXISTS RPT_DATA (
  MA_DT VARCHAR(50) NULL,
  TEN_DT VARCHAR(255) NULL,
  GIOI_TINH VARCHAR(10) NULL,
  NGAY_SINH DATETIME NULL,
  TUOI INT NULL,
  MA_BP VARCHAR(50) NULL,
  TEN_BP VARCHAR(255) NULL,
  NGAY_VAO_CTY DATETIME NULL,
  SO_CMT VARCHAR(50) NULL,
  DIA_CHI VARCHAR(500) NULL,
  DIEN_THOAI VARCHAR(50) NULL,
  E_MAIL VARCHAR(255) NULL
);

CREATE TABLE IF NOT EXISTS RPT_DATA_CAPTION (
  `Mã nhân viên` VARCHAR(1) NULL,
  `Họ và tên` VARCHAR(1) NULL,
  `Giới tính` VARCHAR(1) NULL,
  `Ngày sinh` VARCHAR(1) NULL,
  `Tuổi` VARCHAR(1) NULL,
  `Mã bộ phận` VARCHAR(1) NULL,
  `Tên bộ phận` VARCHAR(1) NULL,
  `Ngày vào công ty` VARCHAR(1) NULL,
  `Số CMT` VARCHAR(1) NULL,
  `Địa chỉ` VARCHAR(1) NULL,
  `Điện thoại` VARCHAR(1) NULL,
  `Email` VARCHAR(1) NULL
);

CREATE TABLE IF NOT EXISTS LIBCOLUMNS (
  COL_NAME VARCHAR(100) NOT NULL PRIMARY KEY,
  COL_DATA_TYPE VARCHAR(50) NOT NULL,
  COL_SIZE DECIMAL(18,2) NOT NULL DEFAULT 0
);

INSERT IGNORE INTO LIBCOLUMNS (COL_NAME, COL_DATA_TYPE, COL_SIZE) VALUES
  ('MA_DT', 'String', 12), ('TEN_DT', 'String', 30), ('GIOI_TINH', 'String', 6),
  ('NGAY_SINH', 'DateTime', 10), ('TUOI', 'Decimal', 4), ('MA_BP', 'String', 10),
  ('TEN_BP', 'String', 25), ('NGAY_VAO_CTY', 'DateTime', 10), ('SO_CMT', 'String', 12),
  ('DIA_CHI', 'String', 40), ('DIEN_THOAI', 'String', 12), ('E_MAIL', 'String', 25);

-- ---------------------------------------------------------------- saved reports (clsSYS_ReportMains)
CREATE TABLE IF NOT EXISTS Sys_ReportGroup (
  GroupID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  GroupCode VARCHAR(50) NULL,
  GroupName VARCHAR(255) NULL
);

CREATE TABLE IF NOT EXISTS Sys_ReportMains (
  ReportID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  GroupID INT NOT NULL DEFAULT 0,
  ReportCode VARCHAR(50) NULL,
  ReportName VARCHAR(255) NULL,
  ReportSource LONGTEXT NULL,
  ReportBody LONGTEXT NULL,
  IsReadOnly TINYINT(1) NOT NULL DEFAULT 0,
  IsTextView TINYINT(1) NOT NULL DEFAULT 0,
  ParameterForm VARCHAR(255) NULL,
  ReportPath VARCHAR(500) NULL,
  Description VARCHAR(1000) NULL,
  UserID INT NOT NULL DEFAULT 0,
  KEY IX_Sys_ReportMains_Group (GroupID)
);

DELIMITER //

-- ================================================================ staff files
DROP PROCEDURE IF EXISTS spd_TELDARA_HR_SelectHoSo //
CREATE PROCEDURE spd_TELDARA_HR_SelectHoSo(IN ID_DT INT)
BEGIN
  SELECT v.* FROM TELDARA_HR_HoSo v WHERE v.ID_DT = ID_DT;
END //

DROP PROCEDURE IF EXISTS spd_TELDARA_HR_SelectAll_HoSo //
CREATE PROCEDURE spd_TELDARA_HR_SelectAll_HoSo()
BEGIN
  SELECT v.* FROM TELDARA_HR_HoSo v ORDER BY v.MA_DT;
END //

DROP PROCEDURE IF EXISTS spd_HCNS_HOSO_Select_ID //
CREATE PROCEDURE spd_HCNS_HOSO_Select_ID()
BEGIN
  SELECT v.ID_DT, v.MA_DT, v.TEN_DT FROM TELDARA_HR_HoSo v ORDER BY v.MA_DT;
END //

DROP PROCEDURE IF EXISTS spd_TELDARA_HR_HoSo_Exists //
CREATE PROCEDURE spd_TELDARA_HR_HoSo_Exists(IN ID_DT INT)
BEGIN
  SELECT COUNT(*) FROM bit2NhanSuHoSo h WHERE h.ID_DT = ID_DT;
END //

DROP PROCEDURE IF EXISTS spd_TELDARA_HR_DeleteHoSo //
CREATE PROCEDURE spd_TELDARA_HR_DeleteHoSo(IN ID_DT INT)
BEGIN
  DELETE h FROM bit2NhanSuHoSo h WHERE h.ID_DT = ID_DT;
END //

DROP PROCEDURE IF EXISTS spd_TELDARA_HR_InsertHoSo //
CREATE PROCEDURE spd_TELDARA_HR_InsertHoSo(
  IN MA_DT VARCHAR(50), IN TEN_DT VARCHAR(255), IN BI_DANH VARCHAR(255), IN GIOI_TINH INT,
  IN TT_HN INT, IN NGAY_SINH DATETIME, IN ID_TINH_NS INT, IN ID_DTOC INT, IN ID_TGIAO INT,
  IN ID_QTICH INT, IN ID_TINH_QQ INT, IN ID_HUYEN_QQ INT, IN ID_PXA_QQ INT,
  IN DIA_CHI_QQ VARCHAR(500), IN ID_TINH_HK INT, IN ID_HUYEN_HK INT, IN ID_PXA_HK INT,
  IN DIA_CHI_HK VARCHAR(500), IN SO_CMT VARCHAR(50), IN NGAY_CAP_CMT DATETIME,
  IN NOI_CAP_CMT VARCHAR(255), IN DIEN_THOAI VARCHAR(50), IN MOBILE VARCHAR(50),
  IN EMAIL VARCHAR(255), IN DIA_CHI_HT VARCHAR(500), IN MA_HO_SO VARCHAR(50),
  IN GHI_CHU VARCHAR(1000), IN NGAY_VAOCTY DATETIME, IN ID_CHEDO INT, IN GHICHU_CHEDO VARCHAR(1000))
BEGIN
  INSERT INTO bit2NhanSuHoSo (MA_DT, TEN_DT, BI_DANH, GIOI_TINH, TT_HN, NGAY_SINH, ID_TINH, ID_DTOC,
         ID_TGIAO, ID_QGIA, ID_TINH_QQ, ID_HUYEN_QQ, ID_PXA_QQ, DIA_CHI_QQ, ID_TINH_HK, ID_HUYEN_HK,
         ID_PXA_HK, DIA_CHI_HK, SO_CMT, NGAY_CAP_CMT, NOI_CAP_CMT, DIEN_THOAI, MOBILE, E_MAIL,
         DIA_CHI, MA_HS, GHI_CHU, NGAY_VAO_CTY, ID_CDCS, GHICHU_CHEDO, NGAY_TAO)
  VALUES (MA_DT, TEN_DT, BI_DANH, GIOI_TINH, TT_HN, NGAY_SINH, ID_TINH_NS, ID_DTOC,
         ID_TGIAO, ID_QTICH, ID_TINH_QQ, ID_HUYEN_QQ, ID_PXA_QQ, DIA_CHI_QQ, ID_TINH_HK, ID_HUYEN_HK,
         ID_PXA_HK, DIA_CHI_HK, SO_CMT, NGAY_CAP_CMT, NOI_CAP_CMT, DIEN_THOAI, MOBILE, EMAIL,
         DIA_CHI_HT, MA_HO_SO, GHI_CHU, NGAY_VAOCTY, ID_CHEDO, GHICHU_CHEDO, NOW());
END //

DROP PROCEDURE IF EXISTS spd_TELDARA_HR_UpdateHoSo //
CREATE PROCEDURE spd_TELDARA_HR_UpdateHoSo(IN ID_DT INT,
  IN MA_DT VARCHAR(50), IN TEN_DT VARCHAR(255), IN BI_DANH VARCHAR(255), IN GIOI_TINH INT,
  IN TT_HN INT, IN NGAY_SINH DATETIME, IN ID_TINH_NS INT, IN ID_DTOC INT, IN ID_TGIAO INT,
  IN ID_QTICH INT, IN ID_TINH_QQ INT, IN ID_HUYEN_QQ INT, IN ID_PXA_QQ INT,
  IN DIA_CHI_QQ VARCHAR(500), IN ID_TINH_HK INT, IN ID_HUYEN_HK INT, IN ID_PXA_HK INT,
  IN DIA_CHI_HK VARCHAR(500), IN SO_CMT VARCHAR(50), IN NGAY_CAP_CMT DATETIME,
  IN NOI_CAP_CMT VARCHAR(255), IN DIEN_THOAI VARCHAR(50), IN MOBILE VARCHAR(50),
  IN EMAIL VARCHAR(255), IN DIA_CHI_HT VARCHAR(500), IN MA_HO_SO VARCHAR(50),
  IN GHI_CHU VARCHAR(1000), IN NGAY_VAOCTY DATETIME, IN ID_CHEDO INT, IN GHICHU_CHEDO VARCHAR(1000))
BEGIN
  UPDATE bit2NhanSuHoSo h
     SET h.MA_DT = MA_DT, h.TEN_DT = TEN_DT, h.BI_DANH = BI_DANH, h.GIOI_TINH = GIOI_TINH,
         h.TT_HN = TT_HN, h.NGAY_SINH = NGAY_SINH, h.ID_TINH = ID_TINH_NS, h.ID_DTOC = ID_DTOC,
         h.ID_TGIAO = ID_TGIAO, h.ID_QGIA = ID_QTICH, h.ID_TINH_QQ = ID_TINH_QQ,
         h.ID_HUYEN_QQ = ID_HUYEN_QQ, h.ID_PXA_QQ = ID_PXA_QQ, h.DIA_CHI_QQ = DIA_CHI_QQ,
         h.ID_TINH_HK = ID_TINH_HK, h.ID_HUYEN_HK = ID_HUYEN_HK, h.ID_PXA_HK = ID_PXA_HK,
         h.DIA_CHI_HK = DIA_CHI_HK, h.SO_CMT = SO_CMT, h.NGAY_CAP_CMT = NGAY_CAP_CMT,
         h.NOI_CAP_CMT = NOI_CAP_CMT, h.DIEN_THOAI = DIEN_THOAI, h.MOBILE = MOBILE,
         h.E_MAIL = EMAIL, h.DIA_CHI = DIA_CHI_HT, h.MA_HS = MA_HO_SO, h.GHI_CHU = GHI_CHU,
         h.NGAY_VAO_CTY = NGAY_VAOCTY, h.ID_CDCS = ID_CHEDO, h.GHICHU_CHEDO = GHICHU_CHEDO,
         h.NGAY_SUA = NOW()
   WHERE h.ID_DT = ID_DT;
END //

-- ================================================================ dynamic report data
-- EXEC RPT_DATA_BUILD '<today as text>': refills RPT_DATA from the staff records, ages as of that
-- day (the text comes in the client's date format; an unreadable text means today).
DROP PROCEDURE IF EXISTS RPT_DATA_BUILD //
CREATE PROCEDURE RPT_DATA_BUILD(IN NGAY VARCHAR(50))
BEGIN
  DECLARE d DATE;
  SET d = COALESCE(STR_TO_DATE(NGAY, '%d/%m/%Y'), STR_TO_DATE(NGAY, '%m/%d/%Y'),
                   STR_TO_DATE(NGAY, '%Y-%m-%d'), CURDATE());
  DELETE FROM RPT_DATA;
  INSERT INTO RPT_DATA (MA_DT, TEN_DT, GIOI_TINH, NGAY_SINH, TUOI, MA_BP, TEN_BP, NGAY_VAO_CTY,
                        SO_CMT, DIA_CHI, DIEN_THOAI, E_MAIL)
  SELECT n.MA_DT, n.TEN_DT, CASE WHEN n.GIOI_TINH <> 0 THEN 'Nam' ELSE 'Nữ' END, n.NGAY_SINH,
         CASE WHEN n.NGAY_SINH IS NULL THEN NULL ELSE TIMESTAMPDIFF(YEAR, n.NGAY_SINH, d) END,
         n.MA_BP, n.TEN_BP, n.NGAY_VAO_CTY, n.SO_CMT, n.DIA_CHI, n.DIEN_THOAI, n.E_MAIL
    FROM NS_NHANSU n;
  SELECT r.* FROM RPT_DATA r;
END //

-- ================================================================ saved reports
DROP PROCEDURE IF EXISTS proc_Sys_ReportMains_Select //
CREATE PROCEDURE proc_Sys_ReportMains_Select(IN ReportID INT)
BEGIN
  SELECT r.* FROM Sys_ReportMains r WHERE r.ReportID = ReportID;
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportMains_SelectAll_Debug //
CREATE PROCEDURE proc_Sys_ReportMains_SelectAll_Debug()
BEGIN
  SELECT r.* FROM Sys_ReportMains r ORDER BY r.GroupID, r.ReportCode;
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportMains_SelectByGroupID //
CREATE PROCEDURE proc_Sys_ReportMains_SelectByGroupID(IN ReportID INT)
BEGIN
  -- the caller passes the group's id under the name ReportID
  SELECT r.* FROM Sys_ReportMains r WHERE r.GroupID = ReportID ORDER BY r.ReportCode;
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportMains_Insert //
CREATE PROCEDURE proc_Sys_ReportMains_Insert(IN GroupID INT, IN ReportCode VARCHAR(50),
  IN ReportName VARCHAR(255), IN ReportSource LONGTEXT, IN ReportBody LONGTEXT,
  IN IsReadOnly TINYINT(1), IN IsTextView TINYINT(1), IN ParameterForm VARCHAR(255),
  IN ReportPath VARCHAR(500), IN ReportDescription VARCHAR(1000), IN UserID INT)
BEGIN
  INSERT INTO Sys_ReportMains (GroupID, ReportCode, ReportName, ReportSource, ReportBody, IsReadOnly,
         IsTextView, ParameterForm, ReportPath, Description, UserID)
  VALUES (GroupID, ReportCode, ReportName, ReportSource, ReportBody, IsReadOnly,
         IsTextView, ParameterForm, ReportPath, ReportDescription, UserID);
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportMains_Update //
CREATE PROCEDURE proc_Sys_ReportMains_Update(IN ReportID INT, IN GroupID INT, IN ReportCode VARCHAR(50),
  IN ReportName VARCHAR(255), IN ReportSource LONGTEXT, IN ReportBody LONGTEXT,
  IN IsReadOnly TINYINT(1), IN IsTextView TINYINT(1), IN ParameterForm VARCHAR(255),
  IN ReportPath VARCHAR(500), IN ReportDescription VARCHAR(1000), IN UserID INT)
BEGIN
  UPDATE Sys_ReportMains r
     SET r.GroupID = GroupID, r.ReportCode = ReportCode, r.ReportName = ReportName,
         r.ReportSource = ReportSource, r.ReportBody = ReportBody, r.IsReadOnly = IsReadOnly,
         r.IsTextView = IsTextView, r.ParameterForm = ParameterForm, r.ReportPath = ReportPath,
         r.Description = ReportDescription, r.UserID = UserID
   WHERE r.ReportID = ReportID;
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportMains_Delete //
CREATE PROCEDURE proc_Sys_ReportMains_Delete(IN ReportID INT)
BEGIN
  DELETE r FROM Sys_ReportMains r WHERE r.ReportID = ReportID;
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportMains_IfExist //
CREATE PROCEDURE proc_Sys_ReportMains_IfExist(IN ReportID INT)
BEGIN
  SELECT COUNT(*) FROM Sys_ReportMains r WHERE r.ReportID = ReportID;
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportMains_IfExist_ExID //
CREATE PROCEDURE proc_Sys_ReportMains_IfExist_ExID(IN ReportID INT)
BEGIN
  -- another report with the same code as this one
  SELECT COUNT(*) FROM Sys_ReportMains r
   WHERE r.ReportID <> ReportID
     AND r.ReportCode = (SELECT s.ReportCode FROM Sys_ReportMains s WHERE s.ReportID = ReportID);
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportGroup_Select //
CREATE PROCEDURE proc_Sys_ReportGroup_Select()
BEGIN
  SELECT g.* FROM Sys_ReportGroup g ORDER BY g.GroupCode;
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportGroup_IfExist //
CREATE PROCEDURE proc_Sys_ReportGroup_IfExist(IN ReportID INT)
BEGIN
  -- the caller passes the group's id under the name ReportID
  SELECT COUNT(*) FROM Sys_ReportGroup g WHERE g.GroupID = ReportID;
END //

DROP PROCEDURE IF EXISTS proc_Sys_ReportGroup_Delete //
CREATE PROCEDURE proc_Sys_ReportGroup_Delete(IN GroupID INT)
BEGIN
  DELETE g FROM Sys_ReportGroup g WHERE g.GroupID = GroupID;
END //

DELIMITER ;
