-- Knowledge-base rows of the process manager's sample document (processmanager.xml), run on the
-- CYBERIO database after 012's schema script: the part type, the feature types of the contour and
-- of the holes (metric), one feature case of each, and their processes with their steps.
INSERT INTO tblPartType (fldpkNameIdentifierID_tblPartType, fldName_tblPartType, fldDescription_tblPartType)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000001}', 'Plate', 'Milled plate')
GO
INSERT INTO tblFeatureType (fldpkNameIdentifierID_tblFeatureType, fldfkESPFeatureTypeID_tblFeatureType, fldfkUnitID_tblFeatureType, fldName_tblFeatureType, fldDescription_tblFeatureType, fldRecognitionRules_tblFeatureType)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000011}', 6, 71, 'Outside contour', '', 'True')
GO
INSERT INTO tblFeatureType (fldpkNameIdentifierID_tblFeatureType, fldfkESPFeatureTypeID_tblFeatureType, fldfkUnitID_tblFeatureType, fldName_tblFeatureType, fldDescription_tblFeatureType, fldRecognitionRules_tblFeatureType)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000012}', 7, 71, 'Hole row', '', 'True')
GO
INSERT INTO tblFeatureTypeIndex (fldpkPartTypeID_tblFeatureTypeIndex, fldpkFeatureTypeID_tblFeatureTypeIndex)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000001}', '{5a1c0d3e-0000-4000-8000-000000000011}')
GO
INSERT INTO tblFeatureTypeIndex (fldpkPartTypeID_tblFeatureTypeIndex, fldpkFeatureTypeID_tblFeatureTypeIndex)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000001}', '{5a1c0d3e-0000-4000-8000-000000000012}')
GO
INSERT INTO tblFeatureCase (fldpkFeatureCaseId_tblFeatureCase, fldfkFeatureTypeId_tblFeatureCase)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000021}', '{5a1c0d3e-0000-4000-8000-000000000011}')
GO
INSERT INTO tblFeatureCase (fldpkFeatureCaseId_tblFeatureCase, fldfkFeatureTypeId_tblFeatureCase)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000022}', '{5a1c0d3e-0000-4000-8000-000000000012}')
GO
INSERT INTO tblProcess (fldpkNameIdentifierID_tblProcess, fldfkUnitID_tblProcess, fldName_tblProcess, fldDescription_tblProcess, fldRule_tblProcess)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000031}', 71, 'Rough and finish contour', 'Two passes', 'True')
GO
INSERT INTO tblProcess (fldpkNameIdentifierID_tblProcess, fldfkUnitID_tblProcess, fldName_tblProcess, fldDescription_tblProcess, fldRule_tblProcess)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000032}', 71, 'Contour in one pass', '', 'True')
GO
INSERT INTO tblProcess (fldpkNameIdentifierID_tblProcess, fldfkUnitID_tblProcess, fldName_tblProcess, fldDescription_tblProcess, fldRule_tblProcess)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000033}', 71, 'Drill holes', '', 'True')
GO
INSERT INTO tblProcessIndex (fldpkProcessIndexId_tblProcessIndex, fldpkFeatureCaseId_tblProcessIndex)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000031}', '{5a1c0d3e-0000-4000-8000-000000000021}')
GO
INSERT INTO tblProcessIndex (fldpkProcessIndexId_tblProcessIndex, fldpkFeatureCaseId_tblProcessIndex)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000032}', '{5a1c0d3e-0000-4000-8000-000000000021}')
GO
INSERT INTO tblProcessIndex (fldpkProcessIndexId_tblProcessIndex, fldpkFeatureCaseId_tblProcessIndex)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000033}', '{5a1c0d3e-0000-4000-8000-000000000022}')
GO
INSERT INTO tblProcessStep (fldpkNameIdentifierID_tblProcessStep, fldfkProcessID_tblProcessStep, fldfkESPCuttingCycleID_tblProcessStep, fldPriority_tblProcessStep, fldName_tblProcessStep)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000041}', '{5a1c0d3e-0000-4000-8000-000000000031}', 274, 1, 'Rough contour')
GO
INSERT INTO tblProcessStep (fldpkNameIdentifierID_tblProcessStep, fldfkProcessID_tblProcessStep, fldfkESPCuttingCycleID_tblProcessStep, fldPriority_tblProcessStep, fldName_tblProcessStep)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000042}', '{5a1c0d3e-0000-4000-8000-000000000031}', 274, 2, 'Finish contour')
GO
INSERT INTO tblProcessStep (fldpkNameIdentifierID_tblProcessStep, fldfkProcessID_tblProcessStep, fldfkESPCuttingCycleID_tblProcessStep, fldPriority_tblProcessStep, fldName_tblProcessStep)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000043}', '{5a1c0d3e-0000-4000-8000-000000000032}', 274, 1, 'Contour')
GO
INSERT INTO tblProcessStep (fldpkNameIdentifierID_tblProcessStep, fldfkProcessID_tblProcessStep, fldfkESPCuttingCycleID_tblProcessStep, fldPriority_tblProcessStep, fldName_tblProcessStep)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000044}', '{5a1c0d3e-0000-4000-8000-000000000033}', 173, 1, 'Drill')
GO
INSERT INTO tblProcessStepParameter (fldfkProcessStepID_tblProcessStepParameter, fldCLFileCode_tblProcessStepParameter, fldValue_tblProcessStepParameter)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000041}', 498, 'EM10')
GO
INSERT INTO tblProcessStepParameter (fldfkProcessStepID_tblProcessStepParameter, fldCLFileCode_tblProcessStepParameter, fldValue_tblProcessStepParameter)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000041}', 600, '4')
GO
INSERT INTO tblProcessStepParameter (fldfkProcessStepID_tblProcessStepParameter, fldCLFileCode_tblProcessStepParameter, fldValue_tblProcessStepParameter)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000042}', 498, 'EM10')
GO
INSERT INTO tblProcessStepParameter (fldfkProcessStepID_tblProcessStepParameter, fldCLFileCode_tblProcessStepParameter, fldValue_tblProcessStepParameter)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000042}', 600, '5')
GO
INSERT INTO tblProcessStepParameter (fldfkProcessStepID_tblProcessStepParameter, fldCLFileCode_tblProcessStepParameter, fldValue_tblProcessStepParameter)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000043}', 498, 'EM10')
GO
INSERT INTO tblProcessStepParameter (fldfkProcessStepID_tblProcessStepParameter, fldCLFileCode_tblProcessStepParameter, fldValue_tblProcessStepParameter)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000044}', 498, 'DR6')
GO
INSERT INTO tblProcessStepParameter (fldfkProcessStepID_tblProcessStepParameter, fldCLFileCode_tblProcessStepParameter, fldValue_tblProcessStepParameter)
VALUES ('{5a1c0d3e-0000-4000-8000-000000000044}', 600, '12')
GO
