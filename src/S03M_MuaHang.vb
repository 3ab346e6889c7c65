Imports System.Windows.Forms
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports sys_ExportExcel
Imports sys_ConData
Module S03M_MuaHang

#Region "Public Members"


    Public o As sys_ConData.sys_ConData
    Public MsgCloseV As String = "Dữ liệu đã thay đổi, bạn có muốn thoát không ?"
    Public MsgTitleV As String = "Thong Bao"
    Public MsgCloseE As String = "Data has changed, Do you want exit?"
    Public MsgTitleE As String = "Message"
    Private arr_f As FormCollection
    Private TotalForm As Integer = 1
    Private myForm(50) As Form
    Public lg As String = "v"
    Public strUser As String = ""
    ''' <summary>
    ''' Matches open windows by Name, not by instance. If a window with frm's name is already open,
    ''' frm is not shown and the open one is activated; otherwise frm is shown and stored. Gives
    ''' True when the window was already open.
    ''' </summary>
    Function CheckFormIsLoad(ByVal frm As Form) As Boolean
        Dim _status As Boolean = False
        Dim i, k As Integer
        arr_f = Application.OpenForms
        For i = 0 To arr_f.Count - 1
            If frm.Name = arr_f(i).Name Then
                _status = True
                For k = 1 To TotalForm
                    If myForm(k) Is arr_f(i) Then
                        myForm(k).Activate()
                        Return _status
                    End If
                Next
                ' The window's slot was taken by a later one, so it is activated from the open list.
                arr_f(i).Activate()
                Return _status
            End If
        Next
        ' The slot index is the open-window count before frm is shown, so it must stay within 0 to
        ' 50.
        TotalForm = arr_f.Count
        frm.Show()
        myForm(TotalForm) = frm
        TotalForm = TotalForm + 1
        Return _status
    End Function

    ''' <summary>
    ''' Text for a RowFilter like '%...%': quotes are doubled, and *, %, [ and ] are bracketed so they
    ''' match themselves.
    ''' </summary>
    Public Function LikeText(ByVal s As String) As String
        Dim r As String = ""
        For Each c As Char In s
            r &= If("*%[]".Contains(c), "[" & c & "]", If(c = "'", "''", c))
        Next
        Return r
    End Function

    ''' <summary>
    ''' Exactly one row must come back; no rows or several rows give an empty string.
    ''' </summary>
    Public Function GetEmpID_byUser(ByVal obj As sys_ConData.sys_ConData, ByVal strUser As String, ByVal lg As String) As String
        Dim dtb As New DataTable
        obj.Add_NewCommand("S00S_GetEmpID_ByUser", sys_ConData.sys_ConData.cmdType.StoredProcedure)
        obj.Add_MyParametersCommand("@UserID", SqlDbType.NVarChar, strUser)
        obj.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lg)
        dtb = obj.ExecCommand_ReturnTable(obj.Get_NewCommand())
        If (dtb.Rows.Count = 1) Then Return CStr(dtb.Rows(0)(0))
        Return ""
    End Function


    ''' <summary>
    ''' Type 0 runs the stored procedure and 1 reads one CompanyInfo row; any other value returns an
    ''' empty table.
    ''' </summary>
    Public Function GetCompanyInfo(Optional ByVal Type As Integer = 0) As DataTable
        Try
            If o Is Nothing Then
                o = New sys_ConData.sys_ConData
            End If
            Dim tbb As DataTable = New DataTable
            If Type = 0 Then
                tbb = o.ExecQuery_ReturnTable("exec dbo.Company_Info")
            ElseIf Type = 1 Then
                tbb = o.ExecQuery_ReturnTable("Select top 1 * from CompanyInfo")
            End If
            Return tbb
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region
#Region "Biến chung"

    
    Public FormatNumReport As String
    Public FormatNumExcel As String
    Public FormatDate As String
    Public oExport As sys_ExportExcel.sys_ExportExcel

#End Region

#Region "Excel"
    ''' <summary>
    ''' This is created with the module's other fields on first use of the module, which starts
    ''' Excel.
    ''' </summary>
    Public oExcel As Excel.Application = New Excel.ApplicationClass
    Public wBook As Excel.Workbook
    Public wSheets As Excel.Sheets
    Public strFile As String = ""
    Public strTemplate As String = ""
#End Region


End Module
