' A form that loads one header row into dtInfo and its line rows into dtItem through two stored
' procedures, shows them in the controls and in g, and writes them back with UpdateTable inside a
' transaction that is tried up to four times. Load runs LoadData first and then NewMode or
' ReadOnlyMode, chosen by the constructor used; the buttons then move Mode between New_Form,
' ReadOnly_Form, Edit_Form and Save_Form, and that value drives enabled controls, ID numbering in
' Save, retry recovery and the close prompt. Line edits recompute ThanhTien and the totals, a
' chosen order replaces all lines, delete sets Huy to 1 on header and lines, and printing sends
' copies of both tables to a report. Every method reaches the data through the shared S03M_MuaHang
' fields, which the constructors overwrite.
Imports System.Data.SqlClient
Imports System.Threading
Imports sys_InheritsForm
Public Class S03F_HoaDonMuaHang
    Dim sec As sg_Sercurity.sg_Sercurity
    Dim strMaPhieu As String
    Dim dtInfo As DataTable
    Dim dtItem As DataTable
    ''' <summary>
    ''' Save reads this to decide whether to number the record and how to undo a failed attempt;
    ''' FormClosing prompts only in New_Form and Edit_Form.
    ''' </summary>
    Dim Mode As sys_InheritsForm.CStatus_Form.Status_Form
    ''' <summary>
    ''' Points at dtInfo's single row, so GetDataControl and SetDataControl move values between it
    ''' and the controls; NewMode or ReadOnlyMode must set it before either is called.
    ''' </summary>
    Dim drInfo As DataRow
    Dim fCT As sys_COUNTER.sys_cCounter
    ''' <summary>
    ''' True when the counter supplied ID2 in NewMode; Save then takes both ID1 and ID2 from the
    ''' counters, otherwise only ID1 and the typed ID2 is kept.
    ''' </summary>
    Dim sdCT As Boolean = False
    Public WithEvents sf As sys_Utility.FormSearch = New sys_Utility.FormSearch
    Dim isChooseFirst As Boolean = False
    Public WithEvents sfKho As sys_Utility.FormSearch = New sys_Utility.FormSearch
    Dim isChooseFirstKho As Boolean = False
    ''' <summary>
    ''' Lookup tables: dtHangHoa feeds the MaHang search and its close check, dtKhoHang the MaKho
    ''' search, and the first row of dtKhoMacDinh gives the warehouse for new lines.
    ''' </summary>
    Dim dtHangHoa As DataTable
    Dim dtKhoHang As DataTable
    Dim dtKhoMacDinh As DataTable
    ''' <summary>
    ''' Created anew on every btnTimHD click; its aaChooseItem event drives
    ''' aaChooseDDH_aaChooseItem.
    ''' </summary>
    Dim WithEvents aaChooseDDH As S03F_Search_DonDatHang


    ''' <summary>
    ''' These are Shared fields of S03M_MuaHang, so constructing the form replaces the values every
    ''' other reader of them sees; this overload makes its own objects and fixes the language code
    ''' to "v".
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        S03M_MuaHang.o = New sys_ConData.sys_ConData
        sec = New sg_Sercurity.sg_Sercurity
        S03M_MuaHang.lg = "v"
        Mode = CStatus_Form.Status_Form.New_Form
        strMaPhieu = ""
        fCT = New sys_COUNTER.sys_cCounter
        ' Assigning a WithEvents field moves the Handles subscriptions to the new instance, so sf_
        ' and sfKho_ handlers follow these objects rather than the ones made at the field
        ' declarations.
        sf = New sys_Utility.FormSearch
        sfKho = New sys_Utility.FormSearch
    End Sub

    ''' <summary>
    ''' Starts a new record with the caller's data, security and user objects; strMaPhieu empty lets
    ''' NewMode build a fresh header unless a row comes back for an empty key.
    ''' </summary>
    Public Sub New(ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String, ByVal User As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        sec = objSec
        S03M_MuaHang.o = objData
        S03M_MuaHang.lg = strLang
        S03M_MuaHang.strUser = User
        Mode = CStatus_Form.Status_Form.New_Form
        strMaPhieu = ""
        fCT = New sys_COUNTER.sys_cCounter
        sf = New sys_Utility.FormSearch
        sfKho = New sys_Utility.FormSearch
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Opens the record MaPhieu in ReadOnly_Form; Load then calls ReadOnlyMode to fetch and lock
    ''' it.
    ''' </summary>
    Public Sub New(ByVal MaPhieu As String, ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String, ByVal User As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        strMaPhieu = MaPhieu
        sec = objSec
        S03M_MuaHang.o = objData
        S03M_MuaHang.lg = strLang
        S03M_MuaHang.strUser = User
        Mode = CStatus_Form.Status_Form.ReadOnly_Form
        fCT = New sys_COUNTER.sys_cCounter
        sf = New sys_Utility.FormSearch
        sfKho = New sys_Utility.FormSearch
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub S03F_HoaDonMuaHang_aaSaveFormatGrids(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.aaSaveFormatGrids
        ' Uses the same layout key that FormatGrid reads, so a saved layout is applied the next
        ' time the grid is formatted.
        sys_Utility.sys_Utility.SaveFormatGrid(g, "S03F_HoaDonMuaHang.g", S03M_MuaHang.o)
    End Sub

    Private Sub S03F_HoaDonMuaHang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Lookups and dates must exist before the mode method fetches the record; any
            ' exception here or rethrown by NewMode or ReadOnlyMode closes the form after their
            ' own message.
            LoadData(0)

            If Mode = CStatus_Form.Status_Form.New_Form Then
                NewMode()
            ElseIf Mode = CStatus_Form.Status_Form.ReadOnly_Form Then
                ReadOnlyMode()
            End If

            sec.aaSet_Control(Me, S03M_MuaHang.lg)
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each function key fires its button only when that button is enabled and visible, so the
    ''' keyboard follows the same state EnableButton set; F6 opens the order search.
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
                ' Moving focus to the button first makes the control being edited lose focus
                ' before the save reads control values.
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
        If e.KeyCode = Keys.F6 Then
            If btnTimHD.Enabled And btnTimHD.Visible Then
                btnTimHD_Click(Nothing, Nothing)
            End If
        End If
    End Sub
    Private Sub btnF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF2.Click
        ' Reloads the stored record by ID1 in read-only mode and then unlocks it, so editing
        ' starts from what is in the database rather than from the controls.
        strMaPhieu = txtID1.aaText
        ReadOnlyMode()
        EditMode()
    End Sub

    Private Sub btnF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF3.Click
        ' The literal text "Nothing" is sent as @ID1; NewMode takes its new-record branch when no
        ' header comes back, or its edit branch if a header with that key exists.
        strMaPhieu = "Nothing"
        NewMode()
    End Sub

    Private Sub btnF4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF4.Click
        Try
            ' Empty grid rows are dropped and the view filter cleared so that validation, totals
            ' and the save see every line.
            g.aaDeleteRowNull()
            dtItem.DefaultView.RowFilter = "1=1"

            Dim strCheck As String = CheckDataBeforeSave()
            If strCheck <> "" Then
                MessageBox.Show(strCheck, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Moves focus off whatever was being edited so its value is in place before totals are
            ' computed and controls copied into drInfo.
            txtGhiChu.Focus()
            TinhTongTien()
            GetDataControl()
            Save()
            SaveMode()
            ' Remembered so a later F2 reloads this record by its saved ID1.
            strMaPhieu = txtID1.aaText
            MessageBox.Show("Lưu thành công!", "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' SaveMode is skipped on failure, so Mode and the enabled controls stay as they were
            ' and the user can correct and save again.
            MessageBox.Show("Lưu thất bại!" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click
        Try
            ' The prompt shows ID2, but Delete matches rows on ID1.
            If MsgBox("Bạn có chắc muốn xoá: " & txtID2.aaText & " ?", MsgBoxStyle.YesNo, "Thong Bao") = MsgBoxResult.No Then
                Exit Sub
            End If
            Delete()
            MsgBox("Xoá thành công!", MsgBoxStyle.OkOnly, "Thong Bao")
            ' F5 is enabled only after ReadOnlyMode or SaveMode, neither of which sets New_Form or
            ' Edit_Form, so closing here does not raise the unsaved-changes prompt.
            Me.Close()
        Catch ex As Exception
            MsgBox("Xoá thất bại, lý do:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub

    Private Sub btnF9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF9.Click
        PrintBC()
    End Sub

    ''' <summary>
    ''' All four counter calls use the key "HoaDonMuaHang": GetCongTo proposes ID2 and GetMaDonViCS
    ''' proposes ID1, while the two Tang methods advance them and are called only inside Save after
    ''' both tables are written.
    ''' </summary>
    Private Function GetCongTo() As String
        Return fCT.aaGetCounter("HoaDonMuaHang")
    End Function

    Private Sub TangCongTo()
        fCT.aaGhiTangCounter("HoaDonMuaHang")
    End Sub

    Private Function GetMaDonViCS() As String
        Return fCT.aaGetMaDVCS("HoaDonMuaHang")
    End Function

    Private Sub TangMaDVCS()
        fCT.aaGhiTangMaDVCS("HoaDonMuaHang")
    End Sub

    ''' <summary>
    ''' Type 0 (form load) also sets both dates to now; Type 1 (refresh link) reloads the combos and
    ''' lookup tables but keeps the dates the user entered.
    ''' </summary>
    Private Sub LoadData(ByVal Type As Integer)
        Try
            Dim dt As DataTable
            Dim clsDM As New S00_DanhMuc.S00C_DanhMuc(S03M_MuaHang.o, S03M_MuaHang.lg)
            dt = clsDM.GetCodeName_NhaCungCap
            cboMaKH.aaDataSource = dt

            dt = clsDM.GetCodeName_NhanVien
            cboMaNVLap.aaDataSource = dt

            dt = clsDM.GetCodeName_ThueSuat
            cboThueSuat.aaDataSource = dt
            If Type = 0 Then
                dtpNgayLap.aaValue = Now
                dtpNgayHT.aaValue = Now
            End If

            ' An empty warehouse code and type 0 are passed, so the lookup is not narrowed to one
            ' warehouse by this form.
            dtHangHoa = GetDataHangHoa("", S03M_MuaHang.lg, 0)
            dtKhoHang = clsDM.GetCodeName_KhoHang
            dtKhoMacDinh = clsDM.GetCodeName_KhoMacDinh

            ''Dinh dang so theo he thong
            S03M_MuaHang.FormatNumReport = clsDM.GetThamSoHeThong("FormatNumReport")
            S03M_MuaHang.FormatDate = clsDM.GetThamSoHeThong("FormatDate")
        Catch ex As Exception
            MsgBox("Không lấy được dữ liệu.", MsgBoxStyle.OkOnly, "Thong bao")
            ' Rethrown after the message so Load's handler closes the form.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Replaces dtInfo and dtItem with new tables for strMaPhieu, so every caller rebinds g
    ''' afterwards; NewMode and ReadOnlyMode do so right away.
    ''' </summary>
    Private Sub GetData()
        Try
            S03M_MuaHang.o.Add_NewCommand("S03S_GetDataInfo_HoaDonMuaHang", sys_ConData.sys_ConData.cmdType.StoredProcedure)
            S03M_MuaHang.o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, strMaPhieu)
            S03M_MuaHang.o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, S03M_MuaHang.lg)
            dtInfo = S03M_MuaHang.o.ExecCommand_ReturnTable(S03M_MuaHang.o.Get_NewCommand)

            S03M_MuaHang.o.Add_NewCommand("S03S_GetDataItem_HoaDonMuaHang", sys_ConData.sys_ConData.cmdType.StoredProcedure)
            S03M_MuaHang.o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, strMaPhieu)
            S03M_MuaHang.o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, S03M_MuaHang.lg)
            dtItem = S03M_MuaHang.o.ExecCommand_ReturnTable(S03M_MuaHang.o.Get_NewCommand)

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
    ''' cboMaNVLap stays disabled whatever IsEnable is; NewMode fills it from the logged-in user
    ''' instead.
    ''' </summary>
    Private Sub SetEnableControl(ByVal IsEnable As Boolean)
        sys_Utility.sys_Utility.Enable_Control(IsEnable, Me)

        g.AllowEditing = IsEnable
        g.AllowDelete = IsEnable
        g.AllowAddNew = IsEnable
        btnTimHD.Enabled = IsEnable
        cboMaNVLap.Enabled = False
    End Sub

    ''' <summary>
    ''' The flags map in order to F2 edit, F3 new, F4 save, F5 delete and F9 print; security
    ''' permissions are applied after them and may change them.
    ''' </summary>
    Private Sub EnableButton(ByVal Sua As Boolean, ByVal Them As Boolean, ByVal Luu As Boolean, ByVal Xoa As Boolean, ByVal InAn As Boolean)
        btnF2.Enabled = Sua
        btnF3.Enabled = Them
        btnF4.Enabled = Luu
        btnF5.Enabled = Xoa
        btnF9.Enabled = InAn
        sec.aaSetPermission(Me)
        ' A locked record (link disabled, box checked) loses edit and delete; for example
        ' ReadOnlyMode's (True, True, False, True, True) leaves only new and print.
        If Me.LnkKhoaSo.Enabled = False Then
            Me.chkKhoaSo.Enabled = Me.LnkKhoaSo.Enabled
            If Me.chkKhoaSo.aaChecked = True Then
                If Me.btnF5.Enabled = True Then Me.btnF5.Enabled = False
                If Me.btnF2.Enabled = True Then Me.btnF2.Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Returns every failing rule joined with line breaks, empty meaning the data may be saved;
    ''' focus goes to the first failing field in the order ID2, customer, posting date, and line
    ''' errors move no focus.
    ''' </summary>
    Private Function CheckDataBeforeSave() As String
        Dim strMsg As String = ""
        Dim cFocus As Integer = 0

        If txtID2.aaText = "" Then
            strMsg = "Chưa nhập mã phiếu." & vbCrLf
            If cFocus = 0 Then cFocus = 1
        End If
        Dim strCheck As String = ""
        ' Runs even when ID2 is empty, so an empty code can produce two messages.
        If Not sys_Utility.sys_Utility.KiemTraQuyTacNhapMaChuongTrinh(txtID2.aaText, strCheck) Then
            strMsg &= "Mã phiếu " & strCheck & vbCrLf
            If cFocus = 0 Then cFocus = 1
        End If


        If cboMaKH.aaValueCode = "" Then
            strMsg &= "Chưa chọn khách hàng." & vbCrLf
            If cFocus = 0 Then cFocus = 2
        End If

        ' Select() leaves out rows marked Deleted.
        If dtItem.Select().Length = 0 Then
            strMsg &= "Chưa nhập hàng hoá." & vbCrLf
        End If

        ' A date that formats as 19000101 is treated as not entered.
        If Format(dtpNgayHT.aaValue, "yyyyMMdd") = "19000101" Then
            strMsg &= "Ngày HT không được để trống." & vbCrLf
            If cFocus = 0 Then cFocus = 3
        End If

        For i As Integer = 0 To dtItem.Rows.Count - 1 Step 1
            ' Reading a field of a Deleted row throws, so only live lines are checked; the loop
            ' stops at the first line without a warehouse.
            If dtItem.Rows(i).RowState <> DataRowState.Deleted And dtItem.Rows(i).RowState <> DataRowState.Detached Then
                If dtItem.Rows(i)("MaKho").ToString.Trim.Length = 0 Then
                    strMsg &= "Lưới dữ liệu chưa nhập kho hàng."
                    Exit For
                End If
            End If
        Next


        Select Case cFocus
            Case 1
                txtID2.Focus()
            Case 2
                cboMaKH.Focus()
            Case 3
                dtpNgayHT.Focus()
        End Select

        Return strMsg
    End Function

    ''' <summary>
    ''' Must run after Save has set ID1, because it stamps txtID1 onto each live line as the link to
    ''' the header; writing Huy on the header also marks it changed for an edit.
    ''' </summary>
    Private Sub GetDataForSave()
        Try
            Dim dr As DataRow
            dtInfo.Rows(0)("Huy") = 0

            For Each dr In dtItem.Rows
                If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                    dr("ID1") = txtID1.aaText
                    dr("Huy") = 0
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Each attempt opens a transaction, numbers a new record, writes header then lines, advances
    ''' the counters and commits; a failure rolls back, resets row states for the next attempt, and
    ''' the fourth failure is rethrown to btnF4_Click.
    ''' </summary>
    Private Sub Save()
        Try
            ' The loop runs i = 0 to 3, which is four attempts.
            Dim cFor As Integer = 3
            ' The lines as they stand before the first attempt, for an edit to go back to.
            Dim bakItem As DataTable = dtItem.Copy()
            For i As Integer = 0 To cFor Step 1
                Try
                    S03M_MuaHang.o.BeginTransaction()

                    ' IDs are fetched again on every attempt, so a retry uses whatever the counter
                    ' returns then rather than the value that failed; the new ID1 is copied to
                    ' txtID1 for GetDataForSave.
                    If Mode = CStatus_Form.Status_Form.New_Form And sdCT Then
                        dtInfo.Rows(0)("ID1") = GetMaDonViCS()
                        dtInfo.Rows(0)("ID2") = GetCongTo()

                        txtID1.aaText = dtInfo.Rows(0)("ID1")
                        txtID2.aaText = dtInfo.Rows(0)("ID2")
                    ElseIf Mode = CStatus_Form.Status_Form.New_Form And Not sdCT Then
                        dtInfo.Rows(0)("ID1") = GetMaDonViCS()
                        txtID1.aaText = dtInfo.Rows(0)("ID1")
                    End If

                    GetDataForSave()
                    S03M_MuaHang.o.Add_NewCommand("select * from S03T_HoaDonMua_INFO", sys_ConData.sys_ConData.cmdType.Text)
                    ' Header first, then lines; both writes build their updates from the column
                    ' lists of these select statements.
                    S03M_MuaHang.o.UpdateTable(S03M_MuaHang.o.Get_NewCommand, dtInfo)

                    S03M_MuaHang.o.Add_NewCommand("select * from S03T_HoaDonMua_ITEM", sys_ConData.sys_ConData.cmdType.Text)
                    S03M_MuaHang.o.UpdateTable(S03M_MuaHang.o.Get_NewCommand, dtItem)

                    ' Counters are advanced only after both tables were written without error in
                    ' this attempt.
                    If Mode = CStatus_Form.Status_Form.New_Form And sdCT Then
                        TangMaDVCS()
                        TangCongTo()
                    ElseIf Mode = CStatus_Form.Status_Form.New_Form And Not sdCT Then
                        TangMaDVCS()
                    End If

                    S03M_MuaHang.o.CommitTransaction()
                    Exit For
                Catch ex As Exception
                    Dim dr As DataRow
                    S03M_MuaHang.o.RollBackTransaction()
                    If Mode = CStatus_Form.Status_Form.New_Form Then
                        ' After the rollback nothing was stored, so all rows are accepted and
                        ' marked Added again to be inserted on the next attempt, whatever state
                        ' the failed update left them in.
                        dtInfo.AcceptChanges()
                        dtInfo.Rows(0).SetAdded()

                        dtItem.AcceptChanges()
                        For Each dr In dtItem.Rows
                            If dr.RowState <> DataRowState.Deleted And dr.RowState <> DataRowState.Detached Then
                                dr.SetAdded()
                            End If
                        Next
                        ' Only a new record waits 1.5 seconds before the next attempt.
                        Thread.Sleep(1500)
                    Else
                        ' An edit gets back the line states that the rolled-back writes accepted;
                        ' GetDataForSave marks the header changed again.
                        dtItem.Clear() : dtItem.Merge(bakItem)
                    End If

                    ' After the last attempt the error goes back up; earlier failures fall through
                    ' to the next attempt.
                    If i = cFor Then Throw ex
                End Try
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Soft delete: Huy is set to 1 on the header and on every line with this ID1, both in one
    ''' transaction that is rolled back if either statement fails.
    ''' </summary>
    Private Sub Delete()
        Try
            S03M_MuaHang.o.BeginTransaction()

            S03M_MuaHang.o.Add_NewCommand("Update S03T_HoaDonMua_INFO set Huy = 1 where ID1=@ID1", sys_ConData.sys_ConData.cmdType.Text)
            S03M_MuaHang.o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, txtID1.aaText)
            S03M_MuaHang.o.ExecCommand_NoReturn(S03M_MuaHang.o.Get_NewCommand)

            S03M_MuaHang.o.Add_NewCommand("Update S03T_HoaDonMua_ITEM set Huy = 1 where ID1=@ID1", sys_ConData.sys_ConData.cmdType.Text)
            S03M_MuaHang.o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, txtID1.aaText)
            S03M_MuaHang.o.ExecCommand_NoReturn(S03M_MuaHang.o.Get_NewCommand)

            S03M_MuaHang.o.CommitTransaction()
        Catch ex As Exception
            S03M_MuaHang.o.RollBackTransaction()
            Throw ex
        End Try
    End Sub

    Private Sub FormatGrid()
        Dim i As Integer
        Try
            ' The current row is reset before the stored layout is applied.
            g.Row = -1
            sys_Utility.sys_Utility.SetFormatGrid(g, "S03F_HoaDonMuaHang.g", S03M_MuaHang.o, S03M_MuaHang.lg)
            For i = g.Cols.Fixed To g.Cols.Count - 1 Step 1
                ' Columns given a width from 0 to 5 are hidden, e.g. width 3 is hidden while a
                ' negative width stays visible.
                If g.Cols(i).Width <= 5 And g.Cols(i).Width >= 0 Then
                    g.Cols(i).Visible = False
                End If
            Next
        Catch ex As Exception
            ' Only a message: a missing layout does not stop NewMode or ReadOnlyMode.
            MsgBox("Không lấy được định dạng lưới.", MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub

    ''' <summary>
    ''' TienHang is the sum of ThanhTien, tax is TienHang times the selected rate's displayed name
    ''' divided by 100, ChiPhi is summed from the lines, and TongTien adds all three; e.g. 1,000,000
    ''' at "10" with 50,000 cost gives 100,000 tax and 1,150,000 total.
    ''' </summary>
    Private Sub TinhTongTien()
        Try
            txtTienHang.aaText = sys_Utility.sys_Utility.Sum_Col(dtItem, "ThanhTien")
            'Tien thue
            If cboThueSuat.aaValueCode.ToString.Trim.Length > 0 Then
                txtTienThue.aaText = (CDec(txtTienHang.aaText) * CDec(IIf(cboThueSuat.aaValueName & "" = "", 0, cboThueSuat.aaValueName))) / 100
            Else
                txtTienThue.aaText = 0
            End If
            txtChiPhi.aaText = sys_Utility.sys_Utility.Sum_Col(dtItem, "ChiPhi")

            txtTongTien.aaText = CDec(txtTienHang.aaText) + CDec(txtTienThue.aaText) + CDec(txtChiPhi.aaText)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the product lookup; its Code, Name and DVT columns are what the MaHang search and
    ''' its handlers read.
    ''' </summary>
    Public Function GetDataHangHoa(ByVal KhoHang As String, ByVal lang As String, ByVal Type As Integer) As DataTable
        Try
            S03M_MuaHang.o.Add_NewCommand("S00S_GetDataHangHoa", sys_ConData.sys_ConData.cmdType.StoredProcedure)
            S03M_MuaHang.o.Add_MyParametersCommand("@KhoHang", SqlDbType.NVarChar, KhoHang)
            S03M_MuaHang.o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lang)
            S03M_MuaHang.o.Add_MyParametersCommand("@Type", SqlDbType.Int, Type)
            Return S03M_MuaHang.o.ExecCommand_ReturnTable(S03M_MuaHang.o.Get_NewCommand)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Replaces the current lines with those of purchase order MaDDH and takes its tax rate; the
    ''' new lines have no warehouse, so CheckDataBeforeSave refuses the save until each one gets
    ''' one.
    ''' </summary>
    Public Sub GetData_DonDatHangMua(ByVal MaDDH As String)
        Try
            'Xoa bo du lieu dang chon
            For i As Integer = 0 To dtItem.Rows.Count - 1 Step 1
                If dtItem.Rows(i).RowState <> DataRowState.Deleted And dtItem.Rows(i).RowState <> DataRowState.Detached Then
                    ' Deleting an Added row removes it from Rows, while a loaded row stays in
                    ' place marked Deleted; stepping back and then skipping past trailing deleted
                    ' rows handles both, e.g. two loaded rows end with both marked Deleted and the
                    ' loop exiting at index 1.
                    dtItem.Rows(i).Delete()
                    i -= 1
                    If dtItem.Rows.Count = 0 Then Exit For

                    For j As Integer = i + 1 To dtItem.Rows.Count - 1
                        If dtItem.Rows(j).RowState = DataRowState.Deleted Or dtItem.Rows(j).RowState = DataRowState.Detached Then
                            i = j
                        End If
                    Next
                    If i = dtItem.Rows.Count - 1 Then
                        Exit For
                    End If
                End If
            Next

            S03M_MuaHang.o.Add_NewCommand("Select * from S03T_DonDatHangMua_INFO where ID1 = @ID1", sys_ConData.sys_ConData.cmdType.Text)
            S03M_MuaHang.o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, MaDDH)
            Dim dt As DataTable = S03M_MuaHang.o.ExecCommand_ReturnTable(S03M_MuaHang.o.Get_NewCommand)
            If dt.Rows.Count > 0 Then
                ' Only the tax rate is taken from the order header, by setting the combo's code.
                cboThueSuat.aaValueCode = dt.Rows(0)("ThueSuat")
            End If

            S03M_MuaHang.o.Add_NewCommand("S03S_GetData_DonDatHangMua", sys_ConData.sys_ConData.cmdType.StoredProcedure)
            S03M_MuaHang.o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, MaDDH)
            S03M_MuaHang.o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, S03M_MuaHang.lg)
            Dim dtItem_DDH As DataTable = S03M_MuaHang.o.ExecCommand_ReturnTable(S03M_MuaHang.o.Get_NewCommand)

            Dim drNew As DataRow
            For Each dr As DataRow In dtItem_DDH.Rows
                drNew = dtItem.NewRow
                drNew("MaKho") = ""
                drNew("TenKho") = ""
                drNew("MaHang") = dr("MaHang")
                drNew("TenHang") = dr("TenHang")
                drNew("DVT") = dr("DVT")
                drNew("SoLuong") = dr("SoLuong")
                drNew("DonGia") = dr("DonGia")
                drNew("ThanhTien") = dr("ThanhTien")
                ' STTien 0 lets g_AfterEdit keep recomputing ThanhTien from quantity and price on
                ' these lines.
                drNew("STTien") = 0
                dtItem.Rows.Add(drNew)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Called at the start of NewMode so a new record shows zero totals and today's dates.
    ''' </summary>
    Public Sub RefeshDataControl()
        txtTienHang.aaText = 0
        txtTienThue.aaText = 0
        txtChiPhi.aaText = 0
        txtTongTien.aaText = 0
        dtpNgayLap.aaValue = DateTime.Now
        dtpNgayHT.aaValue = DateTime.Now
    End Sub

    Private Sub PrintBC()
        Try
            Dim dr As DataRow
            Dim dtParameter As New DataTable

            Dim dtCompany As DataTable
            ' These locals hide the fields, which is why the copies are taken through Me; copying
            ' keeps the added name columns out of the tables bound to the form.
            Dim dtInfo, dtItem As DataTable
            Dim dsPrint As New DataSet
            dtCompany = S03M_MuaHang.GetCompanyInfo(0)
            dtCompany.TableName = "dtCompany"

            dtInfo = Me.dtInfo.Copy
            dtInfo.TableName = "dtInfo"

            dtItem = Me.dtItem.Copy
            dtItem.TableName = "dtItem"

            dtInfo.Columns.Add("TenKH")
            dtInfo.Columns.Add("TenNVLap")

            ' Needs dtInfo to hold its header row; the names come from the combos' displayed text,
            ' not from the database.
            dr = dtInfo.Rows(0)
            dr("TenKH") = cboMaKH.aaValueName
            dr("TenNVLap") = cboMaNVLap.aaValueName

            dtParameter.Columns.Add("FormatNum")
            dtParameter.Columns.Add("FormatDate")

            dr = dtParameter.NewRow
            dr("FormatNum") = S03M_MuaHang.FormatNumReport
            dr("FormatDate") = S03M_MuaHang.FormatDate

            dtParameter.Rows.Add(dr)
            dtParameter.TableName = "ThamSo"

            dsPrint.Tables.Add(dtCompany)
            dsPrint.Tables.Add(dtInfo)
            dsPrint.Tables.Add(dtItem)
            dsPrint.Tables.Add(dtParameter)

            ' The DataSet carries four tables (dtCompany, dtInfo, dtItem, ThamSo) to the report
            ' named after this form.
            Dim f As POSReport.frmReport = New POSReport.frmReport(dsPrint, "S03F_HoaDonMuaHang", S03M_MuaHang.o, S03M_MuaHang.lg)
            f.Show()
        Catch ex As Exception
            MsgBox("Lỗi:" & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub

    ''' <summary>
    ''' Loads strMaPhieu; with no header it adds a blank row and shows the counter IDs, with a
    ''' header it switches to editing that record, and in both cases the employee combo is set from
    ''' the logged-in user.
    ''' </summary>
    Private Sub NewMode()
        Try
            RefeshDataControl()
            GetData()
            ' Redraw is off while the new table is bound and the layout applied, then switched
            ' back on.
            g.Redraw = False
            g.DataSource = dtItem
            FormatGrid()
            g.Redraw = True

            If dtInfo.Rows.Count = 0 Then
                drInfo = dtInfo.NewRow

                Mode = CStatus_Form.Status_Form.New_Form
                dtInfo.Rows.Add(drInfo)

                ' These are only shown: Save fetches the IDs again at save time in New_Form and
                ' overwrites both text boxes.
                txtID1.aaText = GetMaDonViCS()
                txtID2.aaText = GetCongTo()

                SetEnableControl(True)
                EnableButton(False, True, True, False, False)
                ' An empty ID2 from the counter means manual numbering: the field is opened for
                ' typing and Save keeps what the user enters.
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
            cboMaNVLap.aaValueCode = S03M_MuaHang.GetEmpID_byUser(S03M_MuaHang.o, S03M_MuaHang.strUser, S03M_MuaHang.lg)
        Catch ex As Exception
            MsgBox("Lỗi:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reloads and locks the record; when no header comes back, drInfo, Mode and the controls keep
    ''' their previous state.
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
    ''' Does not reload data, so callers must have loaded the record first, as btnF2_Click does; ID2
    ''' stays locked so the key cannot change during an edit.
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

    ''' <summary>
    ''' Save_Form is not one of the modes FormClosing asks about, so the form closes without a
    ''' prompt after a save.
    ''' </summary>
    Private Sub SaveMode()
        SetEnableControl(False)
        EnableButton(True, True, False, True, True)
        txtID2.Enabled = False
        Mode = CStatus_Form.Status_Form.Save_Form
    End Sub

    Private Sub g_AfterAddRow(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g.AfterAddRow
        Try
            ' A new line takes the first default warehouse when one exists, and otherwise keeps an
            ' empty MaKho that the save check will reject.
            If dtKhoMacDinh.Rows.Count > 0 Then
                g(e.Row, "MaKho") = dtKhoMacDinh.Rows(0)("Code")
                g(e.Row, "TenKho") = dtKhoMacDinh.Rows(0)("Name")
            End If
            g(e.Row, "SoLuong") = 0
            g(e.Row, "ChiPhi") = 0
            g(e.Row, "DonGia") = 0
            g(e.Row, "ThanhTien") = 0
            ' False here compares equal to 0 in g_AfterEdit, so new lines start with ThanhTien
            ' computed from quantity and price.
            g(e.Row, "STTien") = False
            g(e.Row, "ID1") = txtID1.aaText
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' While STTien is 0, editing quantity, price or cost sets ThanhTien to quantity times price
    ''' with empty cells as 0; editing ThanhTien sets price to ThanhTien divided by quantity and
    ''' STTien to 1 when that product does not give back ThanhTien exactly.
    ''' </summary>
    Private Sub g_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g.AfterEdit
        Try
            If g.Cols(e.Col).Name.ToLower = "SoLuong".ToLower Or g.Cols(e.Col).Name.ToLower = "DonGia".ToLower Or g.Cols(e.Col).Name.ToLower = "ChiPhi".ToLower Then
                ' Once STTien is 1, edits to quantity, price or cost leave ThanhTien and the
                ' totals unchanged.
                If g(g.Row, "STTien") = 0 Then
                    Dim ThanhTienTam As Double = IIf(IsDBNull(g(g.Row, "SoLuong")), 0, g(g.Row, "SoLuong")) * IIf(IsDBNull(g(g.Row, "DonGia")), 0, g(g.Row, "DonGia"))

                    g(g.Row, "ThanhTien") = ThanhTienTam

                    If g(g.Row, "ThanhTien") = g(g.Row, "SoLuong") * g(g.Row, "DonGia") Then
                        g(g.Row, "STTien") = 0
                    Else
                        g(g.Row, "STTien") = 1
                    End If

                    ' Totals are refreshed here and after a ThanhTien edit, so the header figures
                    ' follow each line change.
                    TinhTongTien()
                    Exit Sub
                End If
            ElseIf g.Cols(e.Col).Name.ToLower = "ThanhTien".ToLower Then
                g(g.Row, "DonGia") = g(g.Row, "ThanhTien") / g(g.Row, "SoLuong")
                If g(g.Row, "ThanhTien") = g(g.Row, "SoLuong") * g(g.Row, "DonGia") Then
                    g(g.Row, "STTien") = 0
                Else
                    g(g.Row, "STTien") = 1
                End If
                TinhTongTien()
            End If
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter in a MaHang or MaKho cell opens the matching search, seeded with the text typed so far
    ''' and matching on Code or Name.
    ''' </summary>
    Private Sub g_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles g.KeyDownEdit
        Try
            If e.KeyCode = Keys.Enter Then
                If g.Cols(e.Col).Name.ToLower = "MaHang".ToLower Then
                    If dtHangHoa.Rows.Count = 0 Then
                        MsgBox("Không có hàng hoá.", MsgBoxStyle.OkOnly, "Thong Bao")
                    Else
                        sf.A_LoadInfo(dtHangHoa, "Mã hàng|Tên hàng|DVT", "100|150|100", "Search Hang Hoa", g.Editor.Text, "Code|Name", "dd/MM/yyyy", "#,##0.##")
                        isChooseFirst = True
                        sf.ShowDialog()
                    End If
                ElseIf g.Cols(e.Col).Name.ToLower = "MaKho".ToLower Then
                    If dtKhoHang.Rows.Count = 0 Then
                        MsgBox("Không có kho.", MsgBoxStyle.OkOnly, "Thong Bao")
                    Else
                        sfKho.A_LoadInfo(dtKhoHang, "Mã kho|Tên kho", "100|150", "Search Kho hang", g.Editor.Text, "Code|Name", "dd/MM/yyyy", "#,##0.##")
                        isChooseFirstKho = True
                        sfKho.ShowDialog()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtGhiChu_aaKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGhiChu.aaKeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the note field moves the user into the first data cell of g.
            g.StartEditing(g.Rows.Fixed, g.Cols.Fixed, ChrW(0))
        End If
    End Sub

    Private Sub cboThueSuat_aaItemSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboThueSuat.aaItemSelected
        Try
            ' Errors are ignored so choosing a tax rate can't interrupt the user.
            TinhTongTien()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboMaKH_aaItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMaKH.aaItemChanged
        Try
            Dim S00_objDanhMuc As New S00_DanhMuc.S00C_DanhMuc(S03M_MuaHang.o, S03M_MuaHang.lg)
            ' Address and phone are refilled from the chosen customer and cleared when no row is
            ' found; appending "" turns a DBNull into an empty string.
            Dim dt As DataTable = S00_objDanhMuc.GetDataInfo_KhachHang(cboMaKH.aaValueCode)

            If dt.Rows.Count = 0 Then
                txtDiaChi.aaText = ""
                txtDienThoai.aaText = ""
            Else
                txtDiaChi.aaText = dt.Rows(0)("DiaChi") & ""
                txtDienThoai.aaText = dt.Rows(0)("DienThoai") & ""
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub aaChooseDDH_aaChooseItem(ByVal ID1 As String, ByVal ID2 As String) Handles aaChooseDDH.aaChooseItem
        Try
            txtDonDatHang.aaText = ID1
            txtDonDatHang2.aaText = ID2

            ' The order's lines replace the current ones before g is rebound, reformatted and the
            ' totals recomputed.
            GetData_DonDatHangMua(ID1)
            g.DataSource = dtItem
            FormatGrid()

            TinhTongTien()
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub

    Private Sub btnTimHD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimHD.Click
        Try
            ' Passes this form's shared data, security, language and user objects to the order
            ' search, shown modally.
            aaChooseDDH = New S03F_Search_DonDatHang(S03M_MuaHang.o, sec, S03M_MuaHang.lg, S03M_MuaHang.strUser)
            aaChooseDDH.ShowDialog()
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub

    Private Sub sf_aaFormClose() Handles sf.aaFormClose
        Try
            ' If the editor text is not a product Code, the code, name and unit are cleared and
            ' editing restarts on the column before MaHang.
            If dtHangHoa.Select("Code= '" & g.Editor.Text & "'").Length = 0 Then
                g.Editor.Text = ""
                g(g.Row, "TenHang") = ""
                g(g.Row, "DVT") = ""

                g.StartEditing(g.Row, g.Cols("MaHang").Index - 1)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub sf_aaItemSelected(ByVal dr As System.Data.DataRow, ByVal Multi As Boolean) Handles sf.aaItemSelected
        Try
            g.Editor.Text = dr("Code")
            g(g.Row, "TenHang") = dr("Name")
            g(g.Row, "DVT") = dr("DVT")
            ' Editing moves on to the DVT column once code, name and unit are filled.
            g.StartEditing(g.Row, g.Cols("DVT").Index)
            TinhTongTien()
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Form Search Kho hang"
    Private Sub sfKho_aaFormClose() Handles sfKho.aaFormClose
        Try
            ' Same check as for products: a warehouse code not in dtKhoHang is cleared with its
            ' name and editing restarts on the column before MaKho.
            If dtKhoHang.Select("Code = '" & g.Editor.Text & "'").Length = 0 Then
                g.Editor.Text = ""
                g(g.Row, "TenKho") = ""

                g.StartEditing(g.Row, g.Cols("MaKho").Index - 1)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub sfKho_aaItemSelected(ByVal dr As System.Data.DataRow, ByVal Multi As Boolean) Handles sfKho.aaItemSelected
        Try
            g.Editor.Text = dr("Code")
            g(g.Row, "TenKho") = dr("Name")
            ' ID1 is stamped again here so the line carries the header key shown at this moment.
            g(g.Row, "ID1") = txtID1.aaText
            g.StartEditing(g.Row, g.Cols("TenKho").Index)
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub S03F_HoaDonMuaHang_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only New_Form and Edit_Form prompt; the message and title are picked by whether the
        ' language code is "v", and No cancels the close.
        If Mode = CStatus_Form.Status_Form.New_Form Or Mode = CStatus_Form.Status_Form.Edit_Form Then
            Dim strMsg As String = IIf(S03M_MuaHang.lg.ToLower = "v", S03M_MuaHang.MsgCloseV, S03M_MuaHang.MsgCloseE)
            Dim strTitle As String = IIf(S03M_MuaHang.lg.ToLower = "v", S03M_MuaHang.MsgTitleV, S03M_MuaHang.MsgTitleE)

            If MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub lnkRefesh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRefesh.LinkClicked
        ' Type 1 reloads the lookup lists without resetting the dates.
        LoadData(1)
    End Sub
End Class
