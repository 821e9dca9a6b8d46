''' <summary>
''' Technology class whose four BaseTech hook overrides are all empty, so it adds no behavior.
''' </summary>
Public Class espTechEDM_Insert2_34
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
