' Manages part types, their feature types and the feature types' keys, shown in a multi-select
' tree with part types tracked by the currency manager m_CMPartTypes. The current part type,
' together with the view, type and unit filters, drives FeatureTypes_Populate, which refills
' m_FeatureTypes and rebuilds the tree through PopulateTree. Feature type nodes carry a
' FeatureType in Tag, and that object's own Tag lazily holds its Keys collection; key nodes carry
' a Key whose Tag holds its Values. Most edits check a permission first, change a collection, save
' it and reactivate the parent form, while the membership dialogs end by repopulating the feature
' types.
Option Strict Off
Option Explicit On
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Database
Imports System.IO

Partial Friend Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

#Region "FeatureType Functions"


    ''' <summary>
    ''' Builds a top-level tree node for a feature type. Later code such as Keys_AddNew and
    ''' FeatureTypes_EditFT_Keys casts the feature type's Tag to Keys, so this method loads that
    ''' collection here if it is missing.
    ''' </summary>
    Private Function FeatureTypes_AddNode(ByVal FT As FeatureType, ByVal bSelect As Boolean, ByVal bEditMode As Boolean) As System.Windows.Forms.TreeNode
        Dim NewNode As New System.Windows.Forms.TreeNode()

        NewNode.Text = FT.Name
        NewNode.Tag = FT

        ' Keys are fetched only when the feature type has no Tag yet, so a feature type shown
        ' again keeps the collection it already holds.
        If FT.Tag Is Nothing Then
            Dim tempKeys As New Keys
            tempKeys.FillByFeatureType(FT.Id)
            FT.Tag = tempKeys
        End If

        SetFeatureTypeImage(FT, NewNode)

        MultiSelectTreeView1.Nodes.Add(NewNode)

        If bSelect Then
            MultiSelectTreeView1.SelectedNode = NewNode
        End If

        ' BeginEdit throws InvalidOperationException unless LabelEdit is enabled, so LabelEdit is
        ' switched on first; it is left on afterwards.
        If bEditMode Then
            MultiSelectTreeView1.LabelEdit = True
            NewNode.BeginEdit()
        End If

        Return NewNode

    End Function

    ''' ---------------------------------------------------------------------------------
    ''' <summary>
    ''' This function sets the image for the FeatureType,
    '''   based on its feature type and whether it is shared or not
    ''' </summary>
    ''' ---------------------------------------------------------------------------------
    Public Sub SetFeatureTypeImage(ByVal FT As FeatureType, ByRef xNode As TreeNode)
        ' Picks the node icon from one of six feature kinds, using the "shared" variant when
        ' IsShared is true. SelectedImageKey and ImageKey are given the same key so the icon does
        ' not change on selection; any other kind leaves the node's image keys untouched.
        With FT
            Select Case FT.espFeatureType
                Case DataBaseConstants.espFeatureType.espFreeFormFeature
                    If .IsShared() Then
                        xNode.SelectedImageKey = "freeformfeatureshared"
                        xNode.ImageKey = xNode.SelectedImageKey
                    Else
                        xNode.SelectedImageKey = "freeformfeature"
                        xNode.ImageKey = xNode.SelectedImageKey
                    End If

                Case DataBaseConstants.espFeatureType.espChainFeature
                    If .IsShared() Then
                        xNode.SelectedImageKey = "featurechainshared"
                        xNode.ImageKey = xNode.SelectedImageKey
                    Else
                        xNode.SelectedImageKey = "featurechain"
                        xNode.ImageKey = xNode.SelectedImageKey
                    End If

                Case DataBaseConstants.espFeatureType.espPtopFeature
                    If .IsShared() Then
                        xNode.SelectedImageKey = "featureptopshared"
                        xNode.ImageKey = xNode.SelectedImageKey
                    Else
                        xNode.SelectedImageKey = "featureptop"
                        xNode.ImageKey = xNode.SelectedImageKey
                    End If

                Case DataBaseConstants.espFeatureType.espFeatureSet
                    If .IsShared() Then
                        xNode.SelectedImageKey = "featuresetshared"
                        xNode.ImageKey = xNode.SelectedImageKey
                    Else
                        xNode.SelectedImageKey = "featureset"
                        xNode.ImageKey = xNode.SelectedImageKey
                    End If

                Case DataBaseConstants.espFeatureType.espRuledFeature
                    If .IsShared() Then
                        xNode.SelectedImageKey = "featureruledshared"
                        xNode.ImageKey = xNode.SelectedImageKey
                    Else
                        xNode.SelectedImageKey = "featureruled"
                        xNode.ImageKey = xNode.SelectedImageKey
                    End If

                Case DataBaseConstants.espFeatureType.espDraftConicFeature
                    If .IsShared() Then
                        xNode.SelectedImageKey = "featuredraftshared"
                        xNode.ImageKey = xNode.SelectedImageKey
                    Else
                        xNode.SelectedImageKey = "featuredraft"
                        xNode.ImageKey = xNode.SelectedImageKey
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Requires Update permission. Each selected top-level feature type is detached from its parent
    ''' part-type collection and saved on its own before its node is removed, so one pass can save
    ''' several times.
    ''' </summary>
    Public Sub FeatureTypes_RemovefromPartTypes()
        Dim oFT As FeatureType

        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Update) = False Then Exit Sub

        Dim Nodes As List(Of TreeNode) = Selection_GetParentFeatureTypeNodes()
        For Each ParentNode As TreeNode In Nodes
            ' Each node's Tag is assumed to hold a FeatureType, as set by FeatureTypes_AddNode.
            oFT = ParentNode.Tag
            oFT.GetParentFeatureTypes().RemoveFromPartType(oFT)
            oFT.GetParentFeatureTypes().SaveChanges()

            Me.ParentForm.Activate()
            ParentNode.Remove()
        Next

    End Sub

    ''' ---------------------------------------------------------------------------------
    ''' <summary>
    ''' This function adds a feature to the Mastercollection
    '''   First, then it adds it to the tree
    ''' </summary>
    ''' <param name="FeatureTypeFilter"></param>
    ''' ---------------------------------------------------------------------------------
    Public Sub FeatureTypes_AddNew(ByVal FeatureTypeFilter As TypeFilter)
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        ' Any unit value under 70 is replaced by the user's default technology unit. If reading
        ' the settings throws, 70 is used instead. For example, 75 is kept, while 10 becomes the
        ' settings default, or 70 on failure.
        Dim FU As Integer = CType(FeatureUnitFilter, Integer)

        With New CYBERIOSettings.Settings
            Try
                If FU < 70 Then FU = .UserTechnology.DefaultNewTechnologyUnit
            Catch ex As Exception
                If FU < 70 Then FU = 70
            End Try
        End With

        ' The new feature type gets a fresh Guid, the default name from resources, the unit
        ' resolved above and the type filter's integer value as its feature type.
        Dim f As New FeatureType(Guid.NewGuid(), My.Resources.String120, FU, CInt(FeatureTypeFilter))
        m_FeatureTypes.Add(f)
        ' The node is selected and opened for label editing before SaveChanges runs, so the name
        ' saved at this point is still the default resource string.
        FeatureTypes_AddNode(f, True, True)
        m_FeatureTypes.SaveChanges()

        Me.ParentForm.Activate()
    End Sub

    ''' <summary>
    ''' Does nothing while FeatureTypes_IgnorePopulate is set. Otherwise it clears the collection
    ''' and raises OnFeatureCaseChanged with all Nothing arguments, so listeners see no selection.
    ''' It then picks one of four fill methods per view filter, depending on which of the unit and
    ''' type filters is Any, and redraws with PopulateTree.
    ''' </summary>
    Public Sub FeatureTypes_Populate()
        Dim xPartType As PartType

        If FeatureTypes_IgnorePopulate = True Then Exit Sub

        m_FeatureTypes.Clear()
        RaiseEvent OnFeatureCaseChanged(Me, New FeatureCaseChangedEventArgs(Nothing, Nothing, Nothing))

        Select Case FeatureViewFilter
            Case ViewFilter.ByPartType
                xPartType = PartTypes_GetCurrent()
                ' With no current part type the method returns after clearing the collection,
                ' without calling PopulateTree.
                If xPartType Is Nothing Then Exit Sub

                ' Example: a unit filter of Any with a specific type filter skips this branch and
                ' loads through FillByPartType_espFeatureType.
                If FeatureUnitFilter <> UnitFilter.Any AndAlso FeatureTypeFilter <> TypeFilter.Any Then
                    m_FeatureTypes.FillByPartType_espFeatureType_Unit(xPartType.Id, FeatureTypeFilter, FeatureUnitFilter)
                    PopulateTree()
                ElseIf FeatureUnitFilter = UnitFilter.Any AndAlso FeatureTypeFilter <> TypeFilter.Any Then
                    m_FeatureTypes.FillByPartType_espFeatureType(xPartType.Id, FeatureTypeFilter)
                    PopulateTree()
                ElseIf FeatureUnitFilter <> UnitFilter.Any AndAlso FeatureTypeFilter = TypeFilter.Any Then
                    m_FeatureTypes.FillByPartType_Unit(xPartType.Id, FeatureUnitFilter)
                    PopulateTree()
                ElseIf FeatureUnitFilter = UnitFilter.Any AndAlso FeatureTypeFilter = TypeFilter.Any Then
                    m_FeatureTypes.FillByPartType(xPartType.Id)
                    PopulateTree()
                End If
                Exit Sub

            Case ViewFilter.Any
                If FeatureUnitFilter <> UnitFilter.Any AndAlso FeatureTypeFilter <> TypeFilter.Any Then
                    m_FeatureTypes.FillByespFeatureType_Unit(CInt(FeatureTypeFilter), FeatureUnitFilter)
                    PopulateTree()
                ElseIf FeatureUnitFilter = UnitFilter.Any AndAlso FeatureTypeFilter <> TypeFilter.Any Then
                    m_FeatureTypes.FillByespFeatureType(CInt(FeatureTypeFilter))
                    PopulateTree()
                ElseIf FeatureUnitFilter <> UnitFilter.Any AndAlso FeatureTypeFilter = TypeFilter.Any Then
                    m_FeatureTypes.FillByUnit(FeatureUnitFilter)
                    PopulateTree()
                ElseIf FeatureUnitFilter = UnitFilter.Any AndAlso FeatureTypeFilter = TypeFilter.Any Then
                    m_FeatureTypes.Fill()
                    PopulateTree()
                End If
                Exit Sub

            ' Unassigned loads through the orphan fill methods; note that the combined one takes
            ' the unit before the type. A view filter matching none of the cases fills nothing and
            ' does not redraw.
            Case ViewFilter.Unassigned
                If FeatureUnitFilter <> UnitFilter.Any AndAlso FeatureTypeFilter <> TypeFilter.Any Then
                    m_FeatureTypes.FillByOrphans_Unit_espFeatureType(FeatureUnitFilter, FeatureTypeFilter)
                    PopulateTree()
                ElseIf FeatureUnitFilter = UnitFilter.Any AndAlso FeatureTypeFilter <> TypeFilter.Any Then
                    m_FeatureTypes.FillByOrphans_espFeatureType(FeatureTypeFilter)
                    PopulateTree()
                ElseIf FeatureUnitFilter <> UnitFilter.Any AndAlso FeatureTypeFilter = TypeFilter.Any Then
                    m_FeatureTypes.FillByOrphans_Unit(FeatureUnitFilter)
                    PopulateTree()
                ElseIf FeatureUnitFilter = UnitFilter.Any AndAlso FeatureTypeFilter = TypeFilter.Any Then
                    m_FeatureTypes.FillByOrphansOnly()
                    PopulateTree()
                End If
        End Select

    End Sub

#End Region
#Region "Part Types CurrencyManger and Functions"

    ''' <summary>
    ''' Returns Nothing when the currency manager has no position (-1, as for an empty list) or its
    ''' current item is null.
    ''' </summary>
    Public Function PartTypes_GetCurrent() As PartType
        If m_CMPartTypes.Position > -1 AndAlso Not m_CMPartTypes.Current Is Nothing Then Return DirectCast(m_CMPartTypes.Current, PartType)

        Return Nothing
    End Function

#Region "Import/Export Functions"

    ''' ---------------------------------------------------------------------------------
    ''' <summary>
    ''' This function sets up an import of the XML
    ''' </summary>
    ''' ---------------------------------------------------------------------------------
    Public Sub PartTypes_Import()
        Dim blnOverwrite As Boolean
        Dim strFile As String
        Dim DialogResult02 As DialogResult

        ' A cancelled dialog yields an empty file name, which fails the File.Exists check below
        ' and ends the import.
        strFile = GetXMLImportFile()

        If Not File.Exists(strFile) Then Exit Sub

        'Settle any decisions about what to do before doing it!
        DialogResult02 = DialogResult.None
        ' The question is asked before anything is cleared, so Cancel leaves all data untouched.
        ' Yes imports with overwrite, and No imports without it.
        DialogResult02 = MessageBox.Show(My.Resources.String114, UIManager.AppName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        Select Case DialogResult02
            Case DialogResult.Cancel
                Exit Sub
            Case DialogResult.Yes
                blnOverwrite = True
            Case DialogResult.No
                blnOverwrite = False
        End Select

        ' OnNoTreeData is raised both before and after the collections and tree are cleared.
        RaiseEvent OnNoTreeData(Me, Nothing)

        'Clear the TPT collection and the Feature Types 
        m_PartTypes.Clear()
        ' Part types, feature types and tree nodes are emptied before ImportXML runs. The currency
        ' managers themselves are left in place.
        m_FeatureTypes.Clear()
        MultiSelectTreeView1.Nodes.Clear()
        'these do not close associated currency managers?  (Yes, and shouldn't!)

        'reset the MultiSelectTreeView1.Tag collections
        RaiseEvent OnNoTreeData(Me, Nothing)
        m_ImportExport.ImportXML(strFile, blnOverwrite)

    End Sub

    ''' <summary>
    ''' Exports only the current part type, by Id. It does nothing without a current part type or
    ''' when the save dialog returns an empty name.
    ''' </summary>
    Public Sub PartTypes_ExportCurrent()
        Dim oPTT As PartType = PartTypes_GetCurrent()
        If oPTT Is Nothing Then Exit Sub

        Dim strFile As String = GetXMLSaveFileName()
        If strFile = "" Then Exit Sub
        m_ImportExport.ExportToXML(oPTT.Id, strFile)
    End Sub

    Public Sub PartTypes_Export()
        'Get the filename to export to
        Dim strFile As String = GetXMLSaveFileName()
        If strFile = "" Then Exit Sub

        'Call import-export to export all part types to the file
        m_ImportExport.ExportToXML(strFile)
    End Sub

    ''' <summary>
    ''' Returns the dialog's FileName whatever button was pressed, so Cancel yields an empty string,
    ''' which the callers test for. DoEvents processes pending messages after the dialog is
    ''' disposed.
    ''' </summary>
    Private Function GetXMLSaveFileName() As String
        GetXMLSaveFileName = ""

        Dim result02 As System.Windows.Forms.DialogResult
        Dim SaveDialog As New System.Windows.Forms.SaveFileDialog
        With SaveDialog
            .Filter = My.Resources.String115 + " (*.xml)|*.xml"
            .RestoreDirectory = True
            .Title = My.Resources.String116
            .AddExtension = True
        End With

        result02 = SaveDialog.ShowDialog()
        GetXMLSaveFileName = SaveDialog.FileName
        SaveDialog.Dispose()

        Application.DoEvents()
    End Function

    ''' <summary>
    ''' CheckFileExists and CheckPathExists make the dialog accept only an existing file. Cancel
    ''' returns an empty FileName.
    ''' </summary>
    Private Function GetXMLImportFile() As String
        GetXMLImportFile = ""

        Dim result02 As System.Windows.Forms.DialogResult
        Dim OpenDialog As New System.Windows.Forms.OpenFileDialog
        With OpenDialog
            .Filter = My.Resources.String115 + " (*.xml)|*.xml"
            .RestoreDirectory = True
            .Title = My.Resources.String117
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
        End With

        result02 = OpenDialog.ShowDialog()
        GetXMLImportFile = OpenDialog.FileName
        OpenDialog.Dispose()

        Application.DoEvents()
    End Function

#End Region

    ''' <summary>
    ''' Requires Insert permission. The ProcessTechnologyUI dialog edits the new part type and
    ''' returns False on cancel, in which case nothing is added or saved.
    ''' </summary>
    Public Sub PartTypes_AddNew()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        Dim f As New ProcessTechnologyUI
        Dim p As New PartType(Guid.NewGuid(), My.Resources.String118)
        Dim r As Boolean = f.AddPartType(p, Me.ParentForm)

        If Not r Then Exit Sub

        m_PartTypes.Add(p)
        SaveChanges()

        Me.ParentForm.Activate()
        ' After saving, the list is searched for the new part type's Id, and setting Position to
        ' its index makes it the current part type. If it is not found, the position stays
        ' unchanged.
        For i As Integer = 0 To m_CMPartTypes.List.Count - 1
            If CType(m_CMPartTypes.List(i), PartType).Id.Equals(p.Id) Then
                m_CMPartTypes.Position = i
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Requires Update permission, and saves only when the edit dialog reports success.
    ''' </summary>
    Public Sub PartTypes_Edit()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Update) = False Then Exit Sub

        Dim fe As New ProcessTechnologyUI
        Dim PT As PartType = PartTypes_GetCurrent()
        If PT Is Nothing Then Exit Sub

        Dim result As Boolean = fe.EditPartType(PT, Me.ParentForm)
        If Not result Then Exit Sub

        SaveChanges()
        Me.ParentForm.Activate()

    End Sub

    Public Sub PartTypes_Delete()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Delete) = False Then Exit Sub

        Dim PT As PartType = PartTypes_GetCurrent()
        If PT Is Nothing Then Exit Sub

        ' The confirmation text joins resource strings around the part type's name. Only Yes
        ' proceeds.
        Dim result01 As System.Windows.Forms.DialogResult = MessageBox.Show(My.Resources.String67 & " " & PT.Name & My.Resources.String121 & ControlChars.CrLf & ControlChars.CrLf & My.Resources.String5, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result01 = DialogResult.Yes Then
            Application.DoEvents()
            m_PartTypes.Remove(PT)
            ' Feature types and tree nodes belonging to the removed part type are cleared before
            ' the save.
            m_FeatureTypes.Clear()
            MultiSelectTreeView1.Nodes.Clear()
            SaveChanges()
            Me.ParentForm.Activate()

            ' Moves to the first remaining part type, or to -1 when none is left.
            If m_CMPartTypes.Count > 0 Then
                m_CMPartTypes.Position = 0
            Else
                m_CMPartTypes.Position = -1
            End If

            ' The handler is called directly because setting Position to the value it already has
            ' (for example 0 staying 0) raises no PositionChanged, and the feature view would
            ' otherwise not refresh.
            m_CMPartTypes_PositionChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Saves only the part types collection, and only when it reports changes. The parent form is
    ''' reactivated either way.
    ''' </summary>
    Public Sub SaveChanges()

        If m_PartTypes.HasChanges() Then m_PartTypes.SaveChanges()
        Me.ParentForm.Activate()

    End Sub

#End Region

#Region "Keys Functions"

    ''' <summary>
    ''' Plain add with no selecting, expanding or label editing, used when rebuilding many key nodes
    ''' at once.
    ''' </summary>
    Private Function Keys_AddNode(ByVal ParentNode As TreeNode, ByVal oKey As Key) As TreeNode
        Return Keys_AddNode(ParentNode, oKey, False, False, False)
    End Function

    ''' <summary>
    ''' Attaches a key under a feature type node and loads the key's Values into its Tag the first
    ''' time it is shown. Shared keys get the "featurekeyshared" icon.
    ''' </summary>
    Private Function Keys_AddNode(ByVal ParentNode As TreeNode, ByVal OKey As Key, ByVal bSelect As Boolean, ByVal bExpand As Boolean, ByVal bEditMode As Boolean) As TreeNode
        Dim NewNode As New TreeNode()

        NewNode.Text = OKey.Caption
        NewNode.Tag = OKey

        If OKey.Tag Is Nothing Then
            Dim NewValues As New Values
            NewValues.FillByKey(OKey.Id)
            OKey.Tag = NewValues
        End If

        If OKey.IsShared() Then
            NewNode.SelectedImageKey = "featurekeyshared"
            NewNode.ImageKey = "featurekeyshared"
        Else
            NewNode.SelectedImageKey = "featurekey"
            NewNode.ImageKey = "featurekey"
        End If

        ParentNode.Nodes.Add(NewNode)
        ' The parent is expanded before EnsureVisible so that the new child can actually be
        ' scrolled into view.
        If bExpand Then ParentNode.Expand()
        If bExpand Then NewNode.EnsureVisible()
        If bSelect Then MultiSelectTreeView1.SelectedNode = NewNode

        If bEditMode Then
            MultiSelectTreeView1.LabelEdit = True
            NewNode.BeginEdit()
        End If

        Return NewNode
    End Function

#End Region

#Region "Top-Down Functions"

    ''' <summary>
    ''' Returns a node only when exactly one top-level feature type is selected. No selection, or
    ''' several, gives Nothing.
    ''' </summary>
    Public Function Selection_GetRootFeatureTypeNode() As System.Windows.Forms.TreeNode
        Dim nodes As List(Of TreeNode) = Selection_GetParentFeatureTypeNodes()

        If nodes Is Nothing Then Return Nothing
        If nodes.Count <> 1 Then Return Nothing

        Return nodes(0)
    End Function

    ''' <summary>
    ''' Same rule as Selection_GetRootFeatureTypeNode, but returns the FeatureType from the node's
    ''' Tag.
    ''' </summary>
    Public Function Selection_GetRootFeatureType() As FeatureType
        Dim nodes As List(Of TreeNode) = Selection_GetParentFeatureTypeNodes()

        If nodes Is Nothing Then Return Nothing
        If nodes.Count <> 1 Then Return Nothing

        Return DirectCast(nodes(0).Tag, FeatureType)
    End Function

    ''' <summary>
    ''' Needs exactly one selected key and Insert permission. After the member dialog returns OK,
    ''' the whole feature type list is repopulated, since memberships may have changed.
    ''' </summary>
    Public Sub Keys_EditKeys_FT()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        Dim k As Key = Selection_GetSingleSelectedKey()
        If k Is Nothing Then Exit Sub
        Dim fe As New frmEditKeyFeatureTypeMembers(k)
        Dim dr As DialogResult = fe.ShowDialog(Me)
        If dr <> DialogResult.OK Then Exit Sub
        FeatureTypes_Populate()
    End Sub

#End Region

#Region "Bottom-Up Functions"

    Public Sub PartTypes_EditPartTypes_FT()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        Dim PT As PartType = PartTypes_GetCurrent()
        If PT Is Nothing Then Exit Sub
        ' The dialog receives the loaded feature types together with the current part type. On OK
        ' the list is repopulated against the current filters.
        Dim fe As New frmEditPartTypeFeatureTypeMembers(m_FeatureTypes, PT)
        Dim dr As DialogResult = fe.ShowDialog(Me)
        If dr <> DialogResult.OK Then Exit Sub
        FeatureTypes_Populate()
    End Sub

    Public Sub FeatureTypes_EditFT_Keys()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        Dim rootNode As TreeNode = Selection_GetRootFeatureTypeNode()
        If rootNode Is Nothing Then Exit Sub

        ' Relies on FeatureTypes_AddNode having stored the Keys collection in the feature type's
        ' Tag.
        Dim KS As Keys = CType(rootNode.Tag, FeatureType).Tag
        Dim fe As New frmEditFeatureTypeKeyMembers(KS, CType(rootNode.Tag, FeatureType))
        Dim dr As DialogResult = fe.ShowDialog(Me)
        If dr <> DialogResult.OK Then Exit Sub

        ' Child nodes are cleared before the loop so that the rebuilt key list does not duplicate
        ' the existing nodes.
        rootNode.Nodes.Clear()

        For Each k As Key In KS
            Keys_AddNode(rootNode, k)
        Next

    End Sub

#End Region

#Region "Relationship Functions"

    ''' <summary>
    ''' Works on a single selected feature type. On OK the list is repopulated, because changed
    ''' part-type links can change which feature types pass the part-type view filter.
    ''' </summary>
    Public Sub FeatureTypes_EditPartTypeRelationShips()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        Dim rootNode As TreeNode = Selection_GetRootFeatureTypeNode()
        If rootNode Is Nothing Then Exit Sub

        Dim FT As FeatureType = rootNode.Tag

        Dim fe As New frmEditFeatureTypePartTypeMembers(FT)
        Dim dr As DialogResult = fe.ShowDialog(Me)
        If dr <> DialogResult.OK Then Exit Sub

        FeatureTypes_Populate()
    End Sub

#End Region

#Region "Keys"

    Public Sub Keys_AddNew()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        Dim ftn As TreeNode = Selection_GetFeatureTypeNode()
        If ftn Is Nothing Then Exit Sub

        ' The new key needs a selected feature type node. Its priority is the node's current child
        ' count plus 2; for example, with three keys shown it becomes 5.
        Dim k As New Key(Guid.NewGuid(), My.Resources.String119)
        Dim ks As Keys = CType(ftn.Tag, FeatureType).Tag

        k.BeginEdit()
        k.Priority = ftn.Nodes.Count + 2
        k.EndEdit()

        ' The key is added to the feature type's Keys collection and shown selected, expanded and
        ' in label-edit mode before the collection is saved.
        ks.Add(k)
        Keys_AddNode(ftn, k, True, True, True)   'New object...add to tree

        ks.SaveChanges()
        Me.ParentForm.Activate()
    End Sub

    ''' <summary>
    ''' Requires Update permission. Each selected key is detached from its parent key collection and
    ''' saved on its own before its node is removed from the tree.
    ''' </summary>
    Public Sub Keys_RemoveFromFeatureTypes()
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Update) = False Then Exit Sub

        Dim k As Key

        Dim Nodes As List(Of TreeNode) = Selection_GetParentKeyNodes()
        For Each ParentNode As TreeNode In Nodes
            k = DirectCast(ParentNode.Tag, Key)
            k.GetParentKeys().RemoveFromFeatureType(k)
            k.GetParentKeys().SaveChanges()
            Me.ParentForm.Activate()

            ParentNode.Remove()
        Next
    End Sub

#End Region

End Class
