''' <summary>
''' The event sink's connection to the host: the application's document events, and the active
''' document's operation and graphics events, with one technology handler per document.
''' </summary>
Partial Class espEvents

    Private m_espApplication As Esprit.Application

    Friend Sub New()
        ' Every instance takes the application that the shared AddInApp holds, and the document
        ' that is open at that time is hooked at once by NewDoc.
        m_espApplication = AddInApp.espApplication
        AddHandler m_espApplication.AfterDocumentOpen, AddressOf AfterDocumentOpen
        AddHandler m_espApplication.AfterNewDocumentOpen, AddressOf AfterNewDocumentOpen
        AddHandler m_espApplication.AfterTemplateOpen, AddressOf AfterTemplateOpen
        NewDoc()
    End Sub

    Private Sub NewDoc()
        m_espDocument = m_espApplication.Document
        ' With no open document every field stays Nothing and no technology handler is made, so a
        ' later KillDoc ends at its first check.
        If m_espDocument Is Nothing Then Exit Sub
        m_Ops = m_espDocument.Operations
        m_GraphicsCollection = m_espDocument.GraphicsCollection
        AddHandler m_espDocument.BeforeDocumentClose, AddressOf BeforeDocumentClose
        AddHandler m_Ops.BeforeRebuild, AddressOf m_Ops_BeforeRebuild
        AddHandler m_Ops.AfterRebuild, AddressOf m_Ops_AfterRebuild
        AddHandler m_Ops.ProcessRules, AddressOf m_Ops_ProcessRules
        AddHandler m_GraphicsCollection.OnCreate, AddressOf m_GraphicsCollection_OnCreate
        AddHandler m_GraphicsCollection.OnModify, AddressOf m_GraphicsCollection_OnModify
        m_technologyHandler = New TechnologyHandler
    End Sub

    ''' <summary>
    ''' Removes the same six handlers that NewDoc added, so each KillDoc must follow a NewDoc for
    ''' the same document.
    ''' </summary>
    Private Sub KillDoc()
        If m_espDocument Is Nothing Then Exit Sub
        RemoveHandler m_espDocument.BeforeDocumentClose, AddressOf BeforeDocumentClose
        RemoveHandler m_Ops.BeforeRebuild, AddressOf m_Ops_BeforeRebuild
        RemoveHandler m_Ops.AfterRebuild, AddressOf m_Ops_AfterRebuild
        RemoveHandler m_Ops.ProcessRules, AddressOf m_Ops_ProcessRules
        RemoveHandler m_GraphicsCollection.OnCreate, AddressOf m_GraphicsCollection_OnCreate
        RemoveHandler m_GraphicsCollection.OnModify, AddressOf m_GraphicsCollection_OnModify
        If m_technologyHandler IsNot Nothing Then
            m_technologyHandler.Dispose()
            m_technologyHandler = Nothing
        End If
        ' The feature-type properties that FeatureManager followed stop raising OnValueChanged
        ' into it, and its list of them is cleared.
        AddInApp.FeatureManager.DisposeDocumentEventSinks()
        AddInApp.ReleaseDocumentSettings()
        ' Clearing the document field makes a second KillDoc do nothing.
        m_espDocument = Nothing
        m_Ops = Nothing
        m_GraphicsCollection = Nothing
    End Sub

    ''' <summary>
    ''' Leaves the document's and the application's events.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes every call after the first do nothing.
        If disposedValue Then Exit Sub
        If disposing Then
            ' Leaves the document first, while m_espApplication is still set, and then the
            ' application's open events.
            KillDoc()
            RemoveHandler m_espApplication.AfterDocumentOpen, AddressOf AfterDocumentOpen
            RemoveHandler m_espApplication.AfterNewDocumentOpen, AddressOf AfterNewDocumentOpen
            RemoveHandler m_espApplication.AfterTemplateOpen, AddressOf AfterTemplateOpen
        End If
        m_espApplication = Nothing
        disposedValue = True
    End Sub

End Class
