-- Knowledge-base rows for the technology editor (023) on techeditor.xml: a metric default-technology
-- group with a drilling step whose total depth (176) is 12; a document names the group in its
-- reserved custom property espRCPTAdditional2. Run on database CYBERIO after 012's schema script; each row is
-- written afresh.
DELETE FROM tblDefaultTech WHERE fldpkNameIdentifierID_tblDefaultTech = '{7e1c0a4d-0001-4d2a-8c3e-000000000001}'
INSERT INTO tblDefaultTech (fldpkNameIdentifierID_tblDefaultTech, fldfkUnitID_tblDefaultTech, fldName_tblDefaultTech, fldfkDescription_tblDefaultTech) VALUES ('{7e1c0a4d-0001-4d2a-8c3e-000000000001}', 71, 'Editor defaults', '')
DELETE FROM tblDefaultTechStep WHERE fldPKNameIdentifierId_tblDefaultTechStep = '{7e1c0a4d-0002-4d2a-8c3e-000000000002}'
INSERT INTO tblDefaultTechStep (fldPKNameIdentifierId_tblDefaultTechStep, fldfkDefaultTechId_tblDefaultTechStep, fldESPCuttingCycleId_tblDefaultTechStep, fldName_tblDefaultTechStep) VALUES ('{7e1c0a4d-0002-4d2a-8c3e-000000000002}', '{7e1c0a4d-0001-4d2a-8c3e-000000000001}', 173, 'Drill')
DELETE FROM tblDefaultTechStepParameter WHERE fldPkDefaultTechStepID_tblDefaultTechStepParameter = '{7e1c0a4d-0002-4d2a-8c3e-000000000002}'
INSERT INTO tblDefaultTechStepParameter (fldPkDefaultTechStepID_tblDefaultTechStepParameter, fldPkCLFileCode_tblDefaultTechStepParameter, fldValue_tblDefaultTechStepParameter, fldHidden_tblDefaultTechStepParameter, fldLocked_tblDefaultTechStepParameter, fldExpression_tblDefaultTechStepParameter, fldCaption_tblDefaultTechStepParameter) VALUES ('{7e1c0a4d-0002-4d2a-8c3e-000000000002}', 176, '12', 0, 0, '', 'Total depth')
-- Speeds and feeds of a side-milling cut (a type of cut of the editor's standard) for any part
-- material and cutter: 100 m/min and 0.05 mm a flute. The page reads the type of cut a technology
-- holds (432) and no standard, class, condition or cutter material (no technology holds them), so it
-- asks for the rows of the empty ids.
DELETE FROM tblPartMaterialStandard WHERE fldNameIdentifierId_tblPartMaterialStandard = '{7e1c0a4d-0003-4d2a-8c3e-000000000003}'
INSERT INTO tblPartMaterialStandard (fldNameIdentifierId_tblPartMaterialStandard, fldName_tblPartMaterialStandard) VALUES ('{7e1c0a4d-0003-4d2a-8c3e-000000000003}', 'Editor standard')
DELETE FROM tblPartMaterialGroup WHERE fldpkID_tblPartMaterialGroup = '{7e1c0a4d-0005-4d2a-8c3e-000000000005}'
INSERT INTO tblPartMaterialGroup (fldpkID_tblPartMaterialGroup, fldfkPartMaterialClassID_tblPartMaterialGroup, fldfkPartMaterialConditionID_tblPartMaterialGroup, fldStandard_tblPartMaterialGroup) VALUES ('{7e1c0a4d-0005-4d2a-8c3e-000000000005}', '{00000000-0000-0000-0000-000000000000}', '{00000000-0000-0000-0000-000000000000}', '{00000000-0000-0000-0000-000000000000}')
DELETE FROM tblOperation WHERE fldpkNameIdentifierID_tblOperation = '{7e1c0a4d-0006-4d2a-8c3e-000000000006}'
INSERT INTO tblOperation (fldpkNameIdentifierID_tblOperation, fldStandard_tblOperation, fldName_tblOperation) VALUES ('{7e1c0a4d-0006-4d2a-8c3e-000000000006}', '{7e1c0a4d-0003-4d2a-8c3e-000000000003}', 'Side milling')
DELETE FROM tblSpeedFeedData WHERE fldpkID_tblSpeedFeedData = '{7e1c0a4d-0008-4d2a-8c3e-000000000008}'
INSERT INTO tblSpeedFeedData (fldpkID_tblSpeedFeedData, fldfkPartMaterialGroupID_tblSpeedFeedData, fldfkOperationID_tblSpeedFeedData, fldfkCutterMaterialID_tblSpeedFeedData, fldStandard_tblSpeedFeedData, fldCutDepthInch_tblSpeedFeedData, fldCutDepthMetric_tblSpeedFeedData, fldCutDepthRadialInch_tblSpeedFeedData, fldCutDepthRadialMetric_tblSpeedFeedData, fldSpeed_tblSpeedFeedData, fldFeed_tblSpeedFeedData, fldSpeedMetric_tblSpeedFeedData, fldFeedMetric_tblSpeedFeedData, fld_UnitPower, fld_Note) VALUES ('{7e1c0a4d-0008-4d2a-8c3e-000000000008}', '{7e1c0a4d-0005-4d2a-8c3e-000000000005}', '{7e1c0a4d-0006-4d2a-8c3e-000000000006}', '{00000000-0000-0000-0000-000000000000}', '{00000000-0000-0000-0000-000000000000}', 0, 0, 0, 0, 330, 0.002, 100, 0.05, 0, '')
