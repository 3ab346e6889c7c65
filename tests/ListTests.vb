''' <summary>
''' Exercises the invoice, order and return list screens, each preceded by a criteria dialog that
''' Criteria answers. Column reads a grid column so a whole list, totals row included, is compared
''' at once. The tests cover filtering by criteria and by the quick-filter boxes, opening vouchers
''' with F2 and F3, cancelling the criteria, and the F8 Excel export.
''' </summary>
<TestFixture> Public Class ListTests
    Inherits FormTests

    ''' <summary>
    ''' Queues a handler for the next dialog that fills its fields and then accepts it. Selecting
    ''' btnNhan first moves focus off the last filled control before the click.
    ''' </summary>
    Private Shared Sub Criteria(Of T As Form)(ByVal fill As Action(Of T))
        OnDialog(Sub(d)
                     fill(d)
                     d.Controls.Find("btnNhan", True)(0).Select()
                     CType(d.Controls.Find("btnNhan", True)(0), Button).PerformClick()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Reads every non-fixed row, so the totals row is always the last element.
    ''' </summary>
    Private Shared Function Column(ByVal g As sg_Controls.sg_Grid, ByVal col As String) As Object()
        Return Enumerable.Range(g.Rows.Fixed, g.Rows.Count - g.Rows.Fixed).Select(Function(r) g(r, col)).ToArray()
    End Function

    ''' <summary>The invoice list shows the matching invoices up to the whole last day and a totals row; the quick filter, also on [ and *, keeps the totals row; F3, F6; Cancel closes it.</summary>
    <Test> Public Sub InvoiceList()
        ' Makes three invoices (NCC1, NCC2, NCC1), each worth 5 x 20,000 + 10% = 110,000. The
        ' third is then voided directly in the table.
        HoaDonTests.NewInvoice()
        HoaDonTests.NewInvoice("NCC2")
        HoaDonTests.NewInvoice()
        Sql("update S03T_HoaDonMua_INFO set Huy = 1 where ID2 = 'HDM00003'")
        CloseAll()
        ' NCC1 up to today leaves only HDM00001, because HDM00003 is voided.
        Criteria(Of S03F_DKL_HoaDonMuaHang)(Sub(d)
                                                d.cboMaKH.aaValueCode = "NCC1"
                                                d.dtpDenNgay.aaValue = Today
                                            End Sub)
        Dim l As New S03F_BK_HoaDonMuaHang
        l.Show()
        Assert.AreEqual({"HDM00001", "TỔNG CỘNG:"}, Column(l.g, "ID2"))
        Assert.AreEqual({110000D, 110000D}, Column(l.g, "TongTien"))
        ' No handler is queued here, so the dialog F6 opens is found with OpenForm. Accepting it
        ' lists both live invoices.
        Press(l, Keys.F6)
        Dim k As S03F_DKL_HoaDonMuaHang = OpenForm(Of S03F_DKL_HoaDonMuaHang)()
        k.btnNhan.PerformClick()
        Assert.AreEqual({"HDM00001", "HDM00002", "TỔNG CỘNG:"}, Column(l.g, "ID2"))
        ' Row 3 is the totals row: 110,000 + 110,000.
        Assert.AreEqual(220000D, l.g(3, "TongTien"))
        ' The name filter applies on Validated; "Sao" matches only NCC2's name.
        l.txtTenKH.aaText = "Sao"
        Fire(l.txtTenKH, "OnValidated", EventArgs.Empty)
        Assert.AreEqual({"HDM00002", "TỔNG CỘNG:"}, Column(l.g, "ID2"))
        ' A code of [ and * matches no invoice; the filter must not fail on them, and the totals
        ' row stays.
        l.txtID2.aaText = "[*"
        Fire(l.txtID2, "OnValidated", EventArgs.Empty)
        Assert.AreEqual({"TỔNG CỘNG:"}, Column(l.g, "ID2"))
        Press(l, Keys.F3)
        ' Three codes were already taken, the voided one included, so a new invoice gets HDM00004.
        Assert.AreEqual("HDM00004", OpenForm(Of S03F_HoaDonMuaHang)().txtID2.aaText)
        ' Cancelling the criteria dialog leaves the list disposed instead of shown.
        OnDialog(Sub(d) CType(d, S03F_DKL_HoaDonMuaHang).btnBoQua.PerformClick())
        Dim cancelled As New S03F_BK_HoaDonMuaHang
        cancelled.Show()
        Assert.IsTrue(cancelled.IsDisposed)
    End Sub

    ''' <summary>The order list shows the orders with a totals row; the quick filter keeps the totals row; F2 opens one read-only; closing the criteria closes the list.</summary>
    <Test> Public Sub OrderList()
        DonDatHangTests.NewOrder()
        CloseAll()
        ' "gạo" matches the order's contract name "Hợp đồng gạo".
        Criteria(Of S03F_DKL_DonDatHang)(Sub(d) d.txtTenHD.aaText = "gạo")
        Dim l As New S03F_BK_DonDatHang
        l.Show()
        Assert.AreEqual({"DDH00001", "TỔNG CỘNG:"}, Column(l.g, "ID2"))
        Assert.AreEqual({12000D, 12000D}, Column(l.g, "TienCoc"))
        l.txtID2.aaText = "DDH9"
        Fire(l.txtID2, "OnValidated", EventArgs.Empty)
        Assert.AreEqual({"TỔNG CỘNG:"}, Column(l.g, "ID2"))
        ' Clearing the filter brings the order back to row 1 for F2.
        l.txtID2.aaText = ""
        Fire(l.txtID2, "OnValidated", EventArgs.Empty)
        l.g.Row = 1
        Press(l, Keys.F2)
        Dim f As S03F_DonDatHangMua = OpenForm(Of S03F_DonDatHangMua)()
        Assert.AreEqual("DDH00001", f.txtID2.aaText)
        Assert.IsFalse(f.btnF4.Enabled)
        ' Closing the criteria dialog without accepting also disposes the list.
        OnDialog(Sub(d) d.Close())
        Dim closed As New S03F_BK_DonDatHang
        closed.Show()
        Assert.IsTrue(closed.IsDisposed)
    End Sub

    ''' <summary>The return list shows the returns with their totals; F2 opens one, and nothing on the totals row.</summary>
    <Test> Public Sub ReturnList()
        HoaDonTests.NewInvoice()
        PhieuTraHangTests.NewReturn()
        CloseAll()
        Messages.Clear()
        ' The return list takes the invoice criteria dialog, filtered here by item HH1.
        Criteria(Of S03F_DKL_HoaDonMuaHang)(Sub(d) d.txtMaHang.aaText = "HH1")
        Dim l As New S03F_BK_PhieuTraHangNCC
        l.Show()
        Assert.AreEqual({"PTH00001", "TỔNG CỘNG:"}, Column(l.g, "ID2"))
        ' 2 x 20,000 at no tax gives 40,000.
        Assert.AreEqual({40000D, 40000D}, Column(l.g, "TongTien"))
        ' Row 2 is the totals row; F2 there opens no form and shows no message.
        l.g.Row = 2
        Press(l, Keys.F2)
        Assert.IsNull(OpenForm(Of S03F_PhieuTraHangNCC)())
        Assert.IsEmpty(Messages)
        l.g.Row = 1
        Press(l, Keys.F2)
        Assert.AreEqual("PTH00001", OpenForm(Of S03F_PhieuTraHangNCC)().txtID2.aaText)
    End Sub

    ''' <summary>F8 in the invoice list and the order list shows the template's workbook with numbered rows, the range and the company.</summary>
    <Test> Public Sub ExcelExport()
        HoaDonTests.NewInvoice()
        HoaDonTests.NewInvoice("NCC2")
        HoaDonTests.NewInvoice()
        DonDatHangTests.NewOrder()
        Criteria(Of S03F_DKL_HoaDonMuaHang)(Sub(d) d.dtpTuNgay.aaValue = #1/1/2020#)
        Dim l As New S03F_BK_HoaDonMuaHang
        l.Show()
        Press(l, Keys.F8)
        ' The export window is found by the name Excel, and its workbook sits in Tag. Last picks
        ' the newest export.
        Dim sheet = CType(Application.OpenForms.Cast(Of Form).Last(Function(f) f.Name = "Excel").Tag, Excel.Workbook).Book.Worksheet(1)
        Assert.AreEqual({"Công ty Thử", "1 Đường Thử"}, {sheet.Cell(1, 1).GetString(), sheet.Cell(2, 1).GetString()})
        StringAssert.StartsWith("Từ ngày: 01/01/2020 đến ngày: ", sheet.Cell(5, 1).GetString())
        ' Data starts on sheet row 8, with a running number in column 1 and the code in column 2.
        ' HDM00003 is not voided in this test.
        Assert.AreEqual({"1", "HDM00001", "2", "HDM00002", "3", "HDM00003"},
                        {sheet.Cell(8, 1).GetString(), sheet.Cell(8, 2).GetString(), sheet.Cell(9, 1).GetString(), sheet.Cell(9, 2).GetString(), sheet.Cell(10, 1).GetString(), sheet.Cell(10, 2).GetString()})
        ' Column 6 of HDM00002's row holds NCC2's name.
        Assert.AreEqual("Nhà cung cấp Sao Mai", sheet.Cell(9, 6).GetString())
        Criteria(Of S03F_DKL_DonDatHang)(Sub(d) d.dtpTuNgay.aaValue = #1/1/2020#)
        Dim o As New S03F_BK_DonDatHang
        o.Show()
        Press(o, Keys.F8)
        sheet = CType(Application.OpenForms.Cast(Of Form).Last(Function(f) f.Name = "Excel").Tag, Excel.Workbook).Book.Worksheet(1)
        Assert.AreEqual({"Ngày lập", "1", "DDH00001", "Hợp đồng gạo"}, {sheet.Cell(7, 3).GetString(), sheet.Cell(8, 1).GetString(), sheet.Cell(8, 2).GetString(), sheet.Cell(8, 4).GetString()})
    End Sub
End Class
