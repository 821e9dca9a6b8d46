' A BaseTech subclass whose overrides and CL rule methods all have empty bodies. Without MyBase
' calls, the BaseTech versions of the four overrides do not run here.
Imports System.Math
Imports System.Windows.Forms

Public Class espTechEDM_NorratoPrimaInsert_459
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
    End Sub
    ''' <summary>
    ''' CL281 also appears in the Manual class, CL212 in Drill and CL213 in StopInsert, and all of
    ''' them are empty.
    ''' </summary>
    Public Sub CL281()
    End Sub
    Public Sub CL7()
    End Sub
    Public Sub CL613()
    End Sub
    Public Sub CL639()
    End Sub
    Public Sub CL638()
    End Sub
    Public Sub CL637()
    End Sub
    Public Sub CL636()
    End Sub
    Public Sub CL635()
    End Sub
    Public Sub CL634()
    End Sub
    Public Sub CL633()
    End Sub
    Public Sub CL632()
    End Sub
    Public Sub CL631()
    End Sub
    Public Sub CL212()
    End Sub
    Public Sub CL213()
    End Sub
End Class
