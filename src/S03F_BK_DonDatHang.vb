' Lists purchase orders that match criteria from a filter dialog, shows them in grid g with a
' totals row at the bottom, and can export them to an Excel template. Each constructor shows the
' filter dialog modally, so its aaEventFinding event runs before the form loads. If the event
' passes a bFind of 1, it sets fClose and Load then closes the form. If it passes 0, it stores the
' criteria, fetches rows with GetList and binds them through DoDLVaoLuoi. The stored criteria are
' reused by GetList(1) for the export, and F2, F3 and double click open the order form for the
' selected row or for a new record.
Imports sys_Utility.sys_Utility
Imports sg_Sercurity
Imports sg_Controls
Imports System.Windows.Forms
Imports S00_DanhMuc
Imports sys_ConData.sys_ConData
Imports sys_ConData
Imports sys_InheritsForm
Imports System.Data.SqlClient
Imports sys_ExportExcel
Public Class S03F_BK_DonDatHang
    Inherits Template_4
    ''' <summary>
    ''' Declared WithEvents so that assigning a new dialog, as btnF6 does, moves the aaEventFinding
    ''' handler onto that dialog.
    ''' </summary>
    Private WithEvents aaEventFinding As S03F_DKL_DonDatHang
    Dim sec As sg_Sercurity.sg_Sercurity
    Dim o As sys_ConData.sys_ConData
    Public lg As String = "v"
    Dim strUser As String = ""
    ''' <summary>
    ''' The last criteria received from the filter dialog; the Excel export queries and prints with
    ''' them again.
    ''' </summary>
    Dim dTuNgay, dDenNgay As Date
    Dim strMaNV, strMaHD, strMaKH, strTenHD As String
    ''' <summary>
    ''' dtFind feeds the grid and gains a totals row, dtExcel holds a separate result for the
    ''' export, and dtCompany supplies the report header.
    ''' </summary>
    Dim dtFind, dtExcel, dtCompany As DataTable
    ''' <summary>
    ''' Set by the filter event, which runs inside the constructor's ShowDialog, and read by Load to
    ''' close the form before it appears.
    ''' </summary>
    Dim fClose As Boolean = False
    Private Sub S03F_BK_DonDatHang_aaSaveFormatGrids(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.aaSaveFormatGrids
        SaveFormatGrid(g, "S03F_BK_DonDatHang.g")
    End Sub
    Private Sub S03F_BK_DonDatHang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Replaces the security object passed to the constructor with one built from strUser.
            sec = New sg_Sercurity.sg_Sercurity(strUser, "v")
            sec.aaSet_Control(Me, lg)
            sec.aaSetPermission(Me)
            If fClose = True Then Me.Close()

            Dim _Data As S00_DanhMuc.S00C_DanhMuc = New S00_DanhMuc.S00C_DanhMuc(o, lg)
            ' These two formats are passed to sys_ExportExcel when btnF8 exports.
            FormatDate = _Data.GetThamSoHeThong("FormatDate")
            FormatNumExcel = _Data.GetThamSoHeThong("FormatNumExcel")
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        sec = New sg_Sercurity.sg_Sercurity
        lg = "v"
        o = New sys_ConData.sys_ConData
        aaEventFinding = New S03F_DKL_DonDatHang(o, sec, lg)
        ' Blocks until the dialog closes; the dialog's search event fills the grid here, before
        ' Load runs.
        aaEventFinding.ShowDialog()
    End Sub
    Sub New(ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, _
    ByVal strLang As String, ByVal User As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        sec = objSec
        lg = strLang
        o = objData
        strUser = User
        aaEventFinding = New S03F_DKL_DonDatHang(o, sec, lg)
        aaEventFinding.ShowDialog()
    End Sub
    Private Sub MyFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Each shortcut fires only while its button is both enabled and visible, so a hidden or
        ' disabled button cannot be reached from the keyboard.
        If e.KeyCode = Keys.F2 AndAlso (btnF2.Enabled = True And btnF2.Visible = True) Then
            btnF2_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F3 AndAlso (btnF3.Enabled = True And btnF3.Visible = True) Then
            btnF3_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F6 AndAlso (btnF6.Enabled = True And btnF6.Visible = True) Then
            btnF6_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F8 AndAlso (btnF8.Enabled = True And btnF8.Visible = True) Then
            btnF8_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F9 AndAlso (btnF9.Enabled = True And btnF9.Visible = True) Then
            btnF9_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub btnF8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF8.Click
        Try
            ' Queries with @Type 1 into dtExcel instead of reusing dtFind, so the export neither
            ' carries the totals row nor applies the grid's text filter. If the query fails,
            ' GetList rethrows and the outer Catch reports the error.
            GetList(1)
            dtCompany = GetCompanyInfo()
            ' Returns before the wait cursor is set or Excel is started, so an empty result opens
            ' nothing.
            If dtExcel.Rows.Count = 0 Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            strFile = System.Windows.Forms.Application.StartupPath & "\BaoCao\Excels\Data\S03F_BK_DonDatHang.xls"
            strTemplate = System.Windows.Forms.Application.StartupPath & "\BaoCao\Excels\S03F_BK_DonDatHang.xls"
            Dim iRow As Integer = 0
            oExport = New sys_ExportExcel.sys_ExportExcel(FormatNumExcel, FormatDate)
            oExcel = New Excel.Application
            oExport.CreateTemplate(strFile, strTemplate, oExcel, wBook, wSheets)
            ' Data starts at sheet row 7. With more than two rows, Rows.Count - 2 rows are
            ' inserted from row 8. For example, 5 rows insert 3, and the data then fills rows 7
            ' through 11.
            iRow = 7
            If dtExcel.Rows.Count > 2 Then
                oExport.InsertRow(oExcel, wBook, wSheets, iRow + 1, dtExcel.Rows.Count - 2)
            End If
            For i As Integer = 0 To dtExcel.Rows.Count - 1
                ' Column 0 gets a running number starting at 1; the row's own fields are written
                ' from column 1 onward.
                oExport.XuatDuLieu(oExcel, wBook, wSheets, i + 1, iRow, 0, -1, -1, False, False, 10, sys_ExportExcel.sys_ExportExcel.isTextAlign.Center)
                oExport.XuatDuLieu(oExcel, wBook, wSheets, dtExcel.Rows(i), iRow, 1, -1, -1, False, False, 10, sys_ExportExcel.sys_ExportExcel.isTextAlign.Center)
                iRow = iRow + 1
            Next
            ' Prints the date range on row 4, and the company name, address and phone on rows 0 to
            ' 2.
            oExport.XuatDuLieu(oExcel, wBook, wSheets, "Từ ngày: " & Format(dTuNgay, "dd/MM/yyyy") & " đến ngày: " & Format(dDenNgay, "dd/MM/yyyy"), 4, 0, , , , , 10, sys_ExportExcel.sys_ExportExcel.isTextAlign.Left)
            If dtCompany.Rows.Count > 0 Then
                oExport.XuatDuLieu(oExcel, wBook, wSheets, dtCompany.Rows(0)("CompanyName"), 0, 0, 0, 1)
                oExport.XuatDuLieu(oExcel, wBook, wSheets, dtCompany.Rows(0)("CompanyAddress"), 1, 0, 1, 1, , , , , sys_ExportExcel.sys_ExportExcel.isTextAlign.Center)
                oExport.XuatDuLieu(oExcel, wBook, wSheets, dtCompany.Rows(0)("Tel"), 2, 0, 2, 1, , , , , sys_ExportExcel.sys_ExportExcel.isTextAlign.Center)
            End If
            oExport.CreateTemplate_Destroy(oExcel, wBook, wSheets)
            Try
                ' Errors while clearing the Data folder are ignored, so the export still counts as
                ' done.
                oExport.DeleteAllFileExcel(System.Windows.Forms.Application.StartupPath & "\BaoCao\Excels\Data\")
            Catch ex As Exception

            End Try
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            oExport.CreateTemplate_Destroy(oExcel, wBook, wSheets)
            MessageBox.Show("Lỗi: " & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        Try
            ' Row 0 is the header row, and a negative row means no row is selected.
            If g.Row <= 0 Then Exit Sub
            ' Appending "" turns a null ID1 into an empty string, so the totals row, which has no
            ' ID1, opens nothing.
            If g(g.Row, "ID1") & "" = "" Then Exit Sub
            Dim frm As New S03F_DonDatHangMua(g(g.Row, "ID1"), o, sec, lg, strUser)
            CheckFormIsLoad(frm)
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        Try
            Dim frm As New S03F_DonDatHangMua(o, sec, lg, strUser)
            CheckFormIsLoad(frm)
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click
    End Sub
    Private Sub aaEventFinding_aaEventFinding(ByVal TuNgay As Date, ByVal DenNgay As Date, ByVal KhachHang As String, _
       ByVal NVLapPhieu As String, ByVal MaHD As String, ByVal TenHD As String, ByVal bFind As Integer) Handles aaEventFinding.aaEventFinding
        ' A bFind of 1 only sets fClose. This closes the form only when it happens during the
        ' constructor's ShowDialog, before Load reads the flag.
        If bFind = 1 Then
            fClose = True
        End If
        If bFind = 0 Then
            Try
                fClose = False
                dTuNgay = TuNgay
                dDenNgay = DenNgay
                strMaNV = NVLapPhieu
                strMaKH = KhachHang
                strMaHD = MaHD
                strTenHD = TenHD
                ' If GetList fails, it has already shown its message and rethrows, so the form is
                ' closed.
                GetList()
                DoDLVaoLuoi()
            Catch ex As Exception
                Me.Close()
            End Try
        End If
    End Sub
    Private Sub DoDLVaoLuoi()
        Try
            ' The totals row gets only a language-dependent label in ID2 and the sums of the four
            ' money columns. ID1 stays null, which the text filter relies on to keep this row. For
            ' example, orders of 100 and 250 in TienHang give 350 in the totals row.
            If dtFind.Rows.Count > 0 Then 'Thêm Dòng Tổng kết cuối lưới
                Dim NewRow As DataRow = dtFind.NewRow
                If lg.ToLower = "v".ToLower Then
                    NewRow("ID2") = "TỔNG CỘNG:"
                Else
                    NewRow("ID2") = "TOTAL:"
                End If
                NewRow("TienHang") = Sum_Col(dtFind, "TienHang")
                NewRow("TienThue") = Sum_Col(dtFind, "TienThue")
                NewRow("TienCoc") = Sum_Col(dtFind, "TienCoc")
                NewRow("TongTien") = Sum_Col(dtFind, "TongTien")
                dtFind.Rows.Add(NewRow)
            End If
            g.Redraw = False
            ' Redraw stays off while binding and formatting, so the grid paints once after
            ' FormatGrid.
            g.DataSource = dtFind
            FormatGrid()
            g.Redraw = True
            If dtFind.Rows.Count > 0 Then
                ' Puts row 1, column 1, the first data cell, into edit mode when any row exists.
                g.StartEditing(1, 1)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF6.Click
        ' Mode 2 opens the filter dialog again through CheckFormIsLoad. Because the field is
        ' WithEvents, a new search from it reloads the grid through the same handler.
        aaEventFinding = New S03F_DKL_DonDatHang(2, o, sec, lg)
        CheckFormIsLoad(aaEventFinding)
    End Sub
    Private Sub GetList(Optional ByVal Type As Integer = 0)
        Try
            ' The same procedure serves both uses; @Type picks the result shape, and the Type
            ' argument also picks which table receives the rows. Dates are sent as text built by
            ' DateForSQL.
            o.Add_NewCommand("S03S_GetList_DonDatHangMua", cmdType.StoredProcedure)
            o.Add_MyParametersCommand("@TuNgay", SqlDbType.NVarChar, DateForSQL(dTuNgay))
            o.Add_MyParametersCommand("@DenNgay", SqlDbType.NVarChar, DateForSQL(dDenNgay))
            o.Add_MyParametersCommand("@MaNV", SqlDbType.NVarChar, strMaNV)
            o.Add_MyParametersCommand("@MaKH", SqlDbType.NVarChar, strMaKH)
            o.Add_MyParametersCommand("@MaHD", SqlDbType.NVarChar, strMaHD)
            o.Add_MyParametersCommand("@TenHD", SqlDbType.NVarChar, strTenHD)
            o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
            o.Add_MyParametersCommand("@Type", SqlDbType.NVarChar, Type)
            If Type = 0 Then
                dtFind = o.ExecCommand_ReturnTable(o.Get_NewCommand)
            ElseIf Type = 1 Then
                dtExcel = o.ExecCommand_ReturnTable(o.Get_NewCommand)
            End If
        Catch ex As Exception
            MsgBox("Không lấy được dữ liệu." & vbCrLf & ex.Message, MsgBoxStyle.OkCancel, "Thong Bao")
            ' Rethrown so that callers can react: the filter event closes the form and the export
            ' shows an error.
            Throw ex
        End Try
    End Sub
    Private Sub FormatGrid()
        Try
            SetFormatGrid(g, "S03F_BK_DonDatHang.g", lg)
            For i As Integer = 1 To g.Cols.Count - 1
                ' Columns whose saved width is between 0 and 2 are hidden; negative widths are
                ' left as they are.
                If g.Cols(i).Width >= 0 And g.Cols(i).Width < 3 Then g.Cols(i).Visible = False
            Next
            ' The last grid row is styled as the totals row. DoDLVaoLuoi adds it last, and the
            ' text filter keeps it, so it stays at the bottom.
            If dtFind.Rows.Count > 0 Then
                Dim cs As C1.Win.C1FlexGrid.CellStyle = g.Styles.Add("st")
                cs.BackColor = Color.Moccasin
                cs.ForeColor = Color.Red
                cs.Font = New Font("Arial", 10, FontStyle.Bold)
                For i As Integer = g.Cols.Fixed To g.Cols.Count - 1
                    g.SetCellStyle(g.Rows.Count - 1, i, cs)
                Next
            End If
        Catch ex As Exception
            MsgBox("Không lấy được định dạng lưới." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thông Báo")
        End Try
    End Sub
    Private Sub g_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles g.DoubleClick
        Try
            If g.Row <= 0 Then Exit Sub
            If g(g.Row, "ID1") & "" = "" Then Exit Sub
            Dim frm As New S03F_DonDatHangMua(g(g.Row, "ID1"), o, sec, lg, strUser)
            CheckFormIsLoad(frm)
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
    ''' <summary>
    ''' Runs when either search box loses focus after validation. It filters dtFind's DefaultView,
    ''' which the grid shows, and then calls FormatGrid again so the totals row keeps its style.
    ''' </summary>
    Private Sub txtMaPhieu_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID2.Validated, txtTenHD.Validated
        Try
            g.Redraw = False
            ' LikeText keeps typed text such as a'b or [ from breaking the filter; empty boxes
            ' become '%%' and keep every row with a value in ID2 and TenHD. The totals row, the one
            ' without ID1, always stays.
            dtFind.DefaultView.RowFilter = "(ID2 like '%" & LikeText(txtID2.aaText) & "%' and TenHD like '%" & LikeText(txtTenHD.aaText) & "%') or ID1 is null"
            ' Reapplies the saved layout and the totals style, since the visible row count has
            ' changed.
            FormatGrid()
            g.Redraw = True
        Catch ex As Exception
        End Try
    End Sub
End Class
