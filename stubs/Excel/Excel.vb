' Stand-in for Microsoft Excel's interop objects (Excel.Application, ApplicationClass, Workbook, Sheets):
' Excel and COM are not to be had, so the Application holds a ClosedXML workbook and, made visible, shows
' the workbook's first sheet in a window (a Form named "Excel", its Tag the Workbook, with a grid "grid").
Imports ClosedXML.Excel

Namespace Excel
    Public Class Application
        Public Workbook As Workbook
        Private bVisible As Boolean

        Public Property Visible As Boolean
            Get
                Return bVisible
            End Get
            Set(ByVal value As Boolean)
                bVisible = value
                If value AndAlso Workbook IsNot Nothing Then Show()
            End Set
        End Property

        ' The grid gets the cells' shown text, so the window does not need the saved file any more.
        Private Sub Show()
            Dim grid As New DataGridView With {.Name = "grid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
            Dim used As IXLRange = Workbook.Book.Worksheet(1).RangeUsed()
            If used IsNot Nothing Then
                For c As Integer = 1 To used.LastColumn().ColumnNumber()
                    grid.Columns.Add("C" & c, XLHelper.GetColumnLetterFromNumber(c))
                Next
                For r As Integer = 1 To used.LastRow().RowNumber()
                    Dim cells As New List(Of String)
                    For c As Integer = 1 To grid.Columns.Count
                        cells.Add(Workbook.Book.Worksheet(1).Cell(r, c).GetFormattedString())
                    Next
                    grid.Rows(grid.Rows.Add(cells.ToArray())).HeaderCell.Value = r.ToString()
                Next
            End If
            Dim f As New Form With {.Name = "Excel", .Text = "Excel - " & IO.Path.GetFileName(Workbook.FullName), .Tag = Workbook, .Size = New Size(1000, 500)}
            f.Controls.Add(grid)
            f.Show()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbook
        Public Book As XLWorkbook
        Public FullName As String
    End Class

    Public Class Sheets
        Public Book As XLWorkbook

        ' Sheets are numbered from 1, as in Excel.
        Default Public ReadOnly Property Item(ByVal index As Integer) As IXLWorksheet
            Get
                Return Book.Worksheet(index)
            End Get
        End Property
    End Class
End Namespace
