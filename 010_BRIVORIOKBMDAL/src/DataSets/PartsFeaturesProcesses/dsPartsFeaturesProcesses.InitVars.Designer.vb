Namespace DataSets.PartsFeaturesProcesses
Partial Public Class dsPartsFeaturesProcesses
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblESPCuttingCycle = CType(MyBase.Tables("tblESPCuttingCycle"),tblESPCuttingCycleDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblESPCuttingCycle) Is Nothing) Then
                Me.tabletblESPCuttingCycle.InitVars
            End If
        End If
        Me.tabletblESPFeatureType = CType(MyBase.Tables("tblESPFeatureType"),tblESPFeatureTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblESPFeatureType) Is Nothing) Then
                Me.tabletblESPFeatureType.InitVars
            End If
        End If
        Me.tabletblFeatureCase = CType(MyBase.Tables("tblFeatureCase"),tblFeatureCaseDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblFeatureCase) Is Nothing) Then
                Me.tabletblFeatureCase.InitVars
            End If
        End If
        Me.tabletblFeatureType = CType(MyBase.Tables("tblFeatureType"),tblFeatureTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblFeatureType) Is Nothing) Then
                Me.tabletblFeatureType.InitVars
            End If
        End If
        Me.tabletblFeatureTypeIndex = CType(MyBase.Tables("tblFeatureTypeIndex"),tblFeatureTypeIndexDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblFeatureTypeIndex) Is Nothing) Then
                Me.tabletblFeatureTypeIndex.InitVars
            End If
        End If
        Me.tabletblKey = CType(MyBase.Tables("tblKey"),tblKeyDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblKey) Is Nothing) Then
                Me.tabletblKey.InitVars
            End If
        End If
        Me.tabletblKeyIndex = CType(MyBase.Tables("tblKeyIndex"),tblKeyIndexDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblKeyIndex) Is Nothing) Then
                Me.tabletblKeyIndex.InitVars
            End If
        End If
        Me.tabletblPartType = CType(MyBase.Tables("tblPartType"),tblPartTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPartType) Is Nothing) Then
                Me.tabletblPartType.InitVars
            End If
        End If
        Me.tabletblProcess = CType(MyBase.Tables("tblProcess"),tblProcessDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblProcess) Is Nothing) Then
                Me.tabletblProcess.InitVars
            End If
        End If
        Me.tabletblProcessIndex = CType(MyBase.Tables("tblProcessIndex"),tblProcessIndexDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblProcessIndex) Is Nothing) Then
                Me.tabletblProcessIndex.InitVars
            End If
        End If
        Me.tabletblProcessMaterialClassIndex = CType(MyBase.Tables("tblProcessMaterialClassIndex"),tblProcessMaterialClassIndexDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblProcessMaterialClassIndex) Is Nothing) Then
                Me.tabletblProcessMaterialClassIndex.InitVars
            End If
        End If
        Me.tabletblProcessStep = CType(MyBase.Tables("tblProcessStep"),tblProcessStepDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblProcessStep) Is Nothing) Then
                Me.tabletblProcessStep.InitVars
            End If
        End If
        Me.tabletblProcessStepParameter = CType(MyBase.Tables("tblProcessStepParameter"),tblProcessStepParameterDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblProcessStepParameter) Is Nothing) Then
                Me.tabletblProcessStepParameter.InitVars
            End If
        End If
        Me.tabletblTechnologyType = CType(MyBase.Tables("tblTechnologyType"),tblTechnologyTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTechnologyType) Is Nothing) Then
                Me.tabletblTechnologyType.InitVars
            End If
        End If
        Me.tabletblValue = CType(MyBase.Tables("tblValue"),tblValueDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblValue) Is Nothing) Then
                Me.tabletblValue.InitVars
            End If
        End If
        Me.tabletblValueIndex = CType(MyBase.Tables("tblValueIndex"),tblValueIndexDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblValueIndex) Is Nothing) Then
                Me.tabletblValueIndex.InitVars
            End If
        End If
        Me.tabletblValueVariable = CType(MyBase.Tables("tblValueVariable"),tblValueVariableDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblValueVariable) Is Nothing) Then
                Me.tabletblValueVariable.InitVars
            End If
        End If
        Me.tabletblESPUnit = CType(MyBase.Tables("tblESPUnit"),tblESPUnitDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblESPUnit) Is Nothing) Then
                Me.tabletblESPUnit.InitVars
            End If
        End If
        Me.relationFK_tblESPCuttingCycle_tblTechnologyType = Me.Relations("FK_tblESPCuttingCycle_tblTechnologyType")
        Me.relationFK_tblFeatureCase_tblFeatureType = Me.Relations("FK_tblFeatureCase_tblFeatureType")
        Me.relationFeatureType_FK00 = Me.Relations("FeatureType_FK00")
        Me.relationtblFeatureType_tblESPUnit = Me.Relations("tblFeatureType_tblESPUnit")
        Me.relationFK_tblFeatureTypeIndex_tblPartType = Me.Relations("FK_tblFeatureTypeIndex_tblPartType")
        Me.relationFK_tblFeatureTypeIndex_tblFeatureType = Me.Relations("FK_tblFeatureTypeIndex_tblFeatureType")
        Me.relationFK_tblKeyIndex_tblFeatureType = Me.Relations("FK_tblKeyIndex_tblFeatureType")
        Me.relationFK_tblKeyIndex_tblKey = Me.Relations("FK_tblKeyIndex_tblKey")
        Me.relationFK_tblProcess_tblESPUnit = Me.Relations("FK_tblProcess_tblESPUnit")
        Me.relationFK_tblProcessIndex_tblProcess1 = Me.Relations("FK_tblProcessIndex_tblProcess1")
        Me.relationFK_tblProcessIndex_tblFeatureCase = Me.Relations("FK_tblProcessIndex_tblFeatureCase")
        Me.relationFK_tblProcessMaterialGroupIndex_tblProcess = Me.Relations("FK_tblProcessMaterialGroupIndex_tblProcess")
        Me.relationFK_tblProcessStep_tblProcess = Me.Relations("FK_tblProcessStep_tblProcess")
        Me.relationProcessStep_FK00 = Me.Relations("ProcessStep_FK00")
        Me.relationFK_tblProcessStep_tblProcessStepParameter = Me.Relations("FK_tblProcessStep_tblProcessStepParameter")
        Me.relationFK_tblValue_tblKey = Me.Relations("FK_tblValue_tblKey")
        Me.relationFK_tblValueIndex_tblValue = Me.Relations("FK_tblValueIndex_tblValue")
        Me.relationFK_tblValueIndex_tblFeatureCase1 = Me.Relations("FK_tblValueIndex_tblFeatureCase1")
        Me.relationFK_tblValueVariable_tblKey1 = Me.Relations("FK_tblValueVariable_tblKey1")
        Me.relationFK_tblValueVariable_tblValue = Me.Relations("FK_tblValueVariable_tblValue")
    End Sub
    
End Class
End Namespace
