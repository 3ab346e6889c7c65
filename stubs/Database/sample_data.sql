-- Sample catalog data for the start (not loaded by the tests). Re-running keeps existing rows.
SET NAMES utf8mb4;

INSERT IGNORE INTO S00T_NhaCungCap (Code, Name, DiaChi, DienThoai) VALUES
    ('NCC001', 'Công ty TNHH Thực phẩm Sài Gòn', '12 Nguyễn Huệ, Quận 1, TP. Hồ Chí Minh', '028 3822 1234'),
    ('NCC002', 'Công ty CP Nước giải khát Hà Nội', '45 Láng Hạ, Đống Đa, Hà Nội', '024 3856 7890'),
    ('NCC003', 'Cửa hàng Văn phòng phẩm Minh Anh', '88 Trần Phú, Hải Châu, Đà Nẵng', '0236 3823 456');

INSERT IGNORE INTO S00T_NhanVien (Code, Name) VALUES
    ('NV001', 'Nguyễn Văn An'),
    ('NV002', 'Trần Thị Bình'),
    ('NV003', 'Lê Minh Cường');

INSERT IGNORE INTO S00T_NguoiDung (UserID, MaNV) VALUES
    ('admin', 'NV001');

INSERT IGNORE INTO S00T_ThueSuat (Code, Name) VALUES
    ('VAT0', '0'),
    ('VAT5', '5'),
    ('VAT10', '10');

INSERT IGNORE INTO S00T_KhoHang (Code, Name, MacDinh) VALUES
    ('KHO01', 'Kho chính', 1),
    ('KHO02', 'Kho phụ', 0);

INSERT IGNORE INTO S00T_HangHoa (Code, Name, DVT) VALUES
    ('HH001', 'Gạo ST25', 'kg'),
    ('HH002', 'Nước mắm Phú Quốc', 'chai'),
    ('HH003', 'Cà phê rang xay', 'gói'),
    ('HH004', 'Giấy in A4', 'ram'),
    ('HH005', 'Nước suối 500ml', 'thùng');

INSERT INTO CompanyInfo (CompanyName, CompanyAddress, Tel)
SELECT 'Công ty TNHH Thương mại Ánh Dương', '123 Lê Lợi, Quận 1, TP. Hồ Chí Minh', '028 3999 8888'
FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM CompanyInfo);
