' Forwards tool, machine-setup, simulation and add-in command notifications to the tool grid
' reached through AddInApp.ToolTab. Tool create, delete and modify keep the grid's Tools
' collection in step with individual technologies, while reorder, setup changes and the refresh
' command rebuild it through Refresh. Simulation begin and end disable and re-enable the grid
' toolbar and tell the grid which tool an operation uses. Two Friend flags let other code switch
' off delete and reorder handling while they are set.
Imports System.Windows.Forms
Imports EspritConstants
Imports EspritTools
Imports ValvaFen
Imports EspritCommands

Partial Friend Class espEvents

#Region "Private Declaration"
    Implements IDisposable

    Private m_Tools As EspritTools.Tools
    Private m_MillMachineSetUp As Esprit.MillMachineSetup
    Private m_LatheMachineSetUp As Esprit.LatheMachineSetup
    Private WithEvents m_Simulation As Esprit.Simulation
    ''' <summary>
    ''' Command identifiers checked in m_AddIn_OnCommand, where a callback is only acted on when its
    ''' cookie equals m_Cookie.
    ''' </summary>
    Private m_CmdCleanUpKBTools As Integer
    Private m_CmdRefreshTools As Integer
    Private m_Cookie As Integer
    Private m_AddIn As EspritCommands.AddIn
    ''' <summary>
    ''' While True, delete notifications leave the grid untouched; the property below exposes it.
    ''' </summary>
    Private m_DisableToolOndeleteEvent As Boolean
    Private m_DisableToolOnReorderEvent As Boolean
    Private disposedValue As Boolean
#End Region


#Region "m_Eprit Event"
    ''' <summary>
    ''' The grid's end-of-simulation handling runs before its toolbar comes back, undoing what
    ''' SimulationBegin disabled.
    ''' </summary>
    Private Sub SimulationEnd()
        AddInApp.ToolTab.ToolGrid.SimulateEnd()
        AddInApp.ToolTab.ToolGrid.EnableToolGridToolbar()
    End Sub

    Private Sub SimulationBegin()
        AddInApp.ToolTab.ToolGrid.DisableToolGridToolbar()
    End Sub

    ''' <summary>
    ''' Reading Technology is wrapped in Try so an operation whose technology cannot be read is
    ''' ignored; the grid is told only when the technology carries code 498, passing that
    ''' parameter's value as a string.
    ''' </summary>
    Private Sub SimulateOperation(ByVal Operation As Object)
        Dim Op As Esprit.Operation = Operation
        Dim Technology As ValvaFen.Technology = Nothing
        Try
            Technology = Op.Technology
        Catch ex As Exception
        End Try

        If Technology IsNot Nothing = True Then
            If Technology.HasClCode(498) = True Then
                AddInApp.ToolTab.ToolGrid.SimulateOperation(CType(CType(Technology("498"), ValvaFen.IParameter).Value, String))
            End If
            Technology = Nothing
        End If
        Op = Nothing
        Operation = Nothing
    End Sub

    ''' <summary>
    ''' Wraps the new technology in a Tool that is also given the grid's collection, then appends
    ''' it.
    ''' </summary>
    Private Sub m_Tools_OnCreate(ByVal Tool As Object)
        Dim Tech As ValvaFen.Technology = Tool
        AddInApp.ToolTab.ToolGrid.Tools.Add(New Tool(Tech, CType(AddInApp.ToolTab.ToolGrid.Tools, BindableObjectCollectionBase)))
    End Sub

    Friend Property DisableToolOnDeleteEvent() As Boolean
        Get
            Return m_DisableToolOndeleteEvent
        End Get
        Set(ByVal value As Boolean)
            m_DisableToolOndeleteEvent = value
        End Set
    End Property

    Friend Property DisableToolOnReorderEvent() As Boolean
        Get
            Return m_DisableToolOnReorderEvent
        End Get
        Set(ByVal value As Boolean)
            m_DisableToolOnReorderEvent = value
        End Set
    End Property

    Private Sub m_Tools_OnDelete(ByVal Tool As Object)
        If DisableToolOnDeleteEvent = True Then
            Exit Sub
        End If
        Dim Tech As ValvaFen.Technology = Tool
        ' The grid entry is found by the string value of parameter "498", the same value
        ' SimulateOperation hands to the grid.
        AddInApp.ToolTab.ToolGrid.Tools.Remove(CStr(CType(Tech("498"), ValvaFen.IParameter).Value))
    End Sub

    Friend Sub m_Tools_OnModify(ByVal OldName As String, ByVal CLCode As Integer, ByVal Tool As Object)
        ' OldName lets the grid find the entry under its previous name before taking the modified
        ' technology's properties.
        AddInApp.ToolTab.ToolGrid.Tools.RefreshToolProperties(OldName, CType(Tool, ValvaFen.Technology))
    End Sub

    Private Sub m_Tools_OnReorder()
        If DisableToolOnReorderEvent = True Then Exit Sub
        ' Order changes are applied by refreshing the whole collection rather than moving single
        ' rows.
        AddInApp.ToolTab.ToolGrid.Tools.Refresh()
    End Sub


    Private Sub m_MillMachineSetUp_OnModify()
        AddInApp.ToolTab.ToolGrid.Tools.Refresh()
    End Sub

    Private Sub m_LatheMachineSetUp_OnModify()
        AddInApp.ToolTab.ToolGrid.Tools.Refresh()
    End Sub

#End Region


    ''' <summary>
    ''' Example: Cookie equal to m_Cookie and UserId equal to m_CmdRefreshTools refreshes the tools;
    ''' any other cookie does nothing, and nothing happens either while AddInApp.ToolTab is Nothing.
    ''' </summary>
    Private Sub m_AddIn_OnCommand(ByVal Cookie As Integer, ByVal UserId As Integer)
        If Cookie = m_Cookie Then
            Select Case UserId
                Case m_CmdCleanUpKBTools
                    If AddInApp.ToolTab IsNot Nothing Then
                        AddInApp.ToolTab.ToolGrid.Tools.CleanUpKBTools()
                    End If
                Case m_CmdRefreshTools
                    If AddInApp.ToolTab IsNot Nothing Then
                        AddInApp.ToolTab.ToolGrid.Tools.Refresh()
                    End If
            End Select
        End If
    End Sub

#Region "IDisposable Support"
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Once Dispose(True) has run, the finalizer is suppressed so cleanup is not repeated.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
