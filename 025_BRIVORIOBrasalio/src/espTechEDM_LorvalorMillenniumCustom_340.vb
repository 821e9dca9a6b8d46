' Declares the BaseTech lifecycle overrides and the handlers CL7, CL513, CL613, CL631 to CL670 and
' CL1800 to CL1809, every one with an empty body. The class has no fields and no shared state, so
' call order does not matter. Each handler returns at once without reading or changing any value.
Option Explicit On

Imports ESPRIT.Con
Imports ESPRIT.Doc
Imports ESPRIT.Feat
Imports ESPRIT.Hlp
Imports ESPRIT.Set
Imports ESPRIT.ST

Public Class espTechEDM_LorvalorMillenniumCustom_340 : Inherits BaseTech

#Region "Do Rules"

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Assigns no defaults and hides nothing, so setup for this page runs no rule code either.
    ''' </summary>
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

    Sub CL655()
    End Sub

    Sub CL654()
    End Sub

    Sub CL653()
    End Sub

    Sub CL652()
    End Sub

    Sub CL651()
    End Sub

    Sub CL650()
    End Sub

    Sub CL649()
    End Sub

    Sub CL648()
    End Sub

    Sub CL647()
    End Sub


    Sub CL646()
    End Sub

    Sub CL645()
    End Sub

    Sub CL644()
    End Sub

    Sub CL643()
    End Sub

    Sub CL642()
    End Sub

    Sub CL641()
    End Sub

    Sub CL640()
    End Sub

    Sub CL670()
    End Sub

    Sub CL669()
    End Sub

    Sub CL668()
    End Sub


    Sub CL667()
    End Sub

    Sub CL666()
    End Sub

    Sub CL665()
    End Sub


    Sub CL664()
    End Sub


    Sub CL663()
    End Sub


    Sub CL662()
    End Sub


    Sub CL661()
    End Sub

    Sub CL660()
    End Sub

    Sub CL659()
    End Sub

    Sub CL658()
    End Sub

    Sub CL657()
    End Sub

    Sub CL656()
    End Sub

    Sub CL1807()
    End Sub


    Sub CL1806()
    End Sub


    Sub CL1805()
    End Sub


    Sub CL1804()
    End Sub


    Sub CL1803()
    End Sub


    Sub CL1802()
    End Sub

    Sub CL1801()
    End Sub


    Sub CL1800()
    End Sub

    Sub CL1809()
    End Sub

    Sub CL1808()
    End Sub

    Sub CL513()
    End Sub

#End Region


End Class
