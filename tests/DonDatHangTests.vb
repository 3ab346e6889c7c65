''' <summary>
''' Drives the purchase-order form through its header fields, grid and function keys, then checks
''' the rows it stores with Sql. NewOrder builds one saved order that the invoice and list fixtures
''' reuse. Because FormTests resets data and counters before each test, that order is numbered
''' DDH00001.
''' </summary>
<TestFixture> Public Class DonDatHangTests
    Inherits FormTests

    ''' <summary>A saved order DDH00001 from NCC2: 3 x 40,000 of HH2 at 10% tax, deposit 12,000.</summary>
    Public Shared Function NewOrder() As S03F_DonDatHangMua
        Dim f As New S03F_DonDatHangMua
        f.Show()
        f.txtTenHD.aaText = "Hợp đồng gạo"
        f.cboMaKH.aaValueCode = "NCC2"
        f.cboThueSuat.aaValueCode = "T10"
        f.txtTienCoc.aaText = "12000"
        ' New lines are entered on the grid's last row.
        Dim r As Integer = f.g.Rows.Count - 1
        HoaDonTests.Pick(f.g, r, "MaHang", "HH2")
        HoaDonTests.Type(f.g, r, "SoLuong", "3")
        HoaDonTests.Type(f.g, r, "DonGia", "40000")
        Press(f, Keys.F4)
        Return f
    End Function

    ''' <summary>An order is stored with TongTien = TienHang + TienThue - TienCoc, edited with F2 and voided with F5.</summary>
    <Test> Public Sub OrderIsStoredEditedVoided()
        Dim f As S03F_DonDatHangMua = NewOrder()
        Assert.AreEqual("Lưu thành công!", Messages.Last())
        ' 3 x 40,000 gives TienHang 120,000, and 10% tax gives 12,000, so TongTien is 120,000 +
        ' 12,000 - 12,000 deposit = 120,000.
        Assert.AreEqual(New Object() {"DDH00001", "NCC2", "Hợp đồng gạo", 120000D, 12000D, 12000D, 120000D},
                        Sql("select ID2, MaKH, TenHD, TienHang, TienThue, TienCoc, TongTien from S03T_DonDatHangMua_INFO").Rows(0).ItemArray)
        Assert.AreEqual(New Object() {"HH2", "Đường", 3D, 40000D, 120000D}, Sql("select MaHang, TenHang, SoLuong, DonGia, ThanhTien from S03T_DonDatHangMua_ITEM").Rows(0).ItemArray)
        Press(f, Keys.F2)
        f.txtTienCoc.aaText = "2000"
        Press(f, Keys.F4)
        ' With the deposit cut to 2,000, the edit stores 120,000 + 12,000 - 2,000 = 130,000.
        Assert.AreEqual(130000D, Sql("select TongTien from S03T_DonDatHangMua_INFO").Rows(0)(0))
        Press(f, Keys.F5)
        ' Voiding sets Huy to 1 on both the header and the line rather than deleting them.
        Assert.AreEqual(New Object() {1, 1}, Sql("select i.Huy, t.Huy from S03T_DonDatHangMua_INFO i join S03T_DonDatHangMua_ITEM t on t.ID1 = i.ID1").Rows(0).ItemArray)
    End Sub

    ''' <summary>An amount typed apart from quantity x price stays when the quantity changes.</summary>
    <Test> Public Sub TypedAmountStays()
        Dim f As New S03F_DonDatHangMua
        f.Show()
        Dim r As Integer = f.g.Rows.Count - 1
        HoaDonTests.Pick(f.g, r, "MaHang", "HH1")
        HoaDonTests.Type(f.g, r, "SoLuong", "2")
        HoaDonTests.Type(f.g, r, "DonGia", "100")
        Assert.AreEqual(200D, CDec(f.g(r, "ThanhTien")))
        HoaDonTests.Type(f.g, r, "ThanhTien", "150")
        HoaDonTests.Type(f.g, r, "SoLuong", "5")
        ' Quantity 5 would give 500, but the typed 150 stays and STTien reads 1.
        Assert.AreEqual({150D, 1}, {CDec(f.g(r, "ThanhTien")), CInt(f.g(r, "STTien"))})
        ' No tax rate or deposit is set here, so the total equals the line amount.
        Assert.AreEqual(150D, CDec(f.txtTongTien.aaText))
    End Sub
End Class
