' Replacement for S00_DanhMuc, the catalog module: the lookups the purchasing forms call, read
' from the catalog tables (S00T_*).
Namespace S00_DanhMuc
    Public Class S00C_DanhMuc
        Private ReadOnly o As sys_ConData.sys_ConData

        Public Sub New(ByVal objData As sys_ConData.sys_ConData, ByVal strLang As String)
            o = objData
        End Sub

        Private Function Query(ByVal strSQL As String, Optional ByVal Value As String = Nothing) As DataTable
            o.Add_NewCommand(strSQL)
            o.Add_MyParametersCommand("@Value", SqlDbType.NVarChar, Value)
            Return o.ExecCommand_ReturnTable(o.Get_NewCommand())
        End Function

        Public Function GetCodeName_NhaCungCap() As DataTable
            Return Query("select Code, Name from S00T_NhaCungCap order by Code")
        End Function

        Public Function GetCodeName_NhanVien() As DataTable
            Return Query("select Code, Name from S00T_NhanVien order by Code")
        End Function

        Public Function GetCodeName_ThueSuat() As DataTable
            Return Query("select Code, Name from S00T_ThueSuat order by Code")
        End Function

        Public Function GetCodeName_KhoHang() As DataTable
            Return Query("select Code, Name from S00T_KhoHang order by Code")
        End Function

        Public Function GetCodeName_KhoMacDinh() As DataTable
            Return Query("select Code, Name from S00T_KhoHang where MacDinh = 1 order by Code")
        End Function

        Public Function GetDataInfo_KhachHang(ByVal Code As String) As DataTable
            Return Query("select DiaChi, DienThoai from S00T_NhaCungCap where Code = @Value", Code)
        End Function

        Public Function GetThamSoHeThong(ByVal Name As String) As String
            Dim dt As DataTable = Query("select Value from S00T_ThamSo where Name = @Value", Name)
            Return If(dt.Rows.Count = 0, "", dt.Rows(0)("Value").ToString())
        End Function
    End Class
End Namespace
