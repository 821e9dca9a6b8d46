' Declares the BaseTech lifecycle overrides and empty handlers CL7, CL178, CL179, CL184, CL185,
' CL281, CL294 to CL297, CL534, CL543, CL544, CL561, CL601, CL603, CL613 and CL631 to CL639. No
' field or shared state exists, so call order is irrelevant and each handler returns without
' effect.
Option Explicit On

Imports ESPRIT.Con
Imports ESPRIT.Doc
Imports ESPRIT.Feat
Imports ESPRIT.Hlp
Imports ESPRIT.Set
Imports ESPRIT.ST

Public Class espTechEDM_LorvalorMillenniumManual_334 : Inherits BaseTech
#Region "Do Rules"

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub

#End Region

#Region "Change Rules (CL5..)"
    Sub CL281()
    End Sub

    Sub CL544()
    End Sub

    Sub CL7()
    End Sub


    Sub CL297()
    End Sub

    Sub CL561()
    End Sub

    Sub CL295()
    End Sub

    Sub CL294()
    End Sub

    Sub CL296()

    End Sub


    Sub CL603()
    End Sub


    Sub CL601()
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


    Sub CL185()
    End Sub


    Sub CL184()
    End Sub


    Sub CL179()
    End Sub

    Sub CL178()
    End Sub

    Sub CL534()
    End Sub

    Sub CL543()
    End Sub

#End Region

End Class
