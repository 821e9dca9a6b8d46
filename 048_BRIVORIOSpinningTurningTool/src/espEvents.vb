' Handles CAD/CAM document, operation and simulation events for operations picked out by
' IsSpinningTurningToolHolderOperation's test: technology type 388, 394 or 396 whose tool, matched
' by parameter 498, carries CL code 4100. BeforeOperationRebuild saves the stock allowances into
' CL codes 4201–4204 and lowers them by a radius- and angle-based correction.
' AfterOperationRebuild rotates the generated toolpath in the Y–Z plane and writes the saved
' allowances back, so the two handlers must run as a pair around each rebuild. OnBeginSimulation
' fills m_FullSimulation and attaches STL holders; OnSimulateTool and SetToolOrientation depend on
' it having run first. ScaleFactor is shared and holds the unit factor of whichever tool was
' examined last.
Imports BRIVORIO.CustomTechControls

Partial Friend Class espEvents
    Implements IDisposable
    Private m_espDocument As Esprit.Document
    Private m_TechnologyUtility As ValvaFen.TechnologyUtility

    'Simulation variables
    Private m_Operations As Esprit.Operations
    Private m_GraphicsCollection As Esprit.GraphicsCollection
    Private m_Simulation As Esprit.Simulation
    ''' <summary>
    ''' Taken from the active simulation in OnBeginSimulation; every later tool lookup by number in
    ''' this class goes through it.
    ''' </summary>
    Private m_FullSimulation As EspritSimulation.FullSimu
    ''' <summary>
    ''' Negated value of parameter 2503 for the operation being simulated, or 0 when that code is
    ''' absent.
    ''' </summary>
    Private Bangle As Double
    Private SimuHolder As EspritSimulation.SimuTurningToolHolder
    Private SimuInsert As EspritSimulation.SimuTurningToolHolder
    ''' <summary>
    ''' Overwritten whenever UnitFactor is called in OnBeginSimulation or
    ''' IsSpinningTurningToolOperation, so it reflects the last tool looked at rather than a fixed
    ''' value.
    ''' </summary>
    Private ScaleFactor As Double

    '***********************************************************************************************************************************
    'begin ESPRIT events
    '***********************************************************************************************************************************

    Private Sub AfterDocumentOpen(ByVal FileName As String)
        ' Opening a document, a new document and a template all run the same KillDoc-then-NewDoc
        ' sequence, while closing runs only KillDoc.
        KillDoc()
        NewDoc()

    End Sub

    Private Sub AfterNewDocumentOpen()
        KillDoc()
        NewDoc()

    End Sub

    Private Sub AfterTemplateOpen(ByVal FileName As String)
        KillDoc()
        NewDoc()

    End Sub

    Private Sub BeforeDocumentClose()
        KillDoc()

    End Sub

    ' after a new insert is selected
    Private Sub OnTechnologyEdit(ByVal Technology As Object, ByVal TechEditType As EspritConstants.espTechEditType, ByRef Override As Boolean, ByRef ResultCode As Integer)
        ' Reacts only to the after-new-technology-selected edit; other edit types pass through
        ' untouched.
        If (TechEditType = EspritConstants.espTechEditType.espTechEditAfterNewTechnologySelected) Then
            Dim Tech As ValvaFen.Technology = Technology
            If (Tech.TechnologyType = 137) Then
                ' A type-137 technology with CL code 4100 gets 999 in parameter 1760 and is handed
                ' to SpinningToolMod.EditTool, with Override set so the caller knows the edit was
                ' taken over.
                If (Tech.HasClCode(4100)) Then
                    Override = True
                    Tech.Parameters("1760").Value = 999
                    SpinningToolMod.EditTool(Tech)
                Else
                    ' The 999 written above is cleared back to 0 only here, when the technology no
                    ' longer has code 4100.
                    If Tech.Parameters("1760").Value = 999 Then Tech.Parameters("1760").Value = 0
                End If
            End If
            ' These are the same three type numbers IsSpinningTurningToolOperation accepts;
            ' parameter 638 is made visible and 638–640 get the YPosition, ToolSpindleSpeed and
            ' AngleOffset captions while 637 is hidden.
            If Tech.TechnologyType = 394 Or Tech.TechnologyType = 396 Or Tech.TechnologyType = 388 Then
                Tech.Parameters("638").Hidden = False
                Tech.Parameters("638").Caption = My.Resources.YPosition
                Tech.Parameters("639").Caption = My.Resources.ToolSpindleSpeed
                Tech.Parameters("640").Caption = My.Resources.AngleOffset
                Tech.Parameters("637").Hidden = True
            End If

        End If
    End Sub

    Private Sub AfterOperationRebuild(ByVal Operation As Object)

        ' Runs after BeforeOperationRebuild has saved the original allowances into codes
        ' 4201–4204, which this handler reads back.
        Dim Op As Esprit.Operation = Operation
        Dim Tech As ValvaFen.Technology = Op.Technology

        If IsSpinningTurningToolOperation(Op.Technology, Nothing) Then
            Dim Angle As Double
            ' Parameter 640 is in degrees and is turned into radians; a 638 value of -1 adds half
            ' a turn, e.g. 640 = 30 gives 0.5236 rad, or 3.6652 rad when 638 is -1.
            If Tech.Parameters("638").Value = -1 Then
                Angle = Tech.Parameters("640").Value * Math.PI / 180 + Math.PI
            Else
                Angle = Tech.Parameters("640").Value * Math.PI / 180
            End If

            ' The rotation is applied to the finished toolpath, so the path is computed first in
            ' the unrotated frame and turned afterwards.
            RotateToolPath(Op, Angle)

            'Change Stock Allowances back
            Op.SuppressRebuildOnModify = True
            ' Writes back the values saved before the rebuild, undoing the reduction
            ' BeforeOperationRebuild made for the calculation.
            Tech.Parameters("268").Value = Tech.Parameters("4201").Value
            Tech.Parameters("269").Value = Tech.Parameters("4202").Value
            If Tech.HasClCode(421) And Tech.HasClCode(422) Then
                Tech.Parameters("421").Value = Tech.Parameters("4203").Value
                Tech.Parameters("422").Value = Tech.Parameters("4204").Value
            End If
            Op.SuppressRebuildOnModify = False

        End If

    End Sub

    Private Sub BeforeOperationRebuild(ByVal Operation As Object)
        ' Must run before AfterOperationRebuild, which expects CL codes 4201–4204 to exist and
        ' hold the user's original allowances.
        Dim Op As Esprit.Operation = Operation
        Dim Tech As ValvaFen.Technology = Op.Technology

        Dim Stock As Double
        ' Stock receives the tool radius, parameter 437 scaled into document units, and stays 0
        ' when the operation does not qualify.
        If IsSpinningTurningToolOperation(Tech, Stock) Then
            'Update Stock allowance
            Op.SuppressRebuildOnModify = True
            ' Adds the storage codes used to keep the original allowances across the rebuild; the
            ' finish pair is filled only when codes 421 and 422 both exist.
            Tech.AddClCode(4201, EspritConstants.espTechnologyCodeType.espDistanceCode, "RoughStockAllowanceZ")
            Tech.AddClCode(4202, EspritConstants.espTechnologyCodeType.espDistanceCode, "RoughStockAllowanceX")
            Tech.AddClCode(4203, EspritConstants.espTechnologyCodeType.espDistanceCode, "FinishStockAllowanceZ")
            Tech.AddClCode(4204, EspritConstants.espTechnologyCodeType.espDistanceCode, "FinishStockAllowanceX")
            ' Saves the allowances before they are lowered, so the restore after the rebuild
            ' returns exactly these values.
            Tech.Parameters("4201").Value = Tech.Parameters("268").Value
            Tech.Parameters("4202").Value = Tech.Parameters("269").Value
            If Tech.HasClCode(421) And Tech.HasClCode(422) Then
                Tech.Parameters("4203").Value = Tech.Parameters("421").Value
                Tech.Parameters("4204").Value = Tech.Parameters("422").Value
            End If
            ' Each correction is radius × (1 − |cos angle|), using 2503 for X and 640 for Z; e.g.
            ' radius 5 and 2503 = 60° gives 5 × (1 − 0.5) = 2.5, and an angle of 0° gives no
            ' correction.
            Dim StockXCorr As Double = 0.0
            Dim StockZCorr As Double = 0.0
            'Increase Stock Allowance for pocketstock to avoid collision
            StockXCorr = (Stock) * (1 - Math.Abs(Math.Cos(Tech.Parameters("2503").Value * Math.PI / 180)))
            StockZCorr = (Stock) * (1 - Math.Abs(Math.Cos(Tech.Parameters("640").Value * Math.PI / 180)))
            ' The corrections are subtracted from the saved values, e.g. a saved allowance of 1
            ' with a correction of 2.5 becomes -1.5 for the duration of the rebuild.
            Tech.Parameters("268").Value = Tech.Parameters("4201").Value - StockXCorr
            Tech.Parameters("269").Value = Tech.Parameters("4202").Value - StockZCorr
            If Tech.HasClCode(421) And Tech.HasClCode(422) Then
                Tech.Parameters("421").Value = Tech.Parameters("4203").Value - StockXCorr
                Tech.Parameters("422").Value = Tech.Parameters("4204").Value - StockZCorr
            End If
            ' Rebuild-on-modify is switched off only while these parameters are written and turned
            ' back on before the rebuild proceeds.
            Op.SuppressRebuildOnModify = False
        End If
    End Sub

    ''' <summary>
    ''' Newly created qualifying operations are rebuilt at once so the before and after rebuild
    ''' handlers apply the allowance change and the toolpath rotation to them.
    ''' </summary>
    Private Sub OnCreateGraphicObject(ByVal GraphicsArray As Object)
        Dim GArr As Esprit.GraphicsArray = GraphicsArray
        For i As Integer = 1 To GArr.Count
            ' Only entries that are operations are cast; other graphic objects in the array are
            ' skipped.
            If GArr(i).GraphicObjectType = EspritConstants.espGraphicObjectType.espOperation Then
                Dim Op As Esprit.Operation = GArr(i)
                If IsSpinningTurningToolOperation(Op.Technology, Nothing) Then
                    Op.Rebuild()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Converts values given in the insert's unit, read from parameter 813, into the document's
    ''' unit; e.g. an insert in millimetres in an inch document gives 1/25.4, so 12.7 mm becomes 0.5
    ''' in.
    ''' </summary>
    Private Function UnitFactor(ByRef Tech As ValvaFen.Technology) As Double
        'Return factor that, when multiplied by document, will give size of file on disk
        'i.e. to scale data defined according to the unit of the insert (as prescribed in the file)

        'Get Unit of Insert
        If Tech.Parameters("813").Value = m_espDocument.SystemUnit Then
            UnitFactor = 1 'Unit factor of 1 give original size

        ElseIf m_espDocument.SystemUnit = EspritConstants.espUnitType.espSystemINCH Then 'Insert unit is in Milimeters
            UnitFactor = 0.03937007874015748 '=1/25.4
        Else 'Insert unit is in Inches
            ' Any mismatch while the document is not in inches is treated as an inch insert in a
            ' metric document, so 1 in becomes 25.4 mm.
            UnitFactor = 25.4
        End If

        Return UnitFactor
    End Function

    ''' <summary>
    ''' Runs once at simulation start, before any OnSimulateTool call, and gives each tool with CL
    ''' code 4100 a holder made from its revolved profile.
    ''' </summary>
    Private Sub OnBeginSimulation()
        m_FullSimulation = Me.m_Simulation.CustomSimulationObject
        Dim Tools As EspritTools.Tools = m_espDocument.Tools

        'Define holder for each turning tool
        For i As Integer = 1 To Tools.Count
            Dim Tech As ValvaFen.Technology = Tools.Item(i)
            If Tech.HasClCode(4100) Then
                ScaleFactor = UnitFactor(Tech)
                Dim Pt As New EspritGeometry.ComPoint
                Dim V As New EspritGeometry.ComVector
                ' The holder profile is revolved about the Y axis through the origin.
                Pt.SetXyz(0, 0, 0)
                V.SetXyz(0, 1, 0)

                'define filename for holder stl
                Dim srFilename As String = Connect.AddInApp.espApplication.TempDir & "Holder.stl"
                ' Every qualifying tool writes the same Holder.stl path in the temporary folder,
                ' so each holder is defined from the file just written for that tool before the
                ' next tool overwrites it.
                Try

                    'Create Holder
                    Dim FS As New EspritSimulation.FullSimu
                    Dim holderProfile As New EspritSimulation.SimuProfile
                    holderProfile = SpinningToolMod.GetSpinningTurningHolderProfile(Tech, ScaleFactor)
                    Dim Single_Holder As New EspritSimulation.SimuFixture
                    Single_Holder.CreateRevolved(holderProfile, Pt, V, m_Simulation.Tolerance)
                    ' A separate FullSimu is activated only so the revolved fixture can be built
                    ' and saved as STL, then it is ended and released.
                    m_espDocument.Simulation.ActivateCustomSimulation(FS)
                    FS.Fixtures.Add(Single_Holder)
                    FS.Begin()
                    Single_Holder.SaveAsSTL(srFilename, True)
                    FS.End()
                    FS = Nothing

                Catch ex As Exception
                    Call ExceptionHandler.Show(ex)
                End Try

                'Define holder for simulation
                SimuHolder = New EspritSimulation.SimuTurningToolHolder
                ' The holder shown in the real simulation is loaded from the saved STL and takes
                ' the document's tool holder colour.
                With SimuHolder
                    .DefineSTL(srFilename)
                    .Color = m_espDocument.Simulation.ToolHolderColor
                End With

                ' The simulation tool is found by the tool number in parameter 498, and the holder
                ' copies that tool's visibility.
                Dim SimuTool As EspritSimulation.ISimuTool = m_FullSimulation.Tools(Tech.Parameters("498").Value)
                SimuTool.ToolHolders.Add(SimuHolder)
                SimuHolder.Visible = SimuTool.Visible

                ' Tools on a fixed station are oriented once here; tools on an automatic-changer
                ' station are oriented in OnSimulateTool each time they come into use.
                If StationWithToolChanger(Tech) = False Then SetToolOrientation(Tech, False)

            End If
        Next
    End Sub

    Private Sub OnSimulateOperation(ByVal Operation As Object)
        Dim Op As Esprit.Operation = Operation
        Dim Tech As ValvaFen.Technology = Op.Technology
        ' Reads parameter 2503 with its sign flipped into the shared Bangle field for the
        ' operation now being simulated.
        If Tech.HasClCode("2503") Then
            Bangle = -1 * Tech.Parameters("2503").Value
        Else
            Bangle = 0
        End If
    End Sub

    Private Sub OnSimulateTool(ByVal Tool As Object)
        Dim Tech As ValvaFen.Technology = Tool
        If Tech.HasClCode(4100) Then
            Dim SimuTool As EspritSimulation.ISimuTool = m_FullSimulation.Tools(Tech.Parameters("498").Value)
            ' For changer stations the tool is deselected, reoriented in the changer frame without
            ' the turret-axis rotation, and then selected again.
            If StationWithToolChanger(Tech) Then
                SimuTool.Select(False)
                SetToolOrientation(Tech, True)
                SimuTool.Select(True)
            End If
        End If
    End Sub

    '*****************
    ' Help functions
    '*****************

    Private Function IsSpinningTurningToolOperation(ByRef Tech As ValvaFen.Technology, ByRef ToolRadius As Double) As Boolean

        'Check if it is a spinning turning tool operation
        Dim IsSpinTurnToolOp As Boolean = False
        ' ToolRadius is reset first, so callers get 0 whenever the result is False; callers that
        ' pass Nothing ignore the radius.
        ToolRadius = 0
        Dim ToolNumber As String = Tech.Parameters("498").Value
        Dim Tools As EspritTools.Tools = m_espDocument.Tools
        For i As Integer = 1 To Tools.Count
            Dim T As ValvaFen.Technology = Tools.Item(i)
            ' The search stops at the first tool whose number matches: that tool alone decides the
            ' result, and later tools with the same number are never examined.
            If T.Parameters("498").Value = ToolNumber Then
                If T.HasClCode(4100) And (Tech.TechnologyType = 396 Or Tech.TechnologyType = 394 Or Tech.TechnologyType = 388) Then
                    IsSpinTurnToolOp = True
                    ' As a side effect this sets the shared ScaleFactor to the matching tool's
                    ' unit factor.
                    ScaleFactor = UnitFactor(T)
                    ToolRadius = T.Parameters("437").Value * ScaleFactor
                    Return IsSpinTurnToolOp
                Else
                    Return IsSpinTurnToolOp
                End If
            End If
        Next
        Return IsSpinTurnToolOp
    End Function

    Private Function StationWithToolChanger(ByVal Tech As ValvaFen.Technology) As Boolean

        ' Parameters 856 and 857 are used as the turret and station indexes into the lathe setup.
        Dim T As Integer = Tech.Parameters("856").Value
        Dim S As Integer = Tech.Parameters("857").Value

        Dim WithToolChanger As Boolean = m_espDocument.LatheMachineSetup.Turrets(T).Stations(S).AutoToolChanger

        Return WithToolChanger
    End Function

    ''' <summary>
    ''' Builds the tool axes from the orientation value in parameter 402, writes an offset into the
    ''' tool's LengthComp point, and for fixed stations also rotates the axes about the turret's
    ''' rotary axis.
    ''' </summary>
    Private Sub SetToolOrientation(ByVal Tech As ValvaFen.Technology, ByVal IsToolChanger As Boolean)
        Dim Matrix As EspritGeometry.ComMatrix = New EspritGeometry.ComMatrixClass
        Dim Pt As EspritGeometry.ComPoint
        Dim SimuTool As EspritSimulation.ISimuTool
        Dim U As EspritGeometry.ComVector = New EspritGeometry.ComVectorClass
        Dim V As EspritGeometry.ComVector = New EspritGeometry.ComVectorClass
        Dim W As EspritGeometry.ComVector = New EspritGeometry.ComVectorClass
        Dim geoMath As EspritGeometryRoutines.GeoUtility = New EspritGeometryRoutines.GeoUtilityClass

        Matrix.V.SetXyz(0, 0, 0)

        ' Parameter 2501 is in degrees; it is used only by cases 23 and 24, which tilt V within
        ' the X–Z plane by -BA.
        Dim BA As Double = Tech.Parameters("2501").Value * Math.PI / 180

        'Solve Tool Orientation parameters by tool loc
        Select Case Tech.Parameters("402").Value
            ' Cases come in pairs with equal axes (13/14, 11/12, 15/18, 16/17, 23/24); every case
            ' uses U = (0, -1, 0) and takes W as U × V, and any other 402 value leaves the matrix
            ' as created.
            Case 13
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(1, 0, 0)
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 14
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(1, 0, 0)
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 11
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(-1, 0, 0)
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 12
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(-1, 0, 0)
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 15
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(0, 0, -1)
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 16
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(0, 0, 1)
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 17
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(0, 0, 1)
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 18
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(0, 0, -1)
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 23
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(Math.Cos(-1 * BA), 0, Math.Sin(-1 * BA))
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

            Case 24
                Matrix.U.SetXyz(0, -1, 0)
                Matrix.V.SetXyz(Math.Cos(-1 * BA), 0, Math.Sin(-1 * BA))
                Matrix.W = geoMath.CrossProduct(Matrix.U, Matrix.V)

        End Select

        'Set Tool Orientation:
        SimuTool = m_FullSimulation.Tools(Tech.Parameters("498").Value)
        ' Parameters 526, 860 and 127 are projected onto U, V and W, and 4103 is added along U;
        ' e.g. case 13 gives W = (0, 0, 1), so the point becomes (-860, 526 − 4103, 127) in those
        ' parameter values.
        Pt = SimuTool.LengthComp
        Pt.X = Tech.Parameters("4103").Value * Matrix.U.X + Tech.Parameters("526").Value * Matrix.U.X + Tech.Parameters("860").Value * Matrix.U.Y + Tech.Parameters("127").Value * Matrix.U.Z
        Pt.Y = Tech.Parameters("4103").Value * Matrix.U.Y + Tech.Parameters("526").Value * Matrix.V.X + Tech.Parameters("860").Value * Matrix.V.Y + Tech.Parameters("127").Value * Matrix.V.Z
        Pt.Z = Tech.Parameters("4103").Value * Matrix.U.Z + Tech.Parameters("526").Value * Matrix.W.X + Tech.Parameters("860").Value * Matrix.W.Y + Tech.Parameters("127").Value * Matrix.W.Z

        If IsToolChanger = False Then
            Dim T As Integer = Tech.Parameters("856").Value
            Dim S As Integer = Tech.Parameters("857").Value
            ' The station's Angle1 is negated and passed straight to Cos and Sin, so it is taken
            ' to be in radians here.
            Dim rot_ang As Double = m_espDocument.LatheMachineSetup.Turrets(T).Stations(S).Angle1 * -1
            Dim customTurret As Esprit.CustomMachineAxes = DirectCast(m_espDocument.LatheMachineSetup.Turrets(T).CustomTurretDefinition, Esprit.CustomTurret).CustomMachineAxes

            Dim rotationMatrix As EspritGeometry.ComMatrix = New EspritGeometry.ComMatrixClass
            For Each ma As Esprit.CustomMachineAxis In customTurret
                ' Only the first axis of type A or axial is used; if none exists, rotationMatrix
                ' stays as created.
                If ma.Type = EspritConstants.espMachineAxisType.espA Or ma.Type = EspritConstants.espMachineAxisType.espAxial Then 'Rotation Axis
                    'set normalvector
                    Dim AxisDirection As New EspritGeometry.ComVectorClass
                    AxisDirection.SetXyz(ma.Ux, ma.Uy, ma.Uz)
                    ' Normalising matters because the diagonal terms use x² + (y² + z²)·cos, which
                    ' equals cos + x²(1 − cos) only for a unit axis.
                    AxisDirection.Normalize()
                    'calculating rotation matrix for tool
                    rotationMatrix.U.X = (AxisDirection.X ^ 2) + ((AxisDirection.Y ^ 2 + AxisDirection.Z ^ 2) * Math.Cos(rot_ang))
                    ' These are the axis-angle rotation terms stored column-wise; e.g. an axis of
                    ' (0, 0, 1) gives U = (cos, sin, 0), V = (−sin, cos, 0) and W = (0, 0, 1).
                    rotationMatrix.U.Y = AxisDirection.X * AxisDirection.Y * (1 - Math.Cos(rot_ang)) + AxisDirection.Z * Math.Sin(rot_ang)
                    rotationMatrix.U.Z = AxisDirection.X * AxisDirection.Z * (1 - Math.Cos(rot_ang)) - AxisDirection.Y * Math.Sin(rot_ang)
                    rotationMatrix.V.X = AxisDirection.X * AxisDirection.Y * (1 - Math.Cos(rot_ang)) - AxisDirection.Z * Math.Sin(rot_ang)
                    rotationMatrix.V.Y = (AxisDirection.Y ^ 2) + ((AxisDirection.X ^ 2 + AxisDirection.Z ^ 2) * Math.Cos(rot_ang))
                    rotationMatrix.V.Z = AxisDirection.Y * AxisDirection.Z * (1 - Math.Cos(rot_ang)) + AxisDirection.X * Math.Sin(rot_ang)
                    rotationMatrix.W.X = AxisDirection.X * AxisDirection.Z * (1 - Math.Cos(rot_ang)) + AxisDirection.Y * Math.Sin(rot_ang)
                    rotationMatrix.W.Y = AxisDirection.Y * AxisDirection.Z * (1 - Math.Cos(rot_ang)) - AxisDirection.X * Math.Sin(rot_ang)
                    rotationMatrix.W.Z = (AxisDirection.Z ^ 2) + ((AxisDirection.X ^ 2 + AxisDirection.Y ^ 2) * Math.Cos(rot_ang))
                    Exit For
                End If
            Next ma

            Dim axisRotation As EspritGeometry.ComMatrix = New EspritGeometry.ComMatrixClass
            ' The turret rotation is applied to the orientation axes, so U and V are first set by
            ' tool location and then turned with the station.
            axisRotation = MatMult(rotationMatrix, Matrix)
            U = axisRotation.U
            V = axisRotation.V

        Else
            ' Changer stations use the location-based axes unchanged.
            U = Matrix.U
            V = Matrix.V
        End If

        SimuTool.SetOrientation(U, V)

    End Sub

    ''' <summary>
    ''' Rotates the point in the Y–Z plane by π/2 − Angle and leaves X alone, e.g. Angle = π/2
    ''' leaves it unchanged and Angle = π/6 turns it by π/3.
    ''' </summary>
    Private Sub RotatePoint(ByRef Pt As EspritGeometry.ComPoint, ByVal Angle As Double)
        ' An angle of exactly 0 swaps Y and Z instead of applying the rotation formula.
        If Angle = 0 Then
            Dim Y, Z As Double
            Y = Pt.Z
            Z = Pt.Y
            Pt.Y = Y
            Pt.Z = Z
        Else
            Dim Y, Z As Double
            Y = Pt.Y * Math.Cos(Math.PI / 2 - Angle) - Pt.Z * Math.Sin(Math.PI / 2 - Angle)
            Z = Pt.Y * Math.Sin(Math.PI / 2 - Angle) + Pt.Z * Math.Cos(Math.PI / 2 - Angle)
            Pt.Y = Y
            Pt.Z = Z
        End If
    End Sub

    ''' <summary>
    ''' Applies the same Y–Z transform as RotatePoint to a direction vector, including the Y/Z swap
    ''' when Angle is exactly 0.
    ''' </summary>
    Private Sub RotateVector(ByRef V As EspritGeometry.ComVector, ByVal Angle As Double)
        If Angle = 0 Then
            Dim Y, Z As Double
            Y = V.Z
            Z = V.Y
            V.Y = Y
            V.Z = Z
        Else
            Dim Y, Z As Double
            Y = V.Y * Math.Cos(Math.PI / 2 - Angle) - V.Z * Math.Sin(Math.PI / 2 - Angle)
            Z = V.Y * Math.Sin(Math.PI / 2 - Angle) + V.Z * Math.Cos(Math.PI / 2 - Angle)
            V.Y = Y
            V.Z = Z
        End If
    End Sub

    Private Sub RotateToolPath(ByVal Op As Esprit.Operation, ByVal Angle As Double)

        For i As Integer = 1 To Op.ToolPath.Count
            Dim item As Esprit.ToolPathItem

            ' ItemCopy returns a copy, so each changed item has to be written back with Replace at
            ' the same index for the change to reach the toolpath.
            item = Op.ToolPath.ItemCopy(i)

            Select Case item.Type

                ' Only points, rapid moves and circles are transformed; items of any other type
                ' are left as they are.
                Case EspritConstants.espToolPathItemType.espPoint, EspritConstants.espToolPathItemType.espExpandedPoint
                    Dim Pt As EspritGeometry.ComPoint
                    Pt = item.data
                    RotatePoint(Pt, Angle)
                    item.data = Pt
                    Op.ToolPath.Replace(i, item)

                Case EspritConstants.espToolPathItemType.espRapidMove, EspritConstants.espToolPathItemType.espExpandedRapidMove
                    Dim Sgm As EspritGeometry.ComSegment
                    Sgm = item.data
                    ' Passing a property ByRef makes VB write the rotated point back into the
                    ' segment after the call.
                    RotatePoint(Sgm.StartPoint, Angle)
                    RotatePoint(Sgm.EndPoint, Angle)
                    item.data = Sgm
                    Op.ToolPath.Replace(i, item)

                Case EspritConstants.espToolPathItemType.espCircle

                    Dim Arc As EspritGeometry.ComArc
                    Arc = item.data
                    ' Rotating the centre and the U and V axes moves the arc while its radius
                    ' stays the same.
                    RotatePoint(Arc.CenterPoint, Angle)
                    RotateVector(Arc.U, Angle)
                    RotateVector(Arc.V, Angle)
                    item.data = Arc
                    Op.ToolPath.Replace(i, item)

            End Select

        Next i
    End Sub

    ''' <summary>
    ''' Treats U, V and W as the columns of each matrix and returns M1 × M2, so every column of the
    ''' result is M1 applied to the matching column of M2.
    ''' </summary>
    Private Function MatMult(ByVal M1 As EspritGeometry.ComMatrix, ByVal M2 As EspritGeometry.ComMatrix) As EspritGeometry.ComMatrix

        Dim Matrix As EspritGeometry.ComMatrix = New EspritGeometry.ComMatrixClass

        Matrix.U.X = M1.U.X * M2.U.X + M1.V.X * M2.U.Y + M1.W.X * M2.U.Z
        Matrix.V.X = M1.U.X * M2.V.X + M1.V.X * M2.V.Y + M1.W.X * M2.V.Z
        Matrix.W.X = M1.U.X * M2.W.X + M1.V.X * M2.W.Y + M1.W.X * M2.W.Z

        Matrix.U.Y = M1.U.Y * M2.U.X + M1.V.Y * M2.U.Y + M1.W.Y * M2.U.Z
        Matrix.V.Y = M1.U.Y * M2.V.X + M1.V.Y * M2.V.Y + M1.W.Y * M2.V.Z
        Matrix.W.Y = M1.U.Y * M2.W.X + M1.V.Y * M2.W.Y + M1.W.Y * M2.W.Z

        Matrix.U.Z = M1.U.Z * M2.U.X + M1.V.Z * M2.U.Y + M1.W.Z * M2.U.Z
        Matrix.V.Z = M1.U.Z * M2.V.X + M1.V.Z * M2.V.Y + M1.W.Z * M2.V.Z
        Matrix.W.Z = M1.U.Z * M2.W.X + M1.V.Z * M2.W.Y + M1.W.Z * M2.W.Z

        Return Matrix
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean).
        Dispose(True)
        ' Cleanup has already run through Dispose(True), so the runtime is told not to call a
        ' finalizer for this object.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
