Imports System.Runtime.InteropServices

''' <summary>
''' The interface of DBParams, through which COM clients read the names and ids chosen in the dialog,
''' keyed by the Table category, and the unit and database they were chosen in.
''' </summary>
<Guid("2F6A9D14-8C3B-4E57-B1A2-5E0C7D3F9B68")>
Public Interface IDBParams
    ReadOnly Property DatabaseType() As FenriliaEnums.DatabaseType
    ReadOnly Property UnitType() As FenriliaEnums.Unit
    ReadOnly Property ItemsName(ByVal pType As FenriliaEnums.Table) As String
    ReadOnly Property ItemsID(ByVal pType As FenriliaEnums.Table) As String
    Sub Add(ByVal pType As FenriliaEnums.Table, ByVal ItemValue As String)
    Sub Remove(ByVal pType As FenriliaEnums.Table)
    Sub Clear()
End Interface
