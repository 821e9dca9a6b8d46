Imports System.Math

''' <summary>
''' Rule handlers for a stop insert. Only DoDefaults does any work, and no state is kept.
''' </summary>
Public Class espTechEDM_NorratoPrimaStopInsert_458
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
        '=============================
        'This method is executed before pocket and contour cycle rules are executed.
        '=============================
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()
        ' The insert stop validation runs each time defaults are applied.
        CheckInsertStopValidation(Me)
    End Sub
    Public Sub CL7()
    End Sub
    Public Sub CL613()
    End Sub
    Public Sub CL213()
    End Sub
End Class
