' Keeps a bindable list of Tool wrappers that mirrors the host document's tool technologies, plus
' placeholder entries for empty turret stations when the add-in setting asks for them. Refresh
' rebuilds the list from the document, Add, Insert and Remove raise add and delete events for
' listeners, and RefreshTurretsStations runs after most changes to fill empty stations and drop
' placeholders that share a slot with another entry. File, clipboard and database-selector loads
' all gather technologies and pass them through LoadTools, which duplicates each one and asks the
' user how to resolve clashes with existing tools. The two bulk delete methods wrap their document
' changes in an undo transaction, suspend the station pass and set the host's
' DisableToolOnDeleteEvent flag until they finish. Other members map chosen tools to the document
' operations that reference them, and push tool data to or pull it from a database after
' permission checks.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Reflection 'for binding
Imports System.IO
Imports EspTechnology = ValvaFen
Imports EspritConstants
Imports ValvaFen
Imports EspritTools
Imports EspProp = EspritProperties
Imports EspritProperties
Imports BRIVORIO.KBMDAL


'Class to hold tools
Partial Public Class Tools
    Inherits BindableObjectCollectionBase

#Region "Tool collection structures and Events"

    'Events raised by this collection ---------------------------------------------------
    Friend Event OnRefreshTools(ByVal sender As Object, ByVal e As System.EventArgs) 'raised any time the entire Tool collection is re-initialized
    Friend Event OnAddTool(ByVal Sender As Tools, ByVal e As ToolCollectionEventArgs) 'raised whenever a Tool is added
    Friend Event OnDeleteTool(ByVal Sender As Tools, ByVal e As ToolCollectionEventArgs) 'raised whenever a Tool is removed from the collection because a Tool was deleted
    Friend Event OnClearTools(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised by RefreshToolProperties and FireAfterModifyToolEvent, carrying the changed tool
    ''' together with the ID it had before the change.
    ''' </summary>
    Friend Event AfterModifyTool(ByVal sender As Tools, ByVal e As ToolModifyEventArgs)
    '------------------------------------------------------------------------------------------------------------------------------

    Private WithEvents m_KBToolSelector As BRIVORIO.CYBERIOManagerUI.UIManager
#End Region

#Region "Tools Internal Functions Subs"

    ''' <summary>
    ''' The element type Tool is passed to the base collection; m_InRefresh starts False so Add
    ''' raises OnAddTool until Refresh sets the flag.
    ''' </summary>
    Friend Sub New()
        MyBase.New(GetType(Tool))
        m_InRefresh = False
        Me.Name = "Tools"
        m_images = New ImageList()
    End Sub

    ''' <summary>
    ''' Works in two passes: the first adds a Tool built only from turret and station numbers for
    ''' every machine-setup station that Find reports as empty, the second visits every
    ''' turret/station slot and, where a slot holds more than one entry, removes each entry whose
    ''' Technology is Nothing. For example, if station (1,3) holds a placeholder and a real tool,
    ''' only the real tool remains.
    ''' </summary>
    Friend Sub RefreshTurretsStations()

        ' The bulk delete methods set this flag so the pass runs once after all removals instead
        ' of once per removed tool.
        If m_SuspendRefreshturretsStations Then Exit Sub

        ' With empty stations hidden, neither pass runs, so no placeholders are added and none are
        ' cleaned up here.
        If Not Commands.AddInApp.Settings.ShowEmptyToolStations Then Exit Sub

        Dim Turret As Esprit.Turret
        Dim Station As Esprit.Station

        Dim t As Tool
        Dim s As Esprit.Station
        Dim tlist As List(Of Tool)
        Dim t2 As Tool

        Dim sid As Integer
        Dim tid As Integer

        Select Case Commands.AddInApp.espApplication.Document.MachiningMode
            ' Mill, universal and rail setups are treated as a single turret numbered 1, using the
            ' setup's custom station list.
            Case espMachiningMode.espMillingMode, espMachiningMode.espUniversalMode, espMachiningMode.espRailMode
                For Each s In Commands.AddInApp.espApplication.Document.MillMachineSetup.CustomTurretStations
                    t = Me.Find(1, s.StationID)
                    If t Is Nothing Then
                        Me.Add(New Tool(1, s.StationID, Me))
                    End If
                Next
            Case espMachiningMode.espLatheMode
                For Each Turret In Commands.AddInApp.espApplication.Document.LatheMachineSetup.Turrets
                    For Each Station In Turret.Stations
                        t = Me.Find(Turret.TurretID, Station.StationID)
                        If t Is Nothing Then
                            Me.Add(New Tool(Turret.TurretID, Station.StationID, Me))
                        End If
                    Next
                Next
        End Select

        ' Works on a snapshot because the loop below removes items from this collection, and
        ' changing a collection while For Each enumerates it breaks the enumeration.
        Dim allTools As New List(Of Tool)
        For Each t In Me
            allTools.Add(t)
        Next

        For Each t In allTools
            tid = t.TurretId
            sid = t.StationId
            ' The returned list includes t itself, so a slot holding only one entry, placeholder
            ' or not, is left untouched.
            tlist = Me.GetTools(tid, sid)
            If tlist.Count > 1 Then
                For Each t2 In tlist
                    If t2.Technology Is Nothing Then
                        Me.Remove(t2)
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Linear scan returning every entry on the given turret and station in list order; the result
    ''' is an empty list, never Nothing, when no entry matches.
    ''' </summary>
    Public Function GetTools(ByVal Turretid As Integer, ByVal StationId As Integer) As List(Of Tool)
        Dim lst As New List(Of Tool)
        For Each t As Tool In Me
            If t.TurretId.Equals(Turretid) Then
                If t.StationId.Equals(StationId) Then lst.Add(t)
            End If
        Next
        Return lst
    End Function

#End Region

#Region "Tools - Interface functions"
    ''' <summary>
    ''' The selector is created on first use and kept for later calls; tools picked in it come back
    ''' through the OnAddToolsToEsprit handler below.
    ''' </summary>
    Public Sub AddDBTools()
        If m_KBToolSelector Is Nothing Then m_KBToolSelector = New BRIVORIO.CYBERIOManagerUI.UIManager
        m_KBToolSelector.ShowToolListCuttingToolManager()
    End Sub

    ''' <summary>
    ''' Converts each picked database cutting tool to a technology, loads them all in one LoadTools
    ''' call so conflict answers carry across the batch, then refills empty stations.
    ''' </summary>
    Private Sub m_KBToolSelector_OnAddToolsToEsprit(ByVal Tools As System.Collections.Generic.List(Of BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTool)) Handles m_KBToolSelector.OnAddToolsToEsprit
        Dim Techs As New List(Of Technology)

        For Each t As BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTool In Tools
            Techs.Add(t.GetTechnology())
        Next
        LoadTools(Techs, True)
        Techs = Nothing
        RefreshTurretsStations()
    End Sub

    ''' <summary>
    ''' m_InRefresh suppresses the per-tool OnAddTool events while the list is rebuilt, and a single
    ''' OnRefreshTools is raised at the end instead. Technologies marked list-hidden are still
    ''' skipped by Add, and the station pass runs only after the flag is reset.
    ''' </summary>
    Public Sub Refresh()

        m_InRefresh = True
        Me.Clear()

        Dim tc As EspritTools.Tools
        Dim t As Technology
        Dim tool As Tool

        tc = Commands.AddInApp.espApplication.Document.Tools

        For Each t In tc
            tool = New Tool(t, Me)
            Me.Add(tool)
        Next

        m_InRefresh = False
        Me.RefreshTurretsStations()
        RaiseEvent OnRefreshTools(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Copies every ToolID into an array sized to Count (an empty array when the list is empty) and
    ''' lets the utility's GenerateUniqueName pick a name that does not clash with them.
    ''' </summary>
    Public Function GetUniqueToolName(ByVal ToolId As String) As String
        Dim u As EspritUtils.Utility
        Dim lst As String()
        Dim t As Tool
        Dim i As Integer

        ReDim lst(Me.Count - 1)

        i = 0
        For Each t In Me
            lst(i) = t.ToolID
            i = i + 1
        Next

        u = New EspritUtils.UtilityClass
        GetUniqueToolName = u.GenerateUniqueName(ToolId, lst)
        u = Nothing
    End Function

    ''' <summary>
    ''' Looks up the tool by its old ID first, then falls back to the value of parameter 498 in the
    ''' new technology, which Find compares with each ToolID. When neither matches, nothing is
    ''' refreshed and no AfterModifyTool event is raised.
    ''' </summary>
    Public Sub RefreshToolProperties(ByVal OldToolid As String, ByRef ToolTech As Technology)
        Dim ot As Tool
        ot = Find(OldToolid)

        If ot Is Nothing Then ot = Find(CStr(ToolTech.[Get]("498").Value))
        If Not ot Is Nothing Then
            ot.RefreshProperties(ToolTech)
            RaiseEvent AfterModifyTool(Me, New ToolModifyEventArgs(ot, OldToolid))

        End If
    End Sub

    ''' <summary>
    ''' Lets code outside the collection raise AfterModifyTool on the collection's behalf.
    ''' </summary>
    Friend Sub FireAfterModifyToolEvent(ByVal mTool As Tool, ByVal OldToolId As String)
        RaiseEvent AfterModifyTool(Me, New ToolModifyEventArgs(mTool, OldToolId))
    End Sub

    ''' <summary>
    ''' A technology carrying the list-hidden marker is dropped without notice. Parent is set before
    ''' the item enters the list, and there is no duplicate-ID check here, unlike Insert.
    ''' </summary>
    Friend Sub Add(ByVal mTool As Tool)
        If Me.ToolListHidden(mTool.Technology) Then
            Exit Sub
        End If
        mTool.Parent = Me
        Me.List.Add(mTool)

        If Not m_InRefresh Then RaiseEvent OnAddTool(Me, New ToolCollectionEventArgs(mTool))
    End Sub

    Public Overloads Function Contains(ByVal Tool As Tool) As Boolean
        Return Me.List.Contains(Tool)
    End Function

    Public Overloads Function IndexOf(ByVal Tool As Tool) As Integer
        Return Me.List.IndexOf(Tool)
    End Function

    ''' <summary>
    ''' An entry with a technology is inserted only when no entry already has its ToolID, otherwise
    ''' it is dropped without any event, though its Parent has already been set. An entry without a
    ''' technology is always inserted. Unlike Add, this ignores the list-hidden marker and always
    ''' raises OnAddTool and runs the station pass.
    ''' </summary>
    Friend Overloads Sub Insert(ByVal index As Integer, ByVal mTool As Tool)
        mTool.Parent = Me

        If Not mTool.Technology Is Nothing Then
            Dim t As Tool
            t = Find(mTool.ToolID)

            If t Is Nothing Then 'Does not exist already - so add
                Me.List.Insert(index, mTool)
                RefreshTurretsStations()
                RaiseEvent OnAddTool(Me, New ToolCollectionEventArgs(mTool))
            End If
        Else
            Me.List.Insert(index, mTool)
            RefreshTurretsStations()
            RaiseEvent OnAddTool(Me, New ToolCollectionEventArgs(mTool))
        End If
    End Sub

    ''' <summary>
    ''' DirectCast throws InvalidCastException if the stored item is not a Tool; the setter replaces
    ''' the item without setting Parent or raising any event.
    ''' </summary>
    Default Public Overloads Property Item(ByVal index As Integer) As Tool
        Get
            Return DirectCast(Me.List(index), Tool)
        End Get
        Set(ByVal Value As Tool)
            Me.List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Lookup uses Find(String), so it is case-sensitive and throws when no entry has the ID.
    ''' </summary>
    Default Public Overloads Property Item(ByVal ToolId As String) As Tool
        'Allow sequence lookup
        Get
            'Look up by Tool id
            Dim t As Tool
            t = Find(ToolId)
            If t Is Nothing Then Throw New Exception("Tool does not exist in collection")

            Return Me.Find(ToolId)
        End Get
        Set(ByVal Value As Tool)
            Try
                ' For an unknown ID, Find returns Nothing, IndexOf gives -1 and the index setter
                ' throws; that error is caught and rethrown as the same message the getter uses.
                Me(Me.IndexOf(Find(ToolId))) = Value

            Catch ex As Exception
                Throw New Exception("Tool does not exist in collection")

            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns the first entry in list order on the given turret and station, whether placeholder
    ''' or real tool.
    ''' </summary>
    Public Overloads Function Find(ByVal TurretId As Integer, ByVal StationId As Integer) As Tool
        Dim tl As Tool
        For Each tl In Me

            If tl.TurretId.Equals(TurretId) Then
                If tl.StationId.Equals(StationId) Then
                    Return tl
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Exact, case-sensitive comparison that skips entries whose ToolID is Nothing;
    ''' ListContainsToolId and FindLoadMatchTool compare lower-cased instead.
    ''' </summary>
    Public Overloads Function Find(ByVal ToolID As String) As Tool
        Dim t As Tool
        For Each t In Me
            'Return Tool if it exists
            If Not t.ToolID Is Nothing Then
                If t.ToolID.Equals(ToolID) Then Return t
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The station pass runs even when no tool with that ID was found.
    ''' </summary>
    Public Overloads Sub Remove(ByVal ToolId As String)
        Dim tl As Tool
        tl = Me.Find(ToolId)
        If Not tl Is Nothing Then
            Me.List.Remove(tl)
            RaiseEvent OnDeleteTool(Me, New ToolCollectionEventArgs(tl))
        End If
        RefreshTurretsStations()
    End Sub

    ''' <summary>
    ''' OnDeleteTool is raised and the station pass runs whether or not the tool was actually in the
    ''' list.
    ''' </summary>
    Public Overloads Sub Remove(ByVal Tool As Tool)
        Me.List.Remove(Tool)
        RaiseEvent OnDeleteTool(Me, New ToolCollectionEventArgs(Tool))
        RefreshTurretsStations()
    End Sub

    ''' <summary>
    ''' No Tool is created by this override; entries come from Add, Insert, Refresh or the item
    ''' setters instead.
    ''' </summary>
    Protected Overrides Function BindingListAddNew() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes the tool only when the event asks for removal, and always detaches the handler so
    ''' later raises from the same tool no longer reach it.
    ''' </summary>
    Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As BindableObjectBase.DataObjectCancelEventArgs)
        Dim tl As Tool = DirectCast(Sender, Tool)
        If e.Remove Then
            Me.List.Remove(tl)
        End If
        RemoveHandler tl.CancelAddNew, AddressOf Me.CancelAddNew
    End Sub

    ''' <summary>
    ''' The selector is disposed and released before the base collection is disposed.
    ''' </summary>
    Friend Sub Dispose()

        If Not m_KBToolSelector Is Nothing Then
            m_KBToolSelector.Dispose()
            m_KBToolSelector = Nothing
        End If

        MyBase.Dispose()
    End Sub

    Public ReadOnly Property SelectedTools() As List(Of Tool)
        Get
            ' Selection comes from the tool grid rather than from this collection.
            Return Commands.AddInApp.ToolTab.ToolGrid.Tools_GetSelectedTools(True)
        End Get
    End Property

    Public ReadOnly Property SelectedTool() As Tool
        Get
            'Currently only used during rename of tool (to get the current Name of the item selected)
            Return Commands.AddInApp.ToolTab.ToolGrid.Tools_GetSingleSelectedTool
        End Get
    End Property

    ''' <summary>
    ''' Removes every tool that has a technology which the document's ToolInUse reports as unused,
    ''' first from the document, ignoring errors there, then from this list. Placeholders are left
    ''' alone.
    ''' </summary>
    Public Sub DeleteOrphanTools()
        Dim dc As Boolean
        Dim tls As EspritTools.Tools = Commands.AddInApp.espApplication.Document.Tools
        ' Both this flag and the suspend flag stay set for the whole loop and are cleared only
        ' after the undo transaction closes and the station pass runs.
        Commands.AddInApp.espEvents.DisableToolOnDeleteEvent = True
        Commands.AddInApp.espApplication.Document.OpenUndoTransaction()
        m_SuspendRefreshturretsStations = True
        dc = False
        ' Counts down because Remove shifts the indices of later entries.
        For tl As Integer = Me.Count - 1 To 0 Step -1
            Dim t As Tool = Me(tl)
            If Not t.Technology Is Nothing AndAlso Not Commands.AddInApp.espApplication.Document.ToolInUse(t.Technology) Then
                Try
                    tls.Remove(t.ToolID)
                Catch ex As Exception
                End Try
                Me.Remove(t)
                dc = True
            End If
        Next
        ' dc is True only if at least one tool was removed, so the transaction is closed with True
        ' only in that case.
        Commands.AddInApp.espApplication.Document.CloseUndoTransaction(dc)
        m_SuspendRefreshturretsStations = False
        RefreshTurretsStations()
        Commands.AddInApp.espEvents.DisableToolOnDeleteEvent = False
    End Sub

    ''' <summary>
    ''' Walks the caller's list backwards, deleting unused tools from the document and this
    ''' collection and collecting the IDs of tools still in use. For example, with three tools
    ''' selected and one in use, two are removed and the message names one. An empty list returns
    ''' before any undo transaction is opened.
    ''' </summary>
    Public Sub DeleteTools(ByVal Tools As List(Of Tool))
        Dim dc As Boolean
        If Tools.Count = 0 Then Exit Sub
        Dim toolList As New StringBuilder
        Dim tls As EspritTools.Tools = Commands.AddInApp.espApplication.Document.Tools
        Commands.AddInApp.espEvents.DisableToolOnDeleteEvent = True
        Commands.AddInApp.espApplication.Document.OpenUndoTransaction()

        m_SuspendRefreshturretsStations = True
        dc = False
        For tl As Integer = Tools.Count - 1 To 0 Step -1
            If Not Tools.Item(tl).Technology Is Nothing Then
                If Commands.AddInApp.espApplication.Document.ToolInUse(Tools.Item(tl).Technology) Then
                    toolList.AppendLine(Tools(tl).ToolID)
                Else
                    Try
                        tls.Remove(Tools.Item(tl).ToolID)
                    Catch ex As Exception
                    End Try
                    Me.Remove(Tools.Item(tl))
                    dc = True
                End If
            End If
        Next
        Commands.AddInApp.espApplication.Document.CloseUndoTransaction(dc)
        m_SuspendRefreshturretsStations = False
        RefreshTurretsStations()
        ' The message is shown only when at least one tool was kept because it is in use.
        If toolList.ToString <> "" Then Utilities.ShowInformation(My.Resources.Resources.ToolsInUse & vbCrLf & vbCrLf & toolList.ToString)
        Commands.AddInApp.espEvents.DisableToolOnDeleteEvent = False

    End Sub

    ''' <summary>
    ''' True as soon as any existing file on the clipboard drop list has an .etl or .prc extension,
    ''' compared after LCase; PasteTools applies the same test.
    ''' </summary>
    Public ReadOnly Property CanPaste() As Boolean
        Get
            Dim lst As Specialized.StringCollection
            lst = Clipboard.GetFileDropList
            If Not lst Is Nothing Then
                For Each s As String In lst
                    If IO.File.Exists(s) Then
                        Select Case LCase(IO.Path.GetExtension(s))
                            Case ".etl", ".prc"
                                Return True
                        End Select
                    End If
                Next
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns without doing anything when the update permission check fails. Each tool with a
    ''' non-empty DatabaseId gets a freshly filled collection for that ID, and its technology is
    ''' written to the first record; an ID with no record is skipped.
    ''' </summary>
    Public Sub UpdateToolsInDB(ByRef Tools As List(Of Tool))
        Dim authorised As Boolean = True
        authorised = SecurityUtilities.CheckPermission( _
                        KBMDAL.Database.SecurityUtilities.DBApplication.CuttingToolKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update, True)

        If Not authorised Then Exit Sub

        Dim dbc As KBMDAL.Collections.CuttingTools.CuttingTools

        For Each t As Tool In Tools
            If Not t.DatabaseId.Equals(Guid.Empty) Then
                dbc = New KBMDAL.Collections.CuttingTools.CuttingTools
                dbc.Fill(t.DatabaseId)
                If dbc.Count > 0 Then
                    dbc(0).SetTechnology(t.Technology)
                    dbc.SaveChanges()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each tool reloads itself; no DatabaseId check is made here.
    ''' </summary>
    Public Sub RefreshToolsFromDatabase(ByRef Tools As List(Of Tool))
        For tl As Integer = 0 To Tools.Count - 1
            Tools(tl).RefreshFromDataBase()
        Next
    End Sub

    ''' <summary>
    ''' Only clears the in-memory link on each tool; nothing is written to the database.
    ''' </summary>
    Public Sub RemoveAssociationToDatabase(ByRef Tools As List(Of Tool))
        For Each t As Tool In Tools
            t.DatabaseId = Guid.Empty
        Next
    End Sub

    Public Sub RefreshAllToolsFromDatabase()
        For tl As Integer = 0 To Me.Count - 1
            Me(tl).RefreshFromDataBase()
        Next
    End Sub

    ''' <summary>
    ''' Walks the document's one-based tool collection from the end so removing by index does not
    ''' shift unvisited items. Tools not marked list-hidden are left alone, hidden ones still in use
    ''' are unhidden and listed, and hidden unused ones are removed from the document.
    ''' </summary>
    Public Sub CleanUpKBTools()
        Dim m_tools As EspritTools.Tools
        Dim tech As Technology
        m_tools = Commands.AddInApp.espApplication.Document.Tools
        For x As Integer = m_tools.Count To 1 Step -1
            tech = m_tools.Item(x)
            If Me.ToolListHidden(tech) Then
                If Commands.AddInApp.espApplication.Document.ToolInUse(tech) Then
                    ' Must come before Add, because Add drops technologies that still carry the
                    ' list-hidden marker.
                    Me.RemoveToolListHidden(tech)
                    Me.Add(New Tool(tech, Me))
                Else
                    m_tools.Remove(x)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any error raised by RemoveByEnumeration, for example on a technology without the marker, is
    ''' ignored and does not stop the caller.
    ''' </summary>
    Friend Sub RemoveToolListHidden(ByRef Tech As Technology)
        Dim custProperties As CustomProperties
        custProperties = Tech.CustomProperties
        On Error Resume Next
        custProperties.RemoveByEnumeration(espReservedCustomPropertyType.espListHiddenTechnology)
        On Error GoTo 0
        custProperties = Nothing
    End Sub

    ''' <summary>
    ''' True only when the reserved list-hidden custom property is present; a Nothing technology or
    ''' one without custom properties gives False. Add and CleanUpKBTools rely on this test.
    ''' </summary>
    Friend Function ToolListHidden(ByRef Tech As Technology) As Boolean
        Dim custProperty As CustomProperty = Nothing
        Dim custProperties As CustomProperties

        If Not Tech Is Nothing Then
            custProperties = Tech.CustomProperties
            If Not custProperties Is Nothing Then
                custProperty = custProperties.ItemByEnumeration(espReservedCustomPropertyType.espListHiddenTechnology)
                custProperties = Nothing
            End If
        End If
        If custProperty Is Nothing Then
            Return False
        Else
            custProperty = Nothing
            Return True
        End If
    End Function

    ''' <summary>
    ''' Hands every operation that references the chosen tools to the document's NC code object,
    ''' then opens the advanced or the normal NC code view depending on Advanced.
    ''' </summary>
    Public Sub NCCodeOperations(ByVal Tools As List(Of Tool), ByVal Advanced As Boolean)
        If Tools.Count = 0 Then Exit Sub
        Dim ops As List(Of Esprit.Operation)
        ops = Me.GetSelectedOperations(Tools)

        Dim m_NcCode As Esprit.NCCode
        m_NcCode = Nothing
        m_NcCode = Commands.AddInApp.espApplication.Document.NCCode
        m_NcCode.Add(ops.ToArray)
        If Advanced Then
            Commands.AddInApp.espApplication.Document.GUI.NCCodeAdvanced(False)
        Else
            Commands.AddInApp.espApplication.Document.GUI.NCCode(False)
        End If
        ops = Nothing
        m_NcCode = Nothing
    End Sub

    ''' <summary>
    ''' Copies the matching operations into an array and plays them together; when no operation
    ''' matches, the array has length zero and PlayMultiple still receives it.
    ''' </summary>
    Public Sub SimulateOperations(ByVal Tools As List(Of Tool))
        If Tools.Count = 0 Then Exit Sub

        Dim ops As List(Of Esprit.Operation)
        ops = Me.GetSelectedOperations(Tools)

        Dim simulation As Esprit.Simulation
        Dim simOps(ops.Count - 1) As Esprit.Operation

        Dim tcnt As Integer
        Dim ocnt As Integer
        For tcnt = 0 To ops.Count - 1
            simOps(tcnt) = ops(tcnt)
        Next
        simulation = Nothing
        simulation = Commands.AddInApp.espApplication.Document.Simulation
        simulation.PlayMultiple(simOps)
        simulation = Nothing
        For ocnt = 0 To simOps.Length - 1
            simOps(ocnt) = Nothing
        Next
        simulation = Nothing
        ops = Nothing
    End Sub

    ''' <summary>
    ''' Sets the suppress state of every operation that references any of the given tools.
    ''' </summary>
    Public Sub SuppressOperations(ByVal Tools As List(Of Tool), ByVal bSuppress As Boolean)
        If Tools.Count = 0 Then Exit Sub

        Dim ops As List(Of Esprit.Operation)
        ops = Me.GetSelectedOperations(Tools)
        For Each op As Esprit.Operation In ops

            op.Suppress = bSuppress

        Next
    End Sub

    ''' <summary>
    ''' Visible is the inverse of bHide; setting op to Nothing only clears the loop variable.
    ''' </summary>
    Public Sub HideOperations(ByVal Tools As List(Of Tool), ByVal bHide As Boolean)
        If Tools.Count = 0 Then Exit Sub

        Dim ops As List(Of Esprit.Operation)
        ops = Me.GetSelectedOperations(Tools)
        For Each op As Esprit.Operation In ops
            op.Visible = Not bHide
            op = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Suppressed operations are skipped, so only active ones are rebuilt.
    ''' </summary>
    Public Sub RebuildOperations(ByVal Tools As List(Of Tool))
        If Tools.Count = 0 Then Exit Sub

        Dim ops As List(Of Esprit.Operation)
        ops = Me.GetSelectedOperations(Tools)
        For Each op As Esprit.Operation In ops
            If Not op.Suppress Then
                op.Rebuild()
            End If
            op = Nothing
        Next
    End Sub

    ''' <summary>
    ''' The document group is cleared first so only the matched, non-suppressed operations end up
    ''' grouped, and the document is refreshed after the loop.
    ''' </summary>
    Public Sub GroupOperations(ByVal Tools As List(Of Tool))
        If Tools.Count = 0 Then Exit Sub

        Dim ops As List(Of Esprit.Operation)
        Commands.AddInApp.espApplication.Document.Group.Clear()
        ops = Me.GetSelectedOperations(Tools)
        For Each op As Esprit.Operation In ops
            If Not op.Suppress Then
                op.Grouped = True
            End If
            op = Nothing
        Next
        Commands.AddInApp.espApplication.Document.Refresh()
    End Sub

    ''' <summary>
    ''' Checks each document operation's technology for parameters 498, 711 and 1707 when present
    ''' and adds the operation if any of them holds an ID from the list, compared ignoring case. The
    ''' Contains test keeps an operation from being added twice when, say, 498 holds T1 and 711
    ''' holds T2 and both tools are chosen. The result follows the document's operation order.
    ''' </summary>
    Public Function GetSelectedOperations(ByVal Tools As List(Of Tool)) As List(Of Esprit.Operation)
        Dim ops As New List(Of Esprit.Operation)
        Dim id As String
        Dim tech As Technology
        Dim toolid As String

        For Each op As Esprit.Operation In Commands.AddInApp.espApplication.Document.Operations
            tech = op.Technology

            If tech.HasClCode(498) Then
                id = CStr(tech.[Get]("498").Value)
                If ListContainsToolId(id, Tools) Then
                    If Not ops.Contains(op) Then ops.Add(op)
                End If
            End If

            If tech.HasClCode(711) Then
                toolid = CStr(tech.[Get]("711").Value)
                If ListContainsToolId(toolid, Tools) Then
                    If Not ops.Contains(op) Then ops.Add(op)
                End If
            End If

            If tech.HasClCode(1707) Then
                toolid = CStr(tech.[Get]("1707").Value)
                If ListContainsToolId(toolid, Tools) Then
                    If Not ops.Contains(op) Then ops.Add(op)
                End If
            End If

        Next

        Return ops
    End Function

    ''' <summary>
    ''' Compares lower-cased IDs and returns at the first match.
    ''' </summary>
    Private Function ListContainsToolId(ByVal Toolid As String, ByVal Tools As List(Of Tool)) As Boolean
        Dim t As Tool
        For Each t In Tools
            If LCase(t.ToolID).Equals(LCase(Toolid)) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Creates a technology of the given type in the document's units and writes TurretId and
    ''' StationId into parameters 856 and 857, or 0 into both unless both numbers are positive; for
    ''' example, turret 2 with station 0 stores 0 and 0. Both parameters are locked while
    ''' FireTechnologyDefaults runs and unlocked straight after.
    ''' </summary>
    Public Function NewTool(ByVal TechType As Integer, ByVal TurretId As Integer, ByVal StationId As Integer) As Boolean
        Dim m_tuu As EspTechnology.TechnologyUtility
        Dim Param As ValvaFen.Parameter
        Dim tech As EspTechnology.Technology
        Dim rv As Integer
        Dim m_tls As EspritTools.Tools

        m_tuu = Commands.AddInApp.espApplication.Document.TechnologyUtility
        tech = m_tuu.CreateTechnology(TechType, Commands.AddInApp.espApplication.Document.SystemUnit)
        If TurretId > 0 AndAlso StationId > 0 Then
            Param = tech.[Get]("856")
            Param.Value = TurretId
            Param = tech.[Get]("857")
            Param.Value = StationId
        Else
            Param = tech.[Get]("856")
            Param.Value = 0
            Param = tech.[Get]("857")
            Param.Value = 0
        End If
        Param = tech.[Get]("856")
        Param.LockValue = True
        Param = tech.[Get]("857")
        Param.LockValue = True


        m_tuu.FireTechnologyDefaults(tech)

        Param = tech.[Get]("856")
        Param.LockValue = False
        Param = tech.[Get]("857")
        Param.LockValue = False

        ' Starts at -1 so an exception from EditTool counts as the dialog not being accepted; only
        ' a return of 0 adds the tool.
        rv = -1
        Try
            rv = Commands.AddInApp.espApplication.Document.GUI.EditTool(tech)
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
        End Try

        m_tuu = Nothing
        If rv = 0 Then
            m_tls = Commands.AddInApp.espApplication.Document.Tools
            Commands.AddInApp.espApplication.Document.OpenUndoTransaction()
            ' The add runs in an undo transaction closed with True on success and False on
            ' failure, and the function returns True either way once the dialog returned 0.
            Try
                m_tls.Add(tech)
                Commands.AddInApp.espApplication.Document.CloseUndoTransaction(True)
            Catch ex As Exception
                Commands.AddInApp.espApplication.Document.CloseUndoTransaction(False)

            End Try

            m_tls = Nothing
            tech = Nothing
            Return True
        Else
            tech = Nothing
        End If
        Return False
    End Function

    ''' <summary>
    ''' Writes the tools to a new temporary .etl file and puts its path on the clipboard as a file
    ''' drop list, which CanPaste and PasteTools read back. If an existing file at that path cannot
    ''' be deleted, nothing is copied.
    ''' </summary>
    Public Sub CopyToolsToClipboard(ByVal Tools As List(Of Tool))
        If Tools.Count < 1 Then Exit Sub

        Dim sf As String = ""
        sf = Utilities.GetUniqueFileName(".etl")
        If File.Exists(sf) Then
            Try
                File.Delete(sf)
            Catch ex As Exception
                Exit Sub
            End Try
        End If

        Try
            SaveTools(sf, Tools)
        Catch ex As Exception
        End Try

        ' The clipboard is touched only when a file was actually written; save errors above are
        ' swallowed and clipboard errors are ignored.
        If File.Exists(sf) Then
            Dim lst As New Specialized.StringCollection
            lst.Add(sf)
            Try
                Clipboard.Clear()
            Catch ex As Exception
            End Try
            Try
                Clipboard.SetFileDropList(lst)
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Requires the update and insert permissions, then saves the tools to a temporary .etl file
    ''' and shows the wizard, which receives the file path and fills lst with the created database
    ''' tools. Each returned tool is matched back by ToolID to set its DatabaseId, and the list is
    ''' then rebuilt from the document. With an empty list nothing is saved but the wizard is still
    ''' shown.
    ''' </summary>
    Public Sub SaveToolsToDB(ByRef Tools As List(Of Tool))

        Dim allowed As Boolean = True
        allowed = SecurityUtilities.CheckPermission( _
                        KBMDAL.Database.SecurityUtilities.DBApplication.CuttingToolKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update, True)
        If Not allowed Then Exit Sub

        allowed = SecurityUtilities.CheckPermission( _
                        KBMDAL.Database.SecurityUtilities.DBApplication.CuttingToolKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Insert, True)
        If Not allowed Then Exit Sub

        allowed = SecurityUtilities.CheckPermission( _
                       KBMDAL.Database.SecurityUtilities.DBApplication.CuttingToolKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update, True)
        If Not allowed Then Exit Sub


        Dim fn As String
        fn = Utilities.GetUniqueFileName(".etl")
        Dim mts(Tools.Count - 1) As Technology


        Dim i As Integer
        For i = 0 To Tools.Count - 1
            Dim t As Technology
            t = Tools(i).Technology
            mts(i) = t
            t = Nothing
        Next

        Dim tuu As New TechnologyUtility
        Try
            If mts.Length > 0 Then tuu.SaveProcess(mts, fn)
        Catch ex As Exception
            Utilities.ShowError(My.Resources.Resources.ErrorSavingfile & vbCrLf & vbCrLf & ex.Message)
        End Try

        For tc As Integer = 0 To mts.Length - 1
            mts(tc) = Nothing
        Next

        tuu = Nothing

        'Now display wizard for saving tools
        Dim Wiz As New BRIVORIO.CYBERIOManagerUI.UIManager
        Dim lst As New List(Of KBMDAL.Collections.CuttingTools.CuttingTool)
        Wiz.ShowAddToolsToGroup(fn, lst)
        Wiz.Dispose()

        'Load into local tools group
        If Not lst Is Nothing Then
            For Each tl As KBMDAL.Collections.CuttingTools.CuttingTool In lst
                Dim t As Tool = Nothing
                t = Find(tl.ToolID)
                If Not t Is Nothing Then
                    t.DatabaseId = tl.Id
                End If
            Next
            Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Returns the generated path even if saving failed, since SaveTools reports errors itself
    ''' instead of throwing.
    ''' </summary>
    Public Function SaveToolsToTempFolder(ByRef Tools As List(Of Tool)) As String
        Dim sv As String = Utilities.GetUniqueFileName(".etl")
        SaveTools(sv, Tools)
        Return sv
    End Function

    Public Sub SaveTools(ByVal FileName As String, ByRef Tools As List(Of Tool))
        SaveTools(FileName, Tools, Nothing)
    End Sub

    Public Sub SaveTools(ByRef Tools As List(Of Tool), ByVal owner As Form)
        SaveTools("", Tools, owner)
    End Sub

    ''' <summary>
    ''' An empty list returns before any dialog. A blank FileName makes the user pick one, and a
    ''' blank result means nothing is saved; save errors are shown rather than thrown.
    ''' </summary>
    Public Sub SaveTools(ByVal FileName As String, ByRef Tools As List(Of Tool), ByVal owner As Form)
        If Tools.Count < 1 Then Exit Sub

        If FileName = "" OrElse FileName = String.Empty Then FileName = Utilities.GetSaveFilename(owner)

        If FileName <> "" Then
            Dim mts(Tools.Count - 1) As Technology
            Dim i As Integer
            For i = 0 To Tools.Count - 1
                Dim t As Technology
                t = Tools(i).Technology
                mts(i) = t
                t = Nothing
            Next

            Dim tuu As New TechnologyUtility
            Try
                If mts.Length > 0 Then tuu.SaveProcess(mts, FileName)
            Catch ex As Exception
                Utilities.ShowError(My.Resources.Resources.ErrorSavingfile & vbCrLf & vbCrLf & ex.Message)
            End Try

            For tc As Integer = 0 To mts.Length - 1
                mts(tc) = Nothing
            Next
            tuu = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each qualifying file is opened separately, so each runs its own LoadTools pass with its own
    ''' conflict prompts.
    ''' </summary>
    Public Sub PasteTools()
        Dim lst As Specialized.StringCollection
        lst = Clipboard.GetFileDropList
        If Not lst Is Nothing Then
            For Each s As String In lst
                If IO.File.Exists(s) Then
                    Select Case LCase(IO.Path.GetExtension(s))
                        Case ".etl", ".prc"
                            OpenTools(s)
                    End Select
                End If
            Next
        End If
    End Sub

    Public Sub OpenTools(ByVal FileName As String)
        OpenTools(Nothing, FileName)
    End Sub

    ''' <summary>
    ''' Paths that do not exist are skipped; each remaining file gets its own LoadTools pass.
    ''' </summary>
    Public Sub OpenTools(ByVal Files As List(Of String))
        For Each fl As String In Files
            If IO.File.Exists(fl) Then
                OpenTools(Nothing, fl)
            End If
        Next
    End Sub

    Public Sub OpenTools(ByVal Owner As Form)
        OpenTools(Owner, "")
    End Sub

    ''' <summary>
    ''' A blank FileName lets the user pick several files. Each existing file is first read as a
    ''' process file; if that throws, it is read as a tool library and its one-based items are
    ''' copied into a zero-based array. When both fail an error is shown and the file contributes
    ''' nothing. All technologies gathered are loaded in one LoadTools call.
    ''' </summary>
    Private Sub OpenTools(ByVal Owner As Form, ByVal FileName As String)

        Dim fn As New List(Of String)
        If FileName = "" Then
            fn = Utilities.GetOpenFileNames(Owner)
        Else
            fn.Add(FileName)
        End If

        Dim techs As List(Of Technology) = New List(Of Technology)
        Dim tutility As TechnologyUtility = New TechnologyUtility

        For Each s As String In fn
            If System.IO.File.Exists(s) Then
                Dim t As Technology
                Dim ts As ITechnology() = Nothing
                Try
                    ts = tutility.OpenProcess(s)
                Catch ex As Exception
                    'on failure - load tools
                    Try
                        Dim tls As New EspritTools.Tools
                        tls.LoadTools(s)
                        ReDim ts(tls.Count - 1)
                        For i As Integer = 1 To tls.Count
                            ts(i - 1) = tls.Item(i)
                        Next
                    Catch ex2 As Exception
                        Utilities.ShowError("Error opening tool file")
                    End Try
                End Try

                If ts IsNot Nothing Then
                    For Each t In ts
                        techs.Add(t)
                    Next
                End If
            End If
        Next

        LoadTools(techs, False)

        techs = Nothing
        tutility = Nothing
    End Sub

#Region "Load/Save list hidden functions"
    ''' <summary>
    ''' Returns the first entry with a technology that either shares a non-empty database ID with
    ''' the incoming technology or has the same ID as its parameter 498 ignoring case. Because both
    ''' tests run per entry in list order, an ID match on an earlier entry wins over a database-ID
    ''' match on a later one.
    ''' </summary>
    Friend Function FindLoadMatchTool(ByVal tech As Technology) As Tool
        Dim t As Tool
        Dim DbId As Guid
        Dim Toolid As String

        DbId = KBMDAL.TechnologyUtilities.Tooling.GetToolDatabaseId(tech)
        Toolid = CStr(tech.[Get]("498").Value)

        For Each t In Me
            If Not t.Technology Is Nothing Then
                If Not t.DatabaseId.Equals(Guid.Empty) AndAlso Not DbId.Equals(Guid.Empty) Then
                    If t.DatabaseId.Equals(DbId) Then Return t
                End If

                If LCase(t.ToolID).Equals(LCase(Toolid)) Then
                    Return t
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Each incoming technology is duplicated and the copy is what goes into the document. A
    ''' duplicate with no matching tool is added directly and a failed add only increments tc. A
    ''' match shows the conflict dialog unless the previous answer was SkipAll, CopyAll or
    ''' CopyReplaceAll, which are then reused for every later conflict. For example, answering
    ''' CopyAll on the first conflict adds the second conflicting tool under a new unique ID without
    ''' asking.
    ''' </summary>
    Public Sub LoadTools(ByRef Tls As List(Of Technology), ByVal DBload As Boolean)
        Dim m_tls As EspritTools.Tools
        Dim t As Technology
        Dim LastResp As frmCustomMessage.CustomMessageAction
        Dim tc As Integer
        Dim td As Technology

        If Tls.Count = 0 Then Exit Sub

        tc = 0
        m_tls = Commands.AddInApp.espApplication.Document.Tools
        LastResp = frmCustomMessage.CustomMessageAction.None
        For Each t In Tls
            Dim CurrentLoadTool As Tool
            Dim id As String
            Dim NewToolId As String
            td = Nothing

            td = t.Duplicate

            CurrentLoadTool = FindLoadMatchTool(td)

            id = CStr(td.[Get]("498").Value)
            ' Computed for every technology, even without a conflict; it is offered in the dialog
            ' and used as the new ID on Copy.
            NewToolId = Utilities.GetUniqueToolName(td)

            If CurrentLoadTool Is Nothing Then
                Try
                    m_tls.Add(td)
                Catch ex As Exception
                    tc = tc + 1
                End Try
            Else
                Select Case LastResp
                    Case frmCustomMessage.CustomMessageAction.None, _
                        frmCustomMessage.CustomMessageAction.Cancel, _
                             frmCustomMessage.CustomMessageAction.Skip, _
                             frmCustomMessage.CustomMessageAction.CopyReplace, _
                            frmCustomMessage.CustomMessageAction.Copy

                        Dim same As Boolean
                        ' The dialog is told whether the existing and incoming tools share a
                        ' technology type.
                        same = CurrentLoadTool.Technology.TechnologyType.Equals(td.TechnologyType)
                        Dim cm As New frmCustomMessage(CInt(t.TechnologyType), id, NewToolId, same, same)
                        cm.TopMost = True
                        cm.ShowDialog()
                        LastResp = cm.MessageAction
                End Select

                ' Cancel stops the whole load. Tools already added to the
                ' document earlier in the loop stay there.
                Select Case LastResp
                    Case frmCustomMessage.CustomMessageAction.Cancel
                        Exit For
                    Case frmCustomMessage.CustomMessageAction.Skip
                        'do nothing - skip this single tool
                    Case frmCustomMessage.CustomMessageAction.SkipAll
                        'do nothing - skip this and every later conflicting tool
                    Case frmCustomMessage.CustomMessageAction.Copy, frmCustomMessage.CustomMessageAction.CopyAll

                        ' The copy's database link is removed and its parameter 498 replaced with
                        ' the unique ID before it is added as a separate tool.
                        Utilities.RemoveToolDBId(td)
                        td.[Get]("498").Value = NewToolId

                        Try
                            m_tls.Add(td)
                        Catch ex As Exception
                            tc = tc + 1
                        End Try
                        td = Nothing

                    Case frmCustomMessage.CustomMessageAction.CopyReplace, frmCustomMessage.CustomMessageAction.CopyReplaceAll
                        ' The existing tool's properties are refreshed from the incoming
                        ' technology instead of adding a second tool to the document.
                        RefreshToolProperties(CurrentLoadTool.ToolID, td)
                End Select
            End If
        Next

        m_tls = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Asks for confirmation first; only a No answer stops. Each tool's deletion error is ignored
    ''' so one failure does not stop the others.
    ''' </summary>
    Public Sub DeleteToolsFromDatabase(ByRef Tools As List(Of Tool))
        Dim YN As DialogResult = DialogResult.No
        YN = Utilities.ShowYesNoQuestion( _
                My.Resources.Resources.PermenatelyDeleteSelectedTools & vbCrLf & vbCrLf & _
                My.Resources.Resources.AreYouSure)

        If YN = DialogResult.No Then Exit Sub

        For Each t As Tool In Tools
            Try
                t.DeleteFromDatabase()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' True as soon as a tool has no database ID or has one that ValidDatabaseTool rejects; an
    ''' empty list gives False. For example, a valid database tool followed by one with an empty ID
    ''' returns True at the second.
    ''' </summary>
    Public Function ToolsContainNonDatabaseTools(ByRef Tools As List(Of Tool)) As Boolean
        If Tools.Count = 0 Then Return False
        For Each t As Tool In Tools
            If Not t.DatabaseId.Equals(Guid.Empty) Then
                If Not t.ValidDatabaseTool Then Return True
            Else
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True at the first tool with a non-empty database ID that ValidDatabaseTool accepts.
    ''' </summary>
    Public Function ToolsContainValidDatabaseTools(ByRef Tools As List(Of Tool)) As Boolean
        If Tools.Count = 0 Then Return False
        For Each t As Tool In Tools
            If Not t.DatabaseId.Equals(Guid.Empty) Then
                If t.ValidDatabaseTool Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True at the first tool with a non-empty database ID, valid or not.
    ''' </summary>
    Public Function ToolsContainDatabaseTools(ByRef Tools As List(Of Tool)) As Boolean
        If Tools.Count = 0 Then Return False
        For Each t As Tool In Tools
            If Not t.DatabaseId.Equals(Guid.Empty) Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region


End Class
