''' <summary>
''' Reads tool data from the technology held by a BaseTech, and sets the values and lock states of
''' its prompts from other parameter values. Each size getter fetches the tool through
''' BaseTech.Tool. For the form-mill and rest-mill technology types, the mill getters use
''' ReturnParentTool instead. A getter then reads one CL code and, for lengths, scales it by a
''' factor chosen by comparing the tool's CL code 813 with the requested unit. Every getter returns
''' 0 when no tool is found or the code is absent. MillToolChangeMovement runs the X, Y and Z lock
''' updates in turn.
''' </summary>
Public Class Tooling
    Public Shared Function MillToolDiameter(ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech, ByVal Unit As EspritConstants.espUnitType) As Double
        Dim Conversion As Double
        Dim Tool As ValvaFen.Technology = Nothing
        ' Starting at 0 makes 0 the result whenever the tool or CL code 103 is missing.
        MillToolDiameter = 0
        Tool = BaseTech.Tool(ToolStyle)
        ' For these four technology types the tool comes from the operation's parent tool instead;
        ' if that lookup fails the result is 0, not the BaseTech.Tool value.
        If BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espFormMill Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espFromMillThread _
            Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espRestMillCorner Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espRestMillThread Then Tool = ReturnParentTool(ToolStyle, BaseTech)
        If Tool IsNot Nothing Then
            ' CL code 813 holds the tool's own unit, and the factor converts from it to Unit. 25.4
            ' turns inches into millimetres, 0.0393700787 (1/25.4) turns millimetres into inches,
            ' and matching units keep 1.
            If Tool.HasClCode(103) Then
                If Unit = EspritConstants.espUnitType.espMetric Then
                    If CInt(Tool(813).Value) = EspritConstants.espUnitType.espMetric Then
                        Conversion = 1
                    Else
                        Conversion = 25.4
                    End If
                Else
                    If CInt(Tool(813).Value) = EspritConstants.espUnitType.espMetric Then
                        Conversion = 0.03937007874015748
                    Else
                        Conversion = 1
                    End If
                End If
                ' Example: with a metric Unit and an inch tool whose CL code 103 is 0.5,
                ' Conversion is 25.4 and the result is 12.7. With an inch Unit and a metric tool
                ' of 10, the result is about 0.3937.
                MillToolDiameter = CDbl(Tool(103).Value) * Conversion
            End If
        End If
    End Function
    Public Shared Function TapToolPitch(ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech, ByVal Unit As EspritConstants.espUnitType) As Double
        Dim Conversion As Double
        Dim Tool As ValvaFen.Technology = Nothing
        TapToolPitch = 0
        Tool = BaseTech.Tool(ToolStyle)
        If BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espFormMill Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espFromMillThread _
            Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espRestMillCorner Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espRestMillThread Then Tool = ReturnParentTool(ToolStyle, BaseTech)
        If Tool IsNot Nothing Then
            ' Uses the same unit handling as MillToolDiameter, applied to CL code 1856. A pitch of
            ' 1.5 on a metric tool, asked for in inches, returns about 0.0591.
            If Tool.HasClCode(1856) Then
                If Unit = EspritConstants.espUnitType.espMetric Then
                    If CInt(Tool(813).Value) = EspritConstants.espUnitType.espMetric Then
                        Conversion = 1
                    Else
                        Conversion = 25.4
                    End If
                Else
                    If CInt(Tool(813).Value) = EspritConstants.espUnitType.espMetric Then
                        Conversion = 0.03937007874015748
                    Else
                        Conversion = 1
                    End If
                End If
                TapToolPitch = CDbl(Tool(1856).Value) * Conversion
            End If
        End If
    End Function
    Public Shared Function ReturnParentTool(ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As ValvaFen.Technology
        Dim Operation As Esprit.Operation = Nothing
        Dim ParentTech As ValvaFen.Technology = Nothing
        Try
            ' Without a document there is no operation list to search, so no parent tool can be
            ' found.
            If BaseTech.Document Is Nothing Then Return Nothing
            ' The operation is looked up with BaseTech.OpNumber turned into a string key, and its
            ' technology is the parent whose settings name the tool.
            Operation = BaseTech.Document.Operations(CStr(BaseTech.OpNumber))
            If Operation Is Nothing Then Return Nothing
            ParentTech = Operation.Technology
            ' Under the CL code whose number equals ToolStyle, the parent holds a key that is then
            ' looked up in BaseTech.Tools to get the tool technology.
            If ParentTech.HasClCode(CInt(ToolStyle)) = True Then
                Return BaseTech.Tools(ParentTech(CInt(ToolStyle).ToString).Value)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        Finally
            ' Clears the references to the document objects on every exit path.
            ParentTech = Nothing
            Operation = Nothing
        End Try
    End Function
    Public Shared Function LatheToolWidth(ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech, ByVal Unit As EspritConstants.espUnitType) As Double
        Dim Conversion As Double
        Dim Tool As ValvaFen.Technology = Nothing
        LatheToolWidth = 0
        ' Unlike the mill getters, this always uses BaseTech.Tool and never the parent operation's
        ' tool.
        Tool = BaseTech.Tool(ToolStyle)
        If Tool IsNot Nothing Then
            If Tool.HasClCode(106) Then
                ' The factor is chosen as in MillToolDiameter, from the tool's CL code 813.
                If Unit = EspritConstants.espUnitType.espMetric Then
                    If CInt(Tool(813).Value) = EspritConstants.espUnitType.espMetric Then
                        Conversion = 1
                    Else
                        Conversion = 25.4
                    End If
                Else
                    If CInt(Tool(813).Value) = EspritConstants.espUnitType.espMetric Then
                        Conversion = 0.03937007874015748
                    Else
                        Conversion = 1
                    End If
                End If
                If Tool.HasClCode(106) Then
                    LatheToolWidth = Tool(106).Value * Conversion
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the count at CL code 111 as a Double with no unit conversion. It uses the parent
    ''' tool for the same four technology types as MillToolDiameter.
    ''' </summary>
    Public Shared Function MillToolFlutesNumber(ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As Double
        Dim ParentToolTechnology As ValvaFen.Technology = Nothing
        MillToolFlutesNumber = 0
        ParentToolTechnology = BaseTech.Tool(ToolStyle)
        If BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espFormMill Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espFromMillThread _
            Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espRestMillCorner Or BaseTech.Technology.TechnologyType = EspritConstants.espTechnologyType.espRestMillThread Then ParentToolTechnology = ReturnParentTool(ToolStyle, BaseTech)
        If ParentToolTechnology IsNot Nothing Then
            If ParentToolTechnology.HasClCode(111) Then
                MillToolFlutesNumber = CDbl(ParentToolTechnology(111).Value)
            End If
        End If
    End Function
    ''' <summary>
    ''' Reads CL code 121 of the tool as an integer, with no parent-tool lookup, and returns 0 when
    ''' the tool or code is missing.
    ''' </summary>
    Public Shared Function ToolLengthCompRegister(ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As Integer
        Dim Tool As ValvaFen.Technology = Nothing
        ToolLengthCompRegister = 0
        Tool = BaseTech.Tool(ToolStyle)
        If Tool IsNot Nothing Then
            If Tool.HasClCode(121) Then
                ToolLengthCompRegister = CInt(Tool(121).Value)
            End If
        End If
    End Function
    Public Shared Sub CalculateMillOrientation(ByRef BaseTech As BaseTech)
        ' The flag is True only when CL code 842 holds 8, and it is applied to the lock status of
        ' 1089, 1090 and 1091 together.
        Dim TiltedPlane As Boolean = CInt(BaseTech.GetValue(842)) = 8
        BaseTech.SetLockedStatus(1089, TiltedPlane)
        BaseTech.SetLockedStatus(1090, TiltedPlane)
        BaseTech.SetLockedStatus(1091, TiltedPlane)
    End Sub
    Public Shared Sub CalculateMillToolChangeMovementX(ByRef BaseTech As BaseTech)
        ' Passes True for CL code 157 unless CL code 1770 holds 2. The Y and Z variants pair 1771
        ' with 158 and 1772 with 159 in the same way.
        Dim Unlock As Boolean = CInt(BaseTech.GetValue(1770)) <> 2
        BaseTech.SetLockedStatus(157, Unlock)
    End Sub
    Public Shared Sub CalculateMillToolChangeMovementY(ByRef BaseTech As BaseTech)
        Dim Unlock As Boolean = CInt(BaseTech.GetValue(1771)) <> 2
        BaseTech.SetLockedStatus(158, Unlock)
    End Sub
    Public Shared Sub CalculateMillToolChangeMovementZ(ByRef BaseTech As BaseTech)
        Dim Unlock As Boolean = CInt(BaseTech.GetValue(1772)) <> 2
        BaseTech.SetLockedStatus(159, Unlock)
    End Sub
    Public Shared Sub MillToolChangeMovement(ByRef BaseTech As BaseTech)
        Call CalculateMillToolChangeMovementX(BaseTech)
        Call CalculateMillToolChangeMovementY(BaseTech)
        Call CalculateMillToolChangeMovementZ(BaseTech)
    End Sub
    Public Shared Sub MillToolTopShankDiameter(ByRef BaseTech As BaseTech)
        ' When CL code 2520 is 0, CL code 2521 is overwritten with 851; any other value leaves
        ' 2521 as it is.
        If CInt(BaseTech.GetValue(2520)) = 0 Then BaseTech.SetValue(2521, 851)
    End Sub
    Public Shared Sub MillToolShankTypePrompts(ByRef BaseTech As BaseTech)
        ' Values 0 and 3 pass True and values 1 and 2 pass False for CL codes 2521, 2522 and 2524.
        ' Any other value leaves their lock status unchanged.
        Select Case CInt(BaseTech.GetValue(2520))
            Case 0, 3
                BaseTech.SetLockedStatus(2521, True)
                BaseTech.SetLockedStatus(2522, True)
                BaseTech.SetLockedStatus(2524, True)
            Case 1, 2
                BaseTech.SetLockedStatus(2521, False)
                BaseTech.SetLockedStatus(2522, False)
                BaseTech.SetLockedStatus(2524, False)
        End Select
    End Sub
End Class
