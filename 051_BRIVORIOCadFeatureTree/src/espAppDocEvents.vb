' Listens to the host's active document and keeps the feature tree in step with it: group changes
' go to the tree's GroupChange, and a document merge rebuilds the tree's file list. The document
' and its group are captured once at construction, so a different active document needs a new
' instance.
Partial Friend Class espAppDocEvents
    Inherits Object
    Implements IDisposable

    Private m_Group As Esprit.Group
    Private m_Doc As Esprit.Document

    ''' <summary>
    ''' Follows the active document: its group's changes and deletes, and its merges.
    ''' </summary>
    Public Sub New()
        ' Reaches the host through Commands.AddInApp, which must already be set.
        m_Doc = Commands.AddInApp.espApplication.Document
        m_Group = m_Doc.Group
        AddHandler m_Group.OnChanged, AddressOf GroupOnChanged
        AddHandler m_Group.BeforeDelete, AddressOf GroupBeforeDelete
        AddHandler m_Group.AfterDelete, AddressOf GroupAfterDelete
        AddHandler m_Doc.OnDocumentMerge, AddressOf Doc_OnDocumentMerge
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean        ' To detect redundant calls

#Region " IDisposable "

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Handlers are detached from the same group and document captured in the constructor,
            ' before those references are dropped.
            RemoveHandler m_Group.OnChanged, AddressOf GroupOnChanged
            RemoveHandler m_Group.BeforeDelete, AddressOf GroupBeforeDelete
            RemoveHandler m_Group.AfterDelete, AddressOf GroupAfterDelete
            RemoveHandler m_Doc.OnDocumentMerge, AddressOf Doc_OnDocumentMerge
            m_Group = Nothing
            m_Doc = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Subscribed but empty, so deletes by themselves do not touch the tree.
    ''' </summary>
    Private Sub GroupBeforeDelete(ByRef bOverride As Boolean)

    End Sub

    Private Sub GroupAfterDelete()

    End Sub

    Private Sub GroupOnChanged()
        Commands.AddInApp.FXWindow.FXTree1.GroupChange()
    End Sub

    Private Sub Doc_OnDocumentMerge(ByVal MergeFileName As String)

        Commands.AddInApp.FXWindow.FXTree1.RefreshCadFiles()

    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
