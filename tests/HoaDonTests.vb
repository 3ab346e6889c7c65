Imports C1.Win.C1FlexGrid

<TestFixture> Public Class HoaDonTests
    <SetUp> Public Sub SetUp()
        ResetData()
    End Sub

    <TearDown> Public Sub TearDown()
        CloseAll()
    End Sub

    ''' <summary>Types text into a grid cell and commits it by moving on, as the user would.</summary>
    Public Shared Sub Type(ByVal g As sg_Controls.sg_Grid, ByVal row As Integer, ByVal col As String, ByVal text As String)
        g.StartEditing(row, g.Cols(col).Index)
        g.Editor.Text = text
        g.StartEditing(row, g.Cols("ID1").Index)
    End Sub

    ''' <summary>Enter in a code cell opens the pick list; the first matching row is picked.</summary>
    Public Shared Sub Pick(ByVal g As sg_Controls.sg_Grid, ByVal row As Integer, ByVal col As String, ByVal text As String)
        g.StartEditing(row, g.Cols(col).Index)
        g.Editor.Text = text
        OnDialog(Sub(d) Press(d, Keys.Enter))
        g.OnKeyDownEdit(New KeyEditEventArgs(row, g.Cols(col).Index, New KeyEventArgs(Keys.Enter)))
    End Sub

    ''' <summary>A new invoice from NCC1 with one line of 5 x 20,000 of HH1 at 10% tax.</summary>
    Public Shared Function NewInvoice() As S03F_HoaDonMuaHang
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
        f.cboMaKH.aaValueCode = "NCC1"
        f.cboThueSuat.aaValueCode = "T10"
        Dim r As Integer = f.g.Rows.Count - 1
        Pick(f.g, r, "MaHang", "HH1")
        Type(f.g, r, "SoLuong", "5")
        Type(f.g, r, "DonGia", "20000")
        Press(f, Keys.F4)
        Return f
    End Function

    ''' <summary>Job 2: a new invoice is numbered, filled from the catalog, totalled and stored.</summary>
    <Test> Public Sub NewInvoiceIsStored()
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
        Assert.AreEqual("HDM00001", f.txtID2.aaText)
        f.cboMaKH.aaValueCode = "NCC1"
        Assert.AreEqual("12 Lê Lợi", f.txtDiaChi.aaText)
        Assert.AreEqual("0901", f.txtDienThoai.aaText)
        f.cboThueSuat.aaValueCode = "T10"
        Dim r As Integer = f.g.Rows.Count - 1
        Pick(f.g, r, "MaHang", "HH")
        Assert.AreEqual({"HH1", "Gạo", "kg", "K1", "Kho chính"}, {f.g(r, "MaHang"), f.g(r, "TenHang"), f.g(r, "DVT"), f.g(r, "MaKho"), f.g(r, "TenKho")})
        Type(f.g, r, "SoLuong", "5")
        Type(f.g, r, "DonGia", "20000")
        Type(f.g, r, "ChiPhi", "3000")
        Assert.AreEqual(100000, CDec(f.g(r, "ThanhTien")))
        Assert.AreEqual(100000D, CDec(f.txtTienHang.aaText))
        Press(f, Keys.F4)
        Assert.AreEqual({"Lưu thành công!"}, Messages.ToArray())
        Dim info As DataRow = Sql("select * from S03T_HoaDonMua_INFO").Rows(0)
        Assert.AreEqual({"HDM00001", "NCC1", "T10"}, {info("ID2"), info("MaKH"), info("ThueSuat")})
        Assert.AreEqual({100000D, 10000D, 3000D, 113000D}, {info("TienHang"), info("TienThue"), info("ChiPhi"), info("TongTien")})
        Dim item As DataRow = Sql("select * from S03T_HoaDonMua_ITEM").Rows(0)
        Assert.AreEqual({info("ID1"), "K1", "HH1", 5D, 20000D, 100000D}, {item("ID1"), item("MaKho"), item("MaHang"), item("SoLuong"), item("DonGia"), item("ThanhTien")})
        Dim f2 As New S03F_HoaDonMuaHang
        f2.Show()
        Assert.AreEqual("HDM00002", f2.txtID2.aaText)
    End Sub
End Class
