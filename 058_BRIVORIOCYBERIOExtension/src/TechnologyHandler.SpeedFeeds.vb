Imports BRIVORIO.KBMDAL.Database
Imports EspritConstants
Imports EspritTools
Imports ValvaFen

''' <summary>
''' The inputs of the knowledge base's speed and feed calculation for a technology.
''' </summary>
Partial Public Class TechnologyHandler

    ''' <summary>
    ''' Collects, for the main (498), finish (711, else 498) and floor (1707) tools of the document,
    ''' each tool's style, reference diameter (103, in the document's unit), flutes (111), pitch
    ''' (1856; -1 without it) and cutter material (420); the types of cut (432, 1764, 1767); the cut
    ''' depths; the document's standard, material class and condition; the document's unit; and the
    ''' technology's cut style. A tool that is not in the document leaves its set empty.
    ''' </summary>
    Private Function GetTechnologySpeedFeedParameters(ByRef Tech As Technology) As TechnologySpeedFeedParameters
        Dim oData As New TechnologySpeedFeedParameters
        oData.ToolId = "" : oData.ToolIdFinish = "" : oData.ToolIdFloor = ""
        oData.ToolPitch = -1 : oData.ToolPitchFinish = -1 : oData.ToolPitchFloor = -1

        Dim oTool As Technology = GetParameterTool(Tech, CL_TOOL1_498)
        If oTool IsNot Nothing Then
            oData.ToolId = CStr(Tech.Item(CStr(CL_TOOL1_498)).Value)
            oData.ToolStyle = oTool.TechnologyType
            oData.Diameter = ToolLength(oTool, CL_REFERENCE_DIAMETER_103)
            oData.ToolNoFlutes = CInt(ToolValue(oTool, CL_TOOL_NO_FLUTES_111, 0))
            oData.ToolPitch = ToolLength(oTool, CL_TOOL_PITCH_1856, -1)
            oData.ToolMaterialId = ParameterId(oTool, CL_TOOL_MATERIAL_420)
        End If
        oTool = GetParameterTool(Tech, If(Tech.HasClCode(CL_TOOL2_711), CL_TOOL2_711, CL_TOOL1_498))
        If oTool IsNot Nothing Then
            oData.ToolIdFinish = CStr(oTool.Item(CStr(CL_TOOL1_498)).Value)
            oData.ToolStyleFinish = oTool.TechnologyType
            oData.DiameterFinish = ToolLength(oTool, CL_REFERENCE_DIAMETER_103)
            oData.ToolNoFlutesFinish = CInt(ToolValue(oTool, CL_TOOL_NO_FLUTES_111, 0))
            oData.ToolPitchFinish = ToolLength(oTool, CL_TOOL_PITCH_1856, -1)
            oData.ToolMaterialIdFinish = ParameterId(oTool, CL_TOOL_MATERIAL_420)
        End If
        oTool = GetParameterTool(Tech, CL_TOOL3_1707)
        If oTool IsNot Nothing Then
            oData.ToolIdFloor = CStr(Tech.Item(CStr(CL_TOOL3_1707)).Value)
            oData.ToolStyleFloor = oTool.TechnologyType
            oData.DiameterFloor = ToolLength(oTool, CL_REFERENCE_DIAMETER_103)
            oData.ToolNoFlutesFLoor = CInt(ToolValue(oTool, CL_TOOL_NO_FLUTES_111, 0))
            oData.ToolPitchFloor = ToolLength(oTool, CL_TOOL_PITCH_1856, -1)
            oData.ToolMaterialIdFloor = ParameterId(oTool, CL_TOOL_MATERIAL_420)
        End If

        oData.TypeOfCutId = ParameterId(Tech, CL_TYPE_OF_CUT_432)
        oData.TypeOfCutIdFinish = ParameterId(Tech, CL_TYPE_OF_CUT_FINISH_1764)
        oData.TypeOfCutIdFloor = ParameterId(Tech, CL_TYPE_OF_CUT_FLOOR_1767)
        m_TechProcessor.CutDepthFromTechnology(Tech, oData.CutDepth, oData.CutDepthFinish, oData.CutDepthFloor)

        Dim oDocSet As New DocumentSettings
        oData.MaterialStandardId = oDocSet.DocumentStandardID
        oData.MaterialClassId = oDocSet.DocumentMaterialClassID
        oData.MaterialConditionId = oDocSet.DocumentMaterialConditionID
        oDocSet.Dispose()

        Select Case Connect.AddInApp.espApplication.Document.SystemUnit
            Case espUnitType.espMetric
                oData.unit = DataBaseConstants.CalculationUnit.Metric
            Case espUnitType.espInches
                oData.unit = DataBaseConstants.CalculationUnit.Inch
            Case Else
                oData.unit = DataBaseConstants.CalculationUnit.Undefined
        End Select
        oData.CalculationCutStyle = m_TechProcessor.SpeedFeedCalculationCutStyle(Tech, oData.ToolStyle)
        Return oData
    End Function

    ''' <summary>
    ''' The document's tool named by a tool parameter, or Nothing.
    ''' </summary>
    Private Function GetParameterTool(ByRef Tech As Technology, ByVal ClCode As Integer) As Technology
        If Not Tech.HasClCode(ClCode) Then Return Nothing
        Dim sToolId As String = CStr(Tech.Item(CStr(ClCode)).Value)
        If Not ToolExistsInEsprit(sToolId) Then Return Nothing
        Dim oTools As Tools = Connect.AddInApp.espApplication.Document.Tools
        Return oTools.Item(sToolId)
    End Function

    Private Function ToolValue(ByRef Tool As Technology, ByVal ClCode As Integer, ByVal DefaultValue As Object) As Object
        If Not Tool.HasClCode(ClCode) Then Return DefaultValue
        Return Tool.Item(CStr(ClCode)).Value
    End Function

    ''' <summary>
    ''' A length of the tool in the document's unit (the tool's unit is its 813).
    ''' </summary>
    Private Function ToolLength(ByRef Tool As Technology, ByVal ClCode As Integer, Optional ByVal DefaultValue As Double = 0) As Double
        If Not Tool.HasClCode(ClCode) Then Return DefaultValue
        Dim nDocUnit As espUnitType = Connect.AddInApp.espApplication.Document.SystemUnit
        Dim nToolUnit As espUnitType = nDocUnit
        If Tool.HasClCode(CL_TOOL_UNIT_813) Then nToolUnit = CType(CInt(Tool.Item(CStr(CL_TOOL_UNIT_813)).Value), espUnitType)
        Dim dValue As Double = CDbl(Tool.Item(CStr(ClCode)).Value)
        If nToolUnit = nDocUnit Then Return dValue
        If nToolUnit = espUnitType.espMetric Then Return dValue / 25.4
        Return dValue * 25.4
    End Function

    ''' <summary>
    ''' The knowledge-base id a parameter holds (a type of cut, a cutter material); the empty id
    ''' when it has none.
    ''' </summary>
    Private Function ParameterId(ByRef Tech As Technology, ByVal ClCode As Integer) As Guid
        If Not Tech.HasClCode(ClCode) Then Return Guid.Empty
        Try
            Return GuidFromString(CStr(Tech.Item(CStr(ClCode)).Value))
        Catch ex As FormatException
            Return Guid.Empty
        End Try
    End Function

End Class
