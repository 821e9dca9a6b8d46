Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.TechEditor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Adaptive() As String
            Get
                Return ResourceManager.GetString("Adaptive", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddItem() As String
            Get
                Return ResourceManager.GetString("AddItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddNewApproach() As String
            Get
                Return ResourceManager.GetString("AddNewApproach", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddNewFeedLink() As String
            Get
                Return ResourceManager.GetString("AddNewFeedLink", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddNewRapidLink() As String
            Get
                Return ResourceManager.GetString("AddNewRapidLink", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Annotation() As String
            Get
                Return ResourceManager.GetString("Annotation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Annotation1() As String
            Get
                Return ResourceManager.GetString("Annotation1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplyAndExit() As String
            Get
                Return ResourceManager.GetString("ApplyAndExit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AppName() As String
            Get
                Return ResourceManager.GetString("AppName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Arc() As String
            Get
                Return ResourceManager.GetString("Arc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Arc1() As String
            Get
                Return ResourceManager.GetString("Arc1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Bridge() As String
            Get
                Return ResourceManager.GetString("Bridge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotAddKBTool() As String
            Get
                Return ResourceManager.GetString("CannotAddKBTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cannotfindname() As String
            Get
                Return ResourceManager.GetString("Cannotfindname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotGetActivePlaneFromDocument() As String
            Get
                Return ResourceManager.GetString("CannotGetActivePlaneFromDocument", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotGetPlaneFromDocument() As String
            Get
                Return ResourceManager.GetString("CannotGetPlaneFromDocument", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotGetPlaneFromFeature() As String
            Get
                Return ResourceManager.GetString("CannotGetPlaneFromFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotGetXYZPlaneFromDocument() As String
            Get
                Return ResourceManager.GetString("CannotGetXYZPlaneFromDocument", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChainFeature() As String
            Get
                Return ResourceManager.GetString("ChainFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChainFeature1() As String
            Get
                Return ResourceManager.GetString("ChainFeature1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CharactersRemaining() As String
            Get
                Return ResourceManager.GetString("CharactersRemaining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CharactersRemaining1() As String
            Get
                Return ResourceManager.GetString("CharactersRemaining1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circle() As String
            Get
                Return ResourceManager.GetString("Circle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Circle1() As String
            Get
                Return ResourceManager.GetString("Circle1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CollapseAll() As String
            Get
                Return ResourceManager.GetString("CollapseAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComGraphicObject() As String
            Get
                Return ResourceManager.GetString("ComGraphicObject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComGraphicObject1() As String
            Get
                Return ResourceManager.GetString("ComGraphicObject1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Copy() As String
            Get
                Return ResourceManager.GetString("Copy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Criterion() As String
            Get
                Return ResourceManager.GetString("Criterion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CTStep() As String
            Get
                Return ResourceManager.GetString("CTStep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cubic() As String
            Get
                Return ResourceManager.GetString("Cubic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Curve() As String
            Get
                Return ResourceManager.GetString("Curve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Curve1() As String
            Get
                Return ResourceManager.GetString("Curve1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cut() As String
            Get
                Return ResourceManager.GetString("Cut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Delete() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteProcessSteps() As String
            Get
                Return ResourceManager.GetString("DeleteProcessSteps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dimension() As String
            Get
                Return ResourceManager.GetString("Dimension", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dimension1() As String
            Get
                Return ResourceManager.GetString("Dimension1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Direct() As String
            Get
                Return ResourceManager.GetString("Direct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DLeftOffsetRegister() As String
            Get
                Return ResourceManager.GetString("DLeftOffsetRegister", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DocToolIsInvalid() As String
            Get
                Return ResourceManager.GetString("DocToolIsInvalid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DoesNotExist() As String
            Get
                Return ResourceManager.GetString("DoesNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Draft() As String
            Get
                Return ResourceManager.GetString("Draft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DraftConicFeature() As String
            Get
                Return ResourceManager.GetString("DraftConicFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DraftConicFeature1() As String
            Get
                Return ResourceManager.GetString("DraftConicFeature1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRightOffsetRegister() As String
            Get
                Return ResourceManager.GetString("DRightOffsetRegister", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditProperties() As String
            Get
                Return ResourceManager.GetString("EditProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditProperty() As String
            Get
                Return ResourceManager.GetString("EditProperty", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditProperty1() As String
            Get
                Return ResourceManager.GetString("EditProperty1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EdmMachineFiles() As String
            Get
                Return ResourceManager.GetString("EdmMachineFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EPack() As String
            Get
                Return ResourceManager.GetString("EPack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingControl() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingControl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingOperation() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingOperation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorCreatingTechInfoFile() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingTechInfoFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorinUtechno() As String
            Get
                Return ResourceManager.GetString("ErrorinUtechno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkBridge() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkBridge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkBridgeVertical() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkBridgeVertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkFeedBridge() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkFeedBridge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkOutOfModelBox() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkOutOfModelBoxPerpendicularToBox() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBoxPerpendicularToBox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkOutOfModelBoxPerpendiculatToBoxWithAngleLimit() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBoxPerpendiculatToBoxWithAngleLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkOutOfModelBoxVerticalAbove() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBoxVerticalAbove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkOutOfModelBoxVerticalOutOfBox() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkOutOfModelBoxVerticalOutOfBox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkRadialAroundXAxis() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkRadialAroundXAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkRadialAroundYAxis() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkRadialAroundYAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkRadialAroundZAxis() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkRadialAroundZAxis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkTableTable3Steps() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkTableTable3Steps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkTableTable4Steps() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkTableTable4Steps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property espMill5xRapidLinkVerticalAbove() As String
            Get
                Return ResourceManager.GetString("espMill5xRapidLinkVerticalAbove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EspritProcessFile() As String
            Get
                Return ResourceManager.GetString("EspritProcessFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExpandAll() As String
            Get
                Return ResourceManager.GetString("ExpandAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExpressionCannotExceed250Chars() As String
            Get
                Return ResourceManager.GetString("ExpressionCannotExceed250Chars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExpressionEmpty() As String
            Get
                Return ResourceManager.GetString("ExpressionEmpty", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExpressionLengthError() As String
            Get
                Return ResourceManager.GetString("ExpressionLengthError", resourceCulture)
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

        Friend ReadOnly Property FeatureChain1() As String
            Get
                Return ResourceManager.GetString("FeatureChain1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeatureObject() As String
            Get
                Return ResourceManager.GetString("FeatureObject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeaturePTOP() As String
            Get
                Return ResourceManager.GetString("FeaturePTOP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeaturePTOP1() As String
            Get
                Return ResourceManager.GetString("FeaturePTOP1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeatureSet() As String
            Get
                Return ResourceManager.GetString("FeatureSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FeatureSet1() As String
            Get
                Return ResourceManager.GetString("FeatureSet1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Feedrate() As String
            Get
                Return ResourceManager.GetString("Feedrate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FixParameterError() As String
            Get
                Return ResourceManager.GetString("FixParameterError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FluentArc() As String
            Get
                Return ResourceManager.GetString("FluentArc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FluentCubic() As String
            Get
                Return ResourceManager.GetString("FluentCubic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Folder() As String
            Get
                Return ResourceManager.GetString("Folder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FreeFormFeature() As String
            Get
                Return ResourceManager.GetString("FreeFormFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FreeFormFeature1() As String
            Get
                Return ResourceManager.GetString("FreeFormFeature1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupFeature() As String
            Get
                Return ResourceManager.GetString("GroupFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupFeature1() As String
            Get
                Return ResourceManager.GetString("GroupFeature1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hatch() As String
            Get
                Return ResourceManager.GetString("Hatch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hatch1() As String
            Get
                Return ResourceManager.GetString("Hatch1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Head() As String
            Get
                Return ResourceManager.GetString("Head", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Head1() As String
            Get
                Return ResourceManager.GetString("Head1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Heads() As String
            Get
                Return ResourceManager.GetString("Heads", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Helical() As String
            Get
                Return ResourceManager.GetString("Helical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelicalOnPoints() As String
            Get
                Return ResourceManager.GetString("HelicalOnPoints", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Help() As String
            Get
                Return ResourceManager.GetString("Help", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Hide() As String
            Get
                Return ResourceManager.GetString("Hide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IncompatibleTechnologyFile() As String
            Get
                Return ResourceManager.GetString("IncompatibleTechnologyFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InContact() As String
            Get
                Return ResourceManager.GetString("InContact", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Initial() As String
            Get
                Return ResourceManager.GetString("Initial", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidCLCodefor() As String
            Get
                Return ResourceManager.GetString("InvalidCLCodefor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidConnectionToTheDatabase() As String
            Get
                Return ResourceManager.GetString("InvalidConnectionToTheDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidExpression() As String
            Get
                Return ResourceManager.GetString("InvalidExpression", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidFeatureDefinedInTechGUIFile() As String
            Get
                Return ResourceManager.GetString("InvalidFeatureDefinedInTechGUIFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidLicense() As String
            Get
                Return ResourceManager.GetString("InvalidLicense", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidToolForTechnology() As String
            Get
                Return ResourceManager.GetString("InvalidToolForTechnology", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IsNothing() As String
            Get
                Return ResourceManager.GetString("IsNothing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Item() As String
            Get
                Return ResourceManager.GetString("Item", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LandCutSettings() As String
            Get
                Return ResourceManager.GetString("LandCutSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lateral() As String
            Get
                Return ResourceManager.GetString("Lateral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LateralStraighteningNoZNegative() As String
            Get
                Return ResourceManager.GetString("LateralStraighteningNoZNegative", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LateralWithLimits() As String
            Get
                Return ResourceManager.GetString("LateralWithLimits", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Leader() As String
            Get
                Return ResourceManager.GetString("Leader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Leader1() As String
            Get
                Return ResourceManager.GetString("Leader1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Line() As String
            Get
                Return ResourceManager.GetString("Line", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Line1() As String
            Get
                Return ResourceManager.GetString("Line1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Linear() As String
            Get
                Return ResourceManager.GetString("Linear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Missingdigitizetypes() As String
            Get
                Return ResourceManager.GetString("Missingdigitizetypes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MissingTechGUIFile() As String
            Get
                Return ResourceManager.GetString("MissingTechGUIFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoveDown() As String
            Get
                Return ResourceManager.GetString("MoveDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoveUp() As String
            Get
                Return ResourceManager.GetString("MoveUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoAllowedFeaturesDefinedInTechGUIFile() As String
            Get
                Return ResourceManager.GetString("NoAllowedFeaturesDefinedInTechGUIFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Offset() As String
            Get
                Return ResourceManager.GetString("Offset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OffsetValues() As String
            Get
                Return ResourceManager.GetString("OffsetValues", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString("Open", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OpenTextFile() As String
            Get
                Return ResourceManager.GetString("OpenTextFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OpenTextFile1() As String
            Get
                Return ResourceManager.GetString("OpenTextFile1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Operation() As String
            Get
                Return ResourceManager.GetString("Operation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Operation1() As String
            Get
                Return ResourceManager.GetString("Operation1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Paste() As String
            Get
                Return ResourceManager.GetString("Paste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Point() As String
            Get
                Return ResourceManager.GetString("Point", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Point1() As String
            Get
                Return ResourceManager.GetString("Point1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Power() As String
            Get
                Return ResourceManager.GetString("Power", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrimaryCutSettings() As String
            Get
                Return ResourceManager.GetString("PrimaryCutSettings", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Print() As String
            Get
                Return ResourceManager.GetString("Print", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Prompt_EsctoAbort() As String
            Get
                Return ResourceManager.GetString("Prompt_EsctoAbort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Prompt_or() As String
            Get
                Return ResourceManager.GetString("Prompt_or", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Prompt_Select() As String
            Get
                Return ResourceManager.GetString("Prompt_Select", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Radius() As String
            Get
                Return ResourceManager.GetString("Radius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ramp() As String
            Get
                Return ResourceManager.GetString("Ramp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RampWithoutOverlap() As String
            Get
                Return ResourceManager.GetString("RampWithoutOverlap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rapid() As String
            Get
                Return ResourceManager.GetString("Rapid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Register() As String
            Get
                Return ResourceManager.GetString("Register", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Reset() As String
            Get
                Return ResourceManager.GetString("Reset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetAll() As String
            Get
                Return ResourceManager.GetString("ResetAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResetExpression() As String
            Get
                Return ResourceManager.GetString("ResetExpression", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Result() As String
            Get
                Return ResourceManager.GetString("Result", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResultsFor() As String
            Get
                Return ResourceManager.GetString("ResultsFor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReturnObjectIsNothing() As String
            Get
                Return ResourceManager.GetString("ReturnObjectIsNothing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Rough() As String
            Get
                Return ResourceManager.GetString("Rough", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RuledFeature() As String
            Get
                Return ResourceManager.GetString("RuledFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RuledFeature1() As String
            Get
                Return ResourceManager.GetString("RuledFeature1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Save() As String
            Get
                Return ResourceManager.GetString("Save", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveAllAsDefault() As String
            Get
                Return ResourceManager.GetString("SaveAllAsDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveAllAsStep() As String
            Get
                Return ResourceManager.GetString("SaveAllAsStep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveItemAsDefault() As String
            Get
                Return ResourceManager.GetString("SaveItemAsDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveItemAsStep() As String
            Get
                Return ResourceManager.GetString("SaveItemAsStep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveTextFile() As String
            Get
                Return ResourceManager.GetString("SaveTextFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveTextFile1() As String
            Get
                Return ResourceManager.GetString("SaveTextFile1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Segment() As String
            Get
                Return ResourceManager.GetString("Segment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Segment1() As String
            Get
                Return ResourceManager.GetString("Segment1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectAll() As String
            Get
                Return ResourceManager.GetString("SelectAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectESPRITProcessFile() As String
            Get
                Return ResourceManager.GetString("SelectESPRITProcessFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectMachineFile() As String
            Get
                Return ResourceManager.GetString("SelectMachineFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectPrompt() As String
            Get
                Return ResourceManager.GetString("SelectPrompt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetAllExpresionsEqualToValue() As String
            Get
                Return ResourceManager.GetString("SetAllExpresionsEqualToValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetExpressionToValue() As String
            Get
                Return ResourceManager.GetString("SetExpressionToValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetToolValue() As String
            Get
                Return ResourceManager.GetString("SetToolValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SFlushRegister() As String
            Get
                Return ResourceManager.GetString("SFlushRegister", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Show() As String
            Get
                Return ResourceManager.GetString("Show", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ShowHelp() As String
            Get
                Return ResourceManager.GetString("ShowHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ShowHidden() As String
            Get
                Return ResourceManager.GetString("ShowHidden", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Skim() As String
            Get
                Return ResourceManager.GetString("Skim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Smooth() As String
            Get
                Return ResourceManager.GetString("Smooth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SmoothArcs() As String
            Get
                Return ResourceManager.GetString("SmoothArcs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SmoothBridge() As String
            Get
                Return ResourceManager.GetString("SmoothBridge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SmoothLoop() As String
            Get
                Return ResourceManager.GetString("SmoothLoop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Solid() As String
            Get
                Return ResourceManager.GetString("Solid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidBody() As String
            Get
                Return ResourceManager.GetString("SolidBody", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidBody1() As String
            Get
                Return ResourceManager.GetString("SolidBody1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidCurve() As String
            Get
                Return ResourceManager.GetString("SolidCurve", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidCurve1() As String
            Get
                Return ResourceManager.GetString("SolidCurve1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidEdge() As String
            Get
                Return ResourceManager.GetString("SolidEdge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidEdge1() As String
            Get
                Return ResourceManager.GetString("SolidEdge1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidFace() As String
            Get
                Return ResourceManager.GetString("SolidFace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidFace1() As String
            Get
                Return ResourceManager.GetString("SolidFace1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidFin() As String
            Get
                Return ResourceManager.GetString("SolidFin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidFin1() As String
            Get
                Return ResourceManager.GetString("SolidFin1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidGroup() As String
            Get
                Return ResourceManager.GetString("SolidGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidGroup1() As String
            Get
                Return ResourceManager.GetString("SolidGroup1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidLoop() As String
            Get
                Return ResourceManager.GetString("SolidLoop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidLoop1() As String
            Get
                Return ResourceManager.GetString("SolidLoop1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidModel() As String
            Get
                Return ResourceManager.GetString("SolidModel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidModel1() As String
            Get
                Return ResourceManager.GetString("SolidModel1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidSurface() As String
            Get
                Return ResourceManager.GetString("SolidSurface", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidSurface1() As String
            Get
                Return ResourceManager.GetString("SolidSurface1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SolidVertex() As String
            Get
                Return ResourceManager.GetString("SolidVertex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_Computed() As String
            Get
                Return ResourceManager.GetString("Source_Computed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_Computed1() As String
            Get
                Return ResourceManager.GetString("Source_Computed1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_Default() As String
            Get
                Return ResourceManager.GetString("Source_Default", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_Default1() As String
            Get
                Return ResourceManager.GetString("Source_Default1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_CYBERIODefault() As String
            Get
                Return ResourceManager.GetString("Source_CYBERIODefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_CYBERIODefault1() As String
            Get
                Return ResourceManager.GetString("Source_CYBERIODefault1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_CYBERIOProcessStep() As String
            Get
                Return ResourceManager.GetString("Source_CYBERIOProcessStep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_CYBERIOProcessStep1() As String
            Get
                Return ResourceManager.GetString("Source_CYBERIOProcessStep1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_None() As String
            Get
                Return ResourceManager.GetString("Source_None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_None1() As String
            Get
                Return ResourceManager.GetString("Source_None1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_SpeedFeed() As String
            Get
                Return ResourceManager.GetString("Source_SpeedFeed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_SpeedFeed1() As String
            Get
                Return ResourceManager.GetString("Source_SpeedFeed1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_User() As String
            Get
                Return ResourceManager.GetString("Source_User", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Source_User1() As String
            Get
                Return ResourceManager.GetString("Source_User1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Standard() As String
            Get
                Return ResourceManager.GetString("Standard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Startup() As String
            Get
                Return ResourceManager.GetString("Startup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Stations() As String
            Get
                Return ResourceManager.GetString("Stations", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STLModel() As String
            Get
                Return ResourceManager.GetString("STLModel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STLModel1() As String
            Get
                Return ResourceManager.GetString("STLModel1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Surface() As String
            Get
                Return ResourceManager.GetString("Surface", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Surface1() As String
            Get
                Return ResourceManager.GetString("Surface1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SystemDefault() As String
            Get
                Return ResourceManager.GetString("SystemDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SystemDefaultAll() As String
            Get
                Return ResourceManager.GetString("SystemDefaultAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TechnologyFeatureIsNothing() As String
            Get
                Return ResourceManager.GetString("TechnologyFeatureIsNothing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextFile() As String
            Get
                Return ResourceManager.GetString("TextFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextFile1() As String
            Get
                Return ResourceManager.GetString("TextFile1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextFiles() As String
            Get
                Return ResourceManager.GetString("TextFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextFiles1() As String
            Get
                Return ResourceManager.GetString("TextFiles1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ThreeAxesNoBridge() As String
            Get
                Return ResourceManager.GetString("ThreeAxesNoBridge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ThroughFixedPoint() As String
            Get
                Return ResourceManager.GetString("ThroughFixedPoint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTypes() As String
            Get
                Return ResourceManager.GetString("ToolTypes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TPowerRegister() As String
            Get
                Return ResourceManager.GetString("TPowerRegister", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Turrets() As String
            Get
                Return ResourceManager.GetString("Turrets", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Unmounted() As String
            Get
                Return ResourceManager.GetString("Unmounted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ValidFeatureNotFoundInGroup() As String
            Get
                Return ResourceManager.GetString("ValidFeatureNotFoundInGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ValidFeatureNotFoundInGroup1() As String
            Get
                Return ResourceManager.GetString("ValidFeatureNotFoundInGroup1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Vertical() As String
            Get
                Return ResourceManager.GetString("Vertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VerticalOnPoints() As String
            Get
                Return ResourceManager.GetString("VerticalOnPoints", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VerticalThenRadius() As String
            Get
                Return ResourceManager.GetString("VerticalThenRadius", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WithFixedPoint() As String
            Get
                Return ResourceManager.GetString("WithFixedPoint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WorkCoordinate() As String
            Get
                Return ResourceManager.GetString("WorkCoordinate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WorkCoordinate1() As String
            Get
                Return ResourceManager.GetString("WorkCoordinate1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
