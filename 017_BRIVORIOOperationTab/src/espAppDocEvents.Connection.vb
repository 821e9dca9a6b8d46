''' <summary>
''' The event sink's connection to the current document: its graphics, operations, machine setup,
''' tools, simulation, group and stock automation.
''' </summary>
Partial Friend Class espAppDocEvents

    ''' <summary>
    ''' Reads the host's current document once and keeps each of its seven event sources in a field.
    ''' Dispose removes the handlers from these same instances, so the sink stays tied to this
    ''' document for its whole life.
    ''' </summary>
    Friend Sub New()
        Dim Doc As Esprit.Document = Commands.AddInApp.espApplication.Document
        m_GraphicsCollection = Doc.GraphicsCollection
        m_Operations = Doc.Operations
        m_MachineSetUp = Doc.MillMachineSetup
        m_Tools = Doc.Tools
        m_Simulation = Doc.Simulation
        m_Group = Doc.Group
        m_StockAutomation = Doc.StockAutomation

        ' There are sixteen handlers, one per event. Dispose removes each of them, so any handler
        ' added here needs a matching RemoveHandler there, or the document keeps calling into a
        ' disposed sink.
        AddHandler m_GraphicsCollection.OnCreate, AddressOf OnCreate
        AddHandler m_GraphicsCollection.OnDelete, AddressOf OnDelete
        AddHandler m_GraphicsCollection.OnModify, AddressOf OnModify
        AddHandler m_Operations.AfterReorder, AddressOf OnAfterReorder
        AddHandler m_MachineSetUp.OnModify, AddressOf OnMillMachineSetupModify
        AddHandler m_Tools.OnModify, AddressOf ToolModify
        AddHandler m_Simulation.OnSimulateOperation, AddressOf SimulateOperation
        AddHandler m_Simulation.OnEnd, AddressOf SimulationEnd
        AddHandler m_Group.OnChanged, AddressOf GroupChanged
        ' Seven handlers follow the stock automation: calculation start, progress, end, abort and
        ' error, plus the need for recalculation and mode changes.
        AddHandler m_StockAutomation.OnCalculationStart, AddressOf m_StockAutomation_OnCalculationStart
        AddHandler m_StockAutomation.OnCalculationProgress, AddressOf m_StockAutomation_OnCalculationProgress
        AddHandler m_StockAutomation.OnCalculationEnd, AddressOf m_StockAutomation_OnCalculationEnd
        AddHandler m_StockAutomation.OnCalculationAbort, AddressOf m_StockAutomation_OnCalculationAbort
        AddHandler m_StockAutomation.OnCalculationError, AddressOf m_StockAutomation_OnCalculationError
        AddHandler m_StockAutomation.OnNeedsRecalculation, AddressOf m_StockAutomation_OnNeedsRecalculation
        AddHandler m_StockAutomation.OnModeChange, AddressOf m_StockAutomation_OnModeChange
    End Sub

    ''' <summary>
    ''' Leaves the document's events; a pending tool refresh is dropped.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' A second call returns at once. By then the fields below are Nothing, and RemoveHandler
        ' on them would throw.
        If disposedValue Then Exit Sub
        ' Handlers and the timer are released only when disposing is True. Otherwise only the
        ' references below are dropped.
        If disposing Then
            RemoveHandler m_GraphicsCollection.OnCreate, AddressOf OnCreate
            RemoveHandler m_GraphicsCollection.OnDelete, AddressOf OnDelete
            RemoveHandler m_GraphicsCollection.OnModify, AddressOf OnModify
            RemoveHandler m_Operations.AfterReorder, AddressOf OnAfterReorder
            RemoveHandler m_MachineSetUp.OnModify, AddressOf OnMillMachineSetupModify
            RemoveHandler m_Tools.OnModify, AddressOf ToolModify
            RemoveHandler m_Simulation.OnSimulateOperation, AddressOf SimulateOperation
            RemoveHandler m_Simulation.OnEnd, AddressOf SimulationEnd
            RemoveHandler m_Group.OnChanged, AddressOf GroupChanged
            RemoveHandler m_StockAutomation.OnCalculationStart, AddressOf m_StockAutomation_OnCalculationStart
            RemoveHandler m_StockAutomation.OnCalculationProgress, AddressOf m_StockAutomation_OnCalculationProgress
            RemoveHandler m_StockAutomation.OnCalculationEnd, AddressOf m_StockAutomation_OnCalculationEnd
            RemoveHandler m_StockAutomation.OnCalculationAbort, AddressOf m_StockAutomation_OnCalculationAbort
            RemoveHandler m_StockAutomation.OnCalculationError, AddressOf m_StockAutomation_OnCalculationError
            RemoveHandler m_StockAutomation.OnNeedsRecalculation, AddressOf m_StockAutomation_OnNeedsRecalculation
            RemoveHandler m_StockAutomation.OnModeChange, AddressOf m_StockAutomation_OnModeChange
            ' Stop comes before Dispose, and the field is then cleared so a later check for
            ' Nothing finds no timer.
            If m_ToolModifyTimer IsNot Nothing Then
                m_ToolModifyTimer.Stop()
                m_ToolModifyTimer.Dispose()
                m_ToolModifyTimer = Nothing
            End If
        End If
        ' The document references are cleared on both paths. disposedValue is set last, so the
        ' early exit applies only once all of this has run.
        m_GraphicsCollection = Nothing
        m_Operations = Nothing
        m_MachineSetUp = Nothing
        m_Tools = Nothing
        m_Simulation = Nothing
        m_Group = Nothing
        m_StockAutomation = Nothing
        disposedValue = True
    End Sub

End Class
