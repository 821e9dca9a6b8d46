' Holds database parameters keyed by table type, together with a unit, a database type and per-cut
' arrays of power, feedrate and offset, exposed to COM through IDBParams. Names live in ht and IDs
' in htID, both keyed by the integer value of the Table enum, and the Add, Remove and Clear
' methods update both tables together. NumberOfCuts sizes the three arrays, and the indexed
' properties read and write them only within that count. GetParams returns the names ordered by
' that integer key.
Imports System
Imports System.ComponentModel
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports System.Collections
Imports System.Collections.Generic
Imports BRIVORIO.TALRINIX.Managers


<Guid("8DE63A02-F5B4-4d94-9898-7E2776047BCF"), ClassInterface(ClassInterfaceType.None), ProgId("Talrinix.DBParams")> _
Public Class DBParams
    Implements IDBParams

    ''' <summary>
    ''' Maps the integer value of a Table to its item name; htID uses the same keys for the matching
    ''' ID string.
    ''' </summary>
    Private ht As Hashtable
    Private htID As New Hashtable()
    Private htUnit As New Hashtable()
    Private htDatabase As New Hashtable()
    Public myUnit As DalvoViaEnums.Unit = Nothing
    Public myDatabase As DalvoViaEnums.DatabaseType = Nothing
    Private mNumberOfCuts As Integer = 0
    Public mPower() As Double
    Public mFeedrate() As Double
    Public mOffset() As Double

    'Propriétés

    Public Property NumberOfCuts() As Integer Implements IDBParams.NumberOfCuts
        Get
            Return mNumberOfCuts
        End Get
        Set(ByVal value As Integer)
            ' A count above zero reallocates all three arrays with that many elements (for
            ' example, 3 gives indices 0 to 2), and because ReDim is used without Preserve,
            ' earlier values are lost. Zero or a negative count leaves the arrays untouched but is
            ' still stored, so every index is then rejected by the indexed properties.
            If value > 0 Then
                ReDim mPower(value - 1)
                ReDim mFeedrate(value - 1)
                ReDim mOffset(value - 1)
            End If
            mNumberOfCuts = value
        End Set
    End Property

    Public ReadOnly Property DatabaseType() As DalvoViaEnums.DatabaseType Implements IDBParams.DatabaseType
        Get
            Return myDatabase
        End Get
    End Property

    Public ReadOnly Property UnitType() As DalvoViaEnums.Unit Implements IDBParams.UnitType
        Get
            Return myUnit
        End Get
    End Property

    Public ReadOnly Property ItemsName(ByVal pType As DalvoViaEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String
        Get
            Dim key As Integer = CInt(pType)
            ' A table that was never added returns no name instead of throwing, because the
            ' Hashtable indexer yields Nothing for a missing key.
            Dim result As String = CStr(ht(key))
            Return result
        End Get
    End Property

    Public ReadOnly Property ItemsID(ByVal pType As DalvoViaEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String Implements IDBParams.ItemsID
        Get
            Dim key As Integer = CInt(pType)
            Dim result As String = CStr(htID(key))
            Return result
        End Get
    End Property

    Public Sub New()
        ht = New Hashtable()
        htID = New Hashtable()
        ' New instances default to inches and the default database type until one of the enum Add
        ' overloads changes them.
        myUnit = DalvoViaEnums.Unit.Inch
        myDatabase = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase
    End Sub

    ' Fonctions

    Public Sub Add(ByVal pType As DalvoViaEnums.Table, <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String) Implements IDBParams.Add
        Dim key As Integer = CInt(pType)
        ' Replacing an existing name resets its ID to an empty string, so an ID stored earlier by
        ' the three-argument overload does not survive.
        If ht.Contains(key) Then
            ht(key) = ItemValue
            htID(key) = ""
        Else
            ht.Add(key, ItemValue)
            htID.Add(key, "")
        End If
    End Sub

    Public Sub Add(ByVal pType As DalvoViaEnums.Table, ByVal ItemValueName As String, ByVal ItemValueID As String)
        Dim key As Integer = CInt(pType)
        If ht.Contains(key) Then
            ht(key) = ItemValueName
            htID(key) = ItemValueID
        Else
            ht.Add(key, ItemValueName)
            htID.Add(key, ItemValueID)
        End If
    End Sub

    ''' <summary>
    ''' The table argument is ignored; this overload only records the unit.
    ''' </summary>
    Public Sub Add(ByVal pType As DalvoViaEnums.Table, ByVal pType2 As DalvoViaEnums.Unit) Implements IDBParams.Add
        myUnit = pType2
    End Sub

    ''' <summary>
    ''' The table argument is ignored; this overload only records the database type.
    ''' </summary>
    Public Sub Add(ByVal pType As DalvoViaEnums.Table, ByVal pType2 As DalvoViaEnums.DatabaseType) Implements IDBParams.Add
        myDatabase = pType2
    End Sub

    Public Sub Remove(ByVal pType As DalvoViaEnums.Table) Implements IDBParams.Remove
        Dim key As Integer = CInt(pType)
        ' Removing a table that is not present does nothing. Otherwise the entry is dropped from
        ' both tables so that they keep the same keys.
        If ht.Contains(key) Then
            ht.Remove(key)
            htID.Remove(key)
        End If
    End Sub

    Public Sub Clear() Implements IDBParams.Clear
        ht.Clear()
        htID.Clear()
    End Sub

    Public Function GetParams() As List(Of String)
        Dim result As New List(Of String)()
        If Not ht.Count = 0 Then
            Dim i As Integer
            Dim keys As New List(Of Integer)()
            ' Hashtable enumeration order is not defined, so the keys are copied and sorted first.
            ' For example, keys 5, 1 and 3 yield the names for 1, 3 and 5 in that order.
            For Each k As Object In ht.Keys
                keys.Add(CInt(k))
            Next
            keys.Sort()
            For Each i In keys
                result.Add(CStr(ht(i)))
            Next
        End If
        Return result
    End Function

    Public Function GetParamsHashTable() As Hashtable
        ' Returns the internal table itself, so a caller's changes reach ht directly without a
        ' matching change to htID.
        Return ht
    End Function

    Public Function GetUnit() As DalvoViaEnums.Unit
        Return myUnit
    End Function

    Public Function GetDatabaseType() As DalvoViaEnums.DatabaseType
        Return myDatabase
    End Function

    Private Function OrderParams() As List(Of String)
        Dim result As New List(Of String)()
        Return result
    End Function

    Public Property Feedrate(ByVal iIndex As Integer) As Double Implements IDBParams.Feedrate
        Get
            ' The index must lie between zero and NumberOfCuts minus one, and the array must
            ' exist. Out-of-range reads return 0.0 and out-of-range writes are ignored. Offset and
            ' Power apply the same rule.
            If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso mFeedrate IsNot Nothing Then
                Return mFeedrate(iIndex)
            End If
            Return 0.0
        End Get
        Set(ByVal value As Double)
            If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso mFeedrate IsNot Nothing Then
                mFeedrate(iIndex) = value
            End If
        End Set
    End Property

    Public Property Offset(ByVal iIndex As Integer) As Double Implements IDBParams.Offset
        Get
            If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso mOffset IsNot Nothing Then
                Return mOffset(iIndex)
            End If
            Return 0.0
        End Get
        Set(ByVal value As Double)
            If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso mOffset IsNot Nothing Then
                mOffset(iIndex) = value
            End If
        End Set
    End Property

    Public Property Power(ByVal iIndex As Integer) As Double Implements IDBParams.Power
        Get
            If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso mPower IsNot Nothing Then
                Return mPower(iIndex)
            End If
            Return 0.0
        End Get
        Set(ByVal value As Double)
            If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso mPower IsNot Nothing Then
                mPower(iIndex) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Powers, Feedrates and Offsets hand out and replace the backing arrays directly. They do not
    ''' change NumberOfCuts, which the indexed properties still use as their bound.
    ''' </summary>
    Public Property Powers() As Double()
        Get
            Return mPower
        End Get
        Set(ByVal value As Double())
            mPower = value
        End Set
    End Property

    Public Property Feedrates() As Double()
        Get
            Return mFeedrate
        End Get
        Set(ByVal value As Double())
            mFeedrate = value
        End Set
    End Property

    Public Property Offsets() As Double()
        Get
            Return mOffset
        End Get
        Set(ByVal value As Double())
            mOffset = value
        End Set
    End Property

End Class
