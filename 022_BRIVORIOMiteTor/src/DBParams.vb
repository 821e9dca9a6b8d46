' Holds database parameters keyed by the integer value of a Table enum, and exposes them to COM
' through IDBParams. Each entry has a name string in one Hashtable and an ID string in a parallel
' one. Every Add, Remove and Clear changes both tables together, so their keys stay the same. The
' unit and database type are stored as the text of their numbers under Table.Unit and
' Table.Database. The typed properties parse that text back, and fall back to fields set in the
' constructor when there is no entry.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

''' <summary>
''' With ClassInterfaceType.None, COM clients reach this class only through IDBParams, and the Guid
''' and ProgId identify it when it is registered.
''' </summary>
<Guid("D7272BEE-FF2D-4f2f-8630-168901A27EC9")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("MiteTor.DBParams")> _
Public Class DBParams
    Implements IDBParams

    Private ht As Hashtable
    Private htID As Hashtable = New Hashtable
    Private htUnit As Hashtable = New Hashtable()
    Private htDatabase As Hashtable = New Hashtable()
    ''' <summary>
    ''' These are returned when no entry exists. Only the constructor and the enum Add overloads set
    ''' them, so after a string Add, or after Remove or Clear, GetUnit and GetDatabaseType can
    ''' differ from UnitType and DatabaseType.
    ''' </summary>
    Public myUnit As DordatraEnums.Unit = New DordatraEnums.Unit
    Public myDatabase As DordatraEnums.DatabaseType = New DordatraEnums.DatabaseType

    ''' <summary>
    ''' The dialog stores the database and the unit as their numbers' text (Add with a name); the
    ''' enum Add overloads store the same text. Without an entry, the constructor's default stands.
    ''' </summary>
    ReadOnly Property DatabaseType() As DordatraEnums.DatabaseType Implements IDBParams.DatabaseType
        Get
            If Me.ItemsName(DordatraEnums.Table.Database) Is Nothing Then Return myDatabase
            ' CInt parses the stored text, so "1" becomes 1 and is then cast to the enum. Text
            ' that is not numeric throws InvalidCastException.
            Return CType(CInt(Me.ItemsName(DordatraEnums.Table.Database)), DordatraEnums.DatabaseType)
        End Get
    End Property
    ReadOnly Property UnitType() As DordatraEnums.Unit Implements IDBParams.UnitType
        Get
            If Me.ItemsName(DordatraEnums.Table.Unit) Is Nothing Then Return myUnit
            Return CType(CInt(Me.ItemsName(DordatraEnums.Table.Unit)), DordatraEnums.Unit)
        End Get
    End Property

    ReadOnly Property ItemsName(ByVal pType As DordatraEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String
        Get
            Dim val As Integer = pType
            ' Hashtable.Item returns Nothing for a missing key, and the typed properties above
            ' take that to mean not set.
            Dim str As String = ht.Item(val)
            Return str
        End Get
    End Property

    ReadOnly Property ItemsID(ByVal pType As DordatraEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String Implements IDBParams.ItemsID
        Get
            Dim val As Integer = pType
            Dim str As String = htID.Item(val)
            Return str
        End Get

    End Property

    Public Sub New()
        Me.ht = New Hashtable
        Me.htID = New Hashtable
        Me.myUnit = DordatraEnums.Unit.Inch
        Me.myDatabase = DordatraEnums.DatabaseType.DordatraDefaultDatabase
    End Sub

    ''' <summary>
    ''' A name given without an ID stores "" in htID and replaces any earlier ID for that key.
    ''' </summary>
    Public Sub Add(ByVal pType As DordatraEnums.Table, <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String) Implements IDBParams.Add
        Dim val As Integer = pType
        If ht.Contains(val) Then
            ht.Item(val) = ItemValue
            htID.Item(val) = ""
        Else
            ht.Add(val, ItemValue)
            htID.Add(val, "")
        End If
    End Sub

    Public Sub Add(ByVal pType As DordatraEnums.Table, ByVal ItemValueName As String, ByVal ItemValueID As String)
        Dim val As Integer = pType
        If ht.Contains(val) Then
            ht.Item(val) = ItemValueName
            htID.Item(val) = ItemValueID
        Else
            ht.Add(val, ItemValueName)
            htID.Add(val, ItemValueID)
        End If
    End Sub

    ''' <summary>
    ''' pType is ignored: the unit is stored under Table.Unit, as its number's text like the dialog's.
    ''' </summary>
    Public Sub Add(ByVal pType As DordatraEnums.Table, ByVal pType2 As DordatraEnums.Unit) Implements IDBParams.Add
        myUnit = pType2
        ' This goes through the string overload, so the ID stored under Table.Unit becomes "".
        Me.Add(DordatraEnums.Table.Unit, CInt(pType2).ToString())
    End Sub


    Public Sub Add(ByVal pType As DordatraEnums.Table, ByVal pType2 As DordatraEnums.DatabaseType) Implements IDBParams.Add
        myDatabase = pType2
        Me.Add(DordatraEnums.Table.Database, CInt(pType2).ToString())
    End Sub


    Public Sub Remove(ByVal pType As DordatraEnums.Table) Implements IDBParams.Remove
        Dim val As Integer = pType
        If ht.Contains(val) Then
            ht.Remove(val)
            htID.Remove(val)
        End If
    End Sub

    Public Sub Clear() Implements IDBParams.Clear
        ht.Clear()
        htID.Clear()
    End Sub


    Public Function GetParams() As List(Of String)
        Dim l As List(Of String) = New List(Of String)

        If Not ht.Count = 0 Then
            Dim keys As List(Of Integer) = New List(Of Integer)
            For Each k As Integer In ht.Keys
                keys.Add(k)
            Next
            ' Hashtable enumeration has no defined order, so the keys are sorted first. Keys 3 and
            ' 1 give the name for 1, then the name for 3, which follows the Table values. An empty
            ' table gives an empty list.
            keys.Sort()
            For Each k As Integer In keys
                l.Add(ht.Item(k))
            Next
        End If
        Return l
    End Function

    Public Function GetParamsHashTable() As Hashtable
        ' This returns the live table, so a caller that adds or removes keys through it leaves
        ' htID out of step.
        Return ht
    End Function

    Public Function GetUnit() As DordatraEnums.Unit
        Return myUnit
    End Function

    Public Function GetDatabaseType() As DordatraEnums.DatabaseType
        Return myDatabase
    End Function


#Region "Private Methods"
    Private Function OrderParams() As List(Of String)
        Dim params As List(Of String) = New List(Of String)


        Return params
    End Function

#End Region
End Class
