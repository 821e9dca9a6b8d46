' Declares a manual technology in which all overrides and CL handlers have empty bodies, so it
' stores no state and runs no rules of its own.
Imports ESPRIT
Imports System.Math
Imports BRIVORIO.Brasalio.WireEDMErrorChecking


Public Class espTechEDM_LorvalorOrangeManual_470
    Inherits BaseTech

    Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Overrides Sub DoBeforeRebuild()

    End Sub

    Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub


    Sub CL544()

    End Sub

    Sub CL7()

    End Sub

    Sub CL297()

    End Sub

    Sub CL294()

    End Sub

    Sub CL298()

    End Sub

    Sub CL295()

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

    Sub CL5054()

    End Sub

    ''' <summary>
    ''' CL178, CL184, CL185 and CL179 are empty here, while the contour classes run plane rules
    ''' under the same names.
    ''' </summary>
    Sub CL178()

    End Sub

    Sub CL184()

    End Sub

    Sub CL185()

    End Sub

    Sub CL179()

    End Sub

    Sub CL751()

    End Sub

    Sub CL534()

    End Sub

    Sub CL543()

    End Sub

End Class
