' A BaseTech subclass whose four overridden hooks are all empty, so it holds no fields and adds no
' setup, rebuild or defaults behavior of its own.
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

Public Class espTechEDM_Manual2_89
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
