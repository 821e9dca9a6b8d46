' Turns stored speed-and-feed table rows into cutting data for one tool and one cut. The
' database-backed overload of GetSpeedFeedNode loads the rows for a material class, condition,
' operation, tool material and standard. GetCalculationNode then converts them into
' CalculationNodes in the chosen unit and keeps the rows at the closest tool diameter below and
' above the requested one. It brackets the requested cut depth on each side and blends the
' brackets, through CalculationsGetAdjustSpeedFeedData and GetWaitedNumber, into one surface
' speed, feed and unit power. The second GetSpeedFeedNode overload derives rpm, feed rates,
' removal rate and power from those three values with the public formula functions, and the shared
' m_OutputText builder is reset by the database-backed overload and read by OutPutText.
Imports System.Globalization
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.Database.DataBaseUtilities


Namespace Collections.SpeedsFeeds
    Public Class Calculations


#Region "Criteria"
        Private mvarTolerance As Double

#End Region
#Region "Members"
        ''' <summary>
        ''' Text buffer read by OutPutText and appended to by CreateSpeedFeedDataOutputText;
        ''' GetSpeedFeedNode with ids replaces it with an empty builder at the start of each call,
        ''' so text from an earlier lookup does not carry over.
        ''' </summary>
        Private m_OutputText As System.Text.StringBuilder
#End Region

        ''' <summary>
        ''' Result of a calculation, where every field starts at zero or Nothing and only the fields
        ''' set by the chosen cut style in GetSpeedFeedNode carry values. Speed holds the surface
        ''' speed per minute that was passed in, while Rpm holds the spindle speed derived from it.
        ''' </summary>
        Public Structure SpeedFeedNode
            Public Speed As Integer
            Public FeedPerRevolution As Double
            Public FeedPerFlute As Double
            Public FeedPerMinute As Double
            Public MaterialRemovalRate As Double
            Public HorsePower As Double
            Public UnitPower As Double
            Public Rpm As Integer
            ''' <summary>
            ''' Assigned only in the zero-feed branch of GetSpeedFeedNode, where it becomes an empty
            ''' string; on every other path it stays Nothing.
            ''' </summary>
            Public CutTime As String
            Public NumberOfTeethPerMinute As Double
        End Structure
        ''' <summary>
        ''' Database-backed entry that looks up the matching rows, reduces them to one interpolated
        ''' speed, feed and unit power, and hands those to the formula overload. When no row lies on
        ''' either side of Diameter it returns a node whose fields are all zero or Nothing, not
        ''' Nothing itself.
        ''' </summary>
        Public Function GetSpeedFeedNode(ByVal StandardId As System.Guid, ByVal MaterialClassId As System.Guid, ByVal MaterialConditionId As System.Guid, ByVal ToolMaterialId As System.Guid, ByVal OperationId As System.Guid, ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal CutStyle As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationCutStyle, ByVal Diameter As Double, ByVal NoFlutes As Integer, ByVal Pitch As Double, ByVal CutDepth As Double, ByVal MaxRPM As Integer) As SpeedFeedNode
            Dim node As New SpeedFeedNode
            Dim oSpeedFeedDatas As New SpeedFeedDatas
            Dim CalcNode As CalculationNode

            ' Fill the dataset
            m_OutputText = New System.Text.StringBuilder
            ' The rows must be loaded before GetCalculationNode reads them. Unit is not part of
            ' this query, because both inch and metric columns come back with each row and the
            ' choice is made when CalculationNodes is built.
            oSpeedFeedDatas.FillByClass_Condition_Operation_ToolMaterial_Standard(MaterialClassId, MaterialConditionId, OperationId, ToolMaterialId, StandardId)

            ' Only the matching step is timed; the data load above falls outside the profiled
            ' span.
            Utilities.Profiler.StartProfile()
            ' Now check only for the cut style
            CalcNode = Me.GetCalculationNode(CutStyle, Unit, oSpeedFeedDatas, Diameter, CutDepth)
            Utilities.Profiler.EndProfile("GetCalculationNode")

            ' We should have one (or none)
            If CalcNode Is Nothing Then
                Return node
            End If
            ' Pitch, NoFlutes, CutDepth, Diameter and MaxRPM pass straight through; only speed,
            ' feed and unit power come from the table.
            Return GetSpeedFeedNode(Unit, CutStyle, CalcNode.Speed, CalcNode.Feed, Diameter, CutDepth, Pitch, NoFlutes, CalcNode.UnitPower, MaxRPM)

        End Function

        ''' <summary>
        ''' Formula overload, usable without the database. Speed is surface speed per minute, and
        ''' Feed is per flute for milling, drilling and boring styles and per revolution for turning
        ''' styles. Tap and die threading replaces Feed with Pitch. Example (Inch, Milling): Speed
        ''' 300, Diameter 0.5, Feed 0.002, NoFlutes 4, CutDepth 0.1 gives Rpm 2292,
        ''' FeedPerRevolution 0.008, FeedPerMinute 18.336, 9168 teeth per minute and
        ''' MaterialRemovalRate 0.18336.
        ''' </summary>
        Public Function GetSpeedFeedNode(ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal CutStyle As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationCutStyle, ByVal Speed As Integer, ByVal Feed As Double, ByVal Diameter As Double, ByVal CutDepth As Double, ByVal Pitch As Double, ByVal NoFlutes As Integer, ByVal UnitPower As Double, ByVal MaxRPM As Integer) As SpeedFeedNode
            Utilities.Profiler.StartProfile()
            Dim node As New SpeedFeedNode


            ' A zero or negative Speed yields Rpm 0 and skips the cap, and the cap applies only
            ' when MaxRPM is positive, so MaxRPM 0 means no limit. The cap lowers Rpm and hence
            ' FeedPerMinute, but Speed, and the turning removal rate and power computed from it,
            ' keep the uncapped value.
            If Speed > 0 Then
                node.Rpm = Rpm(Unit, Diameter, Speed)
                If MaxRPM > 0 Then
                    If node.Rpm > MaxRPM Then
                        node.Rpm = MaxRPM
                    End If
                End If
            Else
                node.Rpm = 0
            End If

            ' With no positive feed the whole cut-style block is skipped; the else branch zeroes
            ' the feed fields and Speed, while Rpm keeps the value computed above.
            If Feed > 0 Then
                node.Speed = Speed

                Select Case CutStyle

                    Case DataBaseConstants.CalculationCutStyle.Milling, DataBaseConstants.CalculationCutStyle.ThreadMilling
                        node.FeedPerFlute = Feed
                        node.FeedPerRevolution = FeedPerRevolution(NoFlutes, node.FeedPerFlute)
                        node.FeedPerMinute = FeedPerMinute(node.FeedPerRevolution, node.Rpm)
                        node.NumberOfTeethPerMinute = CuttingTeethPerMinute(NoFlutes, node.Rpm)
                        ' With a positive depth, that depth serves as both axial depth and radial
                        ' width, giving FeedPerMinute × depth²; otherwise the tool Diameter
                        ' becomes the width, and a zero depth still makes rate and power zero.
                        If CutDepth > 0 Then
                            node.MaterialRemovalRate = MaterialRemovalRateMilling(node.FeedPerMinute, CutDepth, CutDepth)
                            node.HorsePower = HorsePowerMilling(Unit, UnitPower, node.FeedPerMinute, CutDepth, CutDepth)
                        Else
                            node.MaterialRemovalRate = MaterialRemovalRateMilling(node.FeedPerMinute, CutDepth, Diameter)
                            node.HorsePower = HorsePowerMilling(Unit, UnitPower, node.FeedPerMinute, CutDepth, Diameter)

                        End If

                    ' Same feed chain as milling, but the width is always the full Diameter, so
                    ' the removal rate is FeedPerMinute × CutDepth × Diameter.
                    Case DataBaseConstants.CalculationCutStyle.Drilling, DataBaseConstants.CalculationCutStyle.Boring
                        node.FeedPerFlute = Feed
                        node.FeedPerRevolution = FeedPerRevolution(NoFlutes, node.FeedPerFlute)
                        node.FeedPerMinute = FeedPerMinute(node.FeedPerRevolution, node.Rpm)
                        node.NumberOfTeethPerMinute = CuttingTeethPerMinute(NoFlutes, node.Rpm)
                        node.MaterialRemovalRate = MaterialRemovalRateMilling(node.FeedPerMinute, CutDepth, Diameter)
                        node.HorsePower = HorsePowerMilling(Unit, UnitPower, node.FeedPerMinute, CutDepth, Diameter)

                    ' The thread pitch is the advance per revolution whatever the table feed was;
                    ' Feed only has to be positive to reach this branch. FeedPerFlute divides the
                    ' pitch by NoFlutes, so zero flutes gives an infinite or NaN value rather than
                    ' an exception.
                    Case DataBaseConstants.CalculationCutStyle.TapDieThreading
                        node.FeedPerRevolution = Pitch
                        node.FeedPerFlute = Pitch / NoFlutes
                        node.FeedPerMinute = FeedPerMinute(Pitch, node.Rpm)
                        node.NumberOfTeethPerMinute = CuttingTeethPerMinute(NoFlutes, node.Rpm)
                        node.MaterialRemovalRate = MaterialRemovalRateMilling(node.FeedPerMinute, CutDepth, Diameter)
                        node.HorsePower = HorsePowerMilling(Unit, UnitPower, node.FeedPerMinute, CutDepth, Diameter)

                    ' For turning the table feed is already per revolution, so it fills both feed
                    ' fields unchanged, and removal rate and power are computed from surface speed
                    ' instead of rpm. UnitPower is copied onto the node only in this branch.
                    Case DataBaseConstants.CalculationCutStyle.Turning, DataBaseConstants.CalculationCutStyle.TurningGrooveCutoff, DataBaseConstants.CalculationCutStyle.TurningThreading
                        node.FeedPerRevolution = Feed  'Feedrate
                        node.FeedPerFlute = Feed 'Feedrate
                        node.FeedPerMinute = FeedPerMinute(node.FeedPerRevolution, node.Rpm)
                        node.NumberOfTeethPerMinute = CuttingTeethPerMinute(NoFlutes, node.Rpm)
                        node.UnitPower = UnitPower
                        node.MaterialRemovalRate = MaterialRemovalRateTurning(Unit, node.Speed, node.FeedPerRevolution, CutDepth)
                        node.HorsePower = HorsePowerTurning(Unit, UnitPower, node.Speed, node.FeedPerRevolution, CutDepth)

                    ' Any other cut style leaves every feed, rate and power field at zero; only
                    ' Speed and Rpm are filled.
                    Case Else

                End Select

            Else
                node.FeedPerFlute = 0
                node.FeedPerRevolution = 0
                node.FeedPerMinute = 0
                node.NumberOfTeethPerMinute = 0
                node.Speed = 0
                node.CutTime = ""
                node.UnitPower = 0
                node.MaterialRemovalRate = 0
            End If

            Utilities.Profiler.EndProfile("GetSpeedFeedNode")
            Return node

        End Function
        ''' <summary>
        ''' Reduces the loaded rows to one CalculationNode. It converts the rows to the requested
        ''' unit, narrows them to the nearest tool diameter at or below and at or above Diameter,
        ''' and narrows each side to the one or two rows that bracket CutDepth. Each bracket is
        ''' blended into one node and the two side results are blended again. Returns Nothing when
        ''' no row lies on either side of Diameter.
        ''' </summary>
        Private Function GetCalculationNode(ByVal CutStyle As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationCutStyle, ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal oSpeedFeedDatas As SpeedFeedDatas, ByVal Diameter As Double, ByVal CutDepth As Double) As CalculationNode
            Dim CalcNodes As New CalculationNodes(Unit, oSpeedFeedDatas)

            For Each oCalcNode As CalculationNode In CalcNodes
                ' Feeds are rounded to six decimals (Math.Round's default round-half-to-even)
                ' before any matching, so every later blend starts from the rounded values.
                oCalcNode.Feed = Math.Round(oCalcNode.Feed, 6)
            Next

            '''''''''''''''''''''''''''''''''
            ' Filter for tool diameter
            '''''''''''''''''''''''''''''''''
            Dim CalcNodeMin As CalculationNodes = Nothing
            '''''''''''''''''''''''''''''''''
            ' Filter for cut depth
            '''''''''''''''''''''''''''''''''

            Dim CalcNodesMin As CalculationNodes = Nothing
            Dim CalcNodesMax As CalculationNodes = Nothing
            Dim CalcNodeMax As CalculationNodes = Nothing

            Select Case CutStyle
                Case DataBaseConstants.CalculationCutStyle.TapDieThreading

                    ' For each - calculations - we always work with the nominal tool diameter
                    ' ------------------------------------------------------------------------
                    CalcNodeMin = Me.CalculationGetClosestMatchOnDiameter(CalcNodes, Diameter, DataBaseConstants.CalculationCompareStyle.LessEqual)
                    CalcNodeMax = Me.CalculationGetClosestMatchOnDiameter(CalcNodes, Diameter, DataBaseConstants.CalculationCompareStyle.GreaterEqual)

                    ' If only one side has rows, the other side stays Nothing, the cut-depth step
                    ' passes Nothing through, and the final blend returns the side that exists.
                    If CalcNodeMin Is Nothing AndAlso CalcNodeMax Is Nothing Then
                        Return Nothing
                    End If

                    CalcNodesMin = Me.CalculationGetClosestMatchOnCutDepth(CalcNodeMin, CutDepth)
                    CalcNodesMax = Me.CalculationGetClosestMatchOnCutDepth(CalcNodeMax, CutDepth)

                Case Else

                    ' For each - calculations - we always work with the nominal tool diameter
                    ' ------------------------------------------------------------------------
                    CalcNodeMin = Me.CalculationGetClosestMatchOnDiameter(CalcNodes, Diameter, DataBaseConstants.CalculationCompareStyle.LessEqual)
                    CalcNodeMax = Me.CalculationGetClosestMatchOnDiameter(CalcNodes, Diameter, DataBaseConstants.CalculationCompareStyle.GreaterEqual)

                    If CalcNodeMin Is Nothing AndAlso CalcNodeMax Is Nothing Then
                        Return Nothing
                    End If

                    CalcNodesMin = Me.CalculationGetClosestMatchOnCutDepth(CalcNodeMin, CutDepth)
                    CalcNodesMax = Me.CalculationGetClosestMatchOnCutDepth(CalcNodeMax, CutDepth)
            End Select

            ' Each call turns a bracket of one or two rows into one node; a single-row bracket
            ' comes back as that same object.
            Dim CalcNodeTmp As CalculationNode = Me.CalculationsGetAdjustSpeedFeedData(CalcNodesMin, Diameter, CutDepth)
            Dim CalcNodeMaxTmp As CalculationNode = Me.CalculationsGetAdjustSpeedFeedData(CalcNodesMax, Diameter, CutDepth)
            Dim cTmpNodes As New CalculationNodes
            'We want: minrange -> adjusted feeds and speeds by distance all the way to maxrange for the cutdepth.
            'The returned value may be plotted as linear ranges given the min max and adjusted points,
            'however the adjust what we want is the AverageFeed based on the for a given cut depth.
            If Not CalcNodeTmp Is Nothing Then cTmpNodes.Add(CalcNodeTmp)
            If Not CalcNodeMaxTmp Is Nothing Then cTmpNodes.Add(CalcNodeMaxTmp)
            ' Second blend across diameter, with the below-side node first and the above-side node
            ' second. When their cut depths match, the fraction is taken along tool diameter,
            ' otherwise along cut depth. An exact diameter match appears on both sides and yields
            ' two equal nodes, which come back unchanged.
            Return Me.CalculationsGetAdjustSpeedFeedData(cTmpNodes, Diameter, CutDepth)
        End Function
#Region "Output Text"

        ''' <summary>
        ''' Returns whatever has been appended since the last reset; if nothing has created the
        ''' buffer yet, it creates an empty one and returns an empty string.
        ''' </summary>
        Public ReadOnly Property OutPutText() As String
            Get
                If m_OutputText Is Nothing Then
                    m_OutputText = New System.Text.StringBuilder
                End If
                Return m_OutputText.ToString
            End Get
        End Property

        ''' <summary>
        ''' Writes a fixed-width table of the loaded rows into m_OutputText: a title line, a header
        ''' of eight 15-character columns for inch and metric diameter, depth, speed and feed, then
        ''' one line per row and a blank line. It needs m_OutputText to exist already, as
        ''' GetSpeedFeedNode with ids or OutPutText create it.
        ''' </summary>
        Private Sub CreateSpeedFeedDataOutputText(ByVal Title As String, ByVal oSpeedFeedDatas As SpeedFeedDatas)
            m_OutputText.AppendLine(Title)
            Dim oOutput As New System.Text.StringBuilder
            ' Appending 15 spaces and then taking the first 15 characters pads short labels and
            ' cuts long ones, so every column is exactly 15 wide.
            oOutput.Append(Mid("Tool Dia.(I)" & Space(15), 1, 15))
            oOutput.Append(Mid("Tool Dia.(M)" & Space(15), 1, 15))
            oOutput.Append(Mid("Cut Depth(I)" & Space(15), 1, 15))
            oOutput.Append(Mid("Cut Depth (M)" & Space(15), 1, 15))

            oOutput.Append(Mid("Speed(I)" & Space(15), 1, 15))
            oOutput.Append(Mid("Speed(M)" & Space(15), 1, 15))
            oOutput.Append(Mid("Feed(I)" & Space(15), 1, 15))
            oOutput.Append(Mid("Feed(M)" & Space(15), 1, 15))

            m_OutputText.AppendLine(oOutput.ToString)
            Dim oSpeedFeedData As SpeedFeedData
            For Each oSpeedFeedData In oSpeedFeedDatas
                oOutput = New System.Text.StringBuilder
                oOutput.Append(Me.FormatDouble(oSpeedFeedData.ToolDiameterInch))
                oOutput.Append(Me.FormatDouble(oSpeedFeedData.ToolDiameterMetric))
                oOutput.Append(Me.FormatDouble(oSpeedFeedData.CutDepthInch))
                oOutput.Append(Me.FormatDouble(oSpeedFeedData.CutDepthMetric))

                oOutput.Append(Me.FormatDouble(oSpeedFeedData.Speed))
                oOutput.Append(Me.FormatDouble(oSpeedFeedData.SpeedMetric))
                oOutput.Append(Me.FormatDouble(oSpeedFeedData.Feed))
                oOutput.Append(Me.FormatDouble(oSpeedFeedData.FeedMetric))

                m_OutputText.AppendLine(oOutput.ToString)
            Next
            m_OutputText.AppendLine()
        End Sub

        ''' <summary>
        ''' Formats with the Windows Forms application's current culture, decimal separator
        ''' included, but with six decimals and no grouping; a clone is changed so the shared
        ''' culture stays as it was. Example: 1234.5 becomes "1234.500000" plus four spaces, while
        ''' 123456789.123456 needs 16 characters and loses its last digit.
        ''' </summary>
        Private Function FormatDouble(ByVal n As Double) As String
            Dim nfo As CultureInfo = DirectCast(System.Windows.Forms.Application.CurrentCulture.Clone(), CultureInfo)
            nfo.NumberFormat.NumberDecimalDigits = 6
            nfo.NumberFormat.NumberGroupSeparator = ""
            Dim s As String = n.ToString("n", nfo)

            s = s & Space(15)
            s = Mid(s, 1, 15)
            Return s
        End Function
#End Region


        ''' <summary>
        ''' Surface speed from spindle speed: π × Diameter × RPM, divided by 12 for Inch and by 1000
        ''' for Metric. Example: Inch, Diameter 0.5, RPM 2292 gives 300.02, returned as 300. CInt
        ''' rounds half to even and throws on overflow, which the catch turns into 0, and a unit
        ''' outside both cases returns the default 0.
        ''' </summary>
        Public Function Speed(ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal Diameter As Double, ByVal RPM As Integer) As Integer
            Try
                Select Case Unit
                    Case DataBaseConstants.CalculationUnit.Inch
                        Return CInt((Math.PI * Diameter * RPM) / 12)
                    Case DataBaseConstants.CalculationUnit.Metric
                        Return CInt((Math.PI * Diameter * RPM) / 1000)
                End Select
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Inverse of Speed: SpeedPerMinute × 12 (Inch) or × 1000 (Metric), divided by π ×
        ''' Diameter. Example: Metric, 100 per minute on a 10 diameter gives 3183.1, returned as
        ''' 3183. A zero Diameter produces an infinite or NaN Double, CInt throws on it, and the
        ''' catch returns 0.
        ''' </summary>
        Public Function Rpm(ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal Diameter As Double, ByVal SpeedPerMinute As Integer) As Integer
            Try
                Select Case Unit
                    Case DataBaseConstants.CalculationUnit.Inch
                        Return CInt((SpeedPerMinute * 12) / (Diameter * Math.PI))
                    Case DataBaseConstants.CalculationUnit.Metric
                        Return CInt((SpeedPerMinute * 1000) / (Diameter * Math.PI))
                End Select
            Catch ex As Exception
                Return 0
            End Try
        End Function


        ''' <summary>
        ''' Plain product of advance per revolution and revolutions per minute, e.g. 0.008 × 2292 =
        ''' 18.336.
        ''' </summary>
        Public Function FeedPerMinute(ByVal FeedPerRevolution As Double, ByVal Rpm As Double) As Double
            Try
                Return FeedPerRevolution * Rpm
            Catch ex As Exception
                Return 0
            End Try
        End Function
        ''' <summary>
        ''' Undoes FeedPerRevolution and FeedPerMinute together: feed per minute divided by Flutes ×
        ''' Rpm, e.g. 18.336 / (4 × 2292) = 0.002. A zero Flutes or Rpm divides by zero in Double
        ''' and returns infinity or NaN instead of reaching the catch.
        ''' </summary>
        Public Function FeedPerTooth(ByVal Feed As Double, ByVal Flutes As Integer, ByVal Rpm As Double) As Double
            Try
                Return Feed / (Flutes * Rpm)
            Catch ex As Exception
                Return 0.0#
            End Try
        End Function
        ''' <summary>
        ''' Advance per revolution is the per-tooth feed times the number of cutting edges, e.g.
        ''' 0.002 × 4 = 0.008.
        ''' </summary>
        Public Function FeedPerRevolution(ByVal Flutes As Integer, ByVal FeedPerTooth As Double) As Double
            Try
                Return FeedPerTooth * Flutes
            Catch ex As Exception
                Return 0
            End Try
        End Function
        ''' <summary>
        ''' Cutting-edge engagements per minute, e.g. 4 flutes × 2292 rpm = 9168.
        ''' </summary>
        Public Function CuttingTeethPerMinute(ByVal Flutes As Integer, ByVal Rpm As Double) As Double
            Try
                Return Flutes * Rpm
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Multiplies by 0.3048 meters per foot, e.g. 300 feet gives 91.44.
        ''' </summary>
        Public Function FeetToMeters(ByVal Feet As Double) As Double
            Try
                Return Feet * 0.3048
            Catch ex As Exception
                Return 0
            End Try
        End Function


        ''' <summary>
        ''' Volume removed per minute as feed rate × width × depth, in whatever length unit the
        ''' inputs share. CutWidth defaults to 0, so a call without it returns 0.
        ''' </summary>
        Public Function MaterialRemovalRateMilling(ByVal FeedPerMinute As Double, ByVal CutDepth As Double, Optional ByVal CutWidth As Double = 0) As Double
            Try
                Return FeedPerMinute * CutWidth * CutDepth
            Catch ex As Exception
                Return 0.0#
            End Try
        End Function
        ''' <summary>
        ''' Turning removal rate from surface speed: depth × feed per revolution × speed. For Inch
        ''' the speed is per foot, so × 12 brings it to inches, e.g. depth 0.05, feed 0.01 and speed
        ''' 300 give 1.8. Metric applies no factor, so depth 2, feed 0.2 and speed 100 give 40.
        ''' </summary>
        Public Function MaterialRemovalRateTurning(ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal SpeedPerMinute As Double, ByVal FeedPerRevolution As Double, ByVal CutDepth As Double) As Double
            Try
                If Unit = DataBaseConstants.CalculationUnit.Inch Then
                    Return CutDepth * FeedPerRevolution * SpeedPerMinute * 12
                Else
                    Return CutDepth * FeedPerRevolution * SpeedPerMinute
                End If
            Catch ex As Exception
                Return 0.0#
            End Try
        End Function


        ''' <summary>
        ''' Power for milling, drilling, boring and tapping, computed as removal rate in cubic
        ''' inches per minute times UnitPower. Metric inputs are first divided by 25.4 into inches
        ''' and the result is scaled by 0.7457. Example: Metric, 500 per minute, width 10, depth 2
        ''' gives about 0.6102 cubic inches per minute, so UnitPower 1 returns about 0.455. An
        ''' omitted CutWidth yields 0.
        ''' </summary>
        Public Function HorsePowerMilling(ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal UnitPower As Double, ByVal FeedPerMinute As Double, ByVal CutDepth As Double, Optional ByVal CutWidth As Double = 0) As Double
            Try
                If Unit = DataBaseConstants.CalculationUnit.Metric Then
                    FeedPerMinute = FeedPerMinute / 25.4
                    CutWidth = CutWidth / 25.4
                    CutDepth = CutDepth / 25.4
                End If
                Dim HP As Double = FeedPerMinute * CutWidth * CutDepth

                If Unit = DataBaseConstants.CalculationUnit.Metric Then
                    Return HP * UnitPower * 0.7457
                Else
                    Return HP * UnitPower
                End If
            Catch ex As Exception
                Return 0
            End Try
        End Function
        ''' <summary>
        ''' Turning power from surface speed, where the inch path is the MaterialRemovalRateTurning
        ''' product times UnitPower. The metric path converts speed with × 3.28084 and millimeters
        ''' with ÷ 25.4 before the same formula, and unlike HorsePowerMilling it applies no 0.7457
        ''' factor. Example: Metric speed 100, feed 0.2, depth 2 gives about 2.441 before UnitPower.
        ''' </summary>
        Public Function HorsePowerTurning(ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal UnitPower As Double, ByVal SpeedPerMinute As Double, ByVal FeedPerRevolution As Double, ByVal CutDepth As Double) As Double
            Try
                Dim q As Double
                If Unit = DataBaseConstants.CalculationUnit.Inch Then
                    q = CutDepth * FeedPerRevolution * SpeedPerMinute * 12
                    Return q * UnitPower
                End If
                SpeedPerMinute = SpeedPerMinute * 3.28084 'SurfaceFeet of a metric part
                FeedPerRevolution = FeedPerRevolution / 25.4
                CutDepth = CutDepth / 25.4
                q = CutDepth * FeedPerRevolution * SpeedPerMinute * 12
                Return q * UnitPower

            Catch ex As Exception
                Return 0
            End Try
        End Function
#Region "Get Adjusted Speed and Feed"


        ''' <summary>
        ''' Returns every node on the requested side (at or below for LessEqual, at or above for
        ''' GreaterEqual) that lies at the smallest distance from Diameter, so several cut-depth
        ''' rows of one tool size come back together; returns Nothing when that side is empty.
        ''' Example: table diameters 0.25, 0.5, 0.75 and Diameter 0.6 give the 0.5 rows for
        ''' LessEqual and the 0.75 rows for GreaterEqual.
        ''' </summary>
        Private Function CalculationGetClosestMatchOnDiameter(ByVal CalcNodes As CalculationNodes, ByVal Diameter As Double, ByVal Compare As DataBaseConstants.CalculationCompareStyle) As CalculationNodes
            Dim lowest As Double
            Dim first As Boolean
            Dim CalcNodesA As New CalculationNodes
            Dim CalcNode As CalculationNode

            ' As we already may have ToolDiameter = 0 as value
            ' If we have this, we give this value always back.
            ' The DB - stores less or equal Diameters for speed and feed.
            '---------------------------------------------------------
            For Each CalcNode In CalcNodes
                ' Zero-diameter nodes survive this scan only when every node in the table has
                ' diameter 0, because the first nonzero diameter clears the list and stops. An
                ' all-zero table is therefore returned on both sides, including the at-or-above
                ' side that the filter below alone would leave empty for a positive Diameter.
                If IsEqual(CalcNode.ToolDiameter, 0) Then
                    CalcNodesA.Add(CalcNode)
                Else
                    CalcNodesA.Clear()
                    Exit For
                End If
            Next

            Select Case Compare

                Case DataBaseConstants.CalculationCompareStyle.GreaterEqual
                    For Each CalcNode In CalcNodes
                        If IsGreaterEqual(CalcNode.ToolDiameter, Diameter) Then
                            CalcNodesA.Add(CalcNode)
                        End If
                    Next

                Case DataBaseConstants.CalculationCompareStyle.LessEqual
                    For Each CalcNode In CalcNodes
                        If IsLessEqual(CalcNode.ToolDiameter, Diameter) Then
                            CalcNodesA.Add(CalcNode)
                        End If
                    Next

            End Select
            ' We need to do this here - because of the usage of ABS in calculation of differene
            ' We can get min on both values - which is because of ABS compared on each other - result 0
            ' But we only want the closest one below Diameter. 
            ' Current Diameter - DB entry 45,6 - input 50 = 4,4.
            ' So next step is to find all ABS differences of all DB values and compare which is  min
            ' We can in Case smaller - have next 0,1 - the lower one 4,45 - But this one is the cutter smaller than
            '  required, which is greater value
            '---------------------------------------------
            first = True
            ' This pass finds the smallest absolute distance. The loop after it removes every node
            ' farther away, counting backwards so that RemoveAt does not shift nodes still to be
            ' visited.
            For Each CalcNode In CalcNodesA
                If first Then
                    lowest = Math.Abs(CalcNode.ToolDiameter - Diameter)
                    first = False
                End If
                If IsLessEqual(Math.Abs(CalcNode.ToolDiameter - Diameter), lowest) Then
                    lowest = Math.Abs(CalcNode.ToolDiameter - Diameter)
                End If
            Next

            For iLoop As Integer = CalcNodesA.Count - 1 To 0 Step -1
                first = True
                If IsGreater(Math.Abs(CalcNodesA(iLoop).ToolDiameter - Diameter), lowest) Then
                    CalcNodesA.RemoveAt(iLoop)
                End If
            Next

            If CalcNodesA.Count = 0 Then
                CalcNodesA = Nothing
            End If

            Return CalcNodesA
        End Function

        ''' <summary>
        ''' Picks the rows that bracket CutDepth, sorting the passed collection in place by
        ''' ascending CutDepth; input with one node or none comes back as the same object. Example:
        ''' depths 0.05, 0.1, 0.2 with CutDepth 0.15 give [0.2, 0.1], deeper row first. A CutDepth
        ''' of 0.1 gives only that row, 0.3 gives only 0.2, and 0.01 gives only 0.05.
        ''' </summary>
        Private Function CalculationGetClosestMatchOnCutDepth(ByVal CalcNodes As CalculationNodes, ByVal CutDepth As Double) As CalculationNodes

            Dim result As New CalculationNodes

            If CalcNodes Is Nothing Then
                Return Nothing
            End If
            If CalcNodes.Count <= 1 Then
                Return CalcNodes
            End If

            CalcNodes.Sort("CutDepth", System.ComponentModel.ListSortDirection.Ascending)
            For Each CalcNode As CalculationNode In CalcNodes
                If IsEqual(CalcNode.CutDepth, CutDepth) Then
                    result.Add(CalcNode)
                    Return result
                End If
            Next


            'Check if we are above our values range
            If IsGreaterEqual(CutDepth, CalcNodes(CalcNodes.Count - 1).CutDepth) Then
                ' Depths outside the table range are clamped to the nearest end row, so nothing is
                ' extrapolated.
                result.Add(CalcNodes(CalcNodes.Count - 1))
                Return result
            End If

            'Check if we are below our values range

            If IsLessEqual(CutDepth, CalcNodes(0).CutDepth) Then
                result.Add(CalcNodes(0))
                Return result
            End If

            For iLoop As Integer = 0 To CalcNodes.Count - 1
                ' Scanning up finds the nearest deeper row and scanning down the nearest shallower
                ' one; both exist here, because the exact, above-range and below-range cases have
                ' already returned.
                If IsGreater(CalcNodes(iLoop).CutDepth, CutDepth) Then
                    result.Add(CalcNodes(iLoop))
                    Exit For
                End If
            Next
            For iLoop As Integer = CalcNodes.Count - 1 To 0 Step -1
                If IsLess(CalcNodes(iLoop).CutDepth, CutDepth) Then
                    result.Add(CalcNodes(iLoop))
                    Exit For
                End If
            Next

            Return result


        End Function


        ''' <summary>
        ''' Blends two nodes into one by linear interpolation. When their cut depths are equal, the
        ''' position is measured along tool diameter against Diameter, otherwise along cut depth
        ''' against CutDepth. Speed, feed, unit power and the matching axis all move by the same
        ''' fraction. Nothing or an empty collection gives Nothing, a single node is returned as it
        ''' is, and more than two items with the first two present raise an exception.
        ''' </summary>
        Private Function CalculationsGetAdjustSpeedFeedData(ByVal CalcNodes As CalculationNodes, ByVal Diameter As Double, ByVal CutDepth As Double) As CalculationNode
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Distribute the difference according to percentage and diameter
            ' Tool T1 Tool T2 -> Diameter
            ' 0.3            0.5
            ' 100 rpm        200 rpm 120 rpm must be returned
            ' 50 CutDepth   100 Cutdepth
            ' = diameter 25% difference
            ' = Cutdepth 50% difference
            ' We get a value of 50% - this means - half way we get 60 rpm - (100 rpm + half interval (100))

            If CalcNodes Is Nothing Then
                Return Nothing
            End If
            If CalcNodes.Count = 0 Then
                Return Nothing
            ElseIf CalcNodes.Count = 1 Then
                Return CalcNodes(0)
            End If

            ' Either entry may be Nothing; the one that is present is returned without blending.
            If CalcNodes(0) Is Nothing AndAlso CalcNodes(1) IsNot Nothing Then
                Return CalcNodes(1)
            ElseIf CalcNodes(0) IsNot Nothing AndAlso CalcNodes(1) Is Nothing Then
                Return CalcNodes(0)
            End If

            If CalcNodes.Count > 2 Then
                Throw New Exception("Collection cannot exceed two items")
            End If

            ' Two nodes at the same depth and diameter are treated as one and the first is
            ' returned.
            If CalcNodes(0).CutDepth = CalcNodes(1).CutDepth AndAlso CalcNodes(0).ToolDiameter = CalcNodes(1).ToolDiameter Then
                Return CalcNodes(0)
            End If
            Dim Speed1 As Double, Speed2 As Double, SpeedFinal As Double
            Dim Feed1 As Double, Feed2 As Double, FeedFinal As Double
            Dim CutDepthOrig1 As Double, CutDepthOrig2 As Double, CutDepthFinal As Double
            Dim DiameterOrig1 As Double, DiameterOrig2 As Double, DiameterFinal As Double
            Dim UnitPowerOrig1 As Double, UnitPowerOrig2 As Double
            Dim UnitPowerFinal As Double

            Dim CutDepthCurrent As Double
            Dim DeltaCutDepth As Double
            Dim DeltaCutDepthCurrent As Double
            Dim DeltaDiameter As Double
            Dim Ratio As Double

            Dim UseLow As Boolean
            Dim UseCutDepthForCalculation As Boolean = False
            UseCutDepthForCalculation = Not ((Not IsEqual(CalcNodes(0).CutDepth, 0)) OrElse (Not IsEqual(CalcNodes(1).CutDepth, 0)))

            ' Logic for the next calculation
            UseCutDepthForCalculation = IsEqual(CalcNodes(0).CutDepth, CalcNodes(1).CutDepth)
            Speed1 = CalcNodes(0).Speed
            Speed2 = CalcNodes(1).Speed
            Feed1 = CalcNodes(0).Feed
            Feed2 = CalcNodes(1).Feed

            ' The flag is True when the two depths are equal. In that case these variables hold
            ' the two tool diameters and the requested Diameter, otherwise the two depths and the
            ' requested CutDepth, whatever their names say.
            CutDepthCurrent = IIf(UseCutDepthForCalculation, CalcNodes(0).ToolDiameter, CalcNodes(0).CutDepth)
            DeltaCutDepthCurrent = IIf(UseCutDepthForCalculation, CalcNodes(1).ToolDiameter, CalcNodes(1).CutDepth)
            DeltaDiameter = IIf(UseCutDepthForCalculation, Diameter, CutDepth)

            DiameterOrig1 = CalcNodes(0).ToolDiameter
            DiameterOrig2 = CalcNodes(1).ToolDiameter
            CutDepthOrig1 = CalcNodes(0).CutDepth
            CutDepthOrig2 = CalcNodes(1).CutDepth


            ' We take care on Volume too
            '-----------------------------------------------

            UnitPowerOrig1 = CalcNodes(0).UnitPower
            UnitPowerOrig2 = CalcNodes(1).UnitPower


            ' Calculate base value to calculate percentage - Diameter and CutDepth
            '---------------------------------------------------------------------
            DeltaCutDepth = Math.Abs(DeltaCutDepthCurrent - CutDepthCurrent)


            ' Subtracting the smaller endpoint gives the target's distance from it, and UseLow
            ' records whether that smaller endpoint is the first node. Example: depths 0.2 and 0.1
            ' with CutDepth 0.175 give a span of 0.1, a distance of 0.075 and UseLow False.
            If DeltaCutDepthCurrent < CutDepthCurrent Then
                DeltaDiameter = DeltaDiameter - DeltaCutDepthCurrent
                UseLow = False
            End If
            If CutDepthCurrent < DeltaCutDepthCurrent Then
                DeltaDiameter = DeltaDiameter - CutDepthCurrent
                UseLow = True
            End If

            ' Ratio divides the smaller of distance and span by the larger, so a target inside the
            ' span gives a value from 0 to 1; the example gives 0.075 / 0.1 = 0.75. A ratio of
            ' exactly 1 is reduced to 0 below.
            If IsLess(DeltaCutDepth, DeltaDiameter) Then
                Ratio = DeltaCutDepth / DeltaDiameter
            Else
                Ratio = DeltaDiameter / DeltaCutDepth
            End If
            Ratio = Math.Abs(Ratio)
            If IsGreaterEqual(Ratio, 1) Then
                Ratio -= 1
            End If


            ' Each value moves the same fraction from the endpoint chosen by UseLow. Continuing
            ' the example with speed 200 at depth 0.2 and 300 at depth 0.1, GetWaitedNumber(200,
            ' 300, 0.75, False) returns 300 − 75 = 225, the linear value at depth 0.175.
            CutDepthFinal = Me.GetWaitedNumber(CutDepthOrig1, CutDepthOrig2, Ratio, UseLow)
            DiameterFinal = Me.GetWaitedNumber(DiameterOrig1, DiameterOrig2, Ratio, UseLow)
            UnitPowerFinal = Me.GetWaitedNumber(UnitPowerOrig1, UnitPowerOrig2, Ratio, UseLow)
            SpeedFinal = Me.GetWaitedNumber(Speed1, Speed2, Ratio, UseLow)
            FeedFinal = Me.GetWaitedNumber(Feed1, Feed2, Ratio, UseLow)

            Dim node As New CalculationNode

            ' Don't want average
            If IsEqual(CutDepthOrig1, CutDepthOrig2) Then
                ' When the depths differ, the node reports the second node's depth rather than the
                ' interpolated one, and diameter is handled the same way; the interpolated value
                ' is kept only when both endpoints already share it.
                node.CutDepth = CutDepthFinal
            Else
                node.CutDepth = CutDepthOrig2
            End If


            If IsEqual(DiameterOrig1, DiameterOrig2) Then
                node.ToolDiameter = DiameterFinal
            Else
                node.ToolDiameter = DiameterOrig2
            End If

            ' CInt rounds the blended speed half to even, e.g. 225.5 becomes 226 and 224.5 becomes
            ' 224.
            node.Speed = CInt(SpeedFinal)
            node.Feed = FeedFinal
            node.UnitPower = UnitPowerFinal

            Return node

        End Function
        ''' <summary>
        ''' Moves from one endpoint toward the other by Factor of their gap, starting from NLow when
        ''' UseLow is True and from NHigh otherwise, whichever is larger. Example: NLow 250, NHigh
        ''' 200, Factor 0.4 gives 250 − 20 = 230 with UseLow True and 200 + 20 = 220 with UseLow
        ''' False. Factor 0 returns the starting endpoint.
        ''' </summary>
        Private Function GetWaitedNumber(ByVal NLow As Double, ByVal NHigh As Double, ByVal Factor As Double, ByVal UseLow As Boolean) As Double
            Dim Ndelta As Double = Math.Abs(NHigh - NLow)
            Ndelta = Ndelta * Factor
            If IsGreater(NLow, NHigh) Then
                If UseLow Then
                    Return NLow - Ndelta
                Else
                    Return NHigh + Ndelta
                End If
            Else
                If UseLow Then
                    Return NLow + Ndelta
                Else
                    Return NHigh - Ndelta
                End If
            End If


        End Function
#End Region


        ''' <summary>
        ''' Typed list of CalculationNode built on CollectionBase, in which OnValidate admits only
        ''' CalculationNode objects and the other change hooks are empty overrides. Sort reorders
        ''' the underlying list directly.
        ''' </summary>
        Private Class CalculationNodes
            Inherits CollectionBase
            Private Const_Type As Type = GetType(CalculationNode)
            ''' <summary>
            ''' Copies each table row into a node, taking the inch or the metric depth, feed, speed
            ''' and diameter columns according to Unit; UnitPower comes from the same column for
            ''' both units.
            ''' </summary>
            Friend Sub New(ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit, ByVal oSpeedFeedDatas As SpeedFeedDatas)
                Dim CalcNode As CalculationNode
                For Each oSpeedFeedData As SpeedFeedData In oSpeedFeedDatas
                    CalcNode = New CalculationNode
                    With CalcNode
                        If Unit = DataBaseConstants.CalculationUnit.Inch Then
                            .CutDepth = oSpeedFeedData.CutDepthInch
                            .Feed = oSpeedFeedData.Feed
                            .Speed = oSpeedFeedData.Speed
                            .ToolDiameter = oSpeedFeedData.ToolDiameterInch
                        Else
                            .CutDepth = oSpeedFeedData.CutDepthMetric

                            .Feed = oSpeedFeedData.FeedMetric
                            .Speed = oSpeedFeedData.SpeedMetric
                            .ToolDiameter = oSpeedFeedData.ToolDiameterMetric
                        End If
                        .UnitPower = oSpeedFeedData.UnitPower
                    End With
                    Me.Add(CalcNode)
                Next
            End Sub

            ''' <summary>
            ''' Looks up the property by name, ignoring case, and sorts by it; an unknown name
            ''' leaves the order unchanged without error.
            ''' </summary>
            Public Overloads Sub Sort(ByVal [Property] As String, ByVal direction As System.ComponentModel.ListSortDirection)
                Dim pd As System.ComponentModel.PropertyDescriptor = Nothing

                pd = Me.GetPropertyDescriptor([Property])
                If pd Is Nothing Then
                    Exit Sub
                End If
                Me.Sort(pd, direction)
            End Sub

            Public Overloads Sub Sort(ByVal [property] As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
                Me.InnerList.Sort(New DataObjectComparer([property], direction))
            End Sub

            Private Function GetPropertyDescriptor(ByVal PropertyName As String) As System.ComponentModel.PropertyDescriptor
                Dim pdc As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(GetType(CalculationNode))
                Dim pd As System.ComponentModel.PropertyDescriptor
                For Each pd In pdc
                    If LCase(pd.Name) = LCase(PropertyName) Then
                        Return pd
                    End If
                Next
                Return Nothing
            End Function

            Default Public Property Item(ByVal index As Integer) As CalculationNode
                Get
                    Return CType(List.Item(index), CalculationNode)
                End Get
                Set(ByVal value As CalculationNode)
                    List.Item(index) = value
                End Set
            End Property


            ''' <summary>
            ''' Add is the only member that sets the node's back-reference, so a node added to
            ''' several collections points at the last one; Insert and the Item setter leave the
            ''' reference as it was.
            ''' </summary>
            Public Function Add(ByVal value As CalculationNode) As Integer
                value.CalculationNodes = Me
                Return List.Add(value)
            End Function

            Public Function IndexOf(ByVal value As CalculationNode) As Integer
                Return List.IndexOf(value)
            End Function

            Public Sub Insert(ByVal index As Integer, ByVal value As CalculationNode)
                List.Insert(index, value)
            End Sub

            Public Sub Remove(ByVal value As CalculationNode)
                List.Remove(value)
            End Sub

            Public Function Contains(ByVal value As CalculationNode) As Boolean
                Return (List.Contains(value))
            End Function

            Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
            End Sub

            Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            End Sub

            Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            End Sub


            ''' <summary>
            ''' Throws ArgumentException for any object not assignable to CalculationNode;
            ''' CollectionBase runs this check for Add, Insert, Remove and the Item setter alike.
            ''' </summary>
            Protected Overrides Sub OnValidate(ByVal value As Object)
                If Not GetType(CalculationNode).IsAssignableFrom(value.GetType()) Then
                    Throw New ArgumentException("value must be of type CalculationNode.", "value")
                End If
            End Sub


            Friend Sub New()

            End Sub
        End Class

        ''' <summary>
        ''' Working record for one table row or one blended result, in the single unit chosen when
        ''' its collection was built. Each setter stores the value only when it differs from the
        ''' current one.
        ''' </summary>
        Private Class CalculationNode
            Private m_CalculationNodes As CalculationNodes
            Private m_UnitPower As Double
            Private m_Feed As Double
            Private m_Speed As Integer
            Private m_ToolDiameter As Double
            Private m_CutDepth As Double
            Public Property CalculationNodes() As CalculationNodes
                Get
                    Return m_CalculationNodes
                End Get
                Set(ByVal value As CalculationNodes)
                    m_CalculationNodes = value
                End Set
            End Property

            Public Property UnitPower() As Double
                Get
                    Return m_UnitPower
                End Get
                Set(ByVal value As Double)
                    If m_UnitPower <> value Then
                        m_UnitPower = value
                    End If
                End Set
            End Property

            Public Property Feed() As Double
                Get
                    Return m_Feed
                End Get
                Set(ByVal value As Double)
                    If m_Feed <> value Then
                        m_Feed = value
                    End If
                End Set
            End Property

            Public Property Speed() As Integer
                Get
                    Return m_Speed
                End Get
                Set(ByVal value As Integer)
                    If m_Speed <> value Then
                        m_Speed = value
                    End If
                End Set
            End Property

            Public Property ToolDiameter() As Double
                Get
                    Return m_ToolDiameter
                End Get
                Set(ByVal value As Double)
                    If m_ToolDiameter <> value Then
                        m_ToolDiameter = value
                    End If
                End Set
            End Property

            Public Property CutDepth() As Double
                Get
                    Return m_CutDepth
                End Get
                Set(ByVal value As Double)
                    If m_CutDepth <> value Then
                        m_CutDepth = value
                    End If
                End Set
            End Property

        End Class


    End Class
End Namespace
