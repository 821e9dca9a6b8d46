Imports System.Runtime.InteropServices

''' <summary>
''' The interface of DBParams, through which COM clients read the ids chosen in the dialog, keyed by
''' the Table category, and the unit and database they were chosen in.
''' </summary>
<Guid("6F1A2B3C-4D5E-4F60-8172-93A4B5C6D7E8"), InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface IDBParams

    ReadOnly Property DatabaseType() As DordatraEnums.DatabaseType
    ReadOnly Property UnitType() As DordatraEnums.Unit
    ReadOnly Property ItemsID(ByVal pType As DordatraEnums.Table) As String

    Sub Add(ByVal pType As DordatraEnums.Table, ByVal ItemValue As String)
    Sub Add(ByVal pType As DordatraEnums.Table, ByVal pType2 As DordatraEnums.Unit)
    Sub Add(ByVal pType As DordatraEnums.Table, ByVal pType2 As DordatraEnums.DatabaseType)
    Sub Remove(ByVal pType As DordatraEnums.Table)
    Sub Clear()

End Interface
