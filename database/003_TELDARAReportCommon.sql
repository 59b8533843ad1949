-- 003_TELDARAReportCommon: report lists, report groups, report texts, and the ledger reports,
-- voucher search and error check that 003 runs. MariaDB dialect.
-- Table functions (dbo.fnX(...) in FROM) are written as procedures fnX returning one result set.
-- Procedure parameters carry the callers' names without '@'; columns inside the bodies are
-- always qualified, since an unqualified name means the parameter.
-- The ledger itself is read through BITvSoCai (002's file), one row per posting:
--   ID_PS, ID_PSCT, ID_VAT, ID_LOAI_CT, ID_DV, NGAY_CT, SO_CT, ONG_BA, DIEN_GIAI,
--   MA_TK_NO, MA_TK_CO, TIEN, TIEN_NT, ID_TT, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP,
--   ID_KHO, ID_LO, ID_HDONG, SO_LUONG, GIA.

-- ---------------------------------------------------------------- report tables
CREATE TABLE IF NOT EXISTS bit9ReportGroups (
  GroupID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ParentID INT NULL DEFAULT 0,
  GroupCode VARCHAR(50) NULL,
  GroupName VARCHAR(255) NULL,
  SubSystemID INT NULL DEFAULT 0,
  IsContainer BIT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS bit9Reports (
  ReportID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ReportGID UUID NULL,
  ReportIndex INT NULL DEFAULT 0,
  ReportCode VARCHAR(50) NULL,
  ReportTitle VARCHAR(255) NULL,
  ReportList TEXT NULL,
  ReportName VARCHAR(255) NULL,
  ReportSource VARCHAR(255) NULL,
  ReportSourceSub VARCHAR(255) NULL,
  ReportFile VARCHAR(255) NULL,
  ReportGroupID INT NULL DEFAULT 0,
  ReportBody LONGTEXT NULL,
  ReportFileContent LONGBLOB NULL,
  ReportReadOnly BIT NULL DEFAULT 0,
  ReportUI VARCHAR(100) NULL,
  ReportDescription VARCHAR(255) NULL,
  ReportTag VARCHAR(100) NULL,
  DateCreate DATETIME NULL,
  DateModified DATETIME NULL,
  UserID INT NULL DEFAULT 0,
  BranchID INT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS bit9ReportVars (
  VarID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  VarGID UUID NULL,
  VarName VARCHAR(100) NULL,
  VarType INT NULL DEFAULT 0,
  VarValue TEXT NULL,
  VarDescription VARCHAR(255) NULL
);

-- Reports filed under a report group (ReportsClass counts them per GroupID before a group goes).
CREATE TABLE IF NOT EXISTS bit9ReportMain (
  ReportID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  GroupID INT NULL DEFAULT 0,
  ReportCode VARCHAR(50) NULL,
  ReportName VARCHAR(255) NULL
);

-- ---------------------------------------------------------------- ledger by account side
-- One row per side of a posting: the debit side gives PS_NO, the credit side PS_CO, and
-- MA_TK_DU is the other side's account.
CREATE OR REPLACE VIEW BITvSoCaiChiTiet AS
  SELECT s.ID_PS, s.ID_PSCT, s.ID_VAT, s.ID_LOAI_CT, s.ID_DV, s.NGAY_CT, s.SO_CT, s.ONG_BA, s.DIEN_GIAI,
         s.MA_TK_NO AS MA_TK, s.MA_TK_CO AS MA_TK_DU, s.TIEN AS PS_NO, 0 AS PS_CO,
         s.TIEN_NT AS PS_NO_NT, 0 AS PS_CO_NT, s.ID_TT, s.ID_DT, s.ID_SP, s.ID_KM, s.ID_VV, s.ID_YTP,
         s.ID_KHO, s.ID_LO, s.ID_HDONG, s.SO_LUONG, s.GIA, 64 AS ID_LPS
  FROM BITvSoCai s
  UNION ALL
  SELECT s.ID_PS, s.ID_PSCT, s.ID_VAT, s.ID_LOAI_CT, s.ID_DV, s.NGAY_CT, s.SO_CT, s.ONG_BA, s.DIEN_GIAI,
         s.MA_TK_CO, s.MA_TK_NO, 0, s.TIEN,
         0, s.TIEN_NT, s.ID_TT, s.ID_DT, s.ID_SP, s.ID_KM, s.ID_VV, s.ID_YTP,
         s.ID_KHO, s.ID_LO, s.ID_HDONG, s.SO_LUONG, s.GIA, 65
  FROM BITvSoCai s;

DELIMITER //

-- True when posting row x passes the common filters (0 or NULL means no filter). Account codes
-- match by prefix, so a parent account takes in its children.
DROP FUNCTION IF EXISTS fnLocSoCai //
CREATE FUNCTION fnLocSoCai(x_ID_DV INT, x_ID_DT INT, x_ID_SP INT, x_ID_KM INT, x_ID_VV INT, x_ID_YTP INT,
                           x_ID_TT INT, ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT, ID_YTP INT,
                           ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT) RETURNS TINYINT DETERMINISTIC
BEGIN
  RETURN (IFNULL(ID_DV,0) = 0 OR x_ID_DV = ID_DV)
     AND (IFNULL(ID_DT,0) = 0 OR x_ID_DT = ID_DT)
     AND (IFNULL(ID_SP,0) = 0 OR x_ID_SP = ID_SP)
     AND (IFNULL(ID_KM,0) = 0 OR x_ID_KM = ID_KM)
     AND (IFNULL(ID_VV,0) = 0 OR x_ID_VV = ID_VV)
     AND (IFNULL(ID_YTP,0) = 0 OR x_ID_YTP = ID_YTP)
     AND (IFNULL(ID_TT,0) = 0 OR x_ID_TT = ID_TT)
     AND (IFNULL(ID_NHOM_DT,0) = 0 OR EXISTS (SELECT 1 FROM bit1DoiTuong d WHERE d.ID_DT = x_ID_DT AND d.ID_NHOM_DT = ID_NHOM_DT))
     AND (IFNULL(ID_NHOM_SP,0) = 0 OR EXISTS (SELECT 1 FROM bit1NguonLuc n WHERE n.ID_NL = x_ID_SP AND n.ID_NHOM_NL = ID_NHOM_SP));
END //

-- True when account code ma lies in the comma-separated list of codes (prefix match); an
-- empty list matches every account.
DROP FUNCTION IF EXISTS fnTrongDanhSachTK //
CREATE FUNCTION fnTrongDanhSachTK(ma VARCHAR(50), ds TEXT) RETURNS TINYINT DETERMINISTIC
BEGIN
  DECLARE rest TEXT DEFAULT TRIM(IFNULL(ds,''));
  DECLARE one VARCHAR(50);
  IF rest = '' THEN RETURN 1; END IF;
  WHILE rest <> '' DO
    SET one = TRIM(SUBSTRING_INDEX(rest, ',', 1));
    IF one <> '' AND ma LIKE CONCAT(one, '%') THEN RETURN 1; END IF;
    IF LOCATE(',', rest) = 0 THEN SET rest = ''; ELSE SET rest = SUBSTRING(rest, LOCATE(',', rest) + 1); END IF;
  END WHILE;
  RETURN 0;
END //

-- fnNgayDauKy(NGAY_THANG, ID_DV), the first day of the accounting year (bit1KyKeToan), is named
-- by 002 too and comes from 002's file.

-- ---------------------------------------------------------------- account ledger
-- Each posting side of the accounts under MA_TK in the period. The opening, movement and
-- closing rows and the running balance DU_CUOI are added by the report (ReportsClass with
-- HasOpeningValue/Accumulated, from fnCuoiKyTaiKhoan), so none are returned here.
DROP PROCEDURE IF EXISTS spSoChiTietTaiKhoan //
CREATE PROCEDURE spSoChiTietTaiKhoan(TU_NGAY DATETIME, DEN_NGAY DATETIME, MA_TK VARCHAR(50), MA_TKDUs TEXT,
    ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT, ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT)
BEGIN
  SELECT c.ID_PS, c.ID_LOAI_CT, c.NGAY_CT, c.SO_CT, c.DIEN_GIAI, c.MA_TK, IFNULL(t.TEN_TK,'') AS TEN_TK,
         c.MA_TK_DU, IFNULL(du.TEN_TK,'') AS TEN_TKDU, IFNULL(du.TEN_TK,'') AS TEN_TK_DU, c.PS_NO, c.PS_CO,
         CAST(0 AS DECIMAL(28,4)) AS DU_CUOI, c.ID_LPS
  FROM BITvSoCaiChiTiet c
  LEFT JOIN bit1TaiKhoan t ON t.MA_TK = c.MA_TK
  LEFT JOIN bit1TaiKhoan du ON du.MA_TK = c.MA_TK_DU
  WHERE c.NGAY_CT BETWEEN TU_NGAY AND DEN_NGAY AND c.MA_TK LIKE CONCAT(IFNULL(MA_TK,''), '%')
    AND fnTrongDanhSachTK(c.MA_TK_DU, MA_TKDUs)
    AND fnLocSoCai(c.ID_DV, c.ID_DT, c.ID_SP, c.ID_KM, c.ID_VV, c.ID_YTP, c.ID_TT,
                   ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP)
  ORDER BY c.NGAY_CT, c.SO_CT, c.ID_PS;
END //

-- The same ledger narrowed further by a second object, goods, item or case.
DROP PROCEDURE IF EXISTS spSoChiTietTaiKhoan2 //
CREATE PROCEDURE spSoChiTietTaiKhoan2(TU_NGAY DATETIME, DEN_NGAY DATETIME, MA_TK VARCHAR(50), MA_TKDUs TEXT,
    ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT, ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT,
    ID_DT2 INT, ID_SP2 INT, ID_KM2 INT, ID_VV2 INT)
BEGIN
  SELECT c.ID_PS, c.ID_LOAI_CT, c.NGAY_CT, c.SO_CT, c.DIEN_GIAI, c.MA_TK, IFNULL(t.TEN_TK,'') AS TEN_TK,
         c.MA_TK_DU, IFNULL(du.TEN_TK,'') AS TEN_TKDU, IFNULL(du.TEN_TK,'') AS TEN_TK_DU, c.PS_NO, c.PS_CO, CAST(0 AS DECIMAL(28,4)) AS DU_CUOI, c.ID_LPS
  FROM BITvSoCaiChiTiet c
  LEFT JOIN bit1TaiKhoan t ON t.MA_TK = c.MA_TK
  LEFT JOIN bit1TaiKhoan du ON du.MA_TK = c.MA_TK_DU
  WHERE c.NGAY_CT BETWEEN TU_NGAY AND DEN_NGAY AND c.MA_TK LIKE CONCAT(IFNULL(MA_TK,''), '%')
    AND fnTrongDanhSachTK(c.MA_TK_DU, MA_TKDUs)
    AND fnLocSoCai(c.ID_DV, c.ID_DT, c.ID_SP, c.ID_KM, c.ID_VV, c.ID_YTP, c.ID_TT,
                   ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP)
    AND fnLocSoCai(0, c.ID_DT, c.ID_SP, c.ID_KM, c.ID_VV, 0, 0, 0, ID_DT2, ID_SP2, ID_KM2, ID_VV2, 0, 0, 0, 0)
  ORDER BY c.NGAY_CT, c.SO_CT, c.ID_PS;
END //

-- ---------------------------------------------------------------- stock ledger
-- A posting whose debit account is a stock account (15x) with a warehouse is a receipt, one
-- whose credit account is one is an issue. Only the period's rows: the opening stock and the
-- running SO_LUONG_TON/TIEN_TON come from the report (fnCuoiKyKho, Accumulated).
DROP PROCEDURE IF EXISTS spSoChiTietKho //
CREATE PROCEDURE spSoChiTietKho(TU_NGAY DATETIME, DEN_NGAY DATETIME, ID_DV INT, ID_KHO INT, ID_NL INT,
    ID_NHOM_NL INT, BIT_LOAI_NL INT, ID_HDONG INT, ID_LO INT)
BEGIN
  SELECT s.ID_PS, s.ID_LOAI_CT, s.NGAY_CT, s.SO_CT, s.DIEN_GIAI, s.ID_DV, s.ID_KHO, s.ID_SP AS ID_NL, s.ID_LO, s.GIA,
         CASE WHEN s.MA_TK_NO LIKE '15%' THEN s.SO_LUONG ELSE 0 END AS SO_LUONG_NHAP,
         CASE WHEN s.MA_TK_NO LIKE '15%' THEN s.TIEN ELSE 0 END AS TIEN_NHAP,
         CASE WHEN s.MA_TK_CO LIKE '15%' THEN s.SO_LUONG ELSE 0 END AS SO_LUONG_XUAT,
         CASE WHEN s.MA_TK_CO LIKE '15%' THEN s.TIEN ELSE 0 END AS TIEN_XUAT,
         CAST(0 AS DECIMAL(28,4)) AS SO_LUONG_TON, CAST(0 AS DECIMAL(28,4)) AS TIEN_TON
  FROM BITvSoCai s
  LEFT JOIN bit1NguonLuc n ON n.ID_NL = s.ID_SP
  WHERE IFNULL(s.ID_KHO,0) <> 0 AND (s.MA_TK_NO LIKE '15%' OR s.MA_TK_CO LIKE '15%')
    AND s.NGAY_CT BETWEEN TU_NGAY AND DEN_NGAY
    AND (IFNULL(ID_DV,0) = 0 OR s.ID_DV = ID_DV)
    AND (IFNULL(ID_KHO,0) = 0 OR s.ID_KHO = ID_KHO)
    AND (IFNULL(ID_NL,0) = 0 OR s.ID_SP = ID_NL)
    AND (IFNULL(ID_NHOM_NL,0) = 0 OR n.ID_NHOM_NL = ID_NHOM_NL)
    AND (IFNULL(BIT_LOAI_NL,0) = 0 OR n.BIT_LOAI_NL = BIT_LOAI_NL)
    AND (IFNULL(ID_HDONG,0) = 0 OR s.ID_HDONG = ID_HDONG)
    AND (IFNULL(ID_LO,0) = 0 OR s.ID_LO = ID_LO)
  ORDER BY s.NGAY_CT, s.SO_CT, s.ID_PS;
END //

-- ---------------------------------------------------------------- voucher listing
DROP PROCEDURE IF EXISTS spBangKeChiTietChungTu //
CREATE PROCEDURE spBangKeChiTietChungTu(TU_NGAY DATETIME, DEN_NGAY DATETIME, MA_TK_NOs TEXT, MA_TK_COs TEXT,
    ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT, ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT)
BEGIN
  SELECT s.ID_PS, s.ID_LOAI_CT, s.NGAY_CT, s.SO_CT, s.DIEN_GIAI, s.ONG_BA, IFNULL(d.TEN_DT,'') AS TEN_DT,
         IFNULL(d.DIA_CHI,'') AS DIA_CHI, IFNULL(d.MS_THUE,'') AS MS_THUE, s.SO_LUONG, s.GIA, s.TIEN, s.TIEN_NT,
         s.MA_TK_NO, s.MA_TK_CO
  FROM BITvSoCai s
  LEFT JOIN bit1DoiTuong d ON d.ID_DT = s.ID_DT
  WHERE s.NGAY_CT BETWEEN TU_NGAY AND DEN_NGAY
    AND fnTrongDanhSachTK(s.MA_TK_NO, MA_TK_NOs) AND fnTrongDanhSachTK(s.MA_TK_CO, MA_TK_COs)
    AND fnLocSoCai(s.ID_DV, s.ID_DT, s.ID_SP, s.ID_KM, s.ID_VV, s.ID_YTP, s.ID_TT,
                   ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP)
  ORDER BY s.NGAY_CT, s.SO_CT, s.ID_PS;
END //

-- ---------------------------------------------------------------- voucher search
-- The three search procedures take the same parameters. BIT_TCTK 1 searches MA_TK on the
-- debit side only, 2 on the credit side only, anything else on either side.
DROP PROCEDURE IF EXISTS spSearchTransactionRows //
CREATE PROCEDURE spSearchTransactionRows(TU_NGAY DATETIME, DEN_NGAY DATETIME, MA_TK VARCHAR(50), BIT_TCTK INT,
    MA_TKDUs TEXT, ID_LOAI_CT INT, SO_CT VARCHAR(50), ONG_BA VARCHAR(255), DIEN_GIAI VARCHAR(255),
    TIEN_MIN DECIMAL(28,4), TIEN_MAX DECIMAL(28,4), ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT,
    ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT, ID_KHO INT, ID_LO INT, ID_NL INT)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS tmpTimKiem;
  CREATE TEMPORARY TABLE tmpTimKiem AS
    SELECT s.* FROM BITvSoCai s
    WHERE s.NGAY_CT BETWEEN TU_NGAY AND DEN_NGAY
      AND (IFNULL(MA_TK,'') = ''
           OR (IFNULL(BIT_TCTK,0) <> 2 AND s.MA_TK_NO LIKE CONCAT(MA_TK,'%') AND fnTrongDanhSachTK(s.MA_TK_CO, MA_TKDUs))
           OR (IFNULL(BIT_TCTK,0) <> 1 AND s.MA_TK_CO LIKE CONCAT(MA_TK,'%') AND fnTrongDanhSachTK(s.MA_TK_NO, MA_TKDUs)))
      AND (IFNULL(ID_LOAI_CT,0) = 0 OR s.ID_LOAI_CT = ID_LOAI_CT)
      AND (IFNULL(SO_CT,'') = '' OR s.SO_CT LIKE CONCAT('%', SO_CT, '%'))
      AND (IFNULL(ONG_BA,'') = '' OR s.ONG_BA LIKE CONCAT('%', ONG_BA, '%'))
      AND (IFNULL(DIEN_GIAI,'') = '' OR s.DIEN_GIAI LIKE CONCAT('%', DIEN_GIAI, '%'))
      AND (IFNULL(TIEN_MIN,0) = 0 OR s.TIEN >= TIEN_MIN)
      AND (IFNULL(TIEN_MAX,0) = 0 OR s.TIEN <= TIEN_MAX)
      AND (IFNULL(ID_KHO,0) = 0 OR s.ID_KHO = ID_KHO)
      AND (IFNULL(ID_LO,0) = 0 OR s.ID_LO = ID_LO)
      AND (IFNULL(ID_NL,0) = 0 OR s.ID_SP = ID_NL)
      AND fnLocSoCai(s.ID_DV, s.ID_DT, s.ID_SP, s.ID_KM, s.ID_VV, s.ID_YTP, s.ID_TT,
                     ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP);
END //

-- Summary: one row per voucher.
DROP PROCEDURE IF EXISTS spSearchTransaction //
CREATE PROCEDURE spSearchTransaction(TU_NGAY DATETIME, DEN_NGAY DATETIME, MA_TK VARCHAR(50), BIT_TCTK INT,
    MA_TKDUs TEXT, ID_LOAI_CT INT, SO_CT VARCHAR(50), ONG_BA VARCHAR(255), DIEN_GIAI VARCHAR(255),
    TIEN_MIN DECIMAL(28,4), TIEN_MAX DECIMAL(28,4), ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT,
    ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT, ID_KHO INT, ID_LO INT, ID_NL INT)
BEGIN
  CALL spSearchTransactionRows(TU_NGAY, DEN_NGAY, MA_TK, BIT_TCTK, MA_TKDUs, ID_LOAI_CT, SO_CT, ONG_BA, DIEN_GIAI,
       TIEN_MIN, TIEN_MAX, ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP, ID_KHO, ID_LO, ID_NL);
  SELECT t.ID_PS, MIN(t.ID_LOAI_CT) AS ID_LOAI_CT, MIN(t.ID_DV) AS ID_DV, MIN(t.NGAY_CT) AS NGAY_CT, MIN(t.SO_CT) AS SO_CT,
         MIN(t.ONG_BA) AS ONG_BA, MIN(t.DIEN_GIAI) AS DIEN_GIAI, SUM(t.TIEN) AS TIEN, SUM(t.TIEN_NT) AS TIEN_NT
  FROM tmpTimKiem t GROUP BY t.ID_PS;
  DROP TEMPORARY TABLE IF EXISTS tmpTimKiem;
END //

-- Detail: one row per account side, as in the account ledger.
DROP PROCEDURE IF EXISTS spSearchTransactionDetails //
CREATE PROCEDURE spSearchTransactionDetails(TU_NGAY DATETIME, DEN_NGAY DATETIME, MA_TK VARCHAR(50), BIT_TCTK INT,
    MA_TKDUs TEXT, ID_LOAI_CT INT, SO_CT VARCHAR(50), ONG_BA VARCHAR(255), DIEN_GIAI VARCHAR(255),
    TIEN_MIN DECIMAL(28,4), TIEN_MAX DECIMAL(28,4), ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT,
    ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT, ID_KHO INT, ID_LO INT, ID_NL INT)
BEGIN
  CALL spSearchTransactionRows(TU_NGAY, DEN_NGAY, MA_TK, BIT_TCTK, MA_TKDUs, ID_LOAI_CT, SO_CT, ONG_BA, DIEN_GIAI,
       TIEN_MIN, TIEN_MAX, ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP, ID_KHO, ID_LO, ID_NL);
  SELECT t.ID_PS, t.ID_PSCT, t.ID_VAT, t.ID_LOAI_CT, t.ID_DV, t.NGAY_CT, t.SO_CT, t.ONG_BA, t.DIEN_GIAI,
         t.MA_TK_NO AS MA_TK, t.MA_TK_CO AS MA_TK_DU, t.TIEN AS PS_NO, 0 AS PS_CO, t.ID_DT, t.ID_SP, t.ID_KM, t.ID_VV, t.ID_YTP, 64 AS ID_LPS
  FROM tmpTimKiem t
  UNION ALL
  SELECT t.ID_PS, t.ID_PSCT, t.ID_VAT, t.ID_LOAI_CT, t.ID_DV, t.NGAY_CT, t.SO_CT, t.ONG_BA, t.DIEN_GIAI,
         t.MA_TK_CO, t.MA_TK_NO, 0, t.TIEN, t.ID_DT, t.ID_SP, t.ID_KM, t.ID_VV, t.ID_YTP, 65
  FROM tmpTimKiem t;
  DROP TEMPORARY TABLE IF EXISTS tmpTimKiem;
END //

-- Listing: every posting row with its goods, warehouse and lot, and a CHON box for replacing.
DROP PROCEDURE IF EXISTS spSearchTransactionFullDetails //
CREATE PROCEDURE spSearchTransactionFullDetails(TU_NGAY DATETIME, DEN_NGAY DATETIME, MA_TK VARCHAR(50), BIT_TCTK INT,
    MA_TKDUs TEXT, ID_LOAI_CT INT, SO_CT VARCHAR(50), ONG_BA VARCHAR(255), DIEN_GIAI VARCHAR(255),
    TIEN_MIN DECIMAL(28,4), TIEN_MAX DECIMAL(28,4), ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT,
    ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT, ID_KHO INT, ID_LO INT, ID_NL INT)
BEGIN
  DECLARE chon TINYINT(1) DEFAULT 0;   -- a one-digit tinyint reaches the program as a bit (a tick box)
  CALL spSearchTransactionRows(TU_NGAY, DEN_NGAY, MA_TK, BIT_TCTK, MA_TKDUs, ID_LOAI_CT, SO_CT, ONG_BA, DIEN_GIAI,
       TIEN_MIN, TIEN_MAX, ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP, ID_KHO, ID_LO, ID_NL);
  SELECT chon AS CHON, t.ID_PS, t.ID_PSCT, t.ID_VAT, t.ID_LOAI_CT, t.ID_DV, t.NGAY_CT, t.SO_CT, t.ONG_BA,
         t.DIEN_GIAI, t.MA_TK_NO, t.MA_TK_CO, t.SO_LUONG, t.GIA, t.TIEN, t.TIEN_NT, t.ID_DT, t.ID_SP, t.ID_KM, t.ID_VV,
         t.ID_YTP, t.ID_KHO, t.ID_LO
  FROM tmpTimKiem t;
  DROP TEMPORARY TABLE IF EXISTS tmpTimKiem;
END //

-- ---------------------------------------------------------------- error check
-- BIT_LOAI_TK sums the kinds to check (BIT_TKA): 1 no contra account, 2 posting on an account
-- that has sub-accounts, 4 object (CN), 8 goods (CS), 16 item (CP), 32 case (DA) and
-- 64 cost factor (YTP) missing where the account asks for it.
DROP PROCEDURE IF EXISTS spCheckAccountingTransactions //
CREATE PROCEDURE spCheckAccountingTransactions(TU_NGAY DATETIME, DEN_NGAY DATETIME, ID_DV INT, BIT_LOAI_TK INT)
BEGIN
  SELECT c.ID_PS, c.ID_LOAI_CT, c.NGAY_CT, c.SO_CT, c.DIEN_GIAI, c.MA_TK, c.MA_TK_DU, c.PS_NO, c.PS_CO,
         TRIM(CONCAT_WS('; ',
           IF((BIT_LOAI_TK & 1) <> 0 AND IFNULL(c.MA_TK_DU,'') = '', 'Thiếu tài khoản đối ứng', NULL),
           IF((BIT_LOAI_TK & 2) <> 0 AND EXISTS (SELECT 1 FROM bit1TaiKhoan con WHERE con.ID_TK_ME = t.ID_TK), CONCAT('Tài khoản ', c.MA_TK, ' có tài khoản chi tiết'), NULL),
           IF((BIT_LOAI_TK & 4) <> 0 AND t.CN = 1 AND IFNULL(c.ID_DT,0) = 0, CONCAT('Tài khoản ', c.MA_TK, ' thiếu đối tượng'), NULL),
           IF((BIT_LOAI_TK & 8) <> 0 AND t.CS = 1 AND IFNULL(c.ID_SP,0) = 0, CONCAT('Tài khoản ', c.MA_TK, ' thiếu sản phẩm'), NULL),
           IF((BIT_LOAI_TK & 16) <> 0 AND t.CP = 1 AND IFNULL(c.ID_KM,0) = 0, CONCAT('Tài khoản ', c.MA_TK, ' thiếu khoản mục'), NULL),
           IF((BIT_LOAI_TK & 32) <> 0 AND t.DA = 1 AND IFNULL(c.ID_VV,0) = 0, CONCAT('Tài khoản ', c.MA_TK, ' thiếu vụ việc'), NULL),
           IF((BIT_LOAI_TK & 64) <> 0 AND t.YTP = 1 AND IFNULL(c.ID_YTP,0) = 0, CONCAT('Tài khoản ', c.MA_TK, ' thiếu yếu tố phí'), NULL)
         )) AS DIEN_GIAI_LOI
  FROM BITvSoCaiChiTiet c
  LEFT JOIN bit1TaiKhoan t ON t.MA_TK = c.MA_TK
  WHERE c.NGAY_CT BETWEEN TU_NGAY AND DEN_NGAY AND (IFNULL(ID_DV,0) = 0 OR c.ID_DV = ID_DV)
  HAVING DIEN_GIAI_LOI <> ''
  ORDER BY NGAY_CT, ID_LOAI_CT, SO_CT;
END //

-- ---------------------------------------------------------------- balances (table functions)
-- Opening (DK), period postings (PSN/PSC) and closing (CK) of the accounts under MA_TK.
-- Debit-side balances add up in DKN/CKN, credit-side ones in DKC/CKC, account by account.
DROP PROCEDURE IF EXISTS fnTongHopPhatSinhTaiKhoan //
CREATE PROCEDURE fnTongHopPhatSinhTaiKhoan(TU_NGAY DATETIME, DEN_NGAY DATETIME, MA_TK VARCHAR(50), ID_DV INT,
    ID_DT INT, ID_SP INT, ID_KM INT, ID_VV INT, ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT)
BEGIN
  SELECT IFNULL(SUM(a.DK),0) AS DK, IFNULL(SUM(GREATEST(a.DK,0)),0) AS DKN, IFNULL(SUM(GREATEST(-a.DK,0)),0) AS DKC,
         IFNULL(SUM(a.PSN),0) AS PSN, IFNULL(SUM(a.PSC),0) AS PSC,
         IFNULL(SUM(a.DK + a.PSN - a.PSC),0) AS CK, IFNULL(SUM(GREATEST(a.DK + a.PSN - a.PSC,0)),0) AS CKN,
         IFNULL(SUM(GREATEST(a.PSC - a.PSN - a.DK,0)),0) AS CKC,
         IFNULL(SUM(a.DK_NT),0) AS DK_NT, IFNULL(SUM(a.PSN_NT),0) AS PSN_NT, IFNULL(SUM(a.PSC_NT),0) AS PSC_NT,
         IFNULL(SUM(a.DK_NT + a.PSN_NT - a.PSC_NT),0) AS CK_NT
  FROM (SELECT c.MA_TK,
               SUM(CASE WHEN c.NGAY_CT < TU_NGAY THEN c.PS_NO - c.PS_CO ELSE 0 END) AS DK,
               SUM(CASE WHEN c.NGAY_CT >= TU_NGAY THEN c.PS_NO ELSE 0 END) AS PSN,
               SUM(CASE WHEN c.NGAY_CT >= TU_NGAY THEN c.PS_CO ELSE 0 END) AS PSC,
               SUM(CASE WHEN c.NGAY_CT < TU_NGAY THEN c.PS_NO_NT - c.PS_CO_NT ELSE 0 END) AS DK_NT,
               SUM(CASE WHEN c.NGAY_CT >= TU_NGAY THEN c.PS_NO_NT ELSE 0 END) AS PSN_NT,
               SUM(CASE WHEN c.NGAY_CT >= TU_NGAY THEN c.PS_CO_NT ELSE 0 END) AS PSC_NT
        FROM BITvSoCaiChiTiet c
        WHERE c.NGAY_CT <= DEN_NGAY AND c.MA_TK LIKE CONCAT(IFNULL(MA_TK,''), '%')
          AND fnLocSoCai(c.ID_DV, c.ID_DT, c.ID_SP, c.ID_KM, c.ID_VV, c.ID_YTP, c.ID_TT,
                         ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP)
        GROUP BY c.MA_TK) a;
END //

-- Closing balance at DEN_NGAY, debit and credit parts summed account by account.
DROP PROCEDURE IF EXISTS fnCuoiKyTaiKhoan //
CREATE PROCEDURE fnCuoiKyTaiKhoan(DEN_NGAY DATETIME, MA_TK VARCHAR(50), ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT,
    ID_VV INT, ID_YTP INT, ID_LO INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT)
BEGIN
  SELECT IFNULL(SUM(GREATEST(a.DU,0)),0) AS CKN, IFNULL(SUM(GREATEST(-a.DU,0)),0) AS CKC,
         IFNULL(SUM(GREATEST(a.DU_NT,0)),0) AS CKN_NT, IFNULL(SUM(GREATEST(-a.DU_NT,0)),0) AS CKC_NT
  FROM (SELECT c.MA_TK, SUM(c.PS_NO - c.PS_CO) AS DU, SUM(c.PS_NO_NT - c.PS_CO_NT) AS DU_NT
        FROM BITvSoCaiChiTiet c
        WHERE c.NGAY_CT <= DEN_NGAY AND c.MA_TK LIKE CONCAT(IFNULL(MA_TK,''), '%')
          AND (IFNULL(ID_LO,0) = 0 OR c.ID_LO = ID_LO)
          AND fnLocSoCai(c.ID_DV, c.ID_DT, c.ID_SP, c.ID_KM, c.ID_VV, c.ID_YTP, c.ID_TT,
                         ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP)
        GROUP BY c.MA_TK) a;
END //

-- Postings of the accounts under MA_TK from the start of the accounting year to DEN_NGAY.
DROP PROCEDURE IF EXISTS fnPhatSinhTaiKhoan //
CREATE PROCEDURE fnPhatSinhTaiKhoan(DEN_NGAY DATETIME, MA_TK VARCHAR(50), ID_DV INT, ID_DT INT, ID_SP INT, ID_KM INT,
    ID_VV INT, ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT)
BEGIN
  SELECT IFNULL(SUM(c.PS_NO),0) AS PS_NO, IFNULL(SUM(c.PS_CO),0) AS PS_CO,
         IFNULL(SUM(c.PS_NO_NT),0) AS PS_NO_NT, IFNULL(SUM(c.PS_CO_NT),0) AS PS_CO_NT
  FROM BITvSoCaiChiTiet c
  WHERE c.NGAY_CT BETWEEN fnNgayDauKy(DEN_NGAY, ID_DV) AND DEN_NGAY AND c.MA_TK LIKE CONCAT(IFNULL(MA_TK,''), '%')
    AND fnLocSoCai(c.ID_DV, c.ID_DT, c.ID_SP, c.ID_KM, c.ID_VV, c.ID_YTP, c.ID_TT,
                   ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP);
END //

-- As fnPhatSinhTaiKhoan for lists of accounts and contra accounts; the _LK columns carry every
-- posting up to DEN_NGAY (accumulated since the books began).
DROP PROCEDURE IF EXISTS fnPhatSinhTaiKhoan_Advanced //
CREATE PROCEDURE fnPhatSinhTaiKhoan_Advanced(DEN_NGAY DATETIME, MA_TKs TEXT, MA_TKDUs TEXT, ID_DV INT, ID_DT INT,
    ID_SP INT, ID_KM INT, ID_VV INT, ID_YTP INT, ID_TT INT, ID_NHOM_DT INT, ID_NHOM_SP INT, BIT_LPS INT)
BEGIN
  DECLARE dau DATETIME DEFAULT fnNgayDauKy(DEN_NGAY, ID_DV);
  SELECT IFNULL(SUM(CASE WHEN c.NGAY_CT >= dau THEN c.PS_NO ELSE 0 END),0) AS PSN,
         IFNULL(SUM(CASE WHEN c.NGAY_CT >= dau THEN c.PS_CO ELSE 0 END),0) AS PSC,
         IFNULL(SUM(CASE WHEN c.NGAY_CT >= dau THEN c.PS_NO_NT ELSE 0 END),0) AS PSN_NT,
         IFNULL(SUM(CASE WHEN c.NGAY_CT >= dau THEN c.PS_CO_NT ELSE 0 END),0) AS PSC_NT,
         IFNULL(SUM(c.PS_NO),0) AS PSN_LK, IFNULL(SUM(c.PS_CO),0) AS PSC_LK,
         IFNULL(SUM(c.PS_NO_NT),0) AS PSN_LK_NT, IFNULL(SUM(c.PS_CO_NT),0) AS PSC_LK_NT
  FROM BITvSoCaiChiTiet c
  WHERE c.NGAY_CT <= DEN_NGAY AND fnTrongDanhSachTK(c.MA_TK, MA_TKs) AND fnTrongDanhSachTK(c.MA_TK_DU, MA_TKDUs)
    AND fnLocSoCai(c.ID_DV, c.ID_DT, c.ID_SP, c.ID_KM, c.ID_VV, c.ID_YTP, c.ID_TT,
                   ID_DV, ID_DT, ID_SP, ID_KM, ID_VV, ID_YTP, ID_TT, ID_NHOM_DT, ID_NHOM_SP);
END //

-- Stock on hand at DEN_NGAY: quantity and value received less issued (stock accounts 15x).
DROP PROCEDURE IF EXISTS fnCuoiKyKho //
CREATE PROCEDURE fnCuoiKyKho(DEN_NGAY DATETIME, ID_DV INT, ID_KHO INT, ID_NL INT, BIT_LOAI_NL INT, ID_NHOM_NL INT,
    ID_HDONG INT, ID_LO INT)
BEGIN
  SELECT s.ID_KHO, s.ID_SP AS ID_NL,
         SUM(CASE WHEN s.MA_TK_NO LIKE '15%' THEN s.SO_LUONG ELSE -s.SO_LUONG END) AS SO_LUONG,
         SUM(CASE WHEN s.MA_TK_NO LIKE '15%' THEN s.TIEN ELSE -s.TIEN END) AS TIEN,
         SUM(CASE WHEN s.MA_TK_NO LIKE '15%' THEN s.TIEN_NT ELSE -s.TIEN_NT END) AS TIEN_NT
  FROM BITvSoCai s
  LEFT JOIN bit1NguonLuc n ON n.ID_NL = s.ID_SP
  WHERE IFNULL(s.ID_KHO,0) <> 0 AND (s.MA_TK_NO LIKE '15%' OR s.MA_TK_CO LIKE '15%') AND s.NGAY_CT <= DEN_NGAY
    AND (IFNULL(ID_DV,0) = 0 OR s.ID_DV = ID_DV)
    AND (IFNULL(ID_KHO,0) = 0 OR s.ID_KHO = ID_KHO)
    AND (IFNULL(ID_NL,0) = 0 OR s.ID_SP = ID_NL)
    AND (IFNULL(BIT_LOAI_NL,0) = 0 OR n.BIT_LOAI_NL = BIT_LOAI_NL)
    AND (IFNULL(ID_NHOM_NL,0) = 0 OR n.ID_NHOM_NL = ID_NHOM_NL)
    AND (IFNULL(ID_HDONG,0) = 0 OR s.ID_HDONG = ID_HDONG)
    AND (IFNULL(ID_LO,0) = 0 OR s.ID_LO = ID_LO)
  GROUP BY s.ID_KHO, s.ID_SP;
END //

-- ---------------------------------------------------------------- replace a value in postings
-- Each takes the posting (ID_PS, and ID_PSCT/ID_VAT when not 0), the old value and the new one;
-- only rows still holding the old value change. The count of changed rows is returned.
DROP PROCEDURE IF EXISTS spRepalceID_DV //
CREATE PROCEDURE spRepalceID_DV(ID_PS INT, ID_PSCT INT, ID_VAT INT, ID_DV INT, ID_DV_NEW INT)
BEGIN
  UPDATE BITvSoCai s SET s.ID_DV = ID_DV_NEW
  WHERE s.ID_PS = ID_PS AND (IFNULL(ID_PSCT,0) = 0 OR s.ID_PSCT = ID_PSCT) AND (IFNULL(ID_VAT,0) = 0 OR s.ID_VAT = ID_VAT)
    AND s.ID_DV = ID_DV;
END //
DROP PROCEDURE IF EXISTS spRepalceID_LOAI_CT //
CREATE PROCEDURE spRepalceID_LOAI_CT(ID_PS INT, ID_PSCT INT, ID_VAT INT, ID_LOAI_CT INT, ID_LOAI_CT_NEW INT)
BEGIN
  UPDATE BITvSoCai s SET s.ID_LOAI_CT = ID_LOAI_CT_NEW
  WHERE s.ID_PS = ID_PS AND (IFNULL(ID_PSCT,0) = 0 OR s.ID_PSCT = ID_PSCT) AND (IFNULL(ID_VAT,0) = 0 OR s.ID_VAT = ID_VAT)
    AND s.ID_LOAI_CT = ID_LOAI_CT;
END //
DROP PROCEDURE IF EXISTS spRepalceID_DT //
CREATE PROCEDURE spRepalceID_DT(ID_PS INT, ID_PSCT INT, ID_VAT INT, ID_DT INT, ID_DT_NEW INT)
BEGIN
  UPDATE BITvSoCai s SET s.ID_DT = ID_DT_NEW
  WHERE s.ID_PS = ID_PS AND (IFNULL(ID_PSCT,0) = 0 OR s.ID_PSCT = ID_PSCT) AND (IFNULL(ID_VAT,0) = 0 OR s.ID_VAT = ID_VAT)
    AND s.ID_DT = ID_DT;
END //
DROP PROCEDURE IF EXISTS spRepalceID_SP //
CREATE PROCEDURE spRepalceID_SP(ID_PS INT, ID_PSCT INT, ID_VAT INT, ID_SP INT, ID_SP_NEW INT)
BEGIN
  UPDATE BITvSoCai s SET s.ID_SP = ID_SP_NEW
  WHERE s.ID_PS = ID_PS AND (IFNULL(ID_PSCT,0) = 0 OR s.ID_PSCT = ID_PSCT) AND (IFNULL(ID_VAT,0) = 0 OR s.ID_VAT = ID_VAT)
    AND s.ID_SP = ID_SP;
END //
DROP PROCEDURE IF EXISTS spRepalceID_KM //
CREATE PROCEDURE spRepalceID_KM(ID_PS INT, ID_PSCT INT, ID_VAT INT, ID_KM INT, ID_KM_NEW INT)
BEGIN
  UPDATE BITvSoCai s SET s.ID_KM = ID_KM_NEW
  WHERE s.ID_PS = ID_PS AND (IFNULL(ID_PSCT,0) = 0 OR s.ID_PSCT = ID_PSCT) AND (IFNULL(ID_VAT,0) = 0 OR s.ID_VAT = ID_VAT)
    AND s.ID_KM = ID_KM;
END //
DROP PROCEDURE IF EXISTS spRepalceID_VV //
CREATE PROCEDURE spRepalceID_VV(ID_PS INT, ID_PSCT INT, ID_VAT INT, ID_VV INT, ID_VV_NEW INT)
BEGIN
  UPDATE BITvSoCai s SET s.ID_VV = ID_VV_NEW
  WHERE s.ID_PS = ID_PS AND (IFNULL(ID_PSCT,0) = 0 OR s.ID_PSCT = ID_PSCT) AND (IFNULL(ID_VAT,0) = 0 OR s.ID_VAT = ID_VAT)
    AND s.ID_VV = ID_VV;
END //
-- Accounts: by code (MA_TK) or by id (ID_TK), on whichever side holds the old account; the new
-- account is given by id.
DROP PROCEDURE IF EXISTS spRepalceMA_TK //
CREATE PROCEDURE spRepalceMA_TK(ID_PS INT, ID_PSCT INT, ID_VAT INT, MA_TK VARCHAR(50), ID_TK_NEW INT)
BEGIN
  DECLARE moi VARCHAR(50) DEFAULT (SELECT t.MA_TK FROM bit1TaiKhoan t WHERE t.ID_TK = ID_TK_NEW);
  UPDATE BITvSoCai s SET s.MA_TK_NO = IF(s.MA_TK_NO = MA_TK, IFNULL(moi, ''), s.MA_TK_NO),
                         s.MA_TK_CO = IF(s.MA_TK_CO = MA_TK, IFNULL(moi, ''), s.MA_TK_CO)
  WHERE s.ID_PS = ID_PS AND (IFNULL(ID_PSCT,0) = 0 OR s.ID_PSCT = ID_PSCT) AND (IFNULL(ID_VAT,0) = 0 OR s.ID_VAT = ID_VAT)
    AND (s.MA_TK_NO = MA_TK OR s.MA_TK_CO = MA_TK);
END //
DROP PROCEDURE IF EXISTS spRepalceID_TK //
CREATE PROCEDURE spRepalceID_TK(ID_PS INT, ID_PSCT INT, ID_VAT INT, ID_TK INT, ID_TK_NEW INT)
BEGIN
  DECLARE cu VARCHAR(50) DEFAULT (SELECT t.MA_TK FROM bit1TaiKhoan t WHERE t.ID_TK = ID_TK);
  CALL spRepalceMA_TK(ID_PS, ID_PSCT, ID_VAT, cu, ID_TK_NEW);
END //

DELIMITER ;

-- ---------------------------------------------------------------- seed rows
-- One report group with the account and stock ledgers; their definition files lie in the
-- report folder (003_TELDARAReportCommon/Reports, the program's ReportFolder setting).
INSERT INTO bit9ReportGroups (GroupID, ParentID, GroupCode, GroupName, SubSystemID, IsContainer)
SELECT 1, 0, 'KT', 'Báo cáo kế toán', 0, 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit9ReportGroups WHERE GroupID = 1);
INSERT INTO bit9ReportGroups (GroupID, ParentID, GroupCode, GroupName, SubSystemID, IsContainer)
SELECT 2, 1, 'SO', 'Sổ chi tiết', 0, 0 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit9ReportGroups WHERE GroupID = 2);

INSERT INTO bit9Reports (ReportID, ReportGID, ReportIndex, ReportCode, ReportTitle, ReportList, ReportName, ReportSource,
  ReportSourceSub, ReportFile, ReportGroupID, ReportReadOnly, ReportUI, ReportDescription, ReportTag, DateCreate, DateModified, UserID, BranchID)
SELECT 1, '6f1c0a40-3b7e-4c55-9a0e-1d2f3a4b5c01', 1, 'SCTTK', 'Sổ chi tiết tài khoản', 'SoChiTietTaiKhoan', 'SoChiTietTaiKhoan',
  'dbo.spSoChiTietTaiKhoan', '', '%ReportDir%/SoChiTietTaiKhoan.flxr', 2, 1, 'btnSoChiTietTaiKhoan', 'Sổ chi tiết tài khoản', '',
  NOW(), NOW(), 0, 0 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit9Reports WHERE ReportID = 1);
INSERT INTO bit9Reports (ReportID, ReportGID, ReportIndex, ReportCode, ReportTitle, ReportList, ReportName, ReportSource,
  ReportSourceSub, ReportFile, ReportGroupID, ReportReadOnly, ReportUI, ReportDescription, ReportTag, DateCreate, DateModified, UserID, BranchID)
SELECT 2, '6f1c0a40-3b7e-4c55-9a0e-1d2f3a4b5c02', 2, 'SCTK', 'Sổ chi tiết hàng hóa vật tư', 'SoChiTietKho', 'SoChiTietKho',
  'dbo.spSoChiTietKho', '', '%ReportDir%/SoChiTietKho.flxr', 2, 1, 'btnSoChiTietKho', 'Sổ chi tiết hàng hóa vật tư', '',
  NOW(), NOW(), 0, 0 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit9Reports WHERE ReportID = 2);

INSERT INTO bit9ReportMain (ReportID, GroupID, ReportCode, ReportName)
SELECT 1, 2, 'SCTTK', 'SoChiTietTaiKhoan' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit9ReportMain WHERE ReportID = 1);
INSERT INTO bit9ReportMain (ReportID, GroupID, ReportCode, ReportName)
SELECT 2, 2, 'SCTK', 'SoChiTietKho' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit9ReportMain WHERE ReportID = 2);

-- ---------------------------------------------------------------- sample books (unit 1)
-- A few partners, one item and warehouse, the voucher kinds and a month of postings in the
-- current year, so that the ledgers, the voucher search and the error check have rows to show.
-- Added only where the codes are missing; accounts come from 002's chart. Receivable/payable
-- accounts follow partners, stock accounts follow goods, expense account 642 follows items.
UPDATE bit1TaiKhoan SET CN = 1 WHERE MA_TK IN ('131', '331') AND IFNULL(CN, 0) = 0;
UPDATE bit1TaiKhoan SET CS = 1 WHERE MA_TK IN ('152', '155', '156') AND IFNULL(CS, 0) = 0;
UPDATE bit1TaiKhoan SET CP = 1 WHERE MA_TK = '642' AND IFNULL(CP, 0) = 0;

INSERT INTO bit1NhomDoiTuong (ID_NHOM_ME, ID_LOAI_DT, MA_NHOM_DT, TEN_NHOM_DT, CHI_TIET)
  SELECT 0, 0, x.MA, x.TEN, 1 FROM (SELECT 'KH' AS MA, 'Khách hàng' AS TEN UNION ALL SELECT 'NCC', 'Nhà cung cấp') x
   WHERE NOT EXISTS (SELECT 1 FROM bit1NhomDoiTuong n WHERE n.MA_NHOM_DT = x.MA);
INSERT INTO bit1DoiTuong (ID_DT_ME, MA_DT, TEN_DT, DIA_CHI, MS_THUE, E_MAIL, ISKH, ISNCC, CHI_TIET, ID_DV, ID_NHOM_DT, BIT_LOAI_DT)
  SELECT 0, x.MA, x.TEN, x.DC, x.MST, x.EM, x.KH, x.NCC, 1, 1, (SELECT n.ID_NHOM_DT FROM bit1NhomDoiTuong n WHERE n.MA_NHOM_DT = x.NHOM), x.BIT
    FROM (SELECT 'KH01' AS MA, 'Công ty TNHH Hoa Sen' AS TEN, '12 Lê Lợi, Huế' AS DC, '3300100001' AS MST,
                 'ketoan@hoasen.local' AS EM, 1 AS KH, 0 AS NCC, 'KH' AS NHOM, 1 AS BIT
          UNION ALL SELECT 'NCC01', 'Công ty CP Thép Miền Trung', '5 Hùng Vương, Đà Nẵng', '0400200002',
                 'banhang@thepmt.local', 0, 1, 'NCC', 2) x
   WHERE NOT EXISTS (SELECT 1 FROM bit1DoiTuong d WHERE d.MA_DT = x.MA);

INSERT INTO bit1NguonLucGroup (BIT_LOAI_NL, ID_NHOM_ME, MA_NHOM_NL, TEN_NHOM_NL, CAP_NHOM_NL, NHOM_NL_CUOI)
  SELECT 32, 0, 'HH', 'Hàng hóa', 1, 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit1NguonLucGroup WHERE MA_NHOM_NL = 'HH');
INSERT INTO bit1NguonLuc (MA_NL, TEN_NL, BIT_LOAI_NL, ID_NHOM_NL)
  SELECT 'THEP01', 'Thép tấm 5mm', 32, (SELECT ID_NHOM_NL FROM bit1NguonLucGroup WHERE MA_NHOM_NL = 'HH')
    FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit1NguonLuc WHERE MA_NL = 'THEP01');
INSERT INTO bit1Kho (MA_KHO, TEN_KHO, ID_DV)
  SELECT 'K01', 'Kho hàng chính', 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit1Kho WHERE MA_KHO = 'K01');
INSERT INTO bit1KhoanMuc (MA_KM, TEN_KM, BAC_KM, ID_KM_ME, CHI_TIET, ID_DV)
  SELECT 'VPP', 'Văn phòng phẩm', 1, 0, 1, 1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit1KhoanMuc WHERE MA_KM = 'VPP');

INSERT INTO bit1ChungTu (MA_LOAI_CT, TEN_LOAI_CT)
  SELECT x.MA, x.TEN FROM (SELECT 'PT' AS MA, 'Phiếu thu' AS TEN UNION ALL SELECT 'PC', 'Phiếu chi'
        UNION ALL SELECT 'PN', 'Phiếu nhập kho' UNION ALL SELECT 'PX', 'Phiếu xuất kho'
        UNION ALL SELECT 'HD', 'Hóa đơn bán hàng' UNION ALL SELECT 'PK', 'Phiếu kế toán') x
   WHERE NOT EXISTS (SELECT 1 FROM bit1ChungTu c WHERE c.MA_LOAI_CT = x.MA);

-- Postings: ID_PS 900001.. (one voucher each); the year's capital, then a purchase, sales,
-- receipts and payments in the current month. PC002 (642 without item) and HD002 (131 without
-- partner) are left with the gaps that the error check reports.
INSERT INTO BITvSoCai (ID_PS, ID_LOAI_CT, ID_DV, NGAY_CT, SO_CT, ONG_BA, DIEN_GIAI, MA_TK_NO, MA_TK_CO, TIEN, ID_TT,
                       ID_DT, ID_SP, ID_KM, ID_KHO, SO_LUONG, GIA)
  SELECT x.ID_PS, (SELECT c.ID_LOAI_CT FROM bit1ChungTu c WHERE c.MA_LOAI_CT = x.LCT), 1, x.NGAY, x.SO_CT, x.ONG_BA, x.DG,
         x.NO, x.CO, x.TIEN, 1,
         IFNULL((SELECT d.ID_DT FROM bit1DoiTuong d WHERE d.MA_DT = x.DT), 0),
         IFNULL((SELECT n.ID_NL FROM bit1NguonLuc n WHERE n.MA_NL = x.SP), 0),
         IFNULL((SELECT k.ID_KM FROM bit1KhoanMuc k WHERE k.MA_KM = x.KM), 0),
         IFNULL((SELECT w.ID_KHO FROM bit1Kho w WHERE w.MA_KHO = x.KHO), 0), x.SL, x.GIA
    FROM (SELECT 900001 AS ID_PS, 'PK' AS LCT, MAKEDATE(YEAR(CURDATE()), 1) AS NGAY, 'PK001' AS SO_CT, '' AS ONG_BA,
                 'Vốn góp của chủ sở hữu' AS DG, '111' AS NO, '411' AS CO, 100000000 AS TIEN, '' AS DT, '' AS SP, '' AS KM, '' AS KHO, 0 AS SL, 0 AS GIA
          UNION ALL SELECT 900002, 'PN', DATE_FORMAT(CURDATE(), '%Y-%m-01'), 'PN001', 'Trần Văn Bình', 'Nhập thép tấm',
                 '156', '331', 20000000, 'NCC01', 'THEP01', '', 'K01', 10, 2000000
          UNION ALL SELECT 900003, 'HD', DATE_FORMAT(CURDATE(), '%Y-%m-03'), 'HD001', 'Nguyễn Thị Lan', 'Bán thép tấm',
                 '131', '511', 12000000, 'KH01', 'THEP01', '', '', 4, 3000000
          UNION ALL SELECT 900004, 'PX', DATE_FORMAT(CURDATE(), '%Y-%m-03'), 'PX001', 'Nguyễn Thị Lan', 'Xuất thép tấm bán',
                 '632', '156', 8000000, '', 'THEP01', '', 'K01', 4, 2000000
          UNION ALL SELECT 900005, 'PT', DATE_FORMAT(CURDATE(), '%Y-%m-05'), 'PT001', 'Nguyễn Thị Lan', 'Thu tiền hàng',
                 '111', '131', 10000000, 'KH01', '', '', '', 0, 0
          UNION ALL SELECT 900006, 'PC', DATE_FORMAT(CURDATE(), '%Y-%m-08'), 'PC001', 'Trần Văn Bình', 'Trả tiền thép',
                 '331', '111', 20000000, 'NCC01', '', '', '', 0, 0
          UNION ALL SELECT 900007, 'PC', DATE_FORMAT(CURDATE(), '%Y-%m-10'), 'PC002', 'Lê Minh', 'Mua văn phòng phẩm',
                 '642', '111', 1500000, '', '', '', '', 0, 0
          UNION ALL SELECT 900008, 'HD', DATE_FORMAT(CURDATE(), '%Y-%m-11'), 'HD002', 'Khách lẻ', 'Bán thép lẻ',
                 '131', '511', 5000000, '', '', '', '', 0, 0) x
   WHERE NOT EXISTS (SELECT 1 FROM BITvSoCai s WHERE s.ID_PS = x.ID_PS);

-- A voucher print template kept in the template list (MauInChungTuForm) of the general vouchers
-- (tag ID_LOAI_CT=0): the postings of the voucher @ID_PS.
INSERT INTO bit9Reports (ReportID, ReportGID, ReportIndex, ReportCode, ReportTitle, ReportList, ReportName, ReportSource,
  ReportSourceSub, ReportFile, ReportGroupID, ReportReadOnly, ReportUI, ReportDescription, ReportTag, DateCreate, DateModified, UserID, BranchID)
SELECT 3, '6f1c0a40-3b7e-4c55-9a0e-1d2f3a4b5c03', 1, 'PKT', 'Phiếu kế toán', 'PhieuKeToan', 'PhieuKeToan',
  'SELECT NGAY_CT, SO_CT, ONG_BA, DIEN_GIAI, MA_TK_NO, MA_TK_CO, TIEN FROM BITvSoCai WHERE ID_PS = @ID_PS ORDER BY ID', '',
  '%ReportDir%/PhieuKeToan.xml', 0, 0, 'btnInPhieuKeToan', 'In phiếu kế toán', 'ID_LOAI_CT=0',
  NOW(), NOW(), 0, 0 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM bit9Reports WHERE ReportID = 3);
