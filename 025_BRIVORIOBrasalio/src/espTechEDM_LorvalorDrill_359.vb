''' <summary>
''' Handlers for the Lorvalor drill operation. Every override and CLn handler is empty, so
''' defaults and parameter changes apply no rules.
''' </summary>
Public Class espTechEDM_LorvalorDrill_359
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub


    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Do operation defaults. This catches anything set by fixed rules (ProcessFixedOperationRules()).
    ''' </summary>
    Public Overrides Sub DoDefaults()

    End Sub



    Sub CL7()

    End Sub

    Sub CL613()

    End Sub

    Sub CL639()

    End Sub

    Sub CL638()

    End Sub

    Sub CL637()

    End Sub

    Sub CL636()

    End Sub

    Sub CL635()

    End Sub

    Sub CL634()

    End Sub

    Sub CL633()

    End Sub

    Sub CL632()

    End Sub

    Sub CL631()

    End Sub

    Sub CL640()

    End Sub

    Sub CL105()

    End Sub

    Sub CL103()

    End Sub


    Sub CL396()

    End Sub

    Sub CL443()

    End Sub

    Sub CL172()

    End Sub


    Sub CL191()

    End Sub


    Sub CL176()

    End Sub

    Sub CL194()

    End Sub

    Sub CL212()

    End Sub

    Sub CL229()

    End Sub

End Class
