' Declares the BaseTech lifecycle overrides and empty handlers CL7, CL213, CL237, CL281, CL296,
' CL557, CL613 and CL631 to CL639. No field is kept, so every call returns without reading or
' changing any value.
Option Explicit On

Imports ESPRIT.Con
Imports ESPRIT.Doc
Imports ESPRIT.Feat
Imports ESPRIT.Hlp
Imports ESPRIT.Set
Imports ESPRIT.ST

Public Class espTechEDM_LorvalorMillenniumInsert_336 : Inherits BaseTech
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
    Sub CL281() 'pocket feature depth change
    End Sub

    Sub CL557()
    End Sub

    Sub CL7()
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


    Sub CL213()
    End Sub

    Sub CL237()
    End Sub

#End Region

End Class
