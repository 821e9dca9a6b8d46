' Declares a BaseTech subclass in which every override and CL handler has an empty body, so
' nothing here reads or changes a field. None of the overrides calls MyBase, so the base class's
' versions of those four methods do not run for this class.
Imports Esprit
Imports System.Windows.Forms

Public Class espTechEDM_MitsubishiPartSetup_401
    Inherits BaseTech

#Region "Methods Forced From MillTech"
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' No defaults are set here.
    ''' </summary>
    Public Overrides Sub DoDefaults()
    End Sub

#End Region

#Region "Capturing the Technology Structure"

    Sub CL545()

    End Sub

#End Region

#Region "No Tabs Defined"

    'Tab to Contour4x Technology because there is no code to hide 
    Sub CL7()

    End Sub

#End Region

#Region "Part Setup Technology Page"

    Sub CL613()
        'Does not hide the G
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

#Region "Mitsubishi Cut"

    ''' <summary>
    ''' This handler and the ones after the region, CL5024 through CL537, all have empty bodies.
    ''' </summary>
    Sub CL103()

    End Sub

#End Region

    Sub CL5024()

    End Sub

    Sub CL142()

    End Sub

    Sub CL141()

    End Sub

    Sub CL155()

    End Sub

    Sub CL154()

    End Sub

    Sub CL153()

    End Sub

    Sub CL152()

    End Sub

    Sub CL5062()

    End Sub

    Sub CL5060()

    End Sub

    Sub CL511()

    End Sub

    Sub CL510()

    End Sub

    Sub CL512()

    End Sub

    Sub CL515()

    End Sub

    Sub CL525()

    End Sub

    Sub CL537()

    End Sub

End Class
