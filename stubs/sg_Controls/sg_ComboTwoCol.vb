' Stand-in for sg_Controls.sg_ComboTwoCol, the maker's code/name picker: a caption, a drop-down list
' of the Code column of aaDataSource (each item shown as "Code - Name") and a read-only box with the
' selected Name. aaItemSelected: the user picked an item; aaItemChanged: the selection changed at all.
Namespace sg_Controls
    Public Class sg_ComboTwoCol
        Inherits sg_LabelBox

        Public Event aaItemSelected(ByVal sender As Object, ByVal e As EventArgs)
        Public Event aaItemChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private WithEvents cbo As New ComboBox With {.Dock = DockStyle.Left, .Width = 100, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private ReadOnly txtName As New TextBox With {.Dock = DockStyle.Fill, .ReadOnly = True, .TabStop = False}
        Private dt As DataTable
        Private mLoading As Boolean

        Public Property aaField3 As String = ""
        Public Property aaField4 As String = ""
        Public Property aaField5 As String = ""
        Public Property aaListColWidth As String = ""
        Public Property aaVisibleAddNew As Boolean

        Public Sub New()
            Box = cbo
            Controls.Add(txtName)
            Controls.Add(cbo)
            Controls.Add(lbl)
            Size = New Size(300, 24)
        End Sub

        Private Class Item
            Public ReadOnly Code As String, Name As String
            Public Sub New(ByVal dr As DataRow)
                Code = If(IsDBNull(dr("Code")), "", dr("Code").ToString())
                Name = If(IsDBNull(dr("Name")), "", dr("Name").ToString())
            End Sub
            Public Overrides Function ToString() As String
                Return Code & " - " & Name
            End Function
        End Class

        ''' <summary>A DataTable with Code and Name columns; the selected code is kept if it is still there.</summary>
        Public Property aaDataSource As DataTable
            Get
                Return dt
            End Get
            Set(ByVal value As DataTable)
                Dim oldCode As String = aaValueCode
                mLoading = True
                dt = value
                cbo.Items.Clear()
                If dt IsNot Nothing Then
                    For Each dr As DataRow In dt.Rows
                        If dr.RowState <> DataRowState.Deleted Then cbo.Items.Add(New Item(dr))
                    Next
                End If
                aaValueCode = oldCode
                mLoading = False
                txtName.Text = aaValueName
                If aaValueCode <> oldCode Then RaiseEvent aaItemChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The selected code, "" when none; setting an unknown or empty code clears the selection.</summary>
        Public Property aaValueCode As String
            Get
                Return If(cbo.SelectedItem Is Nothing, "", CType(cbo.SelectedItem, Item).Code)
            End Get
            Set(ByVal value As String)
                SelectWhere(Function(it) it.Code = value And value <> "")
            End Set
        End Property

        ''' <summary>The selected item's name, "" when none; setting a name selects its item.</summary>
        Public Property aaValueName As String
            Get
                Return If(cbo.SelectedItem Is Nothing, "", CType(cbo.SelectedItem, Item).Name)
            End Get
            Set(ByVal value As String)
                SelectWhere(Function(it) it.Name = value And value <> "")
            End Set
        End Property

        ' Selects the first item that fits, or none.
        Private Sub SelectWhere(ByVal fits As Func(Of Item, Boolean))
            Dim found As Item = cbo.Items.Cast(Of Item).FirstOrDefault(fits)
            cbo.SelectedIndex = If(found Is Nothing, -1, cbo.Items.IndexOf(found))
        End Sub

        Public Property aaSelectIndex As Integer
            Get
                Return cbo.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value < cbo.Items.Count Then cbo.SelectedIndex = value
            End Set
        End Property


        Public Property aaCodeWidth As Integer
            Get
                Return cbo.Width
            End Get
            Set(ByVal value As Integer)
                cbo.Width = value
            End Set
        End Property

        Public Property aaMaxDropDownItems As Integer
            Get
                Return cbo.MaxDropDownItems
            End Get
            Set(ByVal value As Integer)
                cbo.MaxDropDownItems = Math.Max(value, 1)
            End Set
        End Property

        ''' <summary>Whether the name box beside the list is shown.</summary>
        Public Property aaVisibleText As Boolean
            Get
                Return txtName.Visible
            End Get
            Set(ByVal value As Boolean)
                txtName.Visible = value
            End Set
        End Property

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            cbo.DropDownWidth = Math.Max(cbo.Width, Width - lbl.Width)
        End Sub

        Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbo.SelectedIndexChanged
            If mLoading Then Exit Sub
            txtName.Text = aaValueName
            RaiseEvent aaItemChanged(Me, EventArgs.Empty)
            ' A change while the list has the focus is the user's pick, by mouse or by the arrow keys.
            If cbo.Focused Then RaiseEvent aaItemSelected(Me, EventArgs.Empty)
        End Sub

        Private Sub cbo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cbo.KeyDown
            If Not cbo.DroppedDown Then EnterMovesOn(e)
        End Sub
    End Class
End Namespace
