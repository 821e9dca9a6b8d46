-- Rows of the Norrato master database (thickness in mm); the schema is Norrato.sql.
INSERT INTO [Control] VALUES ('C1','Arion CC',1),('C2','Arion FW',1);
INSERT INTO [Machine Type] VALUES ('M1','Arion 250','C1',1),('M2','Arion 400','C1',1),('M3','FW 1','C2',1);
INSERT INTO [Wire Type] VALUES ('W1','Brass 0.25',1),('W2','Brass 0.30',1);
INSERT INTO [Material Type] VALUES ('T1','Steel','W1',1),('T2','Tungsten carbide','W1',1),('T3','Steel','W2',1);
INSERT INTO [Process Type] VALUES ('P1','Die','T1',1),('P2','Punch','T1',1),('P3','Die','T3',1);
INSERT INTO [Cleaning Type] VALUES ('CL1','Flushing','P1',1),('CL2','No flushing','P1',1),('CL3','Flushing','P3',1);
INSERT INTO [Technology Type] VALUES ('TE1','P1','Standard','CL1',0,1),('TE2','P1','Super fine','CL1',0,1),('TE3','P3','Standard','CL3',0,1);
INSERT INTO [Workpiece Thickness] VALUES ('TH1',20,'TE1',1),('TH2',50,'TE1',1),('TH3',10,'TE3',1);
INSERT INTO [Surface Finish] VALUES ('SF1','Ra 0.8','TH1',1),('SF2','Ra 1.6','TH1',1),('SF3','Ra 0.4','TH3',1);
INSERT INTO [Cuts] VALUES ('K1',2,'SF1',1),('K2',3,'SF1',1),('K3',4,'SF1',1),('K4',1,'SF2',1),('K5',2,'SF2',1),('K6',3,'SF3',1);
