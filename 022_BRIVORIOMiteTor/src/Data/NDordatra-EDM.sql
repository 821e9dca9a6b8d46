-- Master database of the Dordatra wire-EDM expert system (NDordatra-EDM_Metric.mdb and _Inch.mdb),
-- in its plainest working form: the tables the dialog reads and the controller import writes
-- (columns as ImportOperations.CreateMainDataset and CutsItems make them, lengths in mm), and a few
-- rows along the chain control > machine > machining fluid > wire diameter > wire > workpiece >
-- thickness > machining type > nozzle position > cut settings (surface finish Ry, cut count,
-- precision) > AIC row and cuts. Each row names its parent by the parent's Id. SV and V are integer
-- columns here; the import turns them into Double. The build turns this script into the two files
-- under bin/Data/Technology/Dordatra/CYBERIO, SQLite files that the OleDb stand-in opens.
CREATE TABLE [Control] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description TEXT COLLATE NOCASE, DataIndex INT, DatasourceId INT);
CREATE TABLE [Machine] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description TEXT COLLATE NOCASE, ControlId TEXT COLLATE NOCASE, DatasourceId INT);
CREATE TABLE [MachiningFluid] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description TEXT COLLATE NOCASE, DataIndex INT, MachineId TEXT COLLATE NOCASE, DatasourceId INT);
CREATE TABLE [WireDiameter] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description DOUBLE, DataIndex INT, DatasourceId INT, MachiningFluidId TEXT COLLATE NOCASE);
CREATE TABLE [Wire] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description TEXT COLLATE NOCASE, DatasourceId INT, WireDiameterId TEXT COLLATE NOCASE);
CREATE TABLE [Workpiece] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description TEXT COLLATE NOCASE, DataIndex INT, DatasourceId INT, WireId TEXT COLLATE NOCASE);
CREATE TABLE [Thickness] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description DOUBLE, DataIndex INT, DatasourceId INT, WorkpieceId TEXT COLLATE NOCASE);
CREATE TABLE [MachiningType] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description TEXT COLLATE NOCASE, DatasourceId INT, ThicknessId TEXT COLLATE NOCASE);
CREATE TABLE [NozzlePosition] (Id TEXT COLLATE NOCASE PRIMARY KEY, Description TEXT COLLATE NOCASE, DatasourceId INT, MachiningTypeId TEXT COLLATE NOCASE);
CREATE TABLE [CutSettings] (Id TEXT COLLATE NOCASE PRIMARY KEY, Ry DOUBLE, CutsCount INT, Precision INT, SFCCDigit INT, UpperDice DOUBLE, DownDice DOUBLE, UpperNozzleDiameter DOUBLE, DownNozzleDiameter DOUBLE, UpperNozzleDistance DOUBLE, DownNozzleDistance DOUBLE, Ps1 DOUBLE, Ps2 DOUBLE, Up1 DOUBLE, Up2 DOUBLE, Dn1 DOUBLE, Dn2 DOUBLE, Resistance DOUBLE, TaperOffset DOUBLE, NozzlePositionId TEXT COLLATE NOCASE, Hint TEXT COLLATE NOCASE, DatasourceId INT);
CREATE TABLE [Aic] (Id TEXT COLLATE NOCASE PRIMARY KEY, Param1 TEXT COLLATE NOCASE, Param2 TEXT COLLATE NOCASE, Param3 TEXT COLLATE NOCASE, Param4 TEXT COLLATE NOCASE, Param5 TEXT COLLATE NOCASE, Param6 TEXT COLLATE NOCASE, Param7 TEXT COLLATE NOCASE, Param8 TEXT COLLATE NOCASE, Param9 TEXT COLLATE NOCASE, DatasourceId INT, CutSettingsId TEXT COLLATE NOCASE);
CREATE TABLE [Cuts] (Id TEXT COLLATE NOCASE PRIMARY KEY, CutNumber INT, Precision INT, MCBCode INT, [ON] INT, [OFF] INT, IP INT, HRP INT, MAO INT, SV INT, V INT, SF INT, C INT, PIK INT, CTRL INT, WK INT, WT INT, WS INT, WP INT, PC INT, SK INT, Offset DOUBLE, Ry DOUBLE, VMin DOUBLE, VMax DOUBLE, VLT INT, AMP DOUBLE, CutSettingsId TEXT COLLATE NOCASE, DatasourceId INT);
INSERT INTO [Control] VALUES ('ctl-fw', 'Dordatra FW', 0, 1);
INSERT INTO [Control] VALUES ('ctl-cnc', 'Dordatra CNC', 1, 1);
INSERT INTO [Machine] VALUES ('mc-fw1', 'FW-1', 'ctl-fw', 1);
INSERT INTO [Machine] VALUES ('mc-fw2', 'FW-2', 'ctl-fw', 1);
INSERT INTO [Machine] VALUES ('mc-cnc5', 'CNC-5', 'ctl-cnc', 1);
INSERT INTO [MachiningFluid] VALUES ('fl-fw1-water', 'Water', 0, 'mc-fw1', 1);
INSERT INTO [MachiningFluid] VALUES ('fl-fw1-oil', 'Oil', 1, 'mc-fw1', 1);
INSERT INTO [MachiningFluid] VALUES ('fl-cnc5-water', 'Water', 0, 'mc-cnc5', 1);
INSERT INTO [WireDiameter] VALUES ('wd-fw1-water-25', 0.25, 3, 1, 'fl-fw1-water');
INSERT INTO [WireDiameter] VALUES ('wd-fw1-water-20', 0.2, 2, 1, 'fl-fw1-water');
INSERT INTO [WireDiameter] VALUES ('wd-fw1-oil-25', 0.25, 3, 1, 'fl-fw1-oil');
INSERT INTO [WireDiameter] VALUES ('wd-cnc5-25', 0.25, 3, 1, 'fl-cnc5-water');
INSERT INTO [Wire] VALUES ('w-fw1-bs', 'BS', 1, 'wd-fw1-water-25');
INSERT INTO [Wire] VALUES ('w-fw1-zn', 'ZN', 1, 'wd-fw1-water-25');
INSERT INTO [Wire] VALUES ('w-fw1-oil-bs', 'BS', 1, 'wd-fw1-oil-25');
INSERT INTO [Wire] VALUES ('w-cnc5-zn', 'ZN', 1, 'wd-cnc5-25');
INSERT INTO [Workpiece] VALUES ('wp-fw1-steel', 'Steel', 1, 1, 'w-fw1-bs');
INSERT INTO [Workpiece] VALUES ('wp-fw1-carbide', 'Carbide', 3, 1, 'w-fw1-bs');
INSERT INTO [Workpiece] VALUES ('wp-fw1-oil-steel', 'Steel', 1, 1, 'w-fw1-oil-bs');
INSERT INTO [Workpiece] VALUES ('wp-cnc5-carbide', 'Carbide', 3, 1, 'w-cnc5-zn');
INSERT INTO [Thickness] VALUES ('th-fw1-steel-20', 20.0, 2, 1, 'wp-fw1-steel');
INSERT INTO [Thickness] VALUES ('th-fw1-steel-50', 50.0, 5, 1, 'wp-fw1-steel');
INSERT INTO [Thickness] VALUES ('th-fw1-oil-40', 40.0, 4, 1, 'wp-fw1-oil-steel');
INSERT INTO [Thickness] VALUES ('th-cnc5-30', 30.0, 3, 1, 'wp-cnc5-carbide');
INSERT INTO [MachiningType] VALUES ('mt-fw1-20-die', 'Die', 1, 'th-fw1-steel-20');
INSERT INTO [MachiningType] VALUES ('mt-fw1-20-punch', 'Punch', 1, 'th-fw1-steel-20');
INSERT INTO [MachiningType] VALUES ('mt-fw1-oil-die', 'Die', 1, 'th-fw1-oil-40');
INSERT INTO [MachiningType] VALUES ('mt-cnc5-die', 'Die', 1, 'th-cnc5-30');
INSERT INTO [NozzlePosition] VALUES ('np-fw1-20-die-close', 'Close', 1, 'mt-fw1-20-die');
INSERT INTO [NozzlePosition] VALUES ('np-fw1-20-die-open', 'Open', 1, 'mt-fw1-20-die');
INSERT INTO [NozzlePosition] VALUES ('np-fw1-oil-close', 'Close', 1, 'mt-fw1-oil-die');
INSERT INTO [NozzlePosition] VALUES ('np-cnc5-close', 'Close', 1, 'mt-cnc5-die');
INSERT INTO [CutSettings] VALUES ('cs-close-2-3-1', 2.0, 3, 1, 1, 0.3, 0.3, 6.0, 6.0, 0.1, 0.1, 9.0, 9.0, 1.0, 1.0, 1.0, 1.0, 1.0, 0.0, 'np-fw1-20-die-close', '', 1);
INSERT INTO [Aic] VALUES ('aic-cs-close-2-3-1', '1', '2', '30', '50', '0', '0', '5', '0', '1', 1, 'cs-close-2-3-1');
INSERT INTO [Cuts] VALUES ('cs-close-2-3-1-c0', 0, 1, 1, 8, 12, 2215, 110, 260, 40, 9, 40, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.185, 6.0, 3.6, 4.0, 90, 12.0, 'cs-close-2-3-1', 1);
INSERT INTO [Cuts] VALUES ('cs-close-2-3-1-c1', 1, 1, 2, 6, 16, 1915, 100, 240, 35, 8, 50, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.135, 4.0, 7.2, 8.0, 80, 10.0, 'cs-close-2-3-1', 1);
INSERT INTO [Cuts] VALUES ('cs-close-2-3-1-c2', 2, 1, 3, 4, 20, 1615, 90, 220, 30, 7, 60, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.125, 2.0, 9.0, 10.0, 70, 8.0, 'cs-close-2-3-1', 1);
INSERT INTO [CutSettings] VALUES ('cs-close-2-3-2', 2.0, 3, 2, 1, 0.3, 0.3, 6.0, 6.0, 0.1, 0.1, 9.0, 9.0, 1.0, 1.0, 1.0, 1.0, 1.0, 0.0, 'np-fw1-20-die-close', '', 1);
INSERT INTO [Aic] VALUES ('aic-cs-close-2-3-2', '1', '2', '30', '50', '0', '0', '5', '0', '1', 1, 'cs-close-2-3-2');
INSERT INTO [Cuts] VALUES ('cs-close-2-3-2-c0', 0, 2, 1, 8, 12, 2215, 110, 260, 40, 9, 40, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.182, 6.0, 3.2, 3.6, 90, 12.0, 'cs-close-2-3-2', 1);
INSERT INTO [Cuts] VALUES ('cs-close-2-3-2-c1', 1, 2, 2, 6, 16, 1915, 100, 240, 35, 8, 50, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.132, 4.0, 6.8, 7.6, 80, 10.0, 'cs-close-2-3-2', 1);
INSERT INTO [Cuts] VALUES ('cs-close-2-3-2-c2', 2, 2, 3, 4, 20, 1615, 90, 220, 30, 7, 60, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.122, 2.0, 8.6, 9.4, 70, 8.0, 'cs-close-2-3-2', 1);
INSERT INTO [CutSettings] VALUES ('cs-close-2-4-2', 2.0, 4, 2, 2, 0.3, 0.3, 6.0, 6.0, 0.1, 0.1, 9.0, 9.0, 1.0, 1.0, 1.0, 1.0, 1.2, 0.00012, 'np-fw1-20-die-close', '', 1);
INSERT INTO [Aic] VALUES ('aic-cs-close-2-4-2', '1', '2', '30', '50', '0', '0', '5', '0', '1', 1, 'cs-close-2-4-2');
INSERT INTO [Cuts] VALUES ('cs-close-2-4-2-c0', 0, 2, 1, 8, 12, 2215, 110, 260, 40, 9, 40, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.186, 8.0, 3.4, 3.8, 90, 12.0, 'cs-close-2-4-2', 1);
INSERT INTO [Cuts] VALUES ('cs-close-2-4-2-c1', 1, 2, 2, 6, 16, 1915, 100, 240, 35, 8, 50, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.136, 6.0, 7.0, 7.8, 80, 10.0, 'cs-close-2-4-2', 1);
INSERT INTO [Cuts] VALUES ('cs-close-2-4-2-c2', 2, 2, 3, 4, 20, 1615, 90, 220, 30, 7, 60, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.126, 4.0, 8.8, 9.6, 70, 8.0, 'cs-close-2-4-2', 1);
INSERT INTO [Cuts] VALUES ('cs-close-2-4-2-c3', 3, 2, 4, 2, 24, 1315, 80, 200, 25, 6, 70, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.121, 2.0, 10.0, 11.0, 60, 6.0, 'cs-close-2-4-2', 1);
INSERT INTO [CutSettings] VALUES ('cs-close-1.2-4-3', 1.2, 4, 3, 2, 0.25, 0.3, 6.0, 6.25, 0.1, 0.15, 9.0, 8.5, 1.0, 1.5, 1.0, 0.5, 1.5, 0.0, 'np-fw1-20-die-close', '', 1);
INSERT INTO [Aic] VALUES ('aic-cs-close-1.2-4-3', '1', '2', '30', '50', '0', '0', '5', '0', '1', 1, 'cs-close-1.2-4-3');
INSERT INTO [Cuts] VALUES ('cs-close-1.2-4-3-c0', 0, 3, 1, 8, 12, 2215, 110, 260, 40, 9, 40, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.187, 4.8, 3.0, 3.4, 90, 12.0, 'cs-close-1.2-4-3', 1);
INSERT INTO [Cuts] VALUES ('cs-close-1.2-4-3-c1', 1, 3, 2, 6, 16, 1915, 100, 240, 35, 8, 50, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.137, 3.6, 6.6, 7.4, 80, 10.0, 'cs-close-1.2-4-3', 1);
INSERT INTO [Cuts] VALUES ('cs-close-1.2-4-3-c2', 2, 3, 3, 4, 20, 1615, 90, 220, 30, 7, 60, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.127, 2.4, 8.4, 9.2, 70, 8.0, 'cs-close-1.2-4-3', 1);
INSERT INTO [Cuts] VALUES ('cs-close-1.2-4-3-c3', 3, 3, 4, 2, 24, 1315, 80, 200, 25, 6, 70, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.122, 1.2, 9.8, 10.6, 60, 6.0, 'cs-close-1.2-4-3', 1);
INSERT INTO [CutSettings] VALUES ('cs-oil-3.5-2-1', 3.5, 2, 1, 0, 0.3, 0.3, 6.0, 6.0, 0.1, 0.1, 9.0, 9.0, 1.0, 1.0, 1.0, 1.0, 1.0, 0.0, 'np-fw1-oil-close', '', 1);
INSERT INTO [Aic] VALUES ('aic-cs-oil-3.5-2-1', '1', '2', '30', '50', '0', '0', '5', '0', '1', 1, 'cs-oil-3.5-2-1');
INSERT INTO [Cuts] VALUES ('cs-oil-3.5-2-1-c0', 0, 1, 1, 8, 12, 2215, 110, 260, 40, 9, 40, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.2, 7.0, 2.0, 2.4, 90, 12.0, 'cs-oil-3.5-2-1', 1);
INSERT INTO [Cuts] VALUES ('cs-oil-3.5-2-1-c1', 1, 1, 2, 6, 16, 1915, 100, 240, 35, 8, 50, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.15, 3.5, 5.0, 5.6, 80, 10.0, 'cs-oil-3.5-2-1', 1);
INSERT INTO [CutSettings] VALUES ('cs-cnc5-1.5-2-2', 1.5, 2, 2, 3, 0.3, 0.3, 6.0, 6.0, 0.1, 0.1, 9.0, 9.0, 1.0, 1.0, 1.0, 1.0, 2.0, 0.0, 'np-cnc5-close', '', 1);
INSERT INTO [Aic] VALUES ('aic-cs-cnc5-1.5-2-2', '1', '2', '30', '50', '0', '0', '5', '0', '1', 1, 'cs-cnc5-1.5-2-2');
INSERT INTO [Cuts] VALUES ('cs-cnc5-1.5-2-2-c0', 0, 2, 1, 8, 12, 2215, 110, 260, 40, 9, 40, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.19, 3.0, 2.8, 3.2, 90, 12.0, 'cs-cnc5-1.5-2-2', 1);
INSERT INTO [Cuts] VALUES ('cs-cnc5-1.5-2-2-c1', 1, 2, 2, 6, 16, 1915, 100, 240, 35, 8, 50, 0, 0, 2000, 20, 100, 0, 120, 0, 0, 0.14, 1.5, 6.0, 6.8, 80, 10.0, 'cs-cnc5-1.5-2-2', 1);
