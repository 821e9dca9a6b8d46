''' <summary>ENSURE THAT THIS CLASS DERIVES FROM BaseTech</summary>
Public Class espTechMill5xSwarf_502
    Inherits BaseTech

    Public Sub New()
    End Sub

    ''' <remarks>Override this method if necessary. If overridden, do all post processing after calling MyBase.<b>DoAfterSetSpeedFeeds()</b> This method will be called after speeds and feeds have been evaluated.</remarks>
    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' ######################################################################
        ' Overriding this subroutine causes some specialized post
        ' processing to occur after the databases calculate the
        ' speeds and feeds.  The post processing you are doing here
        ' occurs after any post processing done by the database
        ' on the data.  This code was originally placed in
        ' DoDefaults() but did not work as intended.
        ' ######################################################################

        If IsBeforeDoDefault Then Return

        '######Do NOT allow technologies to set Feedrate = 0 ###############################
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
        '##################################################################################
    End Sub

    ''' <summary>Override this method if necessary. If overridden, do all pre processing BEFORE calling MyBase.<b>DoBeforeRebuild()</b> This method will be called once, immediately before machining features or operations begin to be re-built. This method will not be called during a simulation.</summary>
    Public Overrides Sub DoBeforeRebuild()
    End Sub

    ''' <summary>Override this method if necessary. If overridden, do all pre processing BEFORE calling MyBase.<b>DoBeforeProcessOperationRules()</b> This method will be called once, immediately before processing operation rules. This method will not be called during a simulation.</summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    ''' <summary>Override this method if necessary. If overridden, do all pre processing AFTER calling MyBase.<b>DoAfterRebuild()</b>. This method will be called once, immediately after all machining features and operations are done being re-built. This method will not be called after a simulation.</summary>
    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>Override this method to customize your technologies defaults methods. If overridden, it must call each of the methods called by GTC_Mill5xSwarf_502_DoDefaults in GTC_Mill5xSwarf_502.eg[vb|cs].</summary>
    Public Overrides Sub DoDefaults()
        ' ******** Begin: generated code for GTC_Mill5xSwarf_502_DoDefaults ********
        ' DO NOT MAKE CHANGES TO THIS SECTION. 
        ' This section of code is overwritten by GTC each time GTC runs.
        '
        ' IF YOU WANT TO CUSTOMIZE YOUR TECHNOLOGY
        ' -        Before changes, make a copy of your technology from this menu:
        '              (GTC-->Library-->Technologies-->Save as new)
        ' -        Make your change(s) in the new technology.
        ' -        Rename your technology via GTC-->Library-->Technologies-->. . .
        ' -        Create a new menu via GTC-->Menus_By_Mill_Type-->. . .
        '
        ' AFTER CHANGES KEEP THEM SAFE
        ' Once you've made changes to this technology and/or menu, be sure and
        ' use PathCopy as often as possible to keep your changes to backed-up
        ' version of the GTC.  Doing this will help keep your changes safe when
        ' you upgrade to a new version of ESPRIT.  Otherwise you may lose your
        ' changes when overwriting with the default GTC provided with ESPRIT.
        '******** End: generated code for GTC_Mill5xSwarf_502_DoDefaults ********

        ' ** Where you see "CL1234" below, you are calling a customization layer.
        '    The GTC will call customization layers automatically in the
        '    absence of calls to CL1234 and the execution of XL_CL1234.
        '    To turn off the call to a customization layer, set SetCustomizationStatus
        '    of the customization layer to False.
        Utilities.UnLockAll(Me)
        Lathe.SetLatheHeadsSpindles(Me)
        Mold.MoldOperations(Me)

        ' The order matters: CL3418 runs after CL3254. When 3418 is not 1, its reset and hiding of
        ' 3254, 3255 and 3258 overrides what CL3254 just set.
        CL1762()
        CL3203()
        CL3207()
        CL3205()
        CL3254()        '03/10/04; GTC 6.5.0.1
        CL3418()
        CL6651()        '09/17/2010 - GTC 7.0.0.3

        ' This forces the collision detection parameters hidden after the layers above have run.
        ' Only CL6630 passes True.
        Mold.CollisionDetectionParametersVisibility(Me, False)

        ' This is also called directly here. It does nothing while IsBeforeDoDefault is set.
        DoAfterSetSpeedFeeds()

        Mold.DistanceBetweenPoints(Me)

        'Set enumerations
        Dim arrEnumerationValues As Integer() = {1, 2, 3, 4}
        ' The options for 3418 are set after CL3418 has already read its value. CL3418 handles 1,
        ' 3 and 4 explicitly, and 2 falls to Case Else.
        Me.SetEnumeration(3418, arrEnumerationValues)
    End Sub

    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    ''' <summary>The below CL416 and CL418 have been created because when the Surface Speed changes, RPM gets calculated based on this value.
    ''' <para>However, the below calculation is not good for the toolbased tech. Therefore the above CL's have been created and RPM and SPM are being calculated instead.</para>
    ''' </summary>
    Public Sub CL416()
        ' A zero in 416 leaves 191 unchanged.
        If CDbl(Me.GetValue(416)) <> 0 Then
            Me.SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
    End Sub

    Public Sub CL418()
        If CDbl(Me.GetValue(418)) <> 0 Then
            ' A zero in 418 leaves 194 unchanged.
            Me.SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        ' This runs after 194 may have changed, so 191 is derived again from the current values
        ' whether or not 418 was zero.
        CL416()
    End Sub

    Public Sub CL191()
        ' This goes one way only: it derives 416 from 191 and does not call CL416, which would
        ' write 191 back. There is no zero check here.
        Me.SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        Me.SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        ' 194 has just changed, so 191 is derived again as well.
        CL416()
    End Sub

    'Checks whether the tool is supported by the mold cavity
    Public Sub CL498()
        ' This refreshes 194 and 191 before the mold check. CL418 already ends with CL416, so
        ' CL416 runs twice here.
        CL418()
        CL416()
        Mold.IsToolSupportedByMold(Me)
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    '07/03/2006  MV 6.1.0.0 Performance Enhancements Phase 3 - Re-worked code. Optimized the formula when used with RPZ and converted it to enumerations
    'Show/hide rapid distance when initial tool retraction is set to avoid Z
    Public Sub CL3203()
        Mold.RetractOptimization(Me)
    End Sub

    Public Sub CL1046()
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 1046)
    End Sub

    'ADD VISIBILITIES OF COLLISION DETECTION.
    Public Sub CL6630()
        Mold.CollisionDetectionParametersVisibility(Me, True)
    End Sub

    Public Sub CL6631()
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    'ADD VISIBILITIES OF COLLISION DETECTION END
    '<2>
    ' Default Speeds and Feeds: subroutines to set spindle speeds, feed rates, and related values
    '*CL272
    Public Sub CL272()
    End Sub

    '*CL7
    Public Sub CL7()
    End Sub

    '*CL613
    Public Sub CL613()
    End Sub

    '*CL1705
    Public Sub CL1705()
    End Sub

    '*CL1775
    Public Sub CL1775()
    End Sub

    '</2>
    '<3>
    ' Tool Axis: subroutines to set values related to tool axis orientation
    '*CL172
    Public Sub CL172()
    End Sub

    '*CL443
    Public Sub CL443()
    End Sub

    '*CL432
    Public Sub CL432()
    End Sub

    '</3>
    '<4>
    ' Link Parameters:  subroutines to set values related to automatically generated links.
    '*CL175
    Public Sub CL175()
    End Sub

    '</4>
    '<5>
    ' Retract: subroutines to set values related to controlled tool retraction.
    '*CL3200
    Public Sub CL3200()
    End Sub

    '*CL3202
    Public Sub CL3202()
    End Sub

    '*CL3201
    Public Sub CL3201()
    End Sub

    '*CL3214
    Public Sub CL3214()
    End Sub

    '*CL3211
    Public Sub CL3211()
    End Sub

    '*CL3210
    Public Sub CL3210()
    End Sub

    '*CL3212
    Public Sub CL3212()
    End Sub

    '*CL3209
    Public Sub CL3209()
    End Sub

    '*CL3208
    Public Sub CL3208()
    End Sub

    '*CL3207
    Public Sub CL3207()
        ' The value of 3207 is converted to Boolean. True hides 175, 1705 and 3208, and the same
        ' flag goes to the Feed Links group status.
        Dim bVal As Boolean = Me.GetValue(3207)
        Me.SetHiddenStatus(175, bVal)
        Me.SetHiddenStatus(1705, bVal)
        Me.SetHiddenStatus(3208, bVal)
        Me.SetGroupStatus(bVal, "Feed Links")
    End Sub

    '</5>
    '<6>
    ' Comments: a subroutine to set values to your comment line parameters
    '*CL3206
    Public Sub CL3206()
    End Sub

    '*CL3205
    Public Sub CL3205()
        ' 3206 and 3218 follow 3205 in opposite directions, so exactly one of them is visible at a
        ' time.
        Me.SetHiddenStatus(3206, Me.GetValue(3205))
        Me.SetHiddenStatus(3218, Not CBool(Me.GetValue(3205)))
    End Sub

    '*CL3204
    Public Sub CL3204()
    End Sub

    '*CL3218
    Public Sub CL3218()
    End Sub

    '</6>
    '</7>
    '<9>
    ' Intermediate Positions: subroutines to set values for intermediate positions and zig-zag swarf
    '*CL780
    Public Sub CL780()
    End Sub

    '*CL234
    Public Sub CL234()
    End Sub

    '</9>
    '<10>
    '03/10/04; GTC 6.5.0.1
    Public Sub CL3254()

        Const intEnumerationBetweenEntrtyPoint As Integer = 3254
        ' Only options 0 and 2 are offered for 3254.
        Dim arrEnumerationOptionsBetweenEntrtyPoint As Integer() = {0, 2}
        Me.SetEnumeration(intEnumerationBetweenEntrtyPoint, arrEnumerationOptionsBetweenEntrtyPoint)

        Dim intBetweenEntryPoint As EspritConstants.espAngleLimitation = Me.GetValue(3254)
        ' Only 2 shows the two minimum distances. Any other value, including 0, hides both.
        If intBetweenEntryPoint = 2 Then
            Me.SetHiddenStatus(3255, False)     'MinDistance between EntryPoint
            Me.SetHiddenStatus(3258, False)     'MinDistance from Previous point

        Else
            Me.SetHiddenStatus(3255, True)     'MinDistance between EntryPoint
            Me.SetHiddenStatus(3258, True)     'MinDistance from Previous point
        End If
    End Sub

    Public Sub CL3255()
    End Sub

    Public Sub CL3258()
    End Sub

    Public Sub CL3418()
        Select Case CInt(Me.GetValue(3418))
            Case 1
                Me.SetHiddenStatus(3419, True)
                ' With 1, 3254 is shown, but 3255 and 3258 keep the state CL3254 gave them from
                ' its current value.
                Me.SetHiddenStatus(3254, False)
            Case 3, 4
                ' 3 and 4 differ from the default case only in showing 3419.
                Me.SetHiddenStatus(3419, False)
                ' 3254 is reset before it is hidden, and its dependents 3255 and 3258 are hidden
                ' with it, whatever value 3254 had.
                Me.SetValue(3254, False)
                Me.SetHiddenStatus(3254, True)
                Me.SetHiddenStatus(3255, True)
                Me.SetHiddenStatus(3258, True)
            Case Else
                Me.SetHiddenStatus(3419, True)
                Me.SetValue(3254, False)
                Me.SetHiddenStatus(3254, True)
                Me.SetHiddenStatus(3255, True)
                Me.SetHiddenStatus(3258, True)
        End Select
    End Sub

    Public Sub CL3321()
        ' This is the same call DoDefaults makes last, so a change to 3321 recomputes the distance
        ' between points.
        Mold.DistanceBetweenPoints(Me)
    End Sub

    Public Sub CL6651()

    End Sub
    '</10>
End Class
