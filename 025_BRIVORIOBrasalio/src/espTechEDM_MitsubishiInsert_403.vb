Imports Esprit
Imports System.Windows.Forms

''' <summary>
''' No handler on this page has a body, so the fields they are named for trigger no page logic.
''' </summary>
Public Class espTechEDM_MitsubishiInsert_403
    Inherits BaseTech

#Region "Methods Forced From MillTech"
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' No defaults are set and no visibility is changed when the page opens.
    ''' </summary>
    Public Overrides Sub DoDefaults()

    End Sub

#End Region

#Region "No Tabs Defined"

    'Tab to hide everything besides within Mitsubishi Machining Empty Dialog
    Sub CL281()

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

    'Tab to hide Setup Drill Depth when the Setup Drilling flag is in unchecked position
    Sub CL565()

    End Sub

    'Tab to hide Setup Drilling Diameter when the Setup Drilling flag is in unchecked position
    Sub CL295()

    End Sub
#End Region

#Region "Part Setup Dimensions Page"

    ''' <summary>
    ''' The dimension and machine-settings handlers below are also empty.
    ''' </summary>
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

#Region "Entry Move"

    'This tab is to determine if the general entry distance should come back or not
    Sub CL147()

    End Sub
#End Region

#Region "Exit Move"

    'This tab is to determine if the general exit distance should come back or not
    Sub CL191()

    End Sub
#End Region

#Region "Primary Strategy Pass can be hidden"

    ''' <summary>
    ''' The pass fields 214, 213 and 212 take no action here.
    ''' </summary>
    Sub CL214()

    End Sub

    Sub CL213()

    End Sub

    Sub CL212()

    End Sub
#End Region

#Region "Best Fit Fields"
    Sub CL535()

    End Sub
#End Region

End Class
