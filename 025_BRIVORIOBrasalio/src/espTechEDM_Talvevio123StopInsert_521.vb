''' <summary>
''' Only DoDefaults does anything here, calling WireEDMErrorChecking.CheckInsertStopValidation; the
''' other overrides and the CL7, CL613 and CL213 handlers all have empty bodies.
''' </summary>
Public Class espTechEDM_Talvevio123StopInsert_521
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()
        'Set Default Values Here
        WireEDMErrorChecking.CheckInsertStopValidation(Me)
    End Sub
    Public Sub CL7()
		
	End Sub

    Public Sub CL613()

    End Sub

    Public Sub CL213()
    End Sub
End Class
