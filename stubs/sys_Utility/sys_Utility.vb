' Replacement for sys_Utility.sys_Utility, the maker's shared helpers: control <-> DataRow mapping,
' totals, the voucher-code rule, dates for SQL and the saved grid layouts (table sys_FormatGrid).
Imports sg_Controls

Namespace sys_Utility
    Public Class sys_Utility
        ' The language each layout key was last read in, so that F11 saves it under the same one.
        Private Shared ReadOnly LangOfKey As New Dictionary(Of String, String)

        ''' <summary>
        ''' The sg_ input controls of a form, at any depth, with the DataRow column each maps to:
        ''' the control's name less its three-letter prefix (txtID2 -> ID2).
        ''' </summary>
        Private Shared Iterator Function InputControls(ByVal parent As Control) As IEnumerable(Of Control)
            For Each c As Control In parent.Controls
                If TypeOf c Is sg_TextBox Or TypeOf c Is sg_ComboTwoCol Or TypeOf c Is sg_DateTimePicker Or TypeOf c Is sg_CheckBox Then
                    Yield c
                Else
                    For Each child As Control In InputControls(c)
                        Yield child
                    Next
                End If
            Next
        End Function

        Public Shared Sub GetDataFromControl(ByVal dr As DataRow, ByVal frm As Control)
            For Each c As Control In InputControls(frm)
                Dim col As String = c.Name.Substring(3)
                If Not dr.Table.Columns.Contains(col) Then Continue For
                Dim value As Object
                If TypeOf c Is sg_TextBox Then
                    value = CType(c, sg_TextBox).aaText
                ElseIf TypeOf c Is sg_ComboTwoCol Then
                    value = CType(c, sg_ComboTwoCol).aaValueCode
                ElseIf TypeOf c Is sg_DateTimePicker Then
                    value = CType(c, sg_DateTimePicker).aaValue
                Else
                    value = CType(c, sg_CheckBox).aaChecked
                End If
                If TypeOf value Is String AndAlso value = "" Then
                    dr(col) = DBNull.Value
                ElseIf TypeOf value Is Boolean And dr.Table.Columns(col).DataType IsNot GetType(Boolean) Then
                    dr(col) = If(value, 1, 0)
                Else
                    dr(col) = Convert.ChangeType(value, dr.Table.Columns(col).DataType)
                End If
            Next
        End Sub

        Public Shared Sub SetDataToControl(ByVal dr As DataRow, ByVal frm As Control)
            For Each c As Control In InputControls(frm)
                Dim col As String = c.Name.Substring(3)
                If Not dr.Table.Columns.Contains(col) Then Continue For
                Dim value As Object = dr(col)
                If TypeOf c Is sg_TextBox Then
                    CType(c, sg_TextBox).aaText = If(IsDBNull(value), "", value.ToString())
                ElseIf TypeOf c Is sg_ComboTwoCol Then
                    CType(c, sg_ComboTwoCol).aaValueCode = If(IsDBNull(value), "", value.ToString())
                ElseIf TypeOf c Is sg_DateTimePicker Then
                    If Not IsDBNull(value) Then CType(c, sg_DateTimePicker).aaValue = value
                Else
                    CType(c, sg_CheckBox).aaChecked = Not IsDBNull(value) AndAlso CBool(value)
                End If
            Next
        End Sub

        Public Shared Sub Enable_Control(ByVal IsEnable As Boolean, ByVal frm As Control)
            For Each c As Control In InputControls(frm)
                c.Enabled = IsEnable
            Next
        End Sub

        ''' <summary>The column's total over the live rows; DBNull counts as nothing.</summary>
        Public Shared Function Sum_Col(ByVal dt As DataTable, ByVal col As String) As Decimal
            Dim total As Decimal = 0
            For Each dr As DataRow In dt.Rows
                If dr.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dr(col)) Then total += CDec(dr(col))
            Next
            Return total
        End Function

        ''' <summary>
        ''' A voucher code takes letters without diacritics, digits and - _ . / only; otherwise False
        ''' with the reason in strMsg.
        ''' </summary>
        Public Shared Function KiemTraQuyTacNhapMaChuongTrinh(ByVal strMa As String, ByRef strMsg As String) As Boolean
            For Each ch As Char In strMa
                If AscW(ch) > 127 Then
                    strMsg = "không được có chữ tiếng Việt có dấu."
                    Return False
                ElseIf Not (Char.IsLetterOrDigit(ch) Or "-_./".Contains(ch)) Then
                    strMsg = "không được có ký tự đặc biệt."
                    Return False
                End If
            Next
            Return True
        End Function

        Public Shared Function DateForSQL(ByVal d As Date) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Sub SetFormatGrid(ByVal g As C1.Win.C1FlexGrid.C1FlexGrid, ByVal strKey As String, ByVal lg As String)
            SetFormatGrid(g, strKey, New sys_ConData.sys_ConData, lg)
        End Sub

        ''' <summary>Applies the captions and widths saved for this layout key and language.</summary>
        Public Shared Sub SetFormatGrid(ByVal g As C1.Win.C1FlexGrid.C1FlexGrid, ByVal strKey As String, ByVal o As sys_ConData.sys_ConData, ByVal lg As String)
            LangOfKey(strKey) = lg
            o.Add_NewCommand("select ColName, Caption, Width from sys_FormatGrid where FormKey = @FormKey and Lang = @Lang")
            o.Add_MyParametersCommand("@FormKey", SqlDbType.NVarChar, strKey)
            o.Add_MyParametersCommand("@Lang", SqlDbType.NVarChar, lg)
            For Each dr As DataRow In o.ExecCommand_ReturnTable(o.Get_NewCommand()).Rows
                For i As Integer = g.Cols.Fixed To g.Cols.Count - 1
                    If g.Cols(i).Name = dr("ColName").ToString() Then
                        If Not IsDBNull(dr("Caption")) Then g.Cols(i).Caption = dr("Caption")
                        If Not IsDBNull(dr("Width")) Then g.Cols(i).Width = dr("Width")
                    End If
                Next
            Next
        End Sub

        Public Shared Sub SaveFormatGrid(ByVal g As C1.Win.C1FlexGrid.C1FlexGrid, ByVal strKey As String)
            SaveFormatGrid(g, strKey, New sys_ConData.sys_ConData)
        End Sub

        ''' <summary>Saves each column's caption and width under this layout key; a hidden column as 0 wide.</summary>
        Public Shared Sub SaveFormatGrid(ByVal g As C1.Win.C1FlexGrid.C1FlexGrid, ByVal strKey As String, ByVal o As sys_ConData.sys_ConData)
            Dim lg As String = If(LangOfKey.ContainsKey(strKey), LangOfKey(strKey), "v")
            For i As Integer = g.Cols.Fixed To g.Cols.Count - 1
                o.Add_NewCommand("insert into sys_FormatGrid (FormKey, Lang, ColName, Caption, Width) values (@FormKey, @Lang, @ColName, @Caption, @Width) " &
                                 "on duplicate key update Caption = @Caption, Width = @Width")
                o.Add_MyParametersCommand("@FormKey", SqlDbType.NVarChar, strKey)
                o.Add_MyParametersCommand("@Lang", SqlDbType.NVarChar, lg)
                o.Add_MyParametersCommand("@ColName", SqlDbType.NVarChar, g.Cols(i).Name)
                o.Add_MyParametersCommand("@Caption", SqlDbType.NVarChar, g.Cols(i).Caption)
                o.Add_MyParametersCommand("@Width", SqlDbType.Int, If(g.Cols(i).Visible, g.Cols(i).Width, 0))
                o.ExecCommand_NoReturn(o.Get_NewCommand())
            Next
        End Sub
    End Class
End Namespace
