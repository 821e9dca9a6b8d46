' A BaseTech subclass whose overrides and CL rule methods are all empty. Because no override calls
' MyBase, calls to them do nothing for this class.
Imports System.Math
Imports System.Windows.Forms

Public Class espTechEDM_NorratoPrimaManual_461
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
    ''' <summary>
    ''' These four are empty here, while both pocket classes route CL185, CL184, CL179 and CL178 to
    ''' PlanesValidation.
    ''' </summary>
    Public Sub CL185()
    End Sub
    Public Sub CL184()
    End Sub
    Public Sub CL179()
    End Sub
    Public Sub CL178()
    End Sub
End Class
