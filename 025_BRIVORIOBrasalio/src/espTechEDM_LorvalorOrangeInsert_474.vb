' Declares an insert technology whose overrides and CL handlers are all empty, so it holds no
' state and runs no rules of its own.
Imports ESPRIT
Imports System.Math
Imports BRIVORIO.Brasalio.WireEDMErrorChecking


Public Class espTechEDM_LorvalorOrangeInsert_474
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
    ''' Each handler here, including those with extra blank lines, does nothing when called.
    ''' </summary>
    Sub CL281()

    End Sub

    Sub CL7()

    End Sub

    Sub CL294()

    End Sub

    Sub CL300()

    End Sub

    Sub CL296()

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

    Sub CL122()

    End Sub

    Sub CL213()

    End Sub

    Sub CL245()

    End Sub

End Class
