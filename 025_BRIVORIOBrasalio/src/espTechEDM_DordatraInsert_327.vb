''' <summary>
''' Declares a technology whose overrides and CL methods all have empty bodies, so none of them
''' changes a value or runs a check. The overrides do not call MyBase, so the BaseTech versions do
''' not run through them.
''' </summary>
Public Class espTechEDM_DordatraInsert_327
        Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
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

    ''' <summary>
    ''' CL613 and CL631 through CL639 are empty.
    ''' </summary>
    Public Sub CL613() 'Boxing Bars 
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
