''' <summary>
''' Overrides the base hooks and three parameter handlers with empty bodies, so none of these steps
''' does anything for this operation.
''' </summary>
Public Class espTechMillStopInsert_83
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()


    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()

    End Sub

    Public Sub CL7()

    End Sub
    Public Sub CL613()

    End Sub
    Public Sub CL213()

    End Sub
End Class
