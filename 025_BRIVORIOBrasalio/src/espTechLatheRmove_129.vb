''' <summary>
''' Overrides the four BaseTech hooks with bodies that run no code, so the defaults, rebuild and
''' rule steps do nothing here.
''' </summary>
Public Class espTechLatheRmove_129
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()


    End Sub


End Class
