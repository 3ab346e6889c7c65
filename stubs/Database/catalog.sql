-- Stand-in for the catalog module's (S00) tables and procedures that the purchasing forms read.
SET NAMES utf8mb4;

CREATE TABLE IF NOT EXISTS S00T_NhaCungCap (
    Code VARCHAR(50) NOT NULL PRIMARY KEY,
    Name VARCHAR(200) NULL,
    DiaChi VARCHAR(300) NULL,
    DienThoai VARCHAR(50) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS S00T_NhanVien (
    Code VARCHAR(50) NOT NULL PRIMARY KEY,
    Name VARCHAR(200) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS S00T_NguoiDung (
    UserID VARCHAR(50) NOT NULL PRIMARY KEY,
    MaNV VARCHAR(50) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Name holds the rate in percent as text, e.g. '10'
CREATE TABLE IF NOT EXISTS S00T_ThueSuat (
    Code VARCHAR(50) NOT NULL PRIMARY KEY,
    Name VARCHAR(200) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- MacDinh = 1 marks the default warehouse
CREATE TABLE IF NOT EXISTS S00T_KhoHang (
    Code VARCHAR(50) NOT NULL PRIMARY KEY,
    Name VARCHAR(200) NULL,
    MacDinh INT NOT NULL DEFAULT 0
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS S00T_HangHoa (
    Code VARCHAR(50) NOT NULL PRIMARY KEY,
    Name VARCHAR(200) NULL,
    DVT VARCHAR(50) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DELIMITER //

-- The staff code of a signed-in user.
DROP PROCEDURE IF EXISTS S00S_GetEmpID_ByUser //
CREATE PROCEDURE S00S_GetEmpID_ByUser(UserID VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT u.MaNV FROM S00T_NguoiDung u WHERE u.UserID = UserID;
END //

-- Items for the item pick-list. Items are not kept per warehouse here, so KhoHang and Type
-- do not narrow the list.
DROP PROCEDURE IF EXISTS S00S_GetDataHangHoa //
CREATE PROCEDURE S00S_GetDataHangHoa(KhoHang VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5), Type INT)
BEGIN
    SELECT h.Code, h.Name, h.DVT FROM S00T_HangHoa h ORDER BY h.Code;
END //

DELIMITER ;
