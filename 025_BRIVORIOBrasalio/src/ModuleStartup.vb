''' <summary>
''' Names for CL codes that the wire-EDM callbacks (WireEDM.StrategyCallbacks.vb) and the mold pages read by name.
''' Each value is the CL code the other pieces of this library use for the same parameter: the
''' handler of that number on the pages, or the code the numbered helpers read for the same rule.
''' </summary>
Public Module ModuleStartup

    Public Enum espParameter
        ' Cut-off block: CL90 and CL5223 are checked by CheckForCutOffDistance, CL5224 is the
        ' cutting mode CutOffStrategyWarning reads with CL5245, CL5227 runs SecondaryStop, and
        ' Pocket4axisSlugStrategy hides CL5226 together with CL90.
        espStockToLeave = 90
        espCutOffDistance = 5223
        espCuttingMode = 5224
        espCutFirstRoughCutOnly = 5225
        espPrimaryStop = 5226
        espSecondaryStop = 5227
        espSkimCutOff = 5228
        espWireEDMCutOffStrategy = 5245
        ' Primary and land cut strategies (SetPrimaryStrategy, SetLandStrategy); -1 is no cut.
        espEdmPrimaryOffset = 5011
        espEdmSecondaryOffset = 5001
        ' Contour strategies offered by SetStrategy.
        espEdmContourStrategy1 = 5240
        espEdm4ContourStrategy1 = 5241
        espEdmContourStrategy2 = 5246
        espDefineOperationLike = 5233
        ' Entry and exit moves: CL226 to CL228 and CL5237 to CL5239 run EntryMove, ExitMove and
        ' CheckForEntryError/CheckForExitError; the lead-in and lead-out point coordinates are the
        ' ones HideLeadInPointCoordinates and HideLeadOutPointCoordinates decide elsewhere.
        espEDMEntryRadius = 226
        espEDMEntryDistance = 227
        espEDMEntryExitMoveType = 228
        espEDMEntryX = 5277
        espEDMEntryY = 5278
        espEDMExitMoveType = 5237
        espEDMExitDistance = 5238
        espEDMExitRadius = 5239
        espEDMExitX = 5280
        espEDMExitY = 5281
        ' Offsets: CL549 runs OffsetCornerBlend and is the finish start GetPassOffsetType reads;
        ' CL5252 is the blend-corners switch; CL403 is the pocket strategy PocketStrategy reads.
        espFinishStartDepth = 549
        espMaxDepthOfCutFinal = 182
        espWireEDMOffsetRule = 5252
        espEdmOffsetCornerBlend = 236
        espWireEDMPocketMaterialRemoval = 403
    End Enum

    ''' <summary>
    ''' Retract choices of parameter 1022 that show 3271 (BoreEndMinusDepth), as the other mold
    ''' pages test with the numbers 3 and 5.
    ''' </summary>
    Public Enum eMoldZOutType
        RETRACT_WORK_SAFE = 3
        RETRACT_WORK_FEED = 5
    End Enum

End Module
