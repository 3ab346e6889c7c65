' Test helper: answers the modal windows the forms open (message boxes and dialogs), and prepares
' the test database.
Public Module Ui
    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Private ReadOnly Dialogs As New Queue(Of Action(Of Form))
    Private ReadOnly Seen As New HashSet(Of Form)
    Private ReadOnly Shown As New HashSet(Of Form)
    Private WithEvents Tick As New Timer With {.Interval = 50, .Enabled = True}

    ''' <summary>Queues what to do with the next modal window that is not a message box.</summary>
    Public Sub OnDialog(ByVal handler As Action(Of Form))
        Dialogs.Enqueue(handler)
    End Sub

    Private Sub Tick_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tick.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Seen.Contains(f) Then Continue For
            ' A window is answered on the tick after the one that first saw it shown.
            If Shown.Add(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Seen.Add(f)
                Messages.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                f.BeginInvoke(Sub() f.DialogResult = Answer)
            ElseIf Dialogs.Count > 0 Then
                Seen.Add(f)
                Dim handler As Action(Of Form) = Dialogs.Dequeue()
                f.BeginInvoke(Sub()
                                  handler(f)
                                  ' A dialog that is shown again, such as a pick list, is answered again.
                                  Seen.Remove(f)
                                  Shown.Remove(f)
                              End Sub)
            End If
        Next
    End Sub

    ''' <summary>Runs a control's protected On... method, as the user's key or action would.</summary>
    Public Sub Fire(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Public Sub Press(ByVal f As Form, ByVal key As Keys)
        Fire(f, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).LastOrDefault()
    End Function

    Public Sub CloseAll()
        Answer = DialogResult.Yes
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub

    Public Function Sql(ByVal query As String, ByVal ParamArray values() As Object) As DataTable
        Dim o As New sys_ConData.sys_ConData
        o.Add_NewCommand(query)
        For i As Integer = 0 To values.Length - 1
            o.Add_MyParametersCommand("@p" & i, SqlDbType.NVarChar, values(i))
        Next
        Return o.ExecCommand_ReturnTable(o.Get_NewCommand())
    End Function

    ''' <summary>Empties the module's tables and layouts, resets the counters and loads a small catalog.</summary>
    Public Sub ResetData()
        For Each t As String In {"S03T_HoaDonMua_INFO", "S03T_HoaDonMua_ITEM", "S03T_DonDatHangMua_INFO", "S03T_DonDatHangMua_ITEM",
                                 "S03T_PhieuTraHangNCC_INFO", "S03T_PhieuTraHangNCC_ITEM", "S00T_NhaCungCap", "S00T_HangHoa", "S00T_KhoHang", "S00T_ThueSuat", "CompanyInfo"}
            Sql("delete from " & t)
        Next
        Sql("update sys_Counter set MaDVCS = 0, Counter = 0")
        Sql("insert into S00T_NhaCungCap values ('NCC1', 'Công ty Hoà Bình', '12 Lê Lợi', '0901'), ('NCC2', 'Nhà cung cấp Sao Mai', '5 Trần Phú', '0902')")
        Sql("insert into S00T_HangHoa values ('HH1', 'Gạo', 'kg'), ('HH2', 'Đường', 'kg')")
        Sql("insert into S00T_KhoHang values ('K1', 'Kho chính', 1), ('K2', 'Kho phụ', 0)")
        Sql("insert into S00T_ThueSuat values ('T10', '10'), ('T5', '5')")
        Sql("insert into CompanyInfo values ('Công ty Thử', '1 Đường Thử', '0281')")
        Messages.Clear()
        Dialogs.Clear()
        Answer = DialogResult.Yes
    End Sub
End Module

''' <summary>A fixture whose tests each start on fresh data and end with every window closed.</summary>
Public MustInherit Class FormTests
    <SetUp> Public Sub SetUp()
        ResetData()
    End Sub

    <TearDown> Public Sub TearDown()
        CloseAll()
    End Sub
End Class
