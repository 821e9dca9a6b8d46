Namespace My.Resources

    '''<summary>
    '''  The add-in's strings.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ESPRIT.ProcessManager.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property AddNew() As String
            Get
                Return ResourceManager.GetString("AddNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddNewFeatureType() As String
            Get
                Return ResourceManager.GetString("AddNewFeatureType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddNewProcess() As String
            Get
                Return ResourceManager.GetString("AddNewProcess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplyProcessOf() As String
            Get
                Return ResourceManager.GetString("ApplyProcessOf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplyProcessStepToAllFeatures() As String
            Get
                Return ResourceManager.GetString("ApplyProcessStepToAllFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplyProcessToAllFeatures() As String
            Get
                Return ResourceManager.GetString("ApplyProcessToAllFeatures", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Applying() As String
            Get
                Return ResourceManager.GetString("Applying", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AreYouSure() As String
            Get
                Return ResourceManager.GetString("AreYouSure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CYBERIOInvalidPermission() As String
            Get
                Return ResourceManager.GetString("CYBERIOInvalidPermission", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CauseObsoleteTechnology() As String
            Get
                Return ResourceManager.GetString("CauseObsoleteTechnology", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChainFeature() As String
            Get
                Return ResourceManager.GetString("ChainFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CharactersRemaining() As String
            Get
                Return ResourceManager.GetString("CharactersRemaining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DBSaveError() As String
            Get
                Return ResourceManager.GetString("DBSaveError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Deletethefollowingprocesssteps() As String
            Get
                Return ResourceManager.GetString("Deletethefollowingprocesssteps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DoYouWantToRemove() As String
            Get
                Return ResourceManager.GetString("DoYouWantToRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DraftConicFeature() As String
            Get
                Return ResourceManager.GetString("DraftConicFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditFeatureType() As String
            Get
                Return ResourceManager.GetString("EditFeatureType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditProcess() As String
            Get
                Return ResourceManager.GetString("EditProcess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingDefaultTechHandler() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingDefaultTechHandler", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingOperation() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingOperation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorProcessingCYBERIORules() As String
            Get
                Return ResourceManager.GetString("ErrorProcessingCYBERIORules", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Error_SaveFile() As String
            Get
                Return ResourceManager.GetString("Error_SaveFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorremovingProcessFromDatabase() As String
            Get
                Return ResourceManager.GetString("ErrorremovingProcessFromDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorsWereEncounteredSavingToTheDatabase() As String
            Get
                Return ResourceManager.GetString("ErrorsWereEncounteredSavingToTheDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Feature() As String
            Get
                Return ResourceManager.GetString("Feature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeatureChain() As String
            Get
                Return ResourceManager.GetString("FeatureChain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeaturePTOP() As String
            Get
                Return ResourceManager.GetString("FeaturePTOP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeatureSet() As String
            Get
                Return ResourceManager.GetString("FeatureSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeatureType() As String
            Get
                Return ResourceManager.GetString("FeatureType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Features() As String
            Get
                Return ResourceManager.GetString("Features", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FreeFormFeature() As String
            Get
                Return ResourceManager.GetString("FreeFormFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupFeature() As String
            Get
                Return ResourceManager.GetString("GroupFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InsertError() As String
            Get
                Return ResourceManager.GetString("InsertError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidDBPermission() As String
            Get
                Return ResourceManager.GetString("InvalidDBPermission", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KnowledgeBase() As String
            Get
                Return ResourceManager.GetString("KnowledgeBase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Name() As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewProcess() As String
            Get
                Return ResourceManager.GetString("NewProcess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OnFT() As String
            Get
                Return ResourceManager.GetString("OnFT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OpcreatedWithErrors() As String
            Get
                Return ResourceManager.GetString("OpcreatedWithErrors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OpenTextFile() As String
            Get
                Return ResourceManager.GetString("OpenTextFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRCOpenDlgTitle() As String
            Get
                Return ResourceManager.GetString("PRCOpenDlgTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRCSaveDlgFilter() As String
            Get
                Return ResourceManager.GetString("PRCSaveDlgFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRCSaveDlgTitle() As String
            Get
                Return ResourceManager.GetString("PRCSaveDlgTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Process() As String
            Get
                Return ResourceManager.GetString("Process", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ProcessManager() As String
            Get
                Return ResourceManager.GetString("ProcessManager", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ProcessSteps() As String
            Get
                Return ResourceManager.GetString("ProcessSteps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Processing() As String
            Get
                Return ResourceManager.GetString("Processing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RuledFeature() As String
            Get
                Return ResourceManager.GetString("RuledFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RulesNotProcessed() As String
            Get
                Return ResourceManager.GetString("RulesNotProcessed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveAllChangesToCYBERIO() As String
            Get
                Return ResourceManager.GetString("SaveAllChangesToCYBERIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveChangesToCYBERIO() As String
            Get
                Return ResourceManager.GetString("SaveChangesToCYBERIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveTextFile() As String
            Get
                Return ResourceManager.GetString("SaveTextFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SeeOutputWindow() As String
            Get
                Return ResourceManager.GetString("SeeOutputWindow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String164() As String
            Get
                Return ResourceManager.GetString("String164", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String4() As String
            Get
                Return ResourceManager.GetString("String4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextFile() As String
            Get
                Return ResourceManager.GetString("TextFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextFiles() As String
            Get
                Return ResourceManager.GetString("TextFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateError() As String
            Get
                Return ResourceManager.GetString("UpdateError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sError() As String
            Get
                Return ResourceManager.GetString("sError", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
