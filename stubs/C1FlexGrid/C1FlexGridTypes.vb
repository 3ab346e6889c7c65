' Stand-in for the C1.Win.C1FlexGrid helper types (commercial grid, not available): the enums the
' designers set, the event arguments, cell styles and the Rows/Cols collections of C1FlexGrid.
Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        Fixed3D = 2
    End Enum
End Namespace

Namespace C1.Win.C1FlexGrid
    Public Enum KeyActionEnum
        None = 0
        MoveDown = 1
        MoveAcross = 2
        MoveAcrossOut = 3
    End Enum

    Public Enum DragModeEnum
        Manual = 0
        Automatic = 1
        AutomaticCopy = 2
    End Enum

    Public Enum SelectionModeEnum
        [Default] = 0
        Row = 1
    End Enum

    Public Enum AllowSortingEnum
        None = 0
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    ''' <summary>A key pressed in the cell editor, with the grid row and column being edited.</summary>
    Public Class KeyEditEventArgs
        Inherits KeyEventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal e As KeyEventArgs)
            MyBase.New(e.KeyData)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class CellStyle
        Public ReadOnly Property Name As String
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class CellStyleCollection
        Public Function Add(ByVal name As String) As CellStyle
            Return New CellStyle(name)
        End Function
    End Class

    ''' <summary>Grid rows: row 0 is the header, data row r of the view is grid row r + 1.</summary>
    Public Class RowCollection
        Private ReadOnly dgv As DataGridView
        Friend Sub New(ByVal dgv As DataGridView)
            Me.dgv = dgv
        End Sub
        Public ReadOnly Property Fixed As Integer
            Get
                Return 1
            End Get
        End Property
        ''' <summary>Header + data rows + the blank new-row line when AllowAddNew is on.</summary>
        Public ReadOnly Property Count As Integer
            Get
                Return dgv.Rows.Count + 1
            End Get
        End Property
        Public Property DefaultSize As Integer
            Get
                Return dgv.RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                dgv.RowTemplate.Height = value
            End Set
        End Property
    End Class

    ''' <summary>Grid columns: column 0 is the fixed column, bound column c is grid column c + 1.</summary>
    Public Class ColumnCollection
        Private ReadOnly dgv As DataGridView
        Friend Sub New(ByVal dgv As DataGridView)
            Me.dgv = dgv
        End Sub
        Public ReadOnly Property Fixed As Integer
            Get
                Return 1
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return dgv.Columns.Count + 1
            End Get
        End Property
        ''' <summary>By grid index, or by column name (Nothing when no column has that name).</summary>
        Default Public ReadOnly Property Item(ByVal key As Object) As Column
            Get
                If TypeOf key Is String Then
                    For Each c As DataGridViewColumn In dgv.Columns
                        If String.Compare(c.Name, key, True) = 0 Then Return New Column(dgv, c, c.Index + 1)
                    Next
                    Return Nothing
                End If
                Dim i As Integer = CInt(key)
                Return New Column(dgv, If(i = 0, Nothing, dgv.Columns(i - 1)), i)
            End Get
        End Property
    End Class

    ''' <summary>A grid column; column 0 (the fixed column) stands for the row headers.</summary>
    Public Class Column
        Private ReadOnly dgv As DataGridView
        Private ReadOnly col As DataGridViewColumn
        Public ReadOnly Property Index As Integer
        Friend Sub New(ByVal dgv As DataGridView, ByVal col As DataGridViewColumn, ByVal index As Integer)
            Me.dgv = dgv
            Me.col = col
            Me.Index = index
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return If(col Is Nothing, "", col.Name)
            End Get
        End Property
        Public Property Caption As String
            Get
                Return If(col Is Nothing, "", col.HeaderText)
            End Get
            Set(ByVal value As String)
                If col IsNot Nothing Then col.HeaderText = value
            End Set
        End Property
        ''' <summary>
        ''' -1 until set or dragged (or set to -1); then the width last set by code (one below the
        ''' minimum reads back as set) or, after the user drags the column, the width it shows.
        ''' </summary>
        Public Property Width As Integer
            Get
                If col Is Nothing Then Return dgv.RowHeadersWidth
                If col.Tag Is Nothing Then Return -1
                Return CInt(col.Tag)
            End Get
            Set(ByVal value As Integer)
                ' The width goes first: the grid's ColumnWidthChanged stores the shown width in Tag.
                If col Is Nothing Then
                    dgv.RowHeadersWidth = Math.Max(value, 4)
                ElseIf value < 0 Then
                    ' -1 is the default width again.
                    col.Width = 100
                    col.Tag = Nothing
                Else
                    col.Width = Math.Max(value, col.MinimumWidth)
                    col.Tag = value
                End If
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return If(col Is Nothing, dgv.RowHeadersVisible, col.Visible)
            End Get
            Set(ByVal value As Boolean)
                If col Is Nothing Then
                    dgv.RowHeadersVisible = value
                ElseIf Not value AndAlso dgv.CurrentCell IsNot Nothing AndAlso dgv.CurrentCell.ColumnIndex = col.Index Then
                    ' The current cell may not sit in a hidden column: it moves to the row's first visible cell.
                    Dim r As Integer = dgv.CurrentCell.RowIndex
                    dgv.CurrentCell = Nothing
                    col.Visible = False
                    For Each c As DataGridViewColumn In dgv.Columns
                        If c.Visible Then
                            dgv.CurrentCell = dgv(c.Index, r)
                            Exit For
                        End If
                    Next
                Else
                    col.Visible = value
                End If
            End Set
        End Property
    End Class
End Namespace
