Option Explicit On

Imports BRIVORIO.RenviTix.SelnoLia

''' <summary>
''' With ClassInterfaceType.None, COM clients reach this class only through IDBParams.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.ProgId("RenviTix.DBParams")> _
<System.Runtime.InteropServices.Guid("1541857e-bca1-4914-b860-149777e34311")> _
Public Class DBParams

    Implements IDBParams

#Region "Integration of the BRIVORIO Interfaces"

    ''' <summary>
    ''' ht holds display names and htID holds IDs, both keyed by the Integer value of Table; every
    ''' Add, Remove and Clear changes both so their keys stay matched.
    ''' </summary>
    Private ht As Hashtable
    Private htID As New Hashtable
    Private htDatabase As New Hashtable
    Public myUnit As Unit
    Public myDatabase As DatabaseType

#End Region

#Region "Properties"

    ReadOnly Property DatabaseType() As DatabaseType Implements IDBParams.DatabaseType
        Get
            Return myDatabase
        End Get
    End Property
    Public ReadOnly Property ItemsName(ByVal pType As Table) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IDBParams.ItemsName
        Get
            ' Keys must be Integer: a boxed Table value does not equal a boxed Integer, so an enum
            ' key would miss entries stored by Add.
            Dim iType As Integer = pType
            Dim val As String
            val = CStr(ht(iType))
            Return val
        End Get
    End Property

    Public ReadOnly Property ItemsID(ByVal pType As Table) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String Implements IDBParams.ItemsID
        Get
            Dim iType As Integer = pType
            Dim val As String
            val = CStr(htID(iType))
            Return val
        End Get
    End Property
#End Region

#Region "Constructors"
    Public Sub New()
        ht = New Hashtable
        htID = New Hashtable
        ' Default database until the DatabaseType overload of Add replaces it.
        myDatabase = SelnoLia.DatabaseType.NorratoDefaultDatabase
    End Sub
#End Region


#Region "Methods"

    ' Add a value in a Collection and in a ItemName Hashtable
    Overloads Sub Add(ByVal pType As Table, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal ItemValue As String) Implements IDBParams.Add
        Dim iType As Integer = pType

        If ht.Contains(iType) Then
            ht(iType) = ItemValue
            ' Name-only Add clears the ID so an earlier ID is not left paired with the new name.
            htID(iType) = ""
        Else
            ht.Add(iType, ItemValue)
            htID.Add(iType, "")
        End If

    End Sub


    ' Add a value in a Collection and in a ItemName and an ItemID Hashtable

    Overloads Sub Add(ByVal pType As Table, ByVal ItemValueName As String, ByVal ItemValueID As String) Implements IDBParams.Add
        Dim iType As Integer = pType

        If ht.Contains(iType) Then
            ht(iType) = ItemValueName
            htID(iType) = ItemValueID
        Else
            ht.Add(iType, ItemValueName)
            htID.Add(iType, ItemValueID)
        End If
    End Sub
    ' Set the Database type


    Overloads Sub Add(ByVal pType As Table, ByVal pType2 As DatabaseType) Implements IDBParams.Add

        ' pType is ignored; only the database type is kept, outside the hashtables, which is why
        ' GetParams leaves it out.
        myDatabase = pType2
    End Sub


    ' Remove a value in a Collection and in a ItemName Hashtable
    Overloads Sub Remove(ByVal pType As Table) Implements IDBParams.Remove
        Dim iType As Integer = pType

        ' Removing a category that was never added does nothing.
        If ht.Contains(iType) Then
            ht.Remove(iType)
            htID.Remove(iType)
        End If
    End Sub

    ' Remove all values in the Collections
    Overloads Sub Clear() Implements IDBParams.Clear
        ht.Clear()
        htID.Clear()
    End Sub

    ' Output : a List of strings. The values are ordered in the right order to be send as parameters for selections
    ' Warning!! -> Database type value (Custom or default) is not included. However, there is a method dedicated for this parameter
    Function GetParams() As List(Of String) Implements IDBParams.GetParams

        Dim lString As New List(Of String)
        If ht.Count = 0 Then
            Return lString
        Else

            Dim i As Integer

            ' Reads the keys in ascending order, i.e. Table values in enum order; with Machines, Wires and
            ' Materials set the list is their names in that order.
            Dim keys As New List(Of Integer)
            For Each k As Integer In ht.Keys
                keys.Add(k)
            Next
            keys.Sort()
            For Each i In keys

                lString.Add(CStr(ht(i)))

            Next
            Return lString
        End If
    End Function

    ' Output : Returns the ItemName ht
    Public Function GetParamsHashTable() As Hashtable Implements IDBParams.GetParamsHashTable
        ' Returns the live table, not a copy; changes made by the caller show up in this object.
        Return ht
    End Function

    'Give the Database type
    Public Function GetDatabaseType() As DatabaseType Implements IDBParams.GetDatabaseType
        Return myDatabase
    End Function

    Private Function OrderParams() As List(Of String)
        Dim lString As New List(Of String)

        Return lString
    End Function

#End Region

End Class
