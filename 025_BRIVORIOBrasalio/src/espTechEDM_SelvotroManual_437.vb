''' <summary>
''' Manual EDM technology whose overrides and CL subs are all empty, so nothing is cached or
''' recomputed.
''' </summary>
Public Class espTechEDM_SelvotroManual_437
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub

    Public Sub CL281()

    End Sub

    Public Sub CL7()

    End Sub

    Public Sub CL297()

    End Sub

    Public Sub CL613()

    End Sub

    Public Sub CL639()

    End Sub

    Public Sub CL638()

    End Sub

    Public Sub CL637()

    End Sub

    Public Sub CL636()

    End Sub

    Public Sub CL635()

    End Sub

    Public Sub CL634()

    End Sub

    Public Sub CL633()

    End Sub

    Public Sub CL632()

    End Sub

    Public Sub CL631()

    End Sub

    ''' <summary>
    ''' CL179, CL178, CL185, CL184 and CL297 share names with the plane handlers in the contour
    ''' classes, but here a change to them does nothing.
    ''' </summary>
    Public Sub CL179()

    End Sub

    Public Sub CL178()

    End Sub

    Public Sub CL185()

    End Sub

    Public Sub CL184()

    End Sub

End Class
