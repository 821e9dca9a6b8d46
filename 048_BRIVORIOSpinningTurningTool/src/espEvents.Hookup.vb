''' <summary>
''' The event sink's connection to the host: the application's document events, and the current
''' document's technology edits, operation rebuilds, new objects and simulation.
''' </summary>
Partial Friend Class espEvents

    Private m_espApplication As Esprit.Application

    Friend Sub New()
        ' Connect.OnConnection assigns AddInApp before it calls Initialize, which creates this
        ' object. Reading AddInApp here depends on that order.
        m_espApplication = Connect.AddInApp.espApplication
        AddHandler m_espApplication.AfterDocumentOpen, AddressOf AfterDocumentOpen
        AddHandler m_espApplication.AfterNewDocumentOpen, AddressOf AfterNewDocumentOpen
        AddHandler m_espApplication.AfterTemplateOpen, AddressOf AfterTemplateOpen
        ' The document already open when the add-in connects is hooked here. Documents opened
        ' later arrive through the three application events above.
        NewDoc()
    End Sub

    Private Sub NewDoc()
        m_espDocument = m_espApplication.Document
        ' With no document open, nothing is hooked and the document fields stay Nothing. KillDoc
        ' then returns at its own Nothing check.
        If m_espDocument Is Nothing Then Exit Sub
        m_TechnologyUtility = m_espDocument.TechnologyUtility
        m_Operations = m_espDocument.Operations
        m_GraphicsCollection = m_espDocument.GraphicsCollection
        m_Simulation = m_espDocument.Simulation
        ' Every handler added here has a matching RemoveHandler in KillDoc. Adding an event to one
        ' list and not the other would leave a document object still calling this sink.
        AddHandler m_espDocument.BeforeDocumentClose, AddressOf BeforeDocumentClose
        AddHandler m_TechnologyUtility.OnEdit, AddressOf OnTechnologyEdit
        AddHandler m_Operations.BeforeRebuild, AddressOf BeforeOperationRebuild
        AddHandler m_Operations.AfterRebuild, AddressOf AfterOperationRebuild
        AddHandler m_GraphicsCollection.OnCreate, AddressOf OnCreateGraphicObject
        AddHandler m_Simulation.OnBegin, AddressOf OnBeginSimulation
        AddHandler m_Simulation.OnSimulateOperation, AddressOf OnSimulateOperation
        AddHandler m_Simulation.OnSimulateTool, AddressOf OnSimulateTool
    End Sub

    Private Sub KillDoc()
        If m_espDocument Is Nothing Then Exit Sub
        RemoveHandler m_espDocument.BeforeDocumentClose, AddressOf BeforeDocumentClose
        RemoveHandler m_TechnologyUtility.OnEdit, AddressOf OnTechnologyEdit
        RemoveHandler m_Operations.BeforeRebuild, AddressOf BeforeOperationRebuild
        RemoveHandler m_Operations.AfterRebuild, AddressOf AfterOperationRebuild
        RemoveHandler m_GraphicsCollection.OnCreate, AddressOf OnCreateGraphicObject
        RemoveHandler m_Simulation.OnBegin, AddressOf OnBeginSimulation
        RemoveHandler m_Simulation.OnSimulateOperation, AddressOf OnSimulateOperation
        RemoveHandler m_Simulation.OnSimulateTool, AddressOf OnSimulateTool
        ' Clearing m_espDocument makes a second KillDoc call return at once instead of removing
        ' handlers from Nothing.
        m_espDocument = Nothing
        m_TechnologyUtility = Nothing
        m_Operations = Nothing
        m_GraphicsCollection = Nothing
        m_Simulation = Nothing
        ' m_FullSimulation is not set in NewDoc, but it is cleared together with the other
        ' per-document fields.
        m_FullSimulation = Nothing
    End Sub

    ''' <summary>
    ''' Leaves the document's and the application's events.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeated Dispose calls do nothing.
        If disposedValue Then Exit Sub
        If disposing Then
            ' The document's handlers are removed first, while m_espApplication is still set, and
            ' then the application's three handlers.
            KillDoc()
            RemoveHandler m_espApplication.AfterDocumentOpen, AddressOf AfterDocumentOpen
            RemoveHandler m_espApplication.AfterNewDocumentOpen, AddressOf AfterNewDocumentOpen
            RemoveHandler m_espApplication.AfterTemplateOpen, AddressOf AfterTemplateOpen
        End If
        ' The reference is dropped even when disposing is False, and no handlers are removed in
        ' that case.
        m_espApplication = Nothing
        disposedValue = True
    End Sub

End Class
