' Wire EDM rule handlers for one technology page. DoDefaults fills the shared fields
' OperationType, IsLandAndTaper, Only1Pass and MachineDynlist through WireEDM helpers. Each CL
' method then runs a fixed sequence of WireEDM setters and WireEDMErrorChecking checks using those
' fields, and several chain into others: CL5245 reapplies the cutoff strategy, and CL5001
' reapplies strategy after a technology import. DoDefaults must run before any handler, because
' the handlers read the fields it sets and CL5024 indexes MachineDynlist, which is Nothing until
' then.
Option Explicit On

Imports System.Windows.Forms
Imports ESPRIT.Con
Imports ESPRIT.Doc
Imports ESPRIT.Feat
Imports ESPRIT.Fil
Imports ESPRIT.Hlp
Imports ESPRIT.Set
Imports ESPRIT.ST


Public Class espTechEDM_LorvalorMillenniumContour4x_339 : Inherits BaseTech
#Region "Variable Declarations"
    '****************************************************************************************************************
    '*                                 LORVALOR MILLENNIUM EXPERT SYSTEM                                          *
    '****************************************************************************************************************

    '*** Operation types ***
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Set once in DoDefaults and passed unchanged to nearly every helper; within this class it is
    ''' compared only with Contour2Axis.
    ''' </summary>
    Dim OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2      'So basically this and the string shouldbe changed...don't do this

    Const Pocket4Axis As Short = 3      'Leave then intact...these are constant... not a way to change
    Const TurnWhileBurn As Short = 4    'this on the fly...never used ... not a coding problem
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    ''' <summary>
    ''' Computed only in DoDefaults. No handler in this class recomputes it, so plane handlers and
    ''' the cutoff strategy keep the value fixed at defaults.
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

    Public Overrides Sub DoDefaults()
        '*******************************************************************************************************************************
        '*    This Function (SetDefaults) = This is used to set the defaults for the EDM module                                       *
        '*******************************************************************************************************************************
        Dim PathString As String
        '**** Set the operation type ******
        OperationType = WireEDM.SetOperationType(Me)

        '**** Set if the Land and Taper box is checked...(Only used with Contour 2 or 4 Axis...) ****
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            ' Only a Contour2Axis operation reads the land-and-taper setting; any other type, for
            ' example Contour4Axis (1), lands here and stores False.
            IsLandAndTaper = False
        End If

        '**** Set the Only1Pass ... not sure of the need to store in second variable to pass or if just accessing the value in the subs... ****
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        '**** Initialization ****
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' Runs the 237 rule once, so the hidden state of 557 and the auto corner rounding check
        ' match the stored value before any change event fires.
        CL237()

        '*** CMD File ***
        If WireEDM.ProcessCMDFileCTLorvalorFanucOrMill(Me) And WireEDM.SequentialGOPModeCTLorvalorFanucOrMill(Me) Then

            ' VB And evaluates both helpers even when the first returns False. The group status
            ' gets False only when both return True; otherwise the Else branch passes True.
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
            ' GetValue(5024) is read as a 1-based position in MachineDynlist: a stored 1 picks
            ' element 0, and 3 picks element 2. A value of 0 or above Count falls outside the
            ' list. The Count guard skips the path update when the list is empty.
            PathString = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, PathString, MemoMachineName)
        End If

        SetHiddenStatus(618, True)

    End Sub

#End Region

#Region "Change Rules (CL5..)"

    ''' <summary>
    ''' OffsetChanged runs last, after both the corner blend and the look-ahead helper.
    ''' </summary>
    Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.LookAhead(Me)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    Sub CL594() 'Strategy Combo Change For Island Setting Only For Contour 1-2D
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        ' Only1Pass is recomputed after the skim-cut and cutoff steps. This way
        ' ShowHideRetractBetweenCuts receives the value as it stands after them rather than the
        ' one cached at defaults.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)

        ' The final-cut retract rule checks value 5232 for zero, while CL5235 checks 5231. CL5231
        ' and CL5232 apply the length validity check to those same two values.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)

    End Sub


    Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub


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

    ''' <summary>
    ''' Runs the same exit check as CL5238.
    ''' </summary>
    Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub


    ''' <summary>
    ''' Shared step reached from CL594, CL5224 and CL5001, and through CL5001 from CL601. It sets
    ''' the cutoff strategy from OperationType and the defaults-time IsLandAndTaper, then checks the
    ''' cutoff distance.
    ''' </summary>
    Sub CL5245()
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Same SecondaryStop call as CL5227, followed by the cutoff distance check that CL5227 does
    ''' not run.
    ''' </summary>
    Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType) 'only shows if purge1 is selected on the front side
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Only1Pass is refreshed first so PrimaryStrategyChange gets the current value; the cutoff
    ''' strategy and offsets are then reapplied in that order. CL601 calls this after importing a
    ''' technology file.
    ''' </summary>
    Sub CL5001() 'Landing Strategy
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


    Sub CL228() 'L1
        WireEDM.EntryMove(Me, OperationType)
    End Sub


    ''' <summary>
    ''' CL227 and CL226 both run the entry check before updating the entry distance or radius
    ''' respectively.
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
    ''' A true 237 value passes True for 557 and a false one passes False. The auto corner rounding
    ''' check then runs in both cases.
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
    ''' CL185, CL179, CL297 and CL184 all run only PlanesValidation. They recompute neither
    ''' IsLandAndTaper nor Only1Pass.
    ''' </summary>
    Sub CL185()

        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Sub CL179()

        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Sub CL297()

        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Sub CL184()

        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub


    Sub CL182()

        WireEDMErrorChecking.CheckForZeroValue(Me, 182)

    End Sub

    Sub CL601()
        'Rough 2 Import... (Finished Cond Data)
        Dim FileName As String
        ' The file name is read before ResetTechnologyFileListLorvalor, so the import uses the
        ' selection as it stood when the rule fired. CL5001 then reapplies strategy, cutoff and
        ' offsets over the imported data.
        FileName = CStr(GetValue(601))
        WireEDM.ResetTechnologyFileListLorvalor(Me, 601)
        WireEDM.ImportDataFromTechFile(Me, FileName, 601)
        CL5001()
    End Sub

    Sub CL5024()
        Dim PathString As String
        ' Repeats the path step of DoDefaults with the same 1-based reading of 5024. It relies on
        ' DoDefaults having already filled MachineDynlist.
        If MachineDynlist.Count <> 0 Then
            PathString = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, PathString, MemoMachineName)
        End If
    End Sub


    ''' <summary>
    ''' Each of CL5148 to CL5157 and CL5093 to CL5102 only reruns OffsetChanged with the current
    ''' OperationType.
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
