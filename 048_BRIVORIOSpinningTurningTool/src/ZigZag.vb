Imports System.Math
Imports EspritGeometry

''' <summary>
''' Reworks zig-zag pocket toolpaths: odd-numbered passes are kept as they are, even-numbered
''' passes are written in reverse, and the passes are joined by new feed segments.
''' </summary>
Module ZigZag


    ''' <summary>
    ''' 1-based toolpath indexes of the first and last item in one run of consecutive feed
    ''' segments, which is one cutting pass.
    ''' </summary>
    Structure FeedSegPosition
        Dim StartIndex As Integer
        Dim EndIndex As Integer
    End Structure

    ' -----------------------------------------------------------------------------------
    ' ZigZag happens here
    ' ------------------------------------------------------------------------------------

    ' Check if Operation uses a Zig-Zag strategy
    '---------------------------------------------------------
    Public Sub ModifyOperation(ByVal Op As Esprit.Operation)

        Dim permToolpathCount, FeedSegments1 As Integer

        ' Check whether Zig-Zag strategy used
        '-------------------------------------
        Dim Tech As ValvaFen.Technology
        Tech = Op.Technology
        If Tech.TechnologyType = EspritConstants.espTechnologies.espMillPocket Then
            ' Only mill pocket operations whose technology parameter "270" equals 2 are
            ' changed; all other operations return untouched.
            If CInt(Tech("270").Value) = 2 Then

                ' Determine the current toolpath count to create a dynamic array that has
                ' the same dimesions as the toolpath itself
                '-----------------------------------------------------------------------
                permToolpathCount = Op.ToolPath.Count
                ' Feed-segment positions will be saved to the following array
                Dim FeedSegments(permToolpathCount) As FeedSegPosition
                ' Pass slots are used from index 1, so element 0 of FeedSegments is never
                ' filled.
                FeedSegments1 = 1

                'Identifies the Feed-Segments and their positions
                ' get count of Feed-segments
                ' = number of passes in ZigZag milling
                SearchFeedSegments(Op.ToolPath, FeedSegments, FeedSegments1)

                ' Save current toolpath, then delete contents of toolpath
                ' -------------------------------------------------------
                Dim ToolPath1 As Esprit.ToolPath
                ToolPath1 = Op.ToolPath
                ' Size a new array to hold the new toolpath
                Dim ToolpathItemElements(permToolpathCount) As Esprit.ToolPathItem
                ' The new toolpath is collected from slot 1, matching the 1-based indexes that
                ' ToolPath.Replace receives.
                Dim ii As Integer = 1
                ZIGZAG(Op.ToolPath, FeedSegments, FeedSegments1, ToolpathItemElements, ii)

                'Replace Toolpath of the machined operation
                ReplaceToolPath(Op, ToolpathItemElements, ii)

            End If
        End If
    End Sub

    'the Feed-Segments are searched in the Toolpath and the positions are saved
    '-------------------------------------------------------------
    Public Sub SearchFeedSegments(ByVal Toolpath As Esprit.ToolPath, ByVal FeedSegments() As FeedSegPosition, ByRef CountOfFeedSeg As Integer)
        ' NoF is True while the loop is inside a run of feed segments.
        Dim NoF As Boolean = False
        CountOfFeedSeg = 1
        Dim Count_toolpath As Integer = Toolpath.Count
        Dim Rapid_before_tool_change As Boolean = False
        Dim TPIRef As Esprit.ToolPathItem

        For i As Integer = 1 To Count_toolpath

            TPIRef = Toolpath.ItemCopy(i)
            ' Once a subprogram call has been seen, no new run starts, so later feed segments
            ' are not counted as passes.
            If TPIRef.Type = EspritConstants.espToolPathItemType.espToolpathFeedSeg And NoF = False And Rapid_before_tool_change = False Then
                NoF = True
                FeedSegments(CountOfFeedSeg).StartIndex = i
            End If
            ' A run ends at the first item that is not a feed segment. For items F F F R F F,
            ' the first run is (1, 3) and the second starts at 5. A run that reaches the last
            ' item is never closed, so its EndIndex stays 0.
            If TPIRef.Type <> EspritConstants.espToolPathItemType.espToolpathFeedSeg And NoF = True Then
                NoF = False
                FeedSegments(CountOfFeedSeg).EndIndex = i - 1
                CountOfFeedSeg = CountOfFeedSeg + 1
            End If
            If TPIRef.Type = EspritConstants.espToolPathItemType.espToolpathSubProgCall Then
                Rapid_before_tool_change = True
            End If
        Next

        ' Converts the next free slot number into the number of runs found.
        CountOfFeedSeg = CountOfFeedSeg - 1

    End Sub

    'Reform the Toolpath
    '-------------------
    Public Sub ZIGZAG(ByVal Toolpath As Esprit.ToolPath, ByVal FeedSegments() As FeedSegPosition, ByVal CountOfFeedSeg As Integer, ByVal ToolpathItemElements() As Esprit.ToolPathItem, ByRef CountOfToolPathItems As Integer)
        If CountOfFeedSeg = 0 Then
            Exit Sub
        End If
        ' Items before the first pass are copied unchanged.
        Dim LeadIn As Integer = FeedSegments(1).StartIndex
        Dim TPI As Esprit.ToolPathItem
        For i As Integer = 1 To LeadIn - 1
            TPI = Toolpath.ItemCopy(i)
            ToolpathItemElements(CountOfToolPathItems) = TPI
            CountOfToolPathItems = CountOfToolPathItems + 1
        Next

        Dim Modulo As Integer
        For i As Integer = 1 To CountOfFeedSeg
            ' Odd passes are copied in their original order, and even passes are reversed.
            Modulo = i Mod 2

            If Modulo = 0 Then   ' these seg have to be connected
                ' The connector runs from the end of the previous forward pass to the end of
                ' this pass, which is where the reversed pass starts.
                If i > 1 Then


                    ' Connect the end points of the two Feed-Segments 
                    '-------------------------------------------------
                    Dim ComTPI2, ComTPI3 As Esprit.ToolPathItem
                    Dim Seg2, Seg3 As EspritGeometry.ComSegment
                    ComTPI2 = Toolpath.ItemCopy(FeedSegments(i).EndIndex)
                    Seg2 = ComTPI2.data
                    ComTPI3 = Toolpath.ItemCopy(FeedSegments(i - 1).EndIndex)
                    Seg3 = ComTPI3.data
                    Dim ComTPI4 As Esprit.ToolPathItem
                    ComTPI4 = Toolpath.ItemCopy(i)
                    CreateTPIForFeedSegment(Seg3.EndPoint, Seg2.EndPoint, ComTPI4)
                    ToolpathItemElements(CountOfToolPathItems) = ComTPI4
                    CountOfToolPathItems = CountOfToolPathItems + 1

                End If
                ReversePass(Toolpath, FeedSegments(i).StartIndex, FeedSegments(i).EndIndex, ToolpathItemElements, CountOfToolPathItems)

                ' --------------------------------------------------------------------------------
                If i + 1 <= CountOfFeedSeg Then

                    Dim ComTPI, ComTPI1 As Esprit.ToolPathItem
                    Dim Seg, Seg1 As EspritGeometry.ComSegment
                    ComTPI = Toolpath.ItemCopy(FeedSegments(i).StartIndex)
                    Seg = ComTPI.data
                    ComTPI1 = Toolpath.ItemCopy(FeedSegments(i + 1).StartIndex)
                    Seg1 = ComTPI1.data

                    Dim ComTPI5 As Esprit.ToolPathItem
                    ComTPI5 = Toolpath.ItemCopy(FeedSegments(i + 1).StartIndex)
                    CreateTPIForFeedSegment(Seg.StartPoint, Seg1.StartPoint, ComTPI5)
                    ToolpathItemElements(CountOfToolPathItems) = ComTPI5
                    CountOfToolPathItems = CountOfToolPathItems + 1
                End If


            Else

                Dim TPIRef As Esprit.ToolPathItem
                For j As Integer = FeedSegments(i).StartIndex To FeedSegments(i).EndIndex
                    TPIRef = Toolpath.ItemCopy(j)
                    ToolpathItemElements(CountOfToolPathItems) = TPIRef
                    CountOfToolPathItems = CountOfToolPathItems + 1
                Next
            End If
        Next

        ' If the last collected item is a feed segment, an extra item is written after it.
        SetEndPoint(ToolpathItemElements, CountOfToolPathItems)
    End Sub

    Public Sub CreateFeedSeg(ByVal SP As EspritGeometry.ComPoint, ByVal EP As EspritGeometry.ComPoint, ByVal Seg As EspritGeometry.ComSegment)
        ' The segment is defined by start point and end point 
        '---------------------------------------------------
        Seg.StartPoint = SP
        Seg.EndPoint = EP
    End Sub


    ''' <summary>
    ''' Only data, Type and ElementData are set, so every other property of the item passed in
    ''' is kept.
    ''' </summary>
    Public Sub CreateTPIForFeedSegment(ByVal SP As EspritGeometry.ComPoint, ByVal EP As EspritGeometry.ComPoint, ByRef ResultingTPI As Esprit.ToolPathItem)
        ' Create a new ComSegment
        '------------------------
        Dim Seg As EspritGeometry.ComSegment
        Seg = New EspritGeometry.ComSegment
        ' The feed segment is defined by start point and end point 
        '---------------------------------------------------------
        CreateFeedSeg(SP, EP, Seg)
        ' The ComSegment is saved and stored in the Feed-segment
        '-------------------------------------------------------  
        ResultingTPI.data = Seg
        ResultingTPI.Type = EspritConstants.espToolPathItemType.espToolpathFeedSeg
        ' Element15 holds the data of the Feed-Segment
        '-----------------------------------------------
        SetEle15(Seg, ResultingTPI)
    End Sub


    ' Element15 holds the data of the Feed-Segment
    '---------------------------------------------------------------------------

    Sub SetEle15(ByVal Seg As EspritGeometry.ComSegment, ByVal TPI As Esprit.ToolPathItem)
        ' The ElementData array is filled with the points and the vector of the Segment.
        '------------------------------------------------------------------------
        Dim Vector As EspritGeometry.ComVector
        ' When this finishes, ElementData 0-2 hold the segment end point and ElementData 3-5
        ' hold its vector, because the start point written first is overwritten.
        Vector = Seg.GetVector
        TPI.ElementData(0) = Seg.StartPoint.X
        TPI.ElementData(1) = Seg.StartPoint.Y
        TPI.ElementData(2) = Seg.StartPoint.Z
        TPI.ElementData(3) = Vector.X
        TPI.ElementData(4) = Vector.Y
        TPI.ElementData(5) = Vector.Z
        TPI.ElementData(0) = Seg.EndPoint.X
        TPI.ElementData(1) = Seg.EndPoint.Y
        TPI.ElementData(2) = Seg.EndPoint.Z
    End Sub

    Sub ReverseSeg(ByVal TPI As Esprit.ToolPathItem)
        Dim Seg As New EspritGeometry.ComSegment
        Seg = TPI.data
        ' This procedure alters the direction of the current Feed-Segment 
        '----------------------------------------------------------------
        Seg.Reverse()
        TPI.data = Seg
        SetEle15(Seg, TPI)
    End Sub
    Sub ReversePass(ByVal Toolpath As Esprit.ToolPath, ByVal StartIndex As Integer, ByVal EndIndex As Integer, ByVal ToolpathItemElements() As Esprit.ToolPathItem, ByRef CountOfToolPathItems As Integer)

        ' A pass with no items is not written by this routine at all.
        If StartIndex > EndIndex Then
            Exit Sub
        End If
        Dim TPIRef As Esprit.ToolPathItem
        ' Walking backwards writes the last item first. For indexes 5 to 7, the order is 7, 6,
        ' 5, each item reversed.
        For i As Integer = EndIndex To StartIndex Step -1
            TPIRef = Toolpath.ItemCopy(i)
            ReverseSeg(TPIRef)
            ToolpathItemElements(CountOfToolPathItems) = TPIRef
            CountOfToolPathItems = CountOfToolPathItems + 1
        Next
    End Sub
    Sub SetEndPoint(ByVal ToolpathItemElements() As Esprit.ToolPathItem, ByRef CountOfToolPathItems As Integer)
        ' this procedure will set the last point of the Feed-Segments to the endpoint of final Toolpathitems
        '---------------------------------------------------------------------------------------------------
        Dim TPI As Esprit.ToolPathItem
        ' The counter points at the next free slot, so the last filled item is at Count - 1.
        TPI = ToolpathItemElements(CountOfToolPathItems - 1)
        If TPI.Type = EspritConstants.espToolPathItemType.espToolpathFeedSeg Then

            Dim Seg As EspritGeometry.ComSegment
            Seg = TPI.data
            Dim SpecialTPIRef As EspritGeometry.ComPoint
            SpecialTPIRef = Seg.EndPoint
            ' The item's data becomes only the end point, and it is retyped as a subprogram
            ' call with AuxCode 0.
            TPI.data = SpecialTPIRef
            TPI.AuxCode = 0
            TPI.Type = EspritConstants.espToolPathItemType.espToolpathSubProgCall

            Dim Element15(14) As Double
            For i As Integer = 0 To 14 Step 1
                Element15(i) = 0
            Next
            Element15(0) = SpecialTPIRef.X
            Element15(1) = SpecialTPIRef.Y
            Element15(2) = SpecialTPIRef.Z
            ToolpathItemElements(CountOfToolPathItems) = TPI
            CountOfToolPathItems = CountOfToolPathItems + 1
        End If


    End Sub
    Sub ReplaceToolPath(ByVal Op As Esprit.Operation, ByVal ToolpathItemElements() As Esprit.ToolPathItem, ByVal CountOfToolPathItems As Integer)
        'This procedures replace current toolpathitem with newly created and delete the remaining toolpathitems within the toolpath
        '-----------------------------------------------------------------------------------------------------------------------------
        For i As Integer = 1 To CountOfToolPathItems - 1
            Dim TPIRef As Esprit.ToolPathItem
            TPIRef = ToolpathItemElements(i)
            ' Items are replaced in place at the same 1-based positions.
            Op.ToolPath.Replace(i, TPIRef)

        Next
        'Delete the extra parts
        '----------------------
        Dim RCount As Integer
        RCount = CountOfToolPathItems
        ' Items are removed at position RCount one at a time until the toolpath holds no more
        ' than CountOfToolPathItems items.
        While Op.ToolPath.Count > CountOfToolPathItems
            Op.ToolPath.Remove(RCount, 1)
        End While
    End Sub
End Module
