''' <summary>
''' Lets the user search records through an S03F_DKL_DonDatHang criteria dialog and browse the
''' matches in g. The user can open one record's items in a movable detail panel, and the chosen
''' record's ID1 and ID2 go back to the caller through aaChooseItem. Each constructor shows the
''' criteria dialog modally before the form loads, and the dialog's aaEventFinding event either runs
''' GetList and binds dtFind to g, or sets fClose so that Load closes the form. Both result tables
''' come from stored procedures run through o. FormatGrid applies the saved layouts and hides narrow
''' columns after every bind or filter, and F6 opens a fresh criteria dialog that reruns the search
''' on the open form.
''' </summary>
Public Class S03F_Search_DonDatHang
#Region "Thiết kế form"
    ''' <summary>
    ''' Saves both grid layouts under the same keys FormatGrid reads them back from, so a layout
    ''' change is applied on the next bind.
    ''' </summary>
    Private Sub S03F_Search_DonDatHang_aaSaveFormatGrids(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.aaSaveFormatGrids
        Call sys_Utility.sys_Utility.SaveFormatGrid(Me.g, "S03F_Search_DonDatHang.g")
        Call sys_Utility.sys_Utility.SaveFormatGrid(Me.gChiTiet, "S03F_Search_DonDatHang.gChiTiet")
    End Sub
    Private Sub S03F_Search_DonDatHang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Replaces the security object given to the constructor with one built for strUser;
            ' after the parameterless constructor strUser is still empty here.
            sec = New sg_Sercurity.sg_Sercurity(strUser, "v")
            sec.aaSet_Control(Me, lg)
            sec.aaSetPermission(Me)
            ' fClose was set during the constructor if the criteria dialog reported bFind = 1, so
            ' the form closes before it is shown.
            If fClose Then
                Me.Close()
            End If
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub
    Public Sub New()
        InitializeComponent()
        sec = New sg_Sercurity.sg_Sercurity
        lg = "v"
        o = New sys_ConData.sys_ConData
        ' Assigning the WithEvents field hooks aaEventFinding_aaEventFinding, so the dialog's
        ' event reaches this form while ShowDialog blocks, before Load runs.
        Me.aaEventFinding = New S03F_DKL_DonDatHang(o, sec, lg)

        Me.aaEventFinding.ShowDialog()
    End Sub
    Public Sub New(ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String, ByVal User As String)
        InitializeComponent()
        sec = objSec
        lg = strLang
        o = objData
        strUser = User
        Me.aaEventFinding = New S03F_DKL_DonDatHang(o, sec, lg)

        Me.aaEventFinding.ShowDialog()
    End Sub
    Private o As sys_ConData.sys_ConData
    Private sec As sg_Sercurity.sg_Sercurity
    Private Sub MyFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Each shortcut fires only when its button is both enabled and visible, so a button that
        ' the permission setup has disabled or hidden also blocks its key.
        If e.KeyCode = Keys.F2 AndAlso (btnXemCT.Enabled And btnXemCT.Visible) Then
            btnXemCT_Click(Nothing, Nothing)
        End If

        If e.KeyCode = Keys.F3 AndAlso (btnChon.Enabled And btnChon.Visible) Then
            btnChon_Click(Nothing, Nothing)
        End If

        If e.KeyCode = Keys.F6 AndAlso (btnF6.Enabled And btnF6.Visible) Then
            btnF6_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub btnChon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChon.Click
        Try
            ' A row index of 0 or less is rejected, as is a row whose ID1 is empty; otherwise the
            ' caller gets ID1 and ID2 and the form closes.
            If g.Row <= 0 Then Exit Sub
            If g.Item(g.Row, "ID1") = "" Then Exit Sub
            RaiseEvent aaChooseItem(g.Item(g.Row, "ID1"), g.Item(g.Row, "ID2"))
            Me.Close()
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, vbOKOnly, "Thong Bao")
        End Try
    End Sub

    Private Sub btnXemCT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXemCT.Click
        Try
            If g.Row <= 0 Then Exit Sub
            ' The field dtItem is passed ByRef, so the table returned by the procedure replaces it
            ' before it is bound to gChiTiet.
            Call GetItemDonDatHang(dtItem, g.Item(g.Row, "ID1"), lg)

            gChiTiet.DataSource = dtItem
            Call FormatGrid()

            panChiTiet.Visible = True
            panChiTiet.Show()
        Catch ex As Exception
            MessageBox.Show("Lỗi: " & vbCrLf & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCloseCT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseCT.Click
        panChiTiet.Visible = False
        panChiTiet.Hide()
    End Sub
#End Region

#Region "Tìm kiếm và lấy dữ liệu"
    ''' <summary>
    ''' Assigning this field moves the Handles link to the new dialog, so only the most recently
    ''' created dialog drives the search.
    ''' </summary>
    Private WithEvents aaEventFinding As S03F_DKL_DonDatHang
    Public lg As String = "v"
    Private strUser As String = ""
    Private fClose As Boolean = False
    Private Sub aaEventFinding_aaEventFinding(ByVal TuNgay As Date, ByVal DenNgay As Date, ByVal KhachHang As String, _
                                     ByVal NVLapPhieu As String, ByVal MaHD As String, ByVal TenHD As String, ByVal bFind As Integer) Handles aaEventFinding.aaEventFinding
        ' bFind = 1 only marks the form for closing, and fClose is read in Load; a value other
        ' than 0 or 1 does nothing.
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
                Me.strMaHD = MaHD
                Me.strTenHD = TenHD
                Call GetList()

                ' Redraw is off while the table is bound and formatted, so g does not repaint for
                ' each change; any exception in the search closes the form after GetList's
                ' message.
                g.Redraw = False
                g.DataSource = dtFind
                FormatGrid()
                g.Redraw = True

                If dtFind.Rows.Count > 0 Then
                    ' With at least one result, editing starts at row 1, column 1, placing the
                    ' user on the first result.
                    g.StartEditing(1, 1, ChrW(0))
                End If
            Catch ex As Exception
                Me.Close()
            End Try
        End If
    End Sub

    Private Sub btnF6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF6.Click
        ' The overload taking 2 creates a new dialog, and because the field is WithEvents its
        ' search reaches the same handler and replaces dtFind on this form.
        Me.aaEventFinding = New S03F_DKL_DonDatHang(2, o, sec, lg)
        Call CheckFormIsLoad(Me.aaEventFinding)
    End Sub

    Private dTuNgay, dDenNgay As Date
    Private strMaNV, strMaHD, strMaKH, strTenHD As String
    Private dtFind As DataTable
    Private Sub GetList()
        Try
            With o
                ' Each call builds a fresh command on o; the dates are sent as NVarChar text
                ' produced by DateForSQL, not as date parameters.
                .Add_NewCommand("S03S_GetList_DonDatHangMua", sys_ConData.sys_ConData.cmdType.StoredProcedure)
                .Add_MyParametersCommand("@TuNgay", SqlDbType.NVarChar, sys_Utility.sys_Utility.DateForSQL(dTuNgay))
                .Add_MyParametersCommand("@DenNgay", SqlDbType.NVarChar, sys_Utility.sys_Utility.DateForSQL(dDenNgay))
                .Add_MyParametersCommand("@MaNV", SqlDbType.NVarChar, strMaNV)
                .Add_MyParametersCommand("@MaKH", SqlDbType.NVarChar, strMaKH)
                .Add_MyParametersCommand("@MaHD", SqlDbType.NVarChar, strMaHD)
                .Add_MyParametersCommand("@TenHD", SqlDbType.NVarChar, strTenHD)
                .Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
                dtFind = .ExecCommand_ReturnTable(.Get_NewCommand)
            End With
        Catch ex As Exception
            MsgBox("Không lấy được dữ liệu." & vbCrLf & ex.Message, MsgBoxStyle.OkCancel, "Thong Bao")
            ' The message is shown and the exception rethrown, so the caller's handler still runs;
            ' in the search handler that closes the form.
            Throw ex
        End Try
    End Sub
    Private Sub FormatGrid()
        Try
            Call sys_Utility.sys_Utility.SetFormatGrid(g, "S03F_Search_DonDatHang.g", lg)
            Dim i As Integer
            For i = 1 To g.Cols.Count - 1
                ' Columns of width 0 to 2 are hidden in g, and 0 to 5 in gChiTiet below, while a
                ' negative width leaves a column shown; a width of 4 is therefore visible in g but
                ' hidden in gChiTiet.
                If g.Cols(i).Width >= 0 And g.Cols(i).Width < 3 Then
                    g.Cols(i).Visible = False
                End If
            Next

            ' dtItem starts as an empty table, so gChiTiet is formatted only once a detail load
            ' has returned rows.
            If dtItem.Rows.Count > 0 Then
                Call sys_Utility.sys_Utility.SetFormatGrid(gChiTiet, "S03F_Search_DonDatHang.gChiTiet", lg)
                For i = gChiTiet.Cols.Fixed To gChiTiet.Cols.Count - 1
                    If gChiTiet.Cols(i).Width >= 0 And gChiTiet.Cols(i).Width <= 5 Then
                        gChiTiet.Cols(i).Visible = False
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox("Không lấy được định dạng lưới." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Thong Bao")
        End Try
    End Sub
    Public Event aaChooseItem(ByVal ID1 As String, ByVal ID2 As String)
    Private dtItem As New DataTable
    ''' <summary>
    ''' Runs the item procedure for ID1 and hands the table back through the ByRef argument; errors
    ''' are rethrown for the caller to report.
    ''' </summary>
    Public Sub GetItemDonDatHang(ByRef dtItem As DataTable, ByVal ID1 As String, ByVal lang As String)
        Try
            With o
                .Add_NewCommand("S03S_GetDataItem_DonDatHangMua", sys_ConData.sys_ConData.cmdType.StoredProcedure)
                .Add_MyParametersCommand("@ID1", SqlDbType.NVarChar, ID1)
                .Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
                dtItem = .ExecCommand_ReturnTable(.Get_NewCommand)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub g_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles g.DoubleClick
        Try
            If g.Row <= 0 Then Exit Sub
            If g.Item(g.Row, "ID1") = "" Then Exit Sub
            RaiseEvent aaChooseItem(g.Item(g.Row, "ID1"), g.Item(g.Row, "ID2"))
            Me.Close()
        Catch ex As Exception
            MsgBox("Lỗi: " & vbCrLf & ex.Message, vbOKOnly, "Thong Bao")
        End Try
    End Sub
    Private Sub txtMaPhieu_aaTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID2.aaTextChanged, txtTenHD.aaTextChanged
        Try
            ' Both boxes are ANDed, so a row must match both; an empty box gives '%%', which puts
            ' no limit on that column. LikeText keeps a quote or wildcard typed by the user from
            ' breaking the filter expression. Before the first search dtFind is Nothing, and
            ' the exception that causes is ignored here.
            dtFind.DefaultView.RowFilter = "ID2 like '%" & LikeText(txtID2.aaText) & "%' and TenHD like '%" & LikeText(txtTenHD.aaText) & "%'"
            Call FormatGrid()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Kéo chuột"
    Private fpanCT As Boolean = False
    Private xpanCT As Integer
    Private ypanCT As Integer
    ''' <summary>
    ''' MouseDown stores the grab point relative to the panel, and MouseMove shifts the panel by how
    ''' far the cursor has moved from it. For example, grabbed at (10,10) and now at (15,12), the
    ''' panel moves 5 right and 2 down, which keeps the grab point under the cursor; MouseUp ends
    ''' the drag.
    ''' </summary>
    Private Sub panChiTiet_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panChiTiet.MouseDown
        fpanCT = True
        xpanCT = e.X
        ypanCT = e.Y
    End Sub

    Private Sub panChiTiet_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panChiTiet.MouseMove
        If fpanCT Then
            ' sender is typed Object, so Top and Left are set through late binding on the panel
            ' that raised the event.
            sender.Top = sender.Top + (e.Y - ypanCT)
            sender.Left = sender.Left + (e.X - xpanCT)
        End If
    End Sub

    Private Sub panChiTiet_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panChiTiet.MouseUp
        fpanCT = False
    End Sub
#End Region
End Class
