' Gives the parts-features control its copy-and-paste and tree-refresh helpers, along with its
' filter properties and the saving and restoring of the user's selection. A paste runs down the
' hierarchy in order: a feature type copies its keys, each key copies its values, and each step
' saves before it recurses. The Refresh methods rebuild or patch the matching nodes in
' MultiSelectTreeView1, where top-level nodes hold a FeatureType, their children a Key and
' grandchildren a Value. SaveUserSettings writes the selection in the form SetSelectedNodes reads
' back. The filter setters repopulate the tree unless FeatureTypes_IgnorePopulate is set.
#Region "Imports" 

Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports BRIVORIO.KBMDAL.DataSets.PartsFeaturesProcesses

Imports System.ComponentModel
Imports BRIVORIO.KBMDAL

Imports TTP = BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType


#End Region

Partial Friend Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

#Region "Declarations" 

    ''' <summary>
    ''' Target collection of a feature-type paste; its current names are read before the add so the
    ''' copy gets a unique name.
    ''' </summary>
    Private WithEvents m_FeatureTypes As FeatureTypes
    Public WithEvents FeatureTypes As FeatureTypes
    ''' <summary>
    ''' Filled or cleared by the FeatureViewFilter setter, depending on whether the view filters by
    ''' part type.
    ''' </summary>
    Private WithEvents m_PartTypes As PartTypes

#End Region

#Region "Paste Functionality" 

#Region "Featuretype" 

    ''' <summary>
    ''' Copies one stored feature type, then its keys and their values, and returns the new Id, or
    ''' Guid.Empty when no part type is current or OriginalFeatureTypeId no longer exists.
    ''' </summary>
    Private Function Paste_AddFeatureType(ByVal OriginalFeatureTypeId As Guid) As Guid
        Dim oPartType As PartType = PartTypes_GetCurrent()
        If oPartType Is Nothing Then Return Guid.Empty

        ' Taken before the copy is added, so GetUniqueName compares only against names that
        ' already exist.
        Dim NamesCol As List(Of String) = m_FeatureTypes.GetNames

        Dim oFeatureTypes As New FeatureTypes
        oFeatureTypes.Fill(OriginalFeatureTypeId)

        ' A deleted or unknown original gives an empty collection and ends the paste before
        ' anything is written.
        If oFeatureTypes.Count = 0 Then Return Guid.Empty

        Dim NewFeatureTypeId As Guid = Guid.NewGuid

        Dim oFeatureType As FeatureType = oFeatureTypes.Item(0)

        Me.m_FeatureTypes.Add(New FeatureType(NewFeatureTypeId, oFeatureType.Unit,
                                              oFeatureType.espFeatureType,
                                              IxriRia.TextHelper.GetUniqueName(NamesCol, oFeatureType.Name),
                                              oFeatureType.RecognitionRule,
                                              oFeatureType.Description))
        ' Saved before the keys are copied, so the new feature type is stored before any key that
        ' refers to it.
        m_FeatureTypes.SaveChanges()

        Me.ParentForm.Activate()


        ' Passes the new Id, so bRename in the callee is False and key captions are copied as they
        ' are; the new feature type has no keys yet, so nothing can clash.
        Paste_AddAllKeysByFeatureType(OriginalFeatureTypeId, NewFeatureTypeId)
        Return NewFeatureTypeId
    End Function

    ''' <summary>
    ''' bRename is True only when both Ids are equal, meaning the keys are pasted back into their
    ''' own feature type and their captions must be made unique.
    ''' </summary>
    Private Sub Paste_AddAllKeysByFeatureType(ByVal OriginalFeatureTypeId As Guid, ByVal NewFeatureTypeId As Guid)
        Dim bRename As Boolean = OriginalFeatureTypeId.Equals(NewFeatureTypeId)

        Dim oKeys As New Keys
        oKeys.FillByFeatureType(OriginalFeatureTypeId)
        For Each oKey As Key In oKeys
            Paste_AddKey(NewFeatureTypeId, oKey.Id, bRename)
        Next

    End Sub

    ''' <summary>
    ''' Creates a copy of OriginalKeyId under FeatureTypeId and copies its values, or returns
    ''' Nothing if the original key is gone.
    ''' </summary>
    Private Function Paste_AddKey(ByVal FeatureTypeId As Guid, ByVal OriginalKeyId As Guid, ByVal bRename As Boolean) As Key

        Dim Caption As String

        ' Loaded for the target feature type and used twice: its captions feed the uniqueness
        ' check, and the new key is added to it and saved through it.
        Dim Keys As New Keys
        Keys.FillByFeatureType(FeatureTypeId)
        Dim keysNames As List(Of String) = Keys.GetNames

        Dim oKeys As New Keys
        oKeys.Fill(OriginalKeyId)
        If oKeys.Count = 0 Then Return Nothing
        Dim OriKey As Key = oKeys.Item(0)
        Dim KeyId = Guid.NewGuid
        Caption = OriKey.Caption
        ' Only Caption is made unique; Name and Description are copied unchanged.
        If bRename = True Then Caption = IxriRia.TextHelper.GetUniqueName(keysNames, OriKey.Caption)

        Dim NewKey As New Key(KeyId, OriKey.Name, Caption, OriKey.Description)
        Keys.Add(NewKey)
        Keys.SaveChanges()

        Me.ParentForm.Activate()

        ' Called with the new KeyId, which always differs from the original, so value names are
        ' copied without renaming.
        Paste_AddAllValuesByKey(OriginalKeyId, KeyId)

        Return NewKey

    End Function

    ''' <summary>
    ''' Same rename rule as for keys: names are made unique only when the source and target key are
    ''' the same.
    ''' </summary>
    Private Sub Paste_AddAllValuesByKey(ByVal OriginalKeyId As Guid, ByVal NewKeyId As Guid)
        Dim bRename As Boolean = OriginalKeyId.Equals(NewKeyId)

        Dim oValues As New Values
        oValues.FillByKey(OriginalKeyId)
        For Each oValue As Value In oValues
            Paste_AddValue(NewKeyId, oValue.Id, bRename)
        Next

    End Sub

    ''' <summary>
    ''' Copies one value under KeyId, keeping Priority and RecognitionRule, and records the
    ''' original/new pair in m_FeatureTypePasteValues.
    ''' </summary>
    Private Function Paste_AddValue(ByVal KeyId As Guid, ByVal OriginalValueId As Guid, ByVal bRename As Boolean) As Value
        Dim Name As String
        Dim Values As New Values
        Values.FillByKey(KeyId)
        Dim ValueNames As List(Of String) = Values.GetNames

        Dim oValues As New Values
        oValues.Fill(OriginalValueId)
        If oValues.Count = 0 Then Return Nothing
        Dim OriValue As Value = oValues.Item(0)
        Dim ValueId = Guid.NewGuid
        Name = OriValue.Name
        If bRename = True Then Name = IxriRia.TextHelper.GetUniqueName(ValueNames, OriValue.Name)

        Dim NewValue As New Value(ValueId, KeyId, OriValue.Priority, Name, OriValue.RecognitionRule)

        Values.Add(NewValue)
        ' The PasteValue pair links the original value to its copy, so later steps can map the old
        ' Id to the new one.
        Me.m_FeatureTypePasteValues.Add(New PasteValue(OriValue, NewValue))

        Values.SaveChanges()

        Me.ParentForm.Activate()

        Return NewValue

    End Function

    ''' <summary>
    ''' Builds Id lists from Vals by recursion, one list of Vals per call, starting with ListIndex
    ''' 0; Vals must have at least one list. For each value it extends every existing list shorter
    ''' than Vals.Count and also adds the value on its own. Example with Vals = [[a,b],[c,d]]: index
    ''' 0 gives [a],[b]; c adds [a,c],[b,c],[c]; d then extends [a],[b],[c] to [a,d],[b,d],[c,d] and
    ''' adds [d], which makes nine lists.
    ''' </summary>
    Private Sub GetValueCombinations(ByVal ListIndex As Integer, ByVal Vals As List(Of List(Of Guid)), ByRef RetVals As List(Of List(Of Guid)))
        Dim ValueCol As List(Of Guid) = Vals.Item(ListIndex)

        If ListIndex = 0 Then
            For Each Value As Guid In ValueCol
                Dim RetCol As New List(Of Guid)
                RetCol.Add(Value)
                RetVals.Add(RetCol)
            Next
        Else
            For Each Value As Guid In ValueCol
                Dim RetValCol As New List(Of List(Of Guid))
                For Each Col As List(Of Guid) In RetVals
                    ' Lists already as long as Vals.Count are full and are not extended.
                    If Col.Count < Vals.Count Then
                        Dim NewColLst As New List(Of Guid)
                        For Each listValue As Guid In Col
                            NewColLst.Add(listValue)
                        Next
                        NewColLst.Add(Value)
                        RetValCol.Add(NewColLst)
                    End If
                Next
                ' New lists are collected first and appended afterwards, because RetVals cannot be
                ' changed while the loop above enumerates it.
                For Each NewCol As List(Of Guid) In RetValCol
                    RetVals.Add(NewCol)
                Next
                Dim NewCol2 As New List(Of Guid)
                NewCol2.Add(Value)
                RetVals.Add(NewCol2)
            Next
        End If
        ' The recursion stops after the last list of Vals has been processed.
        ListIndex = ListIndex + 1
        If ListIndex = Vals.Count Then Exit Sub

        GetValueCombinations(ListIndex, Vals, RetVals)
    End Sub

#End Region

    ''' <summary>
    ''' Finds the top-level node for FT, or adds one, then rebuilds all of its key and value
    ''' children from stored data. The scan has no early exit, so the last matching node wins.
    ''' </summary>
    Private Sub RefreshFeatureType(ByVal FT As FeatureType)
        'Try to find the ft:
        Dim FTnode As TreeNode = Nothing
        Dim node As TreeNode
        For Each node In MultiSelectTreeView1.Nodes
            Dim oFT = CType(node.Tag, FeatureType)
            If oFT.Id.Equals(FT.Id) Then
                FTnode = node
            End If
        Next
        'We did not find the ft, so we create a new one
        If FTnode Is Nothing Then
            FTnode = FeatureTypes_AddNode(FT, False, False)
        End If

        'Refresh the FT-node
        FTnode.Text = FT.Name
        FTnode.Tag = FT
        ' Child nodes are cleared and reloaded rather than patched, so keys or values removed from
        ' storage also disappear from the tree.
        FTnode.Nodes.Clear()

        Dim Keys As New Keys
        Keys.FillByFeatureType(FT.Id)

        For Each Key As Key In Keys
            Dim keyNode As TreeNode
            keyNode = Keys_AddNode(FTnode, Key, False, False, False)
            Dim values As New Values
            values.FillByKey(Key.Id)
            For Each Val As Value In values
                Values_AddNode(keyNode, Val, False, False, False)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Finds or adds the nodes for FT and Key, reloads only that key's values, and then selects the
    ''' key node.
    ''' </summary>
    Private Sub RefreshKey(ByVal FT As FeatureType, ByVal Key As Key)
        'Try to find the ft:
        Dim FTnode As TreeNode = Nothing
        Dim node As TreeNode
        For Each node In MultiSelectTreeView1.Nodes
            Dim oFT = CType(node.Tag, FeatureType)
            If oFT.Id.Equals(FT.Id) Then
                FTnode = node
            End If
        Next
        'We did not find the ft, so we create a new one
        If FTnode Is Nothing Then
            FTnode = FeatureTypes_AddNode(FT, False, False)
        End If
        Dim keyNode As TreeNode = Nothing
        For Each child As TreeNode In FTnode.Nodes
            Dim oKey = CType(child.Tag, Key)
            If oKey.Id.Equals(Key.Id) Then
                keyNode = child
            End If
        Next
        If keyNode Is Nothing Then
            keyNode = Keys_AddNode(FTnode, Key, False, False, False)
        End If
        keyNode.Text = Key.Caption
        keyNode.Tag = Key
        Dim values As New Values
        values.FillByKey(Key.Id)
        keyNode.Nodes.Clear()
        For Each Val As Value In values
            Values_AddNode(keyNode, Val, False, False, False)
        Next

        ' The multi-selection is cleared before the single key node is selected.
        MultiSelectTreeView1.SelectedNodes = Nothing
        MultiSelectTreeView1.SelectedNode = keyNode
    End Sub

    ''' <summary>
    ''' Updates one value node in place from oValue without reloading it. The search covers the key
    ''' level of every feature type, and nothing happens if the key is not shown.
    ''' </summary>
    Private Sub RefreshValue(ByVal oKey As Key, ByVal oValue As Value)
        'Try to find the key:
        Dim keyNode As TreeNode = Nothing
        Dim node As TreeNode
        For Each node In MultiSelectTreeView1.Nodes
            For Each Child As TreeNode In node.Nodes
                Dim key = CType(Child.Tag, Key)
                If key.Id.Equals(oKey.Id) Then
                    keyNode = Child
                End If
            Next
        Next
        'We did not find the key, so we cannot refresh the node.
        If keyNode Is Nothing Then
            Exit Sub
        End If

        'Try to find the value:
        Dim ValueNode As TreeNode = Nothing
        For Each Child As TreeNode In keyNode.Nodes
            Dim Val = CType(Child.Tag, Value)
            If Val.Id.Equals(oValue.Id) Then
                ValueNode = Child
            End If
        Next
        'We did not find the Valuee, so we create a new one
        If ValueNode Is Nothing Then
            ' A missing value node is added under the key that was found.
            ValueNode = Values_AddNode(keyNode, oValue, False, False, False)
        End If

        ValueNode.Text = oValue.Name
        ValueNode.Tag = oValue

    End Sub

    ''' <summary>
    ''' Linear search that compares each Guid with Equals.
    ''' </summary>
    Private Function GuidInList(ByVal GuidList As List(Of Guid), ByVal Id As Guid) As Boolean
        For Each oguid As Guid In GuidList
            If oguid.Equals(Id) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Looks only at rows already in dsBase, not at the database.
    ''' </summary>
    Private Function FeatureCaseExists(ByVal dsBase As dsPartsFeaturesProcesses, ByVal FeatureCaseId As Guid) As Boolean
        For Each FC As dsPartsFeaturesProcesses.tblFeatureCaseRow In dsBase.tblFeatureCase
            If FC.FeatureCaseId.Equals(FeatureCaseId) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Like FeatureCaseExists, this checks only the in-memory tblProcess rows of dsBase.
    ''' </summary>
    Private Function ProcessExists(ByVal dsBase As dsPartsFeaturesProcesses, ByVal ProcessId As Guid) As Boolean
        For Each proc As dsPartsFeaturesProcesses.tblProcessRow In dsBase.tblProcess
            If proc.Id.Equals(ProcessId) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Copies the variables of the original key/value pair into dsBase under the new KeyId and
    ''' ValueId. The rows are only added to dsBase and are not saved here.
    ''' </summary>
    Private Sub Paste_AddValueVariable(ByRef dsBase As dsPartsFeaturesProcesses, ByVal OriginalKeyId As Guid, ByVal OriginalValueId As Guid, ByVal KeyId As Guid, ByVal ValueId As Guid)

        Dim valuevariables As New dsPartsFeaturesProcesses
        ' Only tblValueVariable is filled, so constraints are turned off so that relations to
        ' tables left empty cannot throw during the fill.
        valuevariables.EnforceConstraints = False
        valuevariables.tblValueVariableTableAdapter.FillByKeyId_ValueId(valuevariables.tblValueVariable, OriginalKeyId, OriginalValueId)
        For Each VarValue As dsPartsFeaturesProcesses.tblValueVariableRow In valuevariables.tblValueVariable.Rows
            Dim newValueVar As dsPartsFeaturesProcesses.tblValueVariableRow = dsBase.tblValueVariable.NewtblValueVariableRow
            With newValueVar
                .KeyID = KeyId
                .ValueID = ValueId
                .VariableName = VarValue.VariableName
                .VariableValue = VarValue.VariableValue
            End With
            dsBase.tblValueVariable.Rows.Add(newValueVar)
        Next
    End Sub

#End Region

#Region "Sub to set selected node(s)" 

    ''' <summary>
    ''' Looks for the combo item with this Id and sets m_CMPartTypes.Position to that item's index.
    ''' An empty Id, or an Id with no match, leaves the position unchanged.
    ''' </summary>
    Public Sub SetSelectedPartType(ByVal Id As Guid)

        If Id.Equals(Guid.Empty) Then Exit Sub
        Dim i As Integer = 0
        For Each oItem As Object In ComboBoxPartTypes.Items
            Dim PartType As PartType = CType(oItem, PartType)
            If PartType.Id.Equals(Id) Then
                m_CMPartTypes.Position = i
            End If
            i = i + 1
        Next
    End Sub

    ''' <summary>
    ''' Restores a selection saved by SaveUserSettings, in this order: the key if KeyId is given and
    ''' found, otherwise the values listed in Vals, otherwise the feature type node itself.
    ''' </summary>
    Public Sub SetSelectedNodes(ByVal FeatureTypeId As Guid, ByVal KeyId As Guid, ByVal Vals As Specialized.StringCollection)
        'Find the featuretype,key, value
        If FeatureTypeId.Equals(Guid.Empty) Then Exit Sub
        Dim NodesToReturn As NodesCollection

        For Each FTNode As TreeNode In MultiSelectTreeView1.Nodes
            Dim FT As FeatureType = CType(FTNode.Tag, FeatureType)
            If FT.Id.Equals(FeatureTypeId) Then
                ' If KeyId is given but not found under this feature type, the code falls through
                ' to the Vals or feature-type branch below.
                If Not KeyId.Equals(Guid.Empty) Then
                    For Each KeyNode As TreeNode In FTNode.Nodes
                        Dim Key As Key = CType(KeyNode.Tag, Key)
                        If Key.Id.Equals(KeyId) Then
                            NodesToReturn = New NodesCollection
                            NodesToReturn.Add(KeyNode)
                            MultiSelectTreeView1.SelectedNodes = NodesToReturn
                            KeyNode.EnsureVisible()
                            Exit Sub
                        End If
                    Next
                End If
                If Not Vals Is Nothing Then
                    NodesToReturn = New NodesCollection
                    MultiSelectTreeView1.SelectedNodes.Clear()
                    For Each keynode As TreeNode In FTNode.Nodes
                        For Each ValueNode As TreeNode In keynode.Nodes
                            Dim Val As Value = CType(ValueNode.Tag, Value)
                            For Each ss As String In Vals
                                ' Each entry must be a Guid string as written by SaveUserSettings;
                                ' New Guid throws on any other format.
                                Dim GuidVal = New Guid(ss)
                                If Val.Id.Equals(GuidVal) Then
                                    NodesToReturn.Add(ValueNode)
                                    ValueNode.EnsureVisible()
                                End If
                            Next
                        Next
                    Next
                    MultiSelectTreeView1.SelectedNodes = NodesToReturn
                    Exit Sub
                Else
                    NodesToReturn = New NodesCollection
                    NodesToReturn.Add(FTNode)
                    MultiSelectTreeView1.SelectedNodes = NodesToReturn
                    FTNode.EnsureVisible()
                End If
            End If
        Next
    End Sub

#End Region

#Region "Save Selected Tag" 

    ''' <summary>
    ''' Saves the current part type and the three filters first, then the selection, which is
    ''' described by the type of the first selected node's Tag.
    ''' </summary>
    Public Sub SaveUserSettings()
        Dim oPartType As PartType = PartTypes_GetCurrent()
        If Not oPartType Is Nothing Then
            m_CYBERIOSettings.PartId = oPartType.Id
        End If
        m_CYBERIOSettings.espFeatureTypeFilter = Me.FeatureTypeFilter
        m_CYBERIOSettings.UnitFilter = Me.FeatureUnitFilter
        m_CYBERIOSettings.FeatureViewFilter = Me.FeatureViewFilter
        m_CYBERIOSettings.Save()

        If MultiSelectTreeView1.SelectedNodes.Count > 0 Then
            Dim node As TreeNode = MultiSelectTreeView1.SelectedNodes(0)
            ' A feature-type selection clears KeyId and Values, so SetSelectedNodes restores it
            ' through its last branch.
            If node.Tag.GetType.Equals(GetType(FeatureType)) Then
                Dim ft As FeatureType = CType(node.Tag, FeatureType)
                m_CYBERIOSettings.FeatureTypeId = ft.Id
                m_CYBERIOSettings.KeyId = Guid.Empty
                m_CYBERIOSettings.Values = Nothing
                m_CYBERIOSettings.Save()
                Exit Sub

            ElseIf node.Tag.GetType.Equals(GetType(Key)) Then
                Dim oKey As Key = CType(node.Tag, Key)
                m_CYBERIOSettings.KeyId = oKey.Id

                ' Key nodes sit one level below their feature type, so the parent's Tag gives the
                ' FeatureTypeId.
                Dim ft As FeatureType = CType(node.Parent.Tag, FeatureType)
                m_CYBERIOSettings.FeatureTypeId = ft.Id
                m_CYBERIOSettings.Values = Nothing
                m_CYBERIOSettings.Save()
                Exit Sub

            ElseIf node.Tag.GetType.Equals(GetType(Value)) Then
                Dim Vals As New Specialized.StringCollection
                Dim oValue As Value
                ' Every selected node is cast to Value, so this branch expects the selection to
                ' contain only value nodes.
                For Each SelectedNode As TreeNode In MultiSelectTreeView1.SelectedNodes
                    oValue = CType(SelectedNode.Tag, Value)
                    Vals.Add(oValue.Id.ToString)
                Next
                m_CYBERIOSettings.Values = Vals

                ' Value nodes sit two levels below their feature type. KeyId is cleared so that
                ' SetSelectedNodes takes the Vals branch. This branch does not exit and relies on
                ' the Save at the end.
                Dim ft As FeatureType = CType(node.Parent.Parent.Tag, FeatureType)
                m_CYBERIOSettings.FeatureTypeId = ft.Id
                m_CYBERIOSettings.KeyId = Guid.Empty

            End If
        Else
            ' With no selection, the saved selection is cleared completely.
            m_CYBERIOSettings.FeatureTypeId = Guid.Empty
            m_CYBERIOSettings.KeyId = Guid.Empty
            m_CYBERIOSettings.Values = Nothing
        End If
        m_CYBERIOSettings.Save()

    End Sub

#End Region

#Region "Set Filter Programmatically" 

    ''' <summary>
    ''' Sets all three filters with repopulation suppressed, so FeatureTypes_Populate runs once
    ''' instead of once per setter. OnFilterChange is still raised three times.
    ''' </summary>
    Public Sub SetAllFilters(ByVal FeaViewFilter As ViewFilter, ByVal FeaTypeFilter As TypeFilter, ByVal FeatureUnitFilter As UnitFilter)
        Me.FeatureTypes_IgnorePopulate = True 'ignore the repopulate of the features because it will repopulate in the end bye calling it explicitly.
        Me.FeatureViewFilter = FeaViewFilter
        Me.FeatureTypeFilter = FeaTypeFilter
        Me.FeatureUnitFilter = FeatureUnitFilter
        Me.FeatureTypes_IgnorePopulate = False
        FeatureTypes_Populate()

    End Sub

#End Region

#Region "Filter Triggers for filter changes" 

    ''' <summary>
    ''' Every filter setter raises OnFilterChange before it repopulates, and skips the repopulation
    ''' while FeatureTypes_IgnorePopulate is True.
    ''' </summary>
    Public Property FeatureUnitFilter() As UnitFilter
        Get
            Return m_UnitFilter
        End Get
        Set(ByVal Value As UnitFilter)
            m_UnitFilter = Value
            RaiseEvent OnFilterChange(Me, Nothing)
            If Me.FeatureTypes_IgnorePopulate = False Then
                FeatureTypes_Populate()
            End If
        End Set
    End Property

    Public Property FeatureViewFilter() As ViewFilter
        Get
            Return m_ViewFilter
        End Get
        Set(ByVal Value As ViewFilter)
            m_ViewFilter = Value
            ' Only ByPartType loads part types and enables their group box; Any and Unassigned
            ' empty the list and disable the box.
            Select Case m_ViewFilter
                Case ViewFilter.Any
                    Me.GroupBoxParttypes.Enabled = False
                    m_PartTypes.Clear()
                Case ViewFilter.ByPartType
                    Me.GroupBoxParttypes.Enabled = True
                    m_PartTypes.Fill()
                Case ViewFilter.Unassigned
                    Me.GroupBoxParttypes.Enabled = False
                    m_PartTypes.Clear()
            End Select
            RaiseEvent OnFilterChange(Me, Nothing)

            If Me.FeatureTypes_IgnorePopulate = False Then
                FeatureTypes_Populate()
            End If
        End Set
    End Property

    Public Property FeatureTypeFilter() As TypeFilter
        Get
            Return m_TypeFilter
        End Get
        Set(ByVal Value As TypeFilter)
            m_TypeFilter = Value

            RaiseEvent OnFilterChange(Me, Nothing)
            If Me.FeatureTypes_IgnorePopulate = False Then
                FeatureTypes_Populate()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Shorthand that passes False for both flags of the three-argument overload.
    ''' </summary>
    Private Function FeatureTypes_AddNode(ByVal FT As FeatureType) As TreeNode
        Return FeatureTypes_AddNode(FT, False, False)
    End Function

#End Region

#Region "Declarations" 

#End Region

End Class
