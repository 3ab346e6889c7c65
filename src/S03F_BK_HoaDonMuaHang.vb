' Lists purchase invoices in grid g for a set of search criteria, totals them, and exports the
' same data to an Excel template. Each constructor opens the filter dialog modally. The dialog's
' aaEventFinding event either sets fClose, or stores the criteria, runs GetList and binds the grid
' through DoDLVaoLuoi, all before Load runs. Load then closes the form if fClose is set. The
' stored criteria stay in fields, so a later Excel export or a new search from the F6 dialog
' reuses or replaces them. F2, F3 and double-click open single invoices in S03F_HoaDonMuaHang.
Imports sys_ConData.sys_ConData
Imports sg_Controls
Imports sg_Sercurity.sg_Sercurity
Imports sys_Utility.sys_Utility
Imports S00_DanhMuc
Imports sys_ExportExcel.sys_ExportExcel

Public Class S03F_BK_HoaDonMuaHang

    ''' <summary>
    ''' Declared WithEvents so that assigning any dialog here, in a constructor or in btnF6_Click,
    ''' routes its aaEventFinding event to aaEventFinding_aaEventFinding.
    ''' </summary>
    Private WithEvents aaEventFinding As S03F_DKL_HoaDonMuaHang
    ''' <summary>
    ''' Saves the grid layout under the same key that FormatGrid passes to SetFormatGrid, so a saved
    ''' layout is reapplied on the next load.
    ''' </summary>
    Private Sub S03F_BK_HoaDonMuaHang_aaSaveFormatGrids(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.aaSaveFormatGrids
        SaveFormatGrid(Me.g, "S03F_BK_HoaDonMuaHang.g")
    End Sub

    ''' <summary>
    ''' Runs after the constructor's modal dialog has returned, so fClose already holds the dialog's
    ''' outcome. Any failure here closes the form.
    ''' </summary>
    Private Sub S03F_BK_HoaDonMuaHang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Sec = New sg_Sercurity.sg_Sercurity(strUser, "v")
            Sec.aaSet_Control(Me, lg)
            Sec.aaSetPermission(Me)
            ' fClose is set when the dialog raised its event with bFind 1, so the form closes
            ' without being used.
            If fClose = True Then Me.Close()
            Dim objL As New S00C_DanhMuc(o, lg)
            ' These two settings are later passed to sys_ExportExcel in btnF8_Click to format
            ' dates and numbers in the sheet.
            FormatDate = objL.GetThamSoHeThong("FormatDate")
            FormatNumExcel = objL.GetThamSoHeThong("FormatNumExcel")
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

#Region " ============ Overrides    ==============="
    ''' <summary>
    ''' Builds its own connection and security objects with language "v" and leaves strUser empty.
    ''' ShowDialog blocks here, and the grid may already be filled by the time it returns.
    ''' </summary>
    Sub New()
        InitializeComponent()

        Sec = New sg_Sercurity.sg_Sercurity()
        lg = "v"
        o = New sys_ConData.sys_ConData()
        aaEventFinding = New S03F_DKL_HoaDonMuaHang(o, Sec, lg)
        aaEventFinding.ShowDialog()
    End Sub
    ''' <summary>
    ''' Uses the caller's connection, security object, language and user, and then runs the same
    ''' modal filter step as the parameterless constructor.
    ''' </summary>
    Sub New(ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String, ByVal User As String)
        InitializeComponent()

        Sec = objSec
        lg = strLang
        o = objData
        strUser = User
        aaEventFinding = New S03F_DKL_HoaDonMuaHang(o, Sec, lg)
        aaEventFinding.ShowDialog()
    End Sub
    ''' <summary>
    ''' Each shortcut calls its button's handler only while that button is enabled and visible, so
    ''' disabling or hiding a button also blocks its key.
    ''' </summary>
    Private Sub MyFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            If Me.btnF2.Enabled And Me.btnF2.Visible Then
                Me.btnF2_Click(Nothing, Nothing)
            End If
        End If
        If e.KeyCode = Keys.F3 Then
            If Me.btnF3.Enabled And Me.btnF3.Visible Then
                Me.btnF3_Click(Nothing, Nothing)
            End If
        End If

        If e.KeyCode = Keys.F6 Then
            If Me.btnF6.Enabled And Me.btnF6.Visible Then
                Me.btnF6_Click(Nothing, Nothing)
            End If
        End If

        If e.KeyCode = Keys.F8 Then
            If Me.btnF8.Enabled And Me.btnF8.Visible Then
                Me.btnF8_Click(Nothing, Nothing)
            End If
        End If
        If e.KeyCode = Keys.F9 Then
            If Me.btnF9.Enabled And Me.btnF9.Visible Then
                Me.btnF9_Click(Nothing, Nothing)
            End If
        End If
    End Sub
#End Region

#Region " ============ Khai bao bien      ==============="
    ''' <summary>
    ''' VB names are case-insensitive, so this is the same field as the Sec used in the constructors
    ''' and in Load.
    ''' </summary>
    Private sec As sg_Sercurity.sg_Sercurity
    Private o As sys_ConData.sys_ConData
    Public lg As String = "v"
    Private strUser As String = ""
    ''' <summary>
    ''' Search criteria from the last dialog event. GetList reads them for both the grid and the
    ''' export, so the export matches the last search.
    ''' </summary>
    Private dTuNgay, dDenNgay As Date
    Private strMaNV, strMaPhieu, strMaKH, strSoSeri, strSoHoaDon, strMaHang, strMaKho As String
    ''' <summary>
    ''' dtFind holds the grid rows plus the appended totals row. dtExcel is filled only for export
    ''' and has no totals row.
    ''' </summary>
    Private dtFind As DataTable
    Private dtExcel As DataTable
    Private dtCompany As DataTable
    Dim fClose As Boolean = False

#End Region

#Region " ============ User define    ==============="
    ''' <summary>
    ''' Re-queries with Type 1 instead of reusing the grid table, so no totals row and no text-box
    ''' filter reach the sheet.
    ''' </summary>
    Private Sub btnF8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF8.Click
        Try
            Call GetList(1)
            dtCompany = S03M_MuaHang.GetCompanyInfo(0)
            ' An empty result leaves before the wait cursor is set, so no cursor reset is needed
            ' on this path.
            If dtExcel.Rows.Count = 0 Then Exit Sub
            Me.Cursor = Cursors.WaitCursor

            strFile = Application.StartupPath & "\BaoCao\Excels\Data\S03F_BK_HoaDonMuaHang.xls"
            strTemplate = Application.StartupPath & "\BaoCao\Excels\S03F_BK_HoaDonMuaHang.xls"

            Dim i As Integer = 0
            oExport = New sys_ExportExcel.sys_ExportExcel(FormatNumExcel, FormatDate, True)
            oExcel = New Excel.Application
            oExport.CreateTemplate(strFile, strTemplate, oExcel, wBook, wSheets, 1)

            ' Data rows start at sheet row 7. Each row gets its 1-based sequence number in column
            ' 0 and its fields from column 1 onward.
            i = 7
            ' Makes room when there are more than two rows. For example, 5 rows insert 3 rows at
            ' position 8, and 2 rows insert none.
            If dtExcel.Rows.Count > 2 Then
                oExport.InsertRow(oExcel, wBook, wSheets, i + 1, dtExcel.Rows.Count - 2, 1)
            End If
            For r As Integer = 0 To dtExcel.Rows.Count - 1
                oExport.XuatDuLieu(oExcel, wBook, wSheets, (r + 1).ToString, i, 0, -1, -1, False, False, 10, isTextAlign.Center, isTextAlign.Center, False, 1)
                oExport.XuatDuLieu(oExcel, wBook, wSheets, dtExcel.Rows(r), i, 1, -1, -1, False, False, 10, isTextAlign.Center, isTextAlign.Center, False, 1)
                i += 1
            Next
            ' The date range goes into row 4, column 0. The company name, address and phone go
            ' into rows 0 to 2, but only when company info came back.
            oExport.XuatDuLieu(oExcel, wBook, wSheets, "Từ ngày: " & Format(dTuNgay, "dd/MM/yyyy") & " đến ngày: " & Format(dDenNgay, "dd/MM/yyyy"), 4, 0, -1, -1, False, False, 10, isTextAlign.Left, isTextAlign.Center, False, 1)
            If dtCompany.Rows.Count > 0 Then
                oExport.XuatDuLieu(oExcel, wBook, wSheets, dtCompany.Rows(0)("CompanyName"), 0, 0, 0, 1, , , , isTextAlign.Center, , True)
                oExport.XuatDuLieu(oExcel, wBook, wSheets, dtCompany.Rows(0)("CompanyAddress"), 1, 0, 1, 1, , , , isTextAlign.Right, , True)
                oExport.XuatDuLieu(oExcel, wBook, wSheets, dtCompany.Rows(0)("Tel"), 2, 0, 2, 1, , , , isTextAlign.Right, , True)

            End If
            oExport.CreateTemplate_Destroy(oExcel, wBook, wSheets)

            ' Cleans out the Data folder after the workbook is handed off. A failure here is
            ' ignored so that it does not count as an export error.
            Try
                oExport.DeleteAllFileExcel(Application.StartupPath & "\BaoCao\Excels\Data\")
            Catch objEx As Exception

            End Try

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Releases the Excel objects on failure as well, then reports the message.
            oExport.CreateTemplate_Destroy(oExcel, wBook, wSheets)
            MessageBox.Show("Lỗi: " & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the selected invoice by its ID1. Row 0 is the header, and the totals row has no ID1,
    ''' so both are skipped. g_DoubleClick follows the same rules.
    ''' </summary>
    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        Try
            If g.Row <= 0 Then Exit Sub
            If g(g.Row, "ID1") & "" = "" Then Exit Sub
            Dim frm As New S03F_HoaDonMuaHang(g(g.Row, "ID1"), o, Sec, lg, strUser)

            CheckFormIsLoad(frm)
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        Try
            ' Uses the constructor that takes no invoice ID, so the detail form starts without an
            ' existing invoice.
            Dim frm As New S03F_HoaDonMuaHang(o, Sec, lg, strUser)
            CheckFormIsLoad(frm)
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click
    End Sub

    ''' <summary>
    ''' bFind 1 only sets fClose. bFind 0 stores every criterion, reloads dtFind and rebinds the
    ''' grid. Any other value does nothing.
    ''' </summary>
    Private Sub aaEventFinding_aaEventFinding(ByVal TuNgay As Date, ByVal DenNgay As Date, ByVal KhachHang As String, _
                                              ByVal NVLapPhieu As String, ByVal MaPhieu As String, ByVal SoSeri As String, _
                                              ByVal SoHoaDon As String, ByVal MaHang As String, ByVal MaKho As String, _
                                              ByVal bFind As Integer) Handles aaEventFinding.aaEventFinding
        If bFind = 1 Then
            fClose = True
        End If
        If bFind = 0 Then
            Try
                fClose = False
                Me.dTuNgay = TuNgay
                Me.dDenNgay = DenNgay
                Me.strMaNV = NVLapPhieu
                Me.strMaKH = KhachHang
                Me.strMaPhieu = MaPhieu
                Me.strSoSeri = SoSeri
                Me.strSoHoaDon = SoHoaDon
                Me.strMaHang = MaHang
                Me.strMaKho = MaKho
                Call GetList()
                Call DoDLVaoLuoi()
            Catch ex As Exception
                ' A failed load closes the list. GetList has already shown its own message before
                ' rethrowing.
                Me.Close()

            End Try

        End If
    End Sub

    Private Sub DoDLVaoLuoi()
        Try
            '' Hien thi tong cong
            If dtFind.Rows.Count > 0 Then
                ' The totals row is built only when there is data. Its sums are taken before it is
                ' added, so it does not count itself.
                Dim R As DataRow
                R = dtFind.NewRow
                If lg.ToLower = "v".ToLower Then
                    R("ID2") = "TỔNG CỘNG:"
                Else
                    R("ID2") = "TOTAL:"
                End If
                ' For example, TienHang values of 100 and 250 give a totals cell of 350. ID1 stays
                ' empty, which marks the row as the totals row elsewhere.
                R("TienHang") = sys_Utility.sys_Utility.Sum_Col(dtFind, "TienHang")
                R("TienThue") = sys_Utility.sys_Utility.Sum_Col(dtFind, "TienThue")
                R("ChiPhi") = sys_Utility.sys_Utility.Sum_Col(dtFind, "ChiPhi")
                R("TongTien") = sys_Utility.sys_Utility.Sum_Col(dtFind, "TongTien")
                dtFind.Rows.Add(R)
            End If

            ' Redraw is turned off while binding and formatting, and a failure anywhere here is
            ' swallowed silently.
            g.Redraw = False
            g.DataSource = dtFind
            Call FormatGrid()
            g.Redraw = True
            ' Places the cursor on the first data row, in the first column after the row header.
            If dtFind.Rows.Count > 0 Then g.StartEditing(1, 1)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF6.Click
        ' This dialog is opened through CheckFormIsLoad and not by ShowDialog. Assigning it to the
        ' WithEvents field keeps its event wired to the same handler.
        aaEventFinding = New S03F_DKL_HoaDonMuaHang(2, o, Sec, lg)
        CheckFormIsLoad(aaEventFinding)
    End Sub
    Private Sub GetList(Optional ByVal Type As Integer = 0)
        Try
            With o
                .Add_NewCommand("S03S_GetList_HoaDonMuaHang", cmdType.StoredProcedure)
                .Add_MyParametersCommand("@TuNgay", SqlDbType.NVarChar, DateForSQL(dTuNgay))
                .Add_MyParametersCommand("@DenNgay", SqlDbType.NVarChar, DateForSQL(dDenNgay))
                .Add_MyParametersCommand("@MaNV", SqlDbType.NVarChar, strMaNV)
                .Add_MyParametersCommand("@MaKH", SqlDbType.NVarChar, strMaKH)
                .Add_MyParametersCommand("@MaPhieu", SqlDbType.NVarChar, strMaPhieu)
                .Add_MyParametersCommand("@SoSeri", SqlDbType.NVarChar, strSoSeri)
                .Add_MyParametersCommand("@SoHoaDon", SqlDbType.NVarChar, strSoHoaDon)
                .Add_MyParametersCommand("@MaHang", SqlDbType.NVarChar, strMaHang)
                .Add_MyParametersCommand("@MaKho", SqlDbType.NVarChar, strMaKho)

                .Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
                .Add_MyParametersCommand("@Type", SqlDbType.NVarChar, Type)

                If Type = 0 Then
                    dtFind = .ExecCommand_ReturnTable(.Get_NewCommand)

                ElseIf Type = 1 Then
                    dtExcel = o.ExecCommand_ReturnTable(o.Get_NewCommand)
                End If
            End With
        Catch ex As Exception
            MsgBox("Không lấy được dữ liệu." & vbCrLf & ex.Message, MsgBoxStyle.OkCancel, "Thong Bao")
            ' Rethrown so that aaEventFinding_aaEventFinding closes the form and btnF8_Click
            ' reports the error.
            Throw ex
        End Try
    End Sub

    Private Sub FormatGrid()
        Try
            Call sys_Utility.sys_Utility.SetFormatGrid(Me.g, "S03F_BK_HoaDonMuaHang.g", lg)
            Dim j As Integer
            ' Starts at 1 to skip the row-header column. Widths 0 to 2 are hidden, while the
            ' default width of -1 stays visible.
            For j = 1 To Me.g.Cols.Count - 1
                If Me.g.Cols(j).Width >= 0 And Me.g.Cols(j).Width < 3 Then
                    Me.g.Cols(j).Visible = False
                End If
            Next
            ' The styled row is the grid's last row, which holds the totals row because it is
            ' appended last and the view filter keeps it.
            If dtFind.Rows.Count > 0 Then
                With Me.g
                    Dim cs As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("st")
                    cs.BackColor = System.Drawing.Color.Moccasin
                    cs.ForeColor = System.Drawing.Color.Red
                    cs.Font = New Font("Arial", 10, FontStyle.Bold)
                    Dim i As Integer
                    For i = .Cols.Fixed To .Cols.Count - 1
                        .SetCellStyle(.Rows.Count - 1, i, cs)
                    Next
                End With
            End If
        Catch ex As Exception
            MsgBox("Không lấy được định dạng lưới." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thông Báo")
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Applies the same checks as btnF2_Click, so double-clicking the header or the totals row
    ''' opens nothing.
    ''' </summary>
    Private Sub g_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles g.DoubleClick
        Try
            If g.Row <= 0 Then Exit Sub
            If g(g.Row, "ID1") & "" = "" Then Exit Sub
            Dim frm As New S03F_HoaDonMuaHang(g(g.Row, "ID1"), o, Sec, lg, strUser)
            CheckFormIsLoad(frm)

        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub

    Private Sub txtMaPhieu_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenKH.Validated, txtID2.Validated
        Try
            g.Redraw = False
            ' Both filters always apply together, and an empty box matches every row. LikeText
            ' keeps typed quotes and wildcards from breaking the filter expression. The totals
            ' row, the one without ID1, always stays.
            dtFind.DefaultView.RowFilter = "(ID2 like '%" & LikeText(txtID2.aaText) & "%' and TenKH like '%" & LikeText(txtTenKH.aaText) & "%') or ID1 is null"
            ' Formatting is reapplied after filtering so that the column visibility and the totals
            ' style match the filtered rows.
            Call FormatGrid()
            g.Redraw = True
        Catch ex As Exception
        End Try
    End Sub
End Class
