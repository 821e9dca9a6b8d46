' Declares the BaseTech lifecycle overrides and empty handlers CL7, CL613, CL631 to CL640, CL103,
' CL105, CL172, CL176, CL191, CL194, CL212, CL229, CL396 and CL443. With no fields or shared
' state, no call order is required and each call returns without effect.
Option Explicit On

Imports ESPRIT.Con
Imports ESPRIT.Doc
Imports ESPRIT.Feat
Imports ESPRIT.Hlp
Imports ESPRIT.Set
Imports ESPRIT.ST

Public Class espTechEDM_LorvalorMillenniumDrill_333 : Inherits BaseTech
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

#End Region


End Class
