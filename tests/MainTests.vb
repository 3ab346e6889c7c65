''' <summary>
''' Checks that each button of the main menu opens exactly one visible instance of its screen. It
''' does not inherit FormTests, so its own SetUp closes windows and resets data.
''' </summary>
<TestFixture> Public Class MainTests
    <SetUp> Public Sub SetUp()
        CloseAll()
        ResetData()
    End Sub

    ''' <summary>Each of S04F_MAIN's six buttons opens its screen.</summary>
    <Test> Public Sub EachButtonOpensItsScreen()
        Dim main As New S04F_MAIN
        main.Show()
        Dim screens = {(main.Button1, GetType(S03F_HoaDonMuaHang)), (main.Button2, GetType(S03F_BK_HoaDonMuaHang)),
                       (main.Button3, GetType(S03F_BK_PhieuTraHangNCC)), (main.Button4, GetType(S03F_PhieuTraHangNCC)),
                       (main.Button5, GetType(S03F_BK_DonDatHang)), (main.Button6, GetType(S03F_DonDatHangMua))}
        For Each s In screens
            ' List screens, named with _BK_, first show a criteria dialog, so accepting it is
            ' queued before the click.
            If s.Item2.Name.Contains("_BK_") Then OnDialog(Sub(f) CType(f.Controls.Find("btnNhan", True)(0), Button).PerformClick())
            s.Item1.PerformClick()
            Dim opened = Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType() Is s.Item2 AndAlso Not f.IsDisposed).ToList()
            Assert.AreEqual(1, opened.Count, s.Item2.Name)
            Assert.IsTrue(opened(0).Visible, s.Item2.Name)
            ' Yes accepts any close confirmation, so the next loop starts with that screen gone.
            Answer = DialogResult.Yes
            opened(0).Close()
        Next
        main.Close()
    End Sub
End Class
