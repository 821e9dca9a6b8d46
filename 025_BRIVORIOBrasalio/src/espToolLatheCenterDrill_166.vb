''' <summary>
''' Overrides four BaseTech hooks with empty bodies, so none of them does anything here.
''' </summary>
Public Class espToolLatheCenterDrill_166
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
