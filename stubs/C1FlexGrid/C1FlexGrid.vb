' Stand-in for C1.Win.C1FlexGrid.C1FlexGrid (commercial grid, not available): a UserControl hosting
' a DataGridView that shows a DataTable's DefaultView. Row 0 is the header and column 0 the fixed
' column, so data row r of the view is grid row r + 1 and bound column c is grid column c + 1. Cells
' are edited in a TextBox laid over the cell (Editor); an edit is stored in the DataRow when it is
' committed (Enter, StartEditing elsewhere, or leaving the editor). With AllowAddNew a blank line
' ends the grid; committing an edit there adds the row to the table and raises AfterAddRow.
Namespace C1.Win.C1FlexGrid
    Public Class C1FlexGrid
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Public Event AfterAddRow(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event StartEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Public Event KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs)

        Private WithEvents dgv As New GridView
        Private WithEvents mEditor As New EditorBox
        Private WithEvents mView As DataView
        Private mDataSource As Object
        Private mEditRow As Integer = -1, mEditCol As Integer = -1, mEditStart As String = ""
        ' The column the Enter being handled moves on from: the one StartEditing was last asked for.
        Private mEnterCol As Integer = -1
        ' Values written through Item on the new-row line; they go into the row when it is added.
        Private ReadOnly mNewValues As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private mAllowAddNew As Boolean, mAllowEditing As Boolean = True

        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Cols As ColumnCollection
        Public ReadOnly Property Styles As New CellStyleCollection
        Public Property AllowDelete As Boolean
        Public Property AllowSorting As AllowSortingEnum
        Public Property DragMode As DragModeEnum
        Public Property KeyActionEnter As KeyActionEnum = KeyActionEnum.MoveDown
        Public Property ExtendLastCol As Boolean
        Public Property Redraw As Boolean = True
        Public Property ColumnInfo As String
        Public Property StyleInfo As String

        Public Sub New()
            dgv.Owner = Me
            dgv.Dock = DockStyle.Fill
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToResizeRows = False
            dgv.ReadOnly = True
            dgv.EditMode = DataGridViewEditMode.EditProgrammatically
            dgv.MultiSelect = False
            dgv.RowHeadersWidth = 24
            dgv.BackgroundColor = SystemColors.Window
            mEditor.AutoSize = False
            mEditor.BorderStyle = System.Windows.Forms.BorderStyle.None
            mEditor.Visible = False
            Controls.Add(mEditor)
            Controls.Add(dgv)
            Rows = New RowCollection(dgv)
            Cols = New ColumnCollection(dgv)
            Size = New Size(240, 150)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>The view the grid shows (Nothing when unbound).</summary>
        Protected ReadOnly Property View As DataView
            Get
                Return mView
            End Get
        End Property

        ''' <summary>A DataTable (shown through its DefaultView, so RowFilter applies) or a DataView.</summary>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(ByVal value As Object)
                mEditRow = -1
                mEditor.Visible = False
                mNewValues.Clear()
                mDataSource = value
                mView = If(TypeOf value Is DataTable, CType(value, DataTable).DefaultView, TryCast(value, DataView))
                dgv.Rows.Clear()
                dgv.Columns.Clear()
                If mView IsNot Nothing Then
                    For Each dc As DataColumn In mView.Table.Columns
                        Dim col As New DataGridViewTextBoxColumn
                        col.Name = dc.ColumnName
                        col.HeaderText = dc.ColumnName
                        col.SortMode = DataGridViewColumnSortMode.NotSortable
                        col.MinimumWidth = 2
                        If dc.DataType Is GetType(Decimal) Or dc.DataType Is GetType(Double) Or dc.DataType Is GetType(Single) Then
                            col.DefaultCellStyle.Format = "#,##0.##"
                            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ElseIf dc.DataType Is GetType(Date) Then
                            col.DefaultCellStyle.Format = "dd/MM/yyyy"
                        End If
                        dgv.Columns.Add(col)
                    Next
                End If
                Rebuild()
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return mAllowEditing
            End Get
            Set(ByVal value As Boolean)
                If Not value Then FinishEditing()
                mAllowEditing = value
            End Set
        End Property

        Public Property AllowAddNew As Boolean
            Get
                Return mAllowAddNew
            End Get
            Set(ByVal value As Boolean)
                If value = mAllowAddNew Then Exit Property
                If Not value Then FinishEditing()
                mAllowAddNew = value
                Rebuild()
            End Set
        End Property

        Public Property SelectionMode As SelectionModeEnum
            Get
                Return If(dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect, SelectionModeEnum.Row, SelectionModeEnum.Default)
            End Get
            Set(ByVal value As SelectionModeEnum)
                dgv.SelectionMode = If(value = SelectionModeEnum.Row, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        Public Shadows Property BorderStyle As Util.BaseControls.BorderStyleEnum
            Get
                Return CType(dgv.BorderStyle, Util.BaseControls.BorderStyleEnum)
            End Get
            Set(ByVal value As Util.BaseControls.BorderStyleEnum)
                dgv.BorderStyle = CType(value, System.Windows.Forms.BorderStyle)
            End Set
        End Property

        ''' <summary>The TextBox that edits the current cell; its Text is the text being edited.</summary>
        Public ReadOnly Property Editor As TextBox
            Get
                Return mEditor
            End Get
        End Property

        ''' <summary>The current grid row, -1 when there is none.</summary>
        Public Property Row As Integer
            Get
                If mEditRow > 0 Then Return mEditRow
                If dgv.CurrentCell Is Nothing Then Return -1
                Return dgv.CurrentCell.RowIndex + 1
            End Get
            Set(ByVal value As Integer)
                If value < 1 OrElse value > dgv.Rows.Count Then
                    dgv.CurrentCell = Nothing
                    dgv.NoCurrent = True
                Else
                    SelectCell(value, CurrentCol())
                End If
            End Set
        End Property

        ''' <summary>
        ''' A cell value by grid row and column (grid index or column name); reads give the raw
        ''' value (DBNull included). On the new-row line values are kept until the row is added.
        ''' </summary>
        Default Public Property Item(ByVal row As Integer, ByVal col As Object) As Object
            Get
                Dim name As String = ColName(col)
                If row - 1 < mView.Count Then Return mView(row - 1).Row(name)
                If mNewValues.ContainsKey(name) Then Return mNewValues(name)
                Return DBNull.Value
            End Get
            Set(ByVal value As Object)
                Dim name As String = ColName(col)
                If value Is Nothing Then value = DBNull.Value
                If row - 1 < mView.Count Then
                    mView(row - 1).Row(name) = value
                ElseIf mAllowAddNew AndAlso row = dgv.Rows.Count Then
                    mNewValues(name) = value
                    dgv(name, row - 1).Value = value
                Else
                    Throw New IndexOutOfRangeException("row")
                End If
            End Set
        End Property

        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal style As CellStyle)
            If row < 1 OrElse row > dgv.Rows.Count OrElse col < 1 OrElse col > dgv.Columns.Count Then Exit Sub
            Dim st As New DataGridViewCellStyle
            st.BackColor = style.BackColor
            st.ForeColor = style.ForeColor
            st.Font = style.Font
            dgv(col - 1, row - 1).Style = st
            ' The row grows to the style's font, or the grid draws no text in it.
            If style.Font IsNot Nothing Then dgv.Rows(row - 1).Height = Math.Max(dgv.Rows(row - 1).Height, style.Font.Height + 6)
        End Sub

        ''' <summary>
        ''' Commits any pending edit, makes (row, col) current (a hidden column gives the row's first
        ''' visible cell) and, when AllowEditing is on, opens the editor on the current cell with the
        ''' cell text, or with key when it is not ChrW(0). An Enter being handled moves on from col.
        ''' </summary>
        Public Function StartEditing(ByVal row As Integer, ByVal col As Integer, Optional ByVal key As Char = ChrW(0)) As Boolean
            FinishEditing()
            If row < 1 OrElse row > dgv.Rows.Count OrElse col < 1 OrElse col > dgv.Columns.Count Then Return False
            SelectCell(row, col)
            mEnterCol = col
            If Not mAllowEditing Then Return False
            If dgv.CurrentCell IsNot Nothing Then col = dgv.CurrentCell.ColumnIndex + 1
            mEditRow = row
            mEditCol = col
            RaiseEvent StartEdit(Me, New RowColEventArgs(row, col))
            Dim v As Object = Item(row, col)
            mEditStart = If(IsDBNull(v), "", v.ToString())
            mEditor.Text = If(key = ChrW(0), mEditStart, key.ToString())
            PlaceEditor()
            mEditor.Visible = True
            mEditor.BringToFront()
            mEditor.Focus()
            If key = ChrW(0) Then mEditor.SelectAll() Else mEditor.SelectionStart = mEditor.Text.Length
            Return True
        End Function

        ''' <summary>
        ''' What a key pressed in the editor does: raises KeyDownEdit with the cell being edited,
        ''' then, unless handled, Enter commits the edit and moves as KeyActionEnter says and Escape
        ''' drops it. The editor's KeyDown comes here; a test can call it to press a key.
        ''' </summary>
        Public Sub OnKeyDownEdit(ByVal e As KeyEditEventArgs)
            mEnterCol = mEditCol
            RaiseEvent KeyDownEdit(Me, e)
            If e.Handled Then Exit Sub
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                If mEditRow < 1 Then Exit Sub
                Dim r As Integer = mEditRow, c As Integer = mEnterCol
                FinishEditing()
                MoveAfterEnter(r, c)
            ElseIf e.KeyCode = Keys.Escape Then
                e.Handled = True
                CloseEditor()
            End If
            ' A handler may have shown a dialog: the focus goes back to the editor, or to the grid.
            If mEditRow > 0 Then mEditor.Focus() Else CloseEditor()
        End Sub

        ' Stores the editor text into the cell being edited; on the new-row line the row is added
        ' first (AfterAddRow), then the edited value is stored (AfterEdit).
        Private Sub FinishEditing()
            If mEditRow < 1 Then Exit Sub
            Dim r As Integer = mEditRow, c As Integer = mEditCol, txt As String = mEditor.Text
            CloseEditor()
            Dim isNew As Boolean = r > mView.Count
            If txt = mEditStart Then
                If Not isNew Then RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
                Exit Sub
            End If
            Dim dc As DataColumn = mView.Table.Columns(dgv.Columns(c - 1).Name)
            Dim value As Object = txt
            Try
                If txt = "" And dc.DataType IsNot GetType(String) Then
                    value = DBNull.Value
                ElseIf dc.DataType Is GetType(Boolean) Then
                    value = CBool(txt)
                End If
                If isNew Then
                    Dim dr As DataRow = mView.Table.NewRow()
                    dr(dc) = value
                    Dim pending As New Dictionary(Of String, Object)(mNewValues)
                    mNewValues.Clear()
                    mView.Table.Rows.Add(dr)
                    For i As Integer = 0 To mView.Count - 1
                        If mView(i).Row Is dr Then r = i + 1
                    Next
                    RaiseEvent AfterAddRow(Me, New RowColEventArgs(r, c))
                    For Each kv As KeyValuePair(Of String, Object) In pending
                        dr(kv.Key) = kv.Value
                    Next
                    dr(dc) = value
                Else
                    mView(r - 1).Row(dc) = value
                End If
            Catch ex As Exception
                ' A value the column cannot take is dropped.
                Beep()
                Exit Sub
            End Try
            RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
        End Sub

        Private Sub CloseEditor()
            mEditRow = -1
            mEditCol = -1
            If mEditor.Focused OrElse ActiveControl Is mEditor Then dgv.Focus()
            mEditor.Visible = False
        End Sub

        Private Sub MoveAfterEnter(ByVal r As Integer, ByVal c As Integer)
            Select Case KeyActionEnter
                Case KeyActionEnum.MoveDown
                    r += 1
                Case KeyActionEnum.MoveAcross, KeyActionEnum.MoveAcrossOut
                    Dim nc As Integer = -1
                    For i As Integer = c + 1 To dgv.Columns.Count
                        If dgv.Columns(i - 1).Visible Then
                            nc = i
                            Exit For
                        End If
                    Next
                    If nc > 0 Then
                        c = nc
                    ElseIf KeyActionEnter = KeyActionEnum.MoveAcrossOut Then
                        r += 1
                        c = 0
                    End If
                Case Else
                    Exit Sub
            End Select
            If r <= dgv.Rows.Count Then SelectCell(r, c)
        End Sub

        ' Makes (row, col) current; a hidden or missing column gives the row's first visible cell.
        Private Sub SelectCell(ByVal row As Integer, ByVal col As Integer)
            If row < 1 OrElse row > dgv.Rows.Count Then Exit Sub
            Dim target As DataGridViewColumn = Nothing
            If col >= 1 AndAlso col <= dgv.Columns.Count AndAlso dgv.Columns(col - 1).Visible Then
                target = dgv.Columns(col - 1)
            Else
                For Each dc As DataGridViewColumn In dgv.Columns
                    If dc.Visible Then
                        target = dc
                        Exit For
                    End If
                Next
            End If
            If target IsNot Nothing Then dgv.CurrentCell = dgv(target.Index, row - 1)
            dgv.NoCurrent = False
        End Sub

        Private Function CurrentCol() As Integer
            If mEditCol > 0 Then Return mEditCol
            If dgv.CurrentCell Is Nothing Then Return 1
            Return dgv.CurrentCell.ColumnIndex + 1
        End Function

        Private Function ColName(ByVal col As Object) As String
            If TypeOf col Is String Then Return col
            Return dgv.Columns(CInt(col) - 1).Name
        End Function

        Private Sub PlaceEditor()
            If mEditRow < 1 Then Exit Sub
            Dim rc As Rectangle = dgv.GetCellDisplayRectangle(mEditCol - 1, mEditRow - 1, True)
            rc.Offset(dgv.Location)
            If dgv.BorderStyle <> System.Windows.Forms.BorderStyle.None Then rc.Offset(If(dgv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D, 2, 1), If(dgv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D, 2, 1))
            mEditor.Bounds = rc
        End Sub

        ' Refills the grid from the view (plus the new-row line), keeping the current row and column.
        Private Sub Rebuild()
            Dim r As Integer = Row, c As Integer = CurrentCol()
            dgv.Rows.Clear()
            If mView Is Nothing Then Exit Sub
            Dim n As Integer = dgv.Columns.Count
            For Each rv As DataRowView In mView
                Dim vals(n - 1) As Object
                For i As Integer = 0 To n - 1
                    vals(i) = rv.Row(i)
                Next
                dgv.Rows.Add(vals)
            Next
            If mAllowAddNew Then
                Dim i As Integer = dgv.Rows.Add()
                For Each kv As KeyValuePair(Of String, Object) In mNewValues
                    dgv(kv.Key, i).Value = kv.Value
                Next
            End If
            If r >= 1 AndAlso r <= dgv.Rows.Count Then
                SelectCell(r, c)
            Else
                dgv.CurrentCell = Nothing
                dgv.NoCurrent = True
            End If
            PlaceEditor()
        End Sub

        Private Sub mView_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles mView.ListChanged
            If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged AndAlso e.NewIndex >= 0 AndAlso e.NewIndex < mView.Count _
               AndAlso mView.Count + If(mAllowAddNew, 1, 0) = dgv.Rows.Count Then
                For i As Integer = 0 To dgv.Columns.Count - 1
                    dgv(i, e.NewIndex).Value = mView(e.NewIndex).Row(i)
                Next
            Else
                Rebuild()
            End If
        End Sub

        Friend Sub EnterKey()
            If dgv.CurrentCell IsNot Nothing Then MoveAfterEnter(dgv.CurrentCell.RowIndex + 1, dgv.CurrentCell.ColumnIndex + 1)
        End Sub

        Private Sub mEditor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mEditor.KeyDown
            If mEditRow < 1 Then Exit Sub
            Dim ke As New KeyEditEventArgs(mEditRow, mEditCol, e)
            OnKeyDownEdit(ke)
            If ke.Handled Then
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End Sub

        Private Sub mEditor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles mEditor.Leave
            FinishEditing()
        End Sub

        Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgv.KeyDown
            If e.KeyCode = Keys.Delete AndAlso AllowDelete AndAlso mView IsNot Nothing AndAlso Row >= 1 AndAlso Row <= mView.Count Then
                mView(Row - 1).Row.Delete()
                e.Handled = True
            End If
        End Sub

        ' A click on a row header makes that row current, as a click on one of its cells does.
        Private Sub dgv_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgv.MouseDown
            Dim hit As DataGridView.HitTestInfo = dgv.HitTest(e.X, e.Y)
            If hit.Type = DataGridViewHitTestType.RowHeader Then SelectCell(hit.RowIndex + 1, CurrentCol())
        End Sub

        Private Sub dgv_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles dgv.KeyPress
            If mAllowEditing AndAlso Not Char.IsControl(e.KeyChar) AndAlso dgv.CurrentCell IsNot Nothing Then
                e.Handled = True
                StartEditing(dgv.CurrentCell.RowIndex + 1, dgv.CurrentCell.ColumnIndex + 1, e.KeyChar)
            End If
        End Sub

        Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
            If mAllowEditing AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then StartEditing(e.RowIndex + 1, e.ColumnIndex + 1)
        End Sub

        Private Sub dgv_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgv.DoubleClick
            OnDoubleClick(e)
        End Sub

        ' A width the user drags is what the column reads back (see Column.Width).
        Private Sub dgv_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles dgv.ColumnWidthChanged
            e.Column.Tag = e.Column.Width
        End Sub

        Private Sub dgv_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles dgv.Scroll
            PlaceEditor()
        End Sub

        Private Class GridView
            Inherits DataGridView
            Friend Owner As C1FlexGrid
            Friend NoCurrent As Boolean
            ' The grid picks a first current cell when it is first shown; Row = -1 is kept instead.
            Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
                MyBase.OnHandleCreated(e)
                If NoCurrent Then CurrentCell = Nothing
            End Sub
            Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
                If (keyData And Keys.KeyCode) = Keys.Enter Then
                    Owner.EnterKey()
                    Return True
                End If
                Return MyBase.ProcessDialogKey(keyData)
            End Function
            Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
                If e.KeyCode = Keys.Enter Then
                    Owner.EnterKey()
                    Return True
                End If
                Return MyBase.ProcessDataGridViewKey(e)
            End Function
        End Class

        Private Class EditorBox
            Inherits TextBox
            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                Dim k As Keys = keyData And Keys.KeyCode
                Return k = Keys.Enter Or k = Keys.Escape Or MyBase.IsInputKey(keyData)
            End Function
        End Class
    End Class
End Namespace
