''' <summary>
''' Class ItemManager
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ItemManager
    ' Stores current column description of an item to identify it while renaming
    Friend CurrentColumnDescription As String = ""
    Friend CurrentColumnID As String = ""
    Friend CurrentColumnRelKeyID As String = ""
    ' Stores current name of an item to identify it while renaming
    Friend CurrentItemName As String = ""
    ''' <summary>
    ''' ID, table name, views and tables of the item being handled, kept together with its name and
    ''' column data.
    ''' </summary>
    Friend CurrentItemID As String = ""
    Friend CurrentTableName As String = ""
    Friend CurrentLocalDv As DataView = Nothing
    Friend CurrentGlobalDv As DataView = Nothing
    Friend CurrentLocalTable As DataTable = Nothing
    Friend CurrentGlobalTable As DataTable = Nothing
End Class
