Imports ESPRIT.Const
Imports ESPRIT

''' <summary>
''' Part setup handlers. As in the manual class, every rule method is empty, including the approach,
''' retract and start position fields, so no value entered there is checked or recomputed here.
''' </summary>
Public Class espTechEDM_FanucPartSetup_421 : Inherits BaseTech

#Region "Virtual Methods"

    ''' <summary>
    ''' Empty overrides without MyBase calls: whatever BaseTech does in these hooks is skipped for
    ''' part setup.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    ''' <summary>
    ''' Rebuild hooks do nothing, so part setup values pass through a rebuild without being adjusted
    ''' by this class.
    ''' </summary>
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' No defaults are applied when the operation opens; the fields keep their stored values.
    ''' </summary>
    Public Overrides Sub DoDefaults()
    End Sub
#End Region

#Region "Rules Calls"

    ' param 7
    ' Call Line #7 on 0, (the resultto be ProcessSurface)
    ' Dialog Box Rule - Param: 529   Prompt: Stock Surface    Section: INPUTS
    Public Sub CL7()

    End Sub

    ' param 560
    ' Error message (from "CL561") Hidden feature may not adjust this operation
    Public Sub CL560()


    End Sub

    ' param 613
    ' Error message (from "CL639") New Contour Elements found - Contour turned off
    Public Sub CL613()


    End Sub

    ' param 639
    ' Call Line #639on 2, (the result to be Sequence)
    ' Dialog Box Rule - Param: 609   Prompt: Pairing Sequence    Section: INPUTS
    Public Sub CL639()

    End Sub

    ' param 638
    ' Call Line #638on 2, (the result to be Psa)
    ' Dialog Box Rule - Param: 295   Prompt: Stock Surface Direction    Section: INPUTS
    Public Sub CL638()

    End Sub

    ' param 637
    ' Call Line #637on 2, (the result to be Side Offset)
    ' Dialog Box Rule - Param: 190   Prompt: Corner Blend    Section: INPUTS
    Public Sub CL637()

    End Sub

    ' param 636
    ' Call Line #636on 2, (the result to be Contour Side)
    ' Dialog Box Rule - Param: 183   Prompt: Taper Side    Section: INPUTS
    Public Sub CL636()

    End Sub

    ' param 635
    ' Call Line #635on 2, (the result to be Wire Approach)
    ' Dialog Box Rule - Param: 181   Prompt: Path Direction    Section: INPUTS
    Public Sub CL635()

    End Sub

    ' param 634
    ' Call Line #634on 2, (the result to be Start Radius)
    ' Dialog Box Rule - Param: 630   Prompt: Start Radius (+/-)    Section: INPUTS
    Public Sub CL634()

    End Sub

    ' param 633
    ' Call Line #633on 2, (the result to be End Diameter)
    ' Dialog Box Rule - Param: 184   Prompt: Top    Section: INPUTS
    Public Sub CL633()

    End Sub

    ' param 632
    ' Call Line #632on 2, (the result to be Start Diameter)
    ' Dialog Box Rule - Param: 178   Prompt: Bottom    Section: INPUTS
    Public Sub CL632()

    End Sub

    ' param 631
    ' Call Line #631on 2, (the result to be End Radius)
    ' Dialog Box Rule - Param: 631   Prompt: End Radius (+/-)    Section: INPUTS
    Public Sub CL631()

    End Sub

    ' param 5272
    ' Error message (from "CL5273") Lead mistakenly provided for contour finish pass
    Public Sub CL5272()


    End Sub

    ' param 103
    ' Rule check box.  Specify that the operation''s output is located at the main level. This means that the output is always placed at a level further up the operation tree than the operations that create the part. Usually this occurs when the operation creates the part (as in a turning operation) or when the operation''s output should exist even if another operation''s tool path is deleted. Select this option to ensure that the condition remains true after regenartion.    Param: "TRUE"  Prompt: Check To Output On Top In Tree View    Section: Advanced Options
    Public Sub CL103()

    End Sub

    ' param 142
    ' Call Line #142 on 0, (the result to be AdvancedOptionsDlg)
    ' Dialog Box Rule - Param: 143   Prompt: Approach/Retract Line    Section: INPUTS
    Public Sub CL142()

    End Sub

    ' param 141
    ' Call Line #141 on 0, (the result to be GeneralOptionsDlg)
    ' Dialog Box Rule - Param: 141   Prompt: Parts List    Section: INPUTS
    Public Sub CL141()

    End Sub

    ' param 154
    ' Call Line #154 on 0, (the value to be End)
    ' Dialog Box Rule - Param: 154   Prompt: Start Position - X:              Section: INPUTS
    Public Sub CL154()

    End Sub

    ' param 153
    ' Call Line #153 on 0, (the value to be Elev)
    ' Dialog Box Rule - Param: 153   Prompt: Start Position - Z:              Section: INPUTS
    Public Sub CL153()

    End Sub

    ' param 152
    ' Call Line #152 on 0, (the value to be Clear)
    ' Dialog Box Rule - Param: 152   Prompt:  Approach                        Units:+/- Section: INPUTS
    Public Sub CL152()

    End Sub

    ' param 155
    ' Call Line #155 on 0, (the value to be ClearLine)
    ' Dialog Box Rule - Param: 155   Prompt:  Retract                         Units:+/- Section: INPUTS
    Public Sub CL155()

    End Sub

    ' param 510
    ' Rule check box.  Enable this option to force the output mode to include comments. Comments can place important notes into the NC file. This option is active only if "Output NC Data" is enabled.    Param: "TRUE"  Prompt: Check To Include Comments in NC Output    Section: Advanced Options
    Public Sub CL510()

    End Sub

    ' param 511
    ' Call Line #511 on 0, (the result to be OutputOptionsDlg)
    ' Dialog Box Rule - Param: 511   Prompt: Output Options    Section: INPUTS
    Public Sub CL511()

    End Sub

    ' param 525
    ' Displays the command to set the tool on Retract in the output
    Public Sub CL525()


    End Sub


#End Region
End Class
