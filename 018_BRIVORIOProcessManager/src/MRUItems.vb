' Keeps a newest-first list of at most ten existing file paths, loaded from and saved back to a
' Settings object. New paths enter through Add(String), which prepends and trims, and SaveSetting
' writes the order back, skipping files that have since vanished.
Option Strict Off

Imports System.Collections.Generic
Imports System.IO

Friend Class MRUItems
    Inherits List(Of MRUItem)

    Private Const MAXITEMS As Integer = 10

    Public Sub New(ByRef S As Settings)
        Dim Names As New List(Of String)
        For Each Filename As String In S.GetMRUList
            If File.Exists(Filename) Then
                ' Reversing here cancels Add's prepending, so settings [A, B] become [A, B] again.
                Names.Insert(0, Filename)
            End If
        Next
        For Each Filename As String In Names
            Me.Add(Filename)
        Next
    End Sub

    Public Sub SaveSetting(ByRef S As Settings)
        Dim L As New List(Of String)
        For Each Item As MRUItem In Me
            If File.Exists(Item.FileName) Then
                L.Add(Item.FileName)
            End If
        Next
        S.SetMRUList(L)
    End Sub

    Public Overloads Sub Add(ByVal Filename As String)
        For Each Item As MRUItem In Me
            ' The match ignores case, and a duplicate keeps its position instead of moving to the
            ' front.
            If String.Compare(Item.FileName, Filename, True) = 0 Then
                Exit Sub
            End If
        Next
        Dim NewList As New List(Of MRUItem)
        NewList.Add(New MRUItem(Filename))
        NewList.AddRange(Me)
        Me.Clear()
        Dim Count As Integer
        For Each Item As MRUItem In NewList
            ' This calls the base List Add(MRUItem), so there is no repeated duplicate check;
            ' copying stops at MAXITEMS, dropping the oldest entries.
            Me.Add(Item)
            Count += 1
            If Count = MAXITEMS Then
                Exit Sub
            End If
        Next
    End Sub

End Class

Friend Class MRUItem

    Private m_Filename As String

    Public Sub New(ByVal Filename As String)
        m_Filename = Filename
    End Sub

    Public Property FileName() As String
        Get
            Return m_Filename
        End Get
        Set(ByVal value As String)
            m_Filename = value
        End Set
    End Property

End Class
