' Subclasses BaseTech and overrides its four Do methods with empty bodies, so none of them does
' anything here.
Imports ESPRIT

Public Class espToolLatheSpindle_138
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
