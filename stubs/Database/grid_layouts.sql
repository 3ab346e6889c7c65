-- Stand-in for the system module's saved grid layouts: caption and width per column, per layout
-- key and language. Width 0..5 hides a column. The rows below are the default Vietnamese layouts;
-- INSERT IGNORE keeps layouts a user saved with F11.
SET NAMES utf8mb4;

CREATE TABLE IF NOT EXISTS sys_FormatGrid (
    FormKey VARCHAR(100) NOT NULL,
    Lang VARCHAR(5) NOT NULL,
    ColName VARCHAR(100) NOT NULL,
    Caption VARCHAR(200) NULL,
    Width INT NULL,
    PRIMARY KEY (FormKey, Lang, ColName)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT IGNORE INTO sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) VALUES
    ('S03F_HoaDonMuaHang.g', 'v', 'ItemID', 'ItemID', 0),
    ('S03F_HoaDonMuaHang.g', 'v', 'ID1', 'ID1', 0),
    ('S03F_HoaDonMuaHang.g', 'v', 'MaKho', 'Mã kho', 100),
    ('S03F_HoaDonMuaHang.g', 'v', 'TenKho', 'Tên kho', 150),
    ('S03F_HoaDonMuaHang.g', 'v', 'MaHang', 'Mã hàng', 100),
    ('S03F_HoaDonMuaHang.g', 'v', 'TenHang', 'Tên hàng', 200),
    ('S03F_HoaDonMuaHang.g', 'v', 'DVT', 'ĐVT', 100),
    ('S03F_HoaDonMuaHang.g', 'v', 'SoLuong', 'Số lượng', 100),
    ('S03F_HoaDonMuaHang.g', 'v', 'DonGia', 'Đơn giá', 120),
    ('S03F_HoaDonMuaHang.g', 'v', 'ChiPhi', 'Chi phí', 100),
    ('S03F_HoaDonMuaHang.g', 'v', 'ThanhTien', 'Thành tiền', 150),
    ('S03F_HoaDonMuaHang.g', 'v', 'STTien', 'STTien', 0),
    ('S03F_HoaDonMuaHang.g', 'v', 'Huy', 'Huy', 0);

INSERT IGNORE INTO sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) VALUES
    ('S03F_DonDatHangMua.g', 'v', 'ItemID', 'ItemID', 0),
    ('S03F_DonDatHangMua.g', 'v', 'ID1', 'ID1', 0),
    ('S03F_DonDatHangMua.g', 'v', 'MaHang', 'Mã hàng', 100),
    ('S03F_DonDatHangMua.g', 'v', 'TenHang', 'Tên hàng', 200),
    ('S03F_DonDatHangMua.g', 'v', 'DVT', 'ĐVT', 100),
    ('S03F_DonDatHangMua.g', 'v', 'SoLuong', 'Số lượng', 100),
    ('S03F_DonDatHangMua.g', 'v', 'DonGia', 'Đơn giá', 120),
    ('S03F_DonDatHangMua.g', 'v', 'ThanhTien', 'Thành tiền', 150),
    ('S03F_DonDatHangMua.g', 'v', 'STTien', 'STTien', 0),
    ('S03F_DonDatHangMua.g', 'v', 'Huy', 'Huy', 0);

INSERT IGNORE INTO sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) VALUES
    ('S03F_PhieuTraHangNCC.g', 'v', 'ItemID', 'ItemID', 0),
    ('S03F_PhieuTraHangNCC.g', 'v', 'ID1', 'ID1', 0),
    ('S03F_PhieuTraHangNCC.g', 'v', 'MaKho', 'Mã kho', 100),
    ('S03F_PhieuTraHangNCC.g', 'v', 'TenKho', 'Tên kho', 150),
    ('S03F_PhieuTraHangNCC.g', 'v', 'MaHang', 'Mã hàng', 100),
    ('S03F_PhieuTraHangNCC.g', 'v', 'TenHang', 'Tên hàng', 200),
    ('S03F_PhieuTraHangNCC.g', 'v', 'DVT', 'ĐVT', 100),
    ('S03F_PhieuTraHangNCC.g', 'v', 'SoLuong', 'Số lượng', 100),
    ('S03F_PhieuTraHangNCC.g', 'v', 'DonGia', 'Đơn giá', 120),
    ('S03F_PhieuTraHangNCC.g', 'v', 'ThanhTien', 'Thành tiền', 150),
    ('S03F_PhieuTraHangNCC.g', 'v', 'MaHDMua', 'MaHDMua', 0),
    ('S03F_PhieuTraHangNCC.g', 'v', 'MaHDMua2', 'HĐ mua', 120),
    ('S03F_PhieuTraHangNCC.g', 'v', 'STTien', 'STTien', 0),
    ('S03F_PhieuTraHangNCC.g', 'v', 'Huy', 'Huy', 0);

INSERT IGNORE INTO sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) VALUES
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'ID1', 'ID1', 0),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'ID2', 'Mã phiếu', 120),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'NgayHT', 'Ngày HT', 100),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'SoHoaDon', 'Số hoá đơn', 100),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'SoSeri', 'Số seri', 100),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'MaKH', 'Mã NCC', 100),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'TenKH', 'Người bán', 200),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'TienHang', 'Tiền hàng', 120),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'TienThue', 'Tiền thuế', 120),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'ChiPhi', 'Chi phí', 100),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'TongTien', 'Tổng tiền', 130),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'GhiChu', 'Diễn giải', 200),
    ('S03F_BK_HoaDonMuaHang.g', 'v', 'TenNVLap', 'NV lập phiếu', 150);

INSERT IGNORE INTO sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) VALUES
    ('S03F_BK_DonDatHang.g', 'v', 'ID1', 'ID1', 0),
    ('S03F_BK_DonDatHang.g', 'v', 'ID2', 'Mã hợp đồng', 120),
    ('S03F_BK_DonDatHang.g', 'v', 'NgayLap', 'Ngày lập', 100),
    ('S03F_BK_DonDatHang.g', 'v', 'NgayGiao', 'Ngày giao', 100),
    ('S03F_BK_DonDatHang.g', 'v', 'TenHD', 'Tên hợp đồng', 200),
    ('S03F_BK_DonDatHang.g', 'v', 'MaKH', 'Mã NCC', 100),
    ('S03F_BK_DonDatHang.g', 'v', 'TenKH', 'Người bán', 200),
    ('S03F_BK_DonDatHang.g', 'v', 'TienHang', 'Tiền hàng', 120),
    ('S03F_BK_DonDatHang.g', 'v', 'TienThue', 'Tiền thuế', 120),
    ('S03F_BK_DonDatHang.g', 'v', 'TienCoc', 'Tiền đặt cọc', 120),
    ('S03F_BK_DonDatHang.g', 'v', 'TongTien', 'Tổng tiền', 130),
    ('S03F_BK_DonDatHang.g', 'v', 'GhiChu', 'Diễn giải', 200),
    ('S03F_BK_DonDatHang.g', 'v', 'TenNVLap', 'NV lập phiếu', 150);

INSERT IGNORE INTO sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) VALUES
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'ID1', 'ID1', 0),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'ID2', 'Mã phiếu', 120),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'NgayHT', 'Ngày HT', 100),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'SoHoaDon', 'Số hoá đơn', 100),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'SoSeri', 'Số seri', 100),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'MaKH', 'Mã NCC', 100),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'TenKH', 'Người bán', 200),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'TienHang', 'Tiền hàng', 120),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'TienThue', 'Tiền thuế', 120),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'TongTien', 'Tổng tiền', 130),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'GhiChu', 'Diễn giải', 200),
    ('S03F_BK_PhieuTraHangNCC.g', 'v', 'TenNVLap', 'NV lập phiếu', 150);

INSERT IGNORE INTO sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) VALUES
    ('S03F_Search_DonDatHang.g', 'v', 'ID1', 'ID1', 0),
    ('S03F_Search_DonDatHang.g', 'v', 'ID2', 'Mã hợp đồng', 120),
    ('S03F_Search_DonDatHang.g', 'v', 'NgayLap', 'Ngày lập', 100),
    ('S03F_Search_DonDatHang.g', 'v', 'NgayGiao', 'Ngày giao', 100),
    ('S03F_Search_DonDatHang.g', 'v', 'TenHD', 'Tên hợp đồng', 200),
    ('S03F_Search_DonDatHang.g', 'v', 'MaKH', 'Mã NCC', 100),
    ('S03F_Search_DonDatHang.g', 'v', 'TenKH', 'Người bán', 200),
    ('S03F_Search_DonDatHang.g', 'v', 'TienHang', 'Tiền hàng', 120),
    ('S03F_Search_DonDatHang.g', 'v', 'TienThue', 'Tiền thuế', 120),
    ('S03F_Search_DonDatHang.g', 'v', 'TienCoc', 'Tiền đặt cọc', 120),
    ('S03F_Search_DonDatHang.g', 'v', 'TongTien', 'Tổng tiền', 130),
    ('S03F_Search_DonDatHang.g', 'v', 'GhiChu', 'Diễn giải', 200),
    ('S03F_Search_DonDatHang.g', 'v', 'TenNVLap', 'NV lập phiếu', 150);

INSERT IGNORE INTO sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) VALUES
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'ItemID', 'ItemID', 0),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'ID1', 'ID1', 0),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'MaHang', 'Mã hàng', 100),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'TenHang', 'Tên hàng', 200),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'DVT', 'ĐVT', 100),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'SoLuong', 'Số lượng', 100),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'DonGia', 'Đơn giá', 120),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'ThanhTien', 'Thành tiền', 150),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'STTien', 'STTien', 0),
    ('S03F_Search_DonDatHang.gChiTiet', 'v', 'Huy', 'Huy', 0);
