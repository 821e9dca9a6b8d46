Imports Esprit
Imports System.Windows.Forms

''' <summary>
''' Only the power trigger for 395 does work on this page. Every other handler is empty.
''' </summary>
Public Class espTechEDM_MitsubishiManual_405
    Inherits BaseTech

#Region "Methods Forced From MillTech"
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoDefaults()

        ' Calling the power handler here applies the rule when defaults are set, not only when 395
        ' changes.
        CL395()

    End Sub

#End Region

#Region "Technology General"

    Sub CL281()

    End Sub
    Sub CL280()

    End Sub
    'This tab is here in order to delete a referenced number in the general code.

#End Region

#Region "Technology General"

    Sub CL544()

    End Sub

#End Region

#Region "Technology General"

    Sub CL7()

    End Sub

#End Region

#Region "Part Setup Technology Page"

    'Tab to hide the retract options when the Setup Drilling flag is checked
    Sub CL294()

    End Sub

    Sub CL297()

    End Sub

    'Tab to hide Setup Drill Depth when the Setup Drilling flag is in unchecked position
    Sub CL295()

    End Sub
#End Region

#Region "Part Setup Dimensions Page"

    Sub CL613()

    End Sub

    Sub CL639()

    End Sub

    Sub CL638()

    End Sub

    Sub CL637()

    End Sub

    Sub CL636()

    End Sub
#End Region

#Region "Part Setup Machine Settings Page"

    Sub CL635()

    End Sub

    Sub CL634()

    End Sub

    Sub CL633()

    End Sub

    Sub CL632()

    End Sub

    Sub CL631()

    End Sub

#End Region

#Region "Power between page"

    'This trigger sets the Power on the Between page to the Power in Part Setup
    Sub CL395()
        ' This is the same helper the contour and pocket pages call from their own 395 handler.
        WireEDM.PowerZMitsubishi(Me)
    End Sub

#End Region

#Region "Entry Move"

    'This tab is to determine if the general entry distance should come back or not
    Sub CL147()

    End Sub
#End Region

#Region "Exit Move"

    'This tab is to determine if the general exit distance should come back or not
    Sub CL191()

    End Sub

    ''' <summary>
    ''' The plane fields 179, 178, 185 and 184 have empty handlers on this page.
    ''' </summary>
    Sub CL179()

    End Sub

    Sub CL178()

    End Sub

    Sub CL185()

    End Sub

    Sub CL184()

    End Sub

#End Region

#Region "Primary Strategy Pass can be hidden"

    Sub CL214()

    End Sub

#End Region
#Region "Best Fit Fields"
    Sub CL533()

    End Sub
#End Region
    Sub CL534()

    End Sub

    Sub CL543()

    End Sub

    Sub CL535()

    End Sub
End Class
