Imports System.Runtime.InteropServices

''' <summary>
''' The interface of DBParams, through which COM clients read the names and ids chosen in the dialog,
''' keyed by the Table category, and the unit and database they were chosen in.
''' </summary>
<Guid("8E2B4C1D-5F3A-4B6E-9C7D-1A2E3F4B5C6D")>
Public Interface IDBParams

    ReadOnly Property DatabaseType() As SelvotroEnums.DatabaseType
    ReadOnly Property UnitType() As SelvotroEnums.Unit
    ReadOnly Property ItemsName(ByVal pType As SelvotroEnums.Table) As String
    ReadOnly Property ItemsID(ByVal pType As SelvotroEnums.Table) As String

    Sub Add(ByVal pType As SelvotroEnums.Table, ByVal ItemValue As String)
    Sub Remove(ByVal pType As SelvotroEnums.Table)
    Sub Clear()

    ''' <summary>The names in Table order.</summary>
    Function GetParams() As List(Of String)
    Function GetParamsHashTable() As Hashtable
    Function GetUnit() As SelvotroEnums.Unit
    Function GetDatabaseType() As SelvotroEnums.DatabaseType

End Interface
