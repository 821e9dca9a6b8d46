Imports BRIVORIO.RenviTix.SelnoLia

''' <summary>
''' Fixed GUID under which COM clients find this interface.
''' </summary>
<System.Runtime.InteropServices.Guid("ff8de124-a6b9-49ba-8f51-304ac1825366")> _
Public Interface IDBParams

#Region "Properties"

    Overloads ReadOnly Property DatabaseType() As DatabaseType

    ''' <summary>
    ''' Both lookups are keyed by the Table category; ItemsID returns the ID stored with the name
    ''' for that category.
    ''' </summary>
    ReadOnly Property ItemsName(ByVal pType As Table) As String
    ReadOnly Property ItemsID(ByVal pType As Table) As String

#End Region

#Region "Methods"
    'Add a value in a Collection and in a ItemName Hashtable
    Overloads Sub Add(ByVal pType As Table, ByVal ItemValue As String) 'Add(param,string)
    'Add a value in a Collection and in a ItemName and an ItemID Hashtable
    Overloads Sub Add(ByVal pType As Table, ByVal ItemValueName As String, ByVal ItemValueID As String)
    'Add a value in the Type Collection
    Overloads Sub Add(ByVal pType As Table, ByVal pType2 As DatabaseType) 'Add(param,param2)
    'Remove a value in a Collection and in a ItemName Hashtable
    Overloads Sub Remove(ByVal pType As Table)
    'Remove all values in the Collections
    Overloads Sub Clear()

    'Output : a List of strings. The values are ordered in the right order to be send as parameters for selections
    ' Warning!! -> Database type value (Custom or default) is not included. However, there is a method dedicated for this parameter
    Function GetParams() As List(Of String)

    ' Output : Returns the ItemName ht
    Function GetParamsHashTable() As Hashtable

    'Give the Database type
    Function GetDatabaseType() As DatabaseType

#End Region

End Interface
