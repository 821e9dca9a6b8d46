' Globals holds shared state for the whole application: the main form, the settings object and the
' application name read from resources. HelpSystem opens a help file for a parent control. It
' resolves the file under a folder named after the current UI culture's LCID and falls back to the
' 1033 folder. RecentFiles is a string collection with the newest entry first. It loads from and
' saves to ten MRU settings slots and drops entries whose files no longer exist.
Imports System.Windows.Forms
Imports System
Imports System.IO

Friend Class Globals

    ''' <summary>
    ''' Read from resources again on every access, not cached.
    ''' </summary>
    Friend Shared ReadOnly Property AppName As String
        Get
            AppName = My.Resources.ApplicationName
        End Get
    End Property

    Friend Shared MainForm As frmMain
    ''' <summary>
    ''' FindReplace and RecentFiles read this in their constructors, so it must be assigned before
    ''' either is created.
    ''' </summary>
    Friend Shared Settings As DocumentSettings
End Class
Public Class HelpSystem
    Private mvarParentControl As Control
    Private m_HelpFile As String

    Friend WithEvents hpAdvancedCHM As HelpProvider
    ''' <summary>
    ''' The parent form becomes the owner passed to every Help.ShowHelp call; the help file name is
    ''' only a file name, joined to folders in FullHelpPath.
    ''' </summary>
    Friend Sub New(ByVal HelpFile As String, ByVal Parent As Form)
        mvarParentControl = Parent
        Me.HelpFile = HelpFile

        Me.hpAdvancedCHM = New HelpProvider
    End Sub
    ''' <summary>
    ''' Any failure is ignored without a message, unlike the Open* methods, which show the error.
    ''' </summary>
    Public Sub ShowBrivorioPostHelp()
        Try
            Help.ShowHelp(Me.mvarParentControl, Utilities.GetEspritPostHelpPath)
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub


    Private Property HelpFile() As String
        Get
            Dim mTmp As String = m_HelpFile

            Return (mTmp)

        End Get
        Set(ByVal value As String)
            m_HelpFile = value
        End Set
    End Property

    ''' <summary>
    ''' The path is resolved again through FullHelpPath on each call, so help files added while the
    ''' program runs are found.
    ''' </summary>
    Public Sub OpenHelpContents()
        Try
            Help.ShowHelp(Me.mvarParentControl, Me.FullHelpPath, HelpNavigator.TableOfContents)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing Topic makes ToString throw inside the Try, so it is reported in a message box like
    ''' any other failure.
    ''' </summary>
    Public Sub OpenHelpTopic(ByVal Topic As Object)
        Try
            Help.ShowHelp(Me.mvarParentControl, Me.FullHelpPath, HelpNavigator.TopicId, Topic.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub OpenHelpIndex()
        Try
            Help.ShowHelp(Me.mvarParentControl, Me.FullHelpPath, HelpNavigator.Index)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub OpenHelpSearch()
        Try
            Help.ShowHelp(Me.mvarParentControl, Me.FullHelpPath, HelpNavigator.Find, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds &lt;CurrentPath&gt;\Help\&lt;LCID&gt;\&lt;HelpFile&gt;; for example, LCID 1031 gives
    ''' ...\Help\1031\file. If that file is missing, it tries the 1033 folder, and if neither exists
    ''' it returns "".
    ''' </summary>
    Public ReadOnly Property FullHelpPath() As String
        Get
            Dim currentPath As String = EspritInfo.CurrentPath

            Dim rs As FileInfo
            Dim hp As String = currentPath & "\Help\" & System.Threading.Thread.CurrentThread.CurrentUICulture.LCID.ToString & "\" & Me.HelpFile
            Try
                rs = New FileInfo(hp)
            Catch ex As Exception
                hp = currentPath & "\Help\1033\" & Me.HelpFile
                rs = New FileInfo(hp)
                If rs.Exists Then
                    Return (hp)
                Else
                    Return ""
                End If
            End Try

            If rs.Exists Then
                Return hp
            End If

            hp = currentPath & "\Help\1033\" & Me.HelpFile
            rs = New FileInfo(hp)
            If rs.Exists Then
                Return hp
            End If
            Return ""

        End Get
    End Property

End Class
Friend Class RecentFiles
    Inherits CollectionBase

    Private Const MaxItems As Integer = 10

    ''' <summary>
    ''' Loads the oldest slot first so that each Add pushes earlier entries down, which leaves MRU1
    ''' at index 0. Each Add checks the older entries with File.Exists, so stale entries are dropped
    ''' during load, but MRU1, added last, is never checked.
    ''' </summary>
    Friend Sub New()

        If Globals.Settings.MRU10 <> "" Then Me.Add(Globals.Settings.MRU10)
        If Globals.Settings.MRU9 <> "" Then Me.Add(Globals.Settings.MRU9)
        If Globals.Settings.MRU8 <> "" Then Me.Add(Globals.Settings.MRU8)
        If Globals.Settings.MRU7 <> "" Then Me.Add(Globals.Settings.MRU7)
        If Globals.Settings.MRU6 <> "" Then Me.Add(Globals.Settings.MRU6)
        If Globals.Settings.MRU5 <> "" Then Me.Add(Globals.Settings.MRU5)
        If Globals.Settings.MRU4 <> "" Then Me.Add(Globals.Settings.MRU4)
        If Globals.Settings.MRU3 <> "" Then Me.Add(Globals.Settings.MRU3)
        If Globals.Settings.MRU2 <> "" Then Me.Add(Globals.Settings.MRU2)
        If Globals.Settings.MRU1 <> "" Then Me.Add(Globals.Settings.MRU1)
    End Sub
    ''' <summary>
    ''' All ten slots are cleared first so that slots past the current count end up empty; list
    ''' index i is then written to slot MRU(i+1).
    ''' </summary>
    Friend Sub Save()
        Globals.Settings.MRU1 = ""
        Globals.Settings.MRU2 = ""
        Globals.Settings.MRU3 = ""
        Globals.Settings.MRU4 = ""
        Globals.Settings.MRU5 = ""
        Globals.Settings.MRU6 = ""
        Globals.Settings.MRU7 = ""
        Globals.Settings.MRU8 = ""
        Globals.Settings.MRU9 = ""
        Globals.Settings.MRU10 = ""
        If Me.List.Count >= 1 Then Globals.Settings.MRU1 = CStr(IIf(CStr(Me.List.Item(0)) <> "", Me.List.Item(0), ""))
        If Me.List.Count >= 2 Then Globals.Settings.MRU2 = CStr(IIf(CStr(Me.List.Item(1)) <> "", Me.List.Item(1), ""))
        If Me.List.Count >= 3 Then Globals.Settings.MRU3 = CStr(IIf(CStr(Me.List.Item(2)) <> "", Me.List.Item(2), ""))
        If Me.List.Count >= 4 Then Globals.Settings.MRU4 = CStr(IIf(CStr(Me.List.Item(3)) <> "", Me.List.Item(3), ""))
        If Me.List.Count >= 5 Then Globals.Settings.MRU5 = CStr(IIf(CStr(Me.List.Item(4)) <> "", Me.List.Item(4), ""))
        If Me.List.Count >= 6 Then Globals.Settings.MRU6 = CStr(IIf(CStr(Me.List.Item(5)) <> "", Me.List.Item(5), ""))
        If Me.List.Count >= 7 Then Globals.Settings.MRU7 = CStr(IIf(CStr(Me.List.Item(6)) <> "", Me.List.Item(6), ""))
        If Me.List.Count >= 8 Then Globals.Settings.MRU8 = CStr(IIf(CStr(Me.List.Item(7)) <> "", Me.List.Item(7), ""))
        If Me.List.Count >= 9 Then Globals.Settings.MRU9 = CStr(IIf(CStr(Me.List.Item(8)) <> "", Me.List.Item(8), ""))
        If Me.List.Count >= 10 Then Globals.Settings.MRU10 = CStr(IIf(CStr(Me.List.Item(9)) <> "", Me.List.Item(9), ""))

    End Sub
    Default Friend Property Item(ByVal index As Integer) As String
        Get
            Return CStr(Me.List(index))
        End Get
        Set(ByVal Value As String)
            Me.List(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Removes any earlier copy of FileName and puts FileName first. It then keeps up to nine of
    ''' the previous entries, so the list holds at most ten. For example, with entries A to J
    ''' present, adding K gives K, A to I, and J is dropped. Index counts every entry it visits, so
    ''' a missing file still uses one of the nine places even though it is not copied.
    ''' </summary>
    Friend Function Add(ByVal FileName As String) As Integer

        Dim NewList As New Collections.Specialized.StringCollection
        Dim Index As Long
        Dim ListItem As String

        ' Removing the name first means re-adding a file moves it to the top instead of
        ' duplicating it; the match is an exact, case-sensitive string comparison.
        Me.Remove(FileName)
        NewList.Add(FileName)
        For Each ListItem In Me.List
            Index += 1
            If Index > 9 Then
                Exit For
            Else
                If IO.File.Exists(ListItem) Then NewList.Add(ListItem)
            End If
        Next ListItem

        Me.List.Clear()

        Dim item As String

        Dim enumer As Collections.Specialized.StringEnumerator
        enumer = NewList.GetEnumerator
        While (enumer.MoveNext)
            item = enumer.Current()
            Me.List.Add(item)
        End While

    End Function

    Friend Function IndexOf(ByVal FileName As String) As Integer
        Return Me.List.IndexOf(FileName)
    End Function

    Friend Sub Insert(ByVal index As Integer, ByVal FileName As String)
        ' Paths that do not exist on disk are ignored without an error.
        If IO.File.Exists(FileName) Then Me.List.Insert(index, FileName)
    End Sub

    Friend Sub Remove(ByVal value As String)
        Try
            ' CollectionBase throws ArgumentException when the value is absent; swallowing it lets
            ' Add call Remove for names that are not in the list.
            Me.List.Remove(value)
        Catch ex As Exception


        End Try
    End Sub

    Friend Function Contains(ByVal FileName As String) As Boolean
        Return Me.List.Contains(FileName)
    End Function

    Friend Sub CleanList()
        Dim i As Integer
        Dim rs As FileInfo
        Dim b As Boolean
        ' Walks backward so that RemoveAt does not shift entries that have not been visited yet;
        ' for example, removing index 3 of 5 leaves indexes 0 to 2 unchanged for the next checks.
        For i = Me.List.Count - 1 To 0 Step -1
            rs = New FileInfo(CStr(Me.List.Item(i)))
            If Not rs.Exists Then
                Me.List.RemoveAt(i)
                b = True
            End If

        Next
    End Sub

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
        If value.GetType IsNot System.Type.GetType("System.String") Then
            Throw New ArgumentException("value must be of type String.", "value")
        End If
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
        If value.GetType IsNot System.Type.GetType("System.String") Then
            Throw New ArgumentException("value must be of type String.", "value")
        End If
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
        If newValue.GetType IsNot System.Type.GetType("System.String") Then
            Throw New ArgumentException("newValue must be of type String.", "newValue")
        End If
    End Sub

    ''' <summary>
    ''' CollectionBase calls OnValidate before every insert, remove and set, so together with the
    ''' hooks above, any non-String value is rejected with an ArgumentException.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As Object)
        If value.GetType IsNot System.Type.GetType("System.String") Then
            Throw New ArgumentException("value must be of type String.")
        End If
    End Sub
End Class
