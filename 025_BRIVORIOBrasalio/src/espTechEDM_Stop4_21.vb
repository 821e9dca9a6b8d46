' Overrides all four rule hooks with empty bodies, so none of them changes any parameter for this
' technology.
Imports BRIVORIO.Brasalio.WireEDM
Public Class espTechEDM_Stop4_21
    Inherits BaseTech
#Region "Technology Rules"
    Public Overrides Sub DoBeforeProcessOperationRules()


    End Sub
    Public Overrides Sub DoBeforeRebuild()


    End Sub
    Public Overrides Sub DoAfterRebuild()


    End Sub
    Public Overrides Sub DoDefaults()
    End Sub
#End Region
End Class
