' Replacement for sys_Utility.FormSearch, the maker's pick-list dialog: a list that filters as the
' user types; Enter or a double-click picks the current row (aaItemSelected) and closes; a close
' without a pick raises aaFormClose.
Namespace sys_Utility
    Public Class FormSearch
        Inherits Form

        Public Event aaItemSelected(ByVal dr As DataRow, ByVal Multi As Boolean)
        Public Event aaFormClose()

        Private WithEvents txtFind As New TextBox With {.Dock = DockStyle.Top}
        Private WithEvents grd As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                     .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False}
        Private dv As DataView
        Private strFindCols() As String
        Private bChosen As Boolean

        Public Sub New()
            Size = New Size(500, 400)
            StartPosition = FormStartPosition.CenterParent
            KeyPreview = True
            Controls.Add(grd)
            Controls.Add(txtFind)
        End Sub

        ''' <summary>
        ''' Shows dt's first columns under the captions ("a|b"), with their widths (0 hides one), and
        ''' starts filtered on strFind over the columns strFindCols names ("Code|Name").
        ''' </summary>
        Public Sub A_LoadInfo(ByVal dt As DataTable, ByVal strCaptions As String, ByVal strWidths As String, ByVal strTitle As String, ByVal strFind As String,
                              ByVal strFindCols As String, ByVal strFormatDate As String, ByVal strFormatNum As String)
            Text = strTitle
            bChosen = False
            Me.strFindCols = strFindCols.Split("|"c)
            dv = New DataView(dt)
            grd.AutoGenerateColumns = False
            grd.Columns.Clear()
            Dim captions() As String = strCaptions.Split("|"c), widths() As String = strWidths.Split("|"c)
            For i As Integer = 0 To Math.Min(captions.Length, dt.Columns.Count) - 1
                Dim col As New DataGridViewTextBoxColumn With {.DataPropertyName = dt.Columns(i).ColumnName, .HeaderText = captions(i)}
                col.Visible = Val(widths(i)) > 0
                If col.Visible Then col.Width = Val(widths(i))
                If dt.Columns(i).DataType Is GetType(Date) Then col.DefaultCellStyle.Format = strFormatDate
                If dt.Columns(i).DataType Is GetType(Decimal) Or dt.Columns(i).DataType Is GetType(Double) Then col.DefaultCellStyle.Format = strFormatNum
                grd.Columns.Add(col)
            Next
            grd.DataSource = dv
            txtFind.Text = strFind
            Filter()
            ActiveControl = txtFind
        End Sub

        Private Sub Filter()
            Dim s As String = txtFind.Text.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")
            dv.RowFilter = String.Join(" or ", strFindCols.Select(Function(c) "Convert([" & c & "], 'System.String') like '%" & s & "%'"))
        End Sub

        Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFind.TextChanged
            If dv IsNot Nothing Then Filter()
        End Sub

        Private Sub ChooseCurrent()
            If grd.CurrentRow Is Nothing Then Exit Sub
            bChosen = True
            RaiseEvent aaItemSelected(CType(grd.CurrentRow.DataBoundItem, DataRowView).Row, False)
            Close()
        End Sub

        Private Sub FormSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                ChooseCurrent()
            ElseIf e.KeyCode = Keys.Escape Then
                Close()
            ElseIf (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up) And ActiveControl Is txtFind And grd.Rows.Count > 0 Then
                ' The arrows move through the list while the user types in the find box.
                Dim r As Integer = If(grd.CurrentRow Is Nothing, 0, grd.CurrentRow.Index) + If(e.KeyCode = Keys.Down, 1, -1)
                grd.CurrentCell = grd.Rows(Math.Max(0, Math.Min(r, grd.Rows.Count - 1))).Cells(0)
                e.Handled = True
            End If
        End Sub

        Private Sub grd_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grd.DoubleClick
            ChooseCurrent()
        End Sub

        Private Sub FormSearch_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
            If Not bChosen Then RaiseEvent aaFormClose()
        End Sub
    End Class
End Namespace
