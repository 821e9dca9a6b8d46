-- Schema of the Norrato master database (NNorrato-EDM.mdb): one lookup table for each step of the
-- chain control > machine, wire > material > process > cleaning > technology > workpiece thickness >
-- surface finish, each row keyed by its own id and tied to the row one step up by that row's id (the
-- wires stand on their own), and the counts of cuts offered for each surface finish. The build turns
-- this and the rows into bin/Data/Technology/Norrato Arion/CYBERIO/NNorrato-EDM.mdb (an SQLite file).
CREATE TABLE [Control] (ControlID TEXT COLLATE NOCASE PRIMARY KEY, ControlDescription TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Machine Type] (MachineID TEXT COLLATE NOCASE PRIMARY KEY, MachineDescription TEXT COLLATE NOCASE, ControlID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Wire Type] (WireID TEXT COLLATE NOCASE PRIMARY KEY, WireDescription TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Material Type] (MaterialID TEXT COLLATE NOCASE PRIMARY KEY, MaterialDescription TEXT COLLATE NOCASE, WireID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Process Type] (ProcessID TEXT COLLATE NOCASE PRIMARY KEY, ProcessDescription TEXT COLLATE NOCASE, MaterialID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Cleaning Type] (CleaningID TEXT COLLATE NOCASE PRIMARY KEY, CleaningDescription TEXT COLLATE NOCASE, ProcessID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Technology Type] (TechnologyID TEXT COLLATE NOCASE PRIMARY KEY, ProcessID TEXT COLLATE NOCASE, TechnologyDescription TEXT COLLATE NOCASE, CleaningID TEXT COLLATE NOCASE, CopyID INT, DataSourceID INT);
CREATE TABLE [Workpiece Thickness] (WorkpieceThicknessID TEXT COLLATE NOCASE PRIMARY KEY, WorkpieceThicknessDescription DOUBLE, TechnologyID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Surface Finish] (SurfaceFinishID TEXT COLLATE NOCASE PRIMARY KEY, SurfaceFinishDescription TEXT COLLATE NOCASE, WorkpieceThicknessID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Cuts] (CutID TEXT COLLATE NOCASE PRIMARY KEY, Cuts INT, SurfaceFinishID TEXT COLLATE NOCASE, DataSourceID INT);
