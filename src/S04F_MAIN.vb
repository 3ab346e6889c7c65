''' <summary>
''' Each button creates a new modeless window without calling CheckFormIsLoad, so repeated clicks
''' open extra copies of the same screen.
''' </summary>
Public Class S04F_MAIN

    ''' <summary>
    ''' Show returns at once, so this handler ends while the new window stays open and the menu
    ''' stays usable; the local variable leaving scope does not close the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New S03F_HoaDonMuaHang
        f.Show()
    End Sub

    ''' <summary>
    ''' A fresh instance is built on each click, so no state carries over from an earlier copy of
    ''' this screen.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim f As New S03F_PhieuTraHangNCC
        f.Show()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim f As New S03F_DonDatHangMua
        f.Show()
    End Sub

    ''' <summary>
    ''' Buttons 2, 3 and 5 open the BK-prefixed counterparts of the screens opened by buttons 1, 4
    ''' and 6.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As New S03F_BK_HoaDonMuaHang
        f.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim f As New S03F_BK_PhieuTraHangNCC
        f.Show()
    End Sub

    ''' <summary>
    ''' No owner is passed to Show, so the new window is not owned by this menu form.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim f As New S03F_BK_DonDatHang
        f.Show()
    End Sub
End Class
