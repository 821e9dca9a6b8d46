' Subclasses BaseTech with empty rebuild, rule and default overrides, so it sets and derives
' nothing.
Option Strict Off
Option Explicit On
Public Class espTechLatheThreadManual_130
    Inherits BRIVORIO.Brasalio.BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()


    End Sub

End Class
