' Replacement for sys_InheritsForm.Template_4, the maker's base form: the F1, F11 and Esc buttons
' the designers place, KeyPreview on so the forms see the function keys, Esc and btnESC close the
' form, F11 and btnF11 raise aaSaveFormatGrids.
Namespace sys_InheritsForm
    Public Class Template_4
        Inherits Form

        Protected Friend WithEvents btnF1 As New Button With {.Text = "F1", .Size = New Size(22, 20), .Location = New Point(762, -1), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Protected Friend WithEvents btnF11 As New Button With {.Text = "F11", .Size = New Size(30, 20), .Location = New Point(730, -1), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Protected Friend WithEvents btnESC As New Button With {.Text = "Esc", .Size = New Size(65, 25), .Location = New Point(714, 533), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

        Public Event aaSaveFormatGrids(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            ' The font the designers measured (AutoScaleDimensions 7 x 16).
            Font = New Font("Microsoft Sans Serif", 9.75!)
            ClientSize = New Size(784, 562)
            KeyPreview = True
            Controls.AddRange(New Control() {btnF1, btnF11, btnESC})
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
