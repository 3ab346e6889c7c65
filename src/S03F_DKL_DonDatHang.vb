' A filter dialog that loads employee and supplier pick lists and defaults the date range to the
' current month. It hands every choice back only through aaEventFinding, which fires from
' FormClosing however the form closes. The last argument of that event is the find flag: 0 after
' Nhận, otherwise whatever the constructor or Bỏ qua left.
Imports S00_DanhMuc

Public Class S03F_DKL_DonDatHang

#Region "Khai bao bien"
    Public Event aaEventFinding(ByVal TuNgay As Date, ByVal DenNgay As Date, _
                      ByVal KhachHang As String, ByVal NVLapPhieu As String, _
                   ByVal MaHD As String, ByVal TenHD As String, ByVal bFind As Integer)
    Dim find As Integer
    Dim sec As sg_Sercurity.sg_Sercurity
    Dim o As sys_ConData.sys_ConData
    Public lg As String = "v"
    Dim strUser As String = ""
#End Region

#Region "New"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Closing the dialog any way but Nhận is a cancel.
        find = 1
        sec = New sg_Sercurity.sg_Sercurity
        lg = "v"
        o = New sys_ConData.sys_ConData
    End Sub
    Public Sub New(ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String)
        MyBase.New()
        InitializeComponent()
        ' Closing the dialog any way but Nhận is a cancel.
        find = 1
        sec = objSec
        lg = strLang
        o = objData
    End Sub
    ''' <summary>
    ''' Lets the caller choose the starting flag, which is what the event reports when the form is
    ''' closed by anything other than Nhận or Bỏ qua.
    ''' </summary>
    Public Sub New(ByVal ifind As Integer, ByVal objData As sys_ConData.sys_ConData, ByVal objSec As sg_Sercurity.sg_Sercurity, ByVal strLang As String)
        MyBase.New()
        InitializeComponent()
        find = ifind
        sec = objSec
        lg = strLang
        o = objData
    End Sub
#End Region

#Region "Load"
    Private Sub S03F_DKL_DonDatHang_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadData()
            sec.aaSet_Control(Me, lg)
        Catch ex As Exception
            ' Closing here still runs FormClosing, so subscribers get the event with the unchanged
            ' flag even though the lists never loaded.
            Me.Close()
        End Try
    End Sub
#End Region

#Region "MyFrom_KeyDown"
    Private Sub MyFrom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape and Ctrl+N act only while the matching button is enabled and visible, so a hidden
        ' or disabled button cannot be reached from the keyboard.
        If e.KeyCode = Keys.Escape AndAlso (btnBoQua.Enabled And btnBoQua.Visible) Then btnBoQua_Click(Nothing, Nothing)
        If (e.KeyCode = Keys.N And e.Control) AndAlso (btnNhan.Enabled And btnNhan.Visible) Then btnNhan_Click(Nothing, Nothing)
    End Sub
#End Region

#Region "btnNhan_Click"
    Private Sub btnNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNhan.Click
        find = 0
        Me.Close()
    End Sub
#End Region

#Region "btnBoQua_Click"
    Private Sub btnBoQua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBoQua.Click
        ' Turns only 0 into 1; any other starting flag from the constructor is reported unchanged.
        If find = 0 Then
            find = 1
        End If
        Me.Close()
    End Sub
#End Region

#Region "LoadData"
    Private Sub LoadData()
        Try
            ' On the 17th of a month, for example, the range runs from the 1st at midnight to the
            ' current moment.
            dtpTuNgay.aaValue = New DateTime(Now.Year, Now.Month, 1)
            dtpDenNgay.aaValue = Now

            Dim d As New S00C_DanhMuc(o, lg)
            'load nhan vien
            Dim dt, dtNV As DataTable
            Dim rNV As DataRow
            'load data Nhan vien
            dtNV = d.GetCodeName_NhanVien()
            rNV = dtNV.NewRow
            rNV("Code") = ""
            rNV("Name") = ""
            ' The blank row at index 0 is preselected, so an untouched combo reports an empty
            ' code.
            dtNV.Rows.InsertAt(rNV, 0)
            cboMaNVLap.aaDataSource = dtNV
            cboMaNVLap.aaSelectIndex = 0

            'Load data Don vi
            dt = d.GetCodeName_NhaCungCap
            Dim r As DataRow = dt.NewRow()
            r.Item("Code") = ""
            r.Item("Name") = ""
            dt.Rows.InsertAt(r, 0)
            cboMaKH.aaDataSource = dt
            cboMaKH.aaSelectIndex = 0

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "S03F_DKL_DonDatHang_FormClosing"
    Private Sub S03F_DKL_DonDatHang_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Subscribers run synchronously inside RaiseEvent, so the wait cursor stays on for as long
        ' as their search takes.
        Me.Cursor = Cursors.WaitCursor
        RaiseEvent aaEventFinding(dtpTuNgay.aaValue, dtpDenNgay.aaValue, CStr(cboMaKH.aaValueCode), CStr(cboMaNVLap.aaValueCode), _
                                  txtID2.aaText, txtTenHD.aaText, find)
        Me.Cursor = Cursors.Default
    End Sub
#End Region

End Class
