''' <summary>
''' Manages the visibility and locking of curve-from-surface parameters. DoDefaults limits 6015 to
''' the choices 1 and 2, then runs CL6018, CL6026 and CL6707 so the display matches the stored
''' values from the start.
''' </summary>
Public Class espTechGUICurveFromSurface_613
    Inherits BaseTech
#Region "Technology Rules"
    Public Overrides Sub DoBeforeProcessOperationRules()


    End Sub
    Public Overrides Sub DoBeforeRebuild()


    End Sub
    Public Overrides Sub DoAfterRebuild()


    End Sub
    Public Overrides Sub DoDefaults()
        SetEnumeration(6015, New Integer() {1, 2})
        CL6018()
        CL6026()
        CL6707()


    End Sub

    Public Sub CL6018()
        ' When 6018 is false, five dependent ids are hidden and CL6026 runs again to reapply the
        ' lock on 6026.
        If CBool(GetValue(6018)) Then
            SetHiddenStatus(6019, False)
            SetHiddenStatus(6022, False)
            SetHiddenStatus(6021, False)
            SetHiddenStatus(6020, False)
            SetHiddenStatus(6026, False)
        Else
            SetHiddenStatus(6019, True)
            SetHiddenStatus(6022, True)
            SetHiddenStatus(6021, True)
            SetHiddenStatus(6020, True)
            SetHiddenStatus(6026, True)
            CL6026()

        End If


    End Sub
    Public Sub CL6021()
        ' CL6021 and CL6022 both rerun CL6026, because its lock depends on both values.
        CL6026()

    End Sub
    Public Sub CL6022()
        CL6026()
    End Sub

    Public Sub CL6026()
        ' Both values must be exactly zero to clear and lock 6026. For example, 6021=0 and
        ' 6022=0.5 leave 6026 unlocked.
        If CDbl(GetValue(6021)) = 0 And CDbl(GetValue(6022)) = 0 Then
            SetValue(6026, False)
            SetLockedStatus(6026, True)
        Else
            SetLockedStatus(6026, False)
        End If
    End Sub
    Public Sub CL6707()
        Select Case CInt(GetValue(6707))
            ' The values 2 and 3 pass True to the Offset group and hide 6015 and 6016; any other
            ' value reverses both.
            Case 2, 3
                SetGroupStatus(True, "Offset")
                SetHiddenStatus(6015, True)
                SetHiddenStatus(6016, True)
            Case Else
                SetGroupStatus(False, "Offset")
                SetHiddenStatus(6015, False)
                SetHiddenStatus(6016, False)
        End Select
    End Sub
#End Region

End Class
