''' <summary>
''' The event sink's connection to the current document (its tools, machine setups and
''' simulation) and the host commands "CleanUpKBTools" and "RefreshTools" it answers.
''' </summary>
Partial Friend Class espEvents

    ''' <summary>
    ''' Both ids come back from AddCommand and are kept only so that Dispose can delete the same two
    ''' commands from the host.
    ''' </summary>
    Private m_CleanUpKBToolsCommandId As Integer
    Private m_RefreshToolsCommandId As Integer

    Friend Sub New()
        ' The sink binds to whichever document is open when it is built, so its handlers keep
        ' following that document's objects.
        Dim Doc As Esprit.Document = AddInApp.espApplication.Document
        m_Tools = Doc.Tools
        m_MillMachineSetUp = Doc.MillMachineSetup
        m_LatheMachineSetUp = Doc.LatheMachineSetup
        m_Simulation = Doc.Simulation
        m_AddIn = AddInApp.espApplication.AddIn

        AddHandler m_Tools.OnCreate, AddressOf m_Tools_OnCreate
        AddHandler m_Tools.OnDelete, AddressOf m_Tools_OnDelete
        AddHandler m_Tools.OnModify, AddressOf m_Tools_OnModify
        AddHandler m_Tools.OnReorder, AddressOf m_Tools_OnReorder
        AddHandler m_MillMachineSetUp.OnModify, AddressOf m_MillMachineSetUp_OnModify
        AddHandler m_LatheMachineSetUp.OnModify, AddressOf m_LatheMachineSetUp_OnModify
        AddHandler m_Simulation.OnBegin, AddressOf SimulationBegin
        AddHandler m_Simulation.OnEnd, AddressOf SimulationEnd
        AddHandler m_Simulation.OnSimulateOperation, AddressOf SimulateOperation

        ' The cookie and the local numbers 1 and 2 identify the two commands to the host when they
        ' are added.
        m_Cookie = m_AddIn.GetCookie()
        m_CmdCleanUpKBTools = 1
        m_CmdRefreshTools = 2
        m_CleanUpKBToolsCommandId = m_AddIn.AddCommand(m_Cookie, m_CmdCleanUpKBTools, "CleanUpKBTools")
        m_RefreshToolsCommandId = m_AddIn.AddCommand(m_Cookie, m_CmdRefreshTools, "RefreshTools")
        ' OnCommand is attached only after both commands are registered.
        AddHandler m_AddIn.OnCommand, AddressOf m_AddIn_OnCommand
    End Sub

    ''' <summary>
    ''' Leaves the document's events and takes the commands back from the host.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' A repeated call returns here, so handlers are removed and commands deleted at most once.
        If disposedValue Then Exit Sub
        ' Handlers and commands are released only when disposing is True, while the references
        ' below are cleared on every first call.
        If disposing Then
            RemoveHandler m_Tools.OnCreate, AddressOf m_Tools_OnCreate
            RemoveHandler m_Tools.OnDelete, AddressOf m_Tools_OnDelete
            RemoveHandler m_Tools.OnModify, AddressOf m_Tools_OnModify
            RemoveHandler m_Tools.OnReorder, AddressOf m_Tools_OnReorder
            RemoveHandler m_MillMachineSetUp.OnModify, AddressOf m_MillMachineSetUp_OnModify
            RemoveHandler m_LatheMachineSetUp.OnModify, AddressOf m_LatheMachineSetUp_OnModify
            RemoveHandler m_Simulation.OnBegin, AddressOf SimulationBegin
            RemoveHandler m_Simulation.OnEnd, AddressOf SimulationEnd
            RemoveHandler m_Simulation.OnSimulateOperation, AddressOf SimulateOperation
            RemoveHandler m_AddIn.OnCommand, AddressOf m_AddIn_OnCommand
            ' Deletion uses the ids the host returned, not the local numbers 1 and 2.
            m_AddIn.DeleteCommand(m_CleanUpKBToolsCommandId)
            m_AddIn.DeleteCommand(m_RefreshToolsCommandId)
        End If
        m_Tools = Nothing
        m_MillMachineSetUp = Nothing
        m_LatheMachineSetUp = Nothing
        m_Simulation = Nothing
        m_AddIn = Nothing
        disposedValue = True
    End Sub

End Class
