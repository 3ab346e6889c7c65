' Lets a user create, edit, soft-delete and print a goods-return voucher to a supplier: one header
' row in dtInfo, shown in the form's controls, and line rows in dtItem, bound to grid g. Load
' fills the lookup lists with LoadData, then calls NewMode or ReadOnlyMode according to the Mode
' the constructor chose. F2 reloads the voucher and unlocks it, and F4 validates, totals, copies
' the controls into drInfo, saves inside a retried transaction and locks the form again.
' strMaPhieu decides which voucher GetData fetches, Mode decides how Save numbers the voucher and
' whether closing asks first, and sdCT records whether the counter supplied the voucher number.
' Three search pickers fill the item code, warehouse and unit price cells from grid key events.
Imports System.Threading
Imports System.Data.SqlClient
Imports sys_InheritsForm
Imports System.Windows.Forms

Public Class S03F_PhieuTraHangNCC

#Region " Khai bao bien "
    ''' <summary>
    ''' Security helper: aaSet_Control runs once on load, and aaSetPermission runs every time
    ''' EnableButton sets the toolbar buttons.
    ''' </summary>
    Dim sec As sg_Sercurity.sg_Sercurity
    Dim strMaPhieu As String

    ''' <summary>
    ''' Header table. All later code reads Rows(0), so NewMode adds a row when the procedure returns
    ''' none.
    ''' </summary>
    Dim dtInfo As DataTable
    ''' <summary>
    ''' Line table and the grid's data source. Its row states decide what UpdateTable writes in
    ''' Save.
    ''' </summary>
    Dim dtItem As DataTable
    ''' <summary>
    ''' Current form state. Save uses it to decide on numbering, the closing handler uses it to
    ''' decide whether to prompt, and the mode methods switch it.
    ''' </summary>
    Dim Mode As CStatus_Form.Status_Form

    ''' <summary>
    ''' The header row that GetDataControl and SetDataControl copy to and from the controls. It
    ''' always points into dtInfo.
    ''' </summary>
    Dim drInfo As DataRow

    ''' <summary>
    ''' Counter service, always used with the key "PhieuTraHangMua", for both the unit part (ID1)
    ''' and the running number (ID2).
    ''' </summary>
    Dim fCT As sys_COUNTER.sys_cCounter
    ''' <summary>
    ''' True when NewMode got a non-empty number from the counter. Save then takes fresh ID1 and ID2
    ''' values and advances both counters. When False, the user typed ID2 and only ID1 is numbered.
    ''' </summary>
    Dim sdCT As Boolean = False
    ''' <summary>
    ''' Picker for the item code cell. Its two events are handled in the FormSearch region.
    ''' </summary>
    Public WithEvents sf As New sys_Utility.FormSearch
    Dim isChooseFirst As Boolean = False


    ''' <summary>
    ''' Picker for the warehouse cell.
    ''' </summary>
    Public WithEvents sfKho As New sys_Utility.FormSearch
    Dim isChooseFirstKho As Boolean = False

    ''' <summary>
    ''' Picker for a unit price taken from earlier purchase invoices. Unlike sf and sfKho, no
    ''' constructor replaces it, so it keeps this instance.
    ''' </summary>
    Public WithEvents sfGia As New sys_Utility.FormSearch

    ''' <summary>
    ''' dtHangHoa is the item catalogue, loaded once with an empty warehouse filter; dtKhoHang lists
    ''' the warehouses; dtGia holds the last price lookup; the first row of dtKhoMacDinh is the
    ''' default warehouse for new lines.
    ''' </summary>
    Dim dtHangHoa, dtKhoHang, dtGia, dtKhoMacDinh As DataTable

#End Region

#Region " Khoi tao "
    ''' <summary>
    ''' Uses its own connection and security objects, the language "v" and a new voucher. Assigning
    ''' sf and sfKho again re-attaches their WithEvents handlers to the new instances.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        MyBase.New()
        InitializeComponent()
        o = New sys_ConData.sys_ConData
        sec = New sg_Sercurity.sg_Sercurity
        lg = "v"
        Mode = CStatus_Form.Status_Form.New_Form
        strMaPhieu = ""
        fCT = New sys_COUNTER.sys_cCounter
        sf = New sys_Utility.FormSearch
        sfKho = New sys_Utility.FormSearch
    End Sub

    ''' <summary>
    ''' Uses the caller's connection, security object and language. User is later turned into the
    ''' creating employee by GetEmpID_byUser in NewMode.
    ''' </summary>
    Public Sub New(ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String, ByVal User As String)
        ' This call is required by the designer.
        MyBase.New()
        InitializeComponent()
        sec = objSec
        o = objData
        lg = strLang
        strUser = User
        Mode = CStatus_Form.Status_Form.New_Form
        strMaPhieu = ""
        fCT = New sys_COUNTER.sys_cCounter

        sf = New sys_Utility.FormSearch
        sfKho = New sys_Utility.FormSearch
    End Sub

    ''' <summary>
    ''' Opening with a voucher key starts in ReadOnly_Form. The other constructors start a new
    ''' voucher.
    ''' </summary>
    Public Sub New(ByVal MaPhieu As String, ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String, ByVal User As String)
        ' This call is required by the designer.
        MyBase.New()
        InitializeComponent()
        strMaPhieu = MaPhieu
        sec = objSec
        o = objData
        lg = strLang
        strUser = User
        Mode = CStatus_Form.Status_Form.ReadOnly_Form
        fCT = New sys_COUNTER.sys_cCounter

        sf = New sys_Utility.FormSearch
        sfKho = New sys_Utility.FormSearch
    End Sub

    ''' <summary>
    ''' Stores the grid layout under the same key that FormatGrid reads back.
    ''' </summary>
    Private Sub S03F_PhieuTraHangNCC_aaSaveFormatGrids(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.aaSaveFormatGrids
        sys_Utility.sys_Utility.SaveFormatGrid(g, "S03F_PhieuTraHangNCC.g", o)
    End Sub

    ''' <summary>
    ''' LoadData has to run first, because the combos need their lists before SetDataControl writes
    ''' codes into them. Any exception closes the form, and LoadData, NewMode and ReadOnlyMode have
    ''' already shown a message before rethrowing.
    ''' </summary>
    Private Sub S03F_PhieuTraHangNCC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadData(0)
            If Mode = CStatus_Form.Status_Form.New_Form Then
                NewMode()
            ElseIf Mode = CStatus_Form.Status_Form.ReadOnly_Form Then
                ReadOnlyMode()
            End If
            ' Runs after the mode method, so the control settings apply on top of the enabling
            ' that mode chose.
            sec.aaSet_Control(Me, lg)
            Dim cls As New S00_DanhMuc.S00C_DanhMuc(o, lg)
            FormatDate = cls.GetThamSoHeThong("FormatDate")
            FormatNumExcel = cls.GetThamSoHeThong("FormatNumExcel")
            FormatNumReport = cls.GetThamSoHeThong("FormatNumReport")
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each function key only acts when its button is both enabled and visible, so the lock and
    ''' permission rules from EnableButton also govern the keyboard.
    ''' </summary>
    Private Sub MyFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            If btnF2.Enabled And btnF2.Visible Then
                btnF2_Click(Nothing, Nothing)
            End If
        End If
        If e.KeyCode = Keys.F3 Then
            If btnF3.Enabled And btnF3.Visible Then
                btnF3_Click(Nothing, Nothing)
            End If
        End If
        If e.KeyCode = Keys.F4 Then
            If btnF4.Enabled And btnF4.Visible Then
                ' Focusing the button first moves focus out of the control being edited, so that
                ' control's leave handling runs before the save reads values.
                btnF4.Focus()
                btnF4_Click(Nothing, Nothing)
            End If
        End If
        If e.KeyCode = Keys.F5 Then
            If btnF5.Enabled And btnF5.Visible Then
                btnF5_Click(Nothing, Nothing)
            End If
        End If
        If e.KeyCode = Keys.F9 Then
            If btnF9.Enabled And btnF9.Visible Then
                btnF9_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the voucher from the database by the current txtID1, which drops any unsaved
    ''' changes, and then unlocks it. EditMode sets Edit_Form even if ReadOnlyMode found no header.
    ''' </summary>
    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        strMaPhieu = txtID1.aaText
        ReadOnlyMode()
        EditMode()
    End Sub

    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        ' GetData is queried with the literal key "Nothing". When no header matches, NewMode
        ' builds a blank voucher. If a header did come back, NewMode would open it in Edit_Form
        ' instead.
        strMaPhieu = "Nothing"
        NewMode()
    End Sub

    Private Sub btnF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF4.Click
        Try
            ' Drops empty rows from the grid before validation, so they are neither counted nor
            ' saved.
            g.aaDeleteRowNull()

            ' An always-true filter makes the view show every line again before the checks and
            ' totals run.
            dtItem.DefaultView.RowFilter = "1=1"
            Dim strcheck As String
            strcheck = CheckDataBeforeSave()
            If strcheck <> "" Then
                MessageBox.Show(strcheck, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Moving focus out of the grid ends any cell edit still open, so the totals and
            ' GetDataControl see the final cell values.
            txtGhiChu.Focus()
            ' Totals are computed before GetDataControl, so the amounts shown are the ones copied
            ' into drInfo.
            TinhTongTien()
            GetDataControl()

            Save()
            SaveMode()
            ' In a new voucher, Save may have replaced txtID1 with a freshly read counter value.
            ' Taking it here lets a later F2 reload the saved record.
            strMaPhieu = txtID1.aaText
            MessageBox.Show("Lưu thành công!", "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Lưu thất bại!" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Soft-deletes the voucher and closes the form. F5 is only enabled in read-only and saved
    ''' states, so the closing prompt does not appear.
    ''' </summary>
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click
        Try
            If MsgBox("Bạn có chắc muốn xoá: " & txtID2.aaText & " ?", MsgBoxStyle.YesNo, "Thong Bao") = MsgBoxResult.No Then
                Exit Sub
            End If
            Delete()
            MsgBox("Xoá thành công!", MsgBoxStyle.OkOnly, "Thong Bao")
            Me.Close()
        Catch ex As Exception
            MsgBox("Xoá thất bại, lý do:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub

    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click
        PrintBC()
    End Sub

    ''' <summary>
    ''' Only reads the next number. The counter moves forward in TangCongTo, which Save calls after
    ''' both tables are written, so the number NewMode shows is a preview that Save reads again.
    ''' </summary>
    Private Function GetCongTo() As String
        Return fCT.aaGetCounter("PhieuTraHangMua")
    End Function

    Private Sub TangCongTo()
        fCT.aaGhiTangCounter("PhieuTraHangMua")
    End Sub

    Private Function GetMaDonViCS() As String
        Return fCT.aaGetMaDVCS("PhieuTraHangMua")
    End Function

    Private Sub TangMaDVCS()
        fCT.aaGhiTangMaDVCS("PhieuTraHangMua")
    End Sub

    ''' <summary>
    ''' Type 0 (from Load) also sets both dates to now. Type 1 (from the refresh link) reloads the
    ''' lists and keeps the dates. On failure it shows a message and rethrows to the caller.
    ''' </summary>
    Private Sub LoadData(ByVal Type As Integer)
        Try
            Dim cls As New S00_DanhMuc.S00C_DanhMuc(o, lg)
            Dim dtKhachHang As DataTable
            dtKhachHang = cls.GetCodeName_NhaCungCap
            cboMaKH.aaDataSource = dtKhachHang

            Dim dtNV As DataTable
            dtNV = cls.GetCodeName_NhanVien
            cboMaNVLap.aaDataSource = dtNV

            Dim dtThueSuat As DataTable
            dtThueSuat = cls.GetCodeName_ThueSuat
            cboThueSuat.aaDataSource = dtThueSuat

            ' The catalogue is loaded with no warehouse filter and type 0, and the item picker and
            ' its close check use it for the whole session.
            dtHangHoa = GetDataHangHoa("", lg, 0)
            dtKhoHang = cls.GetCodeName_KhoHang
            dtKhoMacDinh = cls.GetCodeName_KhoMacDinh
            FormatNumReport = cls.GetThamSoHeThong("FormatNumReport")
            FormatDate = cls.GetThamSoHeThong("FormatDate")
            If Type = 0 Then
                dtpNgayLap.aaValue = Now
                dtpNgayHT.aaValue = Now

            End If
        Catch ex As Exception
            MsgBox("Không lấy được dữ liệu.", MsgBoxStyle.OkOnly, "Thong bao")
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' The connection object builds one command at a time: Add_NewCommand, then the parameters,
    ''' then Get_NewCommand. Keeping that order per query is required. Both tables are replaced, so
    ''' callers must bind the grid again afterwards.
    ''' </summary>
    Private Sub GetData()
        Try
            'Get Master
            o.Add_NewCommand("S03S_GetDataInfo_PhieuTraHangNCC", sys_ConData.sys_ConData.cmdType.StoredProcedure)
            o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, strMaPhieu)
            o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
            dtInfo = o.ExecCommand_ReturnTable(o.Get_NewCommand)

            'Get Details
            o.Add_NewCommand("S03S_GetDataItem_PhieuTraHangNCC", sys_ConData.sys_ConData.cmdType.StoredProcedure)
            o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, strMaPhieu)
            o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
            dtItem = o.ExecCommand_ReturnTable(o.Get_NewCommand)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub GetDataControl()
        sys_Utility.sys_Utility.GetDataFromControl(drInfo, Me)
    End Sub

    Private Sub SetDataControl()
        sys_Utility.sys_Utility.SetDataToControl(drInfo, Me)
    End Sub

    ''' <summary>
    ''' The employee combo stays disabled even when everything else is enabled, because NewMode
    ''' fills it from the logged-in user.
    ''' </summary>
    Private Sub SetEnableControl(ByVal IsEnable As Boolean)
        sys_Utility.sys_Utility.Enable_Control(IsEnable, Me)
        g.AllowEditing = IsEnable
        g.AllowAddNew = IsEnable
        g.AllowDelete = IsEnable
        cboMaNVLap.Enabled = False
    End Sub

    ''' <summary>
    ''' The arguments map to F2 edit, F3 new, F4 save, F5 delete and F9 print. Permissions are
    ''' applied after these flags. If the lock link is disabled and the lock box is checked, F5 and
    ''' F2 are switched off. For example, ReadOnlyMode's (True, True, False, True, True) then leaves
    ''' only F3 and F9 as passed.
    ''' </summary>
    Private Sub EnableButton(ByVal Sua As Boolean, ByVal Them As Boolean, ByVal Luu As Boolean, ByVal Xoa As Boolean, ByVal InAn As Boolean)
        btnF2.Enabled = Sua
        btnF3.Enabled = Them
        btnF4.Enabled = Luu
        btnF5.Enabled = Xoa
        btnF9.Enabled = InAn
        sec.aaSetPermission(Me)
        If Not LnkKhoaSo.Enabled Then
            chkKhoaSo.Enabled = LnkKhoaSo.Enabled
            If chkKhoaSo.aaChecked Then
                If btnF5.Enabled Then
                    btnF5.Enabled = False
                End If
                If btnF2.Enabled Then
                    btnF2.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects every failure message but focuses only the first failing header field: f=1 for the
    ''' voucher number, 2 for the supplier, 3 for the date. Once f is non-zero it is never
    ''' overwritten, so an empty number plus a missing supplier gives two messages and focus on
    ''' txtID2. An empty result means valid.
    ''' </summary>
    Private Function CheckDataBeforeSave() As String
        Dim msg As String = ""
        Dim f As Integer = 0

        If txtID2.aaText = "" Then
            msg = "Chưa nhập mã phiếu." & vbCrLf
            If f = 0 Then
                f = 1
            End If
        End If

        Dim str As String = ""
        ' This runs even when ID2 is empty, so an empty number can add a second message from the
        ' code-format rule.
        If Not sys_Utility.sys_Utility.KiemTraQuyTacNhapMaChuongTrinh(txtID2.aaText, str) Then
            msg = msg & "Mã phiếu " & str & vbCrLf
            If f = 0 Then
                f = 1
            End If
        End If

        If cboMaKH.aaValueCode = "" Then
            msg = msg & "Chưa chọn khách hàng." & vbCrLf
            If f = 0 Then
                f = 2
            End If
        End If

        ' A date of 1900-01-01 counts as blank.
        If Format(dtpNgayHT.aaValue, "yyyyMMdd") = "19000101" Then
            msg = msg & "Ngày HT không được để trống." & vbCrLf
            If f = 0 Then
                f = 3
            End If
        End If
        ' Select() leaves out rows marked Deleted.
        If dtItem.Select().Length = 0 Then
            msg = msg & "Chưa nhập hàng hoá." & vbCrLf
        End If

        ' Only live lines are checked. The loop stops at the first line without a warehouse and
        ' adds that message once, with no line break.
        For i As Integer = 0 To dtItem.Rows.Count - 1
            If dtItem.Rows(i).RowState <> DataRowState.Deleted And dtItem.Rows(i).RowState <> DataRowState.Detached Then
                If dtItem.Rows(i).Item("MaKho").ToString.Trim.Length = 0 Then
                    msg = msg + "Lưới dữ liệu chưa nhập kho hàng."
                    Exit For
                End If
            End If
        Next

        Select Case f
            Case 1
                txtID2.Focus()
            Case 2
                cboMaKH.Focus()
            Case 3
                dtpNgayHT.Focus()
        End Select
        Return msg
    End Function

    ''' <summary>
    ''' Clears the cancel flag and stamps every live line with txtID1. This must run after Save has
    ''' numbered a new voucher, or the lines would keep the preview ID1. Deleted rows are skipped
    ''' because their fields cannot be read.
    ''' </summary>
    Private Sub GetDataForSave()
        Try
            Dim dr As DataRow
            dtInfo.Rows(0).Item("Huy") = 0
            For Each dr In dtItem.Rows
                If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                    dr.Item("ID1") = txtID1.aaText
                    dr.Item("Huy") = 0
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Makes up to four attempts (i from 0 to k=3). Each attempt numbers a new voucher again,
    ''' writes the header and then the lines, advances the counters and commits. Any failure rolls
    ''' back. After the last failed attempt the error goes up to btnF4_Click, which keeps the form
    ''' in its current mode.
    ''' </summary>
    Private Sub Save()
        Try
            Dim i, k As Integer
            k = 3
            ' The lines as they stand before the first attempt, for an edit to go back to.
            Dim bakItem As DataTable = dtItem.Copy()
            For i = 0 To k
                Try
                    o.BeginTransaction()
                    ' Numbers are read inside every attempt, so a retry after a collision picks up
                    ' values that another save may have moved forward.
                    If Mode = CStatus_Form.Status_Form.New_Form And sdCT = True Then
                        dtInfo.Rows(0).Item("ID1") = GetMaDonViCS()
                        dtInfo.Rows(0).Item("ID2") = GetCongTo()
                        txtID1.aaText = dtInfo.Rows(0).Item("ID1")
                        txtID2.aaText = dtInfo.Rows(0).Item("ID2")
                    ElseIf Mode = CStatus_Form.Status_Form.New_Form And sdCT = False Then
                        dtInfo.Rows(0).Item("ID1") = GetMaDonViCS()
                        txtID1.aaText = dtInfo.Rows(0).Item("ID1")
                    End If

                    GetDataForSave()

                    o.Add_NewCommand("select * from S03T_PhieuTraHangNCC_INFO")
                    o.UpdateTable(o.Get_NewCommand(), dtInfo)

                    o.Add_NewCommand("select * from S03T_PhieuTraHangNCC_ITEM")
                    o.UpdateTable(o.Get_NewCommand(), dtItem)

                    ' The counters are advanced only after both tables are written and before the
                    ' commit, so a failed attempt does not call TangMaDVCS or TangCongTo.
                    If Mode = CStatus_Form.Status_Form.New_Form And sdCT = True Then
                        TangMaDVCS()
                        TangCongTo()
                    ElseIf Mode = CStatus_Form.Status_Form.New_Form And sdCT = False Then
                        TangMaDVCS()
                    End If

                    o.CommitTransaction()
                    Exit For
                Catch ex As Exception
                    o.RollBackTransaction()
                    ' For a new voucher, AcceptChanges followed by SetAdded turns the header and
                    ' every live line back into inserts. Otherwise the next attempt would find
                    ' them unchanged. The 1.5 second pause spaces out the retries.
                    If Mode = CStatus_Form.Status_Form.New_Form Then
                        dtInfo.AcceptChanges()
                        dtInfo.Rows(0).SetAdded()

                        dtItem.AcceptChanges()
                        Dim dr As DataRow
                        For Each dr In dtItem.Rows
                            If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                                dr.SetAdded()
                            End If
                        Next
                        System.Threading.Thread.Sleep(1500)
                    Else
                        ' An edit gets back the line states that the rolled-back writes accepted;
                        ' GetDataForSave marks the header changed again.
                        dtItem.Clear() : dtItem.Merge(bakItem)
                    End If
                    If i = k Then
                        Throw ex
                    End If
                End Try
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets Huy = 1 on the header and on all its lines in one transaction, keyed by txtID1. If
    ''' either update fails, both are rolled back.
    ''' </summary>
    Private Sub Delete()
        Try
            o.BeginTransaction()

            o.Add_NewCommand("Update S03T_PhieuTraHangNCC_INFO set Huy = 1 where ID1=@ID1")
            o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, txtID1.aaText)
            o.ExecCommand_NoReturn(o.Get_NewCommand())

            o.Add_NewCommand("Update S03T_PhieuTraHangNCC_ITEM set Huy = 1 where ID1=@ID1")
            o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, txtID1.aaText)
            o.ExecCommand_NoReturn(o.Get_NewCommand())

            o.CommitTransaction()
        Catch ex As Exception
            o.RollBackTransaction()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clears the current row before applying the stored layout. Any column whose saved width is 0
    ''' to 5 is hidden: a width of 3 hides the column, while 6, or a default of -1, leaves it
    ''' visible.
    ''' </summary>
    Private Sub FormatGrid()
        Try
            g.Row = -1
            sys_Utility.sys_Utility.SetFormatGrid(g, "S03F_PhieuTraHangNCC.g", o, lg)
            For k As Integer = g.Cols.Fixed To g.Cols.Count - 1
                If g.Cols(k).Width <= 5 And g.Cols(k).Width >= 0 Then
                    g.Cols(k).Visible = False
                End If
            Next
        Catch ex As Exception
            MsgBox("Không lấy được định dạng lưới.", MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub

    ''' <summary>
    ''' TienHang is the sum of ThanhTien. Tax uses the display name of the rate combo as a
    ''' percentage, and only when a code is chosen. For example, 1,000,000 at 10 gives 100,000 tax
    ''' and a total of 1,100,000. A blank rate name counts as 0.
    ''' </summary>
    Private Sub TinhTongTien()
        Try
            txtTienHang.aaText = sys_Utility.sys_Utility.Sum_Col(dtItem, "ThanhTien")
            If cboThueSuat.aaValueCode.ToString().Trim.Length > 0 Then
                txtTienThue.aaText = (CDec(txtTienHang.aaText) * IIf(cboThueSuat.aaValueName & "" = "", 0, cboThueSuat.aaValueName)) / 100
            Else
                txtTienThue.aaText = 0
            End If
            txtTongTien.aaText = CDec(txtTienHang.aaText) + CDec(txtTienThue.aaText)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Item list from a stored procedure. KhoHang and Type are passed through unchanged.
    ''' </summary>
    Public Function GetDataHangHoa(ByVal KhoHang As String, ByVal lang As String, ByVal Type As Integer) As DataTable
        Try
            o.Add_NewCommand("S00S_GetDataHangHoa", sys_ConData.sys_ConData.cmdType.StoredProcedure)
            o.Add_MyParametersCommand("@KhoHang", SqlDbType.NVarChar, KhoHang)
            o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lang)
            o.Add_MyParametersCommand("@Type", SqlDbType.Int, Type)
            Return o.ExecCommand_ReturnTable(o.Get_NewCommand())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Zeroes the amounts and resets both dates to now, ahead of NewMode loading data.
    ''' </summary>
    Public Sub RefeshDataControl()
        txtTienHang.aaText = 0
        txtTienThue.aaText = 0
        txtTongTien.aaText = 0
        dtpNgayLap.aaValue = Date.Now
        dtpNgayHT.aaValue = Date.Now

    End Sub

    ''' <summary>
    ''' Earlier purchase prices for one supplier and one item, which the F12 price picker shows.
    ''' </summary>
    Public Function GetDonGiaTuHoaDonMua(ByVal MaKH As String, ByVal MaHang As String, ByVal lang As String) As DataTable
        Try
            o.Add_NewCommand("S03S_GetDonGiaFormHoaDonMua", sys_ConData.sys_ConData.cmdType.StoredProcedure)
            o.Add_MyParametersCommand("@MaKH", SqlDbType.NVarChar, MaKH)
            o.Add_MyParametersCommand("@MaHang", SqlDbType.NVarChar, MaHang)
            o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lang)
            Return o.ExecCommand_ReturnTable(o.Get_NewCommand())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Prints from copies, so adding TenKH and TenNVLap does not change the bound tables. The table
    ''' names dtCompany, dtInfo, dtItem and ThamSo are the names handed to the report. dtInfo must
    ''' hold a row, and F9 is only enabled after a voucher is loaded or saved.
    ''' </summary>
    Private Sub PrintBC()
        Try
            Dim dtinfo2, dtitem2 As DataTable
            Dim dtParameter As New DataTable
            Dim ds As New DataSet
            Dim dr As DataRow

            Dim dtCompany As DataTable = GetCompanyInfo(0)
            dtCompany.TableName = "dtCompany"

            dtinfo2 = dtInfo.Copy
            dtinfo2.TableName = "dtInfo"

            dtitem2 = dtItem.Copy
            dtitem2.TableName = "dtItem"

            dtinfo2.Columns.Add("TenKH")
            dtinfo2.Columns.Add("TenNVLap")

            dr = dtinfo2.Rows(0)

            dr.Item("TenKH") = cboMaKH.aaValueName
            dr.Item("TenNVLap") = cboMaNVLap.aaValueName

            dtParameter.Columns.Add("FormatNum")
            dtParameter.Columns.Add("FormatDate")

            dr = dtParameter.NewRow
            dr.Item("FormatNum") = FormatNumReport
            dr.Item("FormatDate") = FormatDate
            dtParameter.Rows.Add(dr)
            dtParameter.TableName = "ThamSo"

            ds.Tables.Add(dtCompany)
            ds.Tables.Add(dtinfo2)
            ds.Tables.Add(dtitem2)
            ds.Tables.Add(dtParameter)

            Dim rpt As New POSReport.frmReport(ds, "S03F_PhieuTraHangNCC", o, lg)
            rpt.Show()
        Catch ex As Exception

            MsgBox("Lỗi:" & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Binds the grid with redraw off while the layout is applied. When no header comes back, it
    ''' adds a new row and shows preview numbers. An empty counter value means the user must type
    ''' ID2 (sdCT False). When a header does come back, the existing voucher opens in Edit_Form.
    ''' </summary>
    Private Sub NewMode()
        Try
            RefeshDataControl()
            GetData()
            g.Redraw = False
            g.DataSource = dtItem
            FormatGrid()
            g.Redraw = True

            If dtInfo.Rows.Count = 0 Then
                drInfo = dtInfo.NewRow
                Mode = CStatus_Form.Status_Form.New_Form
                dtInfo.Rows.Add(drInfo)
                'Tao phieu moi
                txtID1.aaText = GetMaDonViCS()
                txtID2.aaText = GetCongTo()

                SetEnableControl(True)
                EnableButton(False, True, True, False, False)

                If txtID2.aaText <> "" Then
                    txtID2.Enabled = False
                    sdCT = True
                    dtpNgayLap.Focus()
                Else
                    txtID2.Enabled = True
                    txtID2.Focus()
                    sdCT = False
                End If
            ElseIf dtInfo.Rows.Count > 0 Then
                drInfo = dtInfo.Rows(0)
                Mode = CStatus_Form.Status_Form.Edit_Form
                SetDataControl()
                SetEnableControl(True)
                EnableButton(False, True, True, False, False)

                If txtID2.aaText <> "" Then
                    txtID2.Enabled = False
                    dtpNgayLap.Focus()
                Else
                    txtID2.Enabled = True
                    txtID2.Focus()
                End If

            End If
            ' Runs after both branches, so an existing voucher also gets the logged-in user's
            ' employee as its creator.
            cboMaNVLap.aaValueCode = GetEmpID_byUser(o, strUser, lg)
        Catch ex As Exception
            MsgBox("Lỗi:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' If no header matches the key, only the grid is rebound; Mode, the controls and the buttons
    ''' stay as they were.
    ''' </summary>
    Private Sub ReadOnlyMode()
        Try
            GetData()
            g.Redraw = False
            g.DataSource = dtItem
            FormatGrid()
            g.Redraw = True

            If dtInfo.Rows.Count > 0 Then
                drInfo = dtInfo.Rows(0)
                Mode = CStatus_Form.Status_Form.ReadOnly_Form
                SetDataControl()
                SetEnableControl(False)
                EnableButton(True, True, False, True, True)
                txtID2.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("Lỗi:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only unlocks the controls and sets Edit_Form. It relies on ReadOnlyMode having just loaded
    ''' the data.
    ''' </summary>
    Private Sub EditMode()
        Try
            Mode = CStatus_Form.Status_Form.Edit_Form
            SetEnableControl(True)
            txtID2.Enabled = False
            EnableButton(False, True, True, False, False)
            dtpNgayLap.Focus()
        Catch ex As Exception
            MsgBox("Lỗi:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
            Throw ex
        End Try
    End Sub

    Private Sub SaveMode()
        SetEnableControl(False)
        EnableButton(True, True, False, True, True)
        txtID2.Enabled = False
        ' Switching to Save_Form also means closing the form no longer asks for confirmation.
        Mode = CStatus_Form.Status_Form.Save_Form
    End Sub


    ''' <summary>
    ''' Fills the defaults for a new line: the first default warehouse if one exists, zero amounts,
    ''' STTien False (amount is computed), and the current ID1 so the line links to the header.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub g_AfterAddRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g.AfterAddRow
        Try
            If dtKhoMacDinh.Rows.Count > 0 Then
                g(e.Row, "MaKho") = dtKhoMacDinh.Rows(0)("Code")
                g(e.Row, "TenKho") = dtKhoMacDinh.Rows(0)("Name")
            End If
            g(e.Row, "SoLuong") = 0
            g(e.Row, "DonGia") = 0
            g(e.Row, "ThanhTien") = 0
            g(e.Row, "STTien") = False
            g(e.Row, "ID1") = txtID1.aaText
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While STTien is 0, editing SoLuong, DonGia or CK sets ThanhTien to SoLuong × DonGia (5 ×
    ''' 20,000 = 100,000); CK does not enter the formula. Typing a ThanhTien that differs from the
    ''' product sets STTien to 1, and from then on quantity and price edits no longer change that
    ''' line's amount or the totals.
    ''' </summary>
    Private Sub g_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g.AfterEdit
        Try
            If g.Cols(e.Col).Name.ToLower = "SoLuong".ToLower Or g.Cols(e.Col).Name.ToLower = "DonGia".ToLower _
            Or g.Cols(e.Col).Name.ToLower = "CK".ToLower Then
                If g(g.Row, "STTien") = 0 Then
                    Dim tT As Double = IIf(IsDBNull(g(g.Row, "SoLuong")), 0, g(g.Row, "SoLuong")) * IIf(IsDBNull(g(g.Row, "DonGia")), 0, g(g.Row, "DonGia"))
                    g(g.Row, "ThanhTien") = tT
                    TinhTongTien()
                    lblChonGia.Visible = False
                    Exit Sub
                End If
            ElseIf g.Cols(e.Col).Name.ToLower = "ThanhTien".ToLower Then
                If g(g.Row, "ThanhTien") <> g(g.Row, "SoLuong") * g(g.Row, "DonGia") Then
                    g(g.Row, "STTien") = 1
                    TinhTongTien()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter in MaHang or MaKho opens the matching picker, filtered by the text typed so far. F12
    ''' in DonGia loads purchase prices for the chosen supplier and this row's item. When the list
    ''' is empty, a message appears and no picker opens. The results come back through the picker
    ''' event handlers below.
    ''' </summary>
    Private Sub g_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles g.KeyDownEdit
        Try
            If e.KeyCode = Keys.Enter Then
                If g.Cols(e.Col).Name.ToLower = "MaHang".ToLower Then
                    If dtHangHoa.Rows.Count = 0 Then
                        MsgBox("Không có hàng hoá.", MsgBoxStyle.OkOnly, "Thong Bao")
                        Exit Sub
                    End If
                    sf.A_LoadInfo(dtHangHoa, "Mã hàng|Tên hàng|DVT", "100|150|100", "Search Hang Hoa", g.Editor.Text, "Code|Name", "dd/MM/yyyy", "#,##0.##")
                    isChooseFirst = True
                    sf.ShowDialog()
                    Exit Sub
                ElseIf g.Cols(e.Col).Name.ToLower = "MaKho".ToLower Then
                    If dtKhoHang.Rows.Count = 0 Then
                        MsgBox("Không có kho.", MsgBoxStyle.OkOnly, "Thong Bao")
                        Exit Sub
                    End If
                    sfKho.A_LoadInfo(dtKhoHang, "Mã kho|Tên kho", "100|150", "Search Kho hang", g.Editor.Text, "Code|Name", "dd/MM/yyyy", "#,##0.##")
                    isChooseFirstKho = True
                    sfKho.ShowDialog()
                    Exit Sub
                End If
            ElseIf e.KeyCode = Keys.F12 Then
                If g.Cols(e.Col).Name.ToLower = "DonGia".ToLower Then
                    dtGia = GetDonGiaTuHoaDonMua(cboMaKH.aaValueCode, g(e.Row, "MaHang"), lg)
                    If dtGia.Rows.Count = 0 Then
                        MsgBox("Không có Hoá đơn mua.", MsgBoxStyle.OkOnly, "Thong Bao")
                        Exit Sub
                    End If
                    sfGia.A_LoadInfo(dtGia, "Mã hàng|Tên hàng hóa|Đơn giá|Hóa đơn|Mã phiếu|Ngày HT", "100|180|80|0|110|90", "Search Gia Ban", "", "MaHang|TenHang|MaPhieu", "dd/MM/yyyy", "#,##0.##")
                    sfGia.ShowDialog()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the hint for the F12 price lookup. AfterEdit hides it only when it recomputes an
    ''' automatic amount.
    ''' </summary>
    Private Sub g_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g.StartEdit
        If g.Cols(e.Col).Name.ToLower = "DonGia".ToLower Then
            lblChonGia.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Enter in the note field starts editing the first data cell of the grid, with no initial
    ''' character typed.
    ''' </summary>
    Private Sub txtGhiChu_aaKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGhiChu.aaKeyDown
        If e.KeyCode = Keys.Enter Then
            g.StartEditing(g.Rows.Fixed, g.Cols.Fixed, ChrW(0))
        End If
    End Sub

    Private Sub cboThueSuat_aaItemSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboThueSuat.aaItemSelected
        Try
            Call TinhTongTien()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills address and phone from the selected supplier's record, or blanks them when no record
    ''' comes back. Errors are ignored.
    ''' </summary>
    Private Sub cboMaKH_aaItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMaKH.aaItemChanged
        Try
            Dim cls As New S00_DanhMuc.S00C_DanhMuc(o, lg)
            Dim dt As DataTable
            dt = cls.GetDataInfo_KhachHang(cboMaKH.aaValueCode)
            If dt.Rows.Count = 0 Then
                txtDiaChi.aaText = ""
                txtDienThoai.aaText = ""
            Else
                txtDiaChi.aaText = dt.Rows(0).Item("DiaChi") & ""
                txtDienThoai.aaText = dt.Rows(0).Item("DienThoai") & ""
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "FormSearch"
    ''' <summary>
    ''' When the item picker closes, a code not found in the catalogue clears the code, name and
    ''' unit, and restarts editing one column before MaHang. Single quotes are doubled so that a
    ''' code such as A'1 forms a valid filter.
    ''' </summary>
    Private Sub sf_aaFormClose() Handles sf.aaFormClose
        Try
            If dtHangHoa.Select("Code = '" & g.Editor.Text.Replace("'", "''") & "'").Length = 0 Then
                g.Editor.Text = ""
                g.Item(g.Row, "TenHang") = ""
                g.Item(g.Row, "DVT") = ""
                g.StartEditing(g.Row, g.Cols("MaHang").Index - 1)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The code goes into the open editor, so it is committed to MaHang when editing ends. Editing
    ''' then moves to the DVT column.
    ''' </summary>
    Private Sub sf_aaItemSelected(ByVal dr As DataRow, ByVal Multi As Boolean) Handles sf.aaItemSelected
        Try
            g.Editor.Text = dr.Item("Code")
            g.Item(g.Row, "TenHang") = dr.Item("Name")
            g.Item(g.Row, "DVT") = dr.Item("DVT")
            g.StartEditing(g.Row, g.Cols("DVT").Index)
            TinhTongTien()
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "FormSearchKho"
    ''' <summary>
    ''' Same check against the warehouse list: an unknown code clears the code and the warehouse
    ''' name, and editing restarts one column before MaKho.
    ''' </summary>
    Private Sub sfKho_aaFormClose() Handles sfKho.aaFormClose
        Try
            If dtKhoHang.Select("Code = '" & g.Editor.Text.Replace("'", "''") & "'").Length = 0 Then
                g.Editor.Text = ""
                g.Item(g.Row, "TenKho") = ""
                g.StartEditing(g.Row, g.Cols("MaKho").Index - 1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Besides the code and name, it stamps ID1 on the line again so the line stays linked to the
    ''' current header.
    ''' </summary>
    Private Sub sfKho_aaItemSelected(ByVal dr As DataRow, ByVal Multi As Boolean) Handles sfKho.aaItemSelected
        Try
            g.Editor.Text = dr.Item("Code")
            g.Item(g.Row, "TenKho") = dr.Item("Name")
            g.Item(g.Row, "ID1") = txtID1.aaText
            g.StartEditing(g.Row, g.Cols("TenKho").Index)
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "FormSearchGia"
    ''' <summary>
    ''' Puts the picked price into the editor and records both invoice keys on the line. An
    ''' automatic amount is computed from the picked price, not from the cell, for example 4 ×
    ''' 15,000 = 60,000. Totals are then recomputed.
    ''' </summary>
    Private Sub sfGia_aaItemSelected(ByVal dr As DataRow, ByVal Multi As Boolean) Handles sfGia.aaItemSelected
        Try
            g.Editor.Text = dr.Item("DonGia")
            g.Item(g.Row, "MaHDMua") = dr.Item("MaHoaDon")
            g.Item(g.Row, "MaHDMua2") = dr.Item("MaPhieu")
            If g.Item(g.Row, "STTien") = 0 Then
                Dim tt As Double = IIf(IsDBNull(g.Item(g.Row, "SoLuong")), 0, g.Item(g.Row, "SoLuong")) * IIf(IsDBNull(dr.Item("DonGia")), 0, dr.Item("DonGia"))
                g.Item(g.Row, "ThanhTien") = tt
            End If
            TinhTongTien()
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
#End Region

    Private Sub S03F_PhieuTraHangNCC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing asks for confirmation only while adding or editing. After a save, Mode is
        ' Save_Form, so no prompt appears.
        If Mode = CStatus_Form.Status_Form.New_Form Or Mode = CStatus_Form.Status_Form.Edit_Form Then
            If MessageBox.Show(IIf(lg.ToLower = "v", MsgCloseV, MsgCloseE), IIf(lg.ToLower = "v", MsgTitleV, MsgTitleE), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the lookup lists and keeps the dates and the entered voucher data.
    ''' </summary>
    Private Sub lnkRefesh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRefesh.LinkClicked
        LoadData(1)
    End Sub
End Class
