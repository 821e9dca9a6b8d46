-- Knowledge-base rows for the sample document cyberio.xml (058, the knowledge-base extension): a part
-- type with two pocket feature types told apart by their recognition rules and a recess type, a key of the closed
-- pocket with two values, a speed/feed standard with a material class and condition, a type of cut, a cutter material and their drilling speed and feed (6 mm: 100 m/min, 0.1 mm a revolution), and a metric
-- default-technology group with a drilling step (depth 7.5). Run on database CYBERIO after 012's
-- schema script; each row is written afresh.
DELETE FROM tblPartType WHERE fldpkNameIdentifierID_tblPartType = '{5a0c6d1e-0001-4c58-9b1a-0000000000a1}'
INSERT INTO tblPartType (fldpkNameIdentifierID_tblPartType, fldName_tblPartType, fldDescription_tblPartType) VALUES ('{5a0c6d1e-0001-4c58-9b1a-0000000000a1}', 'Housings', 'Milled housings')
DELETE FROM tblFeatureType WHERE fldpkNameIdentifierID_tblFeatureType IN ('{5a0c6d1e-0002-4c58-9b1a-0000000000b1}', '{5a0c6d1e-0002-4c58-9b1a-0000000000b2}', '{5a0c6d1e-0002-4c58-9b1a-0000000000b3}')
INSERT INTO tblFeatureType (fldpkNameIdentifierID_tblFeatureType, fldfkESPFeatureTypeID_tblFeatureType, fldfkUnitID_tblFeatureType, fldName_tblFeatureType, fldDescription_tblFeatureType, fldRecognitionRules_tblFeatureType) VALUES ('{5a0c6d1e-0002-4c58-9b1a-0000000000b1}', 29, 71, 'Closed pocket', '', 'Feature.Name Like "Deep*"')
INSERT INTO tblFeatureType (fldpkNameIdentifierID_tblFeatureType, fldfkESPFeatureTypeID_tblFeatureType, fldfkUnitID_tblFeatureType, fldName_tblFeatureType, fldDescription_tblFeatureType, fldRecognitionRules_tblFeatureType) VALUES ('{5a0c6d1e-0002-4c58-9b1a-0000000000b2}', 29, 71, 'Open pocket', '', 'Feature.Name Like "Shallow*"')
INSERT INTO tblFeatureType (fldpkNameIdentifierID_tblFeatureType, fldfkESPFeatureTypeID_tblFeatureType, fldfkUnitID_tblFeatureType, fldName_tblFeatureType, fldDescription_tblFeatureType, fldRecognitionRules_tblFeatureType) VALUES ('{5a0c6d1e-0002-4c58-9b1a-0000000000b3}', 26, 71, 'Recess', '', 'Feature.Name Like "*recess"')
DELETE FROM tblFeatureTypeIndex WHERE fldpkPartTypeID_tblFeatureTypeIndex = '{5a0c6d1e-0001-4c58-9b1a-0000000000a1}'
INSERT INTO tblFeatureTypeIndex (fldpkPartTypeID_tblFeatureTypeIndex, fldpkFeatureTypeID_tblFeatureTypeIndex) VALUES ('{5a0c6d1e-0001-4c58-9b1a-0000000000a1}', '{5a0c6d1e-0002-4c58-9b1a-0000000000b1}')
INSERT INTO tblFeatureTypeIndex (fldpkPartTypeID_tblFeatureTypeIndex, fldpkFeatureTypeID_tblFeatureTypeIndex) VALUES ('{5a0c6d1e-0001-4c58-9b1a-0000000000a1}', '{5a0c6d1e-0002-4c58-9b1a-0000000000b2}')
INSERT INTO tblFeatureTypeIndex (fldpkPartTypeID_tblFeatureTypeIndex, fldpkFeatureTypeID_tblFeatureTypeIndex) VALUES ('{5a0c6d1e-0001-4c58-9b1a-0000000000a1}', '{5a0c6d1e-0002-4c58-9b1a-0000000000b3}')
DELETE FROM tblKey WHERE fldpkNameIdentifierID_tblKey = '{5a0c6d1e-0003-4c58-9b1a-0000000000c1}'
INSERT INTO tblKey (fldpkNameIdentifierID_tblKey, fldName_tblKey, fldCaption_tblKey, fldDescription_tblKey) VALUES ('{5a0c6d1e-0003-4c58-9b1a-0000000000c1}', 'Corner', 'Corner', '')
DELETE FROM tblKeyIndex WHERE fldpkKeyID_tblKeyIndex = '{5a0c6d1e-0003-4c58-9b1a-0000000000c1}'
INSERT INTO tblKeyIndex (fldpkFeatureTypeID_tblKeyIndex, fldpkKeyID_tblKeyIndex, fldPriority_tblKeyIndex) VALUES ('{5a0c6d1e-0002-4c58-9b1a-0000000000b1}', '{5a0c6d1e-0003-4c58-9b1a-0000000000c1}', 1)
DELETE FROM tblValue WHERE fldfkKeyID_tblValue = '{5a0c6d1e-0003-4c58-9b1a-0000000000c1}'
INSERT INTO tblValue (fldpkNameIdentifierID_tblValue, fldfkKeyID_tblValue, fldName_tblValue, fldPriority_tblValue, fldRecognitionRules_tblValue) VALUES ('{5a0c6d1e-0004-4c58-9b1a-0000000000d1}', '{5a0c6d1e-0003-4c58-9b1a-0000000000c1}', 'Sharp', 1, 'False')
INSERT INTO tblValue (fldpkNameIdentifierID_tblValue, fldfkKeyID_tblValue, fldName_tblValue, fldPriority_tblValue, fldRecognitionRules_tblValue) VALUES ('{5a0c6d1e-0004-4c58-9b1a-0000000000d2}', '{5a0c6d1e-0003-4c58-9b1a-0000000000c1}', 'Round', 2, 'Feature.Name Like "Deep*"')
DELETE FROM tblPartMaterialStandard WHERE fldNameIdentifierId_tblPartMaterialStandard = '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}'
INSERT INTO tblPartMaterialStandard (fldNameIdentifierId_tblPartMaterialStandard, fldName_tblPartMaterialStandard) VALUES ('{5a0c6d1e-0005-4c58-9b1a-0000000000e1}', 'Shop standard')
DELETE FROM tblPartMaterialClass WHERE fldpkNameIdentifierID_tblPartMaterialClass = '{5a0c6d1e-0006-4c58-9b1a-0000000000f1}'
INSERT INTO tblPartMaterialClass (fldpkNameIdentifierID_tblPartMaterialClass, fldStandard_tblPartMaterialClass, FldDataSource_tblPartMaterialClass, fldName_tblPartMaterialClass) VALUES ('{5a0c6d1e-0006-4c58-9b1a-0000000000f1}', '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}', 2, 'Steel')
DELETE FROM tblPartMaterialCondition WHERE fldpkNameIdentifierID_tblPartMaterialCondition = '{5a0c6d1e-0007-4c58-9b1a-000000000101}'
INSERT INTO tblPartMaterialCondition (fldpkNameIdentifierID_tblPartMaterialCondition, fldStandard_tblPartMaterialCondition, fldName_tblPartMaterialCondition) VALUES ('{5a0c6d1e-0007-4c58-9b1a-000000000101}', '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}', 'Annealed')
DELETE FROM tblPartMaterialGroup WHERE fldpkID_tblPartMaterialGroup = '{5a0c6d1e-0008-4c58-9b1a-000000000111}'
INSERT INTO tblPartMaterialGroup (fldpkID_tblPartMaterialGroup, fldfkPartMaterialClassID_tblPartMaterialGroup, fldfkPartMaterialConditionID_tblPartMaterialGroup, fldStandard_tblPartMaterialGroup) VALUES ('{5a0c6d1e-0008-4c58-9b1a-000000000111}', '{5a0c6d1e-0006-4c58-9b1a-0000000000f1}', '{5a0c6d1e-0007-4c58-9b1a-000000000101}', '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}')
DELETE FROM tblOperation WHERE fldStandard_tblOperation = '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}'
INSERT INTO tblOperation (fldpkNameIdentifierID_tblOperation, fldStandard_tblOperation, fldName_tblOperation) VALUES ('{5a0c6d1e-000b-4c58-9b1a-000000000141}', '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}', 'Drilling')
DELETE FROM tblCutterMaterial WHERE fldStandard_tblCutterMaterial = '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}'
INSERT INTO tblCutterMaterial (fldpkNameIdentifierID_tblCutterMaterial, fldStandard_tblCutterMaterial, fldName_tblCutterMaterial) VALUES ('{5a0c6d1e-000c-4c58-9b1a-000000000151}', '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}', 'HSS')
DELETE FROM tblSpeedFeedData WHERE fldpkID_tblSpeedFeedData = '{5a0c6d1e-000d-4c58-9b1a-000000000161}'
INSERT INTO tblSpeedFeedData (fldpkID_tblSpeedFeedData, fldfkPartMaterialGroupID_tblSpeedFeedData, fldfkOperationID_tblSpeedFeedData, fldfkCutterMaterialID_tblSpeedFeedData, fldStandard_tblSpeedFeedData, fldCutDepthInch_tblSpeedFeedData, fldCutDepthMetric_tblSpeedFeedData, fldCutDepthRadialInch_tblSpeedFeedData, fldCutDepthRadialMetric_tblSpeedFeedData, fldSpeed_tblSpeedFeedData, fldFeed_tblSpeedFeedData, fldSpeedMetric_tblSpeedFeedData, fldFeedMetric_tblSpeedFeedData, fld_UnitPower, fld_Note) VALUES ('{5a0c6d1e-000d-4c58-9b1a-000000000161}', '{5a0c6d1e-0008-4c58-9b1a-000000000111}', '{5a0c6d1e-000b-4c58-9b1a-000000000141}', '{5a0c6d1e-000c-4c58-9b1a-000000000151}', '{5a0c6d1e-0005-4c58-9b1a-0000000000e1}', 0.25, 6, 0, 0, 300, 0.004, 100, 0.1, 0, '')
DELETE FROM tblDefaultTech WHERE fldpkNameIdentifierID_tblDefaultTech = '{5a0c6d1e-0009-4c58-9b1a-000000000121}'
INSERT INTO tblDefaultTech (fldpkNameIdentifierID_tblDefaultTech, fldfkUnitID_tblDefaultTech, fldName_tblDefaultTech, fldfkDescription_tblDefaultTech) VALUES ('{5a0c6d1e-0009-4c58-9b1a-000000000121}', 71, 'Metric defaults', '')
DELETE FROM tblDefaultTechStep WHERE fldPKNameIdentifierId_tblDefaultTechStep = '{5a0c6d1e-000a-4c58-9b1a-000000000131}'
INSERT INTO tblDefaultTechStep (fldPKNameIdentifierId_tblDefaultTechStep, fldfkDefaultTechId_tblDefaultTechStep, fldESPCuttingCycleId_tblDefaultTechStep, fldName_tblDefaultTechStep) VALUES ('{5a0c6d1e-000a-4c58-9b1a-000000000131}', '{5a0c6d1e-0009-4c58-9b1a-000000000121}', 173, 'Drill')
DELETE FROM tblDefaultTechStepParameter WHERE fldPkDefaultTechStepID_tblDefaultTechStepParameter = '{5a0c6d1e-000a-4c58-9b1a-000000000131}'
INSERT INTO tblDefaultTechStepParameter (fldPkDefaultTechStepID_tblDefaultTechStepParameter, fldPkCLFileCode_tblDefaultTechStepParameter, fldValue_tblDefaultTechStepParameter, fldHidden_tblDefaultTechStepParameter, fldLocked_tblDefaultTechStepParameter, fldExpression_tblDefaultTechStepParameter, fldCaption_tblDefaultTechStepParameter) VALUES ('{5a0c6d1e-000a-4c58-9b1a-000000000131}', 600, '7.5', 0, 0, '', 'Depth')
