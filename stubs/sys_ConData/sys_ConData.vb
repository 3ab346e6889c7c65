' Replacement for sys_ConData, the maker's data access library for SQL Server: the same calls,
' run on MariaDB through MySqlConnector. The connection string is the "sys_ConData" setting in
' the program's App.config. A stored procedure runs as CALL with its parameters matched by name
' (@ID1 finds ID1); a parameter the caller leaves out goes as NULL, as SQL Server's defaults did.
Imports System.Configuration
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace sys_ConData
    Public Class sys_ConData
        Public Enum cmdType
            StoredProcedure
            Text
        End Enum

        Private ReadOnly strConnect As String
        Private cnn As MySqlConnection
        Private trans As MySqlTransaction
        Private cmdNew As MySqlCommand
        Private typeNew As cmdType

        Public Sub New()
            strConnect = ConfigurationManager.ConnectionStrings("sys_ConData").ConnectionString
        End Sub

        Private Function Connection() As MySqlConnection
            If cnn Is Nothing Then cnn = New MySqlConnection(strConnect)
            If cnn.State <> ConnectionState.Open Then cnn.Open()
            Return cnn
        End Function

        Public Sub Add_NewCommand(ByVal strCommand As String, Optional ByVal type As cmdType = cmdType.Text)
            cmdNew = New MySqlCommand(strCommand)
            typeNew = type
        End Sub

        Public Sub Add_MyParametersCommand(ByVal name As String, ByVal type As SqlDbType, ByVal value As Object)
            cmdNew.Parameters.AddWithValue(name, If(value, DBNull.Value))
        End Sub

        ''' <summary>
        ''' Hands back the command built since Add_NewCommand, ready to run: a procedure becomes
        ''' CALL name(...) with its parameters in the procedure's order.
        ''' </summary>
        Public Function Get_NewCommand() As MySqlCommand
            Dim cmd As MySqlCommand = cmdNew
            cmd.Connection = Connection()
            cmd.Transaction = trans
            If typeNew = cmdType.StoredProcedure Then
                cmd.CommandText = CallText(cmd.CommandText, cmd.Parameters)
            End If
            Return cmd
        End Function

        Private Function CallText(ByVal name As String, ByVal given As MySqlParameterCollection) As String
            Dim q As New MySqlCommand("SELECT PARAMETER_NAME FROM information_schema.PARAMETERS WHERE SPECIFIC_SCHEMA = DATABASE() AND SPECIFIC_NAME = @name AND PARAMETER_MODE IS NOT NULL ORDER BY ORDINAL_POSITION", Connection(), trans)
            q.Parameters.AddWithValue("@name", name.Replace("dbo.", ""))
            Dim args As New List(Of String)
            Using rd As MySqlDataReader = q.ExecuteReader()
                While rd.Read()
                    Dim p As String = rd.GetString(0)
                    args.Add(If(given.Contains("@" & p), "@" & p, "NULL"))
                End While
            End Using
            Return "CALL " & name.Replace("dbo.", "") & "(" & String.Join(", ", args) & ")"
        End Function

        Public Function ExecCommand_ReturnTable(ByVal cmd As MySqlCommand) As DataTable
            Dim dt As New DataTable
            Try
                Call New MySqlDataAdapter(cmd).Fill(dt)
            Finally
                Release()
            End Try
            Return dt
        End Function

        ''' <summary>
        ''' Runs a query text. T-SQL's "exec proc" is run as a procedure call.
        ''' </summary>
        Public Function ExecQuery_ReturnTable(ByVal strSQL As String) As DataTable
            Dim m As Match = Regex.Match(strSQL, "^\s*exec\s+([\w.]+)\s*$", RegexOptions.IgnoreCase)
            If m.Success Then
                Add_NewCommand(m.Groups(1).Value, cmdType.StoredProcedure)
            Else
                Add_NewCommand(strSQL)
            End If
            Return ExecCommand_ReturnTable(Get_NewCommand())
        End Function

        Public Sub ExecCommand_NoReturn(ByVal cmd As MySqlCommand)
            Try
                cmd.ExecuteNonQuery()
            Finally
                Release()
            End Try
        End Sub

        ' Outside a transaction the connection goes back to the pool after each command.
        Private Sub Release()
            If trans Is Nothing Then cnn.Close()
        End Sub

        ''' <summary>
        ''' Writes the table's added, changed and deleted rows to the table that cmd's select names,
        ''' by its primary key, and accepts each row once written. Columns the target lacks are
        ''' skipped, and so is an empty auto-increment key.
        ''' </summary>
        Public Sub UpdateTable(ByVal cmd As MySqlCommand, ByVal dt As DataTable)
            Dim target As String = Regex.Match(cmd.CommandText, "\bfrom\s+([\w.]+)", RegexOptions.IgnoreCase).Groups(1).Value
            Dim schema As New DataTable
            cmd.CommandText = "select * from " & target & " limit 0"
            Using rd As MySqlDataReader = cmd.ExecuteReader(CommandBehavior.KeyInfo)
                schema = rd.GetSchemaTable()
            End Using
            Dim cols As New List(Of String), keys As New List(Of String), auto As New List(Of String)
            For Each s As DataRow In schema.Rows
                Dim c As String = s("ColumnName")
                If Not dt.Columns.Contains(c) Then Continue For
                cols.Add(c)
                If s("IsKey") Then keys.Add(c)
                If s("IsAutoIncrement") Then auto.Add(c)
            Next
            For Each dr As DataRow In dt.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
                Dim w As New MySqlCommand("", Connection(), trans)
                Dim where As String = String.Join(" AND ", keys.Select(Function(k) "`" & k & "` = @k_" & k))
                If dr.RowState = DataRowState.Added Then
                    Dim ins = cols.Where(Function(c) Not (auto.Contains(c) And IsDBNull(dr(c)))).ToList()
                    w.CommandText = "INSERT INTO " & target & " (`" & String.Join("`, `", ins) & "`) VALUES (@" & String.Join(", @", ins) & ")"
                    For Each c As String In ins
                        w.Parameters.AddWithValue("@" & c, dr(c))
                    Next
                Else
                    For Each k As String In keys
                        w.Parameters.AddWithValue("@k_" & k, dr(k, DataRowVersion.Original))
                    Next
                    If dr.RowState = DataRowState.Deleted Then
                        w.CommandText = "DELETE FROM " & target & " WHERE " & where
                    Else
                        w.CommandText = "UPDATE " & target & " SET " & String.Join(", ", cols.Select(Function(c) "`" & c & "` = @" & c)) & " WHERE " & where
                        For Each c As String In cols
                            w.Parameters.AddWithValue("@" & c, dr(c))
                        Next
                    End If
                End If
                w.ExecuteNonQuery()
                dr.AcceptChanges()
            Next
        End Sub

        Public Sub BeginTransaction()
            trans = Connection().BeginTransaction()
        End Sub

        Public Sub CommitTransaction()
            trans.Commit()
            trans = Nothing
            Release()
        End Sub

        Public Sub RollBackTransaction()
            If trans IsNot Nothing Then trans.Rollback()
            trans = Nothing
            Release()
        End Sub
    End Class
End Namespace
