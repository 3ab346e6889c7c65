' Stand-in for sg_Controls.sg_Grid, the maker's grid: the C1FlexGrid stand-in plus the aa members the
' forms use.
Namespace sg_Controls
    Public Class sg_Grid
        Inherits C1.Win.C1FlexGrid.C1FlexGrid

        ''' <summary>The column a row must have filled in to be kept by aaDeleteRowNull.</summary>
        Public Property aaColNotNull As String = ""
        Public Property aaCopy As Boolean
        Public Property aaPaste As Boolean

        ''' <summary>Deletes the bound table's live rows whose aaColNotNull column is empty or DBNull.</summary>
        Public Sub aaDeleteRowNull()
            If View Is Nothing OrElse aaColNotNull = "" Then Exit Sub
            Dim dt As DataTable = View.Table
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                Dim dr As DataRow = dt.Rows(i)
                If dr.RowState <> DataRowState.Deleted AndAlso (IsDBNull(dr(aaColNotNull)) OrElse dr(aaColNotNull).ToString().Trim() = "") Then dr.Delete()
            Next
        End Sub
    End Class
End Namespace
