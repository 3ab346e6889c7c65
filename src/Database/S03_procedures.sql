-- S03 Mua Hang: procedures the forms call. Parameter names are the callers' names less '@';
-- a parameter the caller leaves out arrives as NULL, and NULL counts as '' in filters.
-- Columns are always written with a table alias: an unqualified name is the parameter.
SET NAMES utf8mb4;
DELIMITER //

-- Header / lines of one voucher; an unknown ID1 ('' or 'Nothing' for a new one) gives 0 rows.
DROP PROCEDURE IF EXISTS S03S_GetDataInfo_HoaDonMuaHang //
CREATE PROCEDURE S03S_GetDataInfo_HoaDonMuaHang(ID1 VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT i.* FROM S03T_HoaDonMua_INFO i WHERE i.ID1 = ID1;
END //

DROP PROCEDURE IF EXISTS S03S_GetDataItem_HoaDonMuaHang //
CREATE PROCEDURE S03S_GetDataItem_HoaDonMuaHang(ID1 VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT d.* FROM S03T_HoaDonMua_ITEM d WHERE d.ID1 = ID1 ORDER BY d.ItemID;
END //

DROP PROCEDURE IF EXISTS S03S_GetDataInfo_DonDatHangMua //
CREATE PROCEDURE S03S_GetDataInfo_DonDatHangMua(ID1 VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT i.* FROM S03T_DonDatHangMua_INFO i WHERE i.ID1 = ID1;
END //

DROP PROCEDURE IF EXISTS S03S_GetDataItem_DonDatHangMua //
CREATE PROCEDURE S03S_GetDataItem_DonDatHangMua(ID1 VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT d.* FROM S03T_DonDatHangMua_ITEM d WHERE d.ID1 = ID1 ORDER BY d.ItemID;
END //

DROP PROCEDURE IF EXISTS S03S_GetDataInfo_PhieuTraHangNCC //
CREATE PROCEDURE S03S_GetDataInfo_PhieuTraHangNCC(ID1 VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT i.* FROM S03T_PhieuTraHangNCC_INFO i WHERE i.ID1 = ID1;
END //

DROP PROCEDURE IF EXISTS S03S_GetDataItem_PhieuTraHangNCC //
CREATE PROCEDURE S03S_GetDataItem_PhieuTraHangNCC(ID1 VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT d.* FROM S03T_PhieuTraHangNCC_ITEM d WHERE d.ID1 = ID1 ORDER BY d.ItemID;
END //

-- An order's live lines, copied into an invoice (S03F_HoaDonMuaHang.GetData_DonDatHangMua).
DROP PROCEDURE IF EXISTS S03S_GetData_DonDatHangMua //
CREATE PROCEDURE S03S_GetData_DonDatHangMua(ID1 VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT d.MaHang, d.TenHang, d.DVT, d.SoLuong, d.DonGia, d.ThanhTien
    FROM S03T_DonDatHangMua_ITEM d
    WHERE d.ID1 = ID1 AND d.Huy = 0
    ORDER BY d.ItemID;
END //

-- Earlier purchase prices of a supplier's item (F12 on DonGia in S03F_PhieuTraHangNCC):
-- MaHoaDon = the invoice's ID1 (hidden column, goes to MaHDMua), MaPhieu = its ID2 (MaHDMua2).
DROP PROCEDURE IF EXISTS S03S_GetDonGiaFormHoaDonMua //
CREATE PROCEDURE S03S_GetDonGiaFormHoaDonMua(MaKH VARCHAR(50) CHARSET utf8mb4, MaHang VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5))
BEGIN
    SELECT d.MaHang, d.TenHang, d.DonGia, h.ID1 AS MaHoaDon, h.ID2 AS MaPhieu, h.NgayHT
    FROM S03T_HoaDonMua_INFO h
    JOIN S03T_HoaDonMua_ITEM d ON d.ID1 = h.ID1
    WHERE h.MaKH = MaKH AND d.MaHang = MaHang AND h.Huy = 0 AND d.Huy = 0
    ORDER BY h.NgayHT DESC, h.ID2 DESC, d.ItemID;
END //

-- Invoice list. Type '1' = export columns in sheet order, otherwise the grid's columns.
DROP PROCEDURE IF EXISTS S03S_GetList_HoaDonMuaHang //
CREATE PROCEDURE S03S_GetList_HoaDonMuaHang(TuNgay VARCHAR(30), DenNgay VARCHAR(30),
    MaNV VARCHAR(50) CHARSET utf8mb4, MaKH VARCHAR(50) CHARSET utf8mb4, MaPhieu VARCHAR(50) CHARSET utf8mb4,
    SoSeri VARCHAR(50) CHARSET utf8mb4, SoHoaDon VARCHAR(50) CHARSET utf8mb4, MaHang VARCHAR(50) CHARSET utf8mb4,
    MaKho VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5), Type VARCHAR(10))
BEGIN
    IF IFNULL(Type, '') = '1' THEN
        SELECT h.ID2, h.NgayHT, h.SoHoaDon, h.SoSeri, IFNULL(k.Name, '') AS TenKH,
               h.TienHang, h.TienThue, h.ChiPhi, h.TongTien, h.GhiChu
        FROM S03T_HoaDonMua_INFO h
        LEFT JOIN S00T_NhaCungCap k ON k.Code = h.MaKH
        WHERE h.Huy = 0
          AND (IFNULL(TuNgay, '') = '' OR h.NgayHT >= DATE(TuNgay))
          AND (IFNULL(DenNgay, '') = '' OR h.NgayHT < DATE(DenNgay) + INTERVAL 1 DAY)
          AND (IFNULL(MaNV, '') = '' OR h.MaNVLap = MaNV)
          AND (IFNULL(MaKH, '') = '' OR h.MaKH = MaKH)
          AND (IFNULL(MaPhieu, '') = '' OR h.ID2 = MaPhieu)
          AND (IFNULL(SoSeri, '') = '' OR h.SoSeri = SoSeri)
          AND (IFNULL(SoHoaDon, '') = '' OR h.SoHoaDon = SoHoaDon)
          AND (IFNULL(MaHang, '') = '' AND IFNULL(MaKho, '') = '' OR EXISTS (
                SELECT 1 FROM S03T_HoaDonMua_ITEM d WHERE d.ID1 = h.ID1 AND d.Huy = 0
                  AND (IFNULL(MaHang, '') = '' OR d.MaHang = MaHang)
                  AND (IFNULL(MaKho, '') = '' OR d.MaKho = MaKho)))
        ORDER BY h.NgayHT, h.ID2;
    ELSE
        SELECT h.ID1, h.ID2, h.NgayHT, h.SoHoaDon, h.SoSeri, h.MaKH, IFNULL(k.Name, '') AS TenKH,
               h.TienHang, h.TienThue, h.ChiPhi, h.TongTien, h.GhiChu, IFNULL(n.Name, '') AS TenNVLap
        FROM S03T_HoaDonMua_INFO h
        LEFT JOIN S00T_NhaCungCap k ON k.Code = h.MaKH
        LEFT JOIN S00T_NhanVien n ON n.Code = h.MaNVLap
        WHERE h.Huy = 0
          AND (IFNULL(TuNgay, '') = '' OR h.NgayHT >= DATE(TuNgay))
          AND (IFNULL(DenNgay, '') = '' OR h.NgayHT < DATE(DenNgay) + INTERVAL 1 DAY)
          AND (IFNULL(MaNV, '') = '' OR h.MaNVLap = MaNV)
          AND (IFNULL(MaKH, '') = '' OR h.MaKH = MaKH)
          AND (IFNULL(MaPhieu, '') = '' OR h.ID2 = MaPhieu)
          AND (IFNULL(SoSeri, '') = '' OR h.SoSeri = SoSeri)
          AND (IFNULL(SoHoaDon, '') = '' OR h.SoHoaDon = SoHoaDon)
          AND (IFNULL(MaHang, '') = '' AND IFNULL(MaKho, '') = '' OR EXISTS (
                SELECT 1 FROM S03T_HoaDonMua_ITEM d WHERE d.ID1 = h.ID1 AND d.Huy = 0
                  AND (IFNULL(MaHang, '') = '' OR d.MaHang = MaHang)
                  AND (IFNULL(MaKho, '') = '' OR d.MaKho = MaKho)))
        ORDER BY h.NgayHT, h.ID2;
    END IF;
END //

-- Order list (also S03F_Search_DonDatHang, which leaves Type out). Orders are dated by NgayLap.
-- MaHD is the order's code (ID2), TenHD matches part of its name.
DROP PROCEDURE IF EXISTS S03S_GetList_DonDatHangMua //
CREATE PROCEDURE S03S_GetList_DonDatHangMua(TuNgay VARCHAR(30), DenNgay VARCHAR(30),
    MaNV VARCHAR(50) CHARSET utf8mb4, MaKH VARCHAR(50) CHARSET utf8mb4, MaHD VARCHAR(50) CHARSET utf8mb4,
    TenHD VARCHAR(200) CHARSET utf8mb4, lang VARCHAR(5), Type VARCHAR(10))
BEGIN
    IF IFNULL(Type, '') = '1' THEN
        SELECT h.ID2, h.NgayLap, h.TenHD, IFNULL(k.Name, '') AS TenKH,
               h.TienHang, h.TienThue, h.TienCoc, h.TongTien, h.GhiChu
        FROM S03T_DonDatHangMua_INFO h
        LEFT JOIN S00T_NhaCungCap k ON k.Code = h.MaKH
        WHERE h.Huy = 0
          AND (IFNULL(TuNgay, '') = '' OR h.NgayLap >= DATE(TuNgay))
          AND (IFNULL(DenNgay, '') = '' OR h.NgayLap < DATE(DenNgay) + INTERVAL 1 DAY)
          AND (IFNULL(MaNV, '') = '' OR h.MaNVLap = MaNV)
          AND (IFNULL(MaKH, '') = '' OR h.MaKH = MaKH)
          AND (IFNULL(MaHD, '') = '' OR h.ID2 = MaHD)
          AND (IFNULL(TenHD, '') = '' OR h.TenHD LIKE CONCAT('%', TenHD, '%'))
        ORDER BY h.NgayLap, h.ID2;
    ELSE
        SELECT h.ID1, h.ID2, h.NgayLap, h.NgayGiao, IFNULL(h.TenHD, '') AS TenHD, h.MaKH,
               IFNULL(k.Name, '') AS TenKH, h.TienHang, h.TienThue, h.TienCoc, h.TongTien, h.GhiChu,
               IFNULL(n.Name, '') AS TenNVLap
        FROM S03T_DonDatHangMua_INFO h
        LEFT JOIN S00T_NhaCungCap k ON k.Code = h.MaKH
        LEFT JOIN S00T_NhanVien n ON n.Code = h.MaNVLap
        WHERE h.Huy = 0
          AND (IFNULL(TuNgay, '') = '' OR h.NgayLap >= DATE(TuNgay))
          AND (IFNULL(DenNgay, '') = '' OR h.NgayLap < DATE(DenNgay) + INTERVAL 1 DAY)
          AND (IFNULL(MaNV, '') = '' OR h.MaNVLap = MaNV)
          AND (IFNULL(MaKH, '') = '' OR h.MaKH = MaKH)
          AND (IFNULL(MaHD, '') = '' OR h.ID2 = MaHD)
          AND (IFNULL(TenHD, '') = '' OR h.TenHD LIKE CONCAT('%', TenHD, '%'))
        ORDER BY h.NgayLap, h.ID2;
    END IF;
END //

-- Return list: same filters as the invoice list.
DROP PROCEDURE IF EXISTS S03S_GetList_PhieuTraHangNCC //
CREATE PROCEDURE S03S_GetList_PhieuTraHangNCC(TuNgay VARCHAR(30), DenNgay VARCHAR(30),
    MaNV VARCHAR(50) CHARSET utf8mb4, MaKH VARCHAR(50) CHARSET utf8mb4, MaPhieu VARCHAR(50) CHARSET utf8mb4,
    SoSeri VARCHAR(50) CHARSET utf8mb4, SoHoaDon VARCHAR(50) CHARSET utf8mb4, MaHang VARCHAR(50) CHARSET utf8mb4,
    MaKho VARCHAR(50) CHARSET utf8mb4, lang VARCHAR(5), Type VARCHAR(10))
BEGIN
    SELECT h.ID1, h.ID2, h.NgayHT, h.SoHoaDon, h.SoSeri, h.MaKH, IFNULL(k.Name, '') AS TenKH,
           h.TienHang, h.TienThue, h.TongTien, h.GhiChu, IFNULL(n.Name, '') AS TenNVLap
    FROM S03T_PhieuTraHangNCC_INFO h
    LEFT JOIN S00T_NhaCungCap k ON k.Code = h.MaKH
    LEFT JOIN S00T_NhanVien n ON n.Code = h.MaNVLap
    WHERE h.Huy = 0
      AND (IFNULL(TuNgay, '') = '' OR h.NgayHT >= DATE(TuNgay))
      AND (IFNULL(DenNgay, '') = '' OR h.NgayHT < DATE(DenNgay) + INTERVAL 1 DAY)
      AND (IFNULL(MaNV, '') = '' OR h.MaNVLap = MaNV)
      AND (IFNULL(MaKH, '') = '' OR h.MaKH = MaKH)
      AND (IFNULL(MaPhieu, '') = '' OR h.ID2 = MaPhieu)
      AND (IFNULL(SoSeri, '') = '' OR h.SoSeri = SoSeri)
      AND (IFNULL(SoHoaDon, '') = '' OR h.SoHoaDon = SoHoaDon)
      AND (IFNULL(MaHang, '') = '' AND IFNULL(MaKho, '') = '' OR EXISTS (
            SELECT 1 FROM S03T_PhieuTraHangNCC_ITEM d WHERE d.ID1 = h.ID1 AND d.Huy = 0
              AND (IFNULL(MaHang, '') = '' OR d.MaHang = MaHang)
              AND (IFNULL(MaKho, '') = '' OR d.MaKho = MaKho)))
    ORDER BY h.NgayHT, h.ID2;
END //

DELIMITER ;
