-- Stand-in for the system module's tables: system parameters, company info and voucher counters.
SET NAMES utf8mb4;

CREATE TABLE IF NOT EXISTS S00T_ThamSo (
    Name VARCHAR(50) NOT NULL PRIMARY KEY,
    Value VARCHAR(200) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT IGNORE INTO S00T_ThamSo (Name, Value) VALUES
    ('FormatDate', 'dd/MM/yyyy'),
    ('FormatNumReport', '#,##0'),
    ('FormatNumExcel', '#,##0');

CREATE TABLE IF NOT EXISTS CompanyInfo (
    CompanyName VARCHAR(200) NULL,
    CompanyAddress VARCHAR(300) NULL,
    Tel VARCHAR(50) NULL
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- MaDVCS: last internal key number used; Prefix NULL: voucher numbers typed by hand;
-- Counter: last voucher number used.
CREATE TABLE IF NOT EXISTS sys_Counter (
    Name VARCHAR(50) NOT NULL PRIMARY KEY,
    MaDVCS INT NOT NULL DEFAULT 0,
    Prefix VARCHAR(20) NULL,
    Counter INT NOT NULL DEFAULT 0,
    Digits INT NOT NULL DEFAULT 5
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT IGNORE INTO sys_Counter (Name, MaDVCS, Prefix, Counter, Digits) VALUES
    ('HoaDonMuaHang', 0, 'HDM', 0, 5),
    ('DonDatHangMua', 0, 'DDH', 0, 5),
    ('PhieuTraHangMua', 0, 'PTH', 0, 5);

DELIMITER //

DROP PROCEDURE IF EXISTS Company_Info //
CREATE PROCEDURE Company_Info()
BEGIN
    SELECT c.CompanyName, c.CompanyAddress, c.Tel FROM CompanyInfo c LIMIT 1;
END //

DELIMITER ;
