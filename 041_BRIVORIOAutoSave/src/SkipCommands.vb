Imports Microsoft.Win32

''' <summary>
''' The host commands that do not count towards a backup by commands: a table of command ids and
''' descriptions, kept under the auto-save settings' key (one value per command, named by its id).
''' </summary>
Public Class SkipCommands
    Private Const KeyName As String = Settings.RegistryKey & "\SkipCommands"
    Private ReadOnly m_Table As New DataTable("SkipCommands")

    Public Sub New()
        m_Table.Columns.Add("Id", GetType(Integer))
        m_Table.Columns.Add("Description", GetType(String))
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName)
            If Key IsNot Nothing Then
                For Each Name As String In Key.GetValueNames()
                    Dim Value As Integer
                    If Integer.TryParse(Name, Value) Then m_Table.Rows.Add(Value, CStr(Key.GetValue(Name)))
                Next
            End If
        End Using
        m_Table.AcceptChanges()
    End Sub

    ''' <summary>
    ''' The table the options window edits; RejectChanges drops what was not saved.
    ''' </summary>
    Public ReadOnly Property CommandsDataTable As DataTable
        Get
            Return m_Table
        End Get
    End Property

    Public Function ContainsId(ByVal Id As Integer) As Boolean
        Return m_Table.Select("Id = " & Id).Length > 0
    End Function

    Public Sub Save()
        Registry.CurrentUser.DeleteSubKeyTree(KeyName, False)
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName)
            ' A row without an id (the grid's new row left empty) is not kept.
            For Each Row As DataRow In m_Table.Select("Id IS NOT NULL")
                Key.SetValue(CStr(Row("Id")), If(Row.IsNull("Description"), "", CStr(Row("Description"))))
            Next
        End Using
        m_Table.AcceptChanges()
    End Sub
End Class
