' Replacement for sys_COUNTER, the maker's voucher numbering, on the sys_Counter table: per name,
' the last internal key (MaDVCS) and the last voucher number (Counter) used. A name whose Prefix
' is NULL is numbered by hand.
Namespace sys_COUNTER
    Public Class sys_cCounter
        Private ReadOnly o As New sys_ConData.sys_ConData

        Private Function GetRow(ByVal Name As String) As DataRow
            o.Add_NewCommand("select * from sys_Counter where Name = @Name")
            o.Add_MyParametersCommand("@Name", SqlDbType.NVarChar, Name)
            Dim dt As DataTable = o.ExecCommand_ReturnTable(o.Get_NewCommand())
            If dt.Rows.Count = 0 Then Throw New Exception("Chưa khai báo bộ đếm " & Name)
            Return dt.Rows(0)
        End Function

        ''' <summary>The next internal key ID1, e.g. HoaDonMuaHang00000012.</summary>
        Public Function aaGetMaDVCS(ByVal Name As String) As String
            Dim r As DataRow = GetRow(Name)
            Return Name & (r("MaDVCS") + 1).ToString().PadLeft(8, "0"c)
        End Function

        ''' <summary>The next voucher number ID2, e.g. HDM00012; empty where it is typed by hand.</summary>
        Public Function aaGetCounter(ByVal Name As String) As String
            Dim r As DataRow = GetRow(Name)
            If IsDBNull(r("Prefix")) Then Return ""
            Return r("Prefix") & (r("Counter") + 1).ToString().PadLeft(r("Digits"), "0"c)
        End Function

        Public Sub aaGhiTangMaDVCS(ByVal Name As String)
            Increase(Name, "MaDVCS")
        End Sub

        Public Sub aaGhiTangCounter(ByVal Name As String)
            Increase(Name, "Counter")
        End Sub

        Private Sub Increase(ByVal Name As String, ByVal Col As String)
            o.Add_NewCommand("update sys_Counter set " & Col & " = " & Col & " + 1 where Name = @Name")
            o.Add_MyParametersCommand("@Name", SqlDbType.NVarChar, Name)
            o.ExecCommand_NoReturn(o.Get_NewCommand())
        End Sub
    End Class
End Namespace
