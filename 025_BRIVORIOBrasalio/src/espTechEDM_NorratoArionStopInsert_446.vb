' Runs one validation, WireEDMErrorChecking.CheckInsertStopValidation, when defaults are applied;
' the three rebuild hooks and the CL7, CL613 and CL213 methods have empty bodies and change
' nothing.
Imports ESPRIT.Constants
Imports ESPRIT.Features
Imports ESPRIT.Utility
Imports System.Windows.Forms

Public Class espTechEDM_NorratoArionStopInsert_446
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        WireEDMErrorChecking.CheckInsertStopValidation(Me)
    End Sub

    Public Sub CL7()
        '"Comment"
    End Sub

    Public Sub CL613()
        '"NC code Code"
    End Sub

    Public Sub CL213()
        '"Cycle Code"
    End Sub

End Class
