-- Schema of the Fanuc master databases (NFanuc-EDM_Inch.mdb, NFanuc-EDM_Metric.mdb): one lookup table for
-- each step of the chain wire > material > material thickness > number of cuts > cutting conditions, each
-- row keyed by its own id and tied to the row one step up by that row's id (the cutting conditions also
-- keep their count of cuts, CutsCount); the standard cuts (E-pack numbers) of each cutting conditions at
-- the end. The build turns this and a unit's rows into bin/Data/Technology/Fanuc/CYBERIO/NFanuc-EDM_<unit>.mdb.
CREATE TABLE [Wire Types] (WireID TEXT COLLATE NOCASE PRIMARY KEY, WireDescription TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Material Type] (MaterialID TEXT COLLATE NOCASE PRIMARY KEY, MaterialDescription TEXT COLLATE NOCASE, WireID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Material Thickness] (MatThicknessID TEXT COLLATE NOCASE PRIMARY KEY, MatThicknessDescription TEXT COLLATE NOCASE, MaterialID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Number Of Cuts] (NumberOfCutsID TEXT COLLATE NOCASE PRIMARY KEY, NumberOfCuts INT, MatThicknessID TEXT COLLATE NOCASE, DataSourceID INT);
CREATE TABLE [Cutting Conditions] (CuttingConditionsID TEXT COLLATE NOCASE PRIMARY KEY, CuttingConditionsDescription TEXT COLLATE NOCASE, NumberOfCutsID TEXT COLLATE NOCASE, CutsCount DOUBLE, DataSourceID INT);
CREATE TABLE [Standard Cuts] (CutID TEXT COLLATE NOCASE PRIMARY KEY, CuttingConditionsID TEXT COLLATE NOCASE, CutNumber TEXT COLLATE NOCASE, EPAC INTEGER, CopyID INTEGER, DataSourceID INTEGER);
