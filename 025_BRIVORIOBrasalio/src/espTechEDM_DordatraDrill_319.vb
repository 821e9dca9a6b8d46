''' <summary>
''' Declares a technology whose overrides and CL methods all have empty bodies, so none of them
''' reads or writes a value. Because the overrides do not call MyBase, the BaseTech versions do not
''' run through them. DoDefaults here therefore sets no defaults.
''' </summary>
Public Class espTechEDM_DordatraDrill_319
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

    Public Sub CL640()

    End Sub
    ''' <summary>
    ''' CL105 through CL229 are empty as well.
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
