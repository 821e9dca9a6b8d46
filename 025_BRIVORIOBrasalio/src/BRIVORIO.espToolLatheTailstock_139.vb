' Inherits BaseTech and overrides its four Do methods, each with an empty body that performs no
' work.
Imports ESPRIT

Public Class espToolLatheTailstock_139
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
