Imports System.IO
Imports System.Windows.Forms
Imports BRIVORIO.CYBERIOExtension
Imports EspritInfo = BRIVORIO.RunOnceSetup.IxriRia.EspritInfo
Imports CamHost
Imports EspritConstants
Imports Microsoft.Win32
Imports Xunit

' 058: the knowledge-base extension as the host runs it (the Commands the host calls with its
' application, and the document's events) on stubs/Host/Samples/cyberio.xml, with the knowledge
' base of the SQL Server stand-in holding the sample's rows (stubs/Host/Samples/cyberio.sql).
<Collection("Registry")>
Public Class CYBERIOExtensionTests
    Implements IDisposable

    ''' <summary>
    ''' Registry key that holds the rebuild options. The constructor and Dispose both delete it, so
    ''' each test starts with no rebuild options. The False argument means a missing key raises no
    ''' error.
    ''' </summary>
    Private Const RebuildKey As String = "Software\D.P.Technology\esprit\Knowledgebase\Rebuild"
    ''' <summary>
    ''' Ids of rows in the sample's knowledge base. The part-type and default-group ids are written
    ''' with braces, as the document settings store them. The feature-type ids are written without
    ''' braces, as a feature's type value is compared in the asserts.
    ''' </summary>
    Private Const PartTypeId As String = "{5a0c6d1e-0001-4c58-9b1a-0000000000a1}"
    Private Const ClosedPocket As String = "5a0c6d1e-0002-4c58-9b1a-0000000000b1"
    Private Const OpenPocket As String = "5a0c6d1e-0002-4c58-9b1a-0000000000b2"
    Private Const DefaultsGroupId As String = "{5a0c6d1e-0009-4c58-9b1a-000000000121}"
    ''' <summary>
    ''' Resolved once from the test binaries' base directory: one folder up, then
    ''' stubs\Host\Samples. Every test reads cyberio.sql and cyberio.xml from here.
    ''' </summary>
    Private Shared ReadOnly Samples As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples"))

    ''' <summary>
    ''' Field initialisers run before the constructor body, so the fresh install folder already
    ''' exists when the user data paths below are pointed into it.
    ''' </summary>
    Private ReadOnly Install As String = SetupFixture.NewInstall()
    Private ReadOnly App As New HostApplication()
    Private ReadOnly Cmds As New Commands()

    ''' <summary>
    ''' Each test gets a new instance, so every test builds its own knowledge base rows, user
    ''' folders, application and opened sample document. Nothing carries over except what Dispose
    ''' fails to remove.
    ''' </summary>
    Public Sub New()
        KnowledgeBase.Ensure()
        ' Each non-blank line of the SQL file is run as one statement. Only lines whose first two
        ' characters are -- count as comments. An indented comment line would be sent as a query.
        For Each statement As String In File.ReadAllLines(Path.Combine(Samples, "cyberio.sql"))
            If statement.Trim() <> "" AndAlso Not statement.StartsWith("--") Then KnowledgeBase.Query(statement)
        Next
        ' The rules folder and the VB modules folder point into the per-test install, so files the
        ' extension writes there go when SetupFixture.Clean removes the install.
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder, Path.Combine(Install, "user", "Rules"))
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder, Path.Combine(Install, "user", "VBModules"))
        ' Clears rebuild options a previous test may have left. Tests that need them create the
        ' key themselves after this point.
        Registry.CurrentUser.DeleteSubKeyTree(RebuildKey, False)
        ' The document file is attached before Open, so the opened sample is read through it.
        DocumentFile.Attach(App)
        App.Open(Path.Combine(Samples, "cyberio.xml"), Type.Missing)
    End Sub

    ''' <summary>
    ''' Disposes the commands first, then removes the registry key and the install folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Cmds.Dispose()
        Registry.CurrentUser.DeleteSubKeyTree(RebuildKey, False)
        SetupFixture.Clean(Install)
    End Sub

    Private ReadOnly Property Doc As HostDocument
        Get
            Return App.HostDocument
        End Get
    End Property

    ''' <summary>
    ''' Passing Nothing as the default means a property the document lacks reads as Nothing. The
    ''' Assert.Null checks rely on this to tell a cleared setting from an empty one.
    ''' </summary>
    Private Function DocValue(ByVal name As String) As Object
        Return Doc.HostCustomProperties.ValueByNameDefault(name, Nothing)
    End Function

    ''' <summary>The document's part type and default group, as the settings dialog keeps them.</summary>
    Private Sub SetDocumentSettings()
        ' The four properties go in as id/name pairs, the form in which the settings dialog stores
        ' a choice. The group id is included because the default-step tests look the group up by
        ' it.
        Doc.HostCustomProperties.Add("CYBERIO_PartId", "CYBERIO_PartId", espPropertyType.espString, PartTypeId)
        Doc.HostCustomProperties.Add("CYBERIO_PartName", "CYBERIO_PartName", espPropertyType.espString, "Housings")
        Doc.HostCustomProperties.Add("CYBERIO_TechDefaultId", "CYBERIO_TechDefaultId", espPropertyType.espString, DefaultsGroupId)
        Doc.HostCustomProperties.Add("CYBERIO_TechDefaultName", "CYBERIO_TechDefaultName", espPropertyType.espString, "Metric defaults")
    End Sub

    ''' <summary>
    ''' Selects the first item whose text matches exactly. The throw, raised inside the dialog
    ''' handler, makes SettingsDialog cancel the form before the exception reaches the test.
    ''' </summary>
    Private Shared Sub Pick(ByVal combo As ComboBox, ByVal text As String)
        For i As Integer = 0 To combo.Items.Count - 1
            If combo.Items(i).ToString() = text Then
                combo.SelectedIndex = i
                Return
            End If
        Next
        Throw New InvalidOperationException(text & " is not in the list.")
    End Sub

    ''' <summary>
    ''' Answers the settings dialog once it shows: what the user does, then OK, or Cancel if that
    ''' fails, so the dialog always closes.
    ''' </summary>
    Private Function SettingsDialog(ByVal user As Action(Of frmDocumentSettings), ByVal answer As DialogResult) As Dialogs
        ' The handler skips any form that is not the settings dialog, so other forms shown during
        ' the same command are left to the Dialogs default of OK. The rethrow after setting Cancel
        ' lets the test fail with the original error instead of hanging on an open modal form.
        Return New Dialogs(DialogResult.OK, Sub(f)
                                                Dim form = TryCast(f, frmDocumentSettings)
                                                If form Is Nothing Then Return
                                                Try
                                                    user(form)
                                                    form.DialogResult = answer
                                                Catch
                                                    form.DialogResult = DialogResult.Cancel
                                                    Throw
                                                End Try
                                            End Sub)
    End Function

    <Fact>
    Public Sub DocumentSettingsChosenInTheDialogAreKeptInTheDocument()
        ' Every combo is chosen by its visible text, so the test passes only if the dialog lists
        ' the sample's rows under these names.
        Using SettingsDialog(Sub(f)
                                 Pick(f.CustomComboPartTypes, "Housings")
                                 Pick(f.CustomComboDefaultGroup, "Metric defaults")
                                 Pick(f.CustomComboStandards, "Shop standard")
                                 Pick(f.CustomComboMaterialClasses, "Steel")
                                 Pick(f.CustomComboMaterialConditions, "Annealed")
                                 f.NumericUpDownZFeedrateFactor.Value = 80
                             End Sub, DialogResult.OK)
            Cmds.CYBERIODocumentSetUp(App)
        End Using
        ' The part type is stored with its id as well as its name: choosing "Housings" yields
        ' PartTypeId.
        Assert.Equal(PartTypeId, DocValue("CYBERIO_PartId"))
        Assert.Equal("Housings", DocValue("CYBERIO_PartName"))
        Assert.Equal("Metric defaults", DocValue("CYBERIO_TechDefaultName"))
        Assert.Equal("Shop standard", DocValue("CYBERIO_StandardName"))
        Assert.Equal("Steel", DocValue("CYBERIO_PartMaterialClassName"))
        Assert.Equal("Annealed", DocValue("CYBERIO_PartMaterialConditionName"))
        ' The Z factor is stored in the document as the string "80". It is also read from a fresh
        ' SpeedFeeds instance, which shows the value was saved outside the document too.
        Assert.Equal("80", DocValue("CYBERIO_ZFeedRateFactor"))
        Assert.Equal(80, New KBMDAL.CYBERIOSettings.SpeedFeeds().ZFeedRateFactor)
    End Sub

    <Fact>
    Public Sub CancelKeepsTheSettingsButNoneClearsThem()
        ' Stored settings are set first, so the dialog opens with a part type already chosen.
        SetDocumentSettings()
        Using SettingsDialog(Sub(f)
                                 Pick(f.CustomComboPartTypes, "None")
                                 f.NumericUpDownZFeedrateFactor.Value = 80
                             End Sub, DialogResult.Cancel)
            Cmds.CYBERIODocumentSetUp(App)
        End Using
        Assert.Equal("Housings", DocValue("CYBERIO_PartName"))
        ' Cancel wrote nothing, so the factor that was never stored still reads as Nothing.
        Assert.Null(DocValue("CYBERIO_ZFeedRateFactor"))
        Using SettingsDialog(Sub(f)
                                 ' The reopened dialog must preselect the stored part type.
                                 ' Picking "None" and confirming with OK then removes both its id
                                 ' and its name, while the default group's name stays.
                                 Assert.Equal("Housings", f.CustomComboPartTypes.Text)
                                 Pick(f.CustomComboPartTypes, "None")
                             End Sub, DialogResult.OK)
            Cmds.CYBERIODocumentSetUp(App)
        End Using
        Assert.Null(DocValue("CYBERIO_PartName"))
        Assert.Null(DocValue("CYBERIO_PartId"))
        Assert.Equal("Metric defaults", DocValue("CYBERIO_TechDefaultName"))
    End Sub

    <Fact>
    Public Sub AStoredSettingTheKnowledgeBaseLacksIsShownAndKept()
        ' A fresh random id cannot match any knowledge-base row, so the dialog has only the stored
        ' name to show.
        Doc.HostCustomProperties.Add("CYBERIO_PartId", "CYBERIO_PartId", espPropertyType.espString, "{" & Guid.NewGuid().ToString() & "}")
        Doc.HostCustomProperties.Add("CYBERIO_PartName", "CYBERIO_PartName", espPropertyType.espString, "Retired type")
        ' OK with no change must write back the unmatched name instead of dropping it.
        Using SettingsDialog(Sub(f) Assert.Equal("Retired type", f.CustomComboPartTypes.Text), DialogResult.OK)
            Cmds.CYBERIODocumentSetUp(App)
        End Using
        Assert.Equal("Retired type", DocValue("CYBERIO_PartName"))
    End Sub

    ''' <summary>
    ''' Reads the custom-property collection at reserved enumeration 58 on the feature, then its
    ''' item at 59. The tests treat that item as the feature type: its Value is a feature-type id,
    ''' its List the candidates, and its Parent the collection that also holds the keys.
    ''' </summary>
    Private Function FeatureType(ByVal feature As Object) As EspritProperties.CustomProperty
        Dim kb As EspritProperties.CustomPropertiesClass = CType(CType(feature.CustomProperties, EspritProperties.CustomProperties).ItemByEnumeration(CType(58, EspritProperties.espReservedCustomPropertyType)), EspritProperties.CustomPropertiesClass)
        Return kb.ItemByEnumeration(CType(59, EspritProperties.espReservedCustomPropertyType))
    End Function

    <Fact>
    Public Sub NewFeatureGetsTheFeatureTypeOfItsRuleAndTheKeysOfThatType()
        SetDocumentSettings()
        ' Connect.Start hooks the document's events. Features added after this call get their
        ' custom properties from the add-in.
        Connect.Start(App)
        Dim deep = Doc.AddMachiningFeature(New HostMachiningFeature(Doc, espGraphicObjectType.espPocketGO) With {.Name = "Deep slot"})
        Dim shallow = Doc.AddMachiningFeature(New HostMachiningFeature(Doc, espGraphicObjectType.espPocketGO) With {.Name = "Shallow face"})
        ' Both features are pockets, so only their names can lead the rules to different feature
        ' types: "Deep slot" gets the closed pocket, "Shallow face" the open one.
        Dim deepType = FeatureType(deep)
        Assert.Equal(ClosedPocket, deepType.Value)
        ' The list holds the two feature types the part type offers for a pocket.
        Assert.Equal(2, deepType.List.Count)
        Assert.Equal(OpenPocket, FeatureType(shallow).Value)
        ' The closed pocket's key, with its values whose rules the feature meets: Round.
        Dim key As EspritProperties.CustomProperty = CType(deepType.Parent, EspritProperties.CustomPropertiesClass)("CYBERIO_Key{5a0c6d1e-0003-4c58-9b1a-0000000000c1}")
        ' The key's list holds three entries, with "Any" second. Its value is the one row whose
        ' rule the feature meets.
        Assert.Equal(3, key.List.Count)
        Assert.Equal("5a0c6d1e-0004-4c58-9b1a-0000000000d2", key.Value)
        Assert.Equal("Any", key.List(1).Caption)
        ' The collection holds the feature type plus exactly one key, so the count minus the
        ' feature type is 1.
        Assert.Equal(1, CType(deepType.Parent, EspritProperties.CustomPropertiesClass).Count - 1)
        ' A drilling feature of a type the part type has no feature type for gets an empty list.
        Dim holes = Doc.AddMachiningFeature(New HostMachiningFeature(Doc, espGraphicObjectType.espDrillGO) With {.Name = "Deep holes"})
        ' A drilling feature still gets the feature-type item, but its candidate list is empty.
        Assert.Equal(0, FeatureType(holes).List.Count)
        ' Objects that are no machining features are left alone.
        Dim point = Doc.Points.Add(1, 2, 0)
        ' A point created through the document gets no custom properties at all.
        Assert.Equal(0, CType(point.CustomProperties, EspritProperties.CustomProperties).Count)
    End Sub

    <Fact>
    Public Sub ChoosingAnotherFeatureTypeGivesTheFeatureTheKeysOfThatType()
        SetDocumentSettings()
        Connect.Start(App)
        Dim deep = Doc.AddMachiningFeature(New HostMachiningFeature(Doc, espGraphicObjectType.espPocketGO) With {.Name = "Deep slot"})
        Dim deepType = FeatureType(deep)
        Dim kb = CType(deepType.Parent, EspritProperties.CustomPropertiesClass)
        ' Setting a new type on the feature-type item replaces the keys. The open pocket has none,
        ' leaving only the type itself (count 1).
        deepType.Value = OpenPocket
        Assert.Equal(1, kb.Count)
        ' Switching back brings the closed pocket's key again, at index 2, with the same default
        ' value the feature got on creation.
        deepType.Value = ClosedPocket
        Assert.Equal(2, kb.Count)
        Assert.Equal("5a0c6d1e-0004-4c58-9b1a-0000000000d2", kb(2).Value)
    End Sub

    <Fact>
    Public Sub RebuildTypesTheDocumentsFeaturesAndRebuildsItsOperations()
        SetDocumentSettings()
        ' The rebuild reads its options as the strings "True" from this key. All three are
        ' switched on here.
        Using key = Registry.CurrentUser.CreateSubKey(RebuildKey)
            key.SetValue("RebuildFeaturesFromCYBERIO", "True")
            key.SetValue("RebuildOperations", "True")
            key.SetValue("RefreshLinkedTools", "True")
        End Using
        Dim rebuilt As New List(Of String)
        ' Records each operation whose rebuild fires, to check which ones the rebuild touches.
        AddHandler Doc.Operations.AfterRebuild, Sub(op) rebuilt.Add(CType(op, Esprit.Operation).Name)
        ' The tool tab's clean-up command, as the tool tab add-in registers it.
        Dim cleanUps As Integer
        ' A command is registered under its own cookie. The handler counts only commands raised
        ' with that cookie, so the count shows whether the rebuild ran the clean-up command.
        Dim cookie As Integer = App.AddIn.GetCookie()
        App.AddIn.AddCommand(cookie, 1, "CMD_ToolTab_CleanUpKBTools")
        AddHandler App.HostAddIn.OnCommand, Sub(c, id) If c = cookie Then cleanUps += 1
        ' Feature "1" is fetched before the rebuild so its untouched properties can be checked
        ' afterwards.
        Dim deep = Doc.GraphicsCollection("1")
        Cmds.Rebuild(App)
        ' Of the sample's operations, only "Drill holes" is rebuilt.
        Assert.Equal({"Drill holes"}, rebuilt.ToArray())
        Assert.True(cleanUps >= 1)
        ' Feature "5" is typed by the rebuild with a feature-type id of its own.
        Assert.Equal("5a0c6d1e-0002-4c58-9b1a-0000000000b3", FeatureType(Doc.GraphicsCollection("5")).Value)
        ' Only manufacturing and stock features are typed on a rebuild; a pocket feature waits for
        ' its creation.
        Assert.Equal(0, CType(deep.CustomProperties, EspritProperties.CustomProperties).Count)
    End Sub

    <Fact>
    Public Sub RebuildOptionsAreSavedOnOkOnly()
        ' Both dialogs change ProcessSelectedOnly on the grid's object. Only the answer differs:
        ' Cancel first, then OK.
        Using New Dialogs(DialogResult.OK, Sub(f)
                                               Dim grid = f.Controls.OfType(Of PropertyGrid)().FirstOrDefault()
                                               If grid IsNot Nothing Then CType(grid.SelectedObject, KBMDAL.CYBERIOSettings.Rebuild).ProcessSelectedOnly = True
                                               f.DialogResult = DialogResult.Cancel
                                           End Sub)
            Cmds.RebuildOptions(App)
        End Using
        ' A fresh Rebuild instance reads the stored options, so False here means the cancelled
        ' change was never saved.
        Assert.False(New KBMDAL.CYBERIOSettings.Rebuild().ProcessSelectedOnly)
        Using New Dialogs(DialogResult.OK, Sub(f)
                                               Dim grid = f.Controls.OfType(Of PropertyGrid)().FirstOrDefault()
                                               If grid IsNot Nothing Then CType(grid.SelectedObject, KBMDAL.CYBERIOSettings.Rebuild).ProcessSelectedOnly = True
                                               f.DialogResult = DialogResult.OK
                                           End Sub)
            Cmds.RebuildOptions(App)
        End Using
        Assert.True(New KBMDAL.CYBERIOSettings.Rebuild().ProcessSelectedOnly)
    End Sub

    ''' <summary>
    ''' A metric mill-drill technology, created but not yet added to the document. Tests fire its
    ''' events themselves.
    ''' </summary>
    Private Function NewDrilling() As ValvaFen.TechnologyClass
        Return CType(Doc.TechnologyUtility.CreateTechnology(espTechnologyType.espTechMillDrill, espUnitType.espMetric), ValvaFen.TechnologyClass)
    End Function

    <Fact>
    Public Sub NewOperationTakesTheDefaultStepOfTheDocumentsGroup()
        SetDocumentSettings()
        Connect.Start(App)
        Dim tech = NewDrilling()
        tech.Name = "Drill 2"
        ' Firing the defaults lets the add-in fill the technology from the default step of the
        ' document's group.
        Doc.TechnologyUtility.FireTechnologyDefaults(tech)
        ' Item 600 comes from the group's step as 7.5, and its source is marked as the
        ' knowledge-base defaults.
        Assert.Equal(7.5, CDbl(tech("600").Value))
        Assert.Equal(espTechItemSourceType.espTechItemSourceCYBERIODefaults, tech("600").Source)
        ' What the step does not hold comes from its technology, made in the document's unit.
        Assert.Equal(10.0, CDbl(tech("176").Value))
        ' The name set before the defaults are fired survives them.
        Assert.Equal("Drill 2", tech("613").Value)
    End Sub

    <Fact>
    Public Sub NewOperationTakesItsSpeedsAndFeedsFromTheKnowledgeBaseWithTheDocumentsZFactor()
        ' Document settings stored as id/name pairs under the CYBERIO_ prefix, plus a Z feed-rate
        ' factor of "40".
        For Each setting As String() In {({"StandardId", "{5a0c6d1e-0005-4c58-9b1a-0000000000e1}"}), ({"StandardName", "Shop standard"}),
                                         ({"PartMaterialClassId", "{5a0c6d1e-0006-4c58-9b1a-0000000000f1}"}), ({"PartMaterialClassName", "Steel"}),
                                         ({"PartMaterialConditionId", "{5a0c6d1e-0007-4c58-9b1a-000000000101}"}), ({"PartMaterialConditionName", "Annealed"}),
                                         ({"ZFeedRateFactor", "40"})}
            Doc.HostCustomProperties.Add("CYBERIO_" & setting(0), "CYBERIO_" & setting(0), espPropertyType.espString, setting(1))
        Next
        ' Gives the document's tool DR6 an id in item 420, through which the knowledge base finds
        ' that tool's speeds and feeds.
        Doc.Tools("DR6")("420").Value = "{5a0c6d1e-000c-4c58-9b1a-000000000151}"
        Connect.Start(App)
        Dim tech = NewDrilling()
        tech("498").Value = "DR6"
        tech("432").Value = "{5a0c6d1e-000b-4c58-9b1a-000000000141}"
        ' Item 1762 switched on here is the one the last assert expects the add-in to turn off.
        tech("1762").Value = True
        Doc.TechnologyUtility.FireTechnologyDefaults(tech)
        ' The two values agree with 100 × 1000 / (π × 6) ≈ 5305.2 for the 6 diameter shown for DR6
        ' elsewhere. The asserts round 418 to three places and 194 to none.
        Assert.Equal(100.0, CDbl(tech("418").Value), 3)
        Assert.Equal(5305.0, CDbl(tech("194").Value), 0)
        ' The document's factor of "40" becomes a multiplier of 0.4. For example, 250 in item 191
        ' gives 100 in item 192.
        Assert.Equal(CDbl(tech("191").Value) * 0.4, CDbl(tech("192").Value), 6)
        ' A drilling gets the feed per revolution there: two flutes of 0.1.
        Assert.Equal(0.2, CDbl(tech("416").Value), 6)
        Assert.Equal(espTechItemSourceType.espTechItemSourceMachineCYBERIODefault, tech("191").Source)
        ' A speed the user types turns the knowledge base's calculation of its group off.
        tech("194").Source = espTechItemSourceType.espTechItemSourceOperator
        Doc.TechnologyUtility.FireTechnologyDefaults(tech)
        Assert.False(CBool(tech("1762").Value))
    End Sub

    <Fact>
    Public Sub NewOperationUnderTheDocumentsGroupTakesTheToolOfItsStepAndThatToolsSpeedsAndFeeds()
        ' Same standard and material settings as the previous test, but without a Z factor. The
        ' group comes from SetDocumentSettings.
        For Each setting As String() In {({"StandardId", "{5a0c6d1e-0005-4c58-9b1a-0000000000e1}"}), ({"StandardName", "Shop standard"}),
                                         ({"PartMaterialClassId", "{5a0c6d1e-0006-4c58-9b1a-0000000000f1}"}), ({"PartMaterialClassName", "Steel"}),
                                         ({"PartMaterialConditionId", "{5a0c6d1e-0007-4c58-9b1a-000000000101}"}), ({"PartMaterialConditionName", "Annealed"})}
            Doc.HostCustomProperties.Add("CYBERIO_" & setting(0), "CYBERIO_" & setting(0), espPropertyType.espString, setting(1))
        Next
        SetDocumentSettings()
        Doc.Tools("DR6")("420").Value = "{5a0c6d1e-000c-4c58-9b1a-000000000151}"
        Connect.Start(App)
        Dim tech = NewDrilling()
        ' No tool is set beforehand, so DR6 in item 498 can only have come from the group's step.
        Doc.TechnologyUtility.FireTechnologyDefaults(tech)
        ' The group's step is a whole technology: its depth, its tool and type of cut, and speeds
        ' and feeds from the knowledge base, which gives that tool's speed.
        Assert.Equal(7.5, CDbl(tech("600").Value))
        Assert.Equal("DR6", tech("498").Value)
        Assert.Equal(5305.0, CDbl(tech("194").Value), 0)
    End Sub

    <Fact>
    Public Sub WithoutADocumentGroupOrForAToolNoKnowledgeBaseDefaultIsTaken()
        Connect.Start(App)
        Dim tech = NewDrilling()
        ' Before any document settings exist there is no group to read, and item 600 keeps the
        ' technology's 10.
        Doc.TechnologyUtility.FireTechnologyDefaults(tech)
        Assert.Equal(10.0, CDbl(tech("600").Value))
        SetDocumentSettings()
        ' The add-in takes over the operations' technologies only: a new tool is left to the host.
        Dim tool = CType(Doc.TechnologyUtility.CreateTechnology(espTechnologyType.espToolMillDrill, espUnitType.espMetric), ValvaFen.TechnologyClass)
        Doc.TechnologyUtility.FireTechnologyDefaults(tool)
        Assert.Same(tech, Doc.TechnologyUtility.CurrentEditTechnology)
    End Sub

    ''' <summary>The operation being edited, as the host hands it to the page (OnEdit).</summary>
    Private Function EditedDrilling() As ValvaFen.TechnologyClass
        ' Each caller gets a newly started add-in and a drilling set to DR6, with the edit begun
        ' and initialisation completed in that order. The page-reset and item-reset tests compare
        ' against the values at this point.
        Connect.Start(App)
        Dim tech = NewDrilling()
        tech("498").Value = "DR6"
        Doc.TechnologyUtility.FireOnEdit(tech, espTechEditType.espTechEdit, False, 0)
        Doc.TechnologyUtility.RaiseInitializeComplete(tech)
        Return tech
    End Function

    <Fact>
    Public Sub ExpressionTypedWithEqualsIsEvaluatedAndALiteralIsTakenAsItIs()
        Dim tech = EditedDrilling()
        ' Expressions typed on the page go through the add-in only when this flag is set.
        tech.ProcessExpressionOnEdit = True
        Dim cancel As Boolean
        ' A leading "=" marks an expression. It is evaluated to 12, and stored without the "=".
        Assert.True(tech.RaiseExpression(600, espTechEditType.espTechEdit, False, "=3*4", cancel))
        Assert.Equal(12.0, CDbl(tech("600").Value))
        Assert.Equal("3*4", tech("600").Expression)
        ' A literal without "=" sets the value directly and clears the stored expression.
        Assert.True(tech.RaiseExpression(600, espTechEditType.espTechEdit, False, "5", cancel))
        Assert.Equal(5.0, CDbl(tech("600").Value))
        Assert.Equal("", tech("600").Expression)
        Assert.Equal(espTechItemSourceType.espTechItemSourceOperator, tech("600").Source)
    End Sub

    <Fact>
    Public Sub ExpressionLongerThan250CharactersIsRefused()
        Dim tech = EditedDrilling()
        tech.ProcessExpressionOnEdit = True
        Dim cancel As Boolean
        Using answers As New Dialogs(DialogResult.OK)
            ' The "=" is followed by 251 characters, one over the limit. The add-in shows one
            ' message and sets cancel.
            tech.RaiseExpression(600, espTechEditType.espTechEdit, False, "=" & New String("1"c, 251), cancel)
            Assert.Single(answers.Shown)
        End Using
        Assert.True(cancel)
        ' The refused expression is not evaluated, so the value stays non-zero.
        Assert.NotEqual(0.0, CDbl(tech("600").Value))
    End Sub

    <Fact>
    Public Sub ToolOfAToolParameterIsTheDocumentsToolOfThatId()
        Dim tech = EditedDrilling()
        ' The tool is looked up in the document by the id in item 498. "DR6" finds the tool named
        ' "Drill 6"; "NONE" finds nothing.
        Dim tool = tech.RaiseGetTool(498)
        Assert.NotNull(tool)
        Assert.Equal("Drill 6", CType(tool, ValvaFen.Technology).Name)
        tech("498").Value = "NONE"
        Assert.Null(tech.RaiseGetTool(498))
    End Sub

    ''' <summary>The host's own items of a parameter's menu.</summary>
    Private Shared Function HostItemMenu() As HostMenu
        ' The four host entries every parameter menu starts with. The add-in appends its own items
        ' after them.
        Dim menu As New HostMenu
        For Each caption As String In {"Reset", "Reset to system default", "Save as default step", "Save as process step"}
            menu.Add(EspritMenus.espMenuItemType.espMenuItemTypeCommand, caption, 0, Nothing)
        Next
        Return menu
    End Function

    ''' <summary>
    ''' The document's technology utility, cast to the class whose Raise methods let the tests fire
    ''' the host's callbacks.
    ''' </summary>
    Private ReadOnly Property Utility As ValvaFen.TechnologyUtilityClass
        Get
            Return CType(Doc.TechnologyUtility, ValvaFen.TechnologyUtilityClass)
        End Get
    End Property

    <Fact>
    Public Sub ParametersMenuTurnsItsValueIntoAnExpressionAndKeepsTheUnlicensedSavesDisabled()
        SetDocumentSettings()
        Dim tech = EditedDrilling()
        Dim menu = HostItemMenu()
        ' Passing a parameter id raises the menu for that single item.
        Utility.RaiseItemMenu(menu, 600)
        Assert.Equal("Value to expression", menu(5).Caption)
        ' The two save entries are left disabled.
        Assert.False(menu(3).Enabled)
        Assert.False(menu(4).Enabled)
        ' Running the appended command turns item 600's current value of 10 into the expression
        ' "10" and leaves item 498 without one.
        App.HostAddIn.Run(menu(5).CommandID)
        Assert.Equal("10", tech("600").Expression)
        Assert.Equal("", tech("498").Expression)
        ' The page's menu turns every value into an expression, a tool into its lookup.
        menu = HostItemMenu()
        ' Passing -1 raises the page's menu, which acts on every item. The tool item becomes a
        ' lookup by its id.
        Utility.RaiseItemMenu(menu, -1)
        App.HostAddIn.Run(menu(5).CommandID)
        Assert.Equal("GetToolById(""DR6"")", tech("498").Expression)
    End Sub

    <Fact>
    Public Sub AMetricToolsLengthsReachTheRulesOfAnInchDocumentInInches()
        Doc.SystemUnit = espUnitType.espInch
        ' Marks the tool's item 103 as a length that carries a unit, so it is converted into the
        ' document's unit.
        CType(Doc.Tools("DR6")("103"), ValvaFen.ParameterClass).HasUnit = True
        EditedDrilling().FireOnLoadTool(498)
        ' DR6 is 6 mm, so the rules see 6 / 25.4 ≈ 0.236220 inch.
        Assert.Equal(6 / 25.4, CDbl(CType(Utility.UTechno, ValvaFen.UTechnoClass).Values(103)), 6)
    End Sub

    <Fact>
    Public Sub ToolListOfAToolParameterHoldsTheDocumentsToolsAfterThePlaceholder()
        EditedDrilling()
        ' The placeholder comes first. "EM99", which the document lacks, is dropped from the list.
        Dim tools As Array = Utility.RaiseGetTools(Nothing, 498, New String() {"DR6", "EM99"})
        Assert.Equal({"--??????--", "DR6"}, CType(tools, String()))
    End Sub

    <Fact>
    Public Sub TypesOfCutAndCutterMaterialsAreThoseOfTheDocumentsStandard()
        EditedDrilling()
        Dim hosts As Array = New String() {"host's"}
        ' Without a document standard, the host's own array is handed back as the same instance.
        Assert.Same(hosts, Utility.RaiseGetTypeOfCuts(Nothing, hosts))
        ' Once a standard is stored, the lists come from the knowledge base as ENUMPAIR arrays
        ' with only that standard's entries.
        Doc.HostCustomProperties.Add("CYBERIO_StandardId", "CYBERIO_StandardId", espPropertyType.espString, "{5a0c6d1e-0005-4c58-9b1a-0000000000e1}")
        Doc.HostCustomProperties.Add("CYBERIO_StandardName", "CYBERIO_StandardName", espPropertyType.espString, "Shop standard")
        Assert.Equal({"Drilling"}, CType(Utility.RaiseGetTypeOfCuts(Nothing, hosts), ENUMPAIR()).Select(Function(p) p.Name).ToArray())
        Assert.Equal({"HSS"}, CType(Utility.RaiseGetMaterials(Nothing, hosts), ENUMPAIR()).Select(Function(p) p.Name).ToArray())
    End Sub

    <Fact>
    Public Sub OperationClosedWithOkIsKeptAsTheUsersLastTechnology()
        ' Points the last-settings folder into the per-test install, so any file written there is
        ' removed with it.
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyLastUserSettingsFolder, Path.Combine(Install, "user", "Last"))
        Dim tech = EditedDrilling()
        Dim processor As New KBMDAL.TechnologyUtilities.TechnologyProcessor
        ' Shutdown with 0 must write nothing, and shutdown with 1 must write the settings file
        ' that GetTechnologyLastUserSettingsFile then finds for 173.
        tech.RaiseShutdown(0)
        Assert.Equal("", processor.GetTechnologyLastUserSettingsFile(173))
        tech.RaiseShutdown(1)
        Assert.NotEqual("", processor.GetTechnologyLastUserSettingsFile(173))
    End Sub

    <Fact>
    Public Sub ExpressionBuilderGivesTheEditedExpressionAndCancelKeepsTheOldOne()
        EditedDrilling()
        ' OK returns the text set in the editor. Cancel returns the expression passed in, here
        ' "12".
        Using New Dialogs(DialogResult.OK, Sub(f)
                                               CType(f, CYBERIORuleProcessor.frmExpressionEditor).Expression = "Tool1(""103"").Value / 2"
                                               f.DialogResult = DialogResult.OK
                                           End Sub)
            Assert.Equal("Tool1(""103"").Value / 2", Utility.RaiseExpressionBuilder(600, "12"))
        End Using
        Using New Dialogs(DialogResult.OK, Sub(f) f.DialogResult = DialogResult.Cancel)
            Assert.Equal("12", Utility.RaiseExpressionBuilder(600, "12"))
        End Using
    End Sub

    <Fact>
    Public Sub ExpressionDebugShowsTheResultAndRefusesAnEmptyExpression()
        EditedDrilling()
        Dim shown As New List(Of String)
        ' Records each form the debug calls open. The expression "3*4" opens the debug form. The
        ' empty one opens no form and adds a single entry to answers.Shown.
        Using answers As New Dialogs(DialogResult.OK, Sub(f)
                                                          shown.Add(f.GetType().Name)
                                                          f.DialogResult = DialogResult.OK
                                                      End Sub)
            Utility.RaiseExpressionDebug(600, "3*4")
            Utility.RaiseExpressionDebug(600, "")
            Assert.Equal({"frmExpressionDebug"}, shown.ToArray())
            Assert.Single(answers.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub KnowledgeBasePropertiesInDebugModeShowTheSpeedFeedInputsOfTheTool()
        ' Debug mode is read from its own registry key. It is deleted in Finally so later tests
        ' never run in debug mode.
        Using key = Registry.CurrentUser.CreateSubKey("Software\D.P.Technology\esprit\Knowledgebase\DataBase")
            key.SetValue("DebugMode", 1)
        End Using
        Try
            Dim tech = EditedDrilling()
            Dim menu = HostItemMenu()
            Utility.RaiseItemMenu(menu, -1)
            ' Debug mode adds a sixth menu item after the add-in's own.
            Assert.Equal("Knowledge base properties", menu(6).Caption)
            Using answers As New Dialogs(DialogResult.OK)
                App.HostAddIn.Run(menu(6).CommandID)
                ' The item's output is a single entry in answers.Shown, holding DR6's inputs. No
                ' part type is stored in this test, so it reads "Not Set".
                Dim text As String = Assert.Single(answers.Shown)
                Assert.Contains("Tool Id: DR6", text)
                Assert.Contains("Diameter: 6", text)
                Assert.Contains("Flutes: 2", text)
                Assert.Contains("Part Type: Not Set", text)
            End Using
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("Software\D.P.Technology\esprit\Knowledgebase\DataBase", False)
        End Try
    End Sub

    <Fact>
    Public Sub PageResetGoesBackToTheValuesTheEditStartedWith()
        Dim tech = EditedDrilling()
        tech("600").Value = 99.0
        tech("7").Value = "changed"
        ' Both changed items go back to their values from when the edit started: 10 for item 600
        ' and "" for item 7.
        tech.RaiseCYBERIOPageCommand(cyberioPageMenuCommand.cyberioResetOnCutOff)
        Assert.Equal(10.0, CDbl(tech("600").Value))
        Assert.Equal("", tech("7").Value)
    End Sub

    <Fact>
    Public Sub ANewDocumentIsFollowedAndTheClosedOneLeft()
        SetDocumentSettings()
        Connect.Start(App)
        Dim closed As HostDocument = Doc
        ' After New, Doc returns the new document while closed still holds the old one.
        App.[New](Type.Missing)
        Dim left = closed.AddMachiningFeature(New HostMachiningFeature(closed, espGraphicObjectType.espPocketGO) With {.Name = "Deep slot"})
        ' A feature added to the old document gets no custom properties, which shows its events
        ' are no longer handled.
        Assert.Equal(0, CType(left.CustomProperties, EspritProperties.CustomProperties).Count)
        Dim followed = Doc.AddMachiningFeature(New HostMachiningFeature(Doc, espGraphicObjectType.espPocketGO) With {.Name = "Deep slot"})
        ' The new document has no part type yet: the feature gets its (empty) feature-type list.
        Assert.Equal(0, FeatureType(followed).List.Count)
    End Sub

    <Fact>
    Public Sub NewOperationHasItsExpressionsAppliedByTheOperationRules()
        Connect.Start(App)
        Dim tech = NewDrilling()
        ' The expression is set before the technology is added as an operation. Adding it on
        ' feature "3" applies the expression, giving 8.
        tech("600").Expression = "4+4"
        Doc.Operations.Add(tech, Doc.GraphicsCollection("3"), Type.Missing)
        Assert.Equal(8.0, CDbl(tech("600").Value))
    End Sub

    <Fact>
    Public Sub KnowledgeBaseToolPickerCancelledLeavesTheDocumentsTools()
        Dim tech = EditedDrilling()
        Dim shown As New List(Of String)
        Using New Dialogs(DialogResult.OK, Sub(f)
                                               shown.Add(f.GetType().Name)
                                               f.DialogResult = DialogResult.Cancel
                                           End Sub)
            ' The knowledge-base tool picker opens, and Cancel must neither add a tool nor change
            ' item 498.
            tech.RaiseSetTool(498)
        End Using
        Assert.Equal({"frmSelectCuttingTools"}, shown.ToArray())
        Assert.Equal(1, Doc.Tools.Count)
        Assert.Equal("DR6", tech("498").Value)
    End Sub

    <Fact>
    Public Sub SavingAsDefaultStepNeedsADocumentGroupAndStaysBehindTheLicence()
        Dim tech = EditedDrilling()
        ' The row count of tblDefaultTechStep is taken first, so the test can show that neither
        ' attempt below saved a step.
        Dim steps As Integer = KnowledgeBase.Query("SELECT * FROM tblDefaultTechStep").Rows.Count
        Using answers As New Dialogs(DialogResult.OK)
            ' With no document group, the command only shows a message.
            tech.RaiseCYBERIOPageCommand(cyberioPageMenuCommand.cyberioSaveAsCYBERIODefault)
            Assert.Single(answers.Shown)
        End Using
        SetDocumentSettings()
        Using New Dialogs(DialogResult.OK)
            ' With a group stored, the save stops with an exception before any row is written.
            Assert.ThrowsAny(Of Exception)(Sub() tech.RaiseCYBERIOPageCommand(cyberioPageMenuCommand.cyberioSaveAsCYBERIODefault))
        End Using
        Assert.Equal(steps, KnowledgeBase.Query("SELECT * FROM tblDefaultTechStep").Rows.Count)
    End Sub

    <Fact>
    Public Sub ItemResetGoesBackToTheValueTheEditStartedWith()
        Dim tech = EditedDrilling()
        Dim started As Double = CDbl(tech("600").Value)
        tech("600").Value = 99.0
        ' The item reset uses the value captured when EditedDrilling started the edit, not the 99
        ' typed afterwards.
        tech.RaiseCYBERIOItemCommand(cyberioItemMenuCommand.cyberioItemReset, 600)
        Assert.Equal(started, CDbl(tech("600").Value))
    End Sub

    <Fact>
    Public Sub RebuildWithRulesReevaluatesTheOperationsExpressions()
        ' With this option set, rebuilding an operation re-evaluates its expressions: "2*3" on
        ' operation "4" gives 6.
        Using key = Registry.CurrentUser.CreateSubKey(RebuildKey)
            key.SetValue("ProcessRulesOnOpRebuild", "True")
        End Using
        Connect.Start(App)
        Dim op As Esprit.Operation = Doc.Operations("4")
        Dim depth As ValvaFen.Parameter = op.Technology("600")
        depth.Expression = "2*3"
        op.Rebuild()
        Assert.Equal(6.0, CDbl(depth.Value))
    End Sub

    <Fact>
    Public Sub ProcessManagerStepGetsTheKnowledgeBaseDefaultsOnItsFeature()
        SetDocumentSettings()
        Connect.Start(App)
        Dim tech = NewDrilling()
        Dim feature As Esprit.GraphicObject = Doc.GraphicsCollection("3")
        ' Passing True goes the process-manager way. The technology is tied to feature "3", takes
        ' the group's default step, and the add-in records that it is in the process manager.
        Connect.AddInApp.TechnologyHandler.SetTechnology(tech, feature, True)
        Assert.Same(feature, tech.Feature)
        Assert.Equal(7.5, CDbl(tech("600").Value))
        Assert.True(Connect.AddInApp.InProcessManager)
    End Sub
End Class
