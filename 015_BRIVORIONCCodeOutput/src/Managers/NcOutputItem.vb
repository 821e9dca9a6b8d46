' Describes one NC output: an enabled flag, a list of post processor file names, and the folder,
' base name and extension of the file to write. The folder, name and extension setters raise
' PropertyChanged for themselves and for NcFileFullName, then OnItemModified.
' NotifyParentOfModification forwards OnItemModified to the owning NCOutputs, so the list learns
' of edits. The full file name is built from those three parts and the post names, then handed to
' DataManager.EvaluateName. Settings writes and reads these items as text, and Clone and Update
' copy them field by field.
Imports System.ComponentModel

Namespace Managers
Public Class NcOutputItem
    Implements INotifyPropertyChanged
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Public Event OnItemModified()

    ''' <summary>
    ''' Set only by the list-taking constructor. When it is Nothing, edits go no further than this
    ''' item's own events.
    ''' </summary>
    Private WithEvents parentPostList As NCOutputs

    Private _enabled As Boolean = True
    Private _posts As BindingList(Of String)
    ''' <summary>
    ''' Folder and file name start as DataManager's key values, and the extension starts as plain nc
    ''' without a dot.
    ''' </summary>
    Private _ncCodeDirectory As String = DataManager.NcCodeDirectoryKey
    Private _NcFileName As String = DataManager.DocumentNameKey
    Private _ncFileExtension As String = "nc"

    Public Sub New()
    End Sub
    Public Sub New(ByVal postList As NCOutputs)
        Me.parentPostList = postList
    End Sub

    <Browsable(True)> _
    <DisplayName("")> _
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            ' Each setter compares first, so assigning the same value raises no events and does
            ' not notify the parent list.
            If _enabled <> value Then
                _enabled = value
                Me.NotifyPropertyChanged("Enabled")
                RaiseEvent OnItemModified()
            End If
        End Set
    End Property

    <DisplayName("Post Processor(s)")> _
    <Browsable(False)> _
    Public Property PostsList() As BindingList(Of String)
        Get
            ' Created lazily so callers can always add to it. Assigning Nothing just makes the
            ' next read create a fresh empty list.
            If _posts Is Nothing Then
                _posts = New BindingList(Of String)
            End If
            Return _posts
        End Get
        Set(ByVal value As BindingList(Of String))
            _posts = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property NcFileFolder() As String
        Get
            Return _ncCodeDirectory
        End Get
        Set(ByVal value As String)
            If _ncCodeDirectory <> value Then
                _ncCodeDirectory = value
                Me.NotifyPropertyChanged("NcFileFolder")
                Me.NotifyPropertyChanged("NcFileFullName")
                RaiseEvent OnItemModified()
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public Property NcFileName() As String
        Get
            Return _NcFileName
        End Get
        Set(ByVal value As String)
            If _NcFileName <> value Then
                _NcFileName = value
                Me.NotifyPropertyChanged("NcFileName")
                Me.NotifyPropertyChanged("NcFileFullName")
                RaiseEvent OnItemModified()
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public Property NcFileExtension() As String
        Get
            Return _ncFileExtension
        End Get
        Set(ByVal value As String)
            If _ncFileExtension <> value Then
                _ncFileExtension = value
                Me.NotifyPropertyChanged("NcFileExtension")
                Me.NotifyPropertyChanged("NcFileFullName")
                RaiseEvent OnItemModified()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wired to this item's own OnItemModified, so every changed setter reaches
    ''' NCOutputs.ItemModified when a parent list was given.
    ''' </summary>
    Private Sub NotifyParentOfModification() Handles Me.OnItemModified
        If parentPostList IsNot Nothing Then
            Me.parentPostList.NotifyChanges()
        End If
    End Sub

    <Browsable(True)> _
    <DisplayName("NC File")> _
    Public ReadOnly Property NcFileFullName() As String
        Get
            Return Me.GetNcFileFullName
        End Get
    End Property

    <DisplayName("Post Processors")> _
    <Browsable(True)> _
    Public ReadOnly Property PostsListData As Object
        Get
            ' Shown as one text block with one post per line. An empty list gives a zero-length
            ' array and so an empty string.
            Dim s As String = String.Empty
            Dim data(Me.PostsList.Count - 1) As String
            Me.PostsList.CopyTo(data, 0)
            s = String.Join(Environment.NewLine, data)
            Return s
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property PostsShortName() As Object
        Get
            Dim itemNames As New List(Of String)
            Dim index As Integer
            For Each itemFiles As String In Me.PostsList
                Dim others As String = itemFiles
                ' Cuts from the last dot, so "a.pst" and "b" give "a_b", while "x.y.pst" gives
                ' "x.y". Names without a dot are kept whole.
                index = others.LastIndexOf(".")
                If index > -1 Then
                    others = others.Remove(index, others.Length - index)
                End If
                itemNames.Add(others)
            Next
            Return String.Join("_", itemNames.ToArray)
        End Get
    End Property


    Private Function GetNcFileFullName() As String
        Dim fileExtension As String = Me.NcFileExtension
        ' Adds the dot only when it is missing, so both "nc" and ".nc" give ".nc".
        If Not NcFileExtension.StartsWith(".") Then
            fileExtension = "." & fileExtension
        End If
        ' Inserts a backslash only if the folder lacks one. Folder "out", name "part" and
        ' extension "nc" give "out\part.nc", which goes to EvaluateName along with PostsShortName.
        Dim nm As String = DataManager.EvaluateName(Me.NcFileFolder & _
                                                        If(Me.NcFileFolder.EndsWith("\"), "", "\") & _
                                                        Me.NcFileName & fileExtension, _
                                                        Me.PostsShortName)
        Return nm
    End Function
    ''' <summary>
    ''' Joins post names with "|" and returns an empty string when there are none. Folder, name and
    ''' extension are not included.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim s As String = String.Empty
        If Me.PostsList IsNot Nothing AndAlso Me.PostsList.Count > 0 Then
            Dim data(Me.PostsList.Count - 1) As String
            Me.PostsList.CopyTo(data, 0)
            s = String.Join("|", data)
        End If

        Return s
    End Function

    ''' <summary>
    ''' The copy has no parent list, so its changes reach no NCOutputs. Without a deep copy its
    ''' PostsList starts empty rather than shared.
    ''' </summary>
    Public Function Clone(ByVal isDeepCopy As Boolean) As NcOutputItem
        Dim c As New NcOutputItem
        c.NcFileName = Me.NcFileName
        c.NcFileFolder = Me.NcFileFolder
        c.NcFileExtension = Me.NcFileExtension
        c.Enabled = Me.Enabled
        If isDeepCopy Then
            Dim p As String
            For Each p In Me.PostsList
                c.PostsList.Add(p)
            Next
        End If

        Return c
    End Function

    ''' <summary>
    ''' Each differing field raises its own change events and parent notification, so one call can
    ''' notify the list up to four times. Replacing the posts raises neither PropertyChanged nor
    ''' OnItemModified.
    ''' </summary>
    Public Function Update(ByVal newVal As NcOutputItem) As Boolean
        Me.NcFileName = newVal.NcFileName
        Me.NcFileFolder = newVal.NcFileFolder
        Me.NcFileExtension = newVal.NcFileExtension
        Me.Enabled = newVal.Enabled
        Me.PostsList.Clear()
        Dim p As String
        For Each p In newVal.PostsList
            Me.PostsList.Add(p)
        Next
    End Function

    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

End Class
End Namespace
