''' <summary>
''' Creates and edits a custom ESPRIT tool and builds its outline for simulation. NewTool makes a
''' mill-tool technology, adds custom parameters 4100 to 4108, fills unit-dependent defaults and
''' clamps the turret and station. It then reopens FrmSpinningTurningTool until the user cancels or
''' enters a non-empty, unique tool ID. EditTool runs the same loop on a duplicate of an existing
''' tool. Both call Initialize just before committing, and the two profile functions read the same
''' custom parameters to build an insert and a holder that meet at one height.
''' </summary>
Module SpinningToolMod
    Public ESPRITPath As String

    Public Sub NewTool()

        Dim blnExit As Boolean
        Dim drDialog As DialogResult
        ' The document comes from the add-in's running ESPRIT application, and the new tool is
        ' added to this document's tool list.
        Dim m_Doc As ESPRIT.Document = CType(CType(Connect.AddInApp.espApplication, Esprit.IDualApplication).Document, ESPRIT.Document)
        Dim m_TechnologyUtility As ValvaFen.TechnologyUtility = CType(m_Doc.TechnologyUtility, ValvaFen.TechnologyUtility)
        Dim m_Tech As ValvaFen.Technology
        Dim frm As FrmSpinningTurningTool
        Dim prmD As ValvaFen.Parameter
        Dim prmSD As ValvaFen.Parameter
        Dim prmCL As ValvaFen.Parameter
        Dim prmTL As ValvaFen.Parameter
        Dim prmSBL As ValvaFen.Parameter
        Dim prmSTL As ValvaFen.Parameter
        Dim prmBA As ValvaFen.Parameter
        Dim prmSA As ValvaFen.Parameter

        ' The technology is created in the document's own unit system. After the defaults are
        ' fired, DoToolDefaults and the turret checks below read items 813, 856 and 857 from it.
        m_Tech = CType(m_TechnologyUtility.CreateTechnology(EspritConstants.espTechnologyType.espTechnologyMillTool, m_Doc.SystemUnit), ValvaFen.Technology)
        m_TechnologyUtility.FireTechnologyDefaults(m_Tech)

        ' The custom parameters are registered under codes 4100 to 4108, skipping 4102. Every
        ' other method here reads them back by these codes as strings, so the numbers must stay in
        ' step.
        prmD = m_Tech.AddClCode(4100, 2, "TD")
        prmSD = m_Tech.AddClCode(4101, 2, "TSD")
        prmTL = m_Tech.AddClCode(4103, 2, "TL")
        prmCL = m_Tech.AddClCode(4104, 2, "CL")
        prmSBL = m_Tech.AddClCode(4105, 2, "SBL")
        prmSTL = m_Tech.AddClCode(4106, 2, "STL")
        prmBA = m_Tech.AddClCode(4107, 2, "BA")
        prmSA = m_Tech.AddClCode(4108, 2, "SA")

        prmD.Caption = "Tool Diameter (D)"
        prmSD.Caption = "Shank Diameter (SD)"
        prmTL.Caption = "Tool Length (TL)"
        prmCL.Caption = "Cutting Length (CL)"
        prmSBL.Caption = "Shank Bottom Length (L1)"
        prmSTL.Caption = "Shank Top Length (L2)"
        prmBA.Caption = "Bottom Angle (A1)"
        prmSA.Caption = "Side Angle (A2)"

        DoToolDefaults(m_Tech)

        Dim Turret As Integer
        Turret = CType(m_Tech.Item("856").Value, Integer)
        ' A turret outside the range 1 to the number of turrets is reset to 1; for example, 3 on a
        ' two-turret setup becomes 1. This check must come first, because the station check
        ' indexes the turret list with this value.
        If Turret > CType(m_Doc.LatheMachineSetup.Turrets, Esprit.ITurrets).Count Or Turret < 1 Then
            Turret = 1
            m_Tech.Item("856").Value = Turret
        End If
        ' Only the upper bound is checked here: a station above the chosen turret's station count
        ' is reset to 1.
        If CType(m_Tech.Item("857").Value, Integer) > CType(CType(m_Doc.LatheMachineSetup.Turrets, Esprit.ITurrets)(Turret), Esprit.ITurret).Stations.Count Then
            m_Tech.Item("857").Value = 1
        End If

        ' After a failed validation the form reopens on the same technology, so the user's entries
        ' are kept. Any result other than OK ends the loop without adding a tool.
        blnExit = False
        While Not blnExit
            frm = New FrmSpinningTurningTool(m_Tech, m_Doc)
            drDialog = frm.ShowDialog
            frm.Dispose()
            If drDialog = DialogResult.OK Then
                Dim isValid As Boolean = True
                Dim toolID As String = CType(m_Tech.Item("498").Value, String)
                Dim Tools As EspritTools.Tools = CType(m_Doc.Tools, EspritTools.Tools)
                Dim tool1 As ValvaFen.Tool

                If toolID = "" Then
                    isValid = False
                    MessageBox.Show("Tool ID is not valid")
                End If

                ' The scan does not stop at the first match, so one message appears for each
                ' existing tool with this ID.
                For Each tool1 In CType(Tools, EspritTools.ITools)
                    If tool1.ToolID = toolID Then
                        isValid = False
                        MessageBox.Show("A tool with the same tool ID already exists")
                    End If
                Next
                If isValid Then
                    Initialize(m_Tech)
                    CType(Tools, EspritTools.ITools).Add(m_Tech)
                    blnExit = True
                End If
            Else
                blnExit = True
            End If
        End While

    End Sub

    ''' <summary>
    ''' The first set is used when item 813 is 71. Any other value gets the second set, which holds
    ''' the same sizes in inches; for example, 83 / 25.4 ≈ 3.267 for item 4103.
    ''' </summary>
    Private Sub DoToolDefaults(ByVal Tech As ValvaFen.Technology)
        If CDbl(Tech.Item("813").Value) = 71 Then ' NC Metric
            Tech.Item("4100").Value = 12.5
            Tech.Item("4101").Value = 16
            Tech.Item("4103").Value = 83
            Tech.Item("4104").Value = 5
            Tech.Item("4105").Value = 21.6
            Tech.Item("4106").Value = 60
            Tech.Item("4107").Value = 0
            Tech.Item("4108").Value = 7
        Else
            Tech.Item("4100").Value = 0.5
            Tech.Item("4101").Value = 0.63
            Tech.Item("4103").Value = 3.267
            Tech.Item("4104").Value = 0.1968
            Tech.Item("4105").Value = 0.85
            Tech.Item("4106").Value = 2.5
            Tech.Item("4107").Value = 0
            Tech.Item("4108").Value = 7
        End If
    End Sub

    ''' <summary>
    ''' The form works on a duplicate, and only a valid result is copied back, so Cancel leaves the
    ''' original tool untouched.
    ''' </summary>
    Public Sub EditTool(ByVal m_Tech As ValvaFen.Technology)
        Dim m_Doc As ESPRIT.Document = CType(CType(Connect.AddInApp.espApplication, Esprit.IDualApplication).Document, ESPRIT.Document)
        Dim blnExit As Boolean
        Dim drDialog As DialogResult
        Dim frm As FrmSpinningTurningTool
        Dim m_TechDup As ValvaFen.Technology

        m_TechDup = CType(m_Tech.Duplicate, ValvaFen.Technology)

        blnExit = False
        While Not blnExit
            frm = New FrmSpinningTurningTool(m_TechDup, m_Doc)
            drDialog = frm.ShowDialog
            frm.Dispose()
            If drDialog = DialogResult.OK Then
                Dim isValid As Boolean = True
                Dim toolID As String = CType(m_TechDup.Item("498").Value, String)
                Dim Tools As EspritTools.Tools = CType(m_Doc.Tools, EspritTools.Tools)
                Dim tool1 As ValvaFen.Tool
                If toolID = "" Then
                    isValid = False
                    MessageBox.Show("Tool ID is not valid")
                End If
                ' The duplicate scan runs only when the ID has changed, so a tool that keeps its
                ' ID does not match itself.
                If toolID <> CType(m_Tech.Item("498").Value, String) Then
                    For Each tool1 In CType(Tools, EspritTools.ITools)
                        If tool1.ToolID = toolID Then
                            isValid = False
                            MessageBox.Show("A tool with the same tool ID already exists")
                        End If
                    Next
                End If

                If isValid Then
                    Initialize(m_TechDup)
                    ' Initialize runs on the duplicate first, so the derived standard items are
                    ' copied along with the edited values.
                    CType(m_TechDup, ValvaFen.ITechnology).CopyTo(CType(m_Tech, ValvaFen.ITechnology), False)
                    blnExit = True
                End If
            Else
                blnExit = True
            End If
        End While
    End Sub

    ''' <summary>
    ''' Fills standard ESPRIT items from the custom parameters. It runs after the dialog, so the
    ''' derived values match what the user entered.
    ''' </summary>
    Private Sub Initialize(ByVal Tech As ValvaFen.Technology)

        Dim m_Doc As ESPRIT.Document = CType(CType(Connect.AddInApp.espApplication, Esprit.IDualApplication).Document, ESPRIT.Document)


        ' Initialize for Esprit
        Tech.Item("413").Value = Tech.Item("4100").Value  'DC
        Tech.Item("814").Value = 12  'CLType
        Tech.Item("815").Value = Tech.Item("4104").Value  'CL
        Tech.Item("412").Value = 0  'HideHolder
        Tech.Item("823").Value = 0  'Cutter Comp
        Tech.Item("827").Value = 0  'Corner Radius
        Tech.Item("828").Value = 0  'Rpm
        Tech.Item("819").Value = 0  'Compensation Number 

        Tech.Item("115").Value = 90

        ' Item 826 becomes 1 or 2 depending on item 402. Any other value leaves 826 unchanged.
        Select Case CInt(Tech.Item("402").Value)
            Case 11, 13, 16, 18, 23
                Tech.Item("826").Value = 1
            Case 12, 14, 15, 17, 24
                Tech.Item("826").Value = 2
        End Select
        Tech.Item("414").Value = 0            'Shank shape
        Tech.Item("840").Value = Tech.Item("413").Value    'Shank diameter (will be set to DC by Esprit)
        ' Half the diameter in item 4100; for example, 12.5 gives 6.25.
        Tech.Item("437").Value = CDbl(Tech.Item("4100").Value) / 2 'Corner radius
        Tech.Item("815").Value = CDbl(Tech.Item("4104").Value)  'Cutting length
        Tech.Item("1760").Value = 999

    End Sub

    ''' <summary>
    ''' Outline in the XY plane, starting and ending on the Y axis, with every length (not the angles) multiplied by
    ''' ScaleFactor. When SBA is zero or negative it has three segments; otherwise it has four.
    ''' </summary>
    Public Function GetSpinningTurningInsertProfile(ByVal ToolTech As ValvaFen.Technology, ByVal ScaleFactor As Double) As EspritSimulation.SimuProfile
        Dim SBA, TDdiv2, BoreD, BoreL, CL, BTA As Double
        Dim pSegA, pSegB, pSegC, pSegD As EspritGeometry.ComSegment
        Dim pSimuProfile As EspritSimulation.SimuProfile
        Dim Diam, Len As Double

        ' Local names do not match their items: Len holds 4101, TDdiv2 holds 4103, BoreD holds
        ' 4104, BoreL holds 4105 and CL holds 4106.
        Diam = CDbl(ToolTech.Item("4100").Value) * ScaleFactor
        Len = CDbl(ToolTech.Item("4101").Value) * ScaleFactor
        TDdiv2 = CDbl(ToolTech.Item("4103").Value) * ScaleFactor
        BoreD = CDbl(ToolTech.Item("4104").Value) * ScaleFactor
        BoreL = CDbl(ToolTech.Item("4105").Value) * ScaleFactor
        CL = CDbl(ToolTech.Item("4106").Value) * ScaleFactor
        ' The angles in items 4107 and 4108 stay unscaled and are converted from degrees with PI /
        ' 180 where they are used.
        SBA = CDbl(ToolTech.Item("4107").Value)
        BTA = CDbl(ToolTech.Item("4108").Value)

        pSegA = New EspritGeometry.ComSegment
        pSegB = New EspritGeometry.ComSegment
        pSegC = New EspritGeometry.ComSegment
        pSegD = New EspritGeometry.ComSegment
        pSimuProfile = New EspritSimulation.SimuProfile

        ' Because the test is written as Not (SBA > 0), zero, negative and NaN angles all take the
        ' three-segment branch.
        If Not (SBA > 0) Then
            pSegA.StartPoint.SetXyz(0, 0, 0)
            pSegA.EndPoint.SetXyz(Diam / 2, 0, 0)
            ' Each segment starts at the previous end point, so the outline is continuous.
            pSegB.StartPoint = pSegA.EndPoint
            ' The side edge rises to height BoreD while moving inward by BoreD · tan(BTA). With
            ' the metric defaults the end X is 6.25 − 5 · tan 7° ≈ 5.636.
            pSegB.EndPoint.SetXyz(pSegB.StartPoint.X - BoreD * Math.Tan(BTA * Math.PI / 180), BoreD, 0)
            pSegC.StartPoint = pSegB.EndPoint
            pSegC.EndPoint.SetXyz(0, BoreD, 0)

            pSimuProfile.Add(pSegA)
            pSimuProfile.Add(pSegB)
            pSimuProfile.Add(pSegC)
        Else
            Dim x, y As Double
            ' The bottom edge slopes down at angle SBA over a run of Diam / 4. With Diam 12.5 and
            ' SBA 30, x ≈ 3.125 · 0.577 ≈ 1.80, which is below BoreD 5, so the corner sits at X
            ' 3.125.
            x = Diam / 4 * Math.Tan(SBA * Math.PI / 180)
            If x < BoreD Then
                y = Diam / 4
            Else
                ' When the slope would reach BoreD, its height is held at 90% of BoreD and its
                ' start X moves so the angle stays SBA. For SBA 60, x = 4.5 and y ≈ 6.25 − 4.5 /
                ' 1.732 ≈ 3.65.
                x = 0.9 * BoreD
                y = Diam / 2 - x / Math.Tan(SBA * Math.PI / 180)
            End If

            ' Here y is passed as the X coordinate and x as the height.
            pSegA.StartPoint.SetXyz(0, x, 0)
            pSegA.EndPoint.SetXyz(y, x, 0)
            pSegB.StartPoint = pSegA.EndPoint
            pSegB.EndPoint.SetXyz(Diam / 2, 0, 0)
            pSegC.StartPoint = pSegB.EndPoint
            pSegC.EndPoint.SetXyz(pSegC.StartPoint.X - BoreD * Math.Tan(BTA * Math.PI / 180), BoreD, 0)
            pSegD.StartPoint = pSegC.EndPoint
            pSegD.EndPoint.SetXyz(0, BoreD, 0)

            pSimuProfile.Add(pSegA)
            pSimuProfile.Add(pSegB)
            pSimuProfile.Add(pSegC)
            pSimuProfile.Add(pSegD)
        End If

        GetSpinningTurningInsertProfile = pSimuProfile

    End Function

    ''' <summary>
    ''' The holder starts at height BoreD, where the insert profile ends, so the two outlines join
    ''' and climb to TDdiv2.
    ''' </summary>
    Public Function GetSpinningTurningHolderProfile(ByVal ToolTech As ValvaFen.Technology, ByVal ScaleFactor As Double) As EspritSimulation.SimuProfile
        Dim SBA, TDdiv2, BoreD, BoreL, CL, BTA As Double
        Dim pSegA, pSegB, pSegC, pSegD, pSegE As EspritGeometry.ComSegment
        Dim pSimuProfile As EspritSimulation.SimuProfile
        Dim Diam, Len As Double

        Diam = CDbl(ToolTech.Item("4100").Value) * ScaleFactor
        Len = CDbl(ToolTech.Item("4101").Value) * ScaleFactor
        TDdiv2 = CDbl(ToolTech.Item("4103").Value) * ScaleFactor
        BoreD = CDbl(ToolTech.Item("4104").Value) * ScaleFactor
        BoreL = CDbl(ToolTech.Item("4105").Value) * ScaleFactor
        CL = CDbl(ToolTech.Item("4106").Value) * ScaleFactor
        SBA = CDbl(ToolTech.Item("4107").Value)
        BTA = CDbl(ToolTech.Item("4108").Value)

        pSegA = New EspritGeometry.ComSegment
        pSegB = New EspritGeometry.ComSegment
        pSegC = New EspritGeometry.ComSegment
        pSegD = New EspritGeometry.ComSegment
        pSegE = New EspritGeometry.ComSegment
        pSimuProfile = New EspritSimulation.SimuProfile

        pSegA.StartPoint.SetXyz(0, BoreD, 0)
        ' Uses the same X as the top of the insert's side edge, so both profiles share that
        ' corner.
        pSegA.EndPoint.SetXyz(Diam / 2 - BoreD * Math.Tan(BTA * Math.PI / 180), BoreD, 0) 'Side Angle here
        pSegB.StartPoint = pSegA.EndPoint
        ' The outline goes up to BoreL, slants out to half of Len at height CL, rises to TDdiv2
        ' and returns to the axis. With the metric defaults the corners are (5.636, 21.6), (8,
        ' 60), (8, 83) and (0, 83).
        pSegB.EndPoint.SetXyz(pSegB.StartPoint.X, BoreL, 0)
        pSegC.StartPoint = pSegB.EndPoint
        pSegC.EndPoint.SetXyz(Len / 2, CL, 0)
        pSegD.StartPoint = pSegC.EndPoint
        pSegD.EndPoint.SetXyz(Len / 2, TDdiv2, 0)
        pSegE.StartPoint = pSegD.EndPoint
        pSegE.EndPoint.SetXyz(0, TDdiv2, 0)

        pSimuProfile.Add(pSegA)
        pSimuProfile.Add(pSegB)
        pSimuProfile.Add(pSegC)
        pSimuProfile.Add(pSegD)
        pSimuProfile.Add(pSegE)

        GetSpinningTurningHolderProfile = pSimuProfile

    End Function

    Public Function HelpPath(ByVal lang As EspritConstants.espLanguage) As String
        Dim Utility As New EspritUtils.Utility()
        ' Builds a relative path to a folder under Help named by the numeric language identifier
        ' that EspritUtils.Utility returns.
        HelpPath = "Help\" + CStr(Utility.GetLCIDFromEspLanguage(lang))
        Utility = Nothing
    End Function
End Module
