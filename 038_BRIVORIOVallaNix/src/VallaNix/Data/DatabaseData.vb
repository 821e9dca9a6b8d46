Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

Namespace VallaNix.Data

''' <summary> Base class holding the table name, column names and data views shared by the data tables. </summary>
<ComVisible(False)> _
Public Class DatabaseData
    Friend LocalDv As DataView = Nothing
    Friend GlobalDv As DataView = Nothing
    ''' <summary>
    ''' Subclasses set the table and column names in their constructors. The data sets, tables and
    ''' views start as Nothing.
    ''' </summary>
    Friend ColumnDescription As String = ""
    Friend ColumnWireID As String = ""
    Friend ColumnRelKeyID As String = ""
    Friend TableName As String = ""
    Friend ItemName As String = ""
    Friend ItemID As String = ""
    Friend LocalDs As DataSet = Nothing
    Friend GlobalDs As DataSet = Nothing
    Friend LocalTable As DataTable = Nothing
    Friend GlobalTable As DataTable = Nothing
End Class
End Namespace
