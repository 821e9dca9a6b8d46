' Subclasses BaseTech, and its own code does one thing: DoDefaults passes the instance to
' CheckInsertStopValidation, while every other override and handler here has an empty body.
Imports ESPRIT
Imports ESPRIT.Constants

Public Class espTechEDM_DordatraStopInsert_331
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()

        CheckInsertStopValidation(Me)

    End Sub

    Public Sub CL7() 'bAfterEnd
    End Sub
    Public Sub CL613() 'Esprit Read 'Side Passes'
    End Sub
    Public Sub CL213() 'Esprit Read 'Z Corr'
    End Sub

End Class
