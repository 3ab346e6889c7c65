<TestFixture> Public Class HoaDonTests
    Inherits FormTests

    ''' <summary>A key pressed in the grid's cell editor.</summary>
    Public Shared Sub Key(ByVal g As sg_Controls.sg_Grid, ByVal k As Keys)
        Fire(g.Editor, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>Types text into a grid cell and commits it with Enter, as the user would.</summary>
    Public Shared Sub Type(ByVal g As sg_Controls.sg_Grid, ByVal row As Integer, ByVal col As String, ByVal text As String)
        g.StartEditing(row, g.Cols(col).Index)
        g.Editor.Text = text
        Key(g, Keys.Enter)
    End Sub

    ''' <summary>Enter in a code cell opens the pick list; the first matching row is picked.</summary>
    Public Shared Sub Pick(ByVal g As sg_Controls.sg_Grid, ByVal row As Integer, ByVal col As String, ByVal text As String)
        g.StartEditing(row, g.Cols(col).Index)
        g.Editor.Text = text
        OnDialog(Sub(d) Press(d, Keys.Enter))
        Key(g, Keys.Enter)
    End Sub

    ''' <summary>Types text where the grid's cursor is, as the user does: the first key opens the editor.</summary>
    Public Shared Sub TypeAtCursor(ByVal g As sg_Controls.sg_Grid, ByVal text As String)
        Fire(g.Controls.OfType(Of DataGridView)().First(), "OnKeyPress", New KeyPressEventArgs(text(0)))
        g.Editor.Text = text
    End Sub

    ''' <summary>The user drags a column of the grid to its narrowest.</summary>
    Public Shared Sub DragNarrowest(ByVal g As sg_Controls.sg_Grid, ByVal col As String)
        Dim c As DataGridViewColumn = g.Controls.OfType(Of DataGridView)().First().Columns(col)
        c.Width = c.MinimumWidth
    End Sub

    ''' <summary>Runs a save while every insert into the invoice lines fails; the save reports its failure.</summary>
    Private Shared Sub SaveWithItemInsertFailing(ByVal save As Action)
        Sql("create trigger FailItem before insert on S03T_HoaDonMua_ITEM for each row signal sqlstate '45000' set message_text = 'hong'")
        Try
            save()
            StringAssert.StartsWith("Lưu thất bại!", Messages.Last())
        Finally
            Sql("drop trigger FailItem")
        End Try
    End Sub

    ''' <summary>A new invoice from NCC1 (or MaKH) with one line of 5 x 20,000 of HH1 at 10% tax.</summary>
    Public Shared Function NewInvoice(Optional ByVal MaKH As String = "NCC1") As S03F_HoaDonMuaHang
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
        f.cboMaKH.aaValueCode = MaKH
        f.cboThueSuat.aaValueCode = "T10"
        Dim r As Integer = f.g.Rows.Count - 1
        Pick(f.g, r, "MaHang", "HH1")
        Type(f.g, r, "SoLuong", "5")
        Type(f.g, r, "DonGia", "20000")
        Press(f, Keys.F4)
        Return f
    End Function

    ''' <summary>A new invoice is numbered, filled from the catalog (Enter in the note field leads to Mã kho, an unknown code brings the cursor back there), totalled and stored.</summary>
    <Test> Public Sub NewInvoiceIsStored()
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
        Assert.AreEqual("HDM00001", f.txtID2.aaText)
        f.cboMaKH.aaValueCode = "NCC1"
        Assert.AreEqual("12 Lê Lợi", f.txtDiaChi.aaText)
        Assert.AreEqual("0901", f.txtDienThoai.aaText)
        f.cboThueSuat.aaValueCode = "T10"
        Fire(f.txtGhiChu.Controls.OfType(Of TextBox).First(), "OnKeyDown", New KeyEventArgs(Keys.Enter))
        f.g.Editor.Text = "ZZZ"
        OnDialog(Sub(d) Press(d, Keys.Escape))
        Key(f.g, Keys.Enter)
        TypeAtCursor(f.g, "K2")
        OnDialog(Sub(d) Press(d, Keys.Enter))
        Key(f.g, Keys.Enter)
        Dim r As Integer = 1
        Pick(f.g, r, "MaHang", "HH")
        Assert.AreEqual({"HH1", "Gạo", "kg", "K2", "Kho phụ"}, {f.g(r, "MaHang"), f.g(r, "TenHang"), f.g(r, "DVT"), f.g(r, "MaKho"), f.g(r, "TenKho")})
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
        Assert.AreEqual({info("ID1"), "K2", "HH1", 5D, 20000D, 100000D}, {item("ID1"), item("MaKho"), item("MaHang"), item("SoLuong"), item("DonGia"), item("ThanhTien")})
        Dim f2 As New S03F_HoaDonMuaHang
        f2.Show()
        Assert.AreEqual("HDM00002", f2.txtID2.aaText)
    End Sub
    ''' <summary>A typed amount gives the price back, a new quantity the amount; a tax rate picked by the user recomputes the totals.</summary>
    <Test> Public Sub AmountRules()
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
        Dim r As Integer = f.g.Rows.Count - 1
        Pick(f.g, r, "MaHang", "HH2")
        Type(f.g, r, "SoLuong", "4")
        Type(f.g, r, "ThanhTien", "1000")
        Assert.AreEqual(250D, CDec(f.g(r, "DonGia")))
        Assert.AreEqual(0, CInt(f.g(r, "STTien")))
        Type(f.g, r, "SoLuong", "3")
        Assert.AreEqual(750D, CDec(f.g(r, "ThanhTien")))
        f.cboThueSuat.Focus()
        f.cboThueSuat.aaValueCode = "T5"
        Assert.AreEqual({750D, 37.5D, 787.5D}, {CDec(f.txtTienHang.aaText), CDec(f.txtTienThue.aaText), CDec(f.txtTongTien.aaText)})
    End Sub

    ''' <summary>F4 refuses an invoice without code, supplier, lines or warehouse, or with a bad code, and stores nothing.</summary>
    <Test> Public Sub SaveChecks()
        Sql("update sys_Counter set Prefix = null where Name = 'HoaDonMuaHang'")
        Try
            Dim f As New S03F_HoaDonMuaHang
            f.Show()
            Assert.IsTrue(f.txtID2.Enabled)
            Press(f, Keys.F4)
            StringAssert.Contains("Chưa nhập mã phiếu.", Messages(0))
            StringAssert.Contains("Chưa chọn khách hàng.", Messages(0))
            StringAssert.Contains("Chưa nhập hàng hoá.", Messages(0))
            f.txtID2.aaText = "HĐ01"
            f.cboMaKH.aaValueCode = "NCC1"
            Dim r As Integer = f.g.Rows.Count - 1
            Pick(f.g, r, "MaHang", "HH1")
            f.g(r, "MaKho") = ""
            Press(f, Keys.F4)
            Assert.AreEqual("Mã phiếu không được có chữ tiếng Việt có dấu." & vbCrLf & "Lưới dữ liệu chưa nhập kho hàng.", Messages(1))
            f.txtID2.aaText = "HD#01"
            Press(f, Keys.F4)
            StringAssert.StartsWith("Mã phiếu không được có ký tự đặc biệt.", Messages(2))
            Assert.AreEqual(0, Sql("select * from S03T_HoaDonMua_INFO").Rows.Count)
            f.txtID2.aaText = "HD-01"
            Pick(f.g, r, "MaKho", "K2")
            Press(f, Keys.F4)
            Assert.AreEqual("Lưu thành công!", Messages(3))
            Assert.AreEqual("HD-01", Sql("select ID2 from S03T_HoaDonMua_INFO").Rows(0)(0))
        Finally
            Sql("update sys_Counter set Prefix = 'HDM' where Name = 'HoaDonMuaHang'")
        End Try
    End Sub

    ''' <summary>A save whose item table fails leaves both tables and the counters unchanged.</summary>
    <Test> Public Sub FailedSaveLeavesNothing()
        SaveWithItemInsertFailing(Sub() NewInvoice())
        Assert.AreEqual(0, Sql("select * from S03T_HoaDonMua_INFO").Rows.Count)
        Assert.AreEqual(0, Sql("select MaDVCS + Counter from sys_Counter where Name = 'HoaDonMuaHang'").Rows(0)(0))
    End Sub

    ''' <summary>A stored invoice opens read-only from the invoice list with F2, F2 edits, Delete removes the line whose header was clicked, F4 stores the edit, also after a failed try, F5 voids it.</summary>
    <Test> Public Sub OpenEditVoid()
        NewInvoice()
        CloseAll()
        OnDialog(Sub(d) CType(d, S03F_DKL_HoaDonMuaHang).btnNhan.PerformClick())
        Dim l As New S03F_BK_HoaDonMuaHang
        l.Show()
        l.g.Row = 1
        Press(l, Keys.F2)
        Dim f As S03F_HoaDonMuaHang = OpenForm(Of S03F_HoaDonMuaHang)()
        Assert.AreEqual({"HDM00001", "NCC1", "12 Lê Lợi"}, {f.txtID2.aaText, f.cboMaKH.aaValueCode, f.txtDiaChi.aaText})
        Assert.AreEqual(1, f.g.Rows.Count - f.g.Rows.Fixed)
        Assert.IsFalse(f.btnF4.Enabled)
        Assert.IsFalse(f.cboMaKH.Enabled)
        Press(f, Keys.F2)
        f.txtGhiChu.aaText = "đã sửa"
        Type(f.g, 1, "SoLuong", "6")
        Press(f, Keys.F4)
        Assert.AreEqual(New Object() {"đã sửa", 120000D, 132000D}, Sql("select GhiChu, TienHang, TongTien from S03T_HoaDonMua_INFO").Rows(0).ItemArray)
        Assert.AreEqual(6D, Sql("select SoLuong from S03T_HoaDonMua_ITEM").Rows(0)(0))
        Press(f, Keys.F2)
        Pick(f.g, f.g.Rows.Count - 1, "MaHang", "HH2")
        Dim dgv As DataGridView = f.g.Controls.OfType(Of DataGridView)().First()
        Dim at As Drawing.Rectangle = dgv.GetCellDisplayRectangle(-1, 0, False)
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, at.X + 5, at.Y + 5, 0)
        Fire(dgv, "OnMouseDown", click)
        Fire(dgv, "OnMouseUp", click)
        Fire(dgv, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        SaveWithItemInsertFailing(Sub() Press(f, Keys.F4))
        Press(f, Keys.F4)
        Assert.AreEqual("HH2", Sql("select group_concat(MaHang) from S03T_HoaDonMua_ITEM").Rows(0)(0))
        Press(f, Keys.F5)
        Assert.AreEqual("Xoá thành công!", Messages.Last())
        Assert.IsFalse(f.Visible)
        Assert.AreEqual(New Object() {1, 1}, Sql("select i.Huy, t.Huy from S03T_HoaDonMua_INFO i join S03T_HoaDonMua_ITEM t on t.ID1 = i.ID1").Rows(0).ItemArray)
    End Sub

    ''' <summary>F6 finds a purchase order; its lines and tax rate land in the invoice.</summary>
    <Test> Public Sub InvoiceFromOrder()
        Dim order As S03F_DonDatHangMua = DonDatHangTests.NewOrder()
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
        Dim lines As Integer = -1
        OnDialog(Sub(d) CType(d, S03F_DKL_DonDatHang).btnNhan.PerformClick())
        OnDialog(Sub(d)
                     Dim s As S03F_Search_DonDatHang = d
                     s.g.Row = 1
                     s.btnXemCT.PerformClick()
                     lines = s.gChiTiet.Rows.Count - 1
                     s.btnChon.PerformClick()
                 End Sub)
        Press(f, Keys.F6)
        Assert.AreEqual(1, lines)
        Assert.AreEqual({order.txtID1.aaText, "DDH00001"}, {f.txtDonDatHang.aaText, f.txtDonDatHang2.aaText})
        Assert.AreEqual("T10", f.cboThueSuat.aaValueCode)
        Assert.AreEqual({"HH2", 3D, 40000D, 120000D}, {f.g(1, "MaHang"), f.g(1, "SoLuong"), f.g(1, "DonGia"), f.g(1, "ThanhTien")})
        Assert.AreEqual(132000D, CDec(f.txtTongTien.aaText))
    End Sub

    ''' <summary>F9 on a saved invoice shows the report with company, header, lines and formats.</summary>
    <Test> Public Sub PrintInvoice()
        Press(NewInvoice(), Keys.F9)
        Dim rpt As POSReport.frmReport = OpenForm(Of POSReport.frmReport)()
        Assert.AreEqual("S03F_HoaDonMuaHang", rpt.Text)
        Dim tabs As TabControl = rpt.Controls("tabs")
        Assert.AreEqual({"dtCompany", "dtInfo", "dtItem", "ThamSo"}, tabs.TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray())
        Dim info As DataTable = CType(tabs.TabPages(1).Controls("grid"), DataGridView).DataSource
        Assert.AreEqual({"HDM00001", "Công ty Hoà Bình"}, {info.Rows(0)("ID2"), info.Rows(0)("TenKH")})
    End Sub

    ''' <summary>A layout saved with the F11 button comes back when the screen reopens; a column dragged to its narrowest is hidden, on the voucher (Enter after an item pick then skips ĐVT) and on the list.</summary>
    <Test> Public Sub GridLayoutIsSaved()
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
        ' The user drags ĐVT to its narrowest and clicks the F11 button, which no control covers.
        DragNarrowest(f.g, "DVT")
        f.g.Cols("MaHang").Caption = "Mã HH"
        Dim btnF11 As Button = f.Controls.OfType(Of Button)().First(Function(b) b.Text = "F11")
        Assert.AreSame(btnF11, f.GetChildAtPoint(btnF11.Location + New Drawing.Size(5, 5)))
        btnF11.PerformClick()
        CloseAll()
        Try
            f = New S03F_HoaDonMuaHang
            f.Show()
            Assert.IsFalse(f.g.Cols("DVT").Visible)
            Assert.AreEqual("Mã HH", f.g.Cols("MaHang").Caption)
            Dim r As Integer = f.g.Rows.Count - 1
            Pick(f.g, r, "MaHang", "HH1")
            TypeAtCursor(f.g, "7")
            Key(f.g, Keys.Enter)
            Assert.AreEqual(7D, f.g(r, "SoLuong"))
            OnDialog(Sub(d) CType(d, S03F_DKL_HoaDonMuaHang).btnNhan.PerformClick())
            Dim l As New S03F_BK_HoaDonMuaHang
            l.Show()
            DragNarrowest(l.g, "SoSeri")
            Press(l, Keys.F11)
            l.Close()
            OnDialog(Sub(d) CType(d, S03F_DKL_HoaDonMuaHang).btnNhan.PerformClick())
            l = New S03F_BK_HoaDonMuaHang
            l.Show()
            Assert.IsFalse(l.g.Cols("SoSeri").Visible)
        Finally
            Sql("update sys_FormatGrid set Width = 100 where FormKey = 'S03F_BK_HoaDonMuaHang.g' and ColName = 'SoSeri'")
            Sql("update sys_FormatGrid set Width = 100 where FormKey = 'S03F_HoaDonMuaHang.g' and ColName = 'DVT'")
            Sql("update sys_FormatGrid set Caption = 'Mã hàng' where FormKey = 'S03F_HoaDonMuaHang.g' and ColName = 'MaHang'")
        End Try
    End Sub

    ''' <summary>The refresh link reloads the lookups and keeps the dates; closing an unsaved invoice asks first.</summary>
    <Test> Public Sub RefreshAndClose()
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
        f.dtpNgayHT.aaValue = #1/2/2020#
        Sql("insert into S00T_NhaCungCap values ('NCC3', 'Mới', '', '')")
        Fire(f.lnkRefesh, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Assert.AreEqual(#1/2/2020#, f.dtpNgayHT.aaValue)
        f.cboMaKH.aaValueCode = "NCC3"
        Assert.AreEqual("Mới", f.cboMaKH.aaValueName)
        Answer = DialogResult.No
        f.Close()
        Assert.IsTrue(f.Visible)
        Assert.AreEqual(MsgCloseV, Messages.Last())
        Answer = DialogResult.Yes
        f.Close()
        Assert.IsFalse(f.Visible)
    End Sub
End Class
