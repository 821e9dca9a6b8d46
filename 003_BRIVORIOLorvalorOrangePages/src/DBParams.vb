' Holds one string name and one string ID for each Table value in two hashtables keyed by the
' enum's integer, plus a separate Unit setting. The name-and-ID Add overloads write both tables
' together, and Remove and Clear drop from both. GetParams then reads the names back in ascending
' Table order. The unit is kept apart from the tables and is changed only by the Unit overload of
' Add.
Option Explicit On
Imports BRIVORIO.LorvalorOrange_Pages.Methods.LorvalorOrangeEnums
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ProgIdAttribute("LorvalorOrange_Pages.DBParams"), System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.Guid("EE7E288A-85CC-496b-ABA4-950BE3D5B203")> _
Public Class DBParams
    Implements IDBParams


    ''' <summary>
    ''' Names keyed by the Table value converted to Integer; this table is created in Sub New rather
    ''' than at declaration.
    ''' </summary>
    Private ht As Hashtable
    Private htID As New Hashtable
    Private htUnit As New Hashtable

    Private htDatabase As New Hashtable


    Public ReadOnly Property UnitType() As Unit Implements IDBParams.UnitType
        Get
            Return myUnit
        End Get
    End Property

    ''' <summary>
    ''' A Table that was never added, or was removed, yields Nothing, because the Hashtable indexer
    ''' returns Nothing for a missing key.
    ''' </summary>
    ReadOnly Property ItemsName(ByVal pType As Table) As <MarshalAs(UnmanagedType.BStr)> String
        Get
            Dim i As Integer = pType
            Dim myName As String = ht(i)

            Return myName
        End Get
    End Property

    ReadOnly Property ItemsID(ByVal pType As Table) As <MarshalAs(UnmanagedType.BStr)> String Implements IDBParams.ItemsID
        Get
            Dim i As Integer = pType
            Dim myName As String = htID(i)
            Return myName
        End Get
    End Property

    Sub New()
        ht = New Hashtable
        htID = New Hashtable
        myUnit = Unit.Metric
    End Sub

    Public myUnit As Unit = Unit.Metric
    ''' <summary>
    ''' Storing a name through this overload resets any earlier ID for that table to an empty
    ''' string.
    ''' </summary>
    Public Sub Add(ByVal pType As Table, <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String) Implements IDBParams.Add
        Dim index As Integer = pType
        If ht.Contains(index) Then
            ht(index) = ItemValue
            htID(index) = ""
        Else
            ht.Add(index, ItemValue)
            htID.Add(index, "")
        End If


    End Sub

    Public Sub Add(ByVal pType As Table, ByVal ItemValueName As String, ByVal ItemValueID As String)
        Dim index As Integer = pType
        If ht.Contains(index) Then
            ht(index) = ItemValueName
            htID(index) = ItemValueID
        Else
            ht.Add(index, ItemValueName)
            htID.Add(index, ItemValueID)
        End If


    End Sub

    ''' <summary>
    ''' Only the unit changes: pType is ignored and neither hashtable is touched, so this value does
    ''' not appear in GetParams.
    ''' </summary>
    Public Sub Add(ByVal pType As Table, ByVal pType2 As Unit) Implements IDBParams.Add
        myUnit = pType2
    End Sub

    ''' <summary>
    ''' Removing a table that is not present does nothing.
    ''' </summary>
    Public Sub Remove(ByVal pType As Table) Implements IDBParams.Remove
        Dim index As Integer = pType
        If ht.Contains(index) Then
            ht.Remove(index)
            htID.Remove(index)
        End If
    End Sub

    ''' <summary>
    ''' The unit setting keeps its current value.
    ''' </summary>
    Public Sub Clear() Implements IDBParams.Clear
        ht.Clear()
        htID.Clear()
    End Sub

    Public Function GetParams() As List(Of String)
        Dim myValues As New Generic.List(Of String)
        If Not ht.Count = 0 Then

            ' Reads the keys in ascending order, so entries for Unit (0) and Height (3) give
            ' {Unit name, Height name}.
            Dim keys As New List(Of Integer)
            For Each k As Integer In ht.Keys
                keys.Add(k)
            Next
            keys.Sort()
            For Each i As Integer In keys
                myValues.Add(ht(i))
            Next

        End If

        ' With no entries the result is an empty list, not Nothing.
        Return myValues
    End Function

    ''' <summary>
    ''' Returns the live table rather than a copy, so a caller's changes show up in this instance.
    ''' </summary>
    Public Function GetParamsHashTable() As System.Collections.Hashtable
        Return ht
    End Function

    Function GetUnit() As Unit
        Return myUnit
    End Function
    Private Function OrderParams() As List(Of String)
        Dim myOrderedValue As New List(Of String)

        Return myOrderedValue
    End Function
End Class
