' Carries the current table, column and item names plus local and global data views as plain
' fields; TechnologyType fills a new one through SetTable.
Imports System.Runtime.InteropServices
<ComVisible(False)>
Public Class ItemManager
    Friend CurrentColumnDescription As String = ""
    Friend CurrentColumnID As String = ""
    Friend CurrentColumnRelKeyID As String = ""
    Friend CurrentItemName As String = ""
    Friend CurrentItemID As String = ""
    Friend CurrentTableName As String = ""
    Friend CurrentLocalDv As DataView = Nothing
    Friend CurrentGlobalDv As DataView = Nothing
    Friend CurrentLocalTable As DataTable = Nothing
    Friend CurrentGlobalTable As DataTable = Nothing
    Public Sub New()

    End Sub

End Class
