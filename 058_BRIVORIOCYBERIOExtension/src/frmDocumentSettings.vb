' Lets the user view and edit a document's settings in a dialog: part type, default technology
' group, standard, material class, material condition and Z feed rate factor. The constructor
' fills each combo from its lookup collection, adds a "None" entry where there is one, and
' preselects the document's current value. Standard, material class and material condition are
' chained: each list is filled from the selection in the one before it, and the change handlers
' rebuild the lists further down the chain. The chosen values are written back to the shared
' DocumentSettings only when the form closes with an OK result.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports BRIVORIO.KBMDAL.Collections.DefaultTechnology
Imports BRIVORIO.CYBERIORuleProcessor
Imports Esprit
Imports EspritConstants

Friend Class frmDocumentSettings

#Region "Declarations"

    ''' <summary>
    ''' True while the constructor fills the combos, so the standard and material-class change
    ''' handlers do not rebuild the lists further down the chain partway through. While it is true,
    ''' the material lists may also show the document's own class or condition when those are
    ''' missing from the loaded lists.
    ''' </summary>
    Private m_InInitialize As Boolean
    Private m_TTPartType As ToolTip
    Private m_TTDefaultGroup As ToolTip
    ''' <summary>
    ''' The settings object is passed in by the caller and changed in place, so the caller sees the
    ''' edits after the dialog closes.
    ''' </summary>
    Private m_DocumentSettings As DocumentSettings

#End Region

#Region "Constructor"
    Public Sub New(ByVal DocSettings As DocumentSettings)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_DocumentSettings = DocSettings
        m_InInitialize = True
        ' The part type and default group handlers use these tooltips, so they are created
        ' before those combos are filled.
        m_TTPartType = New ToolTip
        m_TTDefaultGroup = New ToolTip

        ' The order matters: InitMaterialClasses reads the standard already selected by
        ' InitStandards, and InitMaterialConditions reads the class selected by
        ' InitMaterialClasses.
        InitPartTypes()
        InitDefaultGroups()
        InitStandards()
        InitMaterialClasses()
        InitMaterialConditions()

        ' The flag is cleared only after all lists are filled, so from here on a user's change to
        ' the standard or class rebuilds the lists below it.
        m_InInitialize = False

        NumericUpDownZFeedrateFactor.Value = DocumentSettings.DocumentZFeedRateFactor

        ' Only the English and metric units set a title; any other unit leaves the group box text
        ' as the designer set it.
        Select Case Connect.AddInApp.espApplication.Document.SystemUnit
            Case espUnitType.espENGLISH
                GroupBoxDefaultTechnology.Text = My.Resources.String22
            Case espUnitType.espMETRIC
                GroupBoxDefaultTechnology.Text = My.Resources.String23
        End Select

    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Selection is decided by whichever assignment runs last. For example, if the document's
    ''' standard is in the list, "None" is selected first and is then replaced by the matching item
    ''' in the loop. If the document's standard is missing from the list, it is added as an extra
    ''' item and selected. If the document has no standard, "None" stays selected.
    ''' </summary>
    Private Sub InitStandards()
        Dim SelectedStandard As Standard, TempStandard As Standard
        Dim StandardsList = New Standards
        ' The licensed-option result is passed straight to Fill; this form does nothing else with
        ' it.
        StandardsList.Fill(Connect.AddInApp.espApplication.OptionLicensed(14))

        Dim objItem As CustomComboStandardItem
        ' The placeholder uses the Guid.Empty id, which GetCurrentStandardId also returns when
        ' nothing usable is selected; InitMaterialClasses treats that id as "no standard".
        TempStandard = New Standard(Guid.Empty, "None")
        TempStandard.Id = Guid.Empty

        objItem = New CustomComboStandardItem(TempStandard)
        CustomComboStandards.Items.Add(objItem)
        CustomComboStandards.SelectedItem = objItem

        SelectedStandard = Me.DocumentSettings.DocumentStandard

        If Not (SelectedStandard Is Nothing) Then
            ' Check if document standard is not found in the list and add it!
            Dim tempPt As Standard = StandardsList.Find(SelectedStandard.Id)

            If tempPt Is Nothing Then
                objItem = New CustomComboStandardItem(SelectedStandard)

                CustomComboStandards.Items.Add(objItem)
                CustomComboStandards.SelectedItem = objItem
            End If
        End If

        For Each st As Standard In StandardsList

            ' Items loaded from the list are built with the extra True argument; the placeholder
            ' and the out-of-list document item are not.
            objItem = New CustomComboStandardItem(st, True)
            CustomComboStandards.Items.Add(objItem)

            If Not SelectedStandard Is Nothing Then
                If (SelectedStandard.Id.Equals(st.Id)) Then
                    CustomComboStandards.SelectedItem = objItem
                End If
            End If

        Next
        ' Dispose runs only on the normal path; an exception thrown during the fill leaves the
        ' list undisposed.
        StandardsList.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the same pattern as InitStandards: "None" is selected first, the document's part type
    ''' is added if it is missing from the list, and a listed match replaces the selection. Setting
    ''' SelectedItem raises the part type change handler, which sets the tooltip.
    ''' </summary>
    Private Sub InitPartTypes()
        Dim SelectedPartType As PartType, TempPartType As PartType
        Dim PartTypesList = New PartTypes
        PartTypesList.Fill()
        Dim objItem0 As CustomComboPartTypeItem
        TempPartType = New PartType(Guid.Empty, "None")
        TempPartType.Id = Guid.Empty
        objItem0 = New CustomComboPartTypeItem(TempPartType)
        CustomComboPartTypes.Items.Add(objItem0)
        CustomComboPartTypes.SelectedItem = objItem0

        SelectedPartType = Me.DocumentSettings.DocumentPartType

        If Not (SelectedPartType Is Nothing) Then
            ' Check if document part type is not found in the list and add it!
            Dim tempPt As PartType = PartTypesList.Find(SelectedPartType.Id)

            If tempPt Is Nothing Then
                Dim objItem As CustomComboPartTypeItem
                objItem = New CustomComboPartTypeItem(SelectedPartType)

                CustomComboPartTypes.Items.Add(objItem)
                CustomComboPartTypes.SelectedItem = objItem
            End If
        End If

        For Each pt As PartType In PartTypesList
            Dim objItem As CustomComboPartTypeItem
            objItem = New CustomComboPartTypeItem(pt, True)
            CustomComboPartTypes.Items.Add(objItem)

            If Not SelectedPartType Is Nothing Then
                If (SelectedPartType.Id.Equals(pt.Id)) Then
                    CustomComboPartTypes.SelectedItem = objItem
                End If
            End If

        Next
        PartTypesList.Dispose()
    End Sub


    ''' <summary>
    ''' Fills only the groups for the document's unit system plus the neutral ones. For any other
    ''' unit neither fill runs, so the combo holds only "None" and, if the document has a group,
    ''' that group.
    ''' </summary>
    Private Sub InitDefaultGroups()
        Dim DefaultGroupList = New DefaultTechGroups()
        Select Case Connect.AddInApp.espApplication.Document.SystemUnit
            Case espUnitType.espENGLISH
                DefaultGroupList.FillByInchAndNeutral()
            Case espUnitType.espMETRIC
                DefaultGroupList.FillByMetricAndNeutral()
        End Select

        Dim objItem As CustomComboDefaultGroupItem
        Dim TempDefaultGroup = New DefaultTechGroup(Guid.Empty, "None")
        TempDefaultGroup.Id = Guid.Empty

        objItem = New CustomComboDefaultGroupItem(TempDefaultGroup)
        CustomComboDefaultGroup.Items.Add(objItem)
        CustomComboDefaultGroup.SelectedItem = objItem

        Dim SelectedDefaultGroup As DefaultTechGroup = Me.DocumentSettings.DocumentDefaultTechGroup

        If Not (SelectedDefaultGroup Is Nothing) Then
            ' Check if document default group is not found in the list and add it!
            Dim tempPt As DefaultTechGroup = DefaultGroupList.Find(SelectedDefaultGroup.Id)

            If tempPt Is Nothing Then
                objItem = New CustomComboDefaultGroupItem(SelectedDefaultGroup)

                CustomComboDefaultGroup.Items.Add(objItem)
                CustomComboDefaultGroup.SelectedItem = objItem
            End If
        End If

        For Each DefaultGroup As DefaultTechGroup In DefaultGroupList
            objItem = New CustomComboDefaultGroupItem(DefaultGroup, True)
            CustomComboDefaultGroup.Items.Add(objItem)

            If Not SelectedDefaultGroup Is Nothing Then
                If (SelectedDefaultGroup.Id.Equals(DefaultGroup.Id)) Then
                    CustomComboDefaultGroup.SelectedItem = objItem
                End If
            End If

        Next
        DefaultGroupList.Dispose()
    End Sub

    Private Function GetCurrentStandardId() As Guid
        ' Returns the GUID of the current selected standard.
        Dim StandardItem = CType(Nothing, CustomComboStandardItem)
        ' A failed cast is swallowed and leaves StandardItem as Nothing, so the method returns
        ' Guid.Empty, just as it does when nothing is selected.
        Try
            StandardItem = CType(CustomComboStandards.SelectedItem, CustomComboStandardItem)
        Catch ex As Exception
        End Try

        If StandardItem IsNot Nothing Then
            Return StandardItem.Standard.Id
        End If

        Return Guid.Empty
    End Function

    Private Function GetCurrentMaterialClassId() As Guid
        ' Returns the GUID of the current selected materialClass.
        Dim MaterialClassItem = CType(Nothing, CustomComboMaterialClassItem)
        ' As in GetCurrentStandardId, a failed cast or an empty selection both give Guid.Empty.
        Try
            MaterialClassItem = CType(CustomComboMaterialClasses.SelectedItem, CustomComboMaterialClassItem)
        Catch ex As Exception
        End Try

        If MaterialClassItem IsNot Nothing Then
            Return MaterialClassItem.MaterialClass.Id
        End If

        Return Guid.Empty
    End Function

    ''' <summary>
    ''' Unlike the standard list, this combo has no "None" entry. After filling it, the first item
    ''' is selected if nothing matched, so a class is selected whenever the list is not empty.
    ''' </summary>
    Private Sub InitMaterialClasses()
        CustomComboMaterialClasses.Items.Clear()

        Dim CurrentStandardId As Guid = GetCurrentStandardId()

        Dim MaterialClassList = New MaterialClasses
        MaterialClassList.FillByStandard(CurrentStandardId)

        Dim SelectedMaterialClass As MaterialClass = Me.DocumentSettings.DocumentMaterialClass

        ' The document's out-of-list class is added only during construction and only when a real
        ' standard is selected. After the user changes the standard, the document's class is
        ' selected only if it is in the new list.
        If Not CurrentStandardId.Equals(Guid.Empty) AndAlso m_InInitialize Then
            If Not (SelectedMaterialClass Is Nothing) Then
                ' Check if document material class is not found in the list and add it!
                Dim tempPt As MaterialClass = MaterialClassList.Find(SelectedMaterialClass.Id)

                If tempPt Is Nothing Then
                    Dim objItem As CustomComboMaterialClassItem
                    objItem = New CustomComboMaterialClassItem(SelectedMaterialClass)

                    CustomComboMaterialClasses.Items.Add(objItem)
                    CustomComboMaterialClasses.SelectedItem = objItem
                End If
            End If
        End If

        For Each mc As MaterialClass In MaterialClassList
            Dim objItem As CustomComboMaterialClassItem
            objItem = New CustomComboMaterialClassItem(mc, True)
            CustomComboMaterialClasses.Items.Add(objItem)

            If Not SelectedMaterialClass Is Nothing Then
                If (SelectedMaterialClass.Id.Equals(mc.Id)) Then
                    CustomComboMaterialClasses.SelectedItem = objItem
                End If
            End If
        Next

        ' Once initialization is over, this selection raises the class change handler, which
        ' rebuilds the condition list for the new class.
        If CustomComboMaterialClasses.SelectedItem Is Nothing AndAlso CustomComboMaterialClasses.Items.Count > 0 Then
            CustomComboMaterialClasses.SelectedIndex = 0
        End If
        MaterialClassList.Dispose()
    End Sub

    Private Sub InitMaterialConditions()
        CustomComboMaterialConditions.Items.Clear()


        Dim CurrentMaterialClassId As Guid = GetCurrentMaterialClassId()
        Dim MaterialConditionList = New MaterialConditions
        MaterialConditionList.FillByClass(CurrentMaterialClassId)

        ' Stays Nothing after initialization, so a rebuild triggered by the user never reselects
        ' the document's condition and falls back to the first item instead.
        Dim SelectedMaterialCondition As MaterialCondition = Nothing

        ' The document's condition is used only during construction and only when a real class is
        ' selected; otherwise no item is preselected before the fallback below.
        If Not CurrentMaterialClassId.Equals(Guid.Empty) AndAlso m_InInitialize Then
            SelectedMaterialCondition = Me.DocumentSettings.DocumentMaterialCondition

            If Not (SelectedMaterialCondition Is Nothing) Then
                ' Check if document material condition is not found in the list and add it!
                Dim tempPt As MaterialCondition = MaterialConditionList.Find(SelectedMaterialCondition.Id)

                If tempPt Is Nothing Then
                    Dim objItem As CustomComboMaterialConditionItem
                    objItem = New CustomComboMaterialConditionItem(SelectedMaterialCondition)

                    CustomComboMaterialConditions.Items.Add(objItem)
                    CustomComboMaterialConditions.SelectedItem = objItem
                End If
            End If
        End If

        For Each mcn As MaterialCondition In MaterialConditionList
            Dim objItem As CustomComboMaterialConditionItem
            objItem = New CustomComboMaterialConditionItem(mcn, True)
            CustomComboMaterialConditions.Items.Add(objItem)

            If Not SelectedMaterialCondition Is Nothing Then
                If (SelectedMaterialCondition.Id.Equals(mcn.Id)) Then
                    CustomComboMaterialConditions.SelectedItem = objItem
                End If
            End If
        Next

        ' With no match and a list that is not empty, the first condition is selected.
        If CustomComboMaterialConditions.SelectedItem Is Nothing AndAlso CustomComboMaterialConditions.Items.Count > 0 Then
            CustomComboMaterialConditions.SelectedIndex = 0
        End If
        MaterialConditionList.Dispose()
    End Sub

#End Region

#Region "Properties"
    Public ReadOnly Property DocumentSettings() As DocumentSettings
        Get
            Return m_DocumentSettings
        End Get
    End Property
#End Region

#Region "Events"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmDocumentSettings1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing with Cancel, with the Escape key or in any other way leaves DocumentSettings
        ' unchanged, apart from the immediate clears made by the part type and default group
        ' handlers.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            ' This is written back only when the dialog closes with OK.
            Me.DocumentSettings.DocumentZFeedRateFactor = CInt(NumericUpDownZFeedrateFactor.Value)

            If Not (CustomComboPartTypes.SelectedItem Is Nothing) Then
                Dim cbPt As CustomComboPartTypeItem = CType(CustomComboPartTypes.SelectedItem, CustomComboPartTypeItem)
                Me.DocumentSettings.DocumentPartType = cbPt.PartType
            Else
                ' If not found in list set to nothing
                Me.DocumentSettings.DocumentPartType = Nothing
            End If

            If Not (CustomComboDefaultGroup.SelectedItem Is Nothing) Then
                Dim cbDT As CustomComboDefaultGroupItem = CType(CustomComboDefaultGroup.SelectedItem, CustomComboDefaultGroupItem)
                Me.DocumentSettings.DocumentDefaultTechGroup = cbDT.DefaultTechGroup
            Else
                ' If not found in list set to nothing
                Me.DocumentSettings.DocumentDefaultTechGroup = Nothing
            End If

            ' When no standard is selected, the class and condition are cleared too, but the two
            ' blocks that follow assign them again from their own combos.
            If Not (CustomComboStandards.SelectedItem Is Nothing) Then
                Dim cbSt As CustomComboStandardItem = CType(CustomComboStandards.SelectedItem, CustomComboStandardItem)
                Me.DocumentSettings.DocumentStandard = cbSt.Standard
            Else
                ' If not found in list set to nothing
                Me.DocumentSettings.DocumentStandard = Nothing
                Me.DocumentSettings.DocumentMaterialClass = Nothing
                Me.DocumentSettings.DocumentMaterialCondition = Nothing
            End If

            If Not (CustomComboMaterialClasses.SelectedItem Is Nothing) Then
                Dim cbMC As CustomComboMaterialClassItem = CType(CustomComboMaterialClasses.SelectedItem, CustomComboMaterialClassItem)
                Me.DocumentSettings.DocumentMaterialClass = cbMC.MaterialClass
            Else
                ' If not found in list set to nothing
                Me.DocumentSettings.DocumentMaterialClass = Nothing
                Me.DocumentSettings.DocumentMaterialCondition = Nothing
            End If

            If Not (CustomComboMaterialConditions.SelectedItem Is Nothing) Then
                Dim cbMCn As CustomComboMaterialConditionItem = CType(CustomComboMaterialConditions.SelectedItem, CustomComboMaterialConditionItem)
                Me.DocumentSettings.DocumentMaterialCondition = cbMCn.MaterialCondition
            Else
                ' If not found in list set to nothing
                Me.DocumentSettings.DocumentMaterialCondition = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears both dependent lists, then refills the classes. Selecting a class inside
    ''' InitMaterialClasses raises the class handler, which then refills the conditions.
    ''' </summary>
    Private Sub CustomComboStandards_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomComboStandards.SelectedValueChanged
        If Not m_InInitialize Then
            CustomComboMaterialClasses.Items.Clear()
            CustomComboMaterialConditions.Items.Clear()
            InitMaterialClasses()
        End If
    End Sub

    ''' <summary>
    ''' Ignored during construction, because the constructor calls InitMaterialConditions itself
    ''' after the classes are filled.
    ''' </summary>
    Private Sub CustomComboMaterialClasses_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomComboMaterialClasses.SelectedValueChanged
        If Not m_InInitialize Then
            CustomComboMaterialConditions.Items.Clear()
            InitMaterialConditions()
        End If
    End Sub

    Private Sub CustomComboStandards_DisplayMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' This handler is not guarded by m_InInitialize, so it also runs while the constructor fills
    ''' the combo. The tooltip is set only for items with a real id. An empty selection clears the
    ''' document's part type at once, without waiting for OK. Any exception here is swallowed.
    ''' </summary>
    Private Sub CustomComboPartTypes_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomComboPartTypes.SelectedValueChanged
        Try
            If CustomComboPartTypes.SelectedItem IsNot Nothing Then
                Dim pt As CustomComboPartTypeItem

                pt = CType(CustomComboPartTypes.SelectedItem, CustomComboPartTypeItem)
                If Not pt.PartType.Id.Equals(Guid.Empty) Then
                    m_TTPartType.SetToolTip(CustomComboPartTypes, pt.ToolTipText)
                End If

            Else
                DocumentSettings.DocumentPartType = Nothing
                m_TTPartType.RemoveAll()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Works the same way as the part type handler: it sets the tooltip for real groups and, on an
    ''' empty selection, clears the document's default group at once. Any exception is swallowed.
    ''' </summary>
    Private Sub CustomComboDefaultGroup_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomComboDefaultGroup.SelectedValueChanged
        Try
            If CustomComboDefaultGroup.SelectedItem IsNot Nothing Then
                Dim DefaultGroup As CustomComboDefaultGroupItem

                DefaultGroup = CType(CustomComboDefaultGroup.SelectedItem, CustomComboDefaultGroupItem)
                If Not DefaultGroup.DefaultTechGroup.Id.Equals(Guid.Empty) Then
                    m_TTDefaultGroup.SetToolTip(CustomComboDefaultGroup, DefaultGroup.ToolTipText)
                End If

            Else
                DocumentSettings.DocumentDefaultTechGroup = Nothing
                m_TTDefaultGroup.RemoveAll()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the dialog with Cancel, so FormClosing writes nothing back.
    ''' </summary>
    Private Sub frmDocumentSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
#End Region

End Class
