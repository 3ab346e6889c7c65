Namespace My
    ' The start: My.Application opens S04F_MAIN.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New S04F_MAIN
        End Sub
    End Class
End Namespace
