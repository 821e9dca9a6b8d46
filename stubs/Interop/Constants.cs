// Stand-in for the CAM host's API (namespace EspritConstants): the enums, structs and small
// interfaces that the interop folders and the parts use. Enum values the code does not fix are
// numbered in declaration order.
using System;
using System.Runtime.InteropServices;

namespace EspritConstants
{
    public interface IClone
    {
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Clone();
    }

    // The 128-bit identity of an enumeration item.
    public struct IDENTITY
    {
        public int val1;
        public int val2;
        public int val3;
        public int val4;
    }

    // A name and its identity, as the host hands out lists of enumeration items (materials, types
    // of cut).
    public struct ENUMPAIR
    {
        public IDENTITY ident;
        [MarshalAs(UnmanagedType.BStr)]
        public string Name;
    }

    // A key and its value, as EDM machine data lists conditions and camera information.
    public struct KEYVALUEPAIR
    {
        [MarshalAs(UnmanagedType.BStr)]
        public string Key;
        [MarshalAs(UnmanagedType.BStr)]
        public string Value;
    }

    /// <summary>
    /// This enum and the other memberless enums in this file have no named values here, so a value
    /// of them comes only from a cast such as (espView)0 or from default. The host's enums of these
    /// names have named values.
    /// </summary>
    public enum espArrowType { }
    public enum espBorderConnection { }
    public enum espClockDirection { }
    public enum espCollinearAxisMode { }
    public enum espCurveApproximationType { }
    public enum espCutSettingsType { }
    public enum espFileOpenRetVal { }
    public enum espGraphicObjectReturnType { }
    public enum espGuiReturnVal { }
    public enum espLookAheadMode { }
    public enum espNCCodeType { }
    public enum espPocketType { }
    public enum espPtopOptimizeType { }
    public enum espReorderEdmStrategy { }
    public enum espRotarySolutionType { }
    public enum espSharpCornerMode { }
    public enum espSimSectionStockType { }
    public enum espSimSolidType { }
    public enum espSortType { }
    public enum espStartEndContinuity { }
    public enum espStockAutomationState { }
    public enum espSyncPlacement { }
    public enum espTurningProfileLocationType { }
    public enum espTurningProfileType { }
    public enum espView { }
    public enum espViewMaskType { }
    public enum espWindowArrangement { }
    public enum espWireFrameElementType { }
    public enum espAlignPlaneMode { }
    public enum cyberioItemMenuCommand { cyberioItemReset = 0, cyberioItemResetSystem = 1, cyberioItemSaveAsCYBERIODefault = 2, cyberioItemSaveAsCYBERIOStep = 3, espCYBERIOCancel = 4, espCYBERIOCleanItem = 5, espCYBERIOItemMenuCmdClear = 6, espCYBERIOItemMenuCmdSetOriginal = 7 }
    public enum cyberioPageMenuCommand { cyberioResetOnCutOff = 0, cyberioResetOnCutOffToSystemDefault = 1, cyberioSaveAsCYBERIODefault = 2, cyberioSaveAsCYBERIOStep = 3, espCYBERIOPageMenuCmdClear = 4, espCYBERIOPageMenuCmdSetOriginal = 5, espPageCancel = 6, espPageCleanAll = 7 }
    public enum espAppOptions { espAppOptionEDMKBMAdmin = 0 }
    public enum espCadFileStatus { espCadFileStatusUnchanged = 1 }
    public enum espCommands { espCmdCancel = 0, espCmdContourMove = 1, espCmdContourOnly = 2, espCmdDrawColorSelected = 3, espCmdImportAcisSatFile = 4, espCmdImportDXFFile = 5, espCmdImportIgesFile = 6, espCmdImportStlFile = 7, espCmdNCOptimization = 8, espCmdOperationAdd = 9, espCmdPolyline = 10, espCmdSelectLines = 11, espCmdSketchMode = 12, espCommandSelect = 13 }
    public enum espCoordinateSystem { espMachine = 0, espWorkCoordinate = 1 }
    // 613's curve type (CL 6707): 025's rules show the position inputs for 1, the type 611 passes too.
    public enum espCurveFromSurfaceType { espSurfaceEdgeCurves = 1 }
    public enum espDigitizeType { espAnnotation = 12, espArc = 5, espChainFeature = 1004, espCircle = 3, espComGraphicObject = 18, espCurve = 9, espDigFeatureChain = 6, espDigFeatureConicDraft = 1001, espDigFeaturePTOP = 7, espDigFeatureSet = 11, espDigFreeFormFeature = 1003, espDigGroupFeature = 1005, espDigitizePoint = 1, espDigitizeSolidFace = 2002, espDigitizeSolidVertex = 2010, espDigRuledFeature = 1002, espDigSolid = 10, espDimension = 13, espDraftConicFeature = 1001, espFeatureChain = 6, espFeaturePtop = 7, espFeatureSet = 11, espFreeFormFeature = 1003, espGroupFeature = 1005, espHatch = 15, espLeader = 14, espLine = 2, espOperation = 8, espPoint = 1, espRuledFeature = 1002, espSegment = 4, espSolidEdge = 2005, espSolidFace = 2002, espSolidLoop = 2004, espSolidModel = 10, espSurface = 19, espVertex = 2010, espWorkCoordinate = 16, espBore = 0, espDigFeaturePolyCurve = 17, espDigitizeAll = 20, espDigitizeFeatureApex = 21, espDigitizeFeatureEnd = 22, espDigitizeImpliedFace = 23, espDigitizePoints = 24, espDigitizeSolids = 25, espDigitizeSurfaces = 26, espDigPromptOnObject = 27, espDVFace = 28, espGeometry = 29, espSolidBody = 30, espSpline = 31, espStlModel = 17, espWindow = 33 }
    public enum espExtremityType { espExtremityStart = 0, espExtremityEnd = 1, espExtremityFirst = 0, espExtremityLast = 1, espExtremityMiddle = 2, espStart = 0, espEnd = 1 }
    public enum espFeatureType { espIslandPocket = 0 }
    public enum espFileType { espFileTypeNCEditor = 0, espFileTypePostProcessor = 1, espFileTypeTechFile = 2, espPartProcessFile = 3, espPocketNCFolder = 4, espProjectFileType = 5, espToolFile = 6 }
    public enum espFlagType { espFlagLocked = 0 }
    public enum espFreeFormElementType { espFreeFormCheckSurface = 0, espFreeFormPartSurface = 1, espFreeFormStockSurface = 2 }
    public enum espGraphicObjectType { espAnnotation = 12, espArc = 5, espChainFeature = 1004, espCircle = 3, espCurve = 9, espDimension = 13, espDraftConicFeature = 1001, espFeatureChain = 6, espFeatureSet = 11, espFreeFormFeature = 1003, espGOFeatureChain = 6, espGOFeatureConicDraft = 1001, espGOFeatureGroup = 1005, espGOFeaturePTOP = 7, espGOFeatureSet = 11, espGOFreeFormFeature = 1003, espGORuledFeature = 1002, espGraphicObjectTypeArc = 5, espGraphicObjectTypeCurve = 9, espGraphicObjectTypeSegment = 4, espGraphicObjectTypeSolid = 10, espGroupFeature = 1005, espLine = 2, espOperation = 8, espPoint = 1, espRuledFeature = 1002, espSegment = 4, espSolid = 10, espSolidModel = 10, espSTLModel = 17, espSurface = 19, espWorkCoordinate = 16, espBody = 0, espDrillGO = 14, espFaceMillGO = 15, espFeaturePTOP = 7, espGOFeaturePolyCurve = 20, espGraphicObjectTypeDigitizeInfoPoint = 21, espGraphicObjectTypeFeature = 22, espHoleMillGO = 23, espIRPFeature = 24, espLinearGO = 25, espManufacturingFeature = 26, espNurbsSurface = 19, espOrientGO = 28, espPocketGO = 29, espPocketRoughing = 30, espPolyhedralGeometry = 31, espSolidGroup = 32, espSpline = 33, espStockCircularArray = 34, espStockCrossedArray = 35, espStockCylindricRoughing = 36, espStockLinearArray = 37, espStockSolidPocket = 38, espTabGO = 39, espTechnology = 40, espTool = 41, espUserGO = 42 }
    public enum espImageFormatType { espBMP = 0 }
    public enum espLanguage { espBRAZILIAN_PORTUGUESE = 13, espCHINESE = 6, espChinesePRC = 7, espChineseTaiwan = 6, espCHS_CHINESE = 7, espCzech = 11, espENGLISH = 0, espEnglishUS = 0, espFrench = 1, espGerman = 4, espItalian = 2, espJapanese = 5, espKorean = 9, espLanguageChineseSimplified = 7, espLanguageChineseTraditional = 6, espLanguageCzech = 11, espLanguageEnglish = 0, espLanguageFrench = 1, espLanguageGerman = 4, espLanguageItalian = 2, espLanguageJapanese = 5, espLanguageKorean = 9, espLanguagePolish = 10, espLanguagePortuguese = 13, espLanguageRussian = 14, espLanguageSpanish = 3, espLanguageSwedish = 12, espLanguageTurkish = 8, espPolish = 10, espRUSSIAN = 14, espSpanish = 3, espSwedish = 12, espTraditionalChinese = 6, espTurkish = 8 }
    public enum espLineType { espLinePlain = 0 }
    public enum espLineWeight { espLineWeight0 = 0, espLineWeight_3Pixel = 1, espThickLine = 2 }
    public enum espMachineAxisType { espA = 0, espAxial = 1 }
    public enum espMachiningMode { espEDM = 0, espFiveAxisMill = 1, espLatheHSM = 2, espLatheMachining = 3, espLatheMode = 4, espMachiningModeIramExpert = 5, espMachiningModeLathe = 6, espMachiningModeMill = 7, espMachiningModeMilling = 8, espMachiningModeMillMultiSided = 9, espMachiningModeMillTurn = 10, espMachiningModeSawing = 11, espMachiningModeSwissTurning = 12, espMachiningModeTurning = 13, espMachiningModeWireEDM = 14, espMachMill = 15, espMachRouter = 16, espMAXX_TOP = 17, espMill = 18, espMill3D = 19, espMillingMode = 20, espMillMultiAxis = 21, espMillMultiFullFunctional = 22, espRailMode = 23, espThreeAxisMill = 24, espTurn = 25, espTurnMilling = 26, espUniversalMode = 27, espWireEDMTwoSides = 28 }
    // The lathe document type has four names in the parts (espLathe, espTwoSpindleLathe,
    // espTurning, espTurningType): the tool tab (050) takes them for one type (its column layout
    // is saved under espTurning and read under espLathe).
    public enum espMachiningType { esp2HalfMilling = 0, esp3AxisMilling = 1, espGrinding = 2, espLathe = 3, espMachiningEDM = 33, espMachiningMill = 12, espMachiningTurn = 26, espMachiningTypeCombo = 7, espMachiningTypeEDM = 8, espMachiningTypeLathe = 9, espMachiningTypeMill = 10, espMachiningTypeMillTurn = 11, espMill = 12, espMilling = 13, espMillingType = 14, espMillMill = 15, espMillTurn = 16, espMillTurning = 17, espMTGeneral = 18, espMTMilling = 19, espMultiAxisContouring = 20, espMultiAxisSwarfing = 21, espMultiTasking = 22, espNotSet = 23, espSliceMilling = 24, espThreeToFiveAxisMachining = 25, espTurn = 26, espTurning = 3, espTurningType = 3, espTwoSpindleLathe = 3, espUndefined = 30, espWedm = 31, espWire = 32, espWireEDM = 33 }
    public enum espMill5xImpellerRoughingDirection { espMill5xImpellerRoughingDirectionAlternating = 0, espMill5xImpellerRoughingDirectionZminusToZplus = 1, espMill5xImpellerRoughingDirectionZplusToZminus = 2 }
    public enum espMill5xImpellerRoughingMode { espMill5xImpellerRoughingModeContinuity = 0, espMill5xImpellerRoughingModeEfficiency = 1, espMill5xImpellerRoughingModePumpRoughing = 2, espMill5xImpellerRoughingModeQuality = 3 }
    public enum espNCOutputOrder { espNCOutputOrderMainOperationGroup = 0, espNCOutputOrderSequential = 1, espNCOutputOrderSpindleOperationGroup = 2, espNCOutputOrderSubOperationGroup = 3 }
    public enum espOffsetSide { espOffsetSideNone = 0, espLeft = 1, espRight = 2, espNotCutting = 3 }
    public enum espOptionFlag { espOptionFlag_CreateNewTools = 0, espOptionFlag_Turn = 1 }
    public enum espOptions { espOptionSaveAsCopy = 0 }
    public enum espOptionType { espSurfHidden = 0 }
    // The cutting directions 025's rules offer for 613's CL 6015: U 1, V 2.
    public enum espParametricCuttingDirection { espCuttingU = 1, espCuttingV = 2, espParametricCutU = 1, espParametricCutV = 2 }
    public enum espPropertyType { espPropertyString = 8, espPropertyTypeString = 8, espPropString = 8, espString = 8 }
    public enum espRefreshType { espRefreshAll = 0, espRefreshPropertiesAllFeatures = 1 }
    public enum espSpindleOrientation { espXNegative = 0, espXPositive = 1, espYNegative = 2, espYPositive = 3 }
    // The page the host opens on a document's technology is a new-tech edit (023's EditTech marks it
    // espNewtech), and 023's cut settings grid shows and takes values in an espTechEditTechnology
    // edit, which no caller names otherwise: the two name one edit. The host asks for that page as
    // an espTechEdit, the edit in which 025's rules show their messages on it: a third name.
    public enum espTechEditType { espComponentTechnology = 0, espEditDefaults = 1, espEditTechnologyItem = 2, espExpressions = 3, espExpressionTechEdit = 4, espLoadDefault = 5, espNewtech = 6, espNormalTechEdit = 7, espNoValueEdit = 8, espParameters = 9, espSharedGeometryEdit = 10, espSubTechnology = 11, espTechCutoff = 12, espTechDefaultEdit = 13, espTechEdit = 6, espTechEdit_OnlyKBReadOnly = 15, espTechEdit_OnlyParameterReadOnly = 16, espTechEditAfterNewTechnologySelected = 17, espTechEditAll = 18, espTechEditAllNoModify = 19, espTechEditEdit = 20, espTechEditExpress = 21, espTechEditExpression = 22, espTechEditExpressionsOnly = 23, espTechEditFeatureTech = 24, espTechEditItem = 25, espTechEditLibrary = 26, espTechEditList = 27, espTechEditMachine = 28, espTechEditNormal = 29, espTechEditPartdefault = 30, espTechEditStep = 31, espTechEditTechnology = 6, espTechEditText = 33, espTechEditTypeDotNet = 34, espTechEditTypeExpression = 35, espTechEditTypeNormal = 36, espTechEditTypeParameter = 37, espTechEditTypeProcessTechnology = 38, espTechEditTypeStep = 39, espTechEditTypeTechnology = 40, espTechEditTypeUTechno = 41, espTechEditUnknown = 42, espTechEditValue = 43, espTechEditViewer = 44, espTechEdm = 45, espTechStepsEdit = 46, espTEDisplay = 47, espTEParameter = 48, espTET_CreateModify = 49, espTET_Step = 50, TechEditForStep = 51, TechEditForTemplate = 52 }
    // A knowledge-base process step's parameters are one source under three names: 010 loads a step's
    // parameters as espTechItemFile, 012 marks a step's edits espTechKBStep, both save only that source,
    // and 010's technology layers apply espTechItemSourceCYBERIOStep.
    public enum espTechItemSourceType { espOtherTechItemSource = 0, espSourceCLFile = 1, espSourceComputed = 2, espSourceCYBERIODefault = 3, espSourceCYBERIOProcessStep = 4, espSourceNone = 5, espSourceSpeedFeed = 6, espSourceTechCalculated = 7, espSourceTechCat = 8, espSourceUser = 9, espSourceUserCurrent = 10, espTechDefault = 11, espTechDefaultSource = 12, espTechFormulaSource = 13, espTechFromCalculation = 14, espTechFromUser = 15, espTechItem_CYBERIORule = 16, espTechItemCustom = 17, espTechItemDefault = 18, espTechItemFile = 24, espTechItemKBDefaults = 20, espTechItemSourceComputed = 21, espTechItemSourceCustomFile = 22, espTechItemSourceCYBERIODefaults = 23, espTechItemSourceCYBERIOStep = 24, espTechItemSourceExpression = 25, espTechItemSourceMachineCYBERIODefault = 26, espTechItemSourceManual = 27, espTechItemSourceManualTech = 28, espTechItemSourceNone = 29, espTechItemSourceOperator = 30, espTechItemSourceSystemDefault = 31, espTechItemSourceTechDefault = 32, espTechItemSourceTechUser = 33, espTechItemSourceTypeExpression = 34, espTechItemSourceTypeImported = 35, espTechItemSourceTypeNone = 36, espTechItemSourceUser = 37, espTechItemUserDefined = 38, espTechKBStep = 24, espTechObjectCalculated = 40, espTechSourceSysdef = 41, espTechSourceUser = 42, espTechTemplateSource = 43, espTechValueSource = 44, espUserDefined = 45, espUserModified = 46, eTechSourceCuttingToolData = 47, eTechSourceKBDefault = 48 }
    // A mill pocket is the pocketing operation's technology type.
    public enum espTechnologies { espMillPocket = espTechnologyType.espTechMillPocket2 }
    public enum espTechnologyCodeType { espBoolean = 4, espCLTString = 3, espInteger = 1, espNoType = 0, espReal = 2, espString = 3, espTECH_TEXTSTRING = 3, espTechCodeTypeEmpty = 0, espTechCodeTypeInteger = 1, espTechCodeTypeReal = 2, espTechCodeTypeString = 3, espTechInputTypeSTRING = 3, espTechLogicalYesNo = 4, espTechNumeric = 2, espTechReportInteger = 1, espTechReportReal = 2, espTechReportString = 3, espTechString = 3, espTECTString = 3, espDistanceCode = 5, espSizeArray = 6, espTable = 7, espTechCodeIsDrillPointAngle = 8, espTechCodeTypeRng = 9, espTechPocketType = 10, espVIBRATINGANGLE = 11 }
    public enum espTechnologyFlags { espTechNonEditableNameValue = 0 }
    public enum espTechnologyPictureType { espTechnologyDrillPicture = 0, espTechnologyHolderPicture = 1, espTechnologyToolPicture = 2 }
    // The technology types; those named by the parts' technology classes carry those classes' numbers.
    public enum espTechnologyType
    {
        espNone = 0,
        TECH_HOLES_CURVES_ON_SURFACE_611 = 611,
        TECH_ROUND_HOLES_ON_FACE_613 = 613,
        espFormMill = 1808,
        espFromMillThread = 1809,
        espMillFloor = 1810,
        espRestMillCorner = 1811,
        espRestMillThread = 1812,
        espTapTool = 1813,
        espTechnologyMillTool = 1814,
        espTechPostOp_FanucCoordinateTransformation = 1815,
        espTechPostOp_Kleinberg = 1816,
        espTechPostOp_MachineSimPartPGM = 1817,
        espTechPostOp_ToolCenterMachining = 1818,
        espTechPostOp_WireTransition_Gcode = 1819,
        espTurnGrooveExternal = 1820,
        espTurnGrooveInternal = 1821,
        espTechMillDrillInsert = 7,
        espTechMillInsert = 8,
        espTechMillDrill4x = 18,
        espTechMillContour4x = 19,
        espTechEDM_Stop4 = 21,
        espTechEDM_SetOrigin4 = 29,
        espTechEDM_SetOrigin2 = 30,
        espTechEDM_Contour2 = 31,
        espTechEDM_Contour4 = 32,
        espTechEDM_CPocket2 = 33,
        espTechEDM_Insert2 = 34,
        espTechEDM_Insert4 = 35,
        espTechEDM_ManualMove2 = 36,
        espTechLatheMillDrillInsert = 46,
        espTechLatheMillInsert = 47,
        espTechEDM_Stop2 = 48,
        espTechMillStopInsert = 83,
        espTechEDM_Manual2 = 89,
        espToolMillCustom = 101,
        espTechLatheRmove = 129,
        espTechLatheThreadManual = 130,
        espToolLatheTurning = 137,
        espToolLatheSpindle = 138,
        espToolLatheTailstock = 139,
        espTechLatheSetOrigin = 142,
        espTechLathePocketOld = 144,
        espTechLatheContour = 145,
        espTechLatheInsert = 146,
        espTechLatheStopInsert = 147,
        espTechLatheManual = 148,
        espTechLatheGroove = 149,
        espTechLatheThread = 150,
        espTechLatheRough = 151,
        espTechLatheDrill = 152,
        espTechLatheCutoff = 153,
        espTechLatheBarfeed = 154,
        espToolMillEndMill = 155,
        espToolMillDrill = 156,
        espToolLatheGroove = 157,
        espToolLatheDrill = 158,
        espToolMillCenterDrill = 159,
        espToolMillTap = 160,
        espToolMillReamer = 161,
        espToolMillBoringBar = 162,
        espToolMillBullNose = 163,
        espToolMillFaceMill = 164,
        espToolLatheCenterDrill = 166,
        espToolLatheCustom = 167,
        espTechMillPark = 169,
        espTechMillDrill = 173,
        espTechEDM_Drill2 = 175,
        espTechLatheThread1 = 180,
        espTechLatheTimeStudy4Old = 190,
        espTechLatheSetOrigin4 = 191,
        espTechLathePocket4Old = 192,
        espTechLatheContour4Old = 193,
        espTechLatheInsert4Old = 194,
        espTechLatheStop4Old = 195,
        espTechLatheManual4Old = 196,
        espTechLatheGroove4Old = 197,
        espTechLatheThread4Old = 198,
        espTechLatheThreadManual4Old = 199,
        espTechLatheRough4Old = 200,
        espTechLatheDrill4Old = 201,
        espTechLatheCutoff4Old = 202,
        espTechLatheBarfeed4Old = 203,
        espTechLatheDummyDrill4Old = 203,
        espTechLatheDummy4Old = 204,
        espTechLatheRmove4Old = 205,
        espTechLatheRelease = 206,
        espTechLathePickup = 207,
        espTechLatheCopyRough = 215,
        espTechLatheCastRough4Old = 216,
        espTechMill3D_5axisGeneral = 218,
        espTechMill3DRough = 219,
        espTechMill3DProject = 220,
        espTechMill3DFinish = 221,
        espTechLathePark = 230,
        espTechLathePark4Old = 231,
        espToolLatheFullrad = 239,
        espTechLatheSDrill4Old = 242,
        espTechLatheBalanceRough = 253,
        espTechLathePocket = 254,
        espTechLathePocket42Old = 255,
        espTechMill3DZLevelFinish = 257,
        espTechLatheSubPocket2 = 258,
        espToolLatheTopNotch = 260,
        espToolLatheLayDown = 261,
        espTechMill3DRemachining = 263,
        espToolMillBallMill = 264,
        espToolMillTaperRadiusEndMill = 265,
        espToolMillChamferMill = 266,
        espToolMillCornerRoundMill = 267,
        espToolMillDoveTail = 268,
        espToolMillThreadMill = 269,
        espTechMillPocket4x = 272,
        espTechMillFace = 273,
        espTechMillContour1 = 274,
        espTechMillSpiral = 275,
        espTechMillThread = 276,
        espTechMillPocket2 = 277,
        espTechLatheTailstock = 278,
        espTechMillManual = 279,
        espToolLatheMiniTurning = 280,
        espToolLatheMiniGrooving = 281,
        espToolLatheMiniBoring = 282,
        espTechMillCustom = 283,
        espTechMillRestMaterial = 284,
        espTechMillWireFrame = 285,
        espTechMill3DVarZRough = 286,
        espTechMillWrapContour = 287,
        espTechMillWrapFaceContour = 288,
        espTechLatheMillWrapFaceContour = 298,
        espTechLatheMillWrapContour = 299,
        espTechLatheMillFace = 300,
        espTechLatheMillPocket2 = 301,
        espTechLatheMillContour1 = 302,
        espTechLatheMillRestMaterial = 303,
        espTechLatheMillSpiral = 304,
        espTechLatheMillThread = 305,
        espTechLatheMillManual = 306,
        espTechLatheMillWireFrame = 307,
        espTechLatheMillContour4x = 308,
        espTechLatheMillPocket4x = 309,
        espTechLatheMillDrill4x = 310,
        espTechLatheMill3DRough = 311,
        espTechLatheMill3DFinish = 312,
        espTechLatheMill3DZLevelFinish = 313,
        espTechLatheMill3DProject = 314,
        espTechLatheMill3DRemachining = 315,
        espTechLatheCustom = 316,
        espTechLatheMillDrill2 = 317,
        espTechEDM_Custom = 318,
        espTechEDM_DordatraDrill = 319,
        espTechEDM_DordatraManual = 320,
        espTechEDM_DordatraPocket2x = 321,
        espTechEDM_DordatraPartSetup = 322,
        espTechEDM_DordatraContour2x = 323,
        espTechEDM_DordatraContour4x = 325,
        espTechEDM_DordatraCustom = 326,
        espTechEDM_DordatraInsert = 327,
        espSubTechEDM_DordatraRoughCut = 328,
        espSubTechEDM_DordatraSkimCut = 329,
        espSubTechEDM_DordatraCutOff = 330,
        espTechEDM_DordatraStopInsert = 331,
        espTechEDM_LorvalorMillenniumStopInsert = 332,
        espTechEDM_LorvalorMillenniumDrill = 333,
        espTechEDM_LorvalorMillenniumManual = 334,
        espTechEDM_LorvalorMillenniumPocket2x = 335,
        espTechEDM_LorvalorMillenniumInsert = 336,
        espTechEDM_LorvalorMillenniumContour2x = 337,
        espTechEDM_LorvalorMillenniumPartSetup = 338,
        espTechEDM_LorvalorMillenniumContour4x = 339,
        espTechEDM_LorvalorMillenniumCustom = 340,
        espSubTechEDM_LorvalorMillenniumRoughCut = 341,
        espSubTechEDM_LorvalorMillenniumCutOff = 342,
        espSubTechEDM_LorvalorMillenniumSkimCut = 343,
        espSubTechEDM_RoughCut = 344,
        espSubTechEDM_CutOff = 345,
        espSubTechEDM_SkimCut = 346,
        espTechEDM_LorvalorFanucDrill = 347,
        espTechEDM_LorvalorFanucManual = 348,
        espTechEDM_LorvalorFanucPocket2x = 349,
        espTechEDM_LorvalorFanucPartSetup = 350,
        espTechEDM_LorvalorFanucContour2x = 351,
        espTechEDM_LorvalorFanucInsert = 352,
        espTechEDM_LorvalorFanucContour4x = 353,
        espTechEDM_LorvalorFanucCustom = 354,
        espSubTechEDM_LorvalorFanucRoughCut = 355,
        espSubTechEDM_LorvalorFanucCutOff = 356,
        espSubTechEDM_LorvalorFanucSkimCut = 357,
        espTechEDM_LorvalorFanucStopInsert = 358,
        espTechEDM_LorvalorDrill = 359,
        espTechEDM_LorvalorManual = 360,
        espTechEDM_LorvalorPocket2x = 361,
        espTechEDM_LorvalorPartSetup = 362,
        espTechEDM_LorvalorContour2x = 363,
        espTechEDM_LorvalorInsert = 364,
        espTechEDM_LorvalorContour4x = 365,
        espTechEDM_LorvalorCustom = 366,
        espSubTechEDM_LorvalorRoughCut = 367,
        espSubTechEDM_LorvalorCutOff = 368,
        espSubTechEDM_LorvalorSkimCut = 369,
        espTechEDM_LorvalorStopInsert = 370,
        espTechEDM_GenericPartSetup = 371,
        espTechEDM_GenericStopInsert = 372,
        espTechEDM_GenericInsert = 373,
        espTechEDM_GenericDrill = 374,
        espTechEDM_GenericManual = 375,
        espTechEDM_GenericPocket2x = 376,
        espTechEDM_GenericContour2x = 377,
        espTechEDM_GenericContour4x = 378,
        espTechEDM_GenericCustom = 379,
        espSubTechEDM_GenericRoughCut = 380,
        espSubTechEDM_GenericCutOff = 381,
        espSubTechEDM_GenericSkimCut = 382,
        espTechEDM_DordatraPocket2xDordatra = 383,
        espTechMillWrapFacePocket = 384,
        espTechLatheMillWrapFacePocket = 385,
        espTechLatheSteadyRest = 386,
        espTechLatheMill3DVarZRough = 387,
        espTechLatheGroove1 = 388,
        espTechMillWrapPocket = 389,
        espTechLatheMillWrapPocket = 390,
        espTechMillPocketTrochoid = 391,
        espTechLatheMillPocketTrochoid = 392,
        espToolMillSlotMill = 393,
        espTechLatheRough1 = 394,
        espTechLatheBalanceRough1 = 395,
        espTechLatheContour1 = 396,
        espTechLatheBAxisContour = 397,
        espTechLatheCutoff1 = 398,
        espTechEDM_MitsubishiPartSetup = 401,
        espTechEDM_MitsubishiStopInsert = 402,
        espTechEDM_MitsubishiInsert = 403,
        espTechEDM_MitsubishiDrill = 404,
        espTechEDM_MitsubishiManual = 405,
        espTechEDM_MitsubishiPocket2x = 406,
        espTechEDM_MitsubishiContour2x = 407,
        espTechEDM_MitsubishiContour4x = 408,
        espSubTechEDM_MitsubishiCutOff = 409,
        espTechEDM_MitsubishiCustom = 410,
        espSubTechEDM_MitsubishiRoughCut = 411,
        espSubTechEDM_MitsubishiSkimCut = 412,
        espTechEDM_FanucPartSetup = 421,
        espTechEDM_FanucStopInsert = 422,
        espTechEDM_FanucInsert = 423,
        espTechEDM_FanucDrill = 424,
        espTechEDM_FanucManual = 425,
        espTechEDM_FanucPocket2x = 426,
        espTechEDM_FanucContour2x = 427,
        espTechEDM_FanucContour4x = 428,
        espSubTechEDM_FanucCutOff = 429,
        espTechEDM_FanucCustom = 430,
        espSubTechEDM_FanucRoughCut = 431,
        espSubTechEDM_FanucSkimCut = 432,
        espTechEDM_SelvotroPartSetup = 433,
        espTechEDM_SelvotroStopInsert = 434,
        espTechEDM_SelvotroInsert = 435,
        espTechEDM_SelvotroDrill = 436,
        espTechEDM_SelvotroManual = 437,
        espTechEDM_SelvotroPocket2x = 438,
        espTechEDM_SelvotroContour2x = 439,
        espTechEDM_SelvotroContour4x = 440,
        espSubTechEDM_SelvotroCutOff = 441,
        espTechEDM_SelvotroCustom = 442,
        espSubTechEDM_SelvotroRoughCut = 443,
        espSubTechEDM_SelvotroSkimCut = 444,
        espTechEDM_NorratoArionPartSetup = 445,
        espTechEDM_NorratoArionStopInsert = 446,
        espTechEDM_NorratoArionInsert = 447,
        espTechEDM_NorratoArionDrill = 448,
        espTechEDM_NorratoArionManual = 449,
        espTechEDM_NorratoArionPocket2x = 450,
        espTechEDM_NorratoArionContour2x = 451,
        espTechEDM_NorratoArionContour4x = 452,
        espTechEDM_NorratoArionCustom = 453,
        espSubTechEDM_NorratoArionCutOff = 454,
        espSubTechEDM_NorratoArionRoughCut = 455,
        espSubTechEDM_NorratoArionSkimCut = 456,
        espTechEDM_NorratoPrimaPartSetup = 457,
        espTechEDM_NorratoPrimaStopInsert = 458,
        espTechEDM_NorratoPrimaInsert = 459,
        espTechEDM_NorratoPrimaDrill = 460,
        espTechEDM_NorratoPrimaManual = 461,
        espTechEDM_NorratoPrimaPocket2x = 462,
        espTechEDM_NorratoPrimaContour2x = 463,
        espTechEDM_NorratoPrimaContour4x = 464,
        espTechEDM_NorratoPrimaCustom = 465,
        espSubTechEDM_NorratoPrimaCutOff = 466,
        espSubTechEDM_NorratoPrimaRoughCut = 467,
        espSubTechEDM_NorratoPrimaSkimCut = 468,
        espTechEDM_LorvalorOrangeDrill = 469,
        espTechEDM_LorvalorOrangeManual = 470,
        espTechEDM_LorvalorOrangePocket2x = 471,
        espTechEDM_LorvalorOrangePartSetup = 472,
        espTechEDM_LorvalorOrangeContour2x = 473,
        espTechEDM_LorvalorOrangeInsert = 474,
        espTechEDM_LorvalorOrangeContour4x = 475,
        espTechEDM_LorvalorOrangeCustom = 476,
        espSubTechEDM_LorvalorOrangeRoughCut = 477,
        espSubTechEDM_LorvalorOrangeCutOff = 478,
        espSubTechEDM_LorvalorOrangeSkimCut = 479,
        espTechEDM_DalvoViaContour2x = 480,
        espTechEDM_DalvoViaPart = 480,
        espTechEDM_LorvalorOrangeStopInsert = 480,
        espTechEDM_DalvoViaPartSetup = 481,
        espTechEDM_DalvoViaStopInsert = 482,
        espTechEDM_DalvoViaInsert = 483,
        espTechEDM_DalvoViaDrill = 484,
        espTechEDM_DalvoViaManual = 485,
        espTechEDM_DalvoViaPocket2x = 486,
        espTechEDM_DalvoViaUnderCut = 487,
        espTechEDM_DalvoViaContour4x = 488,
        espTechEDM_DalvoViaPcsStop = 488,
        espTechEDM_DalvoViaTurnParellelPlane = 488,
        espSubTechEDM_DalvoViaCutOff = 489,
        espTechEDM_DalvoViaTurnPartSetup = 489,
        espTechEDM_DalvoViaCustom = 490,
        espSubTechEDM_DalvoViaRoughCut = 491,
        espSubTechEDM_DalvoViaSkimCut = 492,
        espDraftFeatureRecognition = 500,
        espToolMillUndercutMill = 501,
        espTechMill5xSwarf = 502,
        espTechLatheMill5xSwarf = 503,
        espTechMill5xContourMilling = 504,
        espTechLatheMill5xContourMilling = 505,
        espTechMill5xComposite = 506,
        espTechLatheMill5xComposite = 507,
        espTechMill5xImpeller = 508,
        espTechLatheMill5xImpeller = 509,
        espTechMill5xRapidLink = 514,
        espTechMoldFeedLink = 515,
        espTechMoldApproach = 516,
        espTechMill5xExternalRapidLink = 517,
        espTechEDM_Talvevio123PartSetup = 520,
        espTechEDM_Talvevio123StopInsert = 521,
        espTechEDM_Talvevio123Insert = 522,
        espTechEDM_Talvevio123Drill = 523,
        espTechEDM_Talvevio123Manual = 524,
        espTechEDM_Talvevio123Pocket2x = 525,
        espTechEDM_Talvevio123Contour2x = 526,
        espTechEDM_Talvevio123Contour4x = 527,
        espSubTechEDM_Talvevio123CutOff = 528,
        espTechEDM_Talvevio123Custom = 529,
        espSubTechEDM_Talvevio123RoughCut = 530,
        espSubTechEDM_Talvevio123SkimCut = 531,
        espTechMoldSpiral = 532,
        espTechMoldPencilTracing = 533,
        espTechMoldCornerRemachining = 534,
        espTechMold3dContour = 535,
        espTechMoldConcentricFinishing = 536,
        espTechMoldBetweenCurves = 537,
        espTechMoldFloorFinishing = 538,
        espTechMoldRadial = 539,
        espTechMoldZlevel = 540,
        espTechMoldParallelPlanes = 541,
        espTechMoldRoughing = 542,
        espTechLatheMoldSpiral = 543,
        espTechLatheMoldPencilTracing = 544,
        espTechLatheMoldCornerRemachining = 545,
        espTechLatheMold3dContour = 546,
        espTechLatheMoldConcentricFinishing = 547,
        espTechLatheMoldBetweenCurves = 548,
        espTechLatheMoldFloorFinishing = 549,
        espTechLatheMoldRadial = 550,
        espTechLatheMoldZlevel = 551,
        espTechLatheMoldParallelPlanes = 552,
        espTechLatheMoldRoughing = 553,
        espTechMill5xSurfaceSwarf = 554,
        espTechLatheMill5xSurfaceSwarf = 555,
        espTechEDM_LorvalorOrangeTurnWhileBurn = 570,
        espTechEDM_Talvevio123TurnWhileBurn = 571,
        espTechEDM_DalvoViaTurnWhileBurn = 572,
        espTechEDM_DordatraTurnWhileBurn = 573,
        espTechEDM_MitsubishiTurnWhileBurn = 574,
        espTechEDM_FanucTurnWhileBurn = 575,
        espTechEDM_SelvotroTurnWhileBurn = 576,
        espTechEDM_NorratoArionTurnWhileBurn = 577,
        espTechEDM_NorratoPrimaTurnWhileBurn = 578,
        espTechEDM_LorvalorFanucTurnWhileBurn = 579,
        espTechEDM_LorvalorMillenniumTurnWhileBurn = 580,
        espTechEDM_GenericTurnWhileBurn = 581,
        espTechEDM_LorvalorTurnWhileBurn = 582,
        espTechEDM_LorvalorOrangePocket4x = 585,
        espTechEDM_Talvevio123Pocket4x = 586,
        espTechEDM_DalvoViaPocket4x = 587,
        espTechEDM_DordatraPocket4x = 588,
        espTechEDM_MitsubishiPocket4x = 589,
        espTechEDM_FanucPocket4x = 590,
        espTechEDM_SelvotroPocket4x = 591,
        espTechEDM_NorratoArionPocket4x = 592,
        espTechEDM_NorratoPrimaPocket4x = 593,
        espTechEDM_LorvalorFanucPocket4x = 594,
        espTechEDM_LorvalorMillenniumPocket4x = 595,
        espTechEDM_GenericPocket4x = 596,
        espTechEDM_LorvalorPocket4x = 597,
        espTechEDM_LorvalorOrangeTurnContour = 598,
        espTechEDM_Talvevio123TurnContour = 599,
        espTechEDM_DalvoViaTurnContour = 600,
        espTechEDM_DalvoViaComplexTurnStop = 601,
        espTechEDM_DordatraTurnContour = 601,
        espTechEDM_DalvoViaTurnTgAroundOpening = 602,
        espTechEDM_MitsubishiTurnContour = 602,
        espTechEDM_FanucTurnContour = 603,
        espTechEDM_SelvotroTurnContour = 604,
        espTechEDM_NorratoArionTurnContour = 605,
        espTechEDM_NorratoPrimaTurnContour = 606,
        espTechEDM_LorvalorFanucTurnContour = 607,
        espTechEDM_LorvalorMillenniumTurnContour = 608,
        espTechEDM_GenericTurnContour = 609,
        espTechEDM_LorvalorTurnContour = 610,
        espTechGUISplitFace = 611,
        espTechGUICurveFromSurface = 613,
        espTechEDM_LorvalorOrangeTurnFace = 614,
        espTechEDM_Talvevio123TurnFace = 615,
        espTechEDM_DalvoViaTurnFace = 616,
        espTechEDM_DordatraTurnFace = 617,
        espTechEDM_MitsubishiTurnFace = 618,
        espTechEDM_FanucTurnFace = 619,
        espTechEDM_SelvotroTurnFace = 620,
        espTechEDM_NorratoArionTurnFace = 621,
        espTechEDM_NorratoPrimaTurnFace = 622,
        espTechEDM_LorvalorFanucTurnFace = 623,
        espTechEDM_LorvalorMillenniumTurnFace = 624,
        espTechEDM_GenericTurnFace = 625,
        espTechEDM_LorvalorTurnFace = 626,
        espTechMill5xTrochoidalChannelRoughing = 701,
        espTechLatheMill5xTrochoidalChannelRoughing = 702,
        espTechMill5xBlade = 703,
        espTechLatheMill5xBlade = 704,
        espTechMillEngraving = 705,
        espTechLatheMillEngraving = 706,
        espTechMill5xPortMilling = 707,
        espTechLatheMill5xPortMilling = 708,
        espTechMoldRoughing5 = 709,
        espTechLatheMill5xRoughing = 710,
        espTechEDM_DalvoViaUpDownMovement = 1807,
        espTechMillTapping = 1822,
        espTechTurnDrillInsert = 1823,
    }
    public enum espToolBarControl { espButtonControl = 0, espSeperatorControl = 1, espToolBarButtonPopup = 2, espToolBarSeparator = 3 }
    public enum espToolBarPosition { espToolBarPositionBottom = 0, espToolBarPositionFloating = 1, espToolBarPositionLeft = 2, espToolBarPositionRight = 3, espToolBarPositionTop = 4 }
    public enum espToolPathItemType { espCircle = 0, espExpandedPoint = 1, espExpandedRapidMove = 2, espPoint = 3, espRapidMove = 4, espToolpathFeedSeg = 5, espToolpathSubProgCall = 6 }
    // The tool styles (a knowledge-base tool keeps its style as CL 110): the mill styles the parts
    // name, then one for each lathe tool type, named after it.
    public enum espToolType { espTTypeBoringBar = 0, espTTypeBullNoseMill = 1, espTTypeDrill = 2, espTTypeDrillMill = 3, espTTypeFaceMill = 4, espTTypeMill = 5, espTTypeSphereMill = 6, espTTypeTchlChamferer = 7, espTTypeTchlConical = 8, espTTypeTchlDrill = 9, espTTypeTchlForm = 10, espTTypeTchlMill = 11, espTTypeTchlReamer = 12, espTTypeTchlTap = 13, espTTypeTchlThread = 14, espTTypeUndercutMill = 15,
        espTTypeLatheTurning = 16, espTTypeLatheGroove = 17, espTTypeLatheDrill = 18, espTTypeLatheCenterDrill = 19, espTTypeLatheCustom = 20, espTTypeLatheFullRadius = 21, espTTypeLatheTopNotch = 22, espTTypeLatheLayDown = 23, espTTypeLatheMiniTurning = 24, espTTypeLatheMiniGrooving = 25, espTTypeLatheMiniBoring = 26 }
    public enum espUnitType { espENGLISH = 70, espInch = 70, espInches = 70, espMetric = 71, espSystemINCH = 70, espUnit_English = 70, espUNIT_INCH = 70, espUnit_Metric = 71, espUNIT_MILLIMETER = 71, espUnitINCH = 70, espUnitMetric = 71 }
    public enum espMaterialRemoval { espRemoveMaterial = 0, espRetainMaterial = 1 }
    public enum espUnit {  }
    public enum EspEdmCutStrategyEx { }
    public enum EspEdmRetractMoveFenrilia { }
    public enum EspEdmRotateEntryPointStrategy { }
    public enum espAngleLimitation { }
    public enum espAutotiltSmoothing { }
    public enum espCannedCycleType { }
    public enum espChannelDefinitionMode { }
    public enum espCollisionCheck { }
    public enum espDepthVariation { }
    public enum espGroovePeckOrder { }
    public enum espGroupPlottingMethod { }
    public enum espMill5xContourMaterialSide { espMill5xContourMaterialSideCurves, espMill5xContourMaterialSideScallop, espMill5xContourMaterialSideComplex5Axis }
    public enum espMill5xImpellerRemachiningLimitOptions { }
    public enum espMill5xImpellerRollAroundEdges { espMill5xImpellerRollAroundEdgesNone }
    public enum espMill5xPortMaterialSide { espMill5xPortMaterialSideCurves, espMill5xPortMaterialSideScallop, espMill5xPortMaterialSideComplex }
    public enum espMill5xPortMillingViewToolpath { espMill5xPortMillingViewToolpathOffsets, espMill5xPortMillingViewToolpathProjectCurvesOntoMold, espMill5xPortMillingViewToolpathIgesSplines }
    public enum espMill5xRapidLinkType { }
    public enum espMillEngraveTextPattern { espUseText, espUseFont }
    public enum espMillTrochoidStepOverControl { }
    public enum espMoldPositionOnCheckSurfaces { }
    public enum espMoldSwarfSynchronization { }
    public enum espRetractOptimizationMode { }
    public enum espStopMode { espStopModeNone, espStopModeGotoSecondaryLevel }
    public enum espTCRCuttingPasses { }
    public enum espWallFinishPass { }
    public enum espMill5xPortMillingViewPlungeAirCutsIncludes { espMill5xPortMillingViewPlungeAirCutsIncludesApproachOnly, espMill5xPortMillingViewPlungeAirCutsIncludesRetract }
    public enum espMoldVerticalCornerStrategy { espDoNotCutVerticalCornerWalls, espFollowConcentricWallstoCutVerticalCorners }
    public enum espMoldHorizontalCornerStrategy { espDoNotCutHorizontalCorners, espCutHorizontalCorners }
    public enum espMoldConcentricPassOrder { espStandard_Concentric }
    public enum espPocketEntryModeType { espPocketEntryModeHelicalCircular, espPocketEntryModeHelicalOblong, espPocketEntryModeHelicalRampCircular, espPocketEntryModeHelicalRampOblong }
    public enum espEDMMoveType { espEDMMoveTypeFix, espEDMMoveTypeTangent, espEDMMoveTypeNormalTangent, espEDMMoveTypeTangentTangent, espEDMMoveTypeTapered, espEDMMoveTypeMeander, espEDMMoveTypeParafore, espEDMMoveTypeMeanderParafore }
    public enum espEdmContourStrategy1 { espEdmContourStrategy1Continuous, espEdmContourStrategy1PreserveBridge, espEdmContourStrategy1AutoRoute }
    public enum espEdm4ContourStrategy1 { espEdm4ContourStrategy1Continuous, espEdm4ContourStrategy1PreserveBridge, espEdm4ContourStrategy1AutoRoute }
    // 611's curve type (CL 6001), by the values 025's rules show its inputs for.
    public enum espCurveType { espCurveFaceShape = 4, espCurveFaceShapeDrafty = 3, espCurveFaceShapePlaneIntercept = 2, espCurveFaceShapeShortestPath = 1 }
    public enum espMillWrapPocketMoveType { }
    public enum espCuttingCategory { espCuttingCategoryNC_PROGRAMMING }
    public enum esProductLicense { esPM_ReportGenerator }
}
