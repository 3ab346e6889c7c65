' Stand-in for the report viewer (POSReport.frmReport), a renderer that is not rebuilt here: a plain
' window titled with the report's name that shows each table of the DataSet it is given (dtCompany,
' dtInfo, dtItem, ThamSo) in a tab of its own, the tab named as the table.
Namespace POSReport
    Public Class frmReport
        Inherits Form

        Public Sub New(ByVal ds As DataSet, ByVal strReport As String, ByVal o As sys_ConData.sys_ConData, ByVal lg As String)
            Me.Name = "frmReport"
            Me.Text = strReport
            Me.Size = New Size(900, 600)
            Dim tabs As New TabControl With {.Name = "tabs", .Dock = DockStyle.Fill}
            For Each dt As DataTable In ds.Tables
                Dim page As New TabPage(dt.TableName) With {.Name = dt.TableName}
                page.Controls.Add(New DataGridView With {.Name = "grid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = dt})
                tabs.TabPages.Add(page)
            Next
            Me.Controls.Add(tabs)
        End Sub
    End Class
End Namespace
