<TestFixture> Public Class PhieuTraHangTests
    Inherits FormTests

    ''' <summary>A saved return PTH00001 to NCC1 of 2 x HH1 at the price of the earlier invoice, picked with F12.</summary>
    Public Shared Function NewReturn() As S03F_PhieuTraHangNCC
        Dim f As New S03F_PhieuTraHangNCC
        f.Show()
        f.cboMaKH.aaValueCode = "NCC1"
        Dim r As Integer = f.g.Rows.Count - 1
        HoaDonTests.Pick(f.g, r, "MaHang", "HH1")
        HoaDonTests.Type(f.g, r, "SoLuong", "2")
        f.g.StartEditing(r, f.g.Cols("DonGia").Index)
        OnDialog(Sub(d) Press(d, Keys.Enter))
        HoaDonTests.Key(f.g, Keys.F12)
        HoaDonTests.Key(f.g, Keys.Enter)
        Press(f, Keys.F4)
        Return f
    End Function

    ''' <summary>F12 on the price fills it from an earlier invoice; the return is stored, edited (a cleared tax rate leaves no tax), voided and printed.</summary>
    <Test> Public Sub ReturnWithPriceFromInvoice()
        Dim invoice As String = HoaDonTests.NewInvoice().txtID1.aaText
        Dim f As S03F_PhieuTraHangNCC = NewReturn()
        Assert.AreEqual("Lưu thành công!", Messages.Last())
        Assert.AreEqual(New Object() {invoice, "HDM00001", 2D, 20000D, 40000D, "K1"},
                        Sql("select MaHDMua, MaHDMua2, SoLuong, DonGia, ThanhTien, MaKho from S03T_PhieuTraHangNCC_ITEM").Rows(0).ItemArray)
        Assert.AreEqual(New Object() {"PTH00001", 40000D, 40000D}, Sql("select ID2, TienHang, TongTien from S03T_PhieuTraHangNCC_INFO").Rows(0).ItemArray)
        Press(f, Keys.F9)
        Assert.AreEqual("S03F_PhieuTraHangNCC", OpenForm(Of POSReport.frmReport)().Text)
        Press(f, Keys.F2)
        f.cboThueSuat.aaValueCode = "T10"
        HoaDonTests.Type(f.g, 1, "SoLuong", "3")
        f.cboThueSuat.aaValueCode = ""
        HoaDonTests.Type(f.g, 1, "SoLuong", "1")
        Press(f, Keys.F4)
        Assert.AreEqual(20000D, Sql("select TongTien from S03T_PhieuTraHangNCC_INFO").Rows(0)(0))
        Press(f, Keys.F5)
        Assert.AreEqual(1, Sql("select Huy from S03T_PhieuTraHangNCC_INFO").Rows(0)(0))
    End Sub
End Class
