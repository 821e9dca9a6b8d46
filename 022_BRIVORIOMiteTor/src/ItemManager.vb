Imports BRIVORIO.DB
Imports BRIVORIO.MiteTor.IxriRia
Imports System.Runtime.InteropServices

''' <summary>
''' Holds the column, item and table currently being edited, each as a local and global pair. Every
''' field starts empty or Nothing until a caller sets it.
''' </summary>
<ComVisible(False)>
Public Class ItemManager

    'Global curent column description
    Friend CurrentColumnDescription As String = ""
    'Global curent column ID
    Friend CurrentColumnID As String = ""
    'Global curent column related key id
    Friend CurrentColumnRelKeyID As String = ""
    'Global curent item name
    Friend CurrentItemName As String = ""
    'Global curent item ID
    Friend CurrentItemID As String = ""
    'Global curent table name
    Friend CurrentTableName As String = ""

    'Global cuurrent local data view
    Friend CurrentLocalDv As DataView = Nothing
    'Global cuurrent global data view
    Friend CurrentGlobalDv As DataView = Nothing
    'Global cuurrent local data tatble
    Friend CurrentLocalTable As DataTable = Nothing
    'Global cuurrent global data table
    Friend CurrentGlobalTable As DataTable = Nothing

End Class
