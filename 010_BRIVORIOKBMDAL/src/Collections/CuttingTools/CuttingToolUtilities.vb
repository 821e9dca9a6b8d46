' Shared helpers that run SQL through DataBaseUtilities.ExecuteSql for cutting tools and their
' group links, and keep no state between calls. The single-link methods add or remove one
' tool-to-group index row. The all-groups variants load every group through CuttingToolGroups.Fill
' and call a single-link method once per group. DeleteToolsByGroup first asks GetToolIdsBygroupIds
' for the tool ids linked to the given groups, then deletes each tool with its own statement.
Option Explicit On
Namespace Collections.CuttingTools
    Public Class CuttingToolUtilities
        Public Shared Function ToolExistsinDatabase(ByVal Id As Guid) As Boolean
            Dim params(0) As System.Data.SqlClient.SqlParameter
            params(0) = New System.Data.SqlClient.SqlParameter("@Id", Id)
            Dim dt As Object = Nothing
            Try
                ' If the query throws, the error is passed on to the caller rather than being
                ' reported as no matching row.
                dt = KBMDAL.Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingTools.GetById, Data.CommandType.Text, KBMDAL.Database.DataBaseUtilities.SQLType.ExecuteQuery, params)
            Catch ex As Exception
                Throw
            End Try
            Dim _exists As Boolean
            ' A Nothing result counts as no match and returns False. A non-empty result is cast to
            ' DataTable, checked for at least one row, and then disposed.
            If Not dt Is Nothing Then
                With DirectCast(dt, Data.DataTable)
                    If .Rows.Count > 0 Then
                        _exists = True
                    End If
                    .Dispose()
                End With
            End If
            Return _exists
        End Function

        ''' <summary>
        ''' Every exception from the statement is caught and discarded, so callers cannot tell
        ''' whether it ran.
        ''' </summary>
        Public Shared Sub FixCommas()
            Try
                KBMDAL.Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.FixCommas, Data.CommandType.Text, KBMDAL.Database.DataBaseUtilities.SQLType.ExecuteNonQuery, Nothing)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Each group the tool belongs to adds its name plus a line break, so groups A and B give
        ''' "A", newline, "B", newline. A Nothing tool or a tool in no group gives an empty string.
        ''' </summary>
        Public Shared Function GetOwnerGroupNames(ByVal CT As CuttingTool) As String
            Dim sb As New Text.StringBuilder
            If CT Is Nothing Then Return ""

            Dim grps As New CuttingToolGroups
            grps.FillByCuttingToolId(CT.Id)

            For Each grp As CuttingToolGroup In grps
                sb.AppendLine(grp.Name)
            Next
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Links the tool to every group currently stored, with one IndexAdd statement per group,
        ''' then disposes the loaded group list.
        ''' </summary>
        Public Shared Sub AddToolToAllToolGroups(ByVal Tool As CuttingTool)
            Dim _groups As New CuttingToolGroups
            _groups.Fill()
            For Each _grp As CuttingToolGroup In _groups
                AddToolToToolGroup(Tool, _grp.Id)
            Next
            _groups.Dispose()
        End Sub

        Public Shared Sub RemoveToolFromAllToolGroups(ByVal Tool As CuttingTool)
            Dim _groups As New CuttingToolGroups
            _groups.Fill()
            For Each _grp As CuttingToolGroup In _groups
                RemoveToolFromToolGroup(Tool, _grp.Id)
            Next
            _groups.Dispose()
        End Sub

        Public Shared Sub AddToolToToolGroup(ByVal Tool As CuttingTool, ByVal ToolGroupId As Guid)
            ' Comparing a Guid with Nothing tests for Guid.Empty, so an empty group id makes the
            ' call a no-op.
            If ToolGroupId = Nothing Then Exit Sub
            Dim params(1) As SqlClient.SqlParameter
            params(0) = New SqlClient.SqlParameter("@ToolId", Tool.Id)
            params(1) = New SqlClient.SqlParameter("@ToolGroupId", ToolGroupId)
            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.IndexAdd, Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, params)
        End Sub
        Public Shared Sub RemoveToolFromToolGroup(ByVal Tool As CuttingTool, ByVal ToolGroupId As Guid)
            If ToolGroupId = Nothing Then Exit Sub
            Dim params(1) As SqlClient.SqlParameter
            params(0) = New SqlClient.SqlParameter("@ToolId", Tool.Id)
            params(1) = New SqlClient.SqlParameter("@ToolGroupId", ToolGroupId)
            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.IndexDelete, Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, params)
        End Sub

        Public Shared Sub DeleteToolsByGroup(ByVal GroupIds As List(Of Guid))
            Dim prms() As SqlClient.SqlParameter

            ' The early return matters: with an empty list, GetToolIdsBygroupIds would build a
            ' query with no WHERE clause and return the tool ids of every group link.
            If GroupIds.Count = 0 Then Exit Sub
            ' A tool linked to more than one of the given groups appears once per link, so the
            ' Delete statement runs for it that many times.
            Dim Ids As List(Of Guid) = GetToolIdsBygroupIds(GroupIds)

            For Each Id As Guid In Ids
                prms = New SqlClient.SqlParameter(0) {}
                prms(0) = New SqlClient.SqlParameter("@Id", Id)
                Database.DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingTools.Delete(), Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, prms)
            Next

        End Sub

        Public Shared Function GetToolIdsBygroupIds(ByVal GroupIds As List(Of Guid)) As List(Of Guid)
            Dim dt As Data.DataTable = Nothing
            Dim _sql As System.Text.StringBuilder
            Dim _detailsql As System.Text.StringBuilder
            Dim _ret As New List(Of Guid)
            Dim o As Object
            _sql = New System.Text.StringBuilder
            _detailsql = New System.Text.StringBuilder


            _sql.AppendLine("SELECT fldpkCuttingToolGroupID_tblCuttingToolGroupIndex AS _ToolGroupId,")
            _sql.AppendLine("fldpkCuttingToolID_tblCuttingToolGroupIndex AS _ToolId")
            _sql.AppendLine("FROM tblCuttingToolGroupIndex")

            ' The first id opens the WHERE clause and each later one adds an OR line, with the
            ' Guid wrapped in braces and quotes. For ids g1 and g2 the filter reads Where ... =
            ' '{g1}' or ... = '{g2}'. An empty list leaves no filter at all.
            For cnt As Integer = 0 To GroupIds.Count - 1
                Dim id As Guid = GroupIds(cnt)
                If cnt = 0 Then
                    _detailsql.AppendLine("Where fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = '{" + id.ToString + "}'")
                Else
                    _detailsql.AppendLine("or fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = '{" + id.ToString + "}'")
                End If
            Next

            _sql.AppendLine(_detailsql.ToString)

            ' Each returned row adds its _ToolId value to the result, converted to Guid on Add.
            ' Duplicates are kept, and a Nothing result gives an empty list.
            o = Database.DataBaseUtilities.ExecuteSql(_sql.ToString, Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
            If Not o Is Nothing Then
                dt = DirectCast(o, Data.DataTable)
                For Each row As Data.DataRow In dt.Rows
                    _ret.Add(row("_ToolId"))
                Next
            End If

            Return _ret
        End Function


    End Class
End Namespace
