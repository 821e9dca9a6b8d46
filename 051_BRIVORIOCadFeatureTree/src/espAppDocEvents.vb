Partial Friend Class espAppDocEvents
    Inherits Object
    Implements IDisposable

    Private m_Group As Esprit.Group
    Private m_Doc As Esprit.Document

#Region "IDisposable Support"
    Private disposedValue As Boolean        ' To detect redundant calls

#Region " IDisposable "


    Private Sub GroupBeforeDelete(ByRef bOverride As Boolean)

    End Sub

    Private Sub GroupAfterDelete()

    End Sub

    ''' <summary>
    ''' Both handlers reach the tree through the shared Commands.AddInApp, so they require Show to
    ''' have created the window.
    ''' </summary>
    Private Sub GroupOnChanged()
        Commands.AddInApp.FXWindow.FXTree1.GroupChange()
    End Sub

    ''' <summary>
    ''' A merge rebuilds the whole list of CAD files instead of updating single nodes.
    ''' </summary>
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
