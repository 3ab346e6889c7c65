' Replacement for sys_InheritsForm.Template_4, the maker's base form: the F1, F11 and Esc buttons
' the designers place, KeyPreview on so the forms see the function keys, Esc and btnESC close the
' form, F11 and btnF11 raise aaSaveFormatGrids.
Namespace sys_InheritsForm
    Public Class Template_4
        Inherits Form

        Protected Friend WithEvents btnF1 As New Button With {.Text = "F1", .Font = New Font("Microsoft Sans Serif", 6.75!), .Size = New Size(22, 20), .Location = New Point(762, -1), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Protected Friend WithEvents btnF11 As New Button With {.Text = "F11", .Font = New Font("Microsoft Sans Serif", 6.75!), .Size = New Size(30, 20), .Location = New Point(730, -1), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Protected Friend WithEvents btnESC As New Button With {.Text = "Esc", .Size = New Size(65, 25), .Location = New Point(714, 533), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

        Public Event aaSaveFormatGrids(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            ' The font the designers measured (AutoScaleDimensions 7 x 16).
            Font = New Font("Microsoft Sans Serif", 9.75!)
            ClientSize = New Size(784, 562)
            KeyPreview = True
            Controls.AddRange(New Control() {btnF1, btnF11, btnESC})
        End Sub

        ' With no window manager, Mono gives the keyboard focus back to no control once a modal dialog
        ' (a MessageBox) that disabled the form closes; as on Windows, the form that had the focus
        ' gets it back on its active control (or the next one, if that was disabled meanwhile), so
        ' that the form's keys keep working.
        Private hadFocus As Boolean

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            If Not Enabled Then
                hadFocus = ContainsFocus
            ElseIf hadFocus AndAlso Not ContainsFocus AndAlso ActiveControl IsNot Nothing Then
                If ActiveControl.CanFocus Then ActiveControl.Focus() Else SelectNextControl(ActiveControl, True, True, True, True)
            End If
        End Sub

        ' The designers place their own controls over the base buttons: F1 and F11 stay on top.
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            btnF1.BringToFront()
            btnF11.BringToFront()
            MyBase.OnLoad(e)
        End Sub

        ' A form that closes itself in Load is disposed inside Show; Show then ends quietly.
        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            Try
                MyBase.SetVisibleCore(value)
            Catch ex As ObjectDisposedException When IsDisposed
            End Try
        End Sub

        Private Sub Template_4_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode = Keys.Escape And btnESC.Enabled And btnESC.Visible Then btnESC_Click(Nothing, Nothing)
            If e.KeyCode = Keys.F11 And btnF11.Enabled And btnF11.Visible Then btnF11_Click(Nothing, Nothing)
        End Sub

        Private Sub btnESC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnESC.Click
            Close()
        End Sub

        Private Sub btnF11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnF11.Click
            RaiseEvent aaSaveFormatGrids(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
