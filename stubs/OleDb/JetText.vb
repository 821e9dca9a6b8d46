' Stand-in for Jet's text driver (OLE DB connection with "Extended Properties=Text"): the Data Source is
' a folder and each CSV file in it is a table ([tools.csv] or tools#csv). A SELECT reads the files it
' names into an in-memory SQLite table of text columns, named by the header line, and runs there. Empty
' fields read as NULL. The field delimiter is Jet's own setting, the Format value under
' HKLM\SOFTWARE\Microsoft\Jet\4.0\Engines\Text ("Delimited(;)"; anything else means a comma).
Option Strict On
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetText

        Private Shared ReadOnly TableNames As New Regex("\[([^\]]+)\]|\b(?:FROM|JOIN)\s+([^\s\[\],;()]+)", RegexOptions.IgnoreCase)

        ''' <summary>Loads the CSV files the statement names and gives the statement to run on them.</summary>
        Friend Shared Function Prepare(connection As OleDbConnection, sql As String) As String
            If Not Regex.IsMatch(sql, "^\s*SELECT\b", RegexOptions.IgnoreCase) Then
                Throw New OleDbException("Updating data in a linked table is not supported by this ISAM.", OleDbException.E_FAIL, Nothing)
            End If
            Dim folder As String = JetPath.Resolve(connection.DataSource)
            ' A bare name such as tools#csv is quoted for SQLite, which takes no "#" in a name.
            Return TableNames.Replace(sql, Function(m)
                                               Dim table As String = If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value)
                                               Dim fileName As String = JetPath.Resolve(Path.Combine(folder, table.Replace("#"c, "."c)))
                                               If Not File.Exists(fileName) Then Return m.Value
                                               Load(connection.Sqlite, table, fileName)
                                               Return If(m.Groups(1).Success, m.Value, m.Value.Substring(0, m.Groups(2).Index - m.Index) & JetSql.Quote(table))
                                           End Function)
        End Function

        Private Shared Sub Load(sqlite As SqliteConnection, table As String, fileName As String)
            Dim delimiter As Char = FieldDelimiter()
            Dim lines As List(Of String) = File.ReadAllLines(fileName, Encoding.Default).Where(Function(l) l.Trim() <> "").ToList()
            If lines.Count = 0 Then Throw New OleDbException(String.Format("The text file '{0}' has no header line.", fileName), OleDbException.E_FAIL, Nothing)
            ' Jet writes "." in a column name as "#", brackets as parentheses ("[v_103]" reads as
            ' "(v_103)"), and names a column without a header F1, F2, ...
            Dim columns As New List(Of String)
            For Each header As String In Fields(lines(0), delimiter)
                Dim name As String = If(header, "").Trim().Replace("."c, "#"c).Replace("["c, "("c).Replace("]"c, ")"c)
                If name = "" OrElse columns.Contains(name, StringComparer.OrdinalIgnoreCase) Then name = "F" & (columns.Count + 1).ToString()
                columns.Add(name)
            Next
            Using transaction As SqliteTransaction = sqlite.BeginTransaction()
                Using drop As New SqliteCommand("DROP TABLE IF EXISTS " & JetSql.Quote(table), sqlite, transaction)
                    drop.ExecuteNonQuery()
                End Using
                Using create As New SqliteCommand("CREATE TABLE " & JetSql.Quote(table) & " (" & String.Join(", ", columns.Select(Function(c) JetSql.Quote(c) & " TEXT")) & ")", sqlite, transaction)
                    create.ExecuteNonQuery()
                End Using
                Using insert As New SqliteCommand("INSERT INTO " & JetSql.Quote(table) & " VALUES (" & String.Join(", ", columns.Select(Function(c) "?")) & ")", sqlite, transaction)
                    For Each line As String In lines.Skip(1)
                        Dim values As List(Of String) = Fields(line, delimiter)
                        insert.Parameters.Clear()
                        For i As Integer = 0 To columns.Count - 1
                            insert.Parameters.Add(New SqliteParameter() With {.Value = If(i < values.Count AndAlso values(i) IsNot Nothing, CObj(values(i)), DBNull.Value)})
                        Next
                        insert.ExecuteNonQuery()
                    Next
                End Using
                transaction.Commit()
            End Using
        End Sub

        ''' <summary>The fields of one line; quotes enclose a field, "" inside them is one quote, and an empty field is Nothing.</summary>
        Private Shared Function Fields(line As String, delimiter As Char) As List(Of String)
            Dim result As New List(Of String)
            Dim field As New StringBuilder()
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < line.Length
                Dim c As Char = line(i)
                If quoted Then
                    If c = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        field.Append(c)
                        i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    Else
                        field.Append(c)
                    End If
                ElseIf c = """"c AndAlso field.ToString().Trim() = "" Then
                    field.Clear()
                    quoted = True
                ElseIf c = delimiter Then
                    result.Add(If(field.Length = 0, Nothing, field.ToString()))
                    field.Clear()
                Else
                    field.Append(c)
                End If
                i += 1
            End While
            result.Add(If(field.Length = 0, Nothing, field.ToString()))
            Return result
        End Function

        Private Shared Function FieldDelimiter() As Char
            Dim format As String = ""
            Try
                Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Jet\4.0\Engines\Text")
                    If key IsNot Nothing Then format = Convert.ToString(key.GetValue("Format", ""))
                End Using
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is Security.SecurityException
                ' Without the setting Jet splits on commas.
            End Try
            Dim m As Match = Regex.Match(format, "^\s*Delimited\((.)\)", RegexOptions.IgnoreCase)
            Return If(m.Success, m.Groups(1).Value(0), ","c)
        End Function
    End Class

End Namespace
