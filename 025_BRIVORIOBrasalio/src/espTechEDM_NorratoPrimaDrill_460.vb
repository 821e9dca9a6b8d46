' Declares a BaseTech subclass in which the four overrides and every CL rule method are empty.
' Calls return without effect, and because there are no MyBase calls, these overrides keep the
' BaseTech versions from running.
Imports System.Math
Imports System.Windows.Forms

Public Class espTechEDM_NorratoPrimaDrill_460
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
    Public Sub CL640()
    End Sub
    ''' <summary>
    ''' Unlike the Insert, Manual and PartSetup classes, this class adds CL640 and the CL105 to
    ''' CL229 group, all of them still empty.
    ''' </summary>
    Public Sub CL105()
    End Sub
    Public Sub CL103()
    End Sub
    Public Sub CL396()
    End Sub
    Public Sub CL443()
    End Sub
    Public Sub CL172()
    End Sub
    Public Sub CL191()
    End Sub
    Public Sub CL176()
    End Sub
    Public Sub CL194()
    End Sub
    Public Sub CL212()
    End Sub
    Public Sub CL229()
    End Sub
End Class
