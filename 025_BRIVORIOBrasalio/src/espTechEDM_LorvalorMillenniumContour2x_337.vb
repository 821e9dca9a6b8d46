Imports ESPRIT.Con
Imports ESPRIT.Doc
Imports ESPRIT.Feat
Imports ESPRIT.Set
Imports ESPRIT.ST
Imports ESPRIT.Hlp

''' <summary>
''' Rule set for the 2-axis contour page. OperationType, IsLandAndTaper, Only1Pass and
''' MachineDynlist are filled by DoDefaults and reused by every change rule below. Until DoDefaults
''' runs, OperationType is 0, which equals Contour2Axis.
''' </summary>
Public Class espTechEDM_LorvalorMillenniumContour2x_337 : Inherits BaseTech
#Region "Variable Declarations"
    '****************************************************************************************************************
    '*                                 LORVALOR MILLENNIUM EXPERT SYSTEM                                          *
    '****************************************************************************************************************

    '*** Operation types ***
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Set only in DoDefaults, from SetOperationType. The change rules pass along this stored value
    ''' and do not re-read it.
    ''' </summary>
    Dim OperationType As Short
    ''' <summary>
    ''' Codes matched against OperationType. Of these, only Contour2Axis is tested in this class.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2      'So basically this and the string shouldbe changed...don't do this

    Const Pocket4Axis As Short = 3      'Leave then intact...these are constant... not a way to change
    Const TurnWhileBurn As Short = 4    'this on the fly...never used ... not a coding problem
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    ''' <summary>
    ''' Read from the page in DoDefaults only when OperationType is Contour2Axis. The plane rules
    ''' CL297, CL179 and CL178 refresh it for any type.
    ''' </summary>
    Dim IsLandAndTaper As Boolean

    '*** Machine Technology File Variables ***
    Dim MemoMachineName As String

    '*** Dynamic List ***
    Private MachineDynlist As List(Of ValvaFen.NameValuePair)
#End Region
#Region "Do Rules"
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' The order matters: operation type, then IsLandAndTaper, then Only1Pass, because each call
    ''' takes the values set before it. Initialization then receives all three.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        '*******************************************************************************************************************************
        '*    This Function (SetDefaults) = This is used to set the defaults for the EDM module                                       *
        '*******************************************************************************************************************************
        Dim PathString As String

        '**** Set the operation type (this doesnt seem to currently do anything...or do we need it to reset tech file lists as currently happens a lot) ******
        OperationType = WireEDM.SetOperationType(Me)

        '**** Set if the Land and Taper box is checked...(Only used with Contour 2 or 4 Axis...) ****
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        '**** Set the Only1Pass ... not sure of the need to store in second variable to pass or if just accessing the value in the subs... ****
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        '**** Initialization ****
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' Runs the 237 rule once, so field 557's visibility matches the loaded value before any
        ' change.
        CL237()

        '*** CMD File ***
        If WireEDM.ProcessCMDFileCTLorvalorFanucOrMill(Me) And WireEDM.SequentialGOPModeCTLorvalorFanucOrMill(Me) Then
            ' VB And evaluates both WireEDM checks even when the first is False. The group gets
            ' status False only when both return True.
            SetGroupStatus(False, "CMD File")
        Else
            SetGroupStatus(True, "CMD File")
        End If

        '**** Set the Machine List (may not have to do this...maybe set on the output event ****
        MachineDynlist = WireEDM.SetMachineListLorvalor(Me, MemoMachineName)

        '*** Set the Technology File List ***
        WireEDM.SetTechnologyFileListLorvalor(Me)

        '*** Machine Technology File Path ***
        If MachineDynlist.Count <> 0 Then
            ' Field 5024 holds a 1-based position in the machine list: a value of 3 reads
            ' MachineDynlist(2). The Count check guards only the empty list.
            PathString = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, PathString, MemoMachineName)
        End If

        ' Field 618 is hidden on every defaults pass, after Initialization and the list setup.
        SetHiddenStatus(618, True)

    End Sub

#End Region

#Region "Change Rules (CL5..)"
    ''' <summary>
    ''' OffsetCornerBlend runs before OffsetChanged, so the offset recompute follows the blend
    ''' update.
    ''' </summary>
    Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' IsLandAndTaper is refreshed first. PlaneChange still receives the Only1Pass from before this
    ''' change. Only1Pass is recomputed only afterwards, for AllCutInOneDirection, and then the
    ''' cutoff rule re-runs.
    ''' </summary>
    Sub CL297() '2nd Plane Value Change
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    Sub CL594() 'Strategy Combo Change For Island Setting Only For Contour 1-2D
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' Only1Pass is recomputed after SkimCutOff and the cutoff rule, so ShowHideRetractBetweenCuts
    ''' gets the value from after the change.
    ''' </summary>
    Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Only1Pass is recomputed first because both following calls take it. Offsets are recomputed
    ''' last.
    ''' </summary>
    Sub CL5243() 'Nonplunge Feature Change

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5242()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Changing the final-cut retract checks field 5232 for zero. That field's own rule, CL5232,
    ''' checks its length validity.
    ''' </summary>
    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)

        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)

    End Sub



    ''' <summary>
    ''' Changing the between-cuts retract checks field 5231 for zero. The True argument is passed
    ''' only from this rule.
    ''' </summary>
    Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub


    ''' <summary>
    ''' RetractLength runs before the validity check, so the check sees the value it leaves.
    ''' </summary>
    Sub CL5231()
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237() 'Exit Move Value Change

        WireEDM.ExitMove(Me, OperationType)

    End Sub

    Sub CL5238()

        WireEDMErrorChecking.CheckForExitError(Me, OperationType)

    End Sub

    Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub


    Sub CL5244()
        WireEDM.DataFromFeature(Me)
    End Sub

    ''' <summary>
    ''' Shared cutoff rule. The strategy, plane, skim and contour rules call it after their changes,
    ''' so the cutoff strategy and distance check follow each of them.
    ''' </summary>
    Sub CL5245()
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType) 'only shows if purge1 is selected on the front side
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Landing strategy: Only1Pass is recomputed first and offsets are recomputed last.
    ''' </summary>
    Sub CL5001() 'Landing Strategy
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    ''' <summary>
    ''' Primary strategy, in the same order as CL5001. CL602 also calls it after a finishing import.
    ''' </summary>
    Sub CL5011() 'Primary Strategy
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5335() 'Added 6/17/2008
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL5336() 'Added 6/17/2008
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' Same sequence as CL297.
    ''' </summary>
    Sub CL179() 'Angle Plane Value Change
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub
    ''' <summary>
    ''' Same sequence as CL297.
    ''' </summary>
    Sub CL178() 'Angle Plane Value Change (Labelled "Plane 1" on the machine)
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' Unlike CL297, the land and taper planes reuse the stored IsLandAndTaper and Only1Pass
    ''' without refreshing them.
    ''' </summary>
    Sub CL185() 'Land Plane Value Change
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

    Sub CL184() 'Taper Plane Value Change
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL228() 'L1
        WireEDM.EntryMove(Me, OperationType)
    End Sub


    ''' <summary>
    ''' The entry check runs on the incoming value, before EntryExitDistance.
    ''' </summary>
    Sub CL227() 'L1
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Sub CL226() 'L2
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Field 557 is hidden while 237 is True and shown while it is False. The auto corner rounding
    ''' check runs in both cases. DoDefaults also calls this rule.
    ''' </summary>
    Sub CL237()
        'CL557
        If CBool(GetValue(237)) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Sub CL557()
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' Finishing import: the list is reset, the file named in 602 is imported, and then CL5011 runs
    ''' the primary strategy rule on the imported data.
    ''' </summary>
    Sub CL602()
        'Read the Finishing Parameters...
        Dim FileName As String
        ' The file name is captured before ResetTechnologyFileListLorvalor runs, so the import
        ' uses the selection as it stood when the rule fired.
        FileName = CStr(GetValue(602))
        WireEDM.ResetTechnologyFileListLorvalor(Me, 602)
        WireEDM.ImportDataFromTechFile(Me, FileName, 602)
        CL5011()
    End Sub
    ''' <summary>
    ''' Rough 2 import, with the same steps as CL602, followed by the landing strategy rule CL5001.
    ''' </summary>
    Sub CL601()
        'Rough 2 Import... (Finished Cond Data)
        Dim FileName As String
        FileName = CStr(GetValue(601))
        WireEDM.ResetTechnologyFileListLorvalor(Me, 601)
        WireEDM.ImportDataFromTechFile(Me, FileName, 601)
        CL5001()
    End Sub

    ''' <summary>
    ''' Same 1-based lookup as in DoDefaults: a value of 1 selects the first machine.
    ''' </summary>
    Sub CL5024()
        Dim PathString As String
        If MachineDynlist.Count <> 0 Then
            PathString = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, PathString, MemoMachineName)
        End If
    End Sub


    ''' <summary>
    ''' Fields 5148 to 5157 and 5093 to 5102 each trigger only an offset recompute.
    ''' </summary>
    Sub CL5148()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub


#End Region

End Class
