-- Schema of the Generic EDM master databases (NEdmGeneric-EDM_Inch.mdb, NEdmGeneric-EDM_Metric.mdb): one
-- lookup table for each step of the chain machine > wire > material > process > taper > material
-- thickness > tolerance, each row keyed by its own id and tied to the row one step up by that row's id;
-- the standard cuts of each tolerance at the end. The build turns this and a unit's rows into
-- bin/Data/Technology/Generic/CYBERIO/NEdmGeneric-EDM_<unit>.mdb (an SQLite file); 052 builds its
-- Fenrilia master databases (the same tables) from it too.
CREATE TABLE [Machines] (MachineID TEXT COLLATE NOCASE PRIMARY KEY, MachineDescription TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Wire Types] (WireID TEXT COLLATE NOCASE PRIMARY KEY, WireDescription TEXT COLLATE NOCASE, MachineID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Material Type] (MaterialID TEXT COLLATE NOCASE PRIMARY KEY, MaterialDescription TEXT COLLATE NOCASE, WireID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Process] (ProcessID TEXT COLLATE NOCASE PRIMARY KEY, ProcessDescription TEXT COLLATE NOCASE, MaterialID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Taper] (TaperID TEXT COLLATE NOCASE PRIMARY KEY, TaperAngle TEXT COLLATE NOCASE, ProcessID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Material Thickness] (MatThicknessID TEXT COLLATE NOCASE PRIMARY KEY, MatThicknessDescription TEXT COLLATE NOCASE, TaperID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Tolerance] (ToleranceID TEXT COLLATE NOCASE PRIMARY KEY, Tolerance TEXT COLLATE NOCASE, MatThicknessID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Standard Cuts] (CutID TEXT COLLATE NOCASE PRIMARY KEY, ToleranceID TEXT COLLATE NOCASE, CutNumber TEXT COLLATE NOCASE, EPAC INTEGER, Feedrate DOUBLE, Offset DOUBLE, StepIncrement DOUBLE, CopyID INTEGER, DataSourceId INTEGER);
