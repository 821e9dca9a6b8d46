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
