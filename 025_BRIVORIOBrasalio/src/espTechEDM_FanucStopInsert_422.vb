Imports ESPRIT.Const
Imports ESPRIT

''' <summary>
''' Stop insert operation; its only logic is a validation that runs when the operation opens.
''' </summary>
Public Class espTechEDM_FanucStopInsert_422 : Inherits BaseTech

#Region "Virtual Methods"

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()

        ' Runs from DoDefaults only. None of the rule handlers below call it, so later field edits
        ' are not revalidated.
        CheckInsertStopValidation(Me)

    End Sub
#End Region

#Region "Rules Calls"

    ' param 7
    ' Call Line #7 on 0, (the resultto be ProcessSurface)
    ' Dialog Box Rule - Param: 529   Prompt: Stock Surface    Section: INPUTS
    Public Sub CL7()

    End Sub

    ' param 613
    ' Error message (from "CL639") New Contour Elements found - Contour turned off
    Public Sub CL613()


    End Sub

    ' param 213
    ' Rule check box.  Select which parts are affected by this feature.  All, one, or several parts may be selected.   Param: "TRUE"  Prompt: Apply Feature/Operation to Selected Part(s)    Section: Advanced Options
    Public Sub CL213()

    End Sub


#End Region
End Class
