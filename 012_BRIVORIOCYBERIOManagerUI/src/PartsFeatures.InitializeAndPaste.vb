' This WinForms user control shows part and feature data and copies clipboard content into the
' knowledge base. The constructor sets default filters and calls Initialize, which loads the tree
' icons, starts an import timer, creates an asynchronous ImportExport and binds the part-type
' combo box. Paste reads the custom clipboard object, adds feature types, keys or values under the
' current selection, then copies their variables and processes. m_FeatureTypePasteValues is shared
' state: Paste resets it, and Paste_AddVariables, GetValueCombinations and
' GetValsListFromOriginalValues read its original/new value pairs afterwards.
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.CYBERIOSettings
Imports BRIVORIO.KBMDAL.Enums
Imports BRIVORIO.TechEditor.UserControls
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Database

Partial Friend Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Filters start as Any, ByPartType and Any before the designer controls are built and
    ''' Initialize runs.
    ''' </summary>
    Public Sub New()
        m_UnitFilter = UnitFilter.Any
        m_ViewFilter = ViewFilter.ByPartType
        m_TypeFilter = TypeFilter.Any
        InitializeComponent()
        Initialize()
    End Sub

#Region "Pasting"

    Public Sub Paste()
        ' Without update permission on the part/feature KB manager, the paste ends silently with
        ' no message and nothing changed.
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub
        Dim customClpObj As CustomClipboardObject = CopyPasteHelper.GetCustomClipBoardObject()
        ' An empty or foreign clipboard exits before BeginProcessing, so there is no processing
        ' state left to end.
        If customClpObj Is Nothing Then Exit Sub
        ' Paired with EndProcessing below; because the Try catches every exception, EndProcessing
        ' still runs after a failed paste.
        BeginProcessing()
        Dim lstNames As List(Of String) = Me.m_FeatureTypes.GetNames()

        ' A fresh list for each paste, so pairs from an earlier paste never leak into this one.
        Me.m_FeatureTypePasteValues = New List(Of PasteValue)
        Try
            Select Case customClpObj.CustomObjectType
                Case CustomClipboardObject.ObjectType.FeatureType
                    For Each clipboardId As Guid In customClpObj.Ids
                        ' Cleared for each copied feature type, so variables and process
                        ' combinations are built only from that feature type's values.
                        Me.m_FeatureTypePasteValues.Clear()
                        Dim featuretypeId As Guid = Paste_AddFeatureType(clipboardId)
                        If Me.m_FeatureTypePasteValues.Count > 0 Then
                            Paste_AddVariables()
                        End If

                        ' copy the processes for this feature type and its values
                        If Not featuretypeId.Equals(Guid.Empty) Then
                            ' Guid.Empty means no feature type was added, so processes and the
                            ' tree refresh are skipped for this clipboard id.
                            Paste_AddProcesses(clipboardId, featuretypeId)
                            ' refresh node but dont expand (paste feature type expands it already)
                            Dim ftClpboardItems As New FeatureTypes
                            ' The pasted feature type is read back from the database by its new
                            ' id, and only the first row found is refreshed in the tree.
                            ftClpboardItems.Fill(featuretypeId)
                            If ftClpboardItems.Count > 0 Then
                                Dim pastedFeatureType As FeatureType = ftClpboardItems(0)
                                RefreshFeatureType(pastedFeatureType)
                            End If
                        End If
                    Next
                Case CustomClipboardObject.ObjectType.Key
                    ' Keys go under the feature type at the root of the selection; with no such
                    ' feature type, nothing is pasted.
                    Dim rootFeatureType As FeatureType = Selection_GetRootFeatureType
                    If Not rootFeatureType Is Nothing Then
                        For Each clipboardId As Guid In customClpObj.Ids
                            Dim pastedKey As Key = Paste_AddKey(rootFeatureType.Id, clipboardId, True)
                            If Not pastedKey Is Nothing Then
                                RefreshKey(rootFeatureType, pastedKey)
                            End If
                        Next
                        ' Variables and processes are copied once, after all keys. Source and
                        ' target ids are the same, so Paste_AddProcesses skips general rules and
                        ' copies only value-combination rules.
                        If Me.m_FeatureTypePasteValues.Count > 0 Then
                            Paste_AddVariables()
                            Paste_AddProcesses(rootFeatureType.Id, rootFeatureType.Id)
                        End If
                    End If
                Case CustomClipboardObject.ObjectType.Value
                    Dim rootFeatureType As FeatureType = Selection_GetRootFeatureType()
                    If Not rootFeatureType Is Nothing Then
                        Dim rootKey As Key = Selection_GetRootKey()
                        If Not rootKey Is Nothing Then
                            For Each clipboardId As Guid In customClpObj.Ids
                                Dim pastedValue As Value = Paste_AddValue(rootKey.Id, clipboardId, True)
                                If Not pastedValue Is Nothing Then
                                    RefreshValue(rootKey, pastedValue)
                                End If
                            Next
                            ' Processes are copied once, after all values, within the same root
                            ' feature type; the key node is then refreshed so it shows the new
                            ' values.
                            If Me.m_FeatureTypePasteValues.Count > 0 Then
                                Paste_AddProcesses(rootFeatureType.Id, rootFeatureType.Id)
                            End If
                            RefreshKey(rootFeatureType, rootKey)
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' An exception stops the remaining ids; items already saved stay in the database.
            MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EndProcessing()
    End Sub

    Private Sub Paste_AddVariables()
        If Me.m_FeatureTypePasteValues.Count = 0 Then Exit Sub
        For Each pasteVal As PasteValue In Me.m_FeatureTypePasteValues
            Dim cpVars As New Variables
            ' cpVars holds every variable already on the new key, so the existence check below
            ' also sees variables added by earlier passes of this loop.
            cpVars.FillByKeyId(pasteVal.NewValue.KeyId)

            Dim originalVars As New Variables
            ' Only the original variables of this one value are copied.
            originalVars.FillByKeyId_ValueId(pasteVal.OriginalValue.KeyId, pasteVal.OriginalValue.Id)
            For Each var As Variable In originalVars
                Dim NewVar As Variable
                ' A name already present on the new key and value is kept as is; the original's
                ' value does not overwrite it.
                If Not variableExists(pasteVal.NewValue.KeyId, pasteVal.NewValue.Id, var.Name, cpVars) Then
                    NewVar = New Variable(pasteVal.NewValue.KeyId, pasteVal.NewValue.Id, var.Name, var.Value)
                    cpVars.Add(NewVar)
                End If
            Next
            ' One save for each pasted value, after all of its missing variables are added.
            cpVars.SaveChanges()
        Next
        Me.ParentForm.Activate()
    End Sub

    ''' <summary>
    ''' A match needs the same key id, the same value id and the same name ignoring case, so "Depth"
    ''' and "DEPTH" count as one variable.
    ''' </summary>
    Private Function variableExists(ByVal Keyid As Guid, ByVal valueid As Guid, ByVal Name As String, ByRef vars As Variables) As Boolean
        For Each var As Variable In vars
            If var.KeyId.Equals(Keyid) Then
                If var.ValueId.Equals(valueid) Then
                    If LCase(var.Name).Equals(LCase(Name)) Then
                        Return True
                    End If
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' When the ids differ (a copied feature type), general rules without values are copied first.
    ''' Then, for each combination of original values, the original processes are matched against
    ''' the new feature type's processes for the mapped new values.
    ''' </summary>
    Private Sub Paste_AddProcesses(ByVal OriginalFeatureTypeId As Guid, ByVal NewFeatureTypeId As Guid)
        Dim originalProcesses As New Processes
        Dim newProcesses As New Processes

        Dim processSettings As New Settings
        ' Both the original and the new lists are filled with the same limit and ranking style, so
        ' they are queried alike.
        Dim nMaxProcesses As Integer = processSettings.ProcessManager.MaxProcesses
        Dim bShowAllVariations As Boolean = processSettings.ProcessManager.ProcessListReturnStyle = ProcessManager.ProcessReturnStyle.Ranked

        If Not OriginalFeatureTypeId.Equals(NewFeatureTypeId) Then
            originalProcesses.FillBy_FeatureType_Values(nMaxProcesses, bShowAllVariations, OriginalFeatureTypeId)
            newProcesses.FillBy_FeatureType_Values(nMaxProcesses, bShowAllVariations, NewFeatureTypeId)
            ' these are "general" featurecase rules that are independant of the key value,
            ' so all we need to do is add them to every key combination...
            For Each proc As Process In originalProcesses
                Paste_AddProcess(proc, newProcesses)
            Next
        End If

        ' An empty list, when there are no paste values, skips the per-combination copy entirely.
        Dim lstValueSets As List(Of List(Of Guid)) = GetValueCombinations()
        Dim n As Integer = 1
        If lstValueSets.Count > 0 Then
            For Each valset As List(Of Guid) In lstValueSets
                n += 1
                originalProcesses.FillBy_FeatureType_Values(nMaxProcesses, bShowAllVariations, OriginalFeatureTypeId, valset)
                ' Original value ids are translated to their pasted counterparts so the new
                ' feature case is looked up by the new values.
                newProcesses.FillBy_FeatureType_Values(nMaxProcesses, bShowAllVariations, NewFeatureTypeId, GetValsListFromOriginalValues(valset))

                For Each proc As Process In originalProcesses
                    Paste_AddProcess(proc, newProcesses)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Result order follows m_FeatureTypePasteValues, not o_Vals, and ids with no paste pair are
    ''' dropped. For example, o_Vals {A, B} with pairs B→B2 then A→A2 gives {B2, A2}.
    ''' </summary>
    Private Function GetValsListFromOriginalValues(ByVal o_Vals As List(Of Guid)) As List(Of Guid)
        Dim l_Vals As New List(Of Guid)
        For Each x As PasteValue In Me.m_FeatureTypePasteValues
            For Each gd As Guid In o_Vals
                If gd.Equals(x.OriginalValue.Id) Then
                    l_Vals.Add(x.NewValue.Id)
                End If
            Next
        Next
        Return l_Vals
    End Function

    ''' <summary>
    ''' Original value ids are grouped by their key id. For example, values a and b of key K1 and
    ''' value c of key K2 give the lists [a, b] and [c], which the recursive overload starting at
    ''' index 0 expands into lstComboOfVals.
    ''' </summary>
    Private Function GetValueCombinations() As List(Of List(Of Guid))
        Dim listOfListOfVals As New List(Of List(Of Guid))
        Dim keyValSets As New Dictionary(Of Guid, List(Of Guid))
        For Each pasteVal As PasteValue In Me.m_FeatureTypePasteValues
            ' build array for all parents values
            If keyValSets.ContainsKey(pasteVal.OriginalValue.KeyId) Then
                keyValSets(pasteVal.OriginalValue.KeyId).Add(pasteVal.OriginalValue.Id)
            Else
                Dim lstVals As New List(Of Guid)
                lstVals.Add(pasteVal.OriginalValue.Id)
                keyValSets.Add(pasteVal.OriginalValue.KeyId, lstVals)
            End If
        Next
        ' get all combinations of values that need to be matched so we dont
        ' overlook combinations of trigger values
        For Each lstVals As List(Of Guid) In keyValSets.Values
            listOfListOfVals.Add(lstVals)
        Next
        Dim lstComboOfVals As List(Of List(Of Guid))
        lstComboOfVals = New List(Of List(Of Guid))
        If listOfListOfVals.Count > 0 Then
            ' With no paste values there are no lists, so the overload is not called and an empty
            ' result is returned.
            GetValueCombinations(0, listOfListOfVals, lstComboOfVals)
        End If
        Return lstComboOfVals
    End Function

    ''' <summary>
    ''' Only exact-match processes are copied. A shared process is linked to the new feature case by
    ''' index, not duplicated; a non-shared one is duplicated under a new id together with its
    ''' steps.
    ''' </summary>
    Private Sub Paste_AddProcess(ByVal o_Process As Process, ByRef n_processes As Processes)
        If o_Process.FeatureCaseExactMatch Then
            If o_Process.IsShared Then
                ' The exact feature case id of the freshly filled new collection is the one the
                ' shared process is indexed under.
                Dim newFtCaseExactMatchId As Guid = n_processes.GetExactFeatureCaseId
                Dim p(1) As System.Data.SqlClient.SqlParameter
                n_processes.AddFeatureCaseIndex(newFtCaseExactMatchId, o_Process.Id)
            Else
                Dim newProcessId As Guid = Guid.NewGuid
                Dim newProcess As New Process(newProcessId, o_Process.Name, o_Process.Description, o_Process.Unit, o_Process.RecognitionRule)
                n_processes.Add(newProcess)
                ' The new process is saved before its steps are copied, and each copied step
                ' refers to it by newProcessId.
                n_processes.SaveChanges()
                Me.ParentForm.Activate()
                Paste_ProcessStep(o_Process, newProcess)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each original step becomes a new step with a fresh id and the same name, priority, cutting
    ''' cycle and technology. n_psteps is loaded first, so existing steps of the new process are
    ''' part of the same save.
    ''' </summary>
    Private Sub Paste_ProcessStep(ByVal o_Process As Process, ByVal n_Process As Process)
        Dim o_psteps As New ProcessSteps
        o_psteps.FillByProcessId(o_Process.Id)
        Dim n_psteps As New ProcessSteps
        n_psteps.FillByProcessId(n_Process.Id)
        Dim stepId As Guid
        For Each o_ps As ProcessStep In o_psteps
            stepId = Guid.NewGuid
            Dim n_ps As New ProcessStep(stepId, o_ps.Name, n_Process.Id, o_ps.Priority, o_ps.espCuttingCycle)
            ' The technology is cast to ValvaFen.Technology before being set; a different type
            ' would make the cast throw.
            n_ps.SetTechnology(CType(o_ps.GetTechnology, ValvaFen.Technology))
            n_psteps.Add(n_ps)
        Next
        '-1- save changes
        n_psteps.SaveChanges()
        Me.ParentForm.Activate()
    End Sub

#End Region

    ''' <summary>
    ''' Tracks the position within m_PartTypes; assigned at the end of Initialize from the same
    ''' binding source as the combo box.
    ''' </summary>
    Private WithEvents m_CMPartTypes As System.Windows.Forms.CurrencyManager

#Region "RaiseEvents"
    Public Event OnFilterChange As OnFilterChangeEventHandler
    Public Event NodeLabelChanged As NodeLabelChangedEventHandler
    Public Event OnNoTreeData As OnNoTreeDataEventHandler
    Public Event OnBeforeDelete As OnBeforeDeleteEventHandler
    Public Event OnAfterDelete As OnAfterDeleteEventHandler
    Public Event OnBeginProcessing As OnBeginProcessingEventHandler
    Public Event OnEndProcessing As OnEndProcessingEventHandler
#End Region

    ''' <summary>
    ''' Declared WithEvents so handlers can receive its events; it is created in Initialize in
    ''' asynchronous mode.
    ''' </summary>
    Private WithEvents m_ImportExport As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ImportExport
    Private WithEvents m_ImportTimer As Timer

    ''' <summary>
    ''' Only the reference is stored, so later changes to the settings object are seen by this
    ''' control.
    ''' </summary>
    Friend Sub InitializeSettings(ByRef CYBERIOSettings As CYBERIOPartFeaturesProcessesManager)
        m_CYBERIOSettings = CYBERIOSettings
    End Sub

    Friend Sub Initialize()
        ' The flag is Shared, so it turns off cross-thread checks for every control in the
        ' process, not just this one.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

        'ImportExport Buttons
        Me.ImageList1.Images.Add("arrowdown", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.ArrowDown.ico"))
        ' Each string key is the name later used to pick a tree icon; a resource name that doesn't
        ' match an embedded resource makes ResourceIconBitmap throw.
        Me.ImageList1.Images.Add("arrowup", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.ArrowUp.ico"))
        ' Feature Icons -----------------------------------------------------------------------------
        ' these images are for the finished/unfinished feature functionality...
        Me.ImageList1.Images.Add("espfeaturechain", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureChain.ico"))
        ' The same embedded icon is loaded under two keys, for example FeatureChain.ico as both
        ' "espfeaturechain" and "featurechain".
        Me.ImageList1.Images.Add("espfeatureptop", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeaturePtop.ico"))
        Me.ImageList1.Images.Add("espfeatureset", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureSet.ico"))

        ' Feature Types Images -----------------------------------------------------------------------
        Me.ImageList1.Images.Add("featuretype", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureType.ico"))
        Me.ImageList1.Images.Add("featuretypeshared", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureTypeShared.ico"))

        ' Keys and Values ------------------------------------------------------------------------------
        Me.ImageList1.Images.Add("featurekey", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureKey.ico"))
        Me.ImageList1.Images.Add("value", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.Value.ico"))

        ' espFeatureChain --------------------...
        Me.ImageList1.Images.Add("featurechain", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureChain.ico"))
        Me.ImageList1.Images.Add("featurechainshared", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureChainShared.ico"))

        ' espFeaturePtop --------------------...
        Me.ImageList1.Images.Add("featureptop", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeaturePtop.ico"))
        Me.ImageList1.Images.Add("featureptopshared", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeaturePtopShared.ico"))

        ' espFeatureSet --------------------...
        Me.ImageList1.Images.Add("featureset", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureSet.ico"))
        Me.ImageList1.Images.Add("featuresetshared", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureSetShared.ico"))

        ' Processes --------------------------------------------------------------------------------------------------
        Me.ImageList1.Images.Add("information", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.Information.ico"))

        ' featureDraft
        Me.ImageList1.Images.Add("featuredraftshared", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureDraftShared.ico"))
        Me.ImageList1.Images.Add("featuredraft", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureDraft.ico"))

        ' featureRuled
        Me.ImageList1.Images.Add("featureruledshared", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureRuledShared.ico"))
        Me.ImageList1.Images.Add("featureruled", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureRuled.ico"))

        ' freeForm
        Me.ImageList1.Images.Add("freeformfeature", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FreeFormFeature.ico"))
        Me.ImageList1.Images.Add("freeformfeatureshared", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FreeFormFeatureShared.ico"))

        ' featureKey
        Me.ImageList1.Images.Add("featurekeyshared", ResourceIconBitmap("ESPRIT.CYBERIOManagerUI.FeatureKeyShared.ico"))

        ' The timer ticks every 200 ms from construction onward.
        m_ImportTimer = New Timer
        m_ImportTimer.Interval = 200
        m_ImportTimer.Start()
        m_ImportExport = New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ImportExport
        m_ImportExport.Asynchronous = True

        ' The selection stays highlighted when the tree loses focus.
        MultiSelectTreeView1.HideSelection = False

        Me.m_PartTypes = New PartTypes
        Me.m_FeatureTypes = New FeatureTypes

        ComboBoxPartTypes.DataSource = Me.m_PartTypes
        ' The currency manager comes from this control's BindingContext for the same list bound to
        ' the combo box, so it follows the combo's current item.
        Me.m_CMPartTypes = Me.BindingContext.Item(Me.m_PartTypes)
    End Sub

    ''' <summary>
    ''' The bitmap of an embedded icon. The resource stream and the icon are closed once the bitmap
    ''' is made.
    ''' </summary>
    Private Shared Function ResourceIconBitmap(ByVal ResourceName As String) As Bitmap
        ' GetManifestResourceStream returns Nothing for an unknown name, and the Icon constructor
        ' then throws.
        Using IconStream As IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(ResourceName)
            Using ResourceIcon As New Icon(IconStream)
                ' ToBitmap creates a separate Bitmap, so disposing the icon and the stream
                ' afterwards leaves the returned image usable.
                Return ResourceIcon.ToBitmap
            End Using
        End Using
    End Function

End Class
