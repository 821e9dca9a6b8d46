''' <summary>
''' Keys of the settings the dialog restores from the parameters it is handed (SettingsReader.sParams,
''' whose keys are Integers): the same numbers as DordatraEnums.Table.
''' </summary>
Public Class SharedParams

    Public NotInheritable Class SharedParam
        Public Const Units As Integer = DordatraEnums.Table.Unit
    End Class

End Class
