' Stand-in for the maker's Excel export helper (sys_ExportExcel): a replacement that copies the template
' into the Data folder and opens it, inserts rows and writes cells through ClosedXML, then saves the
' workbook and hands it to the Excel stand-in to show. Rows, columns and last cells are 0-based here
' (row 0 is the sheet's first row); sheets are numbered from 1.
Imports ClosedXML.Excel

Namespace sys_ExportExcel
    Public Class sys_ExportExcel
        Public Enum isTextAlign
            None = 0
            Center = 1
            Right = 2
            Left = 3
        End Enum

        Private strFormatNum, strFormatDate As String
        Private bVisible As Boolean

        ' bVisible: show the workbook when it is saved (CreateTemplate_Destroy).
        Public Sub New(ByVal FormatNum As String, ByVal FormatDate As String, Optional ByVal bVisible As Boolean = True)
            strFormatNum = FormatNum
            strFormatDate = FormatDate
            Me.bVisible = bVisible
        End Sub

        ' Copies the template over strFile (the folder is created) and opens the copy, whatever its
        ' extension, as the workbook that oExcel holds; Sheet becomes the active sheet.
        Public Sub CreateTemplate(ByVal strFile As String, ByVal strTemplate As String, ByVal oExcel As Excel.Application, _
        ByRef wBook As Excel.Workbook, ByRef wSheets As Excel.Sheets, Optional ByVal Sheet As Integer = 1)
            strFile = FixPath(strFile)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strFile))
            IO.File.Copy(FixPath(strTemplate), strFile, True)
            ' The workbook keeps reading the stream it was opened from when it is saved: it gets one in memory.
            Dim book As New XLWorkbook(New IO.MemoryStream(IO.File.ReadAllBytes(strFile)))
            book.Worksheet(Sheet).SetTabActive()
            wBook = New Excel.Workbook With {.Book = book, .FullName = strFile}
            wSheets = New Excel.Sheets With {.Book = book}
            oExcel.Workbook = wBook
        End Sub

        ' Inserts Count rows at Row, which moves down; the new rows take the format of the row above.
        Public Sub InsertRow(ByVal oExcel As Excel.Application, ByVal wBook As Excel.Workbook, ByVal wSheets As Excel.Sheets, _
        ByVal Row As Integer, ByVal Count As Integer, Optional ByVal Sheet As Integer = 1)
            wSheets(Sheet).Row(Row + 1).InsertRowsAbove(Count)
        End Sub

        ' Writes Value at (Row, Col); a DataRow writes its fields from there on to the right. Numbers go in as
        ' numbers with the number format, dates with the date format, anything else as text. The written
        ' cells - or the range up to (LastRow, LastCol), merged when Merge, if both are 0 or more - take the
        ' font (Bold, Italic, Size) and the alignment: Align across, VAlign = Center centres up and down.
        Public Sub XuatDuLieu(ByVal oExcel As Excel.Application, ByVal wBook As Excel.Workbook, ByVal wSheets As Excel.Sheets, _
        ByVal Value As Object, ByVal Row As Integer, ByVal Col As Integer, _
        Optional ByVal LastRow As Integer = -1, Optional ByVal LastCol As Integer = -1, _
        Optional ByVal Bold As Boolean = False, Optional ByVal Italic As Boolean = False, Optional ByVal Size As Integer = 10, _
        Optional ByVal Align As isTextAlign = isTextAlign.None, Optional ByVal VAlign As isTextAlign = isTextAlign.None, _
        Optional ByVal Merge As Boolean = True, Optional ByVal Sheet As Integer = 1)
            Dim ws As IXLWorksheet = wSheets(Sheet)
            Dim rng As IXLRange
            If TypeOf Value Is DataRow Then
                Dim dr As DataRow = Value
                For j As Integer = 0 To dr.Table.Columns.Count - 1
                    SetCell(ws.Cell(Row + 1, Col + 1 + j), dr(j))
                Next
                rng = ws.Range(Row + 1, Col + 1, Row + 1, Col + dr.Table.Columns.Count)
            Else
                SetCell(ws.Cell(Row + 1, Col + 1), Value)
                rng = ws.Range(Row + 1, Col + 1, Row + 1, Col + 1)
            End If
            If LastRow >= 0 And LastCol >= 0 Then
                rng = ws.Range(Row + 1, Col + 1, LastRow + 1, LastCol + 1)
                If Merge Then rng.Merge()
            End If
            rng.Style.Font.Bold = Bold
            rng.Style.Font.Italic = Italic
            rng.Style.Font.FontSize = Size
            Select Case Align
                Case isTextAlign.Center : rng.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                Case isTextAlign.Right : rng.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                Case isTextAlign.Left : rng.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
            End Select
            If VAlign = isTextAlign.Center Then rng.Style.Alignment.Vertical = XLAlignmentVerticalValues.Center
        End Sub

        Private Sub SetCell(ByVal cell As IXLCell, ByVal v As Object)
            If IsDBNull(v) OrElse v Is Nothing Then Exit Sub
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.DateTime
                    cell.Value = CDate(v)
                    If strFormatDate <> "" Then cell.Style.NumberFormat.Format = strFormatDate
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, _
                TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    cell.Value = CDbl(v)
                    If strFormatNum <> "" Then cell.Style.NumberFormat.Format = strFormatNum
                Case Else
                    cell.Value = v.ToString()
            End Select
        End Sub

        ' Saves the workbook over its file and shows it (see New), then lets go of Excel, the workbook and
        ' its sheets. With nothing opened (after a failure) it only lets go.
        Public Sub CreateTemplate_Destroy(ByRef oExcel As Excel.Application, ByRef wBook As Excel.Workbook, ByRef wSheets As Excel.Sheets)
            Dim app As Excel.Application = oExcel, book As Excel.Workbook = wBook
            oExcel = Nothing
            wBook = Nothing
            wSheets = Nothing
            If book Is Nothing Then Exit Sub
            Using s As IO.Stream = IO.File.Create(book.FullName)
                book.Book.SaveAs(s)
            End Using
            If bVisible AndAlso app IsNot Nothing Then app.Visible = True
        End Sub

        ' Deletes the files in the folder; a shown workbook is held in memory and stays shown.
        Public Sub DeleteAllFileExcel(ByVal strPath As String)
            For Each f As String In IO.Directory.GetFiles(FixPath(strPath))
                IO.File.Delete(f)
            Next
        End Sub

        ' Paths come built with backslashes; this makes them work where the separator is "/" too.
        Private Shared Function FixPath(ByVal strPath As String) As String
            Return strPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
    End Class
End Namespace
