''' <summary>ENSURE THAT THIS CLASS DERIVES FROM BaseTech</summary>
Public Class espTechMill5xTrochoidalChannelRoughing_701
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

    ''' <summary>Override this method to customize your technologies defaults methods. If overridden, it must call each of the methods called by GTC_Mill5xTrochoidalChannelRoughing_701_DoDefaults in GTC_Mill5xTrochoidalChannelRoughing_701.eg[vb|cs].</summary>
    Public Overrides Sub DoDefaults()
        ' ******** Begin: generated code for GTC_Mill5xTrochoidalChannelRoughing_701_DoDefaults ********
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
        '******** End: generated code for GTC_Mill5xTrochoidalChannelRoughing_701_DoDefaults ********

        ' ** Where you see "CL1234" below, you are calling a customization layer.
        '    The GTC will call customization layers automatically in the
        '    absence of calls to CL1234 and the execution of XL_CL1234.
        '    To turn off the call to a customization layer, set SetCustomizationStatus
        '    of the customization layer to False.
        Utilities.UnLockAll(Me)
        Lathe.SetLatheHeadsSpindles(Me)
        Mold.MoldOperations(Me)

        'Set enumerations
        Dim arrEnumerationValues As Integer() = {1, 3}
        ' These options are set before CL3418 and CL6652 read the values below. 3418 offers 1 and
        ' 3, and only 3 shows 3419.
        Me.SetEnumeration(3418, arrEnumerationValues)
        Dim arrEnumerationValues2 As Integer() = {1, 4}
        ' 6652 offers 1 and 4. CL6652 hides 6653 and 6654 only for 1, so 4 shows them.
        Me.SetEnumeration(6652, arrEnumerationValues2)

        CL1762()
        CL3203()
        CL3418()        'Enable or disable swarf
        ' CL6681 already calls CL6682, twice when 6681 is not 2. CL6682 in turn calls CL6652 when
        ' the pass count is not 1.
        CL6681() '2011-02-15 - The 2 enumerations must be change to show or hide depending
        CL6682() ' the value of the first enumeration
        CL3179()

        Mold.CollisionDetectionParametersVisibility(Me, False)
        ' This returns at once while IsBeforeDoDefault is set.
        DoAfterSetSpeedFeeds()
        Mold.DistanceBetweenPoints(Me)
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
        ' A zero in 418 leaves 194 unchanged.
        If CDbl(Me.GetValue(418)) <> 0 Then
            Me.SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        ' This runs after 194 may have changed, so 191 is derived again from the current values.
        CL416()
    End Sub

    Public Sub CL191()
        ' This goes one way only: it does not call CL416, which would write 191 back.
        Me.SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        Me.SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        ' 194 has just changed, so 191 is derived again as well.
        CL416()
    End Sub

    'Checks whether the tool is supported by the mold cavity
    Public Sub CL498()
        ' CL418 already ends with CL416, so CL416 runs twice before the mold check.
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
    '<7>
    '20080303;GTC fix on 6.2.0.0;related to Spark #43,#34 etc
    'THIS IS A TEMP FIX on GTC BEFORE REAL SPARK FIX
    'only support 'Wall Furthest from Center'.
    Public Sub CL3179()
        Dim eRemachiningFinishPassDirectionOption As EspritConstants.espWallFinishPass = Me.GetValue(3179)
        ' Only 2 hides 217. Every other value shows it.
        If eRemachiningFinishPassDirectionOption = 2 Then
            Me.SetHiddenStatus(217, True)
        Else
            Me.SetHiddenStatus(217, False)
        End If
    End Sub
    '</7>
    Public Sub CL3321()
        Mold.DistanceBetweenPoints(Me)
    End Sub

    Public Sub CL3418()
        '9/5/08
        '/SWARF ENABLEMENT
        Dim eMoldSynchronized As EspritConstants.espMoldSwarfSynchronization = Me.GetValue(3418)

        ' Any value but 3 hides 3419.
        If eMoldSynchronized = 3 Then
            Me.SetHiddenStatus(3419, False)
        Else
            Me.SetHiddenStatus(3419, True)
        End If
        '/

    End Sub

    Public Sub CL6681()
        Dim arrEnumerationOptions As Integer()
        Dim arrEnumerationOptions2 As Integer()
        Dim eChannelDefinitionMode As EspritConstants.espChannelDefinitionMode

        eChannelDefinitionMode = Me.GetValue(6681)
        Dim blnHideCuttingPasses As Boolean = True

        ' Mode 2 allows one or two cutting passes and shows the cutting-pass fields. Every other
        ' mode allows only 1.
        If eChannelDefinitionMode = 2 Then
            'When user defines the channel by surfaces the valid number of cutting passes is 2
            'User can select Upper or Lower Surfaces if bottom is defined by surface
            arrEnumerationOptions2 = {1, 2}
            Me.SetEnumeration(6682, arrEnumerationOptions2)
            Me.SetHiddenStatus(6682, False)
            blnHideCuttingPasses = False


        Else
            arrEnumerationOptions = {1}
            Me.SetEnumeration(6682, arrEnumerationOptions)
            ' The value is forced to 1 so it stays within the single offered option. CL6682 runs
            ' at once so the visibilities follow that value.
            Me.SetValue(6682, 1)
            CL6682()
            Me.SetHiddenStatus(6682, True)
            blnHideCuttingPasses = True
        End If

        'Continuous Side Cuts will hide
        'RAP Top and Bottom fields.
        'GTC 6.4.4.5

        Me.SetHiddenStatus(6668, blnHideCuttingPasses)
        Me.SetHiddenStatus(6669, blnHideCuttingPasses)
        Me.SetHiddenStatus(6670, blnHideCuttingPasses)
        Me.SetHiddenStatus(6671, blnHideCuttingPasses)
        Me.SetHiddenStatus(6672, blnHideCuttingPasses)
        Me.SetHiddenStatus(6673, blnHideCuttingPasses)
        Me.SetHiddenStatus(6674, blnHideCuttingPasses)
        Me.SetHiddenStatus(6675, blnHideCuttingPasses)
        ' 6653 and 6654 are also set by CL6682 below and by CL6652, so the state set here does not
        ' last.
        Me.SetHiddenStatus(6653, blnHideCuttingPasses)
        Me.SetHiddenStatus(6654, blnHideCuttingPasses)

        ' 3280 and 3281 are shown exactly when the cutting-pass fields are hidden, that is, when
        ' 6681 is not 2.
        Me.SetHiddenStatus(3280, Not blnHideCuttingPasses)
        Me.SetHiddenStatus(3281, Not blnHideCuttingPasses)

        ' This runs last so the visibility of 175, 3409, 6652, 6653 and 6654 follows the pass
        ' count.
        CL6682()
    End Sub

    Public Sub CL6682()
        Dim eChannelDefinitionMode As EspritConstants.espChannelDefinitionMode
        Dim eNumberOfCuttingPasses As EspritConstants.espTCRCuttingPasses = Me.GetValue(6682)

        eChannelDefinitionMode = Me.GetValue(6681)

        ' A single pass hides 175, 6652, 6653 and 6654. 3409 is shown only when 6681 is not 1.
        If eNumberOfCuttingPasses = 1 Then


            Me.SetHiddenStatus(175, True)       'Feedrate to Next Point
            If eChannelDefinitionMode = 1 Then
                Me.SetHiddenStatus(3409, True)      'Shift Link Depth
            Else
                Me.SetHiddenStatus(3409, False)      'Shift Link Depth
            End If
            Me.SetHiddenStatus(6652, True)   'Limit Reference
            Me.SetHiddenStatus(6653, True)     'Impeller
            Me.SetHiddenStatus(6654, True)     'Mold Cavity


        Else
            Me.SetHiddenStatus(175, False)    'center cut

            ' With any pass count but 1, 3409 is hidden whatever the channel mode.
            Me.SetHiddenStatus(3409, True)      'Shift Link Depth
            Me.SetHiddenStatus(6652, False)   'Limit Reference
            ' This is called after 6652 is shown, so 6653 and 6654 follow the limit reference.
            CL6652()



        End If
    End Sub

    Public Sub CL6652()
        Dim eReference As EspritConstants.espMill5xImpellerRemachiningLimitOptions = Me.GetValue(6652)
        ' Only 1 hides the impeller and mold cavity fields.
        If eReference = 1 Then
            Me.SetHiddenStatus(6653, True)     'Impeller
            Me.SetHiddenStatus(6654, True)     'Mold Cavity
        Else
            Me.SetHiddenStatus(6653, False)     'Impeller
            Me.SetHiddenStatus(6654, False)     'Mold Cavity
        End If
    End Sub

End Class
