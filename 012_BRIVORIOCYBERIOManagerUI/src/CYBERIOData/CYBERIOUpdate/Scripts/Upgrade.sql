-- CYBERIO knowledge-base schema and the fixed rows the code expects.
-- Run by 012's DatabaseSetup (RunUpdateScript) against the CYBERIO database: the text is split at
-- lines that hold only GO and each part runs as one batch. Every part can run again on an existing
-- database: tables are created only where missing and fixed rows only added where missing.
-- Columns follow the fld<Column>_tbl<Table> names of 010's SQL; values of the fixed rows come from
-- 010's enums (SecurityUtilities.DBApplication/UserPermission, DataBaseConstants.SysUnit,
-- espFeatureType and dbTechCategory).

IF OBJECT_ID(N'dbo.tblApplication', N'U') IS NULL
CREATE TABLE [dbo].[tblApplication] (
    [fldpkId_tblApplication] INT NOT NULL,
    [fldName_tblApplication] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblApplication] PRIMARY KEY CLUSTERED ([fldpkId_tblApplication])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblDatabaseRights', N'U') IS NULL
CREATE TABLE [dbo].[tblDatabaseRights] (
    [fldpkId_tblDatabaseRights] INT NOT NULL,
    [fldName_tblDatabaseRights] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblDatabaseRights] PRIMARY KEY CLUSTERED ([fldpkId_tblDatabaseRights])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblDatabaseUsers', N'U') IS NULL
CREATE TABLE [dbo].[tblDatabaseUsers] (
    [fldpkId_tblDatabaseUsers] NVARCHAR(50) NOT NULL,
    [fldFkRights_tblDatabaseUsers] INT NOT NULL,
    [fldApplication_tblDatabaseUsers] INT NOT NULL,
    CONSTRAINT [PK_tblDatabaseUsers] PRIMARY KEY CLUSTERED ([fldpkId_tblDatabaseUsers], [fldApplication_tblDatabaseUsers])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblSecurity', N'U') IS NULL
CREATE TABLE [dbo].[tblSecurity] (
    [fldpkId_tblSecurity] INT NOT NULL,
    [fldpkAdminPassword_tblSecurity] NVARCHAR(50) NULL,
    [fldStatus_tblSecurity] BIT NOT NULL,
    CONSTRAINT [PK_tblSecurity] PRIMARY KEY CLUSTERED ([fldpkId_tblSecurity])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblDatabaseProperties', N'U') IS NULL
CREATE TABLE [dbo].[tblDatabaseProperties] (
    [fldVersion_tblDatabaseProperties] INT NOT NULL,
    [fldBuild_tblDatabaseProperties] INT NOT NULL,
    CONSTRAINT [PK_tblDatabaseProperties] PRIMARY KEY CLUSTERED ([fldVersion_tblDatabaseProperties])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblESPUnit', N'U') IS NULL
CREATE TABLE [dbo].[tblESPUnit] (
    [fldpkID_tblESPUnit] INT NOT NULL,
    [fldName_tblESPUnit] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblESPUnit] PRIMARY KEY CLUSTERED ([fldpkID_tblESPUnit])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblESPFeatureType', N'U') IS NULL
CREATE TABLE [dbo].[tblESPFeatureType] (
    [fldpkID_tblESPFeatureType] INT NOT NULL,
    [fldName_tblESPFeatureType] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblESPFeatureType] PRIMARY KEY CLUSTERED ([fldpkID_tblESPFeatureType])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblTechnologyType', N'U') IS NULL
CREATE TABLE [dbo].[tblTechnologyType] (
    [fldpkID_tlbTechnologyType] INT NOT NULL,
    [fldName_tlbTechnologyType] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblTechnologyType] PRIMARY KEY CLUSTERED ([fldpkID_tlbTechnologyType])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblESPCuttingCycle', N'U') IS NULL
CREATE TABLE [dbo].[tblESPCuttingCycle] (
    [fldpkID_tblESPCuttingCycle] INT NOT NULL,
    [fldName_tblESPCuttingCycle] NVARCHAR(100) NULL,
    [fldfkTechnologyType_tlbTechnologyType] INT NULL,
    [fldfkToolType_tlbTechnologyType] INT NULL,
    CONSTRAINT [PK_tblESPCuttingCycle] PRIMARY KEY CLUSTERED ([fldpkID_tblESPCuttingCycle])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblComGeoType', N'U') IS NULL
CREATE TABLE [dbo].[tblComGeoType] (
    [fldpkID_tblComGeoType] INT NOT NULL,
    [fldName_tblComGeoType] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblComGeoType] PRIMARY KEY CLUSTERED ([fldpkID_tblComGeoType])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblCuttingToolCustomGeometryType', N'U') IS NULL
CREATE TABLE [dbo].[tblCuttingToolCustomGeometryType] (
    [fldPKId_tblCuttingToolCustomGeometryType] INT NOT NULL,
    [fldName_tblCuttingToolCustomGeometryType] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblCuttingToolCustomGeometryType] PRIMARY KEY CLUSTERED ([fldPKId_tblCuttingToolCustomGeometryType])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblCuttingTool', N'U') IS NULL
CREATE TABLE [dbo].[tblCuttingTool] (
    [fldpkID_tblCuttingTool] UNIQUEIDENTIFIER NOT NULL,
    [fldfkESPCuttingCycleID_tblCuttingTool] INT NULL,
    CONSTRAINT [PK_tblCuttingTool] PRIMARY KEY CLUSTERED ([fldpkID_tblCuttingTool])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblCuttingToolParameter', N'U') IS NULL
CREATE TABLE [dbo].[tblCuttingToolParameter] (
    [fldfkCuttingToolId_tblCuttingToolParameter] UNIQUEIDENTIFIER NOT NULL,
    [fldCLFileCode_tblCuttingToolParameter] INT NOT NULL,
    [fldValue_tblCuttingToolParameter] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblCuttingToolParameter] PRIMARY KEY CLUSTERED ([fldfkCuttingToolId_tblCuttingToolParameter], [fldCLFileCode_tblCuttingToolParameter])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblCuttingToolGeometry', N'U') IS NULL
CREATE TABLE [dbo].[tblCuttingToolGeometry] (
    [fldPKId_tblCuttingToolGeometry] INT IDENTITY(1,1) NOT NULL,
    [fldCuttingToolId_tblCuttingToolGeometry] UNIQUEIDENTIFIER NOT NULL,
    [fldComGeoType_tblCuttingToolGeometry] INT NULL,
    [fldSPx_tblCuttingToolGeometry] FLOAT NULL,
    [fldSPy_tblCuttingToolGeometry] FLOAT NULL,
    [fldSPz_tblCuttingToolGeometry] FLOAT NULL,
    [fldEPx_tblCuttingToolGeometry] FLOAT NULL,
    [fldEPy_tblCuttingToolGeometry] FLOAT NULL,
    [fldEPz_tblCuttingToolGeometry] FLOAT NULL,
    [fldCPx_tblCuttingToolGeometry] FLOAT NULL,
    [fldCPy_tblCuttingToolGeometry] FLOAT NULL,
    [fldCPz_tblCuttingToolGeometry] FLOAT NULL,
    [fldRadius_tblCuttingToolGeometry] FLOAT NULL,
    [fldStartAngle_tblCuttingToolGeometry] FLOAT NULL,
    [fldEndAngle_tblCuttingToolGeometry] FLOAT NULL,
    [fldCustomType_tblCuttingToolGeometry] INT NULL,
    CONSTRAINT [PK_tblCuttingToolGeometry] PRIMARY KEY CLUSTERED ([fldPKId_tblCuttingToolGeometry])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblCuttingToolGroup', N'U') IS NULL
CREATE TABLE [dbo].[tblCuttingToolGroup] (
    [fldpkNameIdentifierID_tblCuttingToolGroup] UNIQUEIDENTIFIER NOT NULL,
    [fldName_tblCuttingToolGroup] NVARCHAR(100) NULL,
    [fldDescription_tblCuttingToolGroup] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblCuttingToolGroup] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblCuttingToolGroup])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblCuttingToolGroupIndex', N'U') IS NULL
CREATE TABLE [dbo].[tblCuttingToolGroupIndex] (
    [fldpkCuttingToolID_tblCuttingToolGroupIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldpkCuttingToolGroupID_tblCuttingToolGroupIndex] UNIQUEIDENTIFIER NOT NULL,
    CONSTRAINT [PK_tblCuttingToolGroupIndex] PRIMARY KEY CLUSTERED ([fldpkCuttingToolID_tblCuttingToolGroupIndex], [fldpkCuttingToolGroupID_tblCuttingToolGroupIndex])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblDefaultTech', N'U') IS NULL
CREATE TABLE [dbo].[tblDefaultTech] (
    [fldpkNameIdentifierID_tblDefaultTech] UNIQUEIDENTIFIER NOT NULL,
    [fldfkUnitID_tblDefaultTech] INT NULL,
    [fldName_tblDefaultTech] NVARCHAR(100) NULL,
    [fldfkDescription_tblDefaultTech] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblDefaultTech] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblDefaultTech])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblDefaultTechStep', N'U') IS NULL
CREATE TABLE [dbo].[tblDefaultTechStep] (
    [fldPKNameIdentifierId_tblDefaultTechStep] UNIQUEIDENTIFIER NOT NULL,
    [fldfkDefaultTechId_tblDefaultTechStep] UNIQUEIDENTIFIER NULL,
    [fldESPCuttingCycleId_tblDefaultTechStep] INT NULL,
    [fldName_tblDefaultTechStep] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblDefaultTechStep] PRIMARY KEY CLUSTERED ([fldPKNameIdentifierId_tblDefaultTechStep])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblDefaultTechStepParameter', N'U') IS NULL
CREATE TABLE [dbo].[tblDefaultTechStepParameter] (
    [fldPkDefaultTechStepID_tblDefaultTechStepParameter] UNIQUEIDENTIFIER NOT NULL,
    [fldPkCLFileCode_tblDefaultTechStepParameter] INT NOT NULL,
    [fldValue_tblDefaultTechStepParameter] NVARCHAR(MAX) NULL,
    [fldHidden_tblDefaultTechStepParameter] BIT NULL,
    [fldLocked_tblDefaultTechStepParameter] BIT NULL,
    [fldExpression_tblDefaultTechStepParameter] NVARCHAR(MAX) NULL,
    [fldCaption_tblDefaultTechStepParameter] NVARCHAR(255) NULL,
    CONSTRAINT [PK_tblDefaultTechStepParameter] PRIMARY KEY CLUSTERED ([fldPkDefaultTechStepID_tblDefaultTechStepParameter], [fldPkCLFileCode_tblDefaultTechStepParameter])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblPartType', N'U') IS NULL
CREATE TABLE [dbo].[tblPartType] (
    [fldpkNameIdentifierID_tblPartType] UNIQUEIDENTIFIER NOT NULL,
    [fldName_tblPartType] NVARCHAR(100) NULL,
    [fldDescription_tblPartType] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblPartType] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblPartType])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblFeatureType', N'U') IS NULL
CREATE TABLE [dbo].[tblFeatureType] (
    [fldpkNameIdentifierID_tblFeatureType] UNIQUEIDENTIFIER NOT NULL,
    [fldfkESPFeatureTypeID_tblFeatureType] INT NULL,
    [fldfkUnitID_tblFeatureType] INT NULL,
    [fldName_tblFeatureType] NVARCHAR(100) NULL,
    [fldDescription_tblFeatureType] NVARCHAR(MAX) NULL,
    [fldRecognitionRules_tblFeatureType] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblFeatureType] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblFeatureType])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblFeatureTypeIndex', N'U') IS NULL
CREATE TABLE [dbo].[tblFeatureTypeIndex] (
    [fldpkPartTypeID_tblFeatureTypeIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldpkFeatureTypeID_tblFeatureTypeIndex] UNIQUEIDENTIFIER NOT NULL,
    CONSTRAINT [PK_tblFeatureTypeIndex] PRIMARY KEY CLUSTERED ([fldpkPartTypeID_tblFeatureTypeIndex], [fldpkFeatureTypeID_tblFeatureTypeIndex])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblKey', N'U') IS NULL
CREATE TABLE [dbo].[tblKey] (
    [fldpkNameIdentifierID_tblKey] UNIQUEIDENTIFIER NOT NULL,
    [fldName_tblKey] NVARCHAR(100) NULL,
    [fldCaption_tblKey] NVARCHAR(255) NULL,
    [fldDescription_tblKey] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblKey] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblKey])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblKeyIndex', N'U') IS NULL
CREATE TABLE [dbo].[tblKeyIndex] (
    [fldpkFeatureTypeID_tblKeyIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldpkKeyID_tblKeyIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldPriority_tblKeyIndex] INT NULL,
    CONSTRAINT [PK_tblKeyIndex] PRIMARY KEY CLUSTERED ([fldpkFeatureTypeID_tblKeyIndex], [fldpkKeyID_tblKeyIndex])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblValue', N'U') IS NULL
CREATE TABLE [dbo].[tblValue] (
    [fldpkNameIdentifierID_tblValue] UNIQUEIDENTIFIER NOT NULL,
    [fldfkKeyID_tblValue] UNIQUEIDENTIFIER NULL,
    [fldName_tblValue] NVARCHAR(100) NULL,
    [fldPriority_tblValue] INT NULL,
    [fldRecognitionRules_tblValue] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblValue] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblValue])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblValueVariable', N'U') IS NULL
CREATE TABLE [dbo].[tblValueVariable] (
    [fldpkKeyID_tblValueVariable] UNIQUEIDENTIFIER NOT NULL,
    [fldpkValueID_tblValueVariable] UNIQUEIDENTIFIER NOT NULL,
    [fldVariableName_tblValueVariable] NVARCHAR(100) NOT NULL,
    [fldVariableValue_tblValueVariable] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblValueVariable] PRIMARY KEY CLUSTERED ([fldpkKeyID_tblValueVariable], [fldpkValueID_tblValueVariable], [fldVariableName_tblValueVariable])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblFeatureCase', N'U') IS NULL
CREATE TABLE [dbo].[tblFeatureCase] (
    [fldpkFeatureCaseId_tblFeatureCase] UNIQUEIDENTIFIER NOT NULL,
    [fldfkFeatureTypeId_tblFeatureCase] UNIQUEIDENTIFIER NULL,
    [FldIntId_tblFeatureCase] INT IDENTITY(1,1) NOT NULL,
    CONSTRAINT [PK_tblFeatureCase] PRIMARY KEY CLUSTERED ([fldpkFeatureCaseId_tblFeatureCase])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblValueIndex', N'U') IS NULL
CREATE TABLE [dbo].[tblValueIndex] (
    [fldpkValueId_tblValueIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldpkFeatureCaseId_tblValueIndex] UNIQUEIDENTIFIER NOT NULL,
    CONSTRAINT [PK_tblValueIndex] PRIMARY KEY CLUSTERED ([fldpkValueId_tblValueIndex], [fldpkFeatureCaseId_tblValueIndex])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblProcess', N'U') IS NULL
CREATE TABLE [dbo].[tblProcess] (
    [fldpkNameIdentifierID_tblProcess] UNIQUEIDENTIFIER NOT NULL,
    [fldfkUnitID_tblProcess] INT NULL,
    [fldName_tblProcess] NVARCHAR(100) NULL,
    [fldDescription_tblProcess] NVARCHAR(MAX) NULL,
    [fldRule_tblProcess] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblProcess] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblProcess])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblProcessIndex', N'U') IS NULL
CREATE TABLE [dbo].[tblProcessIndex] (
    [fldpkProcessIndexId_tblProcessIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldpkFeatureCaseId_tblProcessIndex] UNIQUEIDENTIFIER NOT NULL,
    CONSTRAINT [PK_tblProcessIndex] PRIMARY KEY CLUSTERED ([fldpkProcessIndexId_tblProcessIndex], [fldpkFeatureCaseId_tblProcessIndex])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblProcessStep', N'U') IS NULL
CREATE TABLE [dbo].[tblProcessStep] (
    [fldpkNameIdentifierID_tblProcessStep] UNIQUEIDENTIFIER NOT NULL,
    [fldfkProcessID_tblProcessStep] UNIQUEIDENTIFIER NULL,
    [fldfkESPCuttingCycleID_tblProcessStep] INT NULL,
    [fldPriority_tblProcessStep] INT NULL,
    [fldName_tblProcessStep] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblProcessStep] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblProcessStep])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblProcessStepParameter', N'U') IS NULL
CREATE TABLE [dbo].[tblProcessStepParameter] (
    [fldfkProcessStepID_tblProcessStepParameter] UNIQUEIDENTIFIER NOT NULL,
    [fldCLFileCode_tblProcessStepParameter] INT NOT NULL,
    [fldValue_tblProcessStepParameter] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblProcessStepParameter] PRIMARY KEY CLUSTERED ([fldfkProcessStepID_tblProcessStepParameter], [fldCLFileCode_tblProcessStepParameter])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblProcessMaterialClassIndex', N'U') IS NULL
CREATE TABLE [dbo].[tblProcessMaterialClassIndex] (
    [fldpkProcessId_tblProcessMaterialClassIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldpkMaterialClassId_tblProcessMaterialClassIndex] UNIQUEIDENTIFIER NOT NULL,
    CONSTRAINT [PK_tblProcessMaterialClassIndex] PRIMARY KEY CLUSTERED ([fldpkProcessId_tblProcessMaterialClassIndex], [fldpkMaterialClassId_tblProcessMaterialClassIndex])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblPartMaterialStandard', N'U') IS NULL
CREATE TABLE [dbo].[tblPartMaterialStandard] (
    [fldNameIdentifierId_tblPartMaterialStandard] UNIQUEIDENTIFIER NOT NULL,
    [fldName_tblPartMaterialStandard] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblPartMaterialStandard] PRIMARY KEY CLUSTERED ([fldNameIdentifierId_tblPartMaterialStandard])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblPartMaterial', N'U') IS NULL
CREATE TABLE [dbo].[tblPartMaterial] (
    [fldpkNameIdentifierID_tblPartMaterial] UNIQUEIDENTIFIER NOT NULL,
    [fldfkPartMaterialStandardId_tblPartMaterial] UNIQUEIDENTIFIER NULL,
    [fldUserFlag_tblPartMaterial] INT NULL,
    [fldName_tblPartMaterial] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblPartMaterial] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblPartMaterial])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblPartMaterialClass', N'U') IS NULL
CREATE TABLE [dbo].[tblPartMaterialClass] (
    [fldpkNameIdentifierID_tblPartMaterialClass] UNIQUEIDENTIFIER NOT NULL,
    [fldStandard_tblPartMaterialClass] UNIQUEIDENTIFIER NULL,
    [FldDataSource_tblPartMaterialClass] INT NULL,
    [fldName_tblPartMaterialClass] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblPartMaterialClass] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblPartMaterialClass])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblPartMaterialCondition', N'U') IS NULL
CREATE TABLE [dbo].[tblPartMaterialCondition] (
    [fldpkNameIdentifierID_tblPartMaterialCondition] UNIQUEIDENTIFIER NOT NULL,
    [fldStandard_tblPartMaterialCondition] UNIQUEIDENTIFIER NULL,
    [fldName_tblPartMaterialCondition] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblPartMaterialCondition] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblPartMaterialCondition])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblPartMaterialGroup', N'U') IS NULL
CREATE TABLE [dbo].[tblPartMaterialGroup] (
    [fldpkID_tblPartMaterialGroup] UNIQUEIDENTIFIER NOT NULL,
    [fldfkPartMaterialClassID_tblPartMaterialGroup] UNIQUEIDENTIFIER NULL,
    [fldfkPartMaterialConditionID_tblPartMaterialGroup] UNIQUEIDENTIFIER NULL,
    [fldStandard_tblPartMaterialGroup] UNIQUEIDENTIFIER NULL,
    CONSTRAINT [PK_tblPartMaterialGroup] PRIMARY KEY CLUSTERED ([fldpkID_tblPartMaterialGroup])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblPartMaterialIndex', N'U') IS NULL
CREATE TABLE [dbo].[tblPartMaterialIndex] (
    [fldpkPartmaterialId_tblPartMaterialIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldpkPartmaterialGroupId_tblPartMaterialIndex] UNIQUEIDENTIFIER NOT NULL,
    [fldStandard_tblPartMaterialIndex] UNIQUEIDENTIFIER NULL,
    CONSTRAINT [PK_tblPartMaterialIndex] PRIMARY KEY CLUSTERED ([fldpkPartmaterialId_tblPartMaterialIndex], [fldpkPartmaterialGroupId_tblPartMaterialIndex])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblOperation', N'U') IS NULL
CREATE TABLE [dbo].[tblOperation] (
    [fldpkNameIdentifierID_tblOperation] UNIQUEIDENTIFIER NOT NULL,
    [fldStandard_tblOperation] UNIQUEIDENTIFIER NULL,
    [fldName_tblOperation] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblOperation] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblOperation])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblCutterMaterial', N'U') IS NULL
CREATE TABLE [dbo].[tblCutterMaterial] (
    [fldpkNameIdentifierID_tblCutterMaterial] UNIQUEIDENTIFIER NOT NULL,
    [fldStandard_tblCutterMaterial] UNIQUEIDENTIFIER NULL,
    [fldName_tblCutterMaterial] NVARCHAR(100) NULL,
    CONSTRAINT [PK_tblCutterMaterial] PRIMARY KEY CLUSTERED ([fldpkNameIdentifierID_tblCutterMaterial])
) ON [PRIMARY]
GO

IF OBJECT_ID(N'dbo.tblSpeedFeedData', N'U') IS NULL
CREATE TABLE [dbo].[tblSpeedFeedData] (
    [fldpkID_tblSpeedFeedData] UNIQUEIDENTIFIER NOT NULL,
    [fldfkPartMaterialGroupID_tblSpeedFeedData] UNIQUEIDENTIFIER NULL,
    [fldfkOperationID_tblSpeedFeedData] UNIQUEIDENTIFIER NULL,
    [fldfkCutterMaterialID_tblSpeedFeedData] UNIQUEIDENTIFIER NULL,
    [fldStandard_tblSpeedFeedData] UNIQUEIDENTIFIER NULL,
    [fldCutDepthInch_tblSpeedFeedData] FLOAT NULL,
    [fldCutDepthMetric_tblSpeedFeedData] FLOAT NULL,
    [fldCutDepthRadialInch_tblSpeedFeedData] FLOAT NULL,
    [fldCutDepthRadialMetric_tblSpeedFeedData] FLOAT NULL,
    [fldSpeed_tblSpeedFeedData] FLOAT NULL,
    [fldFeed_tblSpeedFeedData] FLOAT NULL,
    [fldSpeedMetric_tblSpeedFeedData] FLOAT NULL,
    [fldFeedMetric_tblSpeedFeedData] FLOAT NULL,
    [fld_UnitPower] FLOAT NULL,
    [fld_Note] NVARCHAR(MAX) NULL,
    CONSTRAINT [PK_tblSpeedFeedData] PRIMARY KEY CLUSTERED ([fldpkID_tblSpeedFeedData])
) ON [PRIMARY]
GO

-- Fixed rows. tblESPCuttingCycle gets none here: its rows are the host's technology types (the
-- host's espTechnologyType value, its name, its category from tblTechnologyType and its tool type),
-- whose numbers the code does not hold; they come in with the constants of the data import that
-- setup runs after this script (ProcessConstants).

INSERT INTO tblApplication (fldpkId_tblApplication, fldName_tblApplication)
SELECT 1, N'Part Feature KB Manager' WHERE NOT EXISTS (SELECT * FROM tblApplication WHERE fldpkId_tblApplication = 1)
GO

INSERT INTO tblApplication (fldpkId_tblApplication, fldName_tblApplication)
SELECT 2, N'Speeds Feeds KB Manager' WHERE NOT EXISTS (SELECT * FROM tblApplication WHERE fldpkId_tblApplication = 2)
GO

INSERT INTO tblApplication (fldpkId_tblApplication, fldName_tblApplication)
SELECT 3, N'Default Process Manager' WHERE NOT EXISTS (SELECT * FROM tblApplication WHERE fldpkId_tblApplication = 3)
GO

INSERT INTO tblApplication (fldpkId_tblApplication, fldName_tblApplication)
SELECT 4, N'Process KB Manager' WHERE NOT EXISTS (SELECT * FROM tblApplication WHERE fldpkId_tblApplication = 4)
GO

INSERT INTO tblApplication (fldpkId_tblApplication, fldName_tblApplication)
SELECT 5, N'Cutting Tool KB Manager' WHERE NOT EXISTS (SELECT * FROM tblApplication WHERE fldpkId_tblApplication = 5)
GO

INSERT INTO tblDatabaseRights (fldpkId_tblDatabaseRights, fldName_tblDatabaseRights)
SELECT 1, N'Read only' WHERE NOT EXISTS (SELECT * FROM tblDatabaseRights WHERE fldpkId_tblDatabaseRights = 1)
GO

INSERT INTO tblDatabaseRights (fldpkId_tblDatabaseRights, fldName_tblDatabaseRights)
SELECT 2, N'Read\Update' WHERE NOT EXISTS (SELECT * FROM tblDatabaseRights WHERE fldpkId_tblDatabaseRights = 2)
GO

INSERT INTO tblDatabaseRights (fldpkId_tblDatabaseRights, fldName_tblDatabaseRights)
SELECT 3, N'Read\Update\Insert\Delete' WHERE NOT EXISTS (SELECT * FROM tblDatabaseRights WHERE fldpkId_tblDatabaseRights = 3)
GO

INSERT INTO tblDatabaseRights (fldpkId_tblDatabaseRights, fldName_tblDatabaseRights)
SELECT 4, N'All' WHERE NOT EXISTS (SELECT * FROM tblDatabaseRights WHERE fldpkId_tblDatabaseRights = 4)
GO

INSERT INTO tblSecurity (fldpkId_tblSecurity, fldpkAdminPassword_tblSecurity, fldStatus_tblSecurity)
SELECT 1, N'', 0 WHERE NOT EXISTS (SELECT * FROM tblSecurity WHERE fldpkId_tblSecurity = 1)
GO

INSERT INTO tblDatabaseProperties (fldVersion_tblDatabaseProperties, fldBuild_tblDatabaseProperties)
SELECT 0, 0 WHERE NOT EXISTS (SELECT * FROM tblDatabaseProperties)
GO

INSERT INTO tblESPUnit (fldpkID_tblESPUnit, fldName_tblESPUnit)
SELECT 1, N'Neutral' WHERE NOT EXISTS (SELECT * FROM tblESPUnit WHERE fldpkID_tblESPUnit = 1)
GO

INSERT INTO tblESPUnit (fldpkID_tblESPUnit, fldName_tblESPUnit)
SELECT 70, N'Inch' WHERE NOT EXISTS (SELECT * FROM tblESPUnit WHERE fldpkID_tblESPUnit = 70)
GO

INSERT INTO tblESPUnit (fldpkID_tblESPUnit, fldName_tblESPUnit)
SELECT 71, N'Metric' WHERE NOT EXISTS (SELECT * FROM tblESPUnit WHERE fldpkID_tblESPUnit = 71)
GO

INSERT INTO tblESPFeatureType (fldpkID_tblESPFeatureType, fldName_tblESPFeatureType)
SELECT 6, N'Chain Feature' WHERE NOT EXISTS (SELECT * FROM tblESPFeatureType WHERE fldpkID_tblESPFeatureType = 6)
GO

INSERT INTO tblESPFeatureType (fldpkID_tblESPFeatureType, fldName_tblESPFeatureType)
SELECT 7, N'PTOP Feature' WHERE NOT EXISTS (SELECT * FROM tblESPFeatureType WHERE fldpkID_tblESPFeatureType = 7)
GO

INSERT INTO tblESPFeatureType (fldpkID_tblESPFeatureType, fldName_tblESPFeatureType)
SELECT 11, N'Feature Set' WHERE NOT EXISTS (SELECT * FROM tblESPFeatureType WHERE fldpkID_tblESPFeatureType = 11)
GO

INSERT INTO tblESPFeatureType (fldpkID_tblESPFeatureType, fldName_tblESPFeatureType)
SELECT 1001, N'Draft Conic Feature' WHERE NOT EXISTS (SELECT * FROM tblESPFeatureType WHERE fldpkID_tblESPFeatureType = 1001)
GO

INSERT INTO tblESPFeatureType (fldpkID_tblESPFeatureType, fldName_tblESPFeatureType)
SELECT 1002, N'Ruled Feature' WHERE NOT EXISTS (SELECT * FROM tblESPFeatureType WHERE fldpkID_tblESPFeatureType = 1002)
GO

INSERT INTO tblESPFeatureType (fldpkID_tblESPFeatureType, fldName_tblESPFeatureType)
SELECT 1003, N'Free Form Feature' WHERE NOT EXISTS (SELECT * FROM tblESPFeatureType WHERE fldpkID_tblESPFeatureType = 1003)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 11, N'Solid Turn Traditional' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 11)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 12, N'Solid Mill Turn Traditional' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 12)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 13, N'Solid Mill Turn Production' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 13)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 7, N'Solid Mill Free Form' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 7)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 6, N'Solid Mill Traditional' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 6)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 8, N'Solid Mill Production' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 8)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 41, N'Solid Wire Talvevio' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 41)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 48, N'Solid Wire Selvotro' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 48)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 49, N'Solid Wire Mitsubishi' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 49)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 43, N'Solid Wire Lorvalor' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 43)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 44, N'Solid Wire Fanuc' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 44)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 50, N'Solid Wire Dordatra' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 50)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 51, N'Solid Wire Norrato' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 51)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 102, N'Milling Tool' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 102)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 103, N'Turning Tool' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 103)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 111, N'Solid Turn Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 111)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 101, N'Solid Mill Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 101)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 141, N'Solid Wire Talvevio Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 141)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 148, N'Solid Wire Selvotro Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 148)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 149, N'Solid Wire Mitsubishi Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 149)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 143, N'Solid Wire Lorvalor Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 143)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 144, N'Solid Wire Fanuc Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 144)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 104, N'Solid Wire Generic Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 104)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 150, N'Solid Wire Dordatra Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 150)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 151, N'Solid Wire Norrato Technology Insert' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 151)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 5000, N'Obsolete' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 5000)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 58, N'Solid Mill Mold' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 58)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 59, N'Solid Mill Mold 5x' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 59)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 60, N'Solid Mill Turn Mold' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 60)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 61, N'Solid Mill Turn Mold 5x' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 61)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 4, N'Solid Wire Generic' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 4)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 5, N'Solid Wire Platinum' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 5)
GO

INSERT INTO tblTechnologyType (fldpkID_tlbTechnologyType, fldName_tlbTechnologyType)
SELECT 63, N'Solid Wire Rotary Work' WHERE NOT EXISTS (SELECT * FROM tblTechnologyType WHERE fldpkID_tlbTechnologyType = 63)
GO
