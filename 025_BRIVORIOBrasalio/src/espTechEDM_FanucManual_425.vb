Imports ESPRIT.Const
Imports ESPRIT

''' <summary>
''' Manual operation handlers. Every rule method here has an empty body, so editing any of these
''' dialog fields runs no validation or recomputation from this class.
''' </summary>
Public Class espTechEDM_FanucManual_425 : Inherits BaseTech

#Region "Virtual Methods"

    ''' <summary>
    ''' These overrides have empty bodies and do not call MyBase, so whatever BaseTech does in these
    ''' hooks is not run for this operation.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    ''' <summary>
    ''' Both rebuild hooks do nothing here; anything that must happen before or after a rebuild has
    ''' to go into these bodies.
    ''' </summary>
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' DoDefaults sets no fields, unlike the pocket and contour classes, so the dialog opens with
    ''' whatever values the operation already holds.
    ''' </summary>
    Public Overrides Sub DoDefaults()
    End Sub
#End Region

#Region "Rules Calls"

    ' Call Line #281on 2, (the resultto be Position)
    ' Dialog Box Rule - Param: 280   Prompt: Start Position for Motion?    Section: INPUTS
    Public Sub CL281()

    End Sub

    ' param 544
    ' Error message (from "CL543") Insert operations are ignored during rebuild
    Public Sub CL544()


    End Sub


    ' param 7
    ' Call Line #7 on 0, (the resultto be ProcessSurface)
    ' Dialog Box Rule - Param: 283   Prompt: Process Surface    Section: INPUTS
    Public Sub CL7()

    End Sub

    ' param 297
    ' Call Line #297on 2, (the result to be ToolAxisDir)
    ' Dialog Box Rule - Prompt: Tool Direction    Section: INPUTS
    Public Sub CL297()

    End Sub

    ' param 561
    ' Error message (from "CL560") Hidden feature may not adjust this operation
    Public Sub CL561()


    End Sub

    ' param 295
    ' Directive: Stock surface Var:$Direction, Start Offset:0, End Offset:0
    Public Sub CL295()


    End Sub

    ' param 294
    ' Call Line #294on 0, (the resultto be NCStockSurface)
    ' Dialog Box Rule - Param: 295   Prompt: Stock Surface Direction    Section: INPUTS
    Public Sub CL294()

    End Sub

    ' param 296
    ' Directive: Part surface Var:$Direction, Start Offset:0, End Offset:0
    Public Sub CL296()


    End Sub

    ' param 610
    ' Call Line #610on 0, (the result to be L_Or_R)
    ' Rule check box.  Specify the environment regeneration rules that are applied to this operation. Environment regeneration rules control the operation''s behavior during part regeneration when the process environment is changed. For more information see Environment Dependency in ESPRIT Help.    Param: "A"  Prompt: Regen: on ToolPath Reevaluation    Section: Advanced Options
    Public Sub CL610()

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

    ' param 185
    ' Call Line #185 on 0, (the value to be End)
    ' Dialog Box Rule - Param: 185   Prompt: End (X)                  Section: INPUTS
    Public Sub CL185()

    End Sub

    ' param 184
    ' Call Line #184 on 0, (the value to be Top)
    ' Dialog Box Rule - Param: 184   Prompt: Top (Z)                  Section: INPUTS
    Public Sub CL184()

    End Sub

    ' param 179
    ' Call Line #179 on 0, (the value to be Start)
    ' Dialog Box Rule - Param: 179   Prompt: Start (X)                Section: INPUTS
    Public Sub CL179()

    End Sub

    ' param 178
    ' Call Line #178 on 0, (the value to be Bottom)
    ' Dialog Box Rule - Param: 178   Prompt: Bottom (Z)               Section: INPUTS
    Public Sub CL178()

    End Sub

    ' param 534
    ' Error message (from "CL535") Sharp Corners are not allowed
    Public Sub CL534()


    End Sub

    ' param 543
    ' Error message (from "CL544") Insert operations are ignored during rebuild
    Public Sub CL543()


    End Sub


#End Region
End Class
