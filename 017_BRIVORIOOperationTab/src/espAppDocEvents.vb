' Handlers for Esprit application and document notifications keep the add-in's operation grid,
' Commands.AddInApp.PMOpTab.OpGrid, in step with the document. Created, deleted and modified
' operations are added, removed or refreshed one item at a time inside a Grid.BeginUpdate and
' EndUpdate pair. Reordering, machine setup changes, tool changes and a tool switch on an
' operation instead fall back to a full RefreshOps. Two grid flags gate the handlers: InRename
' makes OnModify and ToolModify return at once, and InGridSelectionChange swallows one group
' notification. Simulation and stock automation notifications go to the matching grid methods.
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid


#Region "EspApp Events"
Partial Friend Class espAppDocEvents
    Implements IDisposable

    Private m_GraphicsCollection As Esprit.GraphicsCollection
    Private m_MachineSetUp As Esprit.MillMachineSetup
    Private m_Operations As Esprit.Operations
    Private m_StockAutomation As Esprit.StockAutomation
    Private m_Simulation As Esprit.Simulation
    Private m_Group As Esprit.Group
    Private m_Tools As EspritTools.Tools
    Private disposedValue As Boolean

#Region "Group Events"
    Private Sub GroupChanged()
        ' The flag is one-shot: when set, it is cleared and this notification is dropped, so the
        ' next group change reaches the grid again.
        If Commands.AddInApp.PMOpTab.OpGrid.InGridSelectionChange Then
            Commands.AddInApp.PMOpTab.OpGrid.InGridSelectionChange = False
            Exit Sub
        End If
        Commands.AddInApp.PMOpTab.OpGrid.GroupChanged()
    End Sub
#End Region

#Region "Simulation Events"
    Private Sub SimulationEnd()
        Commands.AddInApp.PMOpTab.OpGrid.EndSimulation()
    End Sub
#End Region

    ''' <summary>
    ''' Operation arrives as Object and is cast to Esprit.Operation, so any other object type fails
    ''' at the cast.
    ''' </summary>
    Private Sub SimulateOperation(ByVal Operation As Object)
        Dim _Operation As Esprit.Operation = CType(Operation, Esprit.Operation)
        Commands.AddInApp.PMOpTab.OpGrid.SimulateOperation(_Operation)
        _Operation = Nothing
        Operation = Nothing
    End Sub

#Region "GraphicsArray Events"
    Private Sub OnCreate(ByVal GraphicsArray As Object)
        Dim pGraphicsArray As Esprit.GraphicsArray = CType(GraphicsArray, Esprit.GraphicsArray)

        ' Extract ops and add them to the grid.
        Commands.AddInApp.PMOpTab.OpGrid.Grid.BeginUpdate()
        ' Only operation objects that are visible in the operation list become grid items; every
        ' other graphic object in the array is skipped.
        For Each pGraphicObject As Esprit.GraphicObject In pGraphicsArray
            If pGraphicObject.GraphicObjectType = EspritConstants.espGraphicObjectType.espOperation Then
                Dim pOperation As Esprit.Operation = CType(pGraphicObject, Esprit.Operation)
                If pOperation.OperationListVisible Then
                    Commands.AddInApp.PMOpTab.OpGrid.AddOp(pOperation)
                End If
                pOperation = Nothing
            End If
            pGraphicObject = Nothing
        Next
        Commands.AddInApp.PMOpTab.OpGrid.Grid.EndUpdate()
        pGraphicsArray = Nothing
    End Sub

    Private Sub OnDelete(ByVal GraphicsArray As Object)
        Dim pGraphicsArray As Esprit.GraphicsArray = CType(GraphicsArray, Esprit.GraphicsArray)

        ' Remove the deleted ops from the grid.
        Commands.AddInApp.PMOpTab.OpGrid.Grid.BeginUpdate()
        For Each pGraphicObject As Esprit.GraphicObject In pGraphicsArray
            If pGraphicObject.GraphicObjectType = EspritConstants.espGraphicObjectType.espOperation Then
                Dim pOperation As Esprit.Operation = CType(pGraphicObject, Esprit.Operation)
                ' Items are matched by operation key; a deleted operation with no grid item is
                ' ignored.
                Dim pItem As OperationItem = Commands.AddInApp.PMOpTab.OpGrid.OperationItems.Find(pOperation.Key)
                If Not pItem Is Nothing Then Commands.AddInApp.PMOpTab.OpGrid.OperationItems.Remove(pItem)
                pOperation = Nothing
            End If
            pGraphicObject = Nothing
        Next
        ' Runs once, after all removals in the batch and before EndUpdate.
        Commands.AddInApp.PMOpTab.OpGrid.FixTools()
        Commands.AddInApp.PMOpTab.OpGrid.Grid.EndUpdate()
        pGraphicsArray = Nothing
    End Sub
#Region "Machine Setup"
    Private Sub OnMillMachineSetupModify()
        Commands.AddInApp.PMOpTab.OpGrid.RefreshOps()
        ' After the full reload, GroupChanged updates the grid's group state, unless
        ' InGridSelectionChange is set and swallows this call.
        GroupChanged()
    End Sub
#End Region

    Private Sub OnModify(ByVal GraphicsArray As Object)
        ' Modifications reported while the grid is renaming are ignored entirely.
        If Commands.AddInApp.PMOpTab.OpGrid.InRename Then Exit Sub
        Dim ToolChanged As Boolean
        Dim pGraphicsArray As Esprit.GraphicsArray = CType(GraphicsArray, Esprit.GraphicsArray)

        ToolChanged = False

        Commands.AddInApp.PMOpTab.OpGrid.Grid.BeginUpdate()
        Dim espDoc As Esprit.Document = CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document

        For Each pGraphicObject As Esprit.GraphicObject In pGraphicsArray
            ' A technology object anywhere in the array reloads every operation through the
            ' RefreshOps after the loop; the remaining objects are not processed.
            If pGraphicObject.GraphicObjectType = EspritConstants.espGraphicObjectType.espTechnology Then
                ToolChanged = True
                Exit For
            End If
            If pGraphicObject.GraphicObjectType = EspritConstants.espGraphicObjectType.espOperation Then

                Dim pOperation As Esprit.Operation = CType(pGraphicObject, Esprit.Operation)
                Dim pItem As OperationItem = Commands.AddInApp.PMOpTab.OpGrid.OperationItems.Find(pOperation.Key)
                If Not pItem Is Nothing Then

                    Dim strToolId As String
                    Dim pOpTechnology As ValvaFen.Technology = Nothing
                    Dim pToolTechnology As ValvaFen.Technology = Nothing

                    strToolId = ""
                    ' Operations hidden from the operation list keep their grid item unchanged.
                    If pOperation.OperationListVisible Then
                        pOpTechnology = CType(pOperation.Technology(), ValvaFen.Technology)
                        Try
                            ' The tool id comes from the operation's technology parameter keyed
                            ' "498"; a failure reading it, or the placeholder value below, leaves
                            ' the id empty, meaning no tool.
                            strToolId = CType(pOpTechnology("498").Value, String)
                            If strToolId = "--??????--" Then
                                strToolId = ""
                            End If
                        Catch ex As Exception
                        End Try
                        If strToolId <> "" Then
                            Try
                                ' A tool id the document cannot resolve leaves pToolTechnology as
                                ' Nothing, and the item is still refreshed with it.
                                pToolTechnology = CType(espDoc.Tools(strToolId), ValvaFen.Technology)
                            Catch ex As Exception
                            End Try
                        End If

                        ' A tool switch is not patched in place: for example, an item holding tool
                        ' id T1 whose operation now reports T2 stops the loop and forces
                        ' RefreshOps, and later operations in the array are not processed.
                        If strToolId <> pItem.ToolId Then
                            pOpTechnology = Nothing
                            pToolTechnology = Nothing
                            ToolChanged = True
                            Exit For
                        End If
                        ' With the same tool, the existing item is updated in place from the
                        ' operation, its technology and the tool's technology.
                        pItem.RefreshOpProperties(pOperation, pOpTechnology, pToolTechnology)
                        pOpTechnology = Nothing
                        pToolTechnology = Nothing
                    End If
                End If
                pOperation = Nothing
                pGraphicObject = Nothing

            End If
        Next

        ' One RefreshOps covers both a technology object and a tool switch, and it runs before
        ' EndUpdate so the reload falls inside the same update batch.
        If ToolChanged Then
            Commands.AddInApp.PMOpTab.OpGrid.RefreshOps()
        End If
        Commands.AddInApp.PMOpTab.OpGrid.Grid.EndUpdate()
        pGraphicsArray = Nothing
        espDoc = Nothing
    End Sub
    Private Sub OnAfterReorder()
        Commands.AddInApp.PMOpTab.OpGrid.RefreshOps()
    End Sub
#End Region

#Region "Tool Events"
    ''' <summary>
    ''' Created on the first tool notification and then reused; it turns a burst of tool
    ''' notifications into one delayed reload.
    ''' </summary>
    Private WithEvents m_ToolModifyTimer As Timer
    ''' <summary>
    ''' The arguments are not read: each notification only starts the 500 ms timer, so notifications
    ''' arriving before the next tick are merged into the single RefreshOps that tick performs.
    ''' </summary>
    Private Sub ToolModify(ByVal OldName As String, ByVal CLCode As Integer, ByVal Tool As Object)
        If Commands.AddInApp.PMOpTab.OpGrid.InRename Then Exit Sub
        If m_ToolModifyTimer Is Nothing Then
            m_ToolModifyTimer = New Timer
        End If
        m_ToolModifyTimer.Interval = 500
        m_ToolModifyTimer.Start()
    End Sub

    Private Sub m_ToolModifyTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ToolModifyTimer.Tick
        ' Stopping first makes the timer fire once per burst instead of reloading every 500 ms.
        m_ToolModifyTimer.Stop()
        Commands.AddInApp.PMOpTab.OpGrid.RefreshOps()
    End Sub
#End Region

#Region "Stock Automation Events"
    Private Sub m_StockAutomation_OnCalculationAbort(ByVal Operation As Object)
        ' Each calculation outcome goes to EndStockAutomation with its own end type: aborted,
        ' complete or error.
        Commands.AddInApp.PMOpTab.OpGrid.EndStockAutomation(CType(Operation, Esprit.Operation), OpGrid.StockAutomationEndType.saAborted)
    End Sub

    Private Sub m_StockAutomation_OnCalculationEnd(ByVal Operation As Object)
        Commands.AddInApp.PMOpTab.OpGrid.EndStockAutomation(CType(Operation, Esprit.Operation), OpGrid.StockAutomationEndType.saComplete)
    End Sub

    Private Sub m_StockAutomation_OnCalculationError(ByVal Operation As Object)
        Commands.AddInApp.PMOpTab.OpGrid.EndStockAutomation(CType(Operation, Esprit.Operation), OpGrid.StockAutomationEndType.saError)
    End Sub

    Private Sub m_StockAutomation_OnCalculationStart(ByVal Operation As Object)
        Commands.AddInApp.PMOpTab.OpGrid.StartStockAutomation(CType(Operation, Esprit.Operation))
    End Sub

    Private Sub m_StockAutomation_OnNeedsRecalculation(ByVal Operation As Object)
        Commands.AddInApp.PMOpTab.OpGrid.StockAutomationNeedsRecalculation(CType(Operation, Esprit.Operation))
    End Sub


    Private Sub m_StockAutomation_OnCalculationProgress(ByVal Operation As Object, ByVal progress As Integer)
        Commands.AddInApp.PMOpTab.OpGrid.ReportStockAutomationProgress(CType(Operation, Esprit.Operation), progress)
    End Sub

    ''' <summary>
    ''' The new mode in isEnabled is not passed on; the grid only redraws its stock automation
    ''' images.
    ''' </summary>
    Private Sub m_StockAutomation_OnModeChange(ByRef isEnabled As Boolean)
        Commands.AddInApp.PMOpTab.OpGrid.RefreshStockAutomationImages()
    End Sub

#End Region

#Region " IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        'Take this object off the IDisposable finalization queue to require deterministic finalization
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
#End Region
