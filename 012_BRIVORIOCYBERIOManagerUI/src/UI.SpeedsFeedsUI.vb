' Opens the speed and feed dialogs modally and applies their results to the objects the caller
' passes in. Each editor calls BeginEdit on the object and fills the form, then shows it modally.
' On OK it writes the length-limited text back and calls EndEdit; on Cancel, or for the name
' editors on any other result, it calls CancelEdit. It then disposes the form and returns whether
' the changes were committed. The Add overloads and the overloads without a parent only forward to
' these editors, so adding and editing use the same dialog, and a Nothing parent shows the dialog
' without an owner.
Option Strict On
Option Explicit On 

Imports BRIVORIO.KBMDAL.Collections
''' <summary>
''' Holds no fields; every member builds, shows and disposes its own form, so calls do not depend on
''' one another.
''' </summary>
Public Class SpeedsFeedsUI

#Region "Public Methods"


#Region "Graph"

    ''' <summary>
    ''' Builds the graph form from the calculation style, the data collection and the unit, shows it
    ''' modally and disposes it once it closes; nothing is returned to the caller.
    ''' </summary>
    Public Sub ShowGraph(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, _
                        ByRef SpeedFeedDatas As SpeedsFeeds.SpeedFeedDatas, _
                        ByVal EditUnit As UIManager.InputUnit, _
                        ByVal Parent As Windows.Forms.Form)
        Dim owner As New frmSpeedFeedDatagraph(CalcStyle, SpeedFeedDatas, EditUnit)
        If Parent IsNot Nothing Then
            ' Passing the parent as the owner window ties the modal dialog to that form instead of
            ' showing it unowned.
            owner.ShowDialog(CType(Parent, Windows.Forms.IWin32Window))
        Else
            owner.ShowDialog()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released
        ' explicitly here.
        owner.Dispose()
    End Sub
    ''' <summary>
    ''' Convenience overload that forwards Nothing as the parent, which makes the dialog ownerless.
    ''' </summary>
    Public Sub ShowGraph(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, _
                            ByRef SpeedFeedDatas As SpeedsFeeds.SpeedFeedDatas, _
                            ByVal EditUnit As UIManager.InputUnit)
        ShowGraph(CalcStyle, SpeedFeedDatas, EditUnit, Nothing)
    End Sub
#End Region

#Region "Calculator"

    Public Sub ShowCalculator(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, _
                                ByVal Unit As UIManager.InputUnit, _
                                ByVal Standard As SpeedsFeeds.Standard, _
                                ByVal MaterialClass As SpeedsFeeds.MaterialClass, _
                                ByVal MaterialCondition As SpeedsFeeds.MaterialCondition, _
                                ByVal Operation As SpeedsFeeds.Operation, _
                                ByVal CutterMaterial As SpeedsFeeds.CutterMaterial)
        ' Forwards with a Nothing parent, so the calculator opens without an owner window.
        ShowCalculator(Nothing, CalcStyle, Unit, Standard, MaterialClass, MaterialCondition, Operation, CutterMaterial)
    End Sub

    ''' <summary>
    ''' The calculator form receives only Guids, not the selection objects, so each supplied object
    ''' is reduced to its Id before the form is built.
    ''' </summary>
    Public Sub ShowCalculator(ByVal Parent As Windows.Forms.Form, _
                                ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, _
                                ByVal Unit As UIManager.InputUnit, _
                                ByVal Standard As SpeedsFeeds.Standard, _
                                ByVal MaterialClass As SpeedsFeeds.MaterialClass, _
                                ByVal MaterialCondition As SpeedsFeeds.MaterialCondition, _
                                ByVal Operation As SpeedsFeeds.Operation, _
                                ByVal CutterMaterial As SpeedsFeeds.CutterMaterial)


        ' Assigning Nothing to a Guid gives the Guid default, which is what the form receives for
        ' any selection passed as Nothing.
        Dim strGuidCutterMat As Guid = Nothing
        Dim strGuidMaterialClass As Guid = Nothing
        Dim strGuidMaterialCondition As Guid = Nothing
        Dim strGuidOperation As Guid = Nothing
        Dim strGuidStandard As Guid = Nothing
        If Standard IsNot Nothing Then
            strGuidStandard = Standard.Id
        End If
        If MaterialClass IsNot Nothing Then
            strGuidMaterialClass = MaterialClass.Id
        End If
        If MaterialCondition IsNot Nothing Then
            strGuidMaterialCondition = MaterialCondition.Id
        End If
        If Operation IsNot Nothing Then
            strGuidOperation = Operation.Id
        End If
        If CutterMaterial IsNot Nothing Then
            strGuidCutterMat = CutterMaterial.Id
        End If


        ' The five ids go in the same order as this method's parameters (standard, material class,
        ' condition, operation, cutter material); the form's constructor depends on that order.
        Dim owner As New frmCalculator(CalcStyle, Unit, strGuidStandard, strGuidMaterialClass, strGuidMaterialCondition, strGuidOperation, strGuidCutterMat)

        If Parent IsNot Nothing Then
            owner.ShowDialog(CType(Parent, Windows.Forms.IWin32Window))
        Else
            owner.ShowDialog()
        End If
        ' Disposed explicitly because ShowDialog leaves the form alive after it closes.
        owner.Dispose()

    End Sub
#End Region

#Region "Add/Edit SpeedsFeeds data"


    ''' <summary>
    ''' Edits one speed/feed record through bound text boxes and returns True when the dialog ends
    ''' with OK and False when it ends with Cancel.
    ''' </summary>
    Public Function EditSpeedFeedData(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, _
                                ByVal Unit As UIManager.InputUnit, _
                                ByRef SpeedFeedData As SpeedsFeeds.SpeedFeedData, _
                                ByVal Parent As Windows.Forms.Form) As Boolean

        Dim fMAE As New frmAddEditSpeedFeedData(CalcStyle, Unit)
        ' The edit is opened before any binding is attached; the OK branch closes it with EndEdit
        ' and the Cancel branch with CancelEdit.
        SpeedFeedData.BeginEdit()


        ' binding ausführen 
        fMAE.TextBoxCutDepth_Inch.DataBindings.Add(New Windows.Forms.Binding("text", SpeedFeedData, "CutDepthInch"))
        fMAE.TextBoxCutDepth_Metric.DataBindings.Add(New Windows.Forms.Binding("text", SpeedFeedData, "CutDepthMetric"))
        fMAE.TextBoxToolDiameter_Inch.DataBindings.Add(New Windows.Forms.Binding("text", SpeedFeedData, "ToolDiameterInch"))
        fMAE.TextBoxToolDiameter_Metric.DataBindings.Add(New Windows.Forms.Binding("text", SpeedFeedData, "ToolDiameterMetric"))
        ' The inch-side speed and feed boxes bind to Speed and Feed, while their metric
        ' counterparts bind to SpeedMetric and FeedMetric, unlike the depth and diameter pairs
        ' that both carry a unit suffix.
        fMAE.TextBoxSpeed_Inch.DataBindings.Add(New Windows.Forms.Binding("text", SpeedFeedData, "Speed"))
        fMAE.TextBoxSpeed_Metric.DataBindings.Add(New Windows.Forms.Binding("text", SpeedFeedData, "SpeedMetric"))
        fMAE.TextBoxFeed_Inch.DataBindings.Add(New Windows.Forms.Binding("text", SpeedFeedData, "Feed"))
        fMAE.TextBoxFeed_Metric.DataBindings.Add(New Windows.Forms.Binding("text", SpeedFeedData, "FeedMetric"))
        ' The note is copied, not bound, so a typed note reaches the record only through the
        ' assignment in the OK branch.
        fMAE.TextBoxNote.Text = SpeedFeedData.Note

        ' Sets the window caption from the resource strings.
        fMAE.Text = My.Resources.String504

        Dim result As Windows.Forms.DialogResult
        If Parent IsNot Nothing Then
            ' A Form is itself an IWin32Window, so it can be passed straight in as the dialog
            ' owner.
            result = fMAE.ShowDialog(Parent)
        Else
            result = fMAE.ShowDialog
        End If


        Select Case result
            Case Windows.Forms.DialogResult.OK

                ' Mid keeps at most the first 2000 characters: a 2500-character note is stored as
                ' its first 2000, and a shorter note is stored unchanged.
                SpeedFeedData.Note = Mid(fMAE.TextBoxNote.Text, 1, 2000)
                ' EndEdit follows the note assignment, so the note is committed within the same
                ' edit as the bound values.
                SpeedFeedData.EndEdit()
                fMAE.Dispose()
                EditSpeedFeedData = True

            Case Windows.Forms.DialogResult.Cancel
                SpeedFeedData.CancelEdit()
                fMAE.Dispose()
                EditSpeedFeedData = False
        End Select

    End Function

#End Region

#Region "Add/Edit Standard"

    ''' <summary>
    ''' Edits only the Name of a Standard in the shared single-name form; returns True on OK and
    ''' False for any other dialog result.
    ''' </summary>
    Public Function EditStandard(ByRef Standard As SpeedsFeeds.Standard, _
                            ByVal Parent As Windows.Forms.Form) As Boolean

        ' ein neues Standard Objekt
        Dim fMAE As New frmAddEditStandard("10511")
        ' The edit is opened before the dialog so the Case Else branch can close it with
        ' CancelEdit; the name is copied into the text box, not bound.
        Standard.BeginEdit()
        ' binding ausführen 
        fMAE.TextBoxName.Text = Standard.Name

        ' The caption and the group box label come from resources chosen per entity type; only
        ' these texts and the form's constructor argument differ between the name editors.
        fMAE.Text = My.Resources.String411
        fMAE.GroupBoxName.Text = My.Resources.String412

        Dim result As Windows.Forms.DialogResult
        If Parent IsNot Nothing Then
            result = fMAE.ShowDialog(Parent)
        Else
            result = fMAE.ShowDialog
        End If

        Select Case result
            Case Windows.Forms.DialogResult.OK

                ' Mid limits the stored name to 500 characters: a 600-character entry keeps its
                ' first 500.
                Standard.Name = Mid(fMAE.TextBoxName.Text, 1, 500)

                Standard.EndEdit()
                fMAE.Dispose()
                Return True

            ' Covers Cancel and every other dialog result, so the edit is closed and the form
            ' disposed on every path.
            Case Else

                Standard.CancelEdit()
                fMAE.Dispose()
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Same flow as EditStandard, applied to an Operation's Name with its own form argument and
    ''' resource texts.
    ''' </summary>
    Public Function EditOperation(ByRef Op As SpeedsFeeds.Operation, _
                            ByVal Parent As Windows.Forms.Form) As Boolean

        ' ein neues Standard Objekt
        Dim fMAE As New frmAddEditStandard("10514")
        Op.BeginEdit()

        ' binding ausfhren 
        fMAE.TextBoxName.Text = Op.Name

        fMAE.Text = My.Resources.String413
        fMAE.GroupBoxName.Text = My.Resources.String414

        Dim result As Windows.Forms.DialogResult
        If Parent IsNot Nothing Then
            result = fMAE.ShowDialog(Parent)
        Else
            result = fMAE.ShowDialog
        End If

        Select Case result
            Case Windows.Forms.DialogResult.OK

                Op.Name = Mid(fMAE.TextBoxName.Text, 1, 500)

                Op.EndEdit()
                fMAE.Dispose()
                Return True

            Case Else

                Op.CancelEdit()
                fMAE.Dispose()
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Same flow as EditStandard for a MaterialCondition: name copied in, trimmed to 500 characters
    ''' on OK, edit cancelled otherwise.
    ''' </summary>
    Public Function EditMaterialCondition(ByRef MaterialCondition As SpeedsFeeds.MaterialCondition, _
                           ByVal Parent As Windows.Forms.Form) As Boolean

        ' ein neues Standard Objekt
        Dim fMAE As New frmAddEditStandard("10513")
        MaterialCondition.BeginEdit()

        ' binding ausfhren 
        fMAE.TextBoxName.Text = MaterialCondition.Name

        fMAE.Text = My.Resources.String415
        fMAE.GroupBoxName.Text = My.Resources.String416

        Dim result As Windows.Forms.DialogResult
        If Parent IsNot Nothing Then
            result = fMAE.ShowDialog(Parent)
        Else
            result = fMAE.ShowDialog
        End If

        Select Case result
            Case Windows.Forms.DialogResult.OK

                MaterialCondition.Name = Mid(fMAE.TextBoxName.Text, 1, 500)

                MaterialCondition.EndEdit()
                fMAE.Dispose()
                Return True

            Case Else

                MaterialCondition.CancelEdit()
                fMAE.Dispose()
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Same flow as EditStandard for a MaterialClass, with its own form argument and resource
    ''' texts.
    ''' </summary>
    Public Function EditMaterialClass(ByRef MaterialClass As SpeedsFeeds.MaterialClass, _
                          ByVal Parent As Windows.Forms.Form) As Boolean

        ' ein neues Standard Objekt
        Dim fMAE As New frmAddEditStandard("10512")
        MaterialClass.BeginEdit()

        ' binding ausfhren 
        fMAE.TextBoxName.Text = MaterialClass.Name

        fMAE.Text = My.Resources.String417
        fMAE.GroupBoxName.Text = My.Resources.String418

        Dim result As Windows.Forms.DialogResult
        If Parent IsNot Nothing Then
            result = fMAE.ShowDialog(Parent)
        Else
            result = fMAE.ShowDialog
        End If

        Select Case result
            Case Windows.Forms.DialogResult.OK

                MaterialClass.Name = Mid(fMAE.TextBoxName.Text, 1, 500)

                MaterialClass.EndEdit()
                fMAE.Dispose()
                Return True

            Case Else

                MaterialClass.CancelEdit()
                fMAE.Dispose()
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Same flow as EditStandard for a Material's Name.
    ''' </summary>
    Public Function EditMaterial(ByRef Material As SpeedsFeeds.Material, _
                         ByVal Parent As Windows.Forms.Form) As Boolean

        ' ein neues Standard Objekt
        Dim fMAE As New frmAddEditStandard("10515")
        Material.BeginEdit()

        ' binding ausfhren 
        fMAE.TextBoxName.Text = Material.Name

        fMAE.Text = My.Resources.String419
        fMAE.GroupBoxName.Text = My.Resources.String420

        Dim result As Windows.Forms.DialogResult
        If Parent IsNot Nothing Then
            result = fMAE.ShowDialog(Parent)
        Else
            result = fMAE.ShowDialog
        End If

        Select Case result
            Case Windows.Forms.DialogResult.OK

                Material.Name = Mid(fMAE.TextBoxName.Text, 1, 500)

                Material.EndEdit()
                fMAE.Dispose()
                Return True

            Case Else

                Material.CancelEdit()
                fMAE.Dispose()
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Same flow as EditStandard for a CutterMaterial's Name, with its own caption and label
    ''' resources.
    ''' </summary>
    Public Function EditCutterMaterial(ByRef CutterMaterial As SpeedsFeeds.CutterMaterial, _
                       ByVal Parent As Windows.Forms.Form) As Boolean

        ' ein neues Standard Objekt
        Dim fMAE As New frmAddEditStandard("10515")
        CutterMaterial.BeginEdit()

        ' binding ausfhren 
        fMAE.TextBoxName.Text = CutterMaterial.Name

        fMAE.Text = My.Resources.String421
        fMAE.GroupBoxName.Text = My.Resources.String422

        Dim result As Windows.Forms.DialogResult
        If Parent IsNot Nothing Then
            result = fMAE.ShowDialog(Parent)
        Else
            result = fMAE.ShowDialog
        End If

        Select Case result
            Case Windows.Forms.DialogResult.OK

                CutterMaterial.Name = Mid(fMAE.TextBoxName.Text, 1, 500)

                CutterMaterial.EndEdit()
                fMAE.Dispose()
                Return True

            Case Else

                CutterMaterial.CancelEdit()
                fMAE.Dispose()
                Return False

        End Select
    End Function


#End Region

#End Region

#Region "wrapper for speed fast coding"


#Region "Add/Edit Material"
    ''' <summary>
    ''' Overloads without a parent forward Nothing, so the dialog opens without an owner.
    ''' </summary>
    Public Function EditMaterial(ByRef Material As SpeedsFeeds.Material) As Boolean
        Return EditMaterial(Material, Nothing)
    End Function
    ''' <summary>
    ''' Adding uses the same editor as editing: the caller passes a new object, which is filled in
    ''' place and committed only when the dialog ends with OK.
    ''' </summary>
    Public Function AddMaterial(ByRef Material As SpeedsFeeds.Material, _
                         ByVal Parent As Windows.Forms.Form) As Boolean
        Return EditMaterial(Material, Parent)
    End Function
    Public Function AddMaterial(ByRef Material As SpeedsFeeds.Material) As Boolean
        Return EditMaterial(Material, Nothing)
    End Function
#End Region

#Region "Add/Edit MaterialClass"
    ''' <summary>
    ''' Forwards to the material class editor with no owner window.
    ''' </summary>
    Public Function EditMaterialClass(ByRef MaterialClass As SpeedsFeeds.MaterialClass) As Boolean
        Return EditMaterialClass(MaterialClass, Nothing)
    End Function
    Public Function AddMaterialClass(ByRef MaterialClass As SpeedsFeeds.MaterialClass, _
                          ByVal Parent As Windows.Forms.Form) As Boolean
        Return EditMaterialClass(MaterialClass, Parent)
    End Function
    Public Function AddMaterialClass(ByRef MaterialClass As SpeedsFeeds.MaterialClass) As Boolean
        Return EditMaterialClass(MaterialClass, Nothing)
    End Function
#End Region

#Region "Add/Edit MaterialCondition"
    ''' <summary>
    ''' Forwards to the material condition editor with no owner window.
    ''' </summary>
    Public Function EditMaterialCondition(ByRef MaterialCondition As SpeedsFeeds.MaterialCondition) As Boolean
        Return EditMaterialCondition(MaterialCondition, Nothing)
    End Function
    Public Function AddMaterialCondition(ByRef MaterialCondition As SpeedsFeeds.MaterialCondition, _
                           ByVal Parent As Windows.Forms.Form) As Boolean
        Return EditMaterialCondition(MaterialCondition, Parent)
    End Function
    Public Function AddMaterialCondition(ByRef MaterialCondition As SpeedsFeeds.MaterialCondition) As Boolean
        Return EditMaterialCondition(MaterialCondition, Nothing)
    End Function
#End Region

#Region "Add/Edit CutterMaterial"
    ''' <summary>
    ''' Forwards to the cutter material editor with no owner window.
    ''' </summary>
    Public Function EditCutterMaterial(ByRef CutterMaterial As SpeedsFeeds.CutterMaterial) As Boolean
        Return EditCutterMaterial(CutterMaterial, Nothing)
    End Function
    Public Function AddCutterMaterial(ByRef CutterMaterial As SpeedsFeeds.CutterMaterial, _
                       ByVal Parent As Windows.Forms.Form) As Boolean
        Return EditCutterMaterial(CutterMaterial, Parent)
    End Function
    Public Function AddCutterMaterial(ByRef CutterMaterial As SpeedsFeeds.CutterMaterial) As Boolean
        Return EditCutterMaterial(CutterMaterial, Nothing)
    End Function
#End Region


#Region "Add/Edit Operation"
    ''' <summary>
    ''' Forwards to the operation editor with no owner window.
    ''' </summary>
    Public Function EditOperation(ByRef Operation As SpeedsFeeds.Operation) As Boolean
        Return EditOperation(Operation, Nothing)
    End Function
    Public Function AddOperation(ByRef Operation As SpeedsFeeds.Operation, _
                        ByVal Parent As Windows.Forms.Form) As Boolean
        Return EditOperation(Operation, Parent)
    End Function
    Public Function AddOperation(ByRef Operation As SpeedsFeeds.Operation) As Boolean
        Return EditOperation(Operation, Nothing)
    End Function
#End Region


    ''' <summary>
    ''' Forwards to the standard editor with no owner window.
    ''' </summary>
    Public Function EditStandard(ByRef Standard As SpeedsFeeds.Standard) As Boolean
        Return EditStandard(Standard, Nothing)
    End Function

    Public Function EditSpeedFeedData(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, _
                            ByVal Unit As UIManager.InputUnit, _
                            ByRef SpeedFeedData As SpeedsFeeds.SpeedFeedData) As Boolean
        Return EditSpeedFeedData(CalcStyle, Unit, SpeedFeedData, Nothing)
    End Function

#Region "Add SpeedsFeeds data"
    Public Function AddSpeedFeedData(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, _
                                ByVal Unit As UIManager.InputUnit, _
                                ByRef SpeedFeedData As SpeedsFeeds.SpeedFeedData) As Boolean


        ' Passes through the four-argument AddSpeedFeedData, which in turn calls
        ' EditSpeedFeedData, so adding a record goes through the same bound dialog as editing one.
        Return AddSpeedFeedData(CalcStyle, Unit, SpeedFeedData, Nothing)

    End Function
    Public Function AddSpeedFeedData(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, _
                            ByVal Unit As UIManager.InputUnit, _
                            ByRef SpeedFeedData As SpeedsFeeds.SpeedFeedData, _
                            ByVal Parent As Windows.Forms.Form) As Boolean

        Return EditSpeedFeedData(CalcStyle, Unit, SpeedFeedData, Parent)
    End Function

#End Region

#Region "Add Standard"

 
    ''' <summary>
    ''' Takes Std ByVal, unlike the other Add wrappers; EditStandard only sets properties on the
    ''' object and never reassigns it, so the caller still sees the new name.
    ''' </summary>
    Public Function AddStandard(ByVal Std As SpeedsFeeds.Standard, ByVal Parent As Windows.Forms.Form) As Boolean
        Return EditStandard(Std, Parent)
    End Function
    Public Function AddStandard(ByVal Std As SpeedsFeeds.Standard) As Boolean
        Return EditStandard(Std, Nothing)
    End Function
#End Region

#End Region


End Class
