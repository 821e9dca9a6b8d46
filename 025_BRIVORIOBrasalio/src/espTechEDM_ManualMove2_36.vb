' A BaseTech subclass with the same shape as the manual class above: its four overridden hooks are
' empty, so it keeps no state and adds nothing when they run.
Imports System.Math
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Collection
Imports ESPRIT
Imports ESPRIT.Constants
Imports ESPRIT.Gemometry
Imports ESPRIT.Technology
Imports ESPRIT.Tools
Imports ESPRIT.Gemometry.Math
Imports ESPRIT.Property
Imports ESPRIT.Features

Public Class espTechEDM_ManualMove2_36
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
