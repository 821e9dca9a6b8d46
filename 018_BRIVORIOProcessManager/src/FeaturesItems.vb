' Keeps a list of FeatureItem objects, each built from an Esprit graphic object, and marks each
' one in the document with a thick colored visual attribute. Objects come in through ss_OnAdd and
' Add and leave through ss_OnRemove and Remove, which also drops the object from m_SS; Find
' matches items by graphic object type and key. The apply methods turn a process's steps into
' Esprit operations through ApplyProcessStep, which builds a tech handler, can run
' ProcessTechnologyRules, and adds the operation with the chosen line type and color. The batch
' versions wrap the work in one undo transaction and gather errors in a StringBuilder, then show
' or throw them. The constructor sets AddInApp, and every document access depends on it.
Imports BRIVORIO.KBMDAL
Imports System.Text
Imports System.IO
Imports BRIVORIO.KBMDAL.Database


Partial Public Class FeaturesItems
    Inherits DataObjectCollectionBase

    ''' <summary>
    ''' BeforeModifyitems and AfterModifyitems are raised as a pair around each add or remove batch,
    ''' so listeners can suspend work until the batch is done.
    ''' </summary>
    Friend Event BeforeModifyitems(ByVal sender As Object, ByVal e As System.EventArgs)
    Friend Event AfterModifyitems(ByVal sender As Object, ByVal e As System.EventArgs)
    Private WithEvents doc As Esprit.Document
    ''' <summary>
    ''' Both events carry a (total, current) pair as progress: OnApplyProcess comes from
    ''' ApplyProcesses and OnProcessFeature comes from ss_OnAdd.
    ''' </summary>
    Public Event OnApplyProcess(ByVal sender As Object, ByVal e As ProcessingEventArgs)
    Public Event OnProcessFeature(ByVal sender As Object, ByVal e As ProcessingEventArgs)

    ''' <summary>
    ''' Zero means the color has not been read yet. AddVisualAttribute fills it from the
    ''' configuration's group item color on first use and reuses it afterwards.
    ''' </summary>
    Private m_VAColor As UInteger = 0

    ''' <summary>
    ''' The base collection is given the FeatureItem type. AddInApp is created only when it is still
    ''' Nothing, so an existing instance is kept and EspritApplication is then ignored; otherwise
    ''' EspritApplication must cast to Esprit.Application.
    ''' </summary>
    Public Sub New(ByVal MonitorGroupEvents As Boolean, ByRef EspritApplication As Object)
        MyBase.New(GetType(FeatureItem))
        m_MonitorGroupEvents = MonitorGroupEvents
        If AddInApp Is Nothing Then AddInApp = New AddInApplication(CType(EspritApplication, Esprit.Application))
    End Sub

    ''' <summary>
    ''' Clears every visual attribute in the document, not only those of this collection, and then
    ''' adds one per object in m_SS. Invalidating the windows makes the new set appear.
    ''' </summary>
    Private Sub PlotVisualAttributes()
        'Clear AttributeStore
        Call CType(AddInApp.espApplication.Document, Esprit.IDualDocument).VisualAttributes.RemoveAll()
        'Loop through each item and add a visual attributes
        For Each ss_item In m_SS
            AddVisualAttribute(ss_item)
        Next

        ' reset visual attribute collection to plot GreenLines and default planes
        Call CType(AddInApp.espApplication.Document, Esprit.IDualDocument).InvalidateWindows()

    End Sub

    ''' <summary>
    ''' Acts only when the document's active selection set has become Nothing. It then makes m_SS
    ''' the active set again and replots the highlights; nothing happens if m_SS is Nothing.
    ''' </summary>
    Private Sub doc_OnActiveSelectionSetChanged()
        If m_SS Is Nothing Then Exit Sub
        If AddInApp IsNot Nothing Then
            If AddInApp.espApplication IsNot Nothing Then
                If CType(AddInApp.espApplication, Esprit.Application).Document IsNot Nothing Then
                    'allways put on the group
                    If CType(AddInApp.espApplication, Esprit.Application).Document.ActiveSelectionSet Is Nothing Then
                        CType(AddInApp.espApplication, Esprit.Application).Document.ActiveSelectionSet = m_SS
                        PlotVisualAttributes()
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Adds each incoming object and highlights it. Progress is raised only for batches of more
    ''' than five, and the total passed is Length + 1: for 6 objects the events run (7,0) through
    ''' (7,5).
    ''' </summary>
    Private Sub ss_OnAdd(ByRef Objects As System.Array, ByVal DigitizedInfo As Object)
        RaiseEvent BeforeModifyitems(Me, Nothing)
        Dim ctr As Integer = 0
        For Each ss_item In Objects
            If Objects.Length > 5 Then
                RaiseEvent OnProcessFeature(Me, New ProcessingEventArgs(Objects.Length + 1, ctr))
            End If
            ctr += 1
            Call Add(ss_item)
            ' Runs for each object, whatever Add returned for it.
            AddVisualAttribute(ss_item)
        Next
        ' The windows are invalidated once after the whole batch rather than once for each item.
        Call CType(AddInApp.espApplication.Document, Esprit.IDualDocument).InvalidateWindows()
        RaiseEvent AfterModifyitems(Me, Nothing)
    End Sub


    ''' <summary>
    ''' For each object, removes its visual attribute if one is found and then removes the matching
    ''' FeatureItem. Remove also takes the object out of m_SS, and objects that are not in the
    ''' collection are skipped.
    ''' </summary>
    Private Sub ss_OnRemove(ByRef Objects As System.Array)
        RaiseEvent BeforeModifyitems(Me, Nothing)
        'Remove VA
        Dim VA As Esprit.VisualAttribute
        For Each ss_item In Objects
            VA = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).VisualAttributes.Find(ss_item)
            If VA IsNot Nothing Then Call CType(AddInApp.espApplication.Document, Esprit.IDualDocument).VisualAttributes.Remove(VA)
            Dim fePI As FeatureItem = Find(ss_item)
            If fePI IsNot Nothing Then Call Remove(fePI)
        Next
        Call CType(AddInApp.espApplication.Document, Esprit.IDualDocument).InvalidateWindows()
        RaiseEvent AfterModifyitems(Me, Nothing)
    End Sub

#Region "Save ProcessItems"

    ''' <summary>
    ''' Only features loaded from the CYBERIO count. A clean feature still has its processes and steps
    ''' checked, and the first dirty item found returns True.
    ''' </summary>
    Friend Function CYBERIODirty() As Boolean
        ' Features not loaded from the CYBERIO are skipped together with all their processes and
        ' steps.
        For Each fI As FeatureItem In Me
            If fI.FromCYBERIO Then
                If fI.Dirty Then
                    Return True
                Else
                    For Each pI As ProcessItem In fI.ProcessItems
                        If pI.Dirty Then
                            Return True
                        Else
                            ' Steps are checked only under a process that is itself clean, because
                            ' a dirty process has already returned.
                            For Each stepItem As ProcessStepItem In pI.ProcessStepItems
                                If stepItem.Dirty Then Return True
                            Next
                        End If
                    Next
                End If
            End If
        Next
        ' Reached for an empty collection or when nothing loaded from the CYBERIO is dirty.
        Return False
    End Function

    Friend Sub SaveALLToCYBERIO()

        'All CYBERIO processes will be saved 
        'Technologies that where deleted from the CYBERIO will be removed
        'Process Steps that have been renamed or modify will be saved
        'New Process Steps will be saved to the CYBERIO
        Dim errMsg As New Text.StringBuilder             'stores errors

        ' Each CheckPermission result gates what follows. The first check that returns False ends
        ' the sub before anything is saved.
        Dim bol As Boolean = True

        'Make sure we have rights to the database before proceeding!
        bol = SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.ProcessKBManager, Database.SecurityUtilities.DBOperation.Insert, True)
        If Not bol Then
            Exit Sub
        End If
        bol = SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.ProcessKBManager, Database.SecurityUtilities.DBOperation.Update, True)
        If Not bol Then
            Exit Sub
        End If
        bol = SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.ProcessKBManager, Database.SecurityUtilities.DBOperation.Update, True)
        If Not bol Then
            Exit Sub
        End If

        ' Every feature is visited whether or not it came from the CYBERIO.
        For Each fI As FeatureItem In Me
            Try
            Catch ex As Exception
                errMsg.AppendLine(ex.Message)
            End Try

            ' Each process and each step is saved inside its own Try, so one failing save is
            ' recorded and the rest still run.
            For Each pI As ProcessItem In fI.ProcessItems
                Try
                    pI.SaveToCYBERIO()
                Catch ex As Exception
                    errMsg.AppendLine(ex.Message)
                End Try
                For Each SI As ProcessStepItem In pI.ProcessStepItems
                    Try
                        SI.SaveToCYBERIO()
                    Catch ex As Exception
                        errMsg.AppendLine(ex.Message)
                    End Try
                Next
            Next
        Next
        ' Collected messages go in full to the output window, while the error box shows only the
        ' two resource strings.
        If errMsg.ToString <> "" Then
            AddInApp.espApplication.OutputWindow.Text(errMsg.ToString)
            ShowError(My.Resources.ErrorsWereEncounteredSavingToTheDatabase & vbNewLine & My.Resources.SeeOutputWindow)
        End If
    End Sub

    ''' <summary>
    ''' Evaluates each step against SelectedFI's feature and then adds one operation per step across
    ''' every feature in the collection, all inside a single undo transaction. Errors from rule
    ''' processing or from AddByArray are written directly to the output window.
    ''' </summary>
    Friend Sub ApplyProcessItemToAllFeatures(ByRef PI As ProcessItem, ByRef SelectedFI As FeatureItem)
        CType(AddInApp.espApplication.Document, Esprit.IDualDocument).OpenUndoTransaction()
        ' Snapshot of the operation count, used later to decide whether the transaction changed
        ' anything.
        Dim opCount As Integer = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).Operations.Count
        Dim ErrMsg As New Text.StringBuilder             'stores errors
        Dim FeatureIDs As New List(Of Esprit.GraphicObject)  'array list holding feature IDs
        'Put key features ref in feature array 
        For Each fI As FeatureItem In Me
            ' Holds the EspFeature of every item, so AddByArray targets the whole collection and
            ' not only a selection.
            FeatureIDs.Add(fI.EspFeature)
        Next

        For Each stepItem As ProcessStepItem In PI.ProcessStepItems
            Dim sError As String = ""
            ' Rules are run against the selected feature only, and the resulting technology is
            ' then applied to all features.
            stepItem.Technology.Feature = SelectedFI.EspFeature
            If Not stepItem.RulesProcessed Then
                Call ProcessTechnologyRules(stepItem.Technology, sError)
                If sError <> "" Then AddInApp.espApplication.OutputWindow.Text(sError)
            End If

            Try
                'CYBERIO updates don't need undo.
                CType(AddInApp.espApplication.Document, Esprit.IDualDocument).Operations.AddByArray(stepItem.Technology, FeatureIDs.ToArray)
            Catch ex As Exception
                AddInApp.espApplication.OutputWindow.Text("Error applying " & stepItem.Technology.Name & " technology to all features" & vbNewLine & ex.Message)
            End Try
        Next

        Dim bDirty As Boolean
        ' For example, 10 operations before and 13 after gives True, so only a change that really
        ' added operations is passed as dirty.
        bDirty = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).Operations.Count > opCount
        Call CType(AddInApp.espApplication.Document, Esprit.IDualDocument).CloseUndoTransaction(bDirty)
        ShowApplyError(ErrMsg)
    End Sub

    ''' <summary>
    ''' Works in two passes over fList. The first pass counts the steps in each feature's
    ''' SelectedProcessItem to get the progress total, and the second applies them; features without
    ''' a selected process are skipped in both passes. For features with 3 and 2 steps,
    ''' OnApplyProcess is raised as (5,1) through (5,5).
    ''' </summary>
    Friend Sub ApplyProcesses(ByVal fList As List(Of FeatureItem))
        CType(AddInApp.espApplication.Document, Esprit.IDualDocument).OpenUndoTransaction()
        ' Redraw stays suspended until after the undo transaction is closed, so the screen
        ' refreshes once at the end.
        CType(AddInApp.espApplication.Document, Esprit.IDualDocument).SuspendRedraw()
        Dim opCount As Integer = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).Operations.Count
        Dim ErrMsg As New Text.StringBuilder             'stores errors

        Dim ctr As Integer = 0
        'get total count 
        For Each fI As FeatureItem In fList
            Dim pStep As ProcessItem = fI.ProcessItems.SelectedProcessItem
            If pStep IsNot Nothing Then
                For Each stepItem As ProcessStepItem In pStep.ProcessStepItems
                    ctr += 1
                Next
            End If
        Next

        Dim ctr2 As Integer = 0
        For Each fI As FeatureItem In fList
            Dim pStep As ProcessItem = fI.ProcessItems.SelectedProcessItem
            If pStep IsNot Nothing Then
                For Each stepItem As ProcessStepItem In pStep.ProcessStepItems
                    ctr2 += 1
                    RaiseEvent OnApplyProcess(Me, New ProcessingEventArgs(ctr, ctr2))
                    ' ApplyProcessStep writes its failures into ErrMsg inside its Try blocks, so
                    ' one failed step does not stop the loop.
                    ApplyProcessStep(stepItem, fI.EspFeature, ErrMsg)
                Next
            End If
        Next
        Dim bDirty As Boolean
        bDirty = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).Operations.Count > opCount

        CType(AddInApp.espApplication.Document, Esprit.IDualDocument).CloseUndoTransaction(bDirty)
        CType(AddInApp.espApplication.Document, Esprit.IDualDocument).ResumeRedraw()
        ShowApplyError(ErrMsg)

    End Sub

    ''' <summary>
    ''' Applies every step of PI to a single feature without an undo transaction or progress events.
    ''' A PI of Nothing does nothing, and errors from all steps are thrown together as one Exception
    ''' after every step has been tried.
    ''' </summary>
    Public Sub ApplyProcessItem(ByVal PI As ProcessItem, ByVal Espfeature As Object)
        Dim ErrMsg As New Text.StringBuilder             'stores errors
        If PI IsNot Nothing Then
            For Each stepItem As ProcessStepItem In PI.ProcessStepItems
                ApplyProcessStep(stepItem, Espfeature, ErrMsg)
            Next
        End If
        If ErrMsg.ToString <> "" Then Throw New Exception("Error creating operations" & vbNewLine & vbNewLine & ErrMsg.ToString)
    End Sub

    ''' <summary>
    ''' Single-step version of ApplyProcessItem that throws the collected message if the step
    ''' produced any error.
    ''' </summary>
    Public Sub ApplyProcessStepItem(ByVal PSI As ProcessStepItem, ByVal Espfeature As Object)
        Dim opCount As Integer = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).Operations.Count
        Dim ErrMsg As New Text.StringBuilder             'stores errors
        ApplyProcessStep(PSI, Espfeature, ErrMsg)
        If ErrMsg.ToString <> "" Then Throw New Exception("Error creating operations" & vbNewLine & vbNewLine & ErrMsg.ToString)
    End Sub

    ''' <summary>
    ''' The output window is made visible and written to only when there is error text.
    ''' </summary>
    Private Sub ShowApplyError(ByRef ErrMsg As Text.StringBuilder)
        If ErrMsg.ToString <> "" Then
            AddInApp.espApplication.OutputWindow.Visible = True
            AddInApp.espApplication.OutputWindow.Text(ErrMsg.ToString)
        End If
    End Sub

    ''' <summary>
    ''' ErrorMsg is overwritten rather than appended. Because TechHandler is assigned before
    ''' SetDefaults, a failure in SetDefaults still leaves a handler, so the rules run anyway and
    ''' the first message survives unless that second stage also fails.
    ''' </summary>
    Friend Sub ProcessTechnologyRules(ByRef Tech As ValvaFen.Technology, ByRef ErrorMsg As String)
        'First process technology expressions
        'This call is essentially to create and update a tech handler
        'this tech handler will be used in the DefaultDoDefaults call
        Dim TechHandler As TechEditor.DefaultTechHandler = Nothing
        Dim js As String = ""
        Try
            'Prepare technology for processing
            TechHandler = New TechEditor.DefaultTechHandler(Tech, True)
            TechHandler.espDocument = CType(AddInApp.espApplication.Document, Esprit.IDualDocument)
            TechHandler.ProcessManagerEdit = True
            TechHandler.SetDefaults(False, False, True)      'NOTE: This can raise an exception if does NOT find them

        Catch fnf As FileNotFoundException
            ErrorMsg = fnf.Message & vbNewLine & My.Resources.RulesNotProcessed
        Catch ex2 As Exception
            ErrorMsg = ex2.Message & vbNewLine & My.Resources.ErrorCreatingDefaultTechHandler
        End Try

        If TechHandler IsNot Nothing Then
            Try
                'Now process the rules
                TechHandler.ProcessManager_ProcessTechExpressions(True, AddInApp.espApplication)
                'Fix a bug that is messing up the technology name
                TechHandler.EditTechnology.CopyTo(Tech, False)
            Catch ex As Exception
                ErrorMsg = ex.Message & vbNewLine & My.Resources.ErrorProcessingCYBERIORules
            End Try
            ' The handler is disposed after each call, so a new one is built for every technology.
            TechHandler.Dispose()
            TechHandler = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Takes the line type and color from the configuration defaults or from the document's active
    ''' settings, then builds the technology in a tech handler and adds one operation. The operation
    ''' gets that line type and color. A missing operation is recorded as a creation error; an
    ''' operation created while err is not empty is recorded as created with errors.
    ''' </summary>
    Friend Sub ApplyProcessStep(ByRef PSI As ProcessStepItem, ByVal Espfeature As Object, ByRef ErrMsg As Text.StringBuilder)
        'Set this  up so we can change process back to what the user expects
        Dim lt As EspritConstants.espLineType
        Dim col As System.UInt32

        If AddInApp.espApplication.Configuration.UseDefaultAttributes Then
            lt = AddInApp.espApplication.Configuration.ConfigurationOperations.LineType
            col = AddInApp.espApplication.Configuration.ConfigurationOperations.Color
        Else
            lt = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).ActiveLineType
            col = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).ActiveColor
        End If

        Dim op As Esprit.Operation = Nothing
        Dim TechHandler As TechEditor.DefaultTechHandler   'used to process CYBERIO rules

        Try

            'Set tech handler
            TechHandler = New TechEditor.DefaultTechHandler(PSI.Technology, True)
            TechHandler.espDocument = CType(AddInApp.espApplication.Document, Esprit.IDualDocument)

            Dim err As String = ""
            'Set Feature and cyberio key
            CType(PSI.Technology, ValvaFen.ITechnology).Feature = Espfeature

            ' Rules are run on the handler's EditTechnology, and their results reach
            ' PSI.Technology through the CopyTo further down.
            If Not PSI.RulesProcessed Then
                Call ProcessTechnologyRules(TechHandler.EditTechnology, err)
            End If

            'Now call any UTechno Do Defaults event code
            Try
                TechHandler.FireUtechnoDoDefaults()
                'Call UTechno OnModify code, so checkboxes rules will fire for all NON UI drive parameters
                For Each pm As ValvaFen.Parameter In TechHandler.EditTechnology
                    ' Only parameters whose value came from a CYBERIO rule get OnModify fired.
                    If pm.Source = EspritConstants.espTechItemSourceType.espTechItem_CYBERIORule Then
                        TechHandler.FireUtechnoOnModify(pm.ClCode)
                    End If
                Next
                'Fix a bug that is messing up the technology name
                TechHandler.EditTechnology.CopyTo(PSI.Technology, False)
                ' The operation is built from PSI.Technology only after the copy, so it includes
                ' the defaults and the rule results.
                op = CType(AddInApp.espApplication.Document, Esprit.IDualDocument).Operations.Add(PSI.Technology, Espfeature)

                op.Color = col
                op.LineType = lt
                ' TechHandler is set to Nothing here on success, so the Finally block does not
                ' dispose it a second time.
                TechHandler.Dispose()
                TechHandler = Nothing
            Catch ex As Exception
                ' An exception message is placed in front of any rule-processing error, so both
                ' are reported.
                If err <> "" Then
                    'show the error
                    err = ex.Message & vbNewLine & err
                Else
                    err = ex.Message
                End If
            Finally
                If TechHandler IsNot Nothing Then TechHandler.Dispose()
                TechHandler = Nothing
            End Try
            If op Is Nothing Then
                ' Every error entry starts with a blank line to separate it from the one before it
                ' in the shared builder.
                ErrMsg.AppendLine()
                ErrMsg.AppendLine(My.Resources.ErrorCreatingOperation & " " & PSI.Name & " " & My.Resources.OnFT & " " & GetFeatureName(Espfeature))
                If err <> "" Then
                    ErrMsg.AppendLine(err)
                End If
            Else
                If err <> "" Then
                    ErrMsg.AppendLine()
                    ErrMsg.AppendLine(My.Resources.OpcreatedWithErrors & " " & PSI.Name & " " & My.Resources.OnFT & " " & GetFeatureName(Espfeature))
                    ErrMsg.AppendLine(err)
                End If
            End If
        Catch ex As Exception
            ' Catches failures outside the inner Try, such as building the handler, setting the
            ' feature or running the rules.
            ErrMsg.AppendLine()
            ErrMsg.AppendLine(My.Resources.ErrorCreatingOperation & " " & PSI.Name & " " & My.Resources.OnFT & " " & GetFeatureName(Espfeature))
            ErrMsg.AppendLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gives matching items SortIndex values 0, 1, 2 and so on, in FItems order, and then sorts by
    ''' that property. Entries with no match do not use up an index, and items missing from FItems
    ''' keep their previous SortIndex.
    ''' </summary>
    Friend Overloads Sub Sort(ByVal FItems As List(Of FeatureItem))
        Dim ctr As Integer = 0
        For Each fI As FeatureItem In FItems
            Dim fe As FeatureItem = Find(fI.EspFeature)
            If fe IsNot Nothing Then
                fe.SortIndex = ctr
                ctr += 1
            End If
        Next
        Sort("SortIndex", System.ComponentModel.ListSortDirection.Ascending)      'Sort data
    End Sub
#End Region

    'Adds a visual attribute
    Private Sub AddVisualAttribute(ByVal Obj As Esprit.GraphicObject)
        ' A configuration color of zero is read again on every call, since zero means not yet set.
        If m_VAColor = 0 Then
            m_VAColor = AddInApp.espApplication.Configuration.ConfigurationGroupItems.Color
        End If

        Dim VA As New Esprit.VisualAttribute
        VA.Object = Obj
        ' Each highlight is a 3-pixel line in the cached group color.
        VA.LineWeight = EspritConstants.espLineWeight.espLineWeight_3Pixel
        VA.Color = m_VAColor
        CType(AddInApp.espApplication.Document, Esprit.IDualDocument).VisualAttributes.Add(VA)
    End Sub

    ''' <summary>
    ''' Returns the new item, or Nothing when the object is already present or creating the item
    ''' fails; a failure is shown as an error. Add does not create a visual attribute or touch m_SS,
    ''' so callers that need a highlight call AddVisualAttribute themselves.
    ''' </summary>
    Public Overloads Function Add(ByRef GO As Object) As FeatureItem
        'GO is an object to avoid reference back to Interop.Esprit Assembly
        Dim gObj As Esprit.GraphicObject = TryCast(GO, Esprit.GraphicObject)
        If GO IsNot Nothing Then
            Dim newFE As FeatureItem = Find(gObj)
            If newFE Is Nothing Then
                Try
                    Dim fI As New FeatureItem(gObj, Me)
                    ' Parent is set again after construction, even though the constructor was also
                    ' given Me.
                    fI.Parent = Me
                    Me.List.Add(fI)
                    Return fI
                Catch ex As Exception
                    ShowError(ex.Message)
                    Return Nothing
                End Try
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Exposes the underlying list, so changes made through it skip the Parent assignment and the
    ''' m_SS cleanup that Add, Insert and Remove perform.
    ''' </summary>
    Public ReadOnly Property InternalList() As System.Collections.IList

        Get
            Return Me.List
        End Get
    End Property

    ''' <summary>
    ''' Linear search. A match needs the same graphic object type and a Number equal to the object's
    ''' Key converted with CInt.
    ''' </summary>
    Public Function Find(ByVal Fea As Esprit.GraphicObject) As FeatureItem
        For Each fe As FeatureItem In Me
            If fe.espFeatureType = Fea.GraphicObjectType AndAlso fe.Number = CInt(Fea.Key) Then Return fe
        Next
        Return Nothing
    End Function

    Public Function Contains(ByVal Fea As FeatureItem) As Boolean
        Return List.Contains(Fea)
    End Function

    Public Function IndexOf(ByVal Fea As FeatureItem) As Integer
        Return List.IndexOf(Fea)
    End Function

    ''' <summary>
    ''' Unlike Add, Insert does not check for an item that is already present.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal Fea As FeatureItem)
        Fea.Parent = Me
        List.Insert(index, Fea)
    End Sub

    Default Public Property Item(ByVal index As Integer) As FeatureItem
        Get
            Return CType(List(index), FeatureItem)
        End Get
        Set(ByVal Value As FeatureItem)
            ' Unlike Insert, the setter does not assign Parent.
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Removes the item from the list and its graphic object from m_SS, so m_SS must be set before
    ''' Remove is called.
    ''' </summary>
    Public Sub Remove(ByVal Fea As FeatureItem)
        List.Remove(Fea)
        m_SS.Remove(Fea.EspFeature)
    End Sub

    ''' <summary>
    ''' Returns Nothing instead of a new FeatureItem; Add builds items from a graphic object.
    ''' </summary>
    Protected Overrides Function BindingListAddNew() As Object
        Return Nothing
    End Function

    Public Overrides Sub Refresh()
    End Sub

    Private Sub FeaturesItems_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles Me.ListChanged

    End Sub
End Class
