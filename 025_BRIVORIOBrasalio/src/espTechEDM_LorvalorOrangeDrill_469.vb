' Declares a drill technology in which every override and CL handler has an empty body, so it
' keeps no state and applies no rules of its own beyond what BaseTech provides.
Imports ESPRIT
Imports System.Math
Imports BRIVORIO.Brasalio.WireEDMErrorChecking


Public Class espTechEDM_LorvalorOrangeDrill_469
    Inherits BaseTech

    Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Overrides Sub DoBeforeRebuild()

    End Sub

    Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub


    ''' <summary>
    ''' Calling any of these handlers does nothing, so no checks or visibility changes follow from
    ''' them.
    ''' </summary>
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
