Namespace DataSets.PartsFeaturesProcesses
Partial Public Class dsPartsFeaturesProcesses
    Inherits Global.System.Data.DataSet
    Implements IDataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsPartsFeaturesProcesses"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsPartsFeaturesProcesses.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblESPCuttingCycle = New tblESPCuttingCycleDataTable()
        MyBase.Tables.Add(Me.tabletblESPCuttingCycle)
        Me.tabletblESPFeatureType = New tblESPFeatureTypeDataTable()
        MyBase.Tables.Add(Me.tabletblESPFeatureType)
        Me.tabletblFeatureCase = New tblFeatureCaseDataTable()
        MyBase.Tables.Add(Me.tabletblFeatureCase)
        Me.tabletblFeatureType = New tblFeatureTypeDataTable()
        MyBase.Tables.Add(Me.tabletblFeatureType)
        Me.tabletblFeatureTypeIndex = New tblFeatureTypeIndexDataTable()
        MyBase.Tables.Add(Me.tabletblFeatureTypeIndex)
        Me.tabletblKey = New tblKeyDataTable()
        MyBase.Tables.Add(Me.tabletblKey)
        Me.tabletblKeyIndex = New tblKeyIndexDataTable()
        MyBase.Tables.Add(Me.tabletblKeyIndex)
        Me.tabletblPartType = New tblPartTypeDataTable()
        MyBase.Tables.Add(Me.tabletblPartType)
        Me.tabletblProcess = New tblProcessDataTable()
        MyBase.Tables.Add(Me.tabletblProcess)
        Me.tabletblProcessIndex = New tblProcessIndexDataTable()
        MyBase.Tables.Add(Me.tabletblProcessIndex)
        Me.tabletblProcessMaterialClassIndex = New tblProcessMaterialClassIndexDataTable()
        MyBase.Tables.Add(Me.tabletblProcessMaterialClassIndex)
        Me.tabletblProcessStep = New tblProcessStepDataTable()
        MyBase.Tables.Add(Me.tabletblProcessStep)
        Me.tabletblProcessStepParameter = New tblProcessStepParameterDataTable()
        MyBase.Tables.Add(Me.tabletblProcessStepParameter)
        Me.tabletblTechnologyType = New tblTechnologyTypeDataTable()
        MyBase.Tables.Add(Me.tabletblTechnologyType)
        Me.tabletblValue = New tblValueDataTable()
        MyBase.Tables.Add(Me.tabletblValue)
        Me.tabletblValueIndex = New tblValueIndexDataTable()
        MyBase.Tables.Add(Me.tabletblValueIndex)
        Me.tabletblValueVariable = New tblValueVariableDataTable()
        MyBase.Tables.Add(Me.tabletblValueVariable)
        Me.tabletblESPUnit = New tblESPUnitDataTable()
        MyBase.Tables.Add(Me.tabletblESPUnit)
        Dim fkc As System.Data.ForeignKeyConstraint
        fkc = New System.Data.ForeignKeyConstraint("FK_tblESPCuttingCycle_tblTechnologyType", New System.Data.DataColumn() {Me.tabletblTechnologyType.IdColumn}, New System.Data.DataColumn() {Me.tabletblESPCuttingCycle.TechnologyTypeColumn})
        Me.tabletblESPCuttingCycle.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblFeatureCase_tblFeatureType", New System.Data.DataColumn() {Me.tabletblFeatureType.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureCase.FeatureTypeIdColumn})
        Me.tabletblFeatureCase.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FeatureType_FK00", New System.Data.DataColumn() {Me.tabletblESPFeatureType.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureType.ESPFeatureTypeIdColumn})
        Me.tabletblFeatureType.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("tblFeatureType_tblESPUnit", New System.Data.DataColumn() {Me.tabletblESPUnit.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureType.UnitIdColumn})
        Me.tabletblFeatureType.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblFeatureTypeIndex_tblPartType", New System.Data.DataColumn() {Me.tabletblPartType.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureTypeIndex.IdColumn})
        Me.tabletblFeatureTypeIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblFeatureTypeIndex_tblFeatureType", New System.Data.DataColumn() {Me.tabletblFeatureType.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureTypeIndex.FeatureTypeIdColumn})
        Me.tabletblFeatureTypeIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblKeyIndex_tblFeatureType", New System.Data.DataColumn() {Me.tabletblFeatureType.IdColumn}, New System.Data.DataColumn() {Me.tabletblKeyIndex.IdColumn})
        Me.tabletblKeyIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblKeyIndex_tblKey", New System.Data.DataColumn() {Me.tabletblKey.IdColumn}, New System.Data.DataColumn() {Me.tabletblKeyIndex.KeyIdColumn})
        Me.tabletblKeyIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblProcess_tblESPUnit", New System.Data.DataColumn() {Me.tabletblESPUnit.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcess.UnitIdColumn})
        Me.tabletblProcess.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblProcessIndex_tblProcess1", New System.Data.DataColumn() {Me.tabletblProcess.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessIndex.ProcessIndexIdColumn})
        Me.tabletblProcessIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblProcessIndex_tblFeatureCase", New System.Data.DataColumn() {Me.tabletblFeatureCase.FeatureCaseIdColumn}, New System.Data.DataColumn() {Me.tabletblProcessIndex.FeatureCaseIdColumn})
        Me.tabletblProcessIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblProcessMaterialGroupIndex_tblProcess", New System.Data.DataColumn() {Me.tabletblProcess.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessMaterialClassIndex.ProcessIdColumn})
        Me.tabletblProcessMaterialClassIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblProcessStep_tblProcess", New System.Data.DataColumn() {Me.tabletblProcess.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessStep.ProcessIdColumn})
        Me.tabletblProcessStep.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("ProcessStep_FK00", New System.Data.DataColumn() {Me.tabletblESPCuttingCycle.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessStep.ESPCuttingCycleIdColumn})
        Me.tabletblProcessStep.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblProcessStep_tblProcessStepParameter", New System.Data.DataColumn() {Me.tabletblProcessStep.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessStepParameter.ProcessStepIDColumn})
        Me.tabletblProcessStepParameter.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblValue_tblKey", New System.Data.DataColumn() {Me.tabletblKey.IdColumn}, New System.Data.DataColumn() {Me.tabletblValue.KeyIdColumn})
        Me.tabletblValue.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblValueIndex_tblValue", New System.Data.DataColumn() {Me.tabletblValue.IdColumn}, New System.Data.DataColumn() {Me.tabletblValueIndex.IdColumn})
        Me.tabletblValueIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblValueIndex_tblFeatureCase1", New System.Data.DataColumn() {Me.tabletblFeatureCase.FeatureCaseIdColumn}, New System.Data.DataColumn() {Me.tabletblValueIndex.FeatureCaseIdColumn})
        Me.tabletblValueIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblValueVariable_tblKey1", New System.Data.DataColumn() {Me.tabletblKey.IdColumn}, New System.Data.DataColumn() {Me.tabletblValueVariable.KeyIDColumn})
        Me.tabletblValueVariable.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblValueVariable_tblValue", New System.Data.DataColumn() {Me.tabletblValue.IdColumn}, New System.Data.DataColumn() {Me.tabletblValueVariable.ValueIDColumn})
        Me.tabletblValueVariable.Constraints.Add(fkc)
        fkc.AcceptRejectRule = System.Data.AcceptRejectRule.None
        fkc.DeleteRule = System.Data.Rule.Cascade
        fkc.UpdateRule = System.Data.Rule.Cascade
        Me.relationFK_tblESPCuttingCycle_tblTechnologyType = New System.Data.DataRelation("FK_tblESPCuttingCycle_tblTechnologyType", New System.Data.DataColumn() {Me.tabletblTechnologyType.IdColumn}, New System.Data.DataColumn() {Me.tabletblESPCuttingCycle.TechnologyTypeColumn}, False)
        Me.Relations.Add(Me.relationFK_tblESPCuttingCycle_tblTechnologyType)
        Me.relationFK_tblFeatureCase_tblFeatureType = New System.Data.DataRelation("FK_tblFeatureCase_tblFeatureType", New System.Data.DataColumn() {Me.tabletblFeatureType.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureCase.FeatureTypeIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblFeatureCase_tblFeatureType)
        Me.relationFeatureType_FK00 = New System.Data.DataRelation("FeatureType_FK00", New System.Data.DataColumn() {Me.tabletblESPFeatureType.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureType.ESPFeatureTypeIdColumn}, False)
        Me.Relations.Add(Me.relationFeatureType_FK00)
        Me.relationtblFeatureType_tblESPUnit = New System.Data.DataRelation("tblFeatureType_tblESPUnit", New System.Data.DataColumn() {Me.tabletblESPUnit.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureType.UnitIdColumn}, False)
        Me.Relations.Add(Me.relationtblFeatureType_tblESPUnit)
        Me.relationFK_tblFeatureTypeIndex_tblPartType = New System.Data.DataRelation("FK_tblFeatureTypeIndex_tblPartType", New System.Data.DataColumn() {Me.tabletblPartType.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureTypeIndex.IdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblFeatureTypeIndex_tblPartType)
        Me.relationFK_tblFeatureTypeIndex_tblFeatureType = New System.Data.DataRelation("FK_tblFeatureTypeIndex_tblFeatureType", New System.Data.DataColumn() {Me.tabletblFeatureType.IdColumn}, New System.Data.DataColumn() {Me.tabletblFeatureTypeIndex.FeatureTypeIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblFeatureTypeIndex_tblFeatureType)
        Me.relationFK_tblKeyIndex_tblFeatureType = New System.Data.DataRelation("FK_tblKeyIndex_tblFeatureType", New System.Data.DataColumn() {Me.tabletblFeatureType.IdColumn}, New System.Data.DataColumn() {Me.tabletblKeyIndex.IdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblKeyIndex_tblFeatureType)
        Me.relationFK_tblKeyIndex_tblKey = New System.Data.DataRelation("FK_tblKeyIndex_tblKey", New System.Data.DataColumn() {Me.tabletblKey.IdColumn}, New System.Data.DataColumn() {Me.tabletblKeyIndex.KeyIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblKeyIndex_tblKey)
        Me.relationFK_tblProcess_tblESPUnit = New System.Data.DataRelation("FK_tblProcess_tblESPUnit", New System.Data.DataColumn() {Me.tabletblESPUnit.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcess.UnitIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblProcess_tblESPUnit)
        Me.relationFK_tblProcessIndex_tblProcess1 = New System.Data.DataRelation("FK_tblProcessIndex_tblProcess1", New System.Data.DataColumn() {Me.tabletblProcess.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessIndex.ProcessIndexIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblProcessIndex_tblProcess1)
        Me.relationFK_tblProcessIndex_tblFeatureCase = New System.Data.DataRelation("FK_tblProcessIndex_tblFeatureCase", New System.Data.DataColumn() {Me.tabletblFeatureCase.FeatureCaseIdColumn}, New System.Data.DataColumn() {Me.tabletblProcessIndex.FeatureCaseIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblProcessIndex_tblFeatureCase)
        Me.relationFK_tblProcessMaterialGroupIndex_tblProcess = New System.Data.DataRelation("FK_tblProcessMaterialGroupIndex_tblProcess", New System.Data.DataColumn() {Me.tabletblProcess.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessMaterialClassIndex.ProcessIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblProcessMaterialGroupIndex_tblProcess)
        Me.relationFK_tblProcessStep_tblProcess = New System.Data.DataRelation("FK_tblProcessStep_tblProcess", New System.Data.DataColumn() {Me.tabletblProcess.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessStep.ProcessIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblProcessStep_tblProcess)
        Me.relationProcessStep_FK00 = New System.Data.DataRelation("ProcessStep_FK00", New System.Data.DataColumn() {Me.tabletblESPCuttingCycle.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessStep.ESPCuttingCycleIdColumn}, False)
        Me.Relations.Add(Me.relationProcessStep_FK00)
        Me.relationFK_tblProcessStep_tblProcessStepParameter = New System.Data.DataRelation("FK_tblProcessStep_tblProcessStepParameter", New System.Data.DataColumn() {Me.tabletblProcessStep.IdColumn}, New System.Data.DataColumn() {Me.tabletblProcessStepParameter.ProcessStepIDColumn}, False)
        Me.Relations.Add(Me.relationFK_tblProcessStep_tblProcessStepParameter)
        Me.relationFK_tblValue_tblKey = New System.Data.DataRelation("FK_tblValue_tblKey", New System.Data.DataColumn() {Me.tabletblKey.IdColumn}, New System.Data.DataColumn() {Me.tabletblValue.KeyIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblValue_tblKey)
        Me.relationFK_tblValueIndex_tblValue = New System.Data.DataRelation("FK_tblValueIndex_tblValue", New System.Data.DataColumn() {Me.tabletblValue.IdColumn}, New System.Data.DataColumn() {Me.tabletblValueIndex.IdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblValueIndex_tblValue)
        Me.relationFK_tblValueIndex_tblFeatureCase1 = New System.Data.DataRelation("FK_tblValueIndex_tblFeatureCase1", New System.Data.DataColumn() {Me.tabletblFeatureCase.FeatureCaseIdColumn}, New System.Data.DataColumn() {Me.tabletblValueIndex.FeatureCaseIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblValueIndex_tblFeatureCase1)
        Me.relationFK_tblValueVariable_tblKey1 = New System.Data.DataRelation("FK_tblValueVariable_tblKey1", New System.Data.DataColumn() {Me.tabletblKey.IdColumn}, New System.Data.DataColumn() {Me.tabletblValueVariable.KeyIDColumn}, False)
        Me.Relations.Add(Me.relationFK_tblValueVariable_tblKey1)
        Me.relationFK_tblValueVariable_tblValue = New System.Data.DataRelation("FK_tblValueVariable_tblValue", New System.Data.DataColumn() {Me.tabletblValue.IdColumn}, New System.Data.DataColumn() {Me.tabletblValueVariable.ValueIDColumn}, False)
        Me.Relations.Add(Me.relationFK_tblValueVariable_tblValue)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblESPCuttingCycle() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblESPFeatureType() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblFeatureCase() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblFeatureType() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblFeatureTypeIndex() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblKey() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblKeyIndex() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblPartType() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblProcess() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblProcessIndex() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblProcessMaterialClassIndex() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblProcessStep() As Boolean
        Return false
    End Function
    
End Class
End Namespace
