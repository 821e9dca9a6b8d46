' Declares a class with no members that ComVisible(False) keeps hidden from COM clients.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
<ComVisible(False)>
Public Class AccessDatabasesMerger
End Class
