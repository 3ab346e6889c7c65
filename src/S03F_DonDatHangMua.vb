' Backs a document-entry form whose header fields bind to row 0 of a header table and whose grid
' binds to an item table, both loaded by stored procedures keyed on strMaPhieu. The constructor
' sets Mode, and Load fills the lookup combos through LoadData, then enters NewMode or
' ReadOnlyMode. The F2 to F5 buttons move the form between edit, new, save and soft-delete states,
' and EnableButton decides which of them can run. Grid edits recompute line amounts and header
' totals through TinhTongTien. Save writes both tables in one transaction, takes codes from fCT
' for new documents, and tries up to four times.
Imports sys_ConData
Imports sys_ConData.sys_ConData
Imports sys_InheritsForm
Imports sys_Utility
Imports sg_Controls
Imports sg_Sercurity
Imports System.Threading
Public Class S03F_DonDatHangMua
    Private sec As sg_Sercurity.sg_Sercurity
    Private o As sys_ConData.sys_ConData
    Public lg As String = "v"
    Private strUser As String = ""
    Private strMaPhieu As String
    ''' <summary>
    ''' dtInfo holds the header, whose row 0 becomes drInfo; dtItem is the grid's data source, and
    ''' both are replaced on every GetData.
    ''' </summary>
    Private dtInfo, dtItem As DataTable
    ''' <summary>
    ''' Chooses the code-generation branch in Save, the recovery branch after a failed save, and
    ''' whether FormClosing asks for confirmation.
    ''' </summary>
    Private Mode As CStatus_Form.Status_Form
    Private drInfo As DataRow
    Private fCT As sys_COUNTER.sys_cCounter
    ''' <summary>
    ''' True when NewMode got a non-empty ID2 from GetCongTo; Save then regenerates ID2 and
    ''' increments both counters. False means the user typed ID2, so only the ID1 counter is taken.
    ''' </summary>
    Private sdCT As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so the aaItemSelected and aaFormClose handlers below receive its events.
    ''' </summary>
    Public WithEvents sf As New FormSearch
    Private isChooseFirst As Boolean = False
    ''' <summary>
    ''' Loaded once in LoadData and reused as the search list and as the lookup that checks typed
    ''' item codes.
    ''' </summary>
    Private dtHangHoa As DataTable
    ''' <summary>
    ''' Creates its own data and security objects and leaves strUser empty.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        o = New sys_ConData.sys_ConData
        sec = New sg_Sercurity.sg_Sercurity
        lg = "v"
        Mode = CStatus_Form.Status_Form.New_Form
        strMaPhieu = ""
        fCT = New sys_COUNTER.sys_cCounter
        sf = New FormSearch()
    End Sub
    Public Sub New(ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String, ByVal User As String)
        InitializeComponent()
        sec = objSec
        o = objData
        lg = strLang
        strUser = User
        Mode = CStatus_Form.Status_Form.New_Form
        strMaPhieu = ""
        fCT = New sys_COUNTER.sys_cCounter
        sf = New FormSearch()
    End Sub
    ''' <summary>
    ''' Opens an existing document by key in read-only mode.
    ''' </summary>
    Public Sub New(ByVal MaPhieu As String, ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String, ByVal User As String)
        InitializeComponent()
        strMaPhieu = MaPhieu
        sec = objSec
        o = objData
        lg = strLang
        strUser = User
        Mode = CStatus_Form.Status_Form.ReadOnly_Form
        fCT = New sys_COUNTER.sys_cCounter
        sf = New FormSearch()
    End Sub
#Region "Các hàm dùng chung"
    ''' <summary>
    ''' Saves the grid layout under the same key that FormatGrid reads.
    ''' </summary>
    Private Sub S03F_DonDatHangMua_aaSaveFormatGrids(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.aaSaveFormatGrids
        sys_Utility.sys_Utility.SaveFormatGrid(g, "S03F_DonDatHangMua.g", o)
    End Sub
    ''' <summary>
    ''' LoadData runs first so the combos have their lists before SetDataControl writes values into
    ''' them. The mode methods and LoadData show their own message and rethrow, so any failure here
    ''' just closes the form.
    ''' </summary>
    Private Sub S03F_DonDatHangMua_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadData(0)

            If Mode = CStatus_Form.Status_Form.New_Form Then
                NewMode()
            ElseIf Mode = CStatus_Form.Status_Form.ReadOnly_Form Then
                ReadOnlyMode()
            End If
            sec.aaSet_Control(Me, lg)
        Catch ex As Exception
            Me.Close()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Each key runs its button's handler only when that button is enabled and visible, so the
    ''' limits set by EnableButton apply to shortcuts too.
    ''' </summary>
    Private Sub MyFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            If btnF2.Enabled And btnF2.Visible = True Then btnF2_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F3 Then
            If btnF3.Enabled And btnF3.Visible = True Then btnF3_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F4 Then
            If btnF4.Enabled And btnF4.Visible = True Then
                ' Focusing the button first moves focus off the field being edited, so its
                ' validation (for example the deposit total) runs before saving.
                btnF4.Focus()
                btnF4_Click(Nothing, Nothing)
            End If
        End If
        If e.KeyCode = Keys.F5 Then
            If btnF5.Enabled And btnF5.Visible = True Then btnF5_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F9 Then
            If btnF9.Enabled And btnF9.Visible = True Then btnF9_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Reloads the stored record by its ID1 before editing, which throws away any unsaved screen
    ''' changes.
    ''' </summary>
    Private Sub btnF2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF2.Click
        strMaPhieu = txtID1.aaText
        ReadOnlyMode()
        EditMode()
    End Sub
    Private Sub btnF3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF3.Click
        ' The literal text is sent as @ID1, and NewMode starts a new document only if no header
        ' row comes back for it.
        strMaPhieu = "Nothing"
        NewMode()
    End Sub
    ''' <summary>
    ''' The order matters: blank grid rows are dropped, the filter is cleared so every line is
    ''' checked and saved, focus leaves the grid to commit the open cell, totals are recomputed, and
    ''' control values are copied into drInfo before Save writes it.
    ''' </summary>
    Private Sub btnF4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF4.Click
        Try
            Me.g.aaDeleteRowNull()
            dtItem.DefaultView.RowFilter = "1=1"
            Dim msgErr As String = CheckDataBeforeSave()
            If msgErr <> "" Then
                MessageBox.Show(msgErr, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            txtGhiChu.Focus()

            TinhTongTien()
            GetDataControl()
            Save()

            ' SaveMode sets Mode to Save_Form, so closing the form afterwards does not ask for
            ' confirmation.
            SaveMode()
            ' For a new document ID1 now holds the generated code, so a later F2 reloads this
            ' record.
            strMaPhieu = txtID1.aaText
            MessageBox.Show("Lưu thành công!", "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Lưu thất bại!" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub btnF5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF5.Click
        Try
            ' Confirms using the visible code, and closes the form after a successful soft delete.
            If MsgBox("Bạn có chắc muốn xoá: " & txtID2.aaText & " ?", MsgBoxStyle.YesNo, "Thong Bao") = MsgBoxResult.No Then Exit Sub
            Delete()
            MsgBox("Xoá thành công!", MsgBoxStyle.OkOnly, "Thong Bao")
            Me.Close()
        Catch ex As Exception
            MsgBox("Xoá thất bại, lý do:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
    Private Sub btnF9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF9.Click

    End Sub
    ''' <summary>
    ''' Every counter helper uses the same key; Save calls the increment helpers only after both
    ''' tables have been written without an exception.
    ''' </summary>
    Private Function GetCongTo() As String
        Return fCT.aaGetCounter("DonDatHangMua")
    End Function
    Private Sub TangCongTo()
        fCT.aaGhiTangCounter("DonDatHangMua")
    End Sub
    Private Function GetMaDonViCS() As String
        Return fCT.aaGetMaDVCS("DonDatHangMua")
    End Function
    Private Sub TangMaDVCS()
        fCT.aaGhiTangMaDVCS("DonDatHangMua")
    End Sub
    ''' <summary>
    ''' Type 0 also resets both dates, which Load uses. Type 1, from the refresh link, only reloads
    ''' the lists. After showing its message it rethrows, so Load closes the form.
    ''' </summary>
    Private Sub LoadData(ByVal Type As Integer)
        Try
            Dim objCode As New S00_DanhMuc.S00C_DanhMuc(o, lg)
            Dim dt As DataTable : dt = objCode.GetCodeName_NhaCungCap
            cboMaKH.aaDataSource = dt
            Dim dt_NV As DataTable : dt_NV = objCode.GetCodeName_NhanVien
            cboMaNVLap.aaDataSource = dt_NV

            Dim dtTS As DataTable : dtTS = objCode.GetCodeName_ThueSuat
            cboThueSuat.aaDataSource = dtTS
            If Type = 0 Then
                dtpNgayLap.aaValue = (Now())
                dtpNgayGiao.aaValue = (Now())
            End If
            dtHangHoa = GetDataHangHoa("", lg, 0)

        Catch ex As Exception
            MsgBox("Không lấy được dữ liệu.", MsgBoxStyle.OkOnly, "Thong bao")
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Both procedures take the same key and language; the returned tables replace dtInfo and
    ''' dtItem, so callers must rebind drInfo and the grid afterwards.
    ''' </summary>
    Private Sub GetData()
        Try
            o.Add_NewCommand("S03S_GetDataInfo_DonDatHangMua", cmdType.StoredProcedure)
            o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, strMaPhieu)
            o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
            dtInfo = o.ExecCommand_ReturnTable(o.Get_NewCommand())

            o.Add_NewCommand("S03S_GetDataItem_DonDatHangMua", cmdType.StoredProcedure)
            o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, strMaPhieu)
            o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
            dtItem = o.ExecCommand_ReturnTable(o.Get_NewCommand())
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Must run before Save so the header row carries the edited control values.
    ''' </summary>
    Private Sub GetDataControl()
        sys_Utility.sys_Utility.GetDataFromControl(drInfo, Me)
    End Sub
    Private Sub SetDataControl()
        sys_Utility.sys_Utility.SetDataToControl(drInfo, Me)
    End Sub
    ''' <summary>
    ''' The staff combo stays disabled in every mode because NewMode fills it from the logged-in
    ''' user.
    ''' </summary>
    Private Sub SetEnableControl(ByVal IsEnable As Boolean)
        sys_Utility.sys_Utility.Enable_Control(IsEnable, Me)
        g.AllowEditing = IsEnable
        g.AllowAddNew = IsEnable
        g.AllowDelete = IsEnable
        cboMaNVLap.Enabled = False
    End Sub
    ''' <summary>
    ''' Sets the five buttons and then calls sec.aaSetPermission. When the lock link is disabled,
    ''' the lock checkbox follows it, and a checked lock turns off edit (F2) and delete (F5).
    ''' </summary>
    Private Sub EnableButton(ByVal Sua As Boolean, ByVal Them As Boolean, ByVal Luu As Boolean, ByVal Xoa As Boolean, ByVal InAn As Boolean)
        btnF2.Enabled = Sua
        btnF3.Enabled = Them
        btnF4.Enabled = Luu
        btnF5.Enabled = Xoa
        btnF9.Enabled = InAn
        sec.aaSetPermission(Me)
        'Xu ly them hien thi nut khoa so chung tu
        If LnkKhoaSo.Enabled = False Then
            chkKhoaSo.Enabled = LnkKhoaSo.Enabled
            If chkKhoaSo.aaChecked Then
                If btnF5.Enabled Then btnF5.Enabled = False
                If btnF2.Enabled Then btnF2.Enabled = False
            End If
        End If
    End Sub
#End Region

#Region "Save Delete Check Data"
    ''' <summary>
    ''' Collects one message per line, and an empty result means the data is valid. intActiveEmpty
    ''' keeps the first failing field so focus goes there; with no code and no supplier, both
    ''' messages are returned and txtID2 gets focus.
    ''' </summary>
    Private Function CheckDataBeforeSave() As String
        Dim strResult As String = "" ' Mặc định là không có lỗi
        Dim intActiveEmpty As Integer = 0
        Dim strCheckInfo As String = ""
        ' 1.Thong tin chung
        If txtID2.aaText = "" Then
            strResult &= "Chưa nhập mã phiếu." & vbCrLf
            If intActiveEmpty = 0 Then intActiveEmpty = 1
        End If
        'Kiem tra ma chuong trinh khong duoc chua cac ky tu dac biet hoac dau tieng viet co dau.
        If Not (sys_Utility.sys_Utility.KiemTraQuyTacNhapMaChuongTrinh(txtID2.aaText, strCheckInfo)) Then
            strResult &= "Mã phiếu " & strCheckInfo & vbCrLf
            If intActiveEmpty = 0 Then intActiveEmpty = 1
        End If

        If cboMaKH.aaValueCode = "" Then
            strResult &= "Chưa chọn khách hàng." & vbCrLf
            If intActiveEmpty = 0 Then intActiveEmpty = 3
        End If
        ' Counted after btnF4_Click has removed the blank rows; Select() leaves out rows marked
        ' Deleted.
        If dtItem.Select().Length = 0 Then
            strResult &= "Chưa nhập hàng hoá." & vbCrLf
        End If

        Select Case intActiveEmpty
            Case 1 : txtID2.Focus()
            Case 2 : cboMaNVLap.Focus()
            Case 3 : cboMaKH.Focus()
        End Select
        Return strResult
    End Function
    ''' <summary>
    ''' Stamps Huy = 0 on the header and on every live item row, and copies the current ID1 into the
    ''' items, so lines added before Save produced ID1 get the final key. Deleted and detached rows
    ''' are skipped because their values cannot be written.
    ''' </summary>
    Private Sub GetDataForSave()
        Try
            dtInfo.Rows(0)("Huy") = 0
            For Each dr As DataRow In dtItem.Rows
                If Not (dr.RowState = DataRowState.Deleted) And Not (dr.RowState = DataRowState.Detached) Then
                    dr("ID1") = txtID1.aaText
                    dr("Huy") = 0
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Each of up to four attempts (i from 0 to 3) opens a transaction, fetches codes again for a
    ''' new document so a retry does not reuse a code that failed, writes the header and then the
    ''' items with UpdateTable over a select-all command, raises the counters, and commits.
    ''' </summary>
    Private Sub Save()
        Try

            ' The lines as they stand before the first attempt, for an edit to go back to.
            Dim bakItem As DataTable = dtItem.Copy()
            For i As Integer = 0 To 3

                Try
                    o.BeginTransaction()
                    ' Only a new document gets generated codes; an edit keeps the ID1 and ID2 it
                    ' was loaded with.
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
                    o.Add_NewCommand("select * from S03T_DonDatHangMua_INFO", cmdType.Text)
                    o.UpdateTable(o.Get_NewCommand, dtInfo)
                    o.Add_NewCommand("select * from S03T_DonDatHangMua_ITEM", cmdType.Text)
                    o.UpdateTable(o.Get_NewCommand, dtItem)

                    If Mode = CStatus_Form.Status_Form.New_Form And sdCT Then
                        TangMaDVCS()
                        TangCongTo()
                    ElseIf Mode = CStatus_Form.Status_Form.New_Form And Not sdCT Then
                        TangMaDVCS()
                    End If
                    o.CommitTransaction()
                    Exit For

                Catch ex As Exception
                    ' UpdateTable may already have accepted rows whose writes were rolled back.
                    ' For a new document every live row is reset to Added, so the next attempt
                    ' inserts it again. For example, if the header was written and the items
                    ' failed, the header would otherwise look unchanged and be skipped. The pause
                    ' spaces out the retries.
                    o.RollBackTransaction()
                    If Mode = CStatus_Form.Status_Form.New_Form Then
                        dtInfo.AcceptChanges()
                        dtInfo.Rows(0).SetAdded()

                        dtItem.AcceptChanges()
                        For Each dr As DataRow In dtItem.Rows
                            If Not (dr.RowState = DataRowState.Deleted) And Not (dr.RowState = DataRowState.Detached) Then
                                dr.SetAdded()
                            End If
                        Next
                        Thread.Sleep(1500)
                    Else
                        ' An edit gets back the line states that the rolled-back writes accepted;
                        ' GetDataForSave marks the header changed again.
                        dtItem.Clear() : dtItem.Merge(bakItem)
                    End If
                    ' The fourth failure reaches btnF4_Click, which reports it; SaveMode is not
                    ' reached, so the form stays editable.
                    If i = 3 Then Throw ex
                End Try
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' A soft delete: header and items with this ID1 are flagged Huy = 1 in one transaction, and
    ''' the rows stay in the tables.
    ''' </summary>
    Private Sub Delete()
        Try
            o.BeginTransaction()
            o.Add_NewCommand("Update S03T_DonDatHangMua_INFO set Huy = 1 where ID1=@ID1", cmdType.Text)
            o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, txtID1.aaText)
            o.ExecCommand_NoReturn(o.Get_NewCommand)
            o.Add_NewCommand("Update S03T_DonDatHangMua_ITEM set Huy = 1 where ID1=@ID1", cmdType.Text)
            o.Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, txtID1.aaText)
            o.ExecCommand_NoReturn(o.Get_NewCommand)
            o.CommitTransaction()
        Catch ex As Exception
            o.RollBackTransaction()
            Throw ex
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Clears the grid's current row before applying the stored layout, then hides any scrollable
    ''' column whose width is between 0 and 5, so a layout saved with a very narrow column hides it.
    ''' </summary>
    Private Sub FormatGrid()
        Try
            g.Row = -1
            sys_Utility.sys_Utility.SetFormatGrid(g, "S03F_DonDatHangMua.g", o, lg)
            For i As Integer = g.Cols.Fixed To g.Cols.Count - 1
                If g.Cols(i).Width <= 5 And g.Cols(i).Width >= 0 Then g.Cols(i).Visible = False
            Next
        Catch ex As Exception
            MsgBox("Không lấy được định dạng lưới.", MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
    ''' <summary>
    ''' Goods total is the sum of ThanhTien; tax is that total times the selected rate's name value
    ''' divided by 100, and is 0 when no rate is chosen. For example, goods of 1,000,000 at rate 10
    ''' give 100,000 tax, and with a 200,000 deposit the total is 900,000.
    ''' </summary>
    Private Sub TinhTongTien()
        Try
            'Tinh Tien Hang
            txtTienHang.aaText = sys_Utility.sys_Utility.Sum_Col(dtItem, "ThanhTien")
            'Neu co thue xuat thi tinh tien thue
            If cboThueSuat.aaValueCode.ToString.Trim.Length > 0 Then
                txtTienThue.aaText = CDec(txtTienHang.aaText) * IIf(cboThueSuat.aaValueName & "" = "", 0, cboThueSuat.aaValueName) / 100
            Else
                txtTienThue.aaText = 0
            End If

            'Tinh tong tien
            txtTongTien.aaText = CDec(txtTienHang.aaText) + CDec(txtTienThue.aaText) - CDec(txtTienCoc.aaText)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns the item list for the given store, language and type; LoadData asks with an empty
    ''' store and type 0.
    ''' </summary>
    Public Function GetDataHangHoa(ByVal KhoHang As String, ByVal lang As String, ByVal Type As Integer) As DataTable
        Try
            o.Add_NewCommand("S00S_GetDataHangHoa", cmdType.StoredProcedure)
            o.Add_MyParametersCommand("@KhoHang", SqlDbType.NVarChar, KhoHang)
            o.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lang)
            o.Add_MyParametersCommand("@Type", SqlDbType.Int, Type)
            Return o.ExecCommand_ReturnTable(o.Get_NewCommand)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Cac mode"
    ''' <summary>
    ''' Zeroes the amount fields and resets both dates to now before a new document is set up.
    ''' </summary>
    Public Sub RefeshDataControl()
        txtTienHang.aaText = 0
        txtTienThue.aaText = 0
        txtTienCoc.aaText = 0
        txtTongTien.aaText = 0
        dtpNgayLap.aaValue = Date.Now
        dtpNgayGiao.aaValue = Date.Now

    End Sub
    ''' <summary>
    ''' Rebinds the grid with redraw off. With no header row, it adds a blank one and fills ID1 and
    ''' ID2 from the counters; an empty ID2 leaves the code box open for the user to type. If a
    ''' header row does exist for the key, the form edits that record instead. Either way, the staff
    ''' combo is set from the current user.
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
                txtID1.aaText = GetMaDonViCS()
                txtID2.aaText = GetCongTo()
                SetEnableControl(True)
                EnableButton(False, True, True, False, False)
                If txtID2.aaText <> "" Then
                    txtID2.Enabled = False
                    sdCT = True
                    txtTenHD.Focus()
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
                    txtTenHD.Focus()
                Else
                    txtID2.Enabled = True
                    txtID2.Focus()
                End If
            End If

            cboMaNVLap.aaValueCode = S03M_MuaHang.GetEmpID_byUser(o, strUser, lg)
        Catch ex As Exception
            MsgBox("Lỗi:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' If no header row is found, the grid is rebound but the controls, buttons and Mode stay as
    ''' they were.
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
    ''' Does not reload data; btnF2_Click calls ReadOnlyMode first to do that.
    ''' </summary>
    Private Sub EditMode()
        Try
            Mode = CStatus_Form.Status_Form.Edit_Form
            SetEnableControl(True)
            txtID2.Enabled = False
            EnableButton(False, True, True, False, False)
            txtTenHD.Focus()
        Catch ex As Exception
            MsgBox("Lỗi:" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Setting Save_Form makes FormClosing skip its confirmation.
    ''' </summary>
    Private Sub SaveMode()
        SetEnableControl(False)
        EnableButton(True, True, False, True, True)
        txtID2.Enabled = False
        Mode = CStatus_Form.Status_Form.Save_Form
    End Sub
#End Region

#Region "Cac su kien"
    ''' <summary>
    ''' Zero defaults keep products and sums away from DBNull; STTien False lets quantity and price
    ''' edits recompute ThanhTien, and ID1 ties the line to the current header.
    ''' </summary>
    Private Sub g_AfterAddRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g.AfterAddRow
        Try
            g(e.Row, "SoLuong") = 0
            g(e.Row, "DonGia") = 0
            g(e.Row, "ThanhTien") = 0
            g(e.Row, "STTien") = False
            g(e.Row, "ID1") = txtID1.aaText
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Editing quantity or price while STTien is 0 sets ThanhTien to their product, with null
    ''' counted as 0 (3 × 25,000 gives 75,000). Typing a ThanhTien that differs from that product
    ''' sets STTien to 1, so later quantity or price edits leave the typed amount alone.
    ''' </summary>
    Private Sub g_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g.AfterEdit
        Try
            If g.Cols(e.Col).Name.ToLower = "SoLuong".ToLower Or g.Cols(e.Col).Name.ToLower = "DonGia".ToLower Then
                If g.Item(g.Row, "STTien") = 0 Then
                    Dim thanhTien As Double = CDbl(IIf(IsDBNull(g.Item(g.Row, "SoLuong")), 0, g.Item(g.Row, "SoLuong")) * IIf(IsDBNull(g.Item(g.Row, "DonGia")), 0, g.Item(g.Row, "DonGia")))
                    g.Item(g.Row, "ThanhTien") = thanhTien
                    TinhTongTien()
                End If
            ElseIf g.Cols(e.Col).Name.ToLower = "ThanhTien".ToLower Then
                If g.Item(g.Row, "ThanhTien") <> g.Item(g.Row, "SoLuong") * g.Item(g.Row, "DonGia") Then
                    g.Item(g.Row, "STTien") = 1
                    TinhTongTien()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enter in the item-code cell opens the search dialog with the list, prefilled with the typed
    ''' text and searching the Code and Name columns.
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
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enter in the notes box starts editing the grid's first data cell.
    ''' </summary>
    Private Sub txtGhiChu_aaKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGhiChu.aaKeyDown
        If e.KeyCode = Keys.Enter Then g.StartEditing(g.Rows.Fixed, g.Cols.Fixed, ChrW(0))
    End Sub
    Private Sub cboThueSuat_aaItemSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboThueSuat.aaItemSelected
        Try
            TinhTongTien()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Recomputes only the total from the current goods and tax fields, without summing the lines
    ''' again.
    ''' </summary>
    Private Sub txtTienCoc_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTienCoc.Validated
        txtTongTien.aaText = CDec(txtTienHang.aaText) + CDec(txtTienThue.aaText) - CDec(txtTienCoc.aaText)
    End Sub
    ''' <summary>
    ''' Fills address and phone from the chosen party's record, clearing them when none is found;
    ''' errors are ignored, so the fields keep their old text.
    ''' </summary>
    Private Sub cboMaKH_aaItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMaKH.aaItemChanged
        Try
            Dim objCode As New S00_DanhMuc.S00C_DanhMuc(o, lg)
            Dim dt As DataTable : dt = objCode.GetDataInfo_KhachHang(cboMaKH.aaValueCode)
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
    ''' <summary>
    ''' After the dialog closes, a typed code that matches no item is cleared together with its name
    ''' and unit, and editing restarts. Doubling apostrophes keeps the typed text from breaking the
    ''' filter expression.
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
    ''' A single selection fills code, name and unit and moves editing toward the quantity column;
    ''' multiple selections are ignored.
    ''' </summary>
    Private Sub sf_aaItemSelected(ByVal dr As System.Data.DataRow, ByVal Multi As Boolean) Handles sf.aaItemSelected
        Try
            If Not Multi Then
                g.Editor.Text = dr("Code")
                g.Item(g.Row, "TenHang") = dr("Name")
                g.Item(g.Row, "DVT") = dr("DVT")
                g.StartEditing(g.Row, g.Cols("SoLuong").Index - 1)

                TinhTongTien()
            End If

        Catch ex As Exception
            MessageBox.Show("Lỗi:" & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation only in New or Edit mode; read-only and saved forms close without
    ''' asking.
    ''' </summary>
    Private Sub S03F_DonDatHangMua_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Mode = CStatus_Form.Status_Form.New_Form Or Mode = CStatus_Form.Status_Form.Edit_Form Then
            If MessageBox.Show(IIf(lg.ToLower = "v", S03M_MuaHang.MsgCloseV, S03M_MuaHang.MsgCloseE), IIf(lg.ToLower = "v", S03M_MuaHang.MsgTitleV, S03M_MuaHang.MsgTitleE), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the lookup lists and item list without resetting the dates.
    ''' </summary>
    Private Sub lnkRefesh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRefesh.LinkClicked
        LoadData(1)
    End Sub
#End Region

End Class
