''' <summary>
''' Overrides the four BaseTech hooks with bodies that run no code, and adds handlers CL7, CL613 and
''' CL213 that hold only label comments, so no setting is changed here.
''' </summary>
Public Class espTechLatheStopInsert_147
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()


    End Sub


    Public Sub CL7()
        '1 <=> Permissible Geometry
    End Sub

    Public Sub CL613()
        '2 <=> Receiving Gripper Defeat
    End Sub


    Public Sub CL213()
        '13 <=> Stop Type
    End Sub

End Class
