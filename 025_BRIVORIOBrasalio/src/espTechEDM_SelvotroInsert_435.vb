''' <summary>
''' Insert EDM technology with empty overrides and empty CL subs. It has no fields, no shared state
''' and no required call order.
''' </summary>
Public Class espTechEDM_SelvotroInsert_435
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub

    Public Sub CL281()

    End Sub

    Public Sub CL7()

    End Sub

    Public Sub CL613()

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

    ''' <summary>
    ''' CL212 and CL213 close the list and are empty too.
    ''' </summary>
    Public Sub CL212()

    End Sub

    Public Sub CL213()

    End Sub

End Class
