''' <summary>
''' Sets defaults and shows or hides numbered settings for this technology through BaseTech's hooks,
''' using GetValue, SetValue and SetHiddenStatus. DoDefaults first applies CL6001's visibility rules
''' for the current 6001 value, then turns 6010 on and 6011 off. CL6001 picks which of seven
''' settings are visible from the value of 6001. When called, CL6010 and CL6011 keep 6010 and 6011
''' from both being off. The other hooks and CL methods are empty.
''' </summary>
Public Class espTechGUISplitFace_611
    Inherits BaseTech
#Region "Technology Rules"
    Public Overrides Sub DoBeforeProcessOperationRules()


    End Sub
    Public Overrides Sub DoBeforeRebuild()


    End Sub
    Public Overrides Sub DoAfterRebuild()


    End Sub
    Public Overrides Sub DoDefaults()
        CL6001()
        ' Set after CL6001: 6011 off and 6010 on, which satisfies the rule in CL6010 and CL6011.
        SetValue(6011, False)
        SetValue(6010, True)


    End Sub
    Public Sub CL6001()
        ' Values outside 1-4 leave visibility as it was. Case 2 shows only 6002; 3 adds 6008; 1
        ' shows 6003, 6004, 6006; 4 shows 6003, 6009, 6025.
        Select Case CInt(GetValue(6001))
            Case 1
                SetHiddenStatus(6002, True)
                SetHiddenStatus(6003, False)
                SetHiddenStatus(6004, False)
                SetHiddenStatus(6006, False)
                SetHiddenStatus(6009, True)
                SetHiddenStatus(6025, True)
                SetHiddenStatus(6008, True)
            Case 3
                SetHiddenStatus(6002, False)
                SetHiddenStatus(6003, True)
                SetHiddenStatus(6004, True)
                SetHiddenStatus(6006, True)
                SetHiddenStatus(6009, True)
                SetHiddenStatus(6025, True)
                SetHiddenStatus(6008, False)
            Case 2
                SetHiddenStatus(6002, False)
                SetHiddenStatus(6003, True)
                SetHiddenStatus(6004, True)
                SetHiddenStatus(6006, True)
                SetHiddenStatus(6009, True)
                SetHiddenStatus(6025, True)
                SetHiddenStatus(6008, True)
            Case 4
                SetHiddenStatus(6002, True)
                SetHiddenStatus(6003, False)
                SetHiddenStatus(6004, True)
                SetHiddenStatus(6006, True)
                SetHiddenStatus(6009, False)
                SetHiddenStatus(6025, False)
                SetHiddenStatus(6008, True)
        End Select

    End Sub

    ''' <summary>
    ''' CL6002 through CL6008 do nothing, so in this class the visibility of these settings is set
    ''' only by CL6001.
    ''' </summary>
    Public Sub CL6002()

    End Sub
    Public Sub CL6003()

    End Sub
    Public Sub CL6004()

    End Sub
    Public Sub CL6006()

    End Sub
    Public Sub CL6009()

    End Sub
    Public Sub CL6025()

    End Sub
    Public Sub CL6008()

    End Sub
    Public Sub CL6010()
        ' Keeps 6010 and 6011 from both being off: clearing one while the other is off turns the
        ' other back on.
        If Not CBool(GetValue(6010)) AndAlso Not CBool(GetValue(6011)) Then
            SetValue(6011, True)
        End If
    End Sub
    Public Sub CL6011()
        ' With 6011 and 6010 both False, 6010 becomes True, which mirrors CL6010.
        If Not CBool(GetValue(6011)) AndAlso Not CBool(GetValue(6010)) Then
            SetValue(6010, True)
        End If
    End Sub

#End Region

End Class
