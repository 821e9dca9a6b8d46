Imports System.Runtime.InteropServices

''' <summary>
''' Class DBParams
''' </summary>
<ProgId("Alvilia.DBParams"), Guid("3BE821E4-97F7-4cdb-8241-8B80151BD681"), ClassInterface(ClassInterfaceType.None)> _
Public Class DBParams
  Implements IDBParams
  ''' <summary>
  ''' ht maps a table to its item name and htID to its item ID. Both are keyed by the Integer value
  ''' of the Table member and kept in step by Add, Remove and Clear.
  ''' </summary>
  Private ht As Hashtable
  Private htID As New Hashtable
  Private htUnit As New Hashtable
  Private htDatabase As New Hashtable
  Public myUnit As New FenriliaEnums.Unit
  Public myDatabase As New FenriliaEnums.DatabaseType

  ''' <summary>
  ''' Gets the type of the database.
  ''' </summary>
  ReadOnly Property DatabaseType() As FenriliaEnums.DatabaseType Implements IDBParams.DatabaseType
        Get
            Return myDatabase
        End Get
  End Property

  ''' <summary>
  ''' Gets the type of the unit.
  ''' </summary>
  ReadOnly Property UnitType() As FenriliaEnums.Unit Implements IDBParams.UnitType
        Get
            Return myUnit
        End Get
  End Property

  ''' <summary>
  ''' Gets the items.
  ''' </summary>
  ''' <value>The items.</value>
  ReadOnly Property ItemsName(ByVal pType As FenriliaEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String Implements IDBParams.ItemsName
        Get
            Dim myType As Integer = CInt(pType)
            ' A table with no entry returns Nothing.
            Dim Item As String = ht(myType)
            Return Item
        End Get
  End Property

  ReadOnly Property ItemsID(ByVal pType As FenriliaEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String Implements IDBParams.ItemsID
        Get
            Dim myType As Integer = CInt(pType)
            Dim Item As String = htID(myType)
            Return Item
        End Get
  End Property

  ''' <summary>
  ''' Initializes a new instance of the <see cref="DBParams" /> class.
  ''' </summary>
  Public Sub New()
    ' A new instance reports Inch and the default database until an Add overload sets otherwise.
    ht = New Hashtable
    htID = New Hashtable
    myUnit = FenriliaEnums.Unit.Inch
    myDatabase = FenriliaEnums.DatabaseType.FenriliaDefaultDatabase
  End Sub

  ''' <summary>
  ''' Adds the specified type.
  ''' </summary>
  ''' <param name="pType">Type of the p.</param>
  ''' <param name="ItemValue">The item value.</param>
  Public Overloads Sub Add(ByVal pType As FenriliaEnums.Table, <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String) Implements IDBParams.Add
    Dim myType As Integer = CInt(pType)
    If ht.Contains(myType) Then
      ht(myType) = ItemValue
      ' This overload resets the ID to empty, so an ID never stays attached to a replaced name.
      htID(myType) = ""
    Else
      ht.Add(myType, ItemValue)
      htID.Add(myType, "")
    End If
  End Sub
    Public Overloads Sub Add(ByVal pType As FenriliaEnums.Table, ByVal ItemValueName As String, ByVal ItemValueID As String)
    Dim myType As Integer = CInt(pType)
    If ht.Contains(myType) Then
      ht(myType) = ItemValueName
      htID(myType) = ItemValueID
    Else
      ht.Add(myType, ItemValueName)
      htID.Add(myType, ItemValueID)
    End If
      End Sub
    ''' <summary>
    ''' pType is not used. Only the unit is stored, and it is held outside ht, so Clear and Remove
    ''' leave it as it is.
    ''' </summary>
    Public Overloads Sub Add(ByVal pType As FenriliaEnums.Table, ByVal pType2 As FenriliaEnums.Unit)
        myUnit = pType2
    End Sub

    Public Overloads Sub Add(ByVal pType As FenriliaEnums.Table, ByVal pType2 As FenriliaEnums.DatabaseType)
        myDatabase = pType2
    End Sub

  ''' <summary>
  ''' Removes the specified type.
  ''' </summary>
  ''' <param name="pType">Type of the p.</param>
  Public Sub Remove(ByVal pType As FenriliaEnums.Table) Implements IDBParams.Remove
    Dim myType As Integer = CInt(pType)
    If ht.Contains(myType) = True Then
      ht.Remove(myType)
      htID.Remove(myType)
    End If
  End Sub

  ''' <summary>
  ''' Clears all.
  ''' </summary>
  Public Sub Clear() Implements IDBParams.Clear
    ht.Clear()
    htID.Clear()
  End Sub

  ''' <summary>
  ''' Gets the parameters.
  ''' </summary>
  ''' <returns>List(Of String).</returns>
  Public Function GetParams() As System.Collections.Generic.List(Of String)
    Dim l As New List(Of String) 'Empty list
    If ht.Count <> 0 Then 'Hashtable contains parameters
      ' The stored keys are read in ascending order, i.e. Table order.
      Dim keys As New List(Of Integer)
      For Each k As Integer In ht.Keys
        keys.Add(k)
      Next
      keys.Sort()
      For Each x As Integer In keys 'Parse through hashtable to add parameters

        l.Add(ht.Item(x)) 'Add parameter to list

      Next
    End If

    Return l
  End Function

  Public Function GetParamsHashTable() As Hashtable
    ' Returns the internal table itself, so changes made by the caller affect this instance.
    Return ht
  End Function

  Public Function GetUnit() As FenriliaEnums.Unit
    Return myUnit
  End Function

  Public Function GetDatabaseType() As FenriliaEnums.DatabaseType
    Return myDatabase
  End Function

  Private Function OrderParams() As List(Of String)
    Dim l As New List(Of String)

    Return l
  End Function

End Class
