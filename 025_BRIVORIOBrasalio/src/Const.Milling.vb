Namespace [Const]

    ''' <summary>
    ''' Names for the CL codes that the spiral, thread and wireframe milling pages read by name.
    ''' Each is the number of the page's own handler for that parameter, or the code the shared
    ''' milling helpers use for it (SpeedsFeeds' CLCODE_TOOL1_* constants, SetContouringLeadInType
    ''' and SetContouringLeadOutType).
    ''' </summary>
    Public Module Milling

        ' Speeds and feeds of tool 1: "Prv" is the per-tooth or surface value the page converts
        ' from, the plain name the per-minute value.
        Public Const ePrvSpeedRPM As Integer = 194
        Public Const ePrvSpeedSPM As Integer = 418
        Public Const eFeedXY As Integer = 191
        Public Const ePrvFeedXY As Integer = 416
        Public Const eFeedZ As Integer = 192
        Public Const ePrvFeedZ As Integer = 417
        Public Const ePrvMaxFeedJog As Integer = 190
        Public Const ePrvMaxFeedSPM As Integer = 419
        Public Const eUseDifFeedrates As Integer = 189

        ' Step-over and its percentage of the tool diameter.
        Public Const eStepOver As Integer = 217
        Public Const eStepOverPercent As Integer = 444

        ' Lead-in (226 radius, 227 distance, 228 type) and the lead-out values that follow it
        ' (673 radius, 411 distance).
        Public Const eLeadInAngle As Integer = 225
        Public Const ePrvLeadInRadius As Integer = 226
        Public Const ePrvLeadInDst As Integer = 227
        Public Const ePrvLeadInType As Integer = 228
        Public Const eLeadInType As Integer = 228
        Public Const eLeadInRadiusbackup As Integer = 673
        Public Const eLeadInDistancebackup As Integer = 411

        ' Spiral lead-in.
        Public Const eSpiralEndAngle As Integer = 272
        Public Const eLeadInRotation As Integer = 267
        Public Const eUseLeadinRT As Integer = 1371
        Public Const eUseMaxLeadInBT As Integer = 1374

        ' Thread toolpath.
        Public Const eToolPathMode As Integer = 1370
        Public Const eToolPathLength As Integer = 218
        Public Const eUseExtendedStartAngle As Integer = 2547
        Public Const eMaxDistanceBetweenThreadsX As Integer = 359
        Public Const eMaxDistanceBetweenThreadsY As Integer = 360
        Public Const eMaxDistanceBetweenThreadsZ As Integer = 361

        ' Wireframe.
        Public Const eReplaceAddendum As Integer = 371
        Public Const eMaxStepOnCrestAndRootOfFlank As Integer = 935
        Public Const eDriveCurvesnotfulfilled As Integer = 3175

    End Module

End Namespace
