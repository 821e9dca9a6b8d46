-- Schema of the Selvotro master databases (NSelvotro-Inch.mdb, NSelvotro-Metric.mdb): one lookup
-- table for each step of the chain machine > wire > material > machining method > workpiece
-- thickness > angle > tolerance, each row keyed by its own id and tied to the row one step up by
-- that row's id; the standard cuts of each tolerance at the end. The build turns this and a unit's
-- rows into bin/Data/Technology/Selvotro/CYBERIO/NSelvotro-<unit>.mdb (an SQLite file).
CREATE TABLE [Machines] (MachineID TEXT COLLATE NOCASE PRIMARY KEY, MachineDescription TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Wire Types] (WireID TEXT COLLATE NOCASE PRIMARY KEY, WireDescription TEXT COLLATE NOCASE, MachineID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Material Type] (MaterialID TEXT COLLATE NOCASE PRIMARY KEY, MaterialDescription TEXT COLLATE NOCASE, WireID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Machining Method] (MachiningMethodID TEXT COLLATE NOCASE PRIMARY KEY, MachiningMethodDescription TEXT COLLATE NOCASE, MaterialID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Workpiece Thickness] (WorkpieceThicknessID TEXT COLLATE NOCASE PRIMARY KEY, WorkpieceThicknessDescription TEXT COLLATE NOCASE, MachiningMethodID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Angle] (AngleID TEXT COLLATE NOCASE PRIMARY KEY, AngleDescription TEXT COLLATE NOCASE, WorkpieceThicknessID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Tolerance] (ToleranceID TEXT COLLATE NOCASE PRIMARY KEY, Tolerance TEXT COLLATE NOCASE, MatThicknessID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Standard Cuts] (CutID TEXT COLLATE NOCASE PRIMARY KEY, ToleranceID TEXT COLLATE NOCASE, CutNumber TEXT COLLATE NOCASE, EPAC INTEGER, Offset DOUBLE, StepIncrement DOUBLE, CopyID INTEGER, DataSourceId INTEGER);
